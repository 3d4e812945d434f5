' Shows order records as rows of an HTML table in an embedded browser. It works in one of three
' modes: picking records to create carrier labels, confirming the import of created labels, or
' confirming the cancellation of shipments. A caller sets Records and then calls one of the Show
' functions, which sets LabelMode and opens the dialog modally; Load then fills the table for that
' mode. Each row's id is its record's Index, which is how handlers map a row back to Records. When
' OK closes the dialog, Records is compacted to the checked rows. In create mode, row inputs are
' also read back and label credits are checked and deducted at that point.
Imports System.Runtime.CompilerServices
Imports System.Text
Imports System.Web
Imports GarteFen.PackingPartnerV3.DemandLabel
Imports mshtml

Friend Class DemandLabelDlg
    ''' <summary>
    ''' Running sum for one format name, used to work out average parcel weights per format.
    ''' </summary>
    Private Structure TotalsStruct
        Dim Name As String
        Dim Weight As Decimal
        Dim Count As Integer
    End Structure
    Friend Records() As RecordStruct
    ''' <summary>
    ''' Number of rows reported by FilterRows for the current filter, shown in the caption.
    ''' </summary>
    Private Filtered As Integer
    ''' <summary>
    ''' In Confirm mode, the record count minus FailedLabels; a nonzero value makes a Cancel close
    ''' ask before discarding.
    ''' </summary>
    Private Success As Integer
    ''' <summary>
    ''' Count of warnings in the create list; it is reset on each rebuild and moved up or down as
    ''' Note lengths are fixed or broken.
    ''' </summary>
    Private Issues As Integer

    Private LabelMode As LabelModeEnum

    Private WithEvents HTBody As HtmlElement
    Private WithEvents High As New HighlightCls

    Private ReadOnly Property ActiveElement As mshtml.IHTMLElement
        Get
            Return wbView.Document.ActiveElement.DomElement
        End Get
    End Property

    ''' <summary>
    ''' Matches an existing entry by exact name and adds to it, or else appends a new entry; an
    ''' empty name is ignored. For example, starting from an empty array, a 0.2 kg parcel under
    ''' format A adds A with count 1, and a second A at 0.4 gives count 2 and weight 0.6.
    ''' </summary>
    Private Sub AddWeight(FormatName As String, Weight As Decimal, Parcels As Integer, ByRef Totals() As TotalsStruct)
        If FormatName > "" Then
            For C = 0 To UBound(Totals)
                With Totals(C)
                    If .Name = FormatName Then
                        .Count += Parcels
                        .Weight += Weight
                        Return
                    End If
                End With
            Next
            ' Because the loop returned on any match, reaching here means the name is new, so the
            ' array grows by one slot at index C1.
            Dim C1 = Totals.Length
            Totals.Resize(C1)
            With Totals(C1)
                .Name = FormatName
                .Count = Parcels
                .Weight = Weight
            End With
        End If
    End Sub

    Private Sub BoxSend_SelectedIndexChanged(sender As Object, e As EventArgs) Handles BoxSend.SelectedIndexChanged
        ' The Focused test skips the prompt when the index is set in code, such as SelectedIndex =
        ' 0 in ShowCreateLabel, so only a user pick asks to apply the date.
        If BoxSend.Focused Then
            If Msg.Show($"Change send date to {BoxSend.Text} for all selected rows?", , , MsgButtons.YesNo, MsgIcons.Default, MsgBeeps.Asterisk) = MsgResult.Button1 Then
                ' CarrierMod.SendDate is used both ways here: from a list index to a date, and
                ' from that date back to the text shown in the row's send span.
                Dim NewDate = CarrierMod.SendDate(BoxSend.SelectedIndex)
                For Each Row As HTMLTableRow In MSRows.rows
                    If Row.Selected Then
                        Records(Row.Id).Carrier.SendDate = NewDate
                        Row.Query("span[name='send']").InnerText = CarrierMod.SendDate(NewDate)
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub btFilters_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles btFilters.DropDownItemClicked
        TxtFilter.Focus()
        TxtFilter.Text = e.ClickedItem.Text
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnClear_Click(sender As Object, e As EventArgs)
        TxtFilter.Focus()
        TxtFilter.Clear()
    End Sub

    Private Sub BtnFailed_CheckChanged(sender As Object, e As EventArgs) Handles BtnFailed.CheckedChanged
        FilterList()
    End Sub

    Private Sub BtnInvert_Click(sender As Object, e As EventArgs) Handles BtnInvert.Click
        FilterList()
    End Sub

    Private Sub BtnIssues_CheckedChanged(sender As Object, e As EventArgs) Handles BtnIssues.CheckedChanged
        FilterList()
    End Sub

    Private Sub BtnRefresh_Click(sender As Object, e As EventArgs) Handles BtnRefresh.Click
        RefreshCreateList()
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        DialogResult = DialogResult.OK
    End Sub

    Private Sub BtnSize_Click(sender As Object, e As EventArgs) Handles BtnSize.Click
        ' The typed sizes are written into the selected rows' inputs first; RefreshCreateList then
        ' reads every row back into Records and rebuilds the list, so warnings reflect the new
        ' values.
        If Msg.Show($"Change dimensions for all selected rows?", , , MsgButtons.YesNo, MsgIcons.Default, MsgBeeps.Asterisk) = MsgResult.Button1 Then
            Dim Height = TxtH.Text.ToInt
            Dim Width = TxtW.Text.ToInt
            Dim Depth = TxtD.Text.ToInt
            For Each Row As HTMLTableRow In MSRows.rows
                If Row.Selected Then
                    Row.Query("input[title='Height']").MSInput().value = Height
                    Row.Query("input[title='Width']").MSInput().value = Width
                    Row.Query("input[title='Depth']").MSInput().value = Depth
                End If
            Next
            RefreshCreateList()
        End If
    End Sub

    Private Sub BtnWeight_Click(sender As Object, e As EventArgs) Handles BtnWeight.Click
        If Msg.Show($"Change weight for all selected rows?", , , MsgButtons.YesNo, MsgIcons.Default, MsgBeeps.Asterisk) = MsgResult.Button1 Then
            Dim Weight = TxtKg.Text.ToCur
            For Each Row As HTMLTableRow In MSRows.rows
                If Row.Selected Then
                    Row.Query("input[title='Weight']").MSInput().value = Weight
                End If
            Next
            RefreshCreateList()
        End If
    End Sub

    ''' <summary>
    ''' Clears the stored label of every row, and also clears the carrier label of any row whose
    ''' first input (the row checkbox) is unchecked.
    ''' </summary>
    Private Sub ClearCarrierLabels()
        For Each Row As HTMLTableRow In MSRows.rows
            ClearStoredLabel(Records(Row.Id))
            If Not Row.Query("input").MSInput.checked Then
                ClearCarrierLabel(Records(Row.Id))
            End If
        Next
    End Sub

    Private Sub DemandLabelDlg_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Confirm and Cancel are nonzero enum values, so this runs in those modes but not in
        ' Create.
        If LabelMode Then
            ClearCarrierLabels()
        End If
    End Sub

    Private Sub DemandLabelDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If LabelMode Then
            ' Success is bitwise And-ed with the Boolean (-1 when True), so the question is asked
            ' only when some labels succeeded and the dialog is being cancelled; a No answer keeps
            ' the form open.
            If Success And DialogResult = DialogResult.Cancel Then
                e.Cancel = QueryCancelLabels()
            End If
        Else
            If DialogResult = DialogResult.OK Then
                If Msg.Show($"Have you set the correct send date for all parcels?", , , MsgButtons.YesNo, MsgIcons.Default, MsgBeeps.Asterisk) = MsgResult.Button1 Then
                    ' GetSelectedRecords returns True when credit is short or the deduction fails,
                    ' which keeps the dialog open.
                    e.Cancel = GetSelectedRecords()
                Else
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub DemandLabelDlg_Load(sender As Object, e As EventArgs) Handles Me.Load
        With HTBody
            ' Only Create builds the table here; the other two modes take their HTML from
            ' ConfirmLists, using the Records already set by the caller.
            Select Case LabelMode
                Case LabelModeEnum.Create
                    ShowCreateLabelList()
                Case LabelModeEnum.Confirm
                    ConfirmLists.GetCarrierLabelList(Records, .InnerHtml)
                Case LabelModeEnum.Cancel
                    ConfirmLists.GetCarrierTrackList(Records, .InnerHtml)
            End Select
        End With
    End Sub
    Private Sub DemandLabelDlg_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Runs on Shown rather than Load, after the browser document exists for SetHeader to work
        ' on.
        SetHeader(tlHeader, wbView.Document)
        ShowCaption()
    End Sub

    Private Sub FilterList()
        Dim Filter = TxtFilter.Text
        ' Outside Create mode the Failed toggle appends a label-error marker to the typed filter;
        ' in Create mode the Issues toggle appends an issue marker instead.
        If LabelMode Then
            If BtnFailed.Checked Then
                Filter &= "*Label Error:"
            End If
        Else
            If BtnIssues.Checked Then
                Filter &= "*Issue:"
            End If
        End If
        Filtered = FilterRows(MSRows, Filter, BtnInvert.Checked)
        ShowCaption()
    End Sub

    ''' <summary>
    ''' Moves the checked rows to the front of Records in row order and renumbers Index from 0; when
    ''' nothing is checked, Q stays at -1 for the resize.
    ''' </summary>
    Private Sub GetConfirmedRecords()
        On Error GoTo halt
        ''Resequence after deleted rows
        Dim Q = -1
        ' Rows are read in table order, and Q never passes Row.Id, so writing Records(Q) does not
        ' overwrite a record that is still to be read.
        For Each Row As HTMLTableRow In MSRows.rows
            If Row.Query("input").MSInput.checked Then
                Q += 1
                Dim Record = Records(Row.Id)
                Record.Index = Q
                Records(Q) = Record
            End If
        Next
        ExtensionMod.Resize(Records, Q)
        Exit Sub
' Any error is logged and execution continues at the next statement instead of ending the
' compaction.
halt: WriteError()
        Resume Next
    End Sub
    Private Sub GetDemandLabelList()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim ApiAccounts As New List(Of String)
        Dim S As New StringBuilder
        ' The header cells give five columns. GetRecord depends on the fifth cell holding the
        ' carrier inputs, and the tbody id 'rows' is what MSRows looks up.
        S.AppendFormat("<table style='width:100%;{0}'><thead id=header><th width=24px><th width=15% id='Delivery Address'><th width=15% id='Order ID'><th id='Items'><th width=32% id='Carrier'></thead><tbody id=rows>", TopMargin)
        S.Append("<style>td,div{color:#224}input{width:45px;margin:2px;border:1px solid gainsboro;padding:2px}div.var{color:darkmagenta}div.err{color:firebrick}div.wrn{color:darkorange}div.fix{color:darkgreen;text-decoration:line-through}</style>")
        ' Only records whose carrier is API-capable get a row; the others stay in Records but
        ' cannot be checked, so GetSelectedRecords drops them.
        For Each R In Records
            With R
                If .Carrier.IsAPI Then
                    ' The row id is the record's Index, so it must equal the record's position in
                    ' Records for Records(Row.Id) elsewhere to hit the right entry. The checkbox
                    ' starts checked and is the row's first input.
                    S.AppendFormat("<tr name=selrow id={0}><td style='text-align:center'><input type=checkbox checked name=check id='{1}' style='width:14px'><td>{2}<br>{3}<td>{4}<br>{5}<td>{6}", .Index, HttpUtility.HtmlAttributeEncode(.MatchID), HttpUtility.HtmlEncode(Fmt.ShortAddress(.Delivery.Address)), HttpUtility.HtmlEncode(.Delivery.Mobile), HttpUtility.HtmlEncode(.MatchID), HttpUtility.HtmlEncode(Initial(.SaleID)), ItemList(.Invoice.Items))
                    S.AppendFormat("<td>{0}<div>H<input title='Height' value={1}> W<input title='Width' value={2}> D<input title='Depth' value={3}>mm  <input title='Weight' value={4}>Kg</div>", CarrierExport(.Carrier, True), .Carrier.Height, .Carrier.Width, .Carrier.Depth, .Carrier.Weight)
                    ' Appends any warning markup for this record to the row and adds to Issues.
                    GetCarrierWarnings(R, S, "", Issues)
                    ' Filter choices are the API account name for API carriers and the export name
                    ' for the others, each listed once.
                    If R.Carrier.Type = DemandEnum.API Then
                        If ApiAccounts.Contains(R.Carrier.Account) = False Then
                            ApiAccounts.Add(.Carrier.Account)
                        End If
                    Else
                        If ApiAccounts.Contains(R.Carrier.Export) = False Then
                            ApiAccounts.Add(.Carrier.Export)
                        End If
                    End If
                End If
            End With
        Next
        btFilters.DropDownItems.Clear()
        For Each Carrier In ApiAccounts
            btFilters.DropDownItems.Add(Carrier)
        Next
        ' With no accounts the filter drop-down is hidden; choosing an item just puts its text
        ' into TxtFilter.
        btFilters.Visible = ApiAccounts.Count > 0
        S.Append("</tbody></table>")
        HTBody.InnerHtml = S.ToString
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Starts from the stored record and overwrites only the fields whose inputs exist in the fifth
    ''' cell, matched by title; a title that has no input leaves its field as stored.
    ''' </summary>
    Private Function GetRecord(Row As HTMLTableRow) As RecordStruct
        Dim Record = Records(Row.Id)
        With Record
            For Each O As HTMLInputElement In Row.QueryAll("td:nth-child(5) input")
                Select Case O.title
                    Case "Weight"
                        .Carrier.Weight = O.value
                    Case "Width"
                        .Carrier.Width = O.value
                    Case "Height"
                        .Carrier.Height = O.value
                    Case "Depth"
                        .Carrier.Depth = O.value
                    Case "Service"
                        .Carrier.Service = O.value
                    Case "Note"
                        .BuyerNotes1 = O.value
                    Case "Mobile"
                        .Delivery.Mobile = O.value
                    Case "Email"
                        .Delivery.Email = O.value
                End Select
            Next
        End With
        Return Record
    End Function

    ''' <summary>
    ''' Returns True to keep the dialog open. That happens when credit is short or the server
    ''' deduction fails. Records is compacted to the checked rows before the credit checks run, and
    ''' is put back as it was when the dialog stays open.
    ''' </summary>
    Private Function GetSelectedRecords() As Boolean
        ' The clone is the state restored on every early return below, so a retry starts from the
        ' full, uncompacted list.
        Dim Original = DirectCast(Records.Clone, RecordStruct())
        Dim Q = -1
        For Each Row As HTMLTableRow In MSRows.rows
            If Row.Query("input").MSInput.checked Then
                Q += 1
                Dim Record = GetRecord(Row)
                Record.Index = Q
                ' Each kept record's metrics are noted here, and BGSaveStoredMetrics then saves
                ' them after the loop.
                KeepStoredMetrics(Record)
                Records(Q) = Record
            End If
        Next
        ExtensionMod.Resize(Records, Q)
        BGSaveStoredMetrics()

        'Only deduct labels for 2D RM and API labels
        Dim Label2D = 0
        Dim APIn = 0
        For Each R In Records
            With R
                Select Case .Carrier.Type
                    Case DemandEnum.RM2D
                        Label2D += 1
                    Case DemandEnum.API
                        APIn += 1
                End Select
            End With
        Next
        ' Credits are checked separately for 2D Royal Mail labels and for API labels; other
        ' carrier types use none.
        If NoCredit(Label2D, DemandLabels.RoyalMail.TotalCount) Then
            Msg.Show($"You have {DemandLabels.RoyalMail.TotalCount} credits, not enough to create {Label2D} 2D RM labels")
            Records = Original
            Return True
        End If
        If NoCredit(APIn, DemandLabels.Carriers.TotalCount) Then
            Msg.Show($"You have {DemandLabels.Carriers.TotalCount} credits, not enough to create {APIn} API labels")
            Records = Original
            Return True
        End If
        If Label2D > 0 Or APIn > 0 Then
            ' The server deduction runs only after both checks pass, and only when at least one
            ' label needs credit.
            If DeductLabelCounts(Label2D, APIn) = False Then
                Msg.Show($"Unable to get available label counts from server")
                Records = Original
                Return True
            End If
        End If
        Return False
    End Function

    Private Sub High_CheckChanged(Count As Integer) Handles High.CheckChanged
        ShowCaption()
    End Sub

    Private Sub HTBody_KeyUp(sender As Object, e As HtmlElementEventArgs) Handles HTBody.KeyUp
        ' The counter two siblings before the Note input shows its length. A length of 32 or less
        ' marks the note fixed, so 33 characters marks it as an error.
        If ActiveElement.title = "Note" Then
            Dim L = ActiveElement.MSInput.value.Length
            ActiveElement.PrevSibling(2).innerText = L
            UpdateActiveIssue(L <= 32)
        End If
    End Sub

    ''' <summary>
    ''' Builds one quantity/title line per item, then its variation in the var style, then whatever
    ''' PreAdviceDiv returns; an empty array gives an empty string.
    ''' </summary>
    Public Function ItemList(Items() As ItemStruct) As String
        Dim S = ""
        For Each I In Items
            S &= $"<div>{I.Quantity} x {HttpUtility.HtmlEncode(I.Title)}</div><div class=var>{HttpUtility.HtmlEncode(I.Variation)}</div>{PreAdviceDiv(I)}"
        Next
        Return S
    End Function

    Private ReadOnly Property MSBody As mshtml.IHTMLElement
        Get
            Return HTBody.DomElement
        End Get
    End Property

    Private ReadOnly Property MSRows() As mshtml.IHTMLTableSection
        Get
            Return wbView.Document.DomDocument.GetElementById("rows")
        End Get
    End Property

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        LoadBrowser(wbView, My.Resources.base_html)
    End Sub

    ''' <summary>
    ''' True only when some labels are needed and they exceed the total; 3 labels against 2 credits
    ''' blocks, and 1 label against a total of -1 also blocks.
    ''' </summary>
    Private Function NoCredit(Count As Integer, Total As Integer) As Boolean
        Return Count > 0 And Count > Total
    End Function

    ''' <summary>
    ''' True keeps the form open; a Yes answer lets the cancel go ahead after a reminder to delete
    ''' the labels at the carrier.
    ''' </summary>
    Private Function QueryCancelLabels()
        If Msg.Show("Do you want to cancel import of the labels created?",, "", MsgButtons.YesNo, MsgIcons.Default, MsgBeeps.Asterisk) = MsgResult.Button1 Then
            Msg.Show($"To avoid being charged, please delete cancelled labels from your carrier")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Saves every row's edited inputs into Records before rebuilding, because ShowCreateLabelList
    ''' regenerates the HTML from Records; the current filter is then reapplied to the new rows.
    ''' </summary>
    Private Sub RefreshCreateList()
        For Each Row As HTMLTableRow In MSRows.rows
            Records(Row.Id) = GetRecord(Row)
        Next
        ShowCreateLabelList()
        FilterList()
    End Sub

    Friend Function ShowCancelLabel() As Boolean
        LabelMode = LabelModeEnum.Cancel
        ' Returns True only when closed with OK, after compacting Records to the checked rows; any
        ' other close returns the default False.
        Text = $"Confirm cancelling {Records.Count} shipments"
        If ShowDialog() = DialogResult.OK Then
            GetConfirmedRecords()
            Return True
        End If
    End Function

    Sub ShowCaption()
        Dim S = ""
        ' Checked is the count of checked rows from the highlight helper.
        Dim Checked = High.GetChecked(True)
        Select Case LabelMode
            Case LabelModeEnum.Create
                S = $"Create {Checked} carrier labels, "
                If TxtFilter.Text > "" Then
                    S &= $"{Filtered} filtered by '{TxtFilter.Text}', "
                End If
                If Issues > 0 Then
                    S &= $"{Issues} issues"
                End If
                ' In Create mode, refreshing the caption also refreshes the weight averages, so
                ' selection and filter changes update both.
                ShowClicknDropAverages()
            Case LabelModeEnum.Confirm
                S = $"Import {Checked} carrier labels: {Success} successful, {FailedLabels} failed"
            Case LabelModeEnum.Cancel
                S = $"Cancel {Checked} carrier shipments"
        End Select
        LblCaption.Text = S.TrimList()
    End Sub

    ''' <summary>
    ''' Averages use only selected rows whose export text appears in the given 2D Label/Royal Mail
    ''' string.
    ''' </summary>
    Sub ShowClicknDropAverages()
        ''Show average weights for Click'n Drop export only, courier has to add weights anyway
        Dim Totals() As TotalsStruct = {}
        Dim Parcels As Integer
        For Each Row As HTMLTableRow In MSRows.rows
            If Row.Selected And "2D Label|Royal Mail".Contains(Row.Query("span#export").InnerText) Then
                Dim Format = Row.Query("span#name").InnerText
                Dim Weight As Decimal = Row.Query("input[title='Weight']").MSInput.value
                AddWeight(Format, Weight, 1, Totals)
                Parcels += 1
            End If
        Next
        ' Keeps only the first line of LblMessage, the label counts set by ShowLabelCount, and
        ' replaces any earlier weights line.
        Dim Message = LblMessage.Text.SplitLines.First
        If Parcels > 0 Then
            Message &= $"{vbLf}Weights: "
            For Each Total In Totals
                ' Each entry's count is at least 1, since entries are created with one parcel, so
                ' the division is safe. Two format A parcels of 0.1 and 0.3 kg show as A: 2 @
                ' 0.200 kgs.
                Message &= $"{Total.Name}: {Total.Count} @ {fKgs(Total.Weight / Total.Count, "0.000")} kgs, "
            Next
        End If
        LblMessage.Text = Message.TrimList
    End Sub

    Friend Function ShowConfirmLabel() As Boolean
        LabelMode = LabelModeEnum.Confirm
        ' FailedLabels must already be set by the caller; Enabled takes its nonzero value as True,
        ' so the Failed filter works only when some labels failed.
        Success = Records.Count - FailedLabels
        Text = $"Confirm import of {Success} labels, {FailedLabels} failed"
        BtnFailed.Visible = True
        BtnFailed.Enabled = FailedLabels
        ' Both outcomes are logged with the counts; only OK compacts Records and returns True.
        If ShowDialog() = DialogResult.OK Then
            WriteState($"Confirm labels: {Success} created, {FailedLabels} failed")
            GetConfirmedRecords()
            Return True
        End If
        WriteState($"Cancel labels: {Success} created, {FailedLabels} failed")
    End Function

    Friend Function ShowCreateLabel() As Boolean
        LabelMode = LabelModeEnum.Create
        ' Setting SelectedIndex here does not prompt, because the combo box is not focused yet.
        BoxSend.Items.AddRange(SendList)
        BoxSend.SelectedIndex = 0

        LblSend.Visible = True
        BoxSend.Visible = True
        SepSend.Visible = True
        BtnIssues.Visible = True

        ' The size, weight, send-date and refresh controls are shown only in Create mode; the
        ' other modes leave them hidden.
        SepSize.Visible = True
        LblH.Visible = True
        TxtH.Visible = True
        LblW.Visible = True
        TxtW.Visible = True
        LblD.Visible = True
        TxtD.Visible = True
        LblMM.Visible = True
        BtnSize.Visible = True

        SepWeight.Visible = True
        LblKg.Visible = True
        TxtKg.Visible = True
        BtnWeight.Visible = True

        BtnRefresh.Visible = True

        ' Create mode has no failed labels, so this keeps the Failed count at zero.
        FailedLabels = 0
        Return ShowDialog() = DialogResult.OK
    End Function

    Public Sub ShowCreateLabelList()
        ' Issues is rebuilt from scratch by GetDemandLabelList, so resetting it first stops counts
        ' carrying over between refreshes.
        Issues = 0
        Text = "Select records to create labels"
        GetDemandLabelList()
        ShowLabelCount()
        If Issues Then
            BtnIssues.Enabled = True
        Else
            ' Unchecking the Issues toggle when none remain stops FilterList from still appending
            ' the issue marker.
            BtnIssues.Enabled = False
            BtnIssues.Checked = False
        End If
    End Sub

    Private Sub ShowLabelCount()
        GetDemandLabelCounts()
        Dim S = ""
        ' A total of -1 means that carrier group has no active account, so it is left out of the
        ' message.
        If DemandLabels.RoyalMail.TotalCount > -1 Then
            S = $"Royal Mail: {DemandLabels.RoyalMail.TotalCount}, "
        End If
        If DemandLabels.Carriers.TotalCount > -1 Then
            S &= $" Other carrier: {DemandLabels.Carriers.TotalCount}, "
        End If
        If S > "" Then
            LblMessage.Text = "Labels: " & S.TrimList
        Else
            LblMessage.Text = $"There are no active self label accounts"
        End If
    End Sub

    Private Sub TxtFilter_TypingStopped() Handles TxtFilter.TypingStopped
        FilterList()
    End Sub

    Private Sub UpdateActiveIssue(Fixed As Boolean)
        ' The class changes, and Issues moves, only when the state actually flips, so repeated
        ' keystrokes on the same side do not count twice.
        If Fixed Then
            If ActiveElement.parentElement.className <> "fix" Then
                ActiveElement.parentElement.className = "fix"
                Issues -= 1
                ShowCaption()
            End If
        Else
            If ActiveElement.parentElement.className <> "err" Then
                ActiveElement.parentElement.className = "err"
                Issues += 1
                ShowCaption()
            End If
        End If
    End Sub

    Private Sub wbView_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles wbView.DocumentCompleted
        ' The highlight helper attaches only once the document has finished loading; it drives the
        ' checked count and the CheckChanged caption updates.
        High.AttachView(wbView.Document, cbAll)
    End Sub

    Private Sub wbView_Navigated(sender As Object, e As WebBrowserNavigatedEventArgs) Handles wbView.Navigated
        ' HTBody is the body of the page loaded by LoadBrowser in New, and every list builder
        ' writes into it.
        HTBody = wbView.Document.Body
    End Sub

    Private Sub wbView_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles wbView.PreviewKeyDown
        Select Case e.KeyCode
            Case Keys.F1
                OnHelpRequested(New HelpEventArgs(New Point(0, 0)))
            ' F6 shows the current page source in a viewer.
            Case Keys.F6 'View source
                ShowHTMLSourceView(SourceHTML(wbView))
        End Select
    End Sub

    ''' <summary>
    ''' Create is 0, so tests such as If LabelMode are True only in Confirm and Cancel modes.
    ''' </summary>
    Private Enum LabelModeEnum
        Create
        Confirm
        Cancel
    End Enum
End Class
