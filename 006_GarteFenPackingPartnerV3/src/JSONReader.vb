''' <summary>
''' JSONReader keeps a JSON text and parses it into Data each time the text is set, whether in the
''' constructor, through the JSON property or by LoadFile. Errors in LoadFile are skipped, so a file
''' that cannot be read leaves the earlier text and Data in place. JSONData wraps one parsed node,
''' held as a late-bound Object, and each lookup returns another JSONData, so calls chain as
''' reader.Data("a", "b").Value. Lookups that fail, on a missing name or a node of the wrong kind,
''' give an empty or Nothing result instead of an exception.
''' </summary>
Public Class JSONReader
    Public Data As JSONData
    Private _JSON As String
    Public Property JSON As String
        Get
            Return _JSON
        End Get
        Set(Text As String)
            _JSON = Text : Data.Dict = JSONMod.FromJson(Of Object)(Text)
        End Set
    End Property

    Public Sub LoadFile(File As String)
        On Error Resume Next : JSON = FileMod.ReadText(File)
    End Sub

    Public Sub New(Optional JSON As String = "")
        _JSON = JSON : Data.Dict = JSONMod.FromJson(Of Object)(JSON)
    End Sub

End Class 'JSONReader

Public Structure JSONData
    Friend Dict As Object

    ''' <summary>
    ''' Each extra name goes one level deeper: Item("a", "b") is Dict("a")("b").
    ''' </summary>
    Default Public ReadOnly Property Item(Name As String, ParamArray Names() As String) As JSONData
        Get
            On Error Resume Next
            Item.Dict = Dict(Name)
            For Each Name In Names
                Item.Dict = Item.Dict(Name)
            Next
        End Get
    End Property

    Public ReadOnly Property Items As JSONData()
        Get
            On Error Resume Next

            Dim Data As New List(Of JSONData)
            For Each Entry In Dict
                Dim Obj As New JSONData With {.Dict = Entry}
                Data.Add(Obj)
            Next

            Return Data.ToArray
        End Get
    End Property

    Public ReadOnly Property Items(Name As String) As JSONData()
        Get
            On Error Resume Next

            Dim Data As New List(Of JSONData)
            For Each Entry In Item(Name).Dict
                Dim Obj As New JSONData With {.Dict = Entry}
                Data.Add(Obj)
            Next

            Return Data.ToArray
        End Get
    End Property

    ''' <summary>
    ''' Reads the key of an entry taken from Items, when that entry is a key/value pair.
    ''' </summary>
    Public ReadOnly Property Key As String
        Get
            On Error Resume Next

            Return Dict.key
        End Get
    End Property

    Public ReadOnly Property Keys As String()
        Get
            On Error Resume Next

            Dim Data As New List(Of String)
            ' Keys, Pairs and Values all read Dict(0), the first element, so they expect a list
            ' whose first element is an object.
            For Each KeyName In Dict(0).Keys
                Data.Add(KeyName)
            Next

            Return Data.ToArray
        End Get
    End Property

    Public ReadOnly Property Pairs As KeyValuePair(Of String, Object)()
        Get
            On Error Resume Next

            Dim Data As New List(Of KeyValuePair(Of String, Object))
            For Each Pair In Dict(0)
                Data.Add(Pair)
            Next

            Return Data.ToArray
        End Get
    End Property

    Public ReadOnly Property Value As Object
        Get
            On Error Resume Next

            Return Dict.Value
        End Get
    End Property

    Public ReadOnly Property HtmlValue(Optional Name As String = "") As String
        Get
            Try
                If Name > "" Then
                    Return Dict(Name).ToString.UniToHtml
                Else
                    Return Dict.Value.ToString.UniToHtml
                End If
            Catch
                ' Any failure gives an empty string here, while Value with a name gives Nothing.
                Return ""
            End Try
        End Get
    End Property

    Public ReadOnly Property Value(Optional Name As String = "") As Object
        Get
            Try
                If Name > "" Then
                    Return Dict(Name)
                Else
                    Return Dict.Value
                End If
            Catch
            End Try
        End Get
    End Property

    Public ReadOnly Property Values As Object()
        Get
            On Error Resume Next

            Dim Data As New List(Of Object)
            For Each Entry In Dict(0).Values
                Data.Add(Entry)
            Next

            Return Data.ToArray
        End Get
    End Property

End Structure 'JSONData
