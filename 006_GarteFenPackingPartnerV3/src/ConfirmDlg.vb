' A dialog that shows a list of records as rows of an HTML table in a WebBrowser, so the user can
' check rows, filter or find them, mark them as shipped and fill in tracking numbers before
' confirming. The table body with id "rows" holds one row per record, and each row's id is the
' record's index in the caller's array. A highlighter object tracks which rows are checked, and
' every change refreshes the caption through ShowCaption. After the dialog closes, the caller
' reads back the checked rows through one of the GetConfirmed overloads or EnumConfirmed. The
' caller must set DocumentClick before the form loads, because Load attaches it to the document
' and FormClosing removes it.
Imports mshtml

Imports GarteFen.Extensions

Public Class ConfirmDlg

	Public Event ConfirmKeyPressed()
	Public Event FilterComplete()

	''' <summary>
	''' Raised before the caption is formatted; because the caption is passed ByRef, a handler can
	''' replace the format string that ShowCaption then uses.
	''' </summary>
	Public Event SelectedChanged(Section As IHTMLTableSection, ByRef Result As String)
	''' <summary>
	''' Returning True rejects the record in GetConfirmed, because CallConfirm negates the result.
	''' </summary>
	Public Delegate Function ConfirmCallback(ByRef Rec As RecordStruct, Row As HTMLTableRow) As Boolean

    Public DocumentClick As System.Windows.Forms.HtmlElementEventHandler

    Private _Caption As String
    ''' <summary>
    ''' The number of rows matched by the last FindRecords; scanning only acts when it is exactly 1.
    ''' </summary>
    Private FindCount As Integer
    ''' <summary>
    ''' Holds the state of the current tracking import or paste, including the cell to match (Child)
    ''' and the running count of inserted numbers.
    ''' </summary>
    Private Track As InsertTrackingCls

    ''' <summary>
    ''' The element under the last mouse-down in the document, used later by the body click and
    ''' new-window handlers.
    ''' </summary>
    Private ActiveElm As IHTMLElement

    Private WithEvents High As New HighlightCls

	''' <summary>
	''' Set once the document has loaded, and WithEvents wires its Click and MouseDown handlers.
	''' </summary>
	Private WithEvents HTBody As System.Windows.Forms.HtmlElement

    Private ReadOnly Property HTDoc() As System.Windows.Forms.HtmlDocument
        Get
            Return wbView.Document
        End Get
    End Property

    Private ReadOnly Property MSDoc() As mshtml.HTMLDocument
        Get
            Return CType(wbView.Document.DomDocument, mshtml.HTMLDocument)
        End Get
    End Property

    Private Sub BoxSend_SelectedIndexChanged(sender As Object, e As EventArgs) Handles BoxSend.SelectedIndexChanged
        ShowCaption()

    End Sub

    Private Sub btConfirm_Click(sender As Object, e As EventArgs) Handles BtnConfirm.Click
        ' Sending needs a target computer, but the check applies only while the target box is
        ' shown.
        If BoxSend.Visible AndAlso BoxSend.Text = "" Then
            Msg.Show("Please select the computer to send the records to", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            BoxSend.Focus()
        Else
            Me.DialogResult = DialogResult.OK
        End If

    End Sub

    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles BtnDelete.Click
        Dim I As Integer

        Cursor.Current = Cursors.WaitCursor

        ' Runs backwards, because deleteRow shifts later rows down and a forward loop would skip
        ' the row after each deletion.
        For I = MSRows.rows.length - 1 To 0 Step -1
            If MSHTMLMod.Selected(Child(MSRows, I)) Then MSRows.deleteRow(I)
        Next

        ShowCaption()

        cbAll.Checked = False

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub btFilters_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles btFilters.DropDownItemClicked

        TxtFilter.Text = e.ClickedItem.Text

        TxtFilter.Focus()

    End Sub

    Private Sub btHelp_Click(sender As Object, e As EventArgs) Handles btHelp.Click
        OnHelpRequested(New HelpEventArgs(Point.Empty))

    End Sub

    Private Sub btIds_CheckedChanged(sender As Object, e As EventArgs) Handles BtnIds.CheckedChanged

        lbTracking.Enabled = Not BtnIds.Checked
        txTracking.Enabled = Not BtnIds.Checked

    End Sub

    Private Sub btInvert_Click(sender As Object, e As EventArgs) Handles BtnInvert.Click

        FilterRecords()

    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub


    Private Sub BtnPrint_Click(sender As Object, e As EventArgs) Handles BtnPrint.Click

        ' Disables the document while it prints and re-enables it afterwards; an exception from
        ' printing would leave it disabled.
        Enable(wbView.Document, False)

        Dim printer As New PrintListCls
        printer.PrintType = PrintMod.PrintTypeEnum.ConfirmList

        printer.Printer.PrintDoc = CType(Me.HTDoc.DomDocument, mshtml.HTMLDocument)


        printer.PrintList("", False)

        Enable(wbView.Document, True)

    End Sub

    Private Sub BtnRetry_Click(sender As Object, e As EventArgs) Handles BtnRetry.Click

        Me.DialogResult = DialogResult.Retry

    End Sub
    Private Sub BtnSuccess_CheckedChanged(sender As Object, e As EventArgs)

        FilterRecords()

    End Sub

    Private Sub btPaste_Click(sender As Object, e As EventArgs) Handles BtnPaste.Click

        tStrip.Enabled = False

        Cursor.Current = Cursors.WaitCursor

        PasteTracking()

        Cursor.Current = Cursors.Default

        tStrip.Enabled = True

    End Sub

    Private Sub btScan_Click(sender As Object, e As EventArgs) Handles BtnScan.Click

        MarkShipped()

    End Sub

    Private Sub btTracking_Click(sender As Object, e As EventArgs) Handles BtnTracking.Click

        Using Dlg As New OpenFileDialog

            ' Filter indexes are 1-based, so FilterIndex 6 is the user's mask read from the
            ' Tracking section of the Ini file. The chosen index and folder are saved back after a
            ' successful pick.
            Dlg.Filter = "DPD/Interlink|export*.csv|FedEx UK|ShipManager*.csv|Low Cost Parcels|*.xlsx|UKMail|*.txt|Yodel|*.csv|User Tracking|" & Ini.Str("Tracking", "FileMask", "*.*") & "|All import formats|*.csv;*.txt;*.xlsx"
            Dlg.FilterIndex = Ini.Int("Tracking", "FilterIndex", 0)
            Dlg.InitialDirectory = Ini.Str("Tracking", "InitFolder", SpecialDirectories.MyDocuments)

            If ShowCentre(Dlg) = DialogResult.OK Then

                Ini.Str("Tracking", "InitFolder", "") = FileMod.FolderPart(Dlg.FileName, True)

                Ini.Int("Tracking", "FilterIndex", 0) = Dlg.FilterIndex

                tStrip.Enabled = False

                Cursor.Current = Cursors.WaitCursor

                ImportTracking(Dlg.FileName)

                Cursor.Current = Cursors.Default

                tStrip.Enabled = True

            End If

        End Using

    End Sub

    Public WriteOnly Property Buttons As String
        Set(value As String)
            ' Expects "confirm|cancel", for example "Send|Close"; a value without a "|" fails on
            ' Parts(1).
            Dim Parts() As String = value.Split("|"c)

            BtnConfirm.Text = Parts(0)
            BtnCancel.Text = Parts(1)

        End Set

    End Property

    Private Function CallConfirm(Callback As ConfirmCallback, ByRef Record As RecordStruct, Row As HTMLTableRow) As Boolean

        ' With no callback, every selected record is kept.
        If Callback Is Nothing Then Return True

        Return Not Callback.Invoke(Record, Row)

	End Function

    Public Property Caption() As String
        Get
            Return _Caption

        End Get
        Set(value As String)
            _Caption = value

            ShowCaption()

        End Set
    End Property

    Private Sub chOpt1_TextChanged(sender As Object, e As EventArgs) Handles chOpt1.TextChanged

        ' The option stays hidden while its text is empty, so setting a text is enough to show it.
        chOpt1.Visible = chOpt1.Text > ""

    End Sub

    Private Sub chOpt2_TextChanged(sender As Object, e As EventArgs) Handles chOpt2.TextChanged

        chOpt2.Visible = chOpt2.Text > ""

    End Sub

    Private Sub cmCopy_Click(sender As Object, e As EventArgs) Handles cmCopy.Click

        ExecCommand(wbView, "Copy")

    End Sub

    Private Sub cmCut_Click(sender As Object, e As EventArgs) Handles cmCut.Click

        ExecCommand(wbView, "Cut")

    End Sub

    Private Sub cMenu_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cMenu.Opening

        Dim Doc As mshtml.HTMLDocument = CType(Me.HTDoc.DomDocument, mshtml.HTMLDocument)

        ' Each menu item is enabled only when the browser's editing command is available for the
        ' current selection.
        cmCut.Enabled = Doc.queryCommandEnabled("Cut")
        cmCopy.Enabled = Doc.queryCommandEnabled("Copy")
        cmPaste.Enabled = Doc.queryCommandEnabled("Paste")

    End Sub

    Private Sub cmPaste_Click(sender As Object, e As EventArgs) Handles cmPaste.Click

        ExecCommand(wbView, "Paste")

    End Sub

    Private Sub ConfirmDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' No document under Mono, whose WebBrowser has no engine.
        If Me.HTDoc IsNot Nothing Then RemoveHandler Me.HTDoc.Click, DocumentClick

    End Sub

    Private Sub ConfirmDlg_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' DocumentClick must be set before Load. The same delegate is removed on closing. No
        ' document under Mono, whose WebBrowser has no engine.
        If Me.HTDoc IsNot Nothing Then AddHandler Me.HTDoc.Click, DocumentClick

	End Sub

    Private Sub DlgConfirm_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        SetHeader(Me.tlHeader, Me.HTDoc)

        ShowCaption()

    End Sub

    Public Sub EnumConfirmed(ByRef Records() As RecordStruct, Callback As ConfirmCallback)

        ' The callback's result is ignored, and every selected row's id must be a valid index into
        ' Records.
        For Each Row As HTMLTableRow In MSRows.rows

            If MSHTMLMod.Selected(Row) Then Callback(Records(CInt(Row.id)), Row)

        Next

    End Sub

    Private Sub FilterRecords()
        Dim Find As String = TxtFilter.Text

        ' BtnInvert turns the filter into an exclusion, so rows that match the text are hidden.
        FilterRows(MSRows, Find, BtnInvert.Checked)

        ShowCaption()

        RaiseEvent FilterComplete()

    End Sub

	Public Property Filters As String()
		Get
			Dim Res As New List(Of String)

			For Each Item As ToolStripItem In btFilters.DropDownItems
				Res.Add(Item.Text)
			Next

			Return Res.ToArray

		End Get
		Set(Texts As String())

			' Adds to any existing items without clearing them; an empty array hides the drop-down
			' button.
			For Each Text As String In Texts
				btFilters.DropDownItems.Add(Text)
			Next

			btFilters.Visible = (Texts.Count <> 0)

		End Set

	End Property

    Private Sub FindRecords()

		Cursor.Current = Cursors.WaitCursor

		' The search is case-insensitive and matches against the row's HTML markup, not just its
		' visible text, so tag or attribute text can match too.
		Dim Find As String = txFind.Text.ToLower()

        FindCount = 0

        For Each Row As HTMLTableRow In MSRows.rows
            ' An empty search shows every row and leaves FindCount at 0, which keeps scanning
            ' disabled.
            If Find = "" Then
                Row.style.display = ""
            ElseIf Row.innerHTML.ToLower.Contains(Find) Then
                FindCount += 1
                Row.style.display = ""
            Else
                Row.style.display = "none"
            End If
        Next


		ShowCaption()

		BtnScan.Enabled = (FindCount = 1)

		Cursor.Current = Cursors.Default

	End Sub

    Public Sub GetConfirmed(ByRef Records() As RecordStruct, Optional ByRef Remain() As RecordStruct = Nothing, Optional ByVal Callback As ConfirmCallback = Nothing)
		On Error GoTo ErrorHandler
        ' No document under Mono, whose WebBrowser has no engine: the select-all box stands for
        ' every row.
        If HTDoc Is Nothing Then
            ' Without a document, the result is all records when the select-all box is checked and
            ' none otherwise.
            If Not cbAll.Checked Then Records.Resize(-1, False)
            Exit Sub
        End If

		Dim I As Integer = -1
        Dim J As Integer = -1
        Dim K As Integer = 0
        Dim Rcd As RecordStruct

        For Each Row As HTMLTableRow In MSRows.rows
            K = CInt(Row.id)
            ' The record is read from its original index before any write, since kept records are
            ' packed in place into Records from index 0 upward.
            Rcd = Records(K)
            ' Because this is And rather than AndAlso, the callback runs for every row, including
            ' unchecked ones. For example, a checked row whose callback returns False is kept,
            ' while a checked row whose callback returns True goes to Remain.
            If MSHTMLMod.Selected(Row) And CallConfirm(Callback, Rcd, Row) Then
                I += 1
                Rcd.Index = I
                Records(I) = Rcd
            Else
                ' Rejected records are collected only when the caller passes a Remain array, which
                ' must be large enough for them.
                If Remain IsNot Nothing Then
                    J += 1
                    Rcd.Index = J
                    Remain(J) = Rcd
                End If
            End If
        Next

        If Remain IsNot Nothing Then Remain.Resize(J, False)
        Records.Resize(I, False)

		Exit Sub

' Any error is logged, and execution resumes at the statement after the one that failed, so the
' method can still finish with partial results.
ErrorHandler:
		WriteError("")
		Resume Next

	End Sub

	Friend Sub GetConfirmed(ByRef Updates() As DespatchMod.UpdateStruct, ByRef Marked() As DespatchMod.UpdateStruct)
		On Error GoTo ErrorHandler

		Dim I As Integer = -1
		Dim J As Integer = -1

		' Marked is grown to the full length first, so that every unchecked row has room; it is
		' trimmed to J at the end.
		Marked.Resize(Updates.Length, True)

		For Each Row As HTMLTableRow In MSRows.rows

			If MSHTMLMod.Selected(Row) Then
				I += 1

				' Checked updates are compacted in place at the front of Updates, and unchecked
				' ones are copied into Marked. Each entry's Index is renumbered to its new
				' position.
				Updates(I) = Updates(CInt(Row.id))
				Updates(I).Index = I

			Else
				J += 1

				Marked(J) = Updates(CInt(Row.id))
				Marked(J).Index = J

			End If
		Next

		Updates.Resize(I, False)
		Marked.Resize(J, False)

		Exit Sub

ErrorHandler:
		WriteError("")
		Resume Next

	End Sub

	Friend Sub GetConfirmed(ByRef List() As String)
		On Error GoTo ErrorHandler

		For Each Row As HTMLTableRow In MSRows.rows
			' Collects the ids of the checked rows, which are the record indexes as strings,
			' appended after any existing entries.
			If MSHTMLMod.Selected(Row) Then List.Add(Row.id)
		Next

		Exit Sub

ErrorHandler:
		WriteError("")
		Resume Next

	End Sub

	Private Sub High_CheckChanged() Handles High.CheckChanged

        ' Delete is offered only while at least one row is checked.
        BtnDelete.Enabled = (High.GetChecked(False) <> 0)

        ShowCaption()

    End Sub

    Private Sub HTBody_Click(sender As Object, e As HtmlElementEventArgs) Handles HTBody.Click

        ToggleHidden(ActiveElm, MSDoc)

    End Sub

    Private Sub HTBody_MouseDown(sender As Object, e As HtmlElementEventArgs) Handles HTBody.MouseDown

        ' MouseDown fires before Click, so the click handler acts on the element captured here.
        ActiveElm = MSDoc.parentWindow.[event].srcElement

    End Sub

    Private Sub ImportTracking(File As String)

        Track = New InsertTrackingCls
        With Track
            .File = File
            .Name = FilePart(File)
            .Text = ReadHeader(File)
            ' Matching looks in the row's cell at index 2 for the reference, as InsertTracking
            ' does.
            .Child = 2
        End With

        ' Tries the carrier-specific import first, then the user-defined format when the header
        ' matches the pattern stored in the Ini file. Any other non-empty header is rejected with
        ' a message.
        If Carrier_ImportTracking(Track) Then
            For Each Inf As InsertTrackingCls.InfoStruct In Track.Info
                ' InsertTracking returns a Boolean and VB converts True to -1, so subtracting it
                ' adds 1 for each number inserted.
                Track.Count -= InsertTracking(Inf.MatchID, Inf.TrackID)
            Next

        ElseIf CompareMod.Like(Track.Text, Ini.Str("Tracking", "Match", "")) Then
            Track.Name = Ini.Str("Tracking", "Name", "")
            Track.Count = ImportUserFile()

        ElseIf Track.Text > "" Then
            Msg.Show("The import file format was not recognised", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Exit Sub

        End If

        Msg.Show(Plural("{0} tracking number{1} imported from " & Track.Name, Track.Count, "s"), "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")

    End Sub

    ''' <summary>
    ''' The first line of a tracking file, which tells its format; "" when it has none. A workbook's
    ''' first row gives its cells joined by commas, as the same file saved as CSV.
    ''' </summary>
    Private Function ReadHeader(File As String) As String
        ' A workbook has no text line to read, so its first parsed row stands in for the header.
        If "xls xlsx".Split.Contains(ExtensionPart(File)) Then Return String.Join(",", If(ParseFile(File, "Type").FirstOrDefault.Cols, {}))
        Try
            Using Reader As New IO.StreamReader(File)
                Return If(Reader.ReadLine(), "")
            End Using
        Catch
            Return ""
        End Try
    End Function

    Private Function ImportUserFile() As Integer
        ' Column indexes for the sale reference and tracking ID come from the Ini file; both
        ' default to column 0.
        Dim RefCol As Integer = Ini.Int("Tracking", "SaleID", 0)
        Dim TrackCol As Integer = Ini.Int("Tracking", "TrackID", 0)

        Dim Format As String = Ini.Str("Tracking", "FileType", "CSV")

        Dim Input As InputStruct() = ParseFile(Track.File, Format)

        For Each Rcrd As InputStruct In Input
            ' The function's own name is the counter, starting at 0 and rising by 1 for each row
            ' that finds a matching record.
            If InsertTracking(Rcrd.Cols(RefCol), Rcrd.Cols(TrackCol)) Then ImportUserFile += 1
        Next

    End Function

    Public Property InnerHtml() As String
        Get
            ' No document under Mono, whose WebBrowser has no engine: the list stays blank.
            Return wbView.Document?.Body.InnerHtml

        End Get
        Set(ByVal Value As String)
            If wbView.Document IsNot Nothing Then wbView.Document.Body.InnerHtml = Value

        End Set
    End Property

    Private Function InsertTracking(Ref As String, TrackID As String) As Boolean

        ' Matches by substring on the row's cell inner text, so reference "123" would also match a
        ' cell containing "A1234". Only the first matching row gets the number; the result is
        ' False when Ref is empty or nothing matches.
        If Ref > "" Then
            For Each Row As IHTMLTableRow In MSRows.rows
                If Child(Row, Track.Child).innerText.Contains(Ref) Then
                    Query(Row, "#trackno").value = TrackID
                    Return True

                End If
            Next
        End If

    End Function

    Private Sub LblMessage_TextChanged(sender As Object, e As EventArgs)

        LblMessage.Visible = LblMessage.Text > ""

    End Sub

    Private Sub MarkShipped()

        Dim Row As IHTMLTableRow = Nothing

        ' Stops at the first row whose display style comes back as Nothing, and the rest of the
        ' method acts on that row. It relies on FindRecords having left a single visible row.
        For Each Row In MSRows.rows
            If Row.style.display Is Nothing Then Exit For
		Next

		If BtnScan.Visible Then
            ' The first element inside the row's first cell is its shipped check box; a row that
            ' is already ticked is reported, not ticked again.
            If CBool(CType(Child(Row, 0), DispHTMLTableCell).all(0).checked) Then
                Msg.Show("This record has already been scanned as shipped", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Else
                CType(Child(Row, 0), DispHTMLTableCell).all(0).checked = True
            End If
        End If

        If txTracking.Enabled Then
            ' These placeholder values, or a tracking box that repeats the find text, are cleared
            ' rather than stored.
            If txTracking.Text = "0000" OrElse txTracking.Text = "1234" OrElse txTracking.Text = txFind.Text Then
                txTracking.Text = ""
            ElseIf Query(Row, "#trackno").value > "" Then
                ' Button1 of the Yes/No box is Yes, so the existing tracking ID is replaced only
                ' on Yes.
                If Msg.Show("This record already has a tracking ID, do you want to replace it?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then

                    Query(Row, "#trackno").value = txTracking.Text
                End If
            Else
                Query(Row, "#trackno").value = txTracking.Text
            End If
        End If

        txFind.Text = ""

        txFind.Focus()

        ' Clearing the find text and re-running the search shows every row again before the
        ' scanned row is highlighted.
        Me.FindRecords()

        High.HighlightRow(CType(Row, HTMLTableRow), True)

    End Sub

    Public ReadOnly Property MSRows() As IHTMLTableSection
        Get
            Try
                Return CType(Me.HTDoc.DomDocument.GetElementById("rows"), IHTMLTableSection)
            Catch
                Return Nothing
            End Try
        End Get
    End Property

    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        LoadBrowser(wbView, My.Resources.base_html)

    End Sub

	Private Sub PasteTracking()

		Track = New InsertTrackingCls
		Track.Text = Clipboard.GetText()
		Track.Child = 2

		' The script call returns False when it fails, which is treated as a clipboard format that
		' was not recognised.
		If CBool(ScriptMod.InvokeReturn("Carrier_PasteTracking", Track, False)) Then
			For Each Inf As InsertTrackingCls.InfoStruct In Track.Info
				Track.Count -= InsertTracking(Inf.MatchID, Inf.TrackID)
			Next

		Else
			Msg.Show("The clipboard format was not recognised", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
			Exit Sub

		End If

		Msg.Show(Track.Count & " tracking numbers pasted from: " & Track.Name, "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")

	End Sub

	Protected Overrides Function ProcessCmdKey(ByRef m As System.Windows.Forms.Message, keyData As System.Windows.Forms.Keys) As Boolean

        ' Tab and Return are consumed by returning True, so they never move focus. What they do
        ' depends on the focused box: find, then tracking, then search, and otherwise a
        ' ConfirmKeyPressed event.
        If keyData = Keys.Tab Or keyData = Keys.Return Then

            If txFind.Focused Then
                FindRecords()
                ' With exactly one match, focus moves to the tracking box for entry, or the row is
                ' marked shipped at once when tracking is off.
                If FindCount = 1 Then
                    If txTracking.Enabled Then
                        txTracking.Text = ""
                        txTracking.Focus()
                    Else
                        MarkShipped()
                    End If
                Else
                    Beep()
                End If
            ElseIf txTracking.Focused Then
                If FindCount = 1 Then MarkShipped()

            ElseIf txSearch.Focused Then
                SearchPage()

            Else
                RaiseEvent ConfirmKeyPressed()

            End If

            Return True

        Else
            Return MyBase.ProcessCmdKey(m, keyData)

        End If

    End Function

    Private Sub SearchPage()
        Dim TxtRange As IHTMLTxtRange = HTDoc.DomDocument.selection.createRange

        ' With no current selection, the search starts at the top of the table body. Otherwise it
        ' starts after the current match, so that repeated searches step forward.
        If TxtRange.text Is Nothing Then
            TxtRange.moveToElementText(MSRows)
            TxtRange.collapse(True)
        Else
            TxtRange.collapse(False)
        End If

        If TxtRange.findText(txSearch.Text, 1073741823, 0) Then
            TxtRange.scrollIntoView(True)
            TxtRange.select()
        Else
            ' On failure the range is collapsed and selected, which clears the highlight before
            ' the beep.
            TxtRange.collapse(True)
            TxtRange.select()
            Beep()
        End If

    End Sub

    Public Sub ShowCaption()
        Dim Checked As Integer

        If MSRows Is Nothing Then Exit Sub

        ' The handler runs first so it can rewrite the format string. Its placeholders are {0}
        ' checked, {1} total, {2} unchecked and {3} the target computer; for example, 3 checked of
        ' 10 rows gives 3, 10 and 7.
        RaiseEvent SelectedChanged(MSRows, _Caption)

        Checked = High.GetChecked(False)

        LblCaption.Text = String.Format(_Caption, Checked, MSRows.rows.length, MSRows.rows.length - Checked, BoxSend.Text)

    End Sub

    Public Sub ShowDelete()

        BtnDelete.Visible = True

	End Sub

	Public Sub ShowNotes()

		lbNote.Visible = True
		TxtNote.Visible = True

	End Sub

    Public Sub ShowPrint()

        BtnPrint.Visible = True
        SepPrint.Visible = True

    End Sub

    ''' <summary>
    ''' Scanning mode replaces filtering with the find and tracking boxes and starts with no rows
    ''' checked.
    ''' </summary>
    Public Sub ShowScanning()
        TxtFilter.Visible = False
        BtnInvert.Visible = False

        lbFind.Visible = True
        txFind.Visible = True
        txTracking.Visible = True
        lbTracking.Visible = True
        BtnScan.Visible = True
        BtnIds.Visible = True

        cbAll.Checked = False

    End Sub

    Public Sub ShowSearch()
        TxtFilter.Visible = False
        txSearch.Visible = True

        lbSearch.Visible = True

    End Sub

	Public Sub ShowTracking()

        lbFind.Visible = True
        txFind.Visible = True
        spTracking.Visible = True
        txTracking.Visible = True
        lbTracking.Visible = True
        BtnTracking.Visible = True
        BtnPaste.Visible = True

    End Sub

    Private Sub txFilter_GotFocus(sender As Object, e As EventArgs) Handles TxtFilter.GotFocus
        ' When focus comes from a mouse click, the click's MouseUp would undo SelectAll, so the
        ' "focus" tag tells MouseUp to select all again once.
        TxtFilter.Tag = If(Control.MouseButtons <> System.Windows.Forms.MouseButtons.None, "focus", "")
        TxtFilter.SelectAll()

    End Sub

    Private Sub txFilter_LostFocus(sender As Object, e As EventArgs) Handles TxtFilter.LostFocus
        TxtFilter.Tag = ""

    End Sub

    Private Sub txFilter_MouseUp(sender As Object, e As MouseEventArgs) Handles TxtFilter.MouseUp
        If TxtFilter.Tag = "focus" Then
            TxtFilter.SelectAll()
            TxtFilter.Tag = ""
        End If

    End Sub

    Private Sub txFilter_TypingStopped() Handles TxtFilter.TypingStopped

        FilterRecords()

    End Sub

    Private Sub txFind_TextChanged(sender As Object, e As EventArgs) Handles txFind.TextChanged

        ' Clearing the find box at once shows all rows again; other edits are searched only when
        ' Tab or Return is pressed.
        If txFind.Text = "" Then FindRecords()

    End Sub

    Private Sub txSearch_TypingStopped() Handles txSearch.TypingStopped

        SearchPage()

    End Sub
    Private Sub wbView_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles wbView.DocumentCompleted

        ' Each new document is attached to the highlighter, with the select-all box. Assigning
        ' HTBody re-wires the body's event handlers to the new body element.
        High.AttachView(HTDoc, cbAll)

        HTBody = wbView.Document.Body

    End Sub

    Private Sub wbView_NewWindow(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles wbView.NewWindow

        ' Links that would open a new window are shown in the order view instead, using the link
        ' found from the element under the last mouse-down.
        Dim Doc As IHTMLAnchorElement = ActiveLink(ActiveElm)

        ShowOrderView(CStr(Doc.GetAttribute("href")))

        e.Cancel = True

    End Sub

    Private Sub wbView_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles wbView.PreviewKeyDown

        Select Case e.KeyCode
            Case Keys.F1
                OnHelpRequested(New HelpEventArgs(Point.Empty))


            Case Keys.F6
                ShowHTMLSourceView(SourceHTML(wbView))


            Case Else
                ' Handles the clipboard shortcuts through the browser's own commands, and Ctrl+F
                ' jumps to the filter box.
                If e.Control Then
                    Select Case e.KeyCode
                        Case Keys.C
                            ExecCommand(wbView, "Copy")

                        Case Keys.X
                            ExecCommand(wbView, "Cut")

                        Case Keys.V
                            ExecCommand(wbView, "Paste")

                        Case Keys.F
                            TxtFilter.Focus()

                    End Select
                End If
        End Select
    End Sub
End Class
