Imports System.Drawing.Drawing2D

Friend Class AuthDlg
    Friend Web As DOMView
    Private Path As GraphicsPath

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' Adds the drop-shadow class style so the system draws a shadow around the window.
            cp.ClassStyle += &H20000 'CS_DROPSHADOW = &H20000
            Return cp
        End Get
    End Property

    Private Sub AuthDlg_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Locals.InstanceAuto.DetachAuthDlg()
    End Sub

    Private Sub AuthDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Web must be assigned before the form loads, because its URL host is read here.
        LblHost.Text = Web.Url.Host
        ' Registration here pairs with DetachAuthDlg on close, so Locals.InstanceAuto holds the
        ' dialog only while it is open.
        Locals.InstanceAuto.AttachAuthDlg(Me)

    End Sub

    Private Sub Me_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' The dialog stays above other windows only while it is active.
        TopMost = True
    End Sub

    Private Sub Me_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        TopMost = False
    End Sub

    Private Sub Me_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        e.Graphics.DrawPath(Pens.Gainsboro, Path)
    End Sub

    Sub New()
        InitializeComponent()
        ' Path and Region come from the size at construction, so the drawn outline and clipping
        ' match only that size.
        Path = Locals.BorderPath(Size)
        Region = Locals.BorderRegion(Size)
    End Sub

    Private Sub Txt_BackColorChanged(sender As Object, e As EventArgs) Handles TxtUser.BackColorChanged, TxtPass.BackColorChanged
        ' Copies each text box's new back color onto its parent control, so the surrounding
        ' container changes color along with the box.
        sender.Parent.BackColor = sender.BackColor
    End Sub
End Class
