' Edits an HTML email template in a WebBrowser switched into design mode, with subject, sender,
' reply-to, plain-text body and an optional attached layout path alongside it. LoadEmail reads the
' file into Mail and hands its HTML to the browser. Doc, Mks and the editable body only exist once
' wbEdit_DocumentCompleted has run, so every editing handler depends on that event having fired.
' Edits run either through ExecCommand or as direct DOM changes wrapped in BeginUndo/EndUndo, so
' each is one undo step. CollectMail rebuilds Mail from the form, SaveEmail writes it, and
' CheckSum tracks whether the body changed since the last load or save.
Imports System.IO
Imports System.Drawing.Imaging

Friend Class EmailDlg

    ''' <summary>
    ''' Path set by LoadEmail; SaveEmail writes here and the closing prompt shows its title.
    ''' </summary>
    Private FilePath As String
    ''' <summary>
    ''' Holds the loaded message until CollectMail replaces it with a fresh Email built from the
    ''' form; disposed when the form closes.
    ''' </summary>
    Private Mail As New Chilkat.Email
    Private Doc As mshtml.HTMLDocument
    ''' <summary>
    ''' Shared text range, reassigned by btLink, EditTable and wbEdit_DocumentCompleted; InsertRow
    ''' repositions it with moveToElementText before use, so its earlier position does not matter.
    ''' </summary>
    Private Rng As mshtml.IHTMLTxtRange
    ''' <summary>
    ''' Same object as Doc, used through its markup-services interface to open and close undo units.
    ''' </summary>
    Private Mks As mshtml.IMarkupServices
    ''' <summary>
    ''' MD5 of the body HTML at load or last save; FormClosing compares against it to decide whether
    ''' to prompt.
    ''' </summary>
    Private CheckSum As String
    ''' <summary>
    ''' Plain-text alternative body; an empty value makes EditPlainText seed the editor from the
    ''' page text instead.
    ''' </summary>
    Private PlainText As String
    ''' <summary>
    ''' Set when the source editor's Apply button pushes HTML into the page, so a later Cancel knows
    ''' an undo is needed.
    ''' </summary>
    Private Applied As Boolean
    ''' <summary>
    ''' Declared WithEvents so its Apply event reaches FontDlg_Apply while the dialog is still open.
    ''' </summary>
    Private WithEvents FontDlg As New FontSelectDlg
    Private WithEvents EditDlg As New MarkupEditDlg

#Region "Document tools"

    ''' <summary>
    ''' Returns a table only when the whole table is selected as a control; a caret inside a cell
    ''' gives a text selection, and the function then falls through and returns Nothing.
    ''' </summary>
    Private Function ActiveTable() As mshtml.IHTMLTable
        If Doc.selection.type = "Control" Then
            With CType(Doc.selection.createRange, mshtml.IHTMLControlRange)
                If .item(0).tagName = "TABLE" Then Return .item(0)
            End With
        End If
    End Function

    ''' <summary>
    ''' Opens an undo unit; every call must be matched by EndUndo, even on early exits, as in
    ''' mnMergeCell.
    ''' </summary>
    Public Sub BeginUndo()
        Mks.BeginUndoUnit(0)
    End Sub

    Private Sub btAttach_Click(sender As Object, e As System.EventArgs) Handles btAttach.Click

        ' Stores the full path in lbLayout.Tag and only the title in Text; CollectMail writes the
        ' Tag value into the attachedlayout header.
        Using Dlg As New OpenFileDialog
            With Dlg
                .FileName = "*.pl3"
                .InitialDirectory = LayoutFolder
                .Filter = "Packing Partner V3 Layouts|*.pl3"
                .FilterIndex = 0
                If ShowCentre(Dlg) = DialogResult.OK Then
                    lbLayout.Tag = .FileName
                    lbLayout.Text = FileTitle(lbLayout.Tag)
                End If
            End With
        End Using

    End Sub

    Private Sub btBold_Click(sender As Object, e As System.EventArgs) Handles btBold.Click
        ExecCommand("bold")
    End Sub

    Private Sub btCancel_Click(sender As Object, e As System.EventArgs) Handles btCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btClear_Click(sender As Object, e As System.EventArgs) Handles btClear.Click
        ExecCommand("removeformat")
    End Sub

    Private Sub btClose_Click(sender As Object, e As System.EventArgs) Handles btClose.Click
        SaveEmail()
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btCopy_Click(sender As Object, e As System.EventArgs) Handles btCopy.Click
        ExecCommand("copy")
    End Sub

    Private Sub btCut_Click(sender As Object, e As System.EventArgs) Handles btCut.Click
        ExecCommand("cut")
    End Sub

    Private Sub btDetach_Click(sender As Object, e As System.EventArgs) Handles btDetach.Click
        lbLayout.Tag = ""
        lbLayout.Text = ""
    End Sub

    ''' <summary>
    ''' The undo unit is opened before the dialog so that Apply previews (via FontDlg_Apply) and the
    ''' final SetFont fall in one unit. On Cancel the unit is closed and, if anything was applied,
    ''' undone in a single step.
    ''' </summary>
    Private Sub btFont_Click(sender As Object, e As System.EventArgs) Handles btFont.Click

        BeginUndo()
        FontDlg.Font = QueryFont()
        FontDlg.Size = QuerySize()

        If FontDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            SetFont()
            EndUndo()
        Else
            EndUndo()
            If FontDlg.Applied Then Doc.execCommand("undo")
        End If

    End Sub

    Private Sub btImage_Click(sender As Object, e As System.EventArgs) Handles btImage.Click

        Dim Img As Image = Nothing

        If LoadImage(Img) Then
            ' Named from the current UTC file time so each inserted image gets its own temp file;
            ' the image is disposed after saving and the browser is given the file path.
            Dim Path As String = TempFolder & Now.ToFileTimeUtc & ".png"
            Img.Save(Path)
            Img.Dispose()
            ExecCommand("insertimage", Path)
        End If

    End Sub

    Private Sub btItalic_Click(sender As Object, e As System.EventArgs) Handles btItalic.Click
        ExecCommand("italic")
    End Sub

    Private Sub btLink_Click(sender As Object, e As System.EventArgs) Handles btLink.Click

        ' The address of the link around the selection is offered for editing; "about:" is
        ' stripped from it first, and the result is passed to createlink.
        Rng = Doc.selection.createRange
        Dim Link As String = Rng.parentElement.getAttribute("href").ToString.Replace("about:", "")

        If Inp.ShowDialog("Address", Link, False, False) Then
            ExecCommand("createlink", Inp.Result)
        End If

    End Sub

    Private Sub btPaste_Click(sender As Object, e As System.EventArgs) Handles btPaste.Click
        ExecCommand("paste")
    End Sub

    Private Sub btPlain_Click(sender As Object, e As System.EventArgs) Handles btPlain.Click
        EditPlainText()
    End Sub

    ''' <summary>
    ''' CollectMail builds a new Email each call, so the dummy recipient and the field merge from
    ''' DummyRecord only affect this preview and never reach a later save.
    ''' </summary>
    Private Sub btPreview_Click(sender As Object, e As System.EventArgs) Handles btPreview.Click

        CollectMail()

        Mail.AddTo("Recipient", "email@address.net")
        ReplaceMail(DummyRecord, Mail)
        FillDefaultSender(Mail)
        ViewMail(Mail)

    End Sub

    Private Sub btRedo_Click(sender As Object, e As System.EventArgs) Handles btRedo.Click
        ExecCommand("redo")
    End Sub

    Private Sub btRule_Click(sender As Object, e As System.EventArgs) Handles btRule.Click
        ExecCommand("InsertHorizontalRule")
    End Sub

    Private Sub btSave_Click(sender As Object, e As System.EventArgs) Handles btSave.Click
        SaveEmail()
    End Sub

    Private Sub btSource_Click(sender As Object, e As System.EventArgs) Handles btSource.Click
        EditHtmlSource()
    End Sub

    ''' <summary>
    ''' A table selected as a control only allows editing its properties; a caret inside a cell
    ''' enables the row, column and cell menus. Split is enabled only for a cell with colSpan above
    ''' 1, because splitting takes one column from that span.
    ''' </summary>
    Private Sub btTable_DropDownOpening(sender As Object, e As System.EventArgs) Handles btTable.DropDownOpening

        If ActiveTable() IsNot Nothing Then
            mnInsertTable.Enabled = False
            mnTableEdit.Enabled = True
            mnRows.Enabled = False
            mnCols.Enabled = False
            mnCells.Enabled = False
        Else
            mnInsertTable.Enabled = True
            mnTableEdit.Enabled = False

            Dim Cell As mshtml.HTMLTableCell = ParentCell()
            If Cell IsNot Nothing Then
                mnTableEdit.Enabled = True
                mnRows.Enabled = True
                mnCols.Enabled = True
                mnCells.Enabled = True
                mnSplitCell.Enabled = CType(Cell, mshtml.DispHTMLTableCell).colSpan > 1
            Else
                mnTableEdit.Enabled = False
                mnRows.Enabled = False
                mnCols.Enabled = False
                mnCells.Enabled = False
            End If
        End If

    End Sub
    Private Sub btUline_Click(sender As Object, e As System.EventArgs) Handles btUline.Click
        ExecCommand("underline")
    End Sub

    Private Sub btUndo_Click(sender As Object, e As System.EventArgs) Handles btUndo.Click
        ExecCommand("undo")
    End Sub

    ''' <summary>
    ''' Returns the 1-based column where Cell ends by adding its colSpan to those of every earlier
    ''' sibling. Cells with spans 1, 2, 1: the third cell gives 1 + 2 + 1 = 4.
    ''' </summary>
    Private Function ColIndex(Cell As mshtml.HTMLTableCell) As Integer

        Do
            ColIndex += CType(Cell, mshtml.DispHTMLTableCell).colSpan
            Cell = CType(PrevSibling(Cell, 1), mshtml.HTMLTableCell)
        Loop While Cell IsNot Nothing

    End Function

    Private Sub CollectMail()

        ' Starts from a fresh Email so headers and recipients added by an earlier preview do not
        ' build up.
        Mail = New Chilkat.Email

        ' The HTML is loaded into a separate browser so that setting the title and turning off
        ' contentEditable change only the copy that gets saved, not the document being edited.
        Using WBrowser As New MSBrowser
            With WBrowser
                LoadBrowser(WBrowser, Doc.documentElement.outerHTML)
                CType(.DomDocument, mshtml.DispHTMLDocument).title = txSubject.Text
                CObj(.DomBody).ContentEditable = False
                AddMailImages(Mail, .DomDocument)
                Mail.SetHtmlBody(CType(.DomDocument, mshtml.DispHTMLDocument).documentElement.outerHTML)
                Mail.AddPlainTextAlternativeBody(PlainText)
                ' Stores the layout path as a custom header; LoadEmail reads it back into
                ' lbLayout.Tag, and an empty Tag (after btDetach) stores an empty value.
                Mail.AddHeaderField("attachedlayout", lbLayout.Tag)
                Mail.Subject = txSubject.Text
                Mail.FromName = txName.Text
                Mail.FromAddress = txFrom.Text
                Mail.ReplyTo = txReply.Text
            End With
        End Using

    End Sub

    ''' <summary>
    ''' Total width of a row in columns, counting colSpan rather than cell count; cells with spans 2
    ''' and 1 give 3.
    ''' </summary>
    Private Function ColLength(Row As mshtml.HTMLTableRow) As Integer

        Dim C As mshtml.HTMLTableCell

        For Each C In CType(Row, mshtml.DispHTMLTableRow).cells
            ColLength += CType(C, mshtml.DispHTMLTableCell).colSpan
        Next

    End Function

    ''' <summary>
    ''' Runs while the source dialog is still open; the change falls into the undo unit opened by
    ''' EditHtmlSource.
    ''' </summary>
    Private Sub EditDlg_Apply() Handles EditDlg.Apply
        Doc.body.innerHTML = EditDlg.SciEdit.Text(ScintillaNET.Lexer.Xml)
        Applied = True
    End Sub

    Private Sub EditEmailDlg_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Mail.Dispose()
    End Sub

    Private Sub EditEmailDlg_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only the body HTML is compared. Changing the subject, sender boxes or plain text alone
        ' does not bring up this prompt. Mono's WebBrowser has no engine, so no document to compare.
        If Doc Is Nothing Then Exit Sub
        If CheckSum <> MD5Uni(Doc.body.innerHTML) Then
            ' Yes saves and lets the form close, Cancel keeps it open, and No closes without
            ' saving.
            Select Case Msg.Show(FileTitle(FilePath) & " has changed, save the changes?", "", "", ExtMsgBox.MsgButtons.YesNoCancel, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                Case ExtMsgBox.MsgResult.Button1
                    SaveEmail()
                Case ExtMsgBox.MsgResult.Button3
                    e.Cancel = True
            End Select
        End If
    End Sub

    Private Sub EditEmailDlg_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Builds the field menus from resource lists; clicking an item inserts its text through
        ' the matching DropDownItemClicked handler. Contact fields are added twice, with the "Del"
        ' and "Cus" arguments, and the invoice menu joins two lists.
        LayoutMod.AddMenuItems(mnDelivery, My.Resources.field_contact, "Del")
        LayoutMod.AddMenuItems(mnCustomer, My.Resources.field_contact, "Cus")
        LayoutMod.AddMenuItems(mnRecord, My.Resources.field_record, "")
        LayoutMod.AddMenuItems(mnDates, My.Resources.field_dates, "")
        LayoutMod.AddMenuItems(mnInvoice, My.Resources.field_invoice & My.Resources.email_invoice, "")
        LayoutMod.AddMenuItems(mnLists, My.Resources.field_lists, "")
        LayoutMod.AddMenuItems(mnCarrier, My.Resources.field_carrier, "")
        LayoutMod.AddMenuItems(mnOther, My.Resources.field_other, "")
    End Sub

    ''' <summary>
    ''' Applied is cleared before the dialog opens so only applies from this session count. OK
    ''' writes the final text back inside the open undo unit; Cancel closes the unit and undoes it
    ''' if Apply had changed the page.
    ''' </summary>
    Public Sub EditHtmlSource()

        BeginUndo()
        Applied = False
        EditDlg.SciEdit.Text(ScintillaNET.Lexer.Xml) = wbEdit.Document.Body.InnerHtml

        If EditDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Doc.body.innerHTML = EditDlg.SciEdit.Text(ScintillaNET.Lexer.Xml)
            EndUndo()
        Else
            EndUndo()
            If Applied Then ExecCommand("undo")
        End If

    End Sub

    ''' <summary>
    ''' Any non-empty PlainText is edited as is; when it is empty or Nothing, the page's visible
    ''' text is offered as a starting point. The Apply button is hidden because nothing updates
    ''' live, and the text is kept only on OK.
    ''' </summary>
    Public Sub EditPlainText()

        Using Dlg As New MarkupEditDlg
            With Dlg
                .Text = "Email Plain Text Content"
                ' Each field name, one per line in the resource, becomes a space-separated keyword
                ' for the editor.
                .SciEdit.Keywords = My.Resources.Email_Fields.Replace(vbNewLine, " ")
                .BtnApply.Visible = False
                If PlainText > "" Then
                    .SciEdit.Text(ScintillaNET.Lexer.Text) = PlainText
                Else
                    .SciEdit.Text(ScintillaNET.Lexer.Text) = wbEdit.Document.Body.InnerText
                End If
                If .ShowDialog = Windows.Forms.DialogResult.OK Then PlainText = .SciEdit.Text(ScintillaNET.Lexer.Xml)
            End With
        End Using

    End Sub

    ''' <summary>
    ''' Create builds a new table at the selection; otherwise ParentTable supplies the table, and
    ''' only spacing, padding and width change, so the row and column counts are shown but locked.
    ''' </summary>
    Public Sub EditTable(Create As Boolean)

        Dim tbl As mshtml.HTMLTable = ParentTable()

        Dim Dlg As New HtmlTableDlg

        If Create Then
            Dlg.nuCols.Value = 2
            Dlg.nuRows.Value = 2
            Dlg.nuPadding.Value = 1
            Dlg.nuSpacing.Value = 2
            Dlg.txWidth.Text = "100%"
        Else
            ' Column count comes from the first row's total colSpan, so merged cells still count
            ' at full width.
            Dlg.nuCols.Value = ColLength(tbl.rows(0))
            Dlg.nuRows.Value = tbl.rows.length
            Dlg.nuCols.Enabled = False
            Dlg.nuRows.Enabled = False

            ' A table without the attribute reports Nothing, so the dialog shows the same default
            ' as a new table.
            If CType(tbl, mshtml.DispHTMLTable).cellSpacing Is Nothing Then
                Dlg.nuSpacing.Value = 2
            Else
                Dlg.nuSpacing.Value = CType(tbl, mshtml.DispHTMLTable).cellSpacing
            End If

            If CType(tbl, mshtml.DispHTMLTable).cellPadding Is Nothing Then
                Dlg.nuPadding.Value = 1
            Else
                Dlg.nuPadding.Value = CType(tbl, mshtml.DispHTMLTable).cellPadding
            End If

            Dlg.txWidth.Text = CType(tbl, mshtml.DispHTMLTable).width
        End If

        If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then

            BeginUndo()

            If Create Then
                ' Each cell holds a <br> so every new cell starts with a line the caret can go
                ' into.
                Dim s As String = "<table cellspacing=" & Dlg.nuSpacing.Value & " cellpadding=" & Dlg.nuPadding.Value & " width=" & Dlg.txWidth.Text & " border=" & Dlg.nuBorder.Value & "><tbody>"
                For i As Decimal = 1 To Dlg.nuRows.Value
                    s &= "<tr>"
                    For C As Decimal = 1 To Dlg.nuCols.Value
                        s &= "<td><br></td>"
                    Next
                    s &= "</tr>"
                Next
                s &= "</tbody></table>"
                InsertHtml(s)
                Rng = Doc.selection.createRange
                ' Moves the range back one word unit per cell (4 for a 2 x 2 table) and selects
                ' it.
                Rng.move("word", CInt(-Dlg.nuRows.Value * Dlg.nuCols.Value))
                Rng.select()
            Else
                CType(tbl, mshtml.DispHTMLTable).cellSpacing = Dlg.nuSpacing.Value
                CType(tbl, mshtml.DispHTMLTable).cellPadding = Dlg.nuPadding.Value
                CType(tbl, mshtml.DispHTMLTable).width = Dlg.txWidth.Text
            End If

            EndUndo()

        End If

        Dlg.Dispose()

    End Sub

    Public Sub EndUndo()
        Mks.EndUndoUnit()
    End Sub

    ''' <summary>
    ''' Runs the command with no browser UI and then refreshes the toolbar so button states match
    ''' the new selection.
    ''' </summary>
    Private Sub ExecCommand(Command As String, Optional Value As Object = Nothing)
        Doc.execCommand(Command, False, Value)
        updateToolbar()
    End Sub

    Private Sub FontDlg_Apply() Handles FontDlg.Apply
        SetFont()
    End Sub

    ''' <summary>
    ''' idx is the number of columns before the current cell. In each row, a cell that starts
    ''' exactly at idx gets a new cell inserted before it, and a cell that spans across idx is
    ''' widened instead. Current cell second of spans 1, 2 gives ColIndex 3 and idx 1: a row of
    ''' spans 1, 1, 1 gets a cell at index 1, and a row with one span-3 cell becomes span 4.
    ''' </summary>
    Private Sub InsertColumnLeft()

        With CType(ParentRow().parentElement, mshtml.HTMLTableSection)

            Dim Cell As mshtml.HTMLTableCell = ParentCell()
            Dim idx As Integer

            idx = ColIndex(Cell) - CType(Cell, mshtml.DispHTMLTableCell).colSpan

            BeginUndo()

            For Each R As mshtml.HTMLTableRow In .rows
                Dim i As Integer = 0

                For Each C As mshtml.HTMLTableCell In R.cells

                    If i = idx Then
                        R.insertCell(C.cellIndex)
                        Exit For
                    Else
                        i += CType(C, mshtml.DispHTMLTableCell).colSpan
                        If i > idx Then
                            CType(C, mshtml.DispHTMLTableCell).colSpan += 1
                            Exit For
                        End If
                    End If

                Next
            Next

            EndUndo()

        End With

    End Sub

    ''' <summary>
    ''' idx is the column where the current cell ends. A row cell ending there gets a new cell after
    ''' it, and a cell running past it is widened by one. With idx 2, a row of spans 1, 1, 1 gets a
    ''' cell at index 2, and a single span-3 cell becomes span 4.
    ''' </summary>
    Private Sub InsertColumnRight()

        With CType(ParentRow().parentElement, mshtml.HTMLTableSection)

            Dim idx As Integer = ColIndex(ParentCell)

            BeginUndo()

            For Each R As mshtml.HTMLTableRow In .rows
                Dim i As Integer = 0

                For Each C As mshtml.HTMLTableCell In R.cells
                    i += CType(C, mshtml.DispHTMLTableCell).colSpan

                    If i = idx Then
                        R.insertCell(CType(C, mshtml.DispHTMLTableCell).cellIndex + 1)
                        Exit For
                    ElseIf i > idx Then
                        CType(C, mshtml.DispHTMLTableCell).colSpan += 1
                        Exit For
                    End If
                Next

            Next

            EndUndo()

        End With

    End Sub

    Private Sub InsertHtml(Html As String)
        Doc.selection.createRange.pasteHtml(Html)
    End Sub

    ''' <summary>
    ''' Below is added through Boolean arithmetic, where True is -1: for a row at section index 2,
    ''' True inserts at 2 - (-1) = 3 (below) and False at 2 (above).
    ''' </summary>
    Private Sub InsertRow(Below As Boolean)
        Dim cel As mshtml.IHTMLTableCell
        Dim row As mshtml.HTMLTableRow = ParentRow()

        BeginUndo()
        Dim n As mshtml.HTMLTableRow = CObj(row.parentElement).insertRow(CType(row, mshtml.DispHTMLTableRow).sectionRowIndex - Below)

        ' New cells copy each source cell's colSpan so the new row lines up with the current one;
        ' insertCell(-1) appends at the end.
        For Each c As mshtml.IHTMLTableCell In CType(row, mshtml.DispHTMLTableRow).cells
            cel = n.insertCell(-1)
            cel.colSpan = c.colSpan
        Next
        Rng.moveToElementText(CType(n, mshtml.DispHTMLTableRow).cells(0))
        Rng.select()

        EndUndo()
    End Sub

    ''' <summary>
    ''' Field placeholders go into the subject box when it has focus; otherwise they replace the
    ''' document selection as plain text, so they are not parsed as HTML.
    ''' </summary>
    Private Sub InsertText(Text As String)
        If txSubject.Focused Then
            txSubject.SelectedText = Text
        Else
            Doc.selection.createRange.text = Text
        End If
    End Sub

    Private Sub lbLayout_Click(sender As Object, e As System.EventArgs) Handles lbLayout.Click
        PreviewLayout(lbLayout.Tag)
    End Sub

    Public Sub LoadEmail(Path As String)

        FilePath = Path

        EmailMod.LoadEmail(Mail, Path)
        FillDefaultSender(Mail)

        ' Setting DocumentText loads the page in the browser; DocumentCompleted then assigns Doc
        ' and makes the body editable.
        wbEdit.DocumentText = Mail.GetHtmlBody
        PlainText = Mail.GetPlainTextBody
        txSubject.Text = Mail.Subject
        txName.Text = Mail.FromName
        txFrom.Text = Mail.FromAddress
        txReply.Text = Mail.ReplyTo
        lbLayout.Tag = Mail.GetHeaderField("attachedlayout")
        lbLayout.Text = FileTitle(lbLayout.Tag)
        Me.Text = "Edit Email Template: " & FileTitle(Path)

    End Sub

    Private Sub mnBulleted_Click(sender As Object, e As System.EventArgs) Handles mnBulleted.Click
        ExecCommand("insertunorderedlist")
    End Sub

    Private Sub mnCarrier_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnCarrier.DropDownItemClicked
        ' The tracking-link field is inserted as an anchor whose href and text are both
        ' placeholders, rather than as plain text.
        If e.ClickedItem.Text = "{TrackLink}" Then
            InsertHtml("<a href='{TrackLink}' Title='click to see tracking details'>{TrackID}</a>")
        Else
            InsertText(e.ClickedItem.Text)
        End If
    End Sub

    Private Sub mnCentre_Click(sender As Object, e As System.EventArgs) Handles mnCentre.Click
        ExecCommand("JustifyCenter")
    End Sub

    Private Sub mnColLeft_Click(sender As Object, e As System.EventArgs) Handles mnColLeft.Click
        InsertColumnLeft()
    End Sub

    Private Sub mnColRight_Click(sender As Object, e As System.EventArgs) Handles mnColRight.Click
        InsertColumnRight()
    End Sub

    Private Sub mnCustomer_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnCustomer.DropDownItemClicked
        InsertText(e.ClickedItem.Text)
    End Sub

    Private Sub mnDates_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnDates.DropDownItemClicked
        InsertText(e.ClickedItem.Text)
    End Sub

    Private Sub mnDecrease_Click(sender As Object, e As System.EventArgs) Handles mnDecrease.Click
        ExecCommand("outdent")
    End Sub

    Private Sub mnDelivery_Click(sender As Object, e As System.EventArgs) Handles mnDelivery.Click

    End Sub

    Private Sub mnDelivery_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnDelivery.DropDownItemClicked
        InsertText(e.ClickedItem.Text)
    End Sub

    Private Sub mnFull_Click(sender As Object, e As System.EventArgs) Handles mnFull.Click
        ExecCommand("JustifyFull")
    End Sub

    Private Sub mnIncrease_Click(sender As Object, e As System.EventArgs) Handles mnIncrease.Click
        ExecCommand("indent")
    End Sub

    Private Sub mnInsertTable_Click(sender As Object, e As System.EventArgs) Handles mnInsertTable.Click
        EditTable(True)
    End Sub

    Private Sub mnInvoice_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnInvoice.DropDownItemClicked
        InsertText(e.ClickedItem.Text)
    End Sub
    Private Sub mnLeft_Click(sender As Object, e As System.EventArgs) Handles mnLeft.Click
        ExecCommand("JustifyLeft")
    End Sub

    Private Sub mnLists_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnLists.DropDownItemClicked
        InsertText(e.ClickedItem.Text)
    End Sub

    ''' <summary>
    ''' Appends the next cell's content and span to the current cell, then deletes that cell,
    ''' keeping the row width. In a row's last cell there is nothing to merge, so the undo unit is
    ''' closed before leaving.
    ''' </summary>
    Private Sub mnMergeCell_Click(sender As Object, e As System.EventArgs) Handles mnMergeCell.Click

        BeginUndo()

        Dim Cell As mshtml.HTMLTableCell = ParentCell()

        Dim Next_Sibling As mshtml.HTMLTableCell
        Next_Sibling = CType(NextSibling(Cell, 1), mshtml.HTMLTableCell)
        If Next_Sibling Is Nothing Then EndUndo() : Exit Sub

        CType(Cell, mshtml.DispHTMLTableCell).innerHTML &= CType(Next_Sibling, mshtml.DispHTMLTableCell).innerHTML
        CType(Cell, mshtml.DispHTMLTableCell).colSpan += CType(Next_Sibling, mshtml.DispHTMLTableCell).colSpan

        CObj(CType(Cell, mshtml.DispHTMLTableCell).parentElement).deleteCell(CType(Next_Sibling, mshtml.DispHTMLTableCell).cellIndex)

        EndUndo()

    End Sub

    Private Sub mnNumbered_Click(sender As Object, e As System.EventArgs) Handles mnNumbered.Click
        ExecCommand("insertorderedlist")
    End Sub

    Private Sub mnOther_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnOther.DropDownItemClicked
        InsertText(e.ClickedItem.Text)
    End Sub

    ''' <summary>
    ''' Sets the body background directly on the DOM, so it is wrapped in its own undo unit.
    ''' </summary>
    Private Sub mnPageColour_Click(sender As Object, e As System.EventArgs) Handles mnPageColour.Click
        BeginUndo()
        Doc.body.style.backgroundColor = mnPageColour.Colour.ToHtml
        EndUndo()
    End Sub

    Private Sub mnRecord_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnRecord.DropDownItemClicked
        InsertText(e.ClickedItem.Text)
    End Sub

    Private Sub mnRemCol_Click(sender As Object, e As System.EventArgs) Handles mnRemCol.Click
        RemoveColumn()
    End Sub

    Private Sub mnRemRow_Click(sender As Object, e As System.EventArgs) Handles mnRemRow.Click

        With ParentRow()
            CObj(.parentElement).deleteRow(.sectionRowIndex)
        End With

    End Sub

    Private Sub mnRight_Click(sender As Object, e As System.EventArgs) Handles mnRight.Click
        ExecCommand("JustifyRight")
    End Sub

    Private Sub mnRowAbove_Click(sender As Object, e As System.EventArgs) Handles mnRowAbove.Click
        InsertRow(False)
    End Sub

    Private Sub mnRowBelow_Click(sender As Object, e As System.EventArgs) Handles mnRowBelow.Click
        InsertRow(True)
    End Sub

    ''' <summary>
    ''' Inserts a single-column cell after the current one and takes one column from its span: a
    ''' span-3 cell becomes 2 + 1, with the same total width.
    ''' </summary>
    Private Sub mnSplitCell_Click(sender As Object, e As System.EventArgs) Handles mnSplitCell.Click

        BeginUndo()

        With ParentCell()
            CObj(.parentElement).insertCell(.cellIndex + 1)
            .colSpan -= 1
        End With

        EndUndo()

    End Sub

    Private Sub mnTableEdit_Click(sender As Object, e As System.EventArgs) Handles mnTableEdit.Click
        EditTable(False)
    End Sub
    Private Sub mnTextColour_Click(sender As Object, e As System.EventArgs) Handles mnTextColour.Click
        BeginUndo()
        ExecCommand("foreColor", mnTextColour.Colour.ToHtml)
        EndUndo()
    End Sub

    ''' <summary>
    ''' Walks up from the selection to the nearest TD; TH cells are not matched, and Nothing comes
    ''' back outside a cell.
    ''' </summary>
    Private Function ParentCell() As mshtml.HTMLTableCell
        Dim el As mshtml.IHTMLElement = ParentElement()
        Do Until el Is Nothing
            If el.tagName = "TD" Then Return el
            el = el.parentElement
        Loop
    End Function

    Private Function ParentElement() As mshtml.IHTMLElement
        Try
            ' A control selection does not give a text range, so the cast throws and Nothing is
            ' returned.
            Dim Rng As mshtml.IHTMLTxtRange = CType(Doc.selection.createRange, mshtml.IHTMLTxtRange)
            Return Rng.parentElement
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Stops at TABLE or BODY, so a selection in a table but outside any row, or outside any table,
    ''' gives Nothing.
    ''' </summary>
    Private Function ParentRow() As mshtml.HTMLTableRow
        Dim el As mshtml.IHTMLElement = ParentElement()
        Do Until el Is Nothing
            If el.tagName = "TR" Then Return el
            If el.tagName = "TABLE" Then Return Nothing
            If el.tagName = "BODY" Then Return Nothing
            el = el.parentElement
        Loop
    End Function

    ''' <summary>
    ''' A table selected as a control takes priority; otherwise the search walks up from the caret
    ''' to the nearest enclosing table.
    ''' </summary>
    Private Function ParentTable() As mshtml.HTMLTable
        Dim tbl As mshtml.IHTMLElement = ActiveTable()

        If tbl IsNot Nothing Then Return tbl

        tbl = ParentElement()
        Do Until tbl Is Nothing
            If tbl.tagName = "TABLE" Then Return tbl
            tbl = tbl.parentElement
        Loop
    End Function

    ''' <summary>
    ''' Size is fixed at 10 because the HTML size is read separately by QuerySize; the style flags
    ''' are distinct bits, so adding them combines them.
    ''' </summary>
    Private Function QueryFont() As Font
        Dim fnt As String, mode As FontStyle
        fnt = CStr(Doc.queryCommandValue("FontName"))
        mode = 0

        If Doc.queryCommandState("Bold") Then mode += FontStyle.Bold
        If Doc.queryCommandState("Italic") Then mode += FontStyle.Italic
        If Doc.queryCommandState("Underline") Then mode += FontStyle.Underline

        Return New Font(fnt, 10, mode)
    End Function

    Private Function QuerySize() As Integer
        Dim Value As Object = Doc.queryCommandValue("FontSize")
        ' A DBNull result, meaning there is no single size, maps to 0.
        Return If(IsDBNull(Value), 0, CInt(Value))
    End Function

    ''' <summary>
    ''' Exceptions are swallowed and read as False, so a state the current selection cannot report
    ''' does not break the toolbar update.
    ''' </summary>
    Private Function QueryState(Name As String) As Boolean

        Try
            Return Doc.queryCommandState(Name)
        Catch
            Return False
        End Try

    End Function

    ''' <summary>
    ''' idx is the column where the current cell ends. In each row the running total finds the cell
    ''' covering that column: with idx 2, a row of spans 1, 1, 1 loses its second cell, and a row
    ''' with one span-3 cell drops to span 2.
    ''' </summary>
    Private Sub RemoveColumn()

        With CType(ParentRow().parentElement, mshtml.HTMLTableSection)

            Dim idx As Integer = ColIndex(ParentCell)

            BeginUndo()

            For Each R As mshtml.HTMLTableRow In .rows
                Dim i As Integer = 0
                For Each C As mshtml.HTMLTableCell In R.cells
                    i += CType(C, mshtml.DispHTMLTableCell).colSpan

                    ' A single-column cell that ends at idx is deleted. A wider cell that ends at
                    ' or runs past idx loses one column instead.
                    If i = idx AndAlso CType(C, mshtml.DispHTMLTableCell).colSpan = 1 Then
                        R.deleteCell(CType(C, mshtml.DispHTMLTableCell).cellIndex)
                        Exit For
                    ElseIf i >= idx Then
                        CType(C, mshtml.DispHTMLTableCell).colSpan -= 1
                        Exit For
                    End If
                Next
            Next

            EndUndo()

        End With

    End Sub

    ''' <summary>
    ''' The checksum is refreshed after writing, so the closing prompt only reacts to edits made
    ''' after this save.
    ''' </summary>
    Private Sub SaveEmail()

        CollectMail()
        Mail.SaveEml(FilePath)
        CheckSum = MD5Uni(Doc.body.innerHTML)

    End Sub

    ''' <summary>
    ''' Bold, italic and underline are toggle commands, so each runs only when the page state
    ''' differs from the dialog. If the selection is already bold and the dialog asks for bold,
    ''' nothing runs; if it is not bold, one call sets it.
    ''' </summary>
    Private Sub SetFont()

        ExecCommand("FontName", FontDlg.Font.Name)

        If Doc.queryCommandState("bold") <> FontDlg.Font.Bold Then
            ExecCommand("bold")
        End If

        If Doc.queryCommandState("italic") <> FontDlg.Font.Italic Then
            ExecCommand("italic")
        End If

        If Doc.queryCommandState("underline") <> FontDlg.Font.Underline Then
            ExecCommand("underline")
        End If

        ExecCommand("FontSize", FontDlg.Size)
        ExecCommand("ForeColor", FontDlg.Color.ToHtml)

    End Sub

    ''' <summary>
    ''' Left alignment has no query of its own here; it is shown as checked whenever none of the
    ''' other three alignments is active.
    ''' </summary>
    Public Sub updateToolbar()

        btUndo.Enabled = Doc.queryCommandEnabled("undo")
        btRedo.Enabled = Doc.queryCommandEnabled("redo")
        btBold.Checked = QueryState("bold")
        btItalic.Checked = QueryState("italic")
        btUline.Checked = QueryState("underline")
        mnCentre.Checked = QueryState("justifycenter")
        mnRight.Checked = QueryState("justifyright")
        mnFull.Checked = QueryState("justifyfull")
        mnLeft.Checked = Not (mnCentre.Checked Or mnRight.Checked Or mnFull.Checked)

    End Sub

    ''' <summary>
    ''' Runs after each document load and sets up all editing state: the selection-change hook, Doc,
    ''' Mks, the shared range and the baseline checksum. The checksum is taken before the body
    ''' becomes editable.
    ''' </summary>
    Private Sub wbEdit_DocumentCompleted(sender As Object, e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wbEdit.DocumentCompleted

        wbEdit.Document.AttachEventHandler("onselectionchange", AddressOf WBEdit_SelectionChange)
        Doc = wbEdit.Document.DomDocument
        CType(Doc, Interop.IOleCommandTarget).Exec(Interop.CGID_MSHTML, 2328, 0, True, Nothing)
        Mks = Doc
        Rng = Doc.selection.createRange

        ' Mail still holds the message read by LoadEmail at this point and is passed together with
        ' the loaded document.
        SaveMailImages(Mail, Doc)
        CheckSum = MD5Uni(Doc.body.innerHTML)
        CObj(Doc.body).contentEditable = True

        ' Focus goes to the body's first child so the caret starts inside the editable content.
        CObj(FirstChild(Doc.body)).focus()
    End Sub

    ''' <summary>
    ''' Shortcuts go through ExecCommand so they pass through the same toolbar refresh. Ctrl+Shift+Z
    ''' is redo, Ctrl+S saves, and Ctrl+T, W and Y match empty cases and do nothing here.
    ''' </summary>
    Private Sub wbEdit_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles wbEdit.PreviewKeyDown

        If e.KeyCode = Keys.F1 Then
            RequestHelp()
        ElseIf e.KeyCode = Keys.Delete Then
            ExecCommand("delete")
        ElseIf e.Control Then
            Select Case e.KeyCode
                Case Keys.A
                    ExecCommand("selectall")
                Case Keys.C
                    ExecCommand("copy")
                Case Keys.X
                    ExecCommand("cut")
                Case Keys.V
                    ExecCommand("paste")
                Case Keys.Z
                    If e.Shift Then
                        ExecCommand("redo")
                    Else
                        ExecCommand("undo")
                    End If
                Case Keys.B
                    ExecCommand("bold")
                Case Keys.I
                    ExecCommand("italic")
                Case Keys.U
                    ExecCommand("underline")
                Case Keys.S
                    SaveEmail()
                Case Keys.T
                Case Keys.W
                Case Keys.Y
            End Select
        End If

        updateToolbar()

    End Sub

    ''' <summary>
    ''' Attached to the document's onselectionchange event in wbEdit_DocumentCompleted, so the
    ''' toolbar follows caret moves as well as commands.
    ''' </summary>
    Private Sub WBEdit_SelectionChange()
        updateToolbar()
    End Sub

#End Region

End Class
