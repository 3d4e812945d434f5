' Keeps this form's bounds under the DevTools Location setting as JSON. The constructor restores
' them when a value is stored, and closing or disposal saves them. When minimized or maximized,
' RestoreBounds is saved so the normal-state size persists.
Imports System.Windows.Forms
Imports CefSharp

Friend Class DevToolsFrm
    Private Sub DevToolsFrm_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        SaveFormPos()
    End Sub
    Private Sub DevToolsFrm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        SaveFormPos()
    End Sub

    Public Sub New()
        InitializeComponent()
        Dim loc = Registry("DevTools", "Location")
        If loc > "" Then Me.Bounds = FromJson(Of Rectangle)(loc)
    End Sub

    Public Sub SaveFormPos()
        If Me.WindowState = FormWindowState.Normal Then
            Registry("DevTools", "Location") = ToJson(Me.Bounds)
        Else
            Registry("DevTools", "Location") = ToJson(Me.RestoreBounds)
        End If
    End Sub

End Class
