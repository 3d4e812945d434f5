''' <summary>
''' Loads the shared UserIdent and NextSerial values into the fields on open, writes them back on
''' close, and returns OK only when both pass the check; otherwise it warns and may cancel.
''' </summary>
Friend NotInheritable Class FirstRunDlg

	Private Sub BtnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnClose.Click
		UserIdent = txId.Text
		NextSerial = Val(txSerial.Text)
		' Val yields 0 for blank or non-numeric text, so an empty serial fails here.
		If CompareMod.Like(UserIdent, "[!A-Z]") Or NextSerial = 0 Then
			' Leaving DialogResult unset keeps the dialog open for further editing.
			If Msg.Show("You must complete this information for Packing Partner to work correctly", "", "Enter Now|Close Program", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button2 Then Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Else
			Me.DialogResult = System.Windows.Forms.DialogResult.OK
		End If
	End Sub

	Private Sub btOK_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Close()
	End Sub

	Private Sub DlgFirst_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		txId.Text = UserIdent
		If NextSerial > 0 Then txSerial.Text = NextSerial.ToString Else txSerial.Text = ""

	End Sub

	Private Sub DlgFirst_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
		SetHeight(sStrip)
	End Sub

	Private Sub txSerial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txSerial.KeyPress
		' Backspace (8) and period (46) pass through unfiltered.
		If Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 46 Then Exit Sub
		If Not CompareMod.Like(e.KeyChar, "[0-9]") Then
			e.KeyChar = ChrW(0)
			e.Handled = True
		End If
	End Sub
End Class
