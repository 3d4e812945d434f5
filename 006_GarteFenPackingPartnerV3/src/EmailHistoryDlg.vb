' Shows the email history in an embedded browser as an HTML table built from the mail index of one
' folder (sent, failed or queued), with a checkbox and a View link on each row. Nothing can be
' listed until DocumentCompleted has stored the loaded document in HTDoc and attached the
' highlighter; only then is the Sent view built. The three folder buttons act as exclusive toggles
' that set ViewFolder and rebuild the table. Delete and Resend work on the checked rows: they
' change the files and index entries, save the index once and then rebuild the view.
Option Explicit On
Option Infer Off
Imports mshtml
Imports System.Text

Public Class EmailHistoryDlg

    ''' <summary>
    ''' Folder whose mail index is listed; every rebuild reads it, so set it before calling
    ''' CreateHistoryView.
    ''' </summary>
    Dim ViewFolder As String
    Dim High As New HighlightCls
    Private WithEvents HTDoc As System.Windows.Forms.HtmlDocument

    ''' <summary>
    ''' The Id of each row holds the email's file path, so that one value serves both the file
    ''' deletion and the index removal.
    ''' </summary>
    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        If Checked = 0 Then
            Msg.Show("Please select the emails you want to delete", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Return
        End If

        If Msg.Show("Delete all selected emails?", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") <> ExtMsgBox.MsgResult.Button1 Then Return
        Cursor.Current = Cursors.WaitCursor
        For Each el As HtmlElement In CheckedRows
            FileMod.DeleteFile(el.Id)
            EmailMod.DeleteMailIndex(el.Id)
        Next
        EmailMod.SaveMailIndex()
        CreateHistoryView()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btFailed_Click(sender As Object, e As EventArgs) Handles btFailed.Click
        ' Returns early if this view is already showing, so a repeated click does not rebuild the
        ' table or reset the selection.
        If btFailed.Checked Then Return
        btFailed.Checked = True
        btQueued.Checked = False
        btSent.Checked = False
        btResend.Enabled = True
        ViewFolder = FailFolder
        CreateHistoryView()
        Me.Text = "Email history: Failed emails"
    End Sub

    Private Sub btHelp_Click(sender As Object, e As EventArgs)
        OnHelpRequested(New HelpEventArgs(New Point()))
    End Sub

    Private Sub btInvert_Click(sender As Object, e As EventArgs) Handles btInvert.Click
        MSHTMLMod.FilterRows(MSRows(), txFilter.Text, btInvert.Checked)
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btOptions_Click(sender As Object, e As EventArgs) Handles btOptions.Click
        NonModal.ShowSettings("tpEmail", "")
    End Sub

    Private Sub btQueued_Click(sender As Object, e As EventArgs) Handles btQueued.Click
        If btQueued.Checked Then Return
        btQueued.Checked = True
        btFailed.Checked = False
        btSent.Checked = False
        ' Resend stays disabled here because queued emails are already waiting to go out.
        btResend.Enabled = False
        ViewFolder = QueueFolder
        CreateHistoryView()
        Me.Text = "Email history: Queued emails"
    End Sub

    Private Sub btResend_Click(sender As Object, e As EventArgs) Handles btResend.Click
        If Checked = 0 Then
            Msg.Show("Please select the emails you want to queue for resending", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Return
        End If
        If Msg.Show("Queue all selected emails for resending?", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") <> ExtMsgBox.MsgResult.Button1 Then Return
        Cursor.Current = Cursors.WaitCursor

        For Each el As HtmlElement In CheckedRows
            ' Keeps the file name and swaps the folder for the queue folder; the index entry gets
            ' the same new path and the status "Resending".
            FileMod.MoveFile(el.Id, QueueFolder & FileMod.FilePart(el.Id))
            EmailMod.MoveMailIndex(el.Id, QueueFolder & FileMod.FilePart(el.Id), "Resending")
        Next
        EmailMod.SaveMailIndex()
        CreateHistoryView()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btSent_Click(sender As Object, e As EventArgs) Handles btSent.Click
        If btSent.Checked Then Return
        btSent.Checked = True
        btFailed.Checked = False
        btQueued.Checked = False
        btResend.Enabled = True
        ViewFolder = SentFolder
        CreateHistoryView()
        Me.Text = "Email history: Sent emails"
    End Sub

    Private Sub cbAll_CheckedChanged(sender As Object, e As EventArgs) Handles cbAll.CheckedChanged
        High.CheckBoxes(cbAll.Checked)
    End Sub

    ''' <summary>
    ''' Walks the rows again on every read, so each check reflects the current checkbox states.
    ''' </summary>
    Private ReadOnly Property Checked As Integer
        Get
            Return CheckedRows.Count
        End Get
    End Property

    Private Sub CreateHistoryView()
        Cursor.Current = Cursors.WaitCursor
        ' Clearing select-all also runs cbAll_CheckedChanged, which unchecks any boxes that are
        ' left.
        cbAll.Checked = False
        Dim sb As New StringBuilder
        sb.Append("<table><thead id=header><th width=24px></th><th width=30% id='Name'></th><th id='Subject'></th><th width=10% id='Date'></th><th width=10% id='View'></th></thead><tbody id='rows'>")
        For Each ml As EmailMod.MailIndexStruct In GetMailIndex(ViewFolder)
            ' Each field but the date is HTML-encoded. The row id and the view link both carry the
            ' path, which later lets CheckedRows and HTDoc_Click map a row back to its file.
            sb.AppendFormat("<tr name=selrow id='{0}'><td><input type=checkbox name=check></td><td>{1}<br><a href='mailto:{2}'>{2}</td><td>{3}<br><b>{4}</b></td><td>{5}</td><td align=center><a href='view:{0}'>View</a></td></tr>", Html(ml.Path), Html(ml.Name), Html(ml.Email), Html(ml.Subject), Html(ml.Status), ml.DateTime)
        Next
        sb.Append("</tbody></table>")
        ' Replacing the body's markup throws away the old rows and their checkbox state.
        wbEmails.Document.Body.InnerHtml = sb.ToString

        ShowCaption()
        Cursor.Current = Cursors.Default
    End Sub

    Private Shared Function Html(value As Object) As String
        ' Convert.ToString turns Nothing into an empty string, so a null field shows as an empty
        ' cell.
        Return System.Net.WebUtility.HtmlEncode(Convert.ToString(value))
    End Function

    Private Sub EmailDlg_Load(sender As Object, e As EventArgs) Handles Me.Load
        tStrip.Renderer = Render
        sStrip.Renderer = Render
        MSHTMLMod.LoadBrowser(wbEmails, My.Resources.base_html)
        Me.Text = "Email history: Sent emails"
    End Sub

    Private Sub HTDoc_Click(sender As Object, e As HtmlElementEventArgs) Handles HTDoc.Click
        Dim uri As String
        If HTDoc.ActiveElement.TagName = "A" Then
            uri = HTDoc.ActiveElement.GetAttribute("href")
            ' The five characters of "view:" are dropped to get the path; for example
            ' "view:C:\m\a.eml" gives "C:\m\a.eml".
            If uri.StartsWith("view") Then
                ViewEmail(uri.Substring(5))
            ElseIf uri.StartsWith("mailto:") Then
                ' Starts the system's handler for mailto links, outside the embedded browser.
                Process.Start(uri)
            End If
        End If
    End Sub

    Private Sub MailHistoryDlg_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        CommonMod.SizeHeader(tlHeader, HTDoc)
    End Sub

    Private Function MSRows() As IHTMLTableSection
        ' FilterRows needs the tbody as an MSHTML table section rather than a WinForms element.
        Return CType(HTDoc.GetElementById("rows").DomElement, IHTMLTableSection)
    End Function

    Public Sub ShowCaption()
        LblCaption.Text = $"{Showing} Emails"
    End Sub

    Private ReadOnly Property Showing As Integer
        Get
            Dim result As Integer
            For Each el As HtmlElement In HTDoc.GetElementById("rows").Children
                ' Hidden rows carry a style and shown rows have none. CInt(True) is -1, so
                ' subtracting it adds one: with 3 unstyled rows out of 5, the result is 3.
                result -= CInt(el.Style Is Nothing)
            Next
            Return result
        End Get
    End Property

    Private Sub txFilter_TypingStopped() Handles txFilter.TypingStopped
        MSHTMLMod.FilterRows(MSRows(), txFilter.Text, btInvert.Checked)
    End Sub

    Private Sub wbEmails_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles wbEmails.DocumentCompleted
        HTDoc = wbEmails.Document
        ' Must run after the document exists, because the highlighter hooks into its rows and the
        ' select-all box.
        High.AttachView(HTDoc, cbAll)

        ViewFolder = SentFolder
        CreateHistoryView()

        CommonMod.SizeHeader(tlHeader, wbEmails.Document)

    End Sub

    Private Sub wbEmails_NewWindow(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles wbEmails.NewWindow
        ' Cancelling stops links from opening a new browser window; view and mailto links are
        ' handled in HTDoc_Click.
        e.Cancel = True
    End Sub

    Private Sub wbEmails_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles wbEmails.PreviewKeyDown
        ' The browser takes the keys while it has focus, so F1 is passed on to the form's help
        ' here.
        If e.KeyCode = Keys.F1 Then OnHelpRequested(New HelpEventArgs(New Point()))
    End Sub

    Private ReadOnly Iterator Property CheckedRows As IEnumerable(Of HtmlElement)
        Get
            For Each el As HtmlElement In HTDoc.GetElementById("rows").Children
                ' The row's first cell holds the checkbox, and the string value of its checked
                ' attribute is converted to a Boolean.
                If CBool(el.FirstChild.FirstChild.GetAttribute("checked")) Then Yield el
            Next
        End Get
    End Property

End Class
