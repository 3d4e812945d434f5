''' <summary>
''' Select returns OK, Cancel returns Cancel; deduct is at least 1.
''' </summary>
Public Class ItemMapDlg

End Class
