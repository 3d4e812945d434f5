''' <summary>
''' Declares the dialog class without adding any fields, methods or event handlers.
''' </summary>
Public Class EditMarkerDlg

End Class
