''' <summary>
''' Dialog whose Save and Cancel buttons set DialogResult, which closes the form when shown modally
''' and reports the choice to the caller.
''' </summary>
Public Class HtmlTableDlg

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub HtmlTableDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs on Load, before the form is first displayed.
        Me.SetHeight(sStrip)
    End Sub

End Class
