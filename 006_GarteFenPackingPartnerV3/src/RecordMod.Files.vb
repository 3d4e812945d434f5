''' <summary>
''' Reading and writing record files: current.records, the weekly archive files, the stored
''' originals of combined and split despatches (stored.records) and single records.
''' </summary>
Partial Public Module RecordMod

#Region " Record files "
    ''' <summary>
    ''' The records of a record file, in the order they were saved; none when the file is missing
    ''' or can't be read.
    ''' </summary>
    Public Function ReadRecords(Path As String) As RecordStruct()
        Dim Records = TryCast(ReadSerial(Path), RecordStruct())
        Return If(Records, {})
    End Function

    ''' <summary>
    ''' Reads a record file into Records; False (and no records) when it can't be read.
    ''' </summary>
    Public Function ReadRecords(Path As String, ByRef Records() As RecordStruct) As Boolean
        Dim Read = TryCast(ReadSerial(Path), RecordStruct())
        Records = If(Read, {})
        Return Read IsNot Nothing
    End Function

    Public Function WriteRecords(Path As String, Records() As RecordStruct) As Boolean
        Return WriteSerial(Path, If(Records, {}))
    End Function

    ''' <summary>
    ''' WriteRecords on a worker thread. The array is copied first, so later changes to it are not
    ''' part of this write.
    ''' </summary>
    Public Sub BGWriteRecords(Path As String, Records() As RecordStruct)
        WriteSerialAsync(Path, CType(If(Records, {}).Clone, RecordStruct()))
    End Sub

    ''' <summary>
    ''' A single record saved with WriteSerial (an order's .invoice file).
    ''' </summary>
    Public Function ReadRecord(Path As String) As RecordStruct
        Dim Data = ReadSerial(Path)
        If TypeOf Data Is RecordStruct Then Return CType(Data, RecordStruct)
        Return New RecordStruct
    End Function

    ''' <summary>
    ''' Logs the records of a saved archive file that can't be found again: those without a Luid
    ''' or Guid, and Luids held more than once.
    ''' </summary>
    Public Sub ReportArchiveIssue(Records() As RecordStruct)
        If Records Is Nothing Then Exit Sub
        Dim Missing = Records.Count(Function(r) r.Luid = "" OrElse r.Guid = "")
        Dim Repeated = Records.Where(Function(r) r.Luid > "").GroupBy(Function(r) r.Luid).Count(Function(g) g.Count > 1)
        If Missing > 0 Then WriteState("Archive records without Luid or Guid", CStr(Missing))
        If Repeated > 0 Then WriteState("Archive Luids held more than once", CStr(Repeated))
    End Sub
#End Region

#Region " Stored originals "
    ''' <summary>
    ''' The records as they were before they were combined or split, kept so they can be brought
    ''' back.
    ''' </summary>
    Public Function ReadStored() As RecordStruct()
        Return ReadRecords(StorFile)
    End Function

    Public Function WriteStored(Records() As RecordStruct) As Boolean
        Return WriteRecords(StorFile, Records)
    End Function

    ''' <summary>
    ''' Adds Record to Stored, in place of a stored record with the same Luid.
    ''' </summary>
    Public Sub AddToStored(Record As RecordStruct, ByRef Stored() As RecordStruct)
        If Stored Is Nothing Then Stored = {}
        For Index As Integer = 0 To Stored.Length - 1
            If Stored(Index).Luid = Record.Luid Then
                Record.Index = Index
                Stored(Index) = Record
                Exit Sub
            End If
        Next
        Record.Index = Stored.Length
        ReDim Preserve Stored(Record.Index)
        Stored(Record.Index) = Record
    End Sub

    ''' <summary>
    ''' Keeps only the stored originals of the despatches still current: those whose Luid is in
    ''' Luids.
    ''' </summary>
    Public Sub CheckStoredRecords(Luids() As String)
        Dim Keep As New HashSet(Of String)(Luids)
        Dim Stored = ReadStored()
        Dim Kept = Stored.Where(Function(r) Keep.Contains(r.Luid)).ToArray
        If Kept.Length <> Stored.Length Then
            SetIndex(Kept)
            WriteStored(Kept)
        End If
    End Sub
#End Region

End Module
