''' <summary>
''' Returns OK or Cancel to the caller through DialogResult, and enables Save only while a list item
''' is selected.
''' </summary>
Friend Class UsageNamesDlg

   Private Sub BtnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSave.Click

      ' On a form shown with ShowDialog, setting DialogResult closes it.
      DialogResult = Windows.Forms.DialogResult.OK

   End Sub

   Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click

      DialogResult = Windows.Forms.DialogResult.Cancel

   End Sub

   Private Sub LstNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstNames.SelectedIndexChanged

      ' SelectedIndex is -1 with no selection, which disables Save.
      BtnSave.Enabled = LstNames.SelectedIndex >= 0

   End Sub

   Private Sub UsageNamesDlg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

      sStrip.Renderer = Render

   End Sub
End Class
