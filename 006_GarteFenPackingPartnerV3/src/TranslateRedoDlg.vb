''' <summary>
''' A confirmation dialog whose two buttons only set DialogResult, OK for Save and Cancel for
''' Cancel, which closes it when shown with ShowDialog and gives the caller the choice.
''' </summary>
Friend Class TranslateRedoDlg
    Inherits HelpForm

    Private Sub TranslateRedoDlg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetHeight(sStrip)
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
