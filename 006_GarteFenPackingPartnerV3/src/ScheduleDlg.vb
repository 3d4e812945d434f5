Public Class ScheduleDlg


    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

		For Each f As String In GetFileNames(MailFolder, "*.eml", "")
			Dim name As String = FileRoot(f)
			cbEmail.Items.Add(name)
		Next

		If cbEmail.Items.Count > 0 Then cbEmail.SelectedIndex = 0
		cbTrigger.SelectedIndex = 0
		cbPeriod.SelectedIndex = 1

	End Sub
	Friend Property Schedule As String
		Get
			' The setter parses this exact layout, so change both together.
			Return $"{cbEmail.Text} When: {cbTrigger.Text} After: {udPeriod.Value} {cbPeriod.Text}"
		End Get
		Set(value As String)
			' Any failing step is skipped, so a bad part of the line leaves that control
			' unchanged. A period over the up-down's default maximum of 100 is dropped the same
			' way.
			On Error Resume Next

			cbEmail.Text = ExtensionMod.Left(value, " When:", False)
			cbTrigger.Text = Mid(value, "When: ", " After:")
			udPeriod.Value = CDec(Mid(value, "After: ", " "))
			cbPeriod.Text = ExtensionMod.Right(value, " ")

		End Set
	End Property

	Private Sub ScheduleDlg_Shown(sender As Object, e As EventArgs) Handles Me.Shown
		SetHeight(sStrip)
	End Sub
End Class
