Imports System.Windows.Forms
Imports GarteFen.Resources
Imports System.Drawing

Friend Class SplScreen

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ClassStyle = cp.ClassStyle + CS_DROPSHADOW ' Add drop shadow
            Return cp
        End Get
    End Property

    Public WriteOnly Property Progress As String
        Set(value As String)
            Me.LbProgress.Text = value
            ' Refresh repaints the label synchronously, so new text appears even while the calling
            ' thread is busy and no paint messages are being processed.
            Me.LbProgress.Refresh()
        End Set
    End Property

    Private Sub SplashScreen_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Set form corners round
        Me.Region = Visual.RoundRgn(0, 0, Me.Width, Me.Height)

        If Not Me.DesignMode Then
            ' Set up the dialog text at runtime according to the application's assembly information.  

            ' Version
            Me.lbVersion.Text = String.Format("Version: {0}", My.Application.Info.Version.ToString)

            ' Copyright info
            Me.lbCopyright.Text = My.Application.Info.Copyright

        Else
            Me.Close()
        End If

    End Sub

    Private Sub SplScreen_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.Opacity = 0.95
    End Sub

End Class
