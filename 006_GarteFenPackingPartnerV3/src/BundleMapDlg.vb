''' <summary>
''' Dialog whose Save and Cancel buttons close it with an OK or Cancel result, and whose status
''' strip takes the shared CommonMod renderer when it loads.
''' </summary>
Friend Class BundleMapDlg

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        DialogResult = DialogResult.OK
    End Sub

    Private Sub BundleMapDlg_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        sStrip.Renderer = CommonMod.Render
    End Sub

End Class
