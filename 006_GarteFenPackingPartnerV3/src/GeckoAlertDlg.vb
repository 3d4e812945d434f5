''' <summary>
''' Once the alert is shown, sizes the window to fit the flow panel plus a 16-pixel margin, adding
''' the border and title sizes taken from the gap between the window and its client area.
''' </summary>
Friend Class GeckoAlertDlg
    Private Sub GeckoAlertDlg_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        AutoSize = False
        Height = FlowPanel.Top + FlowPanel.Height + Height - ClientRectangle.Height + 16
        Width = FlowPanel.Left + FlowPanel.Width + Width - ClientRectangle.Width + 16
    End Sub
End Class
