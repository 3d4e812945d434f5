''' <summary>
''' Select returns OK, Cancel returns Cancel; deduct is at least 1.
''' </summary>
Public Class ItemMapDlg

    Protected Overrides Sub SetBoundsCore(x As Integer, y As Integer, width As Integer, height As Integer, specified As BoundsSpecified)
        ' Under Mono an auto-sized form takes the size Windows gives it (HForm.AutoBounds).
        Dim Size As Size = HelpViewer.HForm.AutoBounds(Me, New Size(width, height), specified)
        MyBase.SetBoundsCore(x, y, Size.Width, Size.Height, specified)
    End Sub

End Class
