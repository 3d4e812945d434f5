''' <summary>
''' Collects records that cannot be merged and reports them to the user. Callers register amended
''' records with AddAmendedRecord, which drops duplicates by their initial Guid, and mark Guids as
''' excluded with AddExcludedRecord. ExcludeMerge decides which records are excluded for each merge
''' type. NotifyExcludedRecords then shows an HTML table built by GetExcludedList, whose Reason
''' column comes from ExcludedList, and resets all three shared lists.
''' </summary>
Module RecordMerging

    Private Records As RecordStruct() = {}

    ''' <summary>
    ''' Holds the initial Guid of each stored record, so the same record is stored only once.
    ''' </summary>
    Private Added As String() = {}
    Private Excluded As String() = {}


    Public Sub AddAmendedRecord(Record As RecordStruct)
        If Not Added.Contains(Record.Guid.Initial) Then
            Added.Add(Record.Guid.Initial)
            Records.Add(Record)
        End If
    End Sub
    Public Sub AddExcludedRecord(Guid As String)
        If Not Excluded.Contains(Guid) Then Excluded.Add(Guid)
    End Sub

    Friend Function ExcludedList(Rec As RecordStruct) As String
        ' Appends one styled line for each reason that applies, matching the Transfer tests in
        ' ExcludeMerge; a record with no reason gives an empty string.
        ExcludedList = ""
        If Rec.IsSplit Or Rec.IsCombined Then ExcludedList &= $"<div style='color:forestgreen;font-weight:bold'>{Rec.Status.Despatch}</div>"
        If Rec.Flags.IsSet(RecordFlagEnum.Amended) Then ExcludedList &= "<div style='color:firebrick;font-weight:bold'>Contact Amended</div>"
        If Rec.Status.TrailState > TrailStateEnum.Complete Then ExcludedList &= $"<div style='color:{Rec.Status.TrailColor};font-weight:bold'>{Rec.Status.Title}</div>"
    End Function

    Public Sub GetExcludedList(ByRef OutHtml As String)
        Cursor.Current = Cursors.WaitCursor
        Dim SbHtml As New Text.StringBuilder
        SbHtml.AppendFormat("<table style='width:100%;{0}'><thead id=header><th width=24px></th><th width=15% id='Delivery Address'></th><th width=10% id='Sale ID'></th><th width=15% id='Status'><th width=15% id='Reason'></th><th id='Products'></th></thead><tbody id=rows>", TopMargin)
        For Each Record In Records
            ' A record appears if any of its Guids is excluded; Exit For stops after the first
            ' match so that each record gets exactly one row.
            For Each Guid In Record.Guids
                If Excluded.Contains(Guid) Then
                    SbHtml.AppendFormat("<tr name=selrow valign=top id={0}><td style='text-align:center'><input type=checkbox checked name=check id={1} trailid={2}></td><td>{3}</td>", Record.Index, Record.Luid, Record.TrailID, Fmt.ShortAddress(Record.Delivery.Address))
                    SbHtml.AppendFormat("<td>{0}</td>", ToLinks(Record))
                    SbHtml.AppendFormat("<td>{0}</td><td>{1}</td><td>{2}</td></tr>", DateList(Record), ExcludedList(Record), ItemList(Record.Invoice.Items, "{Title}"))
                    Exit For
                End If
            Next
        Next
        SbHtml.Append("</tbody></table>")
        OutHtml = SbHtml.ToString
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Transfer excludes combined, split or amended records and those whose trail state is past
    ''' Complete. Archive ignores the trail state. Current and any other value exclude nothing.
    ''' </summary>
    Public Function ExcludeMerge(Rec As RecordStruct, MergeType As MergeEnum) As Boolean
        Select Case MergeType
            Case MergeEnum.Transfer : Return Rec.IsCombined Or Rec.IsSplit Or Rec.Flags.IsSet(RecordFlagEnum.Amended) Or Rec.Status.TrailState > TrailStateEnum.Complete
            Case MergeEnum.Archive : Return Rec.IsCombined Or Rec.IsSplit Or Rec.Flags.IsSet(RecordFlagEnum.Amended)
            Case MergeEnum.Current : Return False
        End Select
    End Function

    Public Sub NotifyExcludedRecords()
        If Excluded.Count Then
            Using FrmExcluded As New ConfirmDlg
                ' InnerHtml is a property passed ByRef, so VB copies the built table back into it
                ' after the call.
                GetExcludedList(FrmExcluded.InnerHtml)
                FrmExcluded.Text = $"Cannot merge {Excluded.Count} records into current"
                FrmExcluded.Caption = "To merge these records, please first remove them from current records"
                FrmExcluded.BtnCancel.Visible = False
                FrmExcluded.BtnConfirm.Text = "Continue"
                FrmExcluded.ShowDialog()
            End Using
            ' The lists are cleared only after an exclusion has been shown; when nothing was
            ' excluded, stored records and Guids stay for a later call.
            Records.Clear
            Added.Clear
            Excluded.Clear
        End If
    End Sub

End Module
