''' <summary>
''' Dialog whose Cancel and Save buttons close it with a Cancel or OK result; it sets sStrip's
''' renderer on load and calls SetHeight once shown.
''' </summary>
Class CarrierQueryDlg
    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        ' On a modal form, setting DialogResult closes it and returns this value from ShowDialog.
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        DialogResult = DialogResult.OK
    End Sub

    Private Sub CarrierQueryDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        sStrip.Renderer = Render
    End Sub

    Private Sub CarrierQueryDlg_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Runs in Shown, after the form is first displayed, not during Load.
        Call SetHeight(sStrip)
    End Sub
End Class
