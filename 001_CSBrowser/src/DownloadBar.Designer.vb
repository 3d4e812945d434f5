Partial Class DownloadBar
    Inherits ToolStrip

    Private components As System.ComponentModel.IContainer

    'Control overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DownloadBar))
        Me.Images = New System.Windows.Forms.ImageList(Me.components)
        Me.BtnClose = New System.Windows.Forms.ToolStripButton()
        Me.SuspendLayout()
        '
        'Images
        '
        Me.Images.ImageStream = CType(resources.GetObject("Images.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Images.TransparentColor = System.Drawing.Color.Transparent
        Me.Images.Images.SetKeyName(0, "005.png")
        Me.Images.Images.SetKeyName(1, "010.png")
        Me.Images.Images.SetKeyName(2, "015.png")
        Me.Images.Images.SetKeyName(3, "020.png")
        Me.Images.Images.SetKeyName(4, "025.png")
        Me.Images.Images.SetKeyName(5, "030.png")
        Me.Images.Images.SetKeyName(6, "035.png")
        Me.Images.Images.SetKeyName(7, "040.png")
        Me.Images.Images.SetKeyName(8, "045.png")
        Me.Images.Images.SetKeyName(9, "050.png")
        Me.Images.Images.SetKeyName(10, "055.png")
        Me.Images.Images.SetKeyName(11, "060.png")
        Me.Images.Images.SetKeyName(12, "065.png")
        Me.Images.Images.SetKeyName(13, "070.png")
        Me.Images.Images.SetKeyName(14, "075.png")
        Me.Images.Images.SetKeyName(15, "080.png")
        Me.Images.Images.SetKeyName(16, "085.png")
        Me.Images.Images.SetKeyName(17, "090.png")
        Me.Images.Images.SetKeyName(18, "095.png")
        Me.Images.Images.SetKeyName(19, "100.png")
        '
        'BtnClose
        '
        Me.BtnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnClose.Image = CType(resources.GetObject("BtnClose.Image"), System.Drawing.Image)
        Me.BtnClose.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(23, 0)
        '
        'DownloadBar
        '
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.CanOverflow = False
        Me.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ImageList = Me.Images
        Me.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnClose})
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.Size = New System.Drawing.Size(100, 44)
        Me.Text = "Download"
        Me.Visible = False
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Images As ImageList
    Friend WithEvents BtnClose As ToolStripButton
End Class
