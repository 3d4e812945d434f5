' Hosts a DOMView supplied by the caller and lets the user hold navigation at break points.
' AddDOMView adds the view, ControlAdded captures it into WebView, and SourceChanged then mirrors
' its URL in the title. PauseNavigation runs a nested dispatcher loop on the shared Frame until
' ResumeNavigation clears Continue, which happens on Next, on unchecking Break, or on closing.
Imports DOMView2

Friend Class DomViewDlg
    Private WithEvents WebView As DOMView

#Region "User-defined public methods"
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public Sub AddDOMView(ByVal Web As DOMView)
        Controls.Add(Web)
        Web.BringToFront()
        MyBase.Show()
    End Sub
#End Region

#Region "Event handlers for controls"
    Private Sub BtnBreak_Click(sender As Object, e As EventArgs) Handles BtnBreak.Click
        If Not BtnBreak.Checked Then ResumeNavigation()
    End Sub

    Private Sub BtnNext_Click(sender As Object, e As EventArgs) Handles BtnNext.Click
        ResumeNavigation()
    End Sub

    Private Sub BtnReload_Click(sender As Object, e As EventArgs) Handles BtnReload.Click
        WebView.Reload()
    End Sub

#End Region

#Region "Events handlers"
    Private Sub DomViewDlg_ControlAdded(sender As Object, e As ControlEventArgs) Handles Me.ControlAdded
        If TypeOf e.Control Is DOMView Then WebView = CType(e.Control, DOMView)
    End Sub

    Private Sub DomViewDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Ending any nested loop first keeps a paused caller from staying blocked after the dialog
        ' closes.
        ResumeNavigation()
        Controls.Remove(WebView)
    End Sub

    Private Sub WebView_SourceChanged(Sender As DOMView, Url As String) Handles WebView.SourceChanged
        Text = Url
    End Sub

#End Region

#Region "User-defined internal methods"
    Friend Sub PauseNavigation()
        ' The loop starts only when the dialog is shown and Break is checked; messages keep
        ' pumping while the caller of PauseNavigation waits for it to end.
        If Visible And BtnBreak.Checked Then
            Frame.Continue = True
            System.Windows.Threading.Dispatcher.PushFrame(Frame)
        End If
    End Sub

    Friend Sub ResumeNavigation()
        Frame.Continue = False
    End Sub

    Private Frame As New System.Windows.Threading.DispatcherFrame
#End Region

End Class
