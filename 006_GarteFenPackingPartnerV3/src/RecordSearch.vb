''' <summary>
''' Searches the current records file and the archive files in a date range for records that match a
''' text. Matching records are appended to an array the caller passes in. A shared set of match IDs
''' and Luids, seeded from the records already in that array, stops the same record from being added
''' twice across files or repeated searches. Each added record is renumbered to its new position and
''' tagged with the file type it came from. Progress advances once per file, and cancelling stops
''' the search with False.
''' </summary>
Public Module RecordSearch
    Public Enum MergeEnum
        Transfer
        Current
        Archive
    End Enum

    Private MatchList As New HashSet(Of String)

    Private Sub AddMatchItems(ByVal Record As RecordStruct)
        MatchList.Add(Record.MatchID)
        For Each i In Record.Luids
            MatchList.Add(i)
        Next
    End Sub

    ''' <summary>
    ''' Only the record's MatchID is checked, but adding it also records its Luids. So a later
    ''' record whose MatchID equals an earlier record's Luid is rejected. A duplicate falls through
    ''' to False.
    ''' </summary>
    Private Function CanAddRecord(ByVal Record As RecordStruct) As Boolean
        If MatchList.Contains(Record.MatchID) = False Then
            AddMatchItems(Record)
            Return True
        End If
    End Function

    Private Sub GetMatchList(ByVal Records() As RecordStruct)
        MatchList.Clear()
        For Each i In Records
            AddMatchItems(i)
        Next
    End Sub

    Public Function SearchRecords(ByVal FromDate As Date, ByVal ToDate As Date, ByVal Find As String, ByVal Current As Boolean, ByVal UseCollect As Boolean, ByRef OutRecs() As RecordStruct) As Boolean
        Dim Files As New List(Of String)
        If Current Then
            Files.Add(CurrFile)
        End If
        Files.AddRange(ArchiveFiles(FromDate, ToDate, UseCollect))
        Prg.Maximum = Files.Count
        ' Starts at the upper bound of what is already there, -1 for an empty array. With 3
        ' existing records it is 2, so the first new record goes to index 3.
        Dim OutIdx As Integer = OutRecs.UBound
        Dim Find1 As MergeEnum
        GetMatchList(OutRecs)
        For Each i In Files
            If i = CurrFile Then
                Find1 = MergeEnum.Current
            Else
                Find1 = MergeEnum.Archive
            End If
            With ReadRecords(i)
                ' Sized with room for every record in this file, since any of them might pass. The
                ' final Resize trims the array back to the last filled index.
                OutRecs.Resize(OutIdx + .Count, False)
                For Each j In .Cast(Of RecordStruct)
                    ' The date filter runs first, then the text filter, then the duplicate check.
                    ' This way only records that pass both filters are added to the match set.
                    If IsInDate(FromDate, ToDate, j, UseCollect) Then
                        If Match(j.ToSearch, Find, True) Then
                            If CanAddRecord(j) Then
                                OutIdx += 1
                                j.Index = OutIdx
                                j.ViewIndex = OutIdx
                                j.MergeType = Find1
                                OutRecs(OutIdx) = j
                            End If
                        End If
                    End If
                Next
                Prg.IncValue()
                ' Cancelling returns False before the final trim, so OutRecs may still hold
                ' unfilled slots at the end.
                If Cancel.Check Then
                    Return False
                End If
            End With
        Next
        OutRecs.Resize(OutIdx, False)
        Return True
    End Function
End Module
