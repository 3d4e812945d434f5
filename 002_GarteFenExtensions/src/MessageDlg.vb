''' <summary>
''' A modal dialog where each of four buttons closes it with a different DialogResult (OK, Cancel,
''' Abort, Retry), and a close started by the user any other way yields Ignore.
''' </summary>
Friend NotInheritable Class MessageDlg
	Inherits GarteFen.HelpViewer.HForm

	Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
		Me.DialogResult = DialogResult.OK
	End Sub

	Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
		Me.DialogResult = DialogResult.Cancel
	End Sub

	Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
		Me.DialogResult = DialogResult.Abort
	End Sub

	Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
		Me.DialogResult = DialogResult.Retry
	End Sub

	Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
		' Copies whatever is selected in the wbDetails browser document to the clipboard, using
		' the document's built-in copy command.
		wbDetails.Document.ExecCommand("copy", False, Nothing)
	End Sub

	Private Sub llHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llHelp.LinkClicked
		' Queues an F1 keystroke, as if the user had pressed F1.
		SendKeys.Send("{F1}")
	End Sub

	Private Sub MsgBoxEx_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
		' Replaces the Cancel result that closing from the title bar would normally give.
		If e.CloseReason = CloseReason.UserClosing Then _
			Me.DialogResult = DialogResult.Ignore
	End Sub

End Class
