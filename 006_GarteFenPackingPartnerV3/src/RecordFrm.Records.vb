Partial Public Class RecordFrm

    ''' <summary>
    ''' Shows the label images of a record next to its label icon.
    ''' </summary>
    Private ImgViewer As New ImageDlg()

    ''' <summary>
    ''' The record of the highlighted row (HighIndex is its FilterRecs index), or an empty record
    ''' when no row is highlighted.
    ''' </summary>
    Public ReadOnly Property ActiveRecord As RecordStruct
        Get
            If HighIndex >= 0 AndAlso HighIndex < FilterRecs.Length Then Return FilterRecs(HighIndex)
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The records a command works on: the ticked ones; with none ticked, the active record when
    ''' Active (a command on the row clicked), else every record the view shows. Index is the
    ''' position in the result.
    ''' </summary>
    Default Public ReadOnly Property Items(Active As Boolean) As RecordStruct()
        Get
            Dim Records As RecordStruct() = SelectedRecords
            If Records.Length Then Return Records
            If Active Then
                If HighIndex >= 0 AndAlso HighIndex < FilterRecs.Length Then Return RecordMod.ToArray(ActiveRecord)
                Return {}
            End If
            Return FilteredRecords
        End Get
    End Property

    ''' <summary>
    ''' True when Rec stays in the view: with "selected only" the ticked records, else those the
    ''' filter rules match (every rule with BtnFilterAll, any one without), turned round by
    ''' btInvert; with no rule every record.
    ''' </summary>
    Private Function AddFiltered(Rec As RecordStruct) As Boolean
        If btCheck.Checked Then Return Rec.Selected
        Dim Rules As String() = If(FilterRules.Rules, {})
        If Rules.Length = 0 Then Return True
        Dim Match As Boolean = BtnFilterAll.Checked
        For Each Rule As String In Rules
            If BtnFilterAll.Checked Then
                Match = Match AndAlso Matching.MatchRule(Rule, Rec)
            Else
                Match = Match OrElse Matching.MatchRule(Rule, Rec)
            End If
        Next
        Return Match Xor btInvert.Checked
    End Function

    ''' <summary>
    ''' Deletes, on a worker thread, the label images in the print folder that are over a week old
    ''' and that none of Records (those still to ship) uses. Label files start with the record's
    ''' MatchID and an underscore.
    ''' </summary>
    Private Sub BGDeleteUsedLabels(Records() As RecordStruct)
        Task.Run(Sub()
                     Dim UsedLabels As New HashSet(Of String)
                     For Each Rec As RecordStruct In Records
                         If Rec.Carrier.LabelCount Then UsedLabels.Add(Rec.MatchID)
                     Next
                     Dim OldDate = Today.AddDays(-7)
                     For Each File In New IO.DirectoryInfo(PrintFolder).GetFiles("*_*.png")
                         If File.CreationTime < OldDate AndAlso
                            Not UsedLabels.Contains(ExtensionMod.Left(File.Name, "_")) Then File.Delete()
                     Next
                 End Sub)
    End Sub

    ''' <summary>
    ''' Asks for a note to the packers, starting from the active record's, gives it to the records
    ''' and queues them for the packers again so the note reaches them.
    ''' </summary>
    Private Sub AddPackerNote(Records() As RecordStruct)
        If StartAction() = False Then Exit Sub

        Dim Note = GetAnnotation("Note to packers", ActiveRecord.Status.Packing.SendNote)

        If Note IsNot Nothing Then
            For Each Rec In Records
                ' Written back through Records(Rec.Index): Index is the record's position.
                Records(Rec.Index).Status.Packing.SendNote = Note
            Next
            ClientSharing.QueuePackingRecords(Records)
            UpdateAllStatus(Records, False, True)
        End If
        FinishAction()
    End Sub

    ''' <summary>
    ''' Asks for the packing note (the note from the packers that the Notes view lists), starting
    ''' from the active record's, and gives it to the records.
    ''' </summary>
    Private Sub AddPackingNote(Records() As RecordStruct)
        If StartAction() = False Then Exit Sub

        Dim Note = GetAnnotation("Packing note", ActiveRecord.Status.Packing.FromNote)

        If Note IsNot Nothing Then
            For Each Rec In Records
                With Records(Rec.Index).Status.Packing
                    .FromNote = Note
                    .NoteTime = Now
                End With
            Next
            UpdateAllStatus(Records, False, True)
        End If
        FinishAction()
    End Sub

    ''' <summary>
    ''' Downloads a carrier's PDF of labels to File and takes the labels of the unshipped records
    ''' from it.
    ''' </summary>
    Friend Sub DownloadExtractPDF(Url As String, File As String)
        Prg.Start("Downloading PDF Labels...")
        If DownloadFile(Url, File) Then
            ExtractCarrierPDF(File)
        Else
            Msg.Show("Failed to download the PDF label file")
        End If
        Prg.Finish()
    End Sub

    ''' <summary>
    ''' Readies records read again from their file for the views built on them: Index and
    ''' ViewIndex become their positions, which the views and the ticks write back through.
    ''' </summary>
    Private Sub CreateOrderQueues(ByRef Records() As RecordStruct)
        RecordMod.SetViewIndex(Records)
    End Sub

End Class
