''' <summary>
''' Lets the user choose an .eml file from the mail folder, listed on load and again after the
''' settings dialog closes. The last choice is written to the ini on close and restored next time.
''' The label shows test mode when the Email/Test setting is on, which it is by default.
''' </summary>
Public Class SendMailDlg

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Tag = False
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub EmailDlg_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Ini.Write("Email", "Last", cbEmail.Text)
    End Sub

    Private Sub EmailDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadDialog()
    End Sub

    Sub LoadDialog()
        On Error Resume Next

        If Ini("Email", "Test", True) Then
            lbEmail.Text = "Email to send (Test mode)"
        Else
            lbEmail.Text = "Email to send"
        End If

        cbEmail.Items.Clear()
        For Each Fl In GetFileNames(MailFolder(), "*.eml", "")
            cbEmail.Items.Add(FileRoot(Fl))
        Next

        cbEmail.Text = Ini.Str("Email", "Last", "")
    End Sub

    Private Sub btSetup_Click(sender As Object, e As EventArgs) Handles btSetup.Click
        NonModal.ShowSettings("tpEmail", "")
        ' Reload so that the label and the file list reflect any changes made in settings.
        LoadDialog()
    End Sub
End Class
