' Edits one email template: an HTML body in a WebBrowser control made content-editable, plus the
' subject, sender fields, a plain-text alternative and an attached layout path. LoadEmail fills
' the fields and sets the browser text, and the load finishes in WBEdit_DocumentCompleted, which
' captures the MSHTML document, its markup services and a checksum of the body. Toolbar and menu
' handlers send formatting through ExecCommand, which also refreshes the toolbar. Multi-step DOM
' edits are wrapped in BeginUndo/EndUndo so one undo reverts them. Table helpers walk up from the
' selection and place columns by summing colSpan values, and CollectMail rebuilds the Email from
' the form for saving or previewing.
#Region "Imports"

Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.Windows.Forms
Imports Chilkat
Imports mshtml
Imports GarteFen.PackingPartnerV3.ExtensionMod
Imports GarteFen.PackingPartnerV3.EmailMod
Imports GarteFen.PackingPartnerV3.PublicMod
Imports GarteFen.PackingPartnerV3.CommonMod

#End Region

Friend Class EditEmailDlg
    Inherits HelpForm

    Sub New()

        ' Code required by Windows Form Designer
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Path passed to LoadEmail. SaveEmail writes the message back to it, and the close prompt
    ''' shows its title.
    ''' </summary>
    Private FilePath As String
    ''' <summary>
    ''' CollectMail replaces this with a new Email on each save or preview. The one held at close is
    ''' disposed in FormClosed.
    ''' </summary>
    Private Mail As New Email
    ''' <summary>
    ''' Nothing until WBEdit_DocumentCompleted runs, so every editing command depends on the page
    ''' having loaded.
    ''' </summary>
    Private Doc As mshtml.HTMLDocument
    ''' <summary>
    ''' Shared range, first set on document load. btLink and EditTable overwrite it, and InsertRow
    ''' reuses it to place the caret in a new row.
    ''' </summary>
    Private Rng As IHTMLTxtRange
    ''' <summary>
    ''' The same document object seen as IMarkupServices. Its undo units group several DOM changes
    ''' into a single undo step.
    ''' </summary>
    Private Mks As IMarkupServices
    ''' <summary>
    ''' CheckSum is the MD5 of the body HTML taken at load and after each save. When PlainText is
    ''' empty, EditPlainText seeds the editor from the rendered body text.
    ''' </summary>
    Private CheckSum, PlainText As String
    ''' <summary>
    ''' Set by EditDlg's Apply event, so a cancelled source edit knows whether the document was
    ''' changed and must be undone.
    ''' </summary>
    Private Applied As Boolean

    ''' <summary>
    ''' Both dialogs live as long as the form, so their Apply events can change the document while
    ''' they are still open.
    ''' </summary>
    Private WithEvents FontDlg As New FontSelectDlg
    Private WithEvents EditDlg As New MarkupEditDlg

    ''' <summary>
    ''' Returns a table only when the selection is a control selection whose first item is a TABLE
    ''' element, such as a table clicked as an object. A caret inside a cell gives Nothing.
    ''' </summary>
    Private Function ActiveTable() As IHTMLTable
        If Doc.selection.type = "Control" Then
            Dim Item As IHTMLControlRange = Doc.selection.createRange
            If Item.item(0).tagName = "TABLE" Then Return Item.item(0)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Opens an undo unit. Each call has to be matched by EndUndo, which is why every branch in the
    ''' callers closes the unit.
    ''' </summary>
    Public Sub BeginUndo()
        Mks.BeginUndoUnit(0)
    End Sub

    ''' <summary>
    ''' The full path goes into lbLayout.Tag and only its title is shown. CollectMail writes the Tag
    ''' into the attachedlayout header.
    ''' </summary>
    Private Sub btAttach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAttach.Click
        Using Dlg As New OpenFileDialog
            Dlg.FileName = "*.pl3"
            Dlg.InitialDirectory = LayoutFolder()
            Dlg.Filter = "Packing Partner V3 Layouts|*.pl3"
            Dlg.FilterIndex = 0
            If ShowCentre(Dlg) = Windows.Forms.DialogResult.OK Then
                lbLayout.Tag = Dlg.FileName
                lbLayout.Text = FileTitle(lbLayout.Tag)
            End If
        End Using
    End Sub

    Private Sub btBold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBold.Click
        ExecCommand("bold")
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClear.Click
        ExecCommand("removeformat")
    End Sub

    Private Sub btClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClose.Click
        SaveEmail()
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCopy.Click
        ExecCommand("copy")
    End Sub

    Private Sub btCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCut.Click
        ExecCommand("cut")
    End Sub

    Private Sub btDetach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDetach.Click
        ' An empty Tag means the header is written empty on the next save.
        lbLayout.Tag = ""
        lbLayout.Text = ""
    End Sub

    ''' <summary>
    ''' The undo unit is opened before the dialog so changes applied live through its Apply event
    ''' are grouped. On cancel, the unit is closed first and a single undo then reverts everything
    ''' Apply did.
    ''' </summary>
    Private Sub btFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFont.Click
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

    ''' <summary>
    ''' The image is saved as a PNG in the temp folder under a name built from the current UTC file
    ''' time, and the inserted image element points at that file on disk.
    ''' </summary>
    Private Sub btImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImage.Click
        Dim Image As Image = Nothing
        If LoadImage(Image) Then
            Dim FileName As String = TempFolder & Now.ToFileTimeUtc & ".png"
            Image.Save(FileName)
            ExecCommand("insertimage", FileName)
            Image.Dispose()
        End If
    End Sub

    Private Sub btItalic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btItalic.Click
        ExecCommand("italic")
    End Sub

    Private Sub btLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLink.Click
        Rng = Doc.selection.createRange
        ' Any "about:" prefix is removed from the current link's href before it is offered for
        ' editing.
        Dim Href As String = Rng.parentElement.getAttribute("href").ToString.Replace("about:", "")
        If Inp.ShowDialog("Address", Href, False, False) Then ExecCommand("createlink", Inp.Result)
    End Sub

    Private Sub btPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPaste.Click
        ExecCommand("paste")
    End Sub

    Private Sub btPlain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPlain.Click
        EditPlainText()
    End Sub

    Private Sub btPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPreview.Click
        ' CollectMail builds a fresh Email, so the placeholder recipient and the field values
        ' ReplaceMail fills in from DummyRecord affect only this preview. The next save rebuilds
        ' Mail without them.
        CollectMail()
        Mail.AddTo("Recipient", "email@address.net")
        ReplaceMail(DummyRecord, Mail)
        FillDefaultSender(Mail)
        ViewMail(Mail)
    End Sub

    Private Sub btRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRedo.Click
        ExecCommand("redo")
    End Sub

    Private Sub btRule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRule.Click
        ExecCommand("InsertHorizontalRule")
    End Sub

    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click
        SaveEmail()
    End Sub

    Private Sub btSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSource.Click
        EditHtmlSource()
    End Sub

    ''' <summary>
    ''' Three cases. A table selected as an object allows only property editing. A caret inside a
    ''' cell enables the row, column and cell menus, with split offered only when the cell spans
    ''' more than one column. Anything else allows only table insertion.
    ''' </summary>
    Private Sub btTable_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles btTable.DropDownOpening
        If ActiveTable() IsNot Nothing Then
            mnInsertTable.Enabled = False
            mnTableEdit.Enabled = True
            mnRows.Enabled = False
            mnCols.Enabled = False
            mnCells.Enabled = False
        Else
            mnInsertTable.Enabled = True
            mnTableEdit.Enabled = False
            Dim Cell As HTMLTableCell = ParentCell()
            If Cell IsNot Nothing Then
                mnTableEdit.Enabled = True
                mnRows.Enabled = True
                mnCols.Enabled = True
                mnCells.Enabled = True
                mnSplitCell.Enabled = Cell.colSpan > 1
            Else
                mnTableEdit.Enabled = False
                mnRows.Enabled = False
                mnCols.Enabled = False
                mnCells.Enabled = False
            End If
        End If
    End Sub

    Private Sub btUline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btUline.Click
        ExecCommand("underline")
    End Sub

    Private Sub btUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btUndo.Click
        ExecCommand("undo")
    End Sub

    ''' <summary>
    ''' Returns the 1-based column at which the cell's right edge falls, found by adding the spans
    ''' of the cell and every earlier sibling. For spans 1, 2, 1, the third cell gives 4 and the
    ''' second gives 3. The loop stops when PrevSibling returns Nothing.
    ''' </summary>
    Private Function ColIndex(ByVal Cell As HTMLTableCell) As Integer
        Do
            ColIndex += Cell.colSpan
            Cell = PrevSibling(Cell, 1)
        Loop Until Cell Is Nothing
    End Function

    ''' <summary>
    ''' The current HTML is loaded into a separate MSBrowser so that setting the title and turning
    ''' off editing never touches the live editor. Images are gathered from that copy before its
    ''' HTML becomes the body.
    ''' </summary>
    Private Sub CollectMail()
        Mail = New Email
        Using MSBr As New MSBrowser
            LoadBrowser(MSBr, Doc.documentElement.outerHTML)
            MSBr.DomDocument.title = txSubject.Text
            MSBr.DomBody.ContentEditable = False
            AddMailImages(Mail, MSBr.DomDocument)
            Mail.SetHtmlBody(MSBr.DomDocument.documentElement.outerHTML)
            Mail.AddPlainTextAlternativeBody(PlainText)
            Mail.AddHeaderField("attachedlayout", lbLayout.Tag)
            Mail.Subject = txSubject.Text
            Mail.FromName = txName.Text
            Mail.FromAddress = txFrom.Text
            Mail.ReplyTo = txReply.Text
        End Using
    End Sub

    ''' <summary>
    ''' Total column width of a row, found by summing spans. For example, spans 2 and 1 give 3.
    ''' </summary>
    Private Function ColLength(ByVal Row As HTMLTableRow) As Integer
        For Each Cell As HTMLTableCell In Row.cells
            ColLength += Cell.colSpan
        Next
    End Function

    ''' <summary>
    ''' Replaces the body while the source dialog is still open. Applied records this so a later
    ''' cancel can undo it.
    ''' </summary>
    Private Sub EditDlg_Apply() Handles EditDlg.Apply
        Doc.body.innerHTML = EditDlg.SciEdit.Text
        Applied = True
    End Sub

    Private Sub EditEmailDlg_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Mail.Dispose()
    End Sub

    ''' <summary>
    ''' Yes saves and then lets the form close, Cancel keeps it open, and No closes without saving.
    ''' </summary>
    Private Sub EditEmailDlg_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only the body HTML is compared. Edits to subject, sender fields, plain text or layout do
        ' not trigger this prompt. Mono's WebBrowser has no engine, so no document to compare.
        If Doc Is Nothing Then Exit Sub
        If CheckSum <> MD5Uni(Doc.body.innerHTML) Then
            Select Case Msg.Show(FileTitle(FilePath) & " has changed, save the changes?", "", "", ExtMsgBox.MsgButtons.YesNoCancel, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                Case ExtMsgBox.MsgResult.Button1
                    SaveEmail()
                Case ExtMsgBox.MsgResult.Button3
                    e.Cancel = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The Delivery and Customer menus share one field list and differ only in the "Del" and "Cus"
    ''' argument. The invoice menu joins two resource lists.
    ''' </summary>
    Private Sub EditEmailDlg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tStrip.Renderer = Render
        tSubject.Renderer = Render
        Status.Renderer = Render

        AddMenuItems(mnDelivery, My.Resources.field_contact, "Del")
        AddMenuItems(mnCustomer, My.Resources.field_contact, "Cus")
        AddMenuItems(mnRecord, My.Resources.field_record, "")
        AddMenuItems(mnInvoice, My.Resources.field_invoice & My.Resources.email_invoice, "")
        AddMenuItems(mnLists, My.Resources.field_lists, "")
        AddMenuItems(mnCarrier, My.Resources.field_carrier, "")
        AddMenuItems(mnOther, My.Resources.field_other, "")
    End Sub

    ''' <summary>
    ''' The source is read through the WinForms document wrapper. OK writes the edited text into the
    ''' body inside the undo unit. Cancel undoes once, and only if Apply already wrote.
    ''' </summary>
    Public Sub EditHtmlSource()
        BeginUndo()
        Applied = False
        EditDlg.SciEdit.Text = wbEdit.Document.Body.InnerHtml
        If EditDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Doc.body.innerHTML = EditDlg.SciEdit.Text
            EndUndo()
        Else
            EndUndo()
            If Applied Then ExecCommand("undo")
        End If
    End Sub

    ''' <summary>
    ''' Uses a separate dialog with Apply hidden, so only OK changes PlainText. Newlines in the
    ''' field list become spaces, so each field name becomes a separate keyword.
    ''' </summary>
    Public Sub EditPlainText()
        Using Dlg As New MarkupEditDlg
            CType(Dlg, Form).Text = "Email Plain Text Content"
            Dlg.SciEdit.Keywords = My.Resources.Email_Fields.Replace(vbNewLine, " ")
            Dlg.BtnApply.Visible = False
            If PlainText > "" Then
                Dlg.SciEdit.Text = PlainText
            Else
                Dlg.SciEdit.Text = wbEdit.Document.Body.InnerText
            End If
            If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then PlainText = Dlg.SciEdit.Text
        End Using
    End Sub

    ''' <summary>
    ''' Creating starts from 2 by 2 cells, padding 1, spacing 2 and width 100%. Editing reads the
    ''' table's own values, falls back to the same spacing and padding defaults when unset, and
    ''' locks the row and column counts. Only spacing, padding and width can change, and the border
    ''' is used only on create.
    ''' </summary>
    Public Sub EditTable(ByVal Create As Boolean)
        Dim Table As mshtml.HTMLTable = ParentTable()
        Dim Dlg As New HtmlTableDlg
        If Create Then
            Dlg.nuCols.Value = 2
            Dlg.nuRows.Value = 2
            Dlg.nuPadding.Value = 1
            Dlg.nuSpacing.Value = 2
            Dlg.txWidth.Text = "100%"
        Else
            Dlg.nuCols.Value = ColLength(Table.rows(0))
            Dlg.nuRows.Value = Table.rows.length
            Dlg.nuCols.Enabled = False
            Dlg.nuRows.Enabled = False
            If Table.cellSpacing Is Nothing Then
                Dlg.nuSpacing.Value = 2
            Else
                Dlg.nuSpacing.Value = Table.cellSpacing
            End If
            If Table.cellPadding Is Nothing Then
                Dlg.nuPadding.Value = 1
            Else
                Dlg.nuPadding.Value = Table.cellPadding
            End If
            Dlg.txWidth.Text = Table.width
        End If
        If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            BeginUndo()
            If Create Then
                ' Attribute values are unquoted, so a width of 100% is written as width=100%.
                Dim Html As String = "<table cellspacing=" & Dlg.nuSpacing.Value & " cellpadding=" & Dlg.nuPadding.Value & " width=" & Dlg.txWidth.Text & " border=" & Dlg.nuBorder.Value & "><tbody>"
                ' The loop counters are Decimal because the NumericUpDown values are Decimal.
                For Row As Decimal = 1 To Dlg.nuRows.Value
                    Html &= "<tr>"
                    For Col As Decimal = 1 To Dlg.nuCols.Value
                        Html &= "<td><br></td>"
                    Next
                    Html &= "</tr>"
                Next
                Html &= "</tbody></table>"
                InsertHtml(Html)
                Rng = Doc.selection.createRange
                ' After pasting, the caret sits after the table. Moving back one word per cell,
                ' four for a 2 by 2 table, brings it back into the new table.
                Rng.move("word", -Dlg.nuRows.Value * Dlg.nuCols.Value)
                Rng.select()
            Else
                Table.cellSpacing = Dlg.nuSpacing.Value
                Table.cellPadding = Dlg.nuPadding.Value
                Table.width = Dlg.txWidth.Text
            End If
            EndUndo()
        End If
        ' The dialog is not in a Using block, so it is disposed here after both paths.
        Dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Closes the unit opened by BeginUndo, so the DOM changes made in between form a single undo
    ''' step.
    ''' </summary>
    Public Sub EndUndo()
        Mks.EndUndoUnit()
    End Sub

    ''' <summary>
    ''' Passes False so the browser shows no UI of its own. The toolbar is refreshed after every
    ''' command so the check states match the new selection.
    ''' </summary>
    Private Sub ExecCommand(ByVal Command As String, Optional ByVal Value As Object = Nothing)
        Doc.execCommand(Command, False, Value)
        updateToolbar()
    End Sub

    Private Sub FontDlg_Apply() Handles FontDlg.Apply
        SetFont()
    End Sub

    ''' <summary>
    ''' ColIdx is the number of columns before the current cell starts. For a right edge of 4 and a
    ''' span of 2, that is 2. In each row of the same section, a cell that starts exactly there gets
    ''' a new cell inserted before it, and a cell that straddles that point widens by one instead.
    ''' </summary>
    Private Sub InsertColumnLeft()
        Dim Body As HTMLTableSection = ParentRow.parentElement
        Dim Cell As HTMLTableCell = ParentCell()
        Dim ColIdx As Integer = ColIndex(Cell) - Cell.colSpan
        BeginUndo()
        For Each Row As HTMLTableRow In Body.rows
            Dim Idx As Integer = 0
            For Each Cell In Row.cells
                If Idx = ColIdx Then
                    Row.insertCell(Cell.cellIndex)
                    Exit For
                Else
                    Idx += Cell.colSpan
                    If Idx > ColIdx Then
                        Cell.colSpan += 1
                        Exit For
                    End If
                End If
            Next
        Next
        EndUndo()
    End Sub

    ''' <summary>
    ''' ColIdx is the current cell's right edge. In each row, a cell that ends exactly there gets a
    ''' new cell after it, and a cell that crosses it widens. With spans 1, 2 and ColIdx 2, the
    ''' second cell reaches 3 and so widens to a span of 3.
    ''' </summary>
    Private Sub InsertColumnRight()
        Dim Body As HTMLTableSection = ParentRow.parentElement
        Dim ColIdx As Integer = ColIndex(ParentCell)
        BeginUndo()
        For Each Row As HTMLTableRow In Body.rows
            Dim Idx As Integer = 0
            For Each Cell As HTMLTableCell In Row.cells
                Idx += Cell.colSpan
                If Idx = ColIdx Then
                    Row.insertCell(Cell.cellIndex + 1)
                    Exit For
                ElseIf Idx > ColIdx Then
                    Cell.colSpan += 1
                    Exit For
                End If
            Next
        Next
        EndUndo()
    End Sub

    Private Sub InsertHtml(ByVal Html As String)
        ' Pastes the HTML at the selection, replacing any selected content.
        Doc.selection.createRange.pasteHtml(Html)
    End Sub

    ''' <summary>
    ''' The new row copies the span layout of the current row with empty cells, and the caret then
    ''' moves into its first cell.
    ''' </summary>
    Private Sub InsertRow(ByVal Below As Boolean)
        Dim RowEl As HTMLTableRow = ParentRow()
        BeginUndo()
        ' Below is a Boolean, and True converts to -1 in Visual Basic, so subtracting it adds one.
        ' For example, sectionRowIndex 2 inserts at 2 for above and at 3 for below.
        Dim NewRowEl As HTMLTableRow = RowEl.parentElement.insertRow(RowEl.sectionRowIndex - Below)
        For Each Cell As IHTMLTableCell In RowEl.cells
            CType(NewRowEl.insertCell(), IHTMLTableCell).colSpan = Cell.colSpan
        Next
        Rng.moveToElementText(NewRowEl.cells(0))
        Rng.select()
        EndUndo()
    End Sub

    ''' <summary>
    ''' A field goes into the subject box when that box has focus. Otherwise it is set as plain text
    ''' at the selection, not parsed as HTML as InsertHtml does.
    ''' </summary>
    Private Sub InsertText(ByVal Text As String)
        If txSubject.Focused Then
            txSubject.SelectedText = Text
        Else
            Doc.selection.createRange.text = Text
        End If
    End Sub

    Private Sub lbLayout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbLayout.Click
        PreviewLayout(lbLayout.Tag)
    End Sub

    ''' <summary>
    ''' FillDefaultSender runs before the fields are copied, so empty sender values show their
    ''' defaults. Setting DocumentText starts an asynchronous load, and the document is usable only
    ''' once WBEdit_DocumentCompleted runs.
    ''' </summary>
    Public Sub LoadEmail(ByVal Path As String)
        FilePath = Path
        EmailMod.LoadEmail(Mail, Path)
        FillDefaultSender(Mail)
        wbEdit.DocumentText = Mail.GetHtmlBody
        PlainText = Mail.GetPlainTextBody
        txSubject.Text = Mail.Subject
        txName.Text = Mail.FromName
        txFrom.Text = Mail.FromAddress
        txReply.Text = Mail.ReplyTo
        lbLayout.Tag = Mail.GetHeaderField("attachedlayout")
        lbLayout.Text = FileTitle(lbLayout.Tag)
        Text = "Edit Email Template: " & FileTitle(Path)
    End Sub

    Private Sub mnBulleted_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnBulleted.Click
        ExecCommand("insertunorderedlist")
    End Sub

    Private Sub mnCarrier_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnCarrier.DropDownItemClicked
        ' The tracking link item inserts an anchor whose href and text are both placeholders.
        ' Every other item is inserted as plain text.
        If e.ClickedItem.Text = "{TrackLink}" Then
            InsertHtml("<a href='{TrackLink}' Title='click to see tracking details'>{TrackID}</a>")
        Else
            InsertText(e.ClickedItem.Text)
        End If
    End Sub

    Private Sub mnCentre_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnCentre.Click
        ExecCommand("JustifyCenter")
    End Sub

    Private Sub mnColLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnColLeft.Click
        InsertColumnLeft()
    End Sub

    Private Sub mnColRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnColRight.Click
        InsertColumnRight()
    End Sub

    Private Sub mnCustomer_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnCustomer.DropDownItemClicked
        InsertText(e.ClickedItem.Text)
    End Sub

    Private Sub mnDecrease_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnDecrease.Click
        ExecCommand("outdent")
    End Sub

    Private Sub mnDelivery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnDelivery.Click
        ' Do nothing
    End Sub

    Private Sub mnDelivery_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnDelivery.DropDownItemClicked
        InsertText(e.ClickedItem.Text)
    End Sub

    Private Sub mnFull_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnFull.Click
        ExecCommand("JustifyFull")
    End Sub

    Private Sub mnIncrease_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnIncrease.Click
        ExecCommand("indent")
    End Sub

    Private Sub mnInsertTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnInsertTable.Click
        EditTable(True)
    End Sub

    Private Sub mnInvoice_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnInvoice.DropDownItemClicked
        InsertText(e.ClickedItem.Text)
    End Sub

    Private Sub mnLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnLeft.Click
        ExecCommand("JustifyLeft")
    End Sub

    Private Sub mnLists_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnLists.DropDownItemClicked
        InsertText(e.ClickedItem.Text)
    End Sub

    ''' <summary>
    ''' Appends the next cell's content, adds its span and deletes it, all within one undo unit.
    ''' When there is no next cell, the unit is closed with no change.
    ''' </summary>
    Private Sub mnMergeCell_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnMergeCell.Click
        BeginUndo()
        Dim Cell As HTMLTableCell = ParentCell()
        Dim Cell2 As HTMLTableCell = NextSibling(Cell, 1)
        If Cell2 Is Nothing Then
            EndUndo()
            Exit Sub
        End If
        Cell.innerHTML &= Cell2.innerHTML
        Cell.colSpan += Cell2.colSpan
        Cell.parentElement.deleteCell(Cell2.cellIndex)
        EndUndo()
    End Sub

    Private Sub mnNumbered_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnNumbered.Click
        ExecCommand("insertorderedlist")
    End Sub

    Private Sub mnOther_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnOther.DropDownItemClicked
        InsertText(e.ClickedItem.Text)
    End Sub

    Private Sub mnPageColour_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnPageColour.Click
        BeginUndo()
        Doc.body.style.backgroundColor = mnPageColour.Colour.ToHtml
        EndUndo()
    End Sub

    Private Sub mnRecord_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnRecord.DropDownItemClicked
        InsertText(e.ClickedItem.Text)
    End Sub

    Private Sub mnRemCol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnRemCol.Click
        RemoveColumn()
    End Sub

    Private Sub mnRemRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnRemRow.Click
        ' Deletes the row holding the caret, using its index within its own section.
        Dim Row As HTMLTableRow = ParentRow()
        Row.parentElement.deleteRow(Row.sectionRowIndex)
    End Sub

    Private Sub mnRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnRight.Click
        ExecCommand("JustifyRight")
    End Sub

    Private Sub mnRowAbove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnRowAbove.Click
        InsertRow(False)
    End Sub

    Private Sub mnRowBelow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnRowBelow.Click
        InsertRow(True)
    End Sub

    ''' <summary>
    ''' The new empty cell takes one column from the current cell, so the row's total width is
    ''' unchanged. The menu offers this only when the span is above 1.
    ''' </summary>
    Private Sub mnSplitCell_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnSplitCell.Click
        BeginUndo()
        Dim Cell As HTMLTableCell = ParentCell()
        Cell.parentElement.insertCell(Cell.cellIndex + 1)
        Cell.colSpan -= 1
        EndUndo()
    End Sub

    Private Sub mnTableEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnTableEdit.Click
        EditTable(False)
    End Sub

    Private Sub mnTextColour_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnTextColour.Click
        BeginUndo()
        ExecCommand("foreColor", mnTextColour.Colour.ToHtml)
        EndUndo()
    End Sub

    ''' <summary>
    ''' Climbs from the selection's parent element to the nearest TD. It returns Nothing, the
    ''' function default, when none is found or there is no selection.
    ''' </summary>
    Private Function ParentCell() As HTMLTableCell
        Dim El As IHTMLElement = ParentElement()
        While El IsNot Nothing
            If El.tagName = "TD" Then
                Return El
            Else
                El = El.parentElement
            End If
        End While
    End Function

    ''' <summary>
    ''' Any exception, such as the selection's range not being a text range, gives Nothing. Callers
    ''' treat that as no element.
    ''' </summary>
    Private Function ParentElement() As IHTMLElement
        Try
            Dim Rng As IHTMLTxtRange = Doc.selection.createRange
            Return Rng.parentElement
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Climbing stops at TABLE or BODY, so only a TR between the selection and its nearest table
    ''' counts.
    ''' </summary>
    Private Function ParentRow() As HTMLTableRow
        Dim El As IHTMLElement = ParentElement()
        While El IsNot Nothing
            If El.tagName = "TR" Then
                Return El
            ElseIf El.tagName = "TABLE" Then
                Return Nothing
            ElseIf El.tagName = "BODY" Then
                Return Nothing
            Else
                El = El.parentElement
            End If
        End While
    End Function

    ''' <summary>
    ''' A table selected as an object takes priority. Otherwise the nearest TABLE ancestor of the
    ''' selection is used.
    ''' </summary>
    Private Function ParentTable() As mshtml.HTMLTable
        Dim El As IHTMLElement = ActiveTable()
        If El IsNot Nothing Then
            Return El
        Else
            El = ParentElement()
            While El IsNot Nothing
                If El.tagName = "TABLE" Then
                    Return El
                Else
                    El = El.parentElement
                End If
            End While
        End If
    End Function

    ''' <summary>
    ''' The size is fixed at 10 because size travels separately through QuerySize. Adding the style
    ''' flags works because each is a distinct bit added at most once.
    ''' </summary>
    Private Function QueryFont() As Font
        Dim Fam As String = Doc.queryCommandValue("FontName")
        Dim Styl As FontStyle
        If Doc.queryCommandState("Bold") Then Styl += FontStyle.Bold
        If Doc.queryCommandState("Italic") Then Styl += FontStyle.Italic
        If Doc.queryCommandState("Underline") Then Styl += FontStyle.Underline
        Return New Font(Fam, 10, Styl)
    End Function

    ''' <summary>
    ''' The command value is DBNull when there is no single font size for the selection. It becomes
    ''' Nothing, which returns as 0.
    ''' </summary>
    Private Function QuerySize() As Integer
        Dim Query As Object = Doc.queryCommandValue("FontSize")
        If IsDBNull(Query) Then Query = Nothing
        Return Query
    End Function

    ''' <summary>
    ''' Any failure reads as unchecked, so a toolbar refresh cannot throw on a command the document
    ''' rejects.
    ''' </summary>
    Private Function QueryState(ByVal Name As String) As Boolean
        Try
            Return Doc.queryCommandState(Name)
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' For spans 1, 2 with ColIdx 1, the first cell ends at 1 with span 1 and is deleted. In a row
    ''' that starts with a span-2 cell, that cell reaches 2, which is at least 1, so it shrinks to
    ''' span 1.
    ''' </summary>
    Private Sub RemoveColumn()
        Dim Body As HTMLTableSection = ParentRow.parentElement
        ' A single-column cell ending at this right edge is deleted. A wider cell that ends at or
        ' spans past the edge loses one column instead.
        Dim ColIdx As Integer = ColIndex(ParentCell)
        BeginUndo()
        For Each Row As HTMLTableRow In Body.rows
            Dim Idx As Integer = 0
            For Each Cell As HTMLTableCell In Row.cells
                Idx += Cell.colSpan
                If Idx = ColIdx And Cell.colSpan = 1 Then
                    Row.deleteCell(Cell.cellIndex)
                    Exit For
                ElseIf Idx >= ColIdx Then
                    Cell.colSpan -= 1
                    Exit For
                End If
            Next
        Next
        EndUndo()
    End Sub

    ''' <summary>
    ''' The checksum is renewed after writing, so the close prompt reacts only to later body edits.
    ''' </summary>
    Private Sub SaveEmail()
        CollectMail()
        Mail.SaveEml(FilePath)
        CheckSum = MD5Uni(Doc.body.innerHTML)
    End Sub

    ''' <summary>
    ''' Bold, italic and underline are toggles, so each runs only when the document's state differs
    ''' from the dialog. Running them unconditionally would flip styles that already match. Name,
    ''' size and colour are set every time.
    ''' </summary>
    Private Sub SetFont()
        ExecCommand("FontName", FontDlg.Font.Name)
        If Doc.queryCommandState("bold") <> FontDlg.Font.Bold Then ExecCommand("bold")
        If Doc.queryCommandState("italic") <> FontDlg.Font.Italic Then ExecCommand("italic")
        If Doc.queryCommandState("underline") <> FontDlg.Font.Underline Then ExecCommand("underline")
        ExecCommand("FontSize", FontDlg.Size)
        ExecCommand("ForeColor", FontDlg.Color.ToHtml)
    End Sub

    ''' <summary>
    ''' Left alignment counts as checked whenever none of the other three is, treating it as the
    ''' default.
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
    ''' Order matters here. The document is captured and given an MSHTML command-group command
    ''' before editing starts, and markup services come from the same object. Images are handled
    ''' before the checksum so it reflects the body as edited. Only then is the body made editable
    ''' and its first child focused.
    ''' </summary>
    Private Sub WBEdit_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wbEdit.DocumentCompleted
        wbEdit.Document.AttachEventHandler("onselectionchange", AddressOf WBEdit_SelectionChange)
        Doc = wbEdit.Document.DomDocument
        CType(Doc, Interop.IOleCommandTarget).Exec(Interop.CGID_MSHTML, 2328, 0, True, Nothing)
        Mks = Doc
        Rng = Doc.selection.createRange
        SaveMailImages(Mail, Doc)
        CheckSum = MD5Uni(Doc.body.innerHTML)
        Doc.body.contentEditable = True
        FirstChild(Doc.body).focus()
    End Sub

    ''' <summary>
    ''' Shortcuts go through ExecCommand. The toolbar is refreshed after every key, including keys
    ''' not handled here.
    ''' </summary>
    Private Sub wbEdit_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles wbEdit.PreviewKeyDown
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
                    If e.Shift Then ExecCommand("redo") Else ExecCommand("undo")
                Case Keys.B
                    ExecCommand("bold")
                Case Keys.I
                    ExecCommand("italic")
                Case Keys.U
                    ExecCommand("underline")
                Case Keys.S
                    SaveEmail()
            End Select
        End If
        updateToolbar()
    End Sub

    ''' <summary>
    ''' Keeps the bold, italic, underline, alignment and undo buttons in step as the caret moves.
    ''' </summary>
    Private Sub WBEdit_SelectionChange()
        updateToolbar()
    End Sub

End Class
