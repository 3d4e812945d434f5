''' <summary>
''' Keeps an in-memory list of entries, each a name with a tab-joined string of values, which Load
''' fills from and Save writes to a per-channel ".cache" file in CacheFolder. SetData adds only
''' names not yet present, and GetData splits the stored text back into its parts.
''' </summary>
Public Class CacheDataCls
    <Serializable()> _
    Private Structure DataCache
        Dim Url As String
        Dim Data As String
    End Structure

    Private Cache(-1) As DataCache

    ''' <summary>
    ''' Gives the first matching entry's parts and True; with no match Data stays empty and the
    ''' default False is returned.
    ''' </summary>
    Public Function GetData(ByVal Name As String, ByRef Data() As String) As Boolean
        ReDim Data(-1)

        For Each Item As DataCache In Cache
            If Item.Url = Name Then
                Data = Item.Data.Split(vbTab)
                Return True
            End If
        Next
    End Function

    Friend Sub Load(ByVal Channel As String)
        Dim FileName As String

        FileName = CacheFolder & Channel & ".cache"
        If FileMod.FileExists(FileName) Then
            Cache = CType(FileMod.ReadSerial(FileName), DataCache())
            If Cache Is Nothing Then Cache.Clear()
        Else
            Cache.Clear()
        End If
    End Sub

    Friend Sub Save(ByVal Channel As String)
        ' An empty cache deletes the channel's file rather than writing an empty one.
        If ((Cache.Count)) <> 0 Then
            FileMod.WriteSerial(CacheFolder & Channel & ".cache", Cache)
        Else
            FileMod.DeleteFile(CacheFolder & Channel & ".cache")
        End If
    End Sub

    Public Sub SetData(ByVal Name As String, ByVal ParamArray Data() As String)
        Dim Pos As Integer

        ' The first entry stored for a name wins, so later calls with the same name change
        ' nothing.
        For Each Item As DataCache In Cache
            If Item.Url = Name Then Exit Sub
        Next

        Pos = Cache.Extend(1)
        Cache(Pos).Url = Name
        ' A value that itself contains a tab comes back from GetData as two items.
        Cache(Pos).Data = Join(Data, vbTab)
    End Sub
End Class
