<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImageDlg
    Inherits HelpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImageDlg))
        Me.SStrip = New StatusStripEx
        Me.BtnPrev = New System.Windows.Forms.ToolStripStatusLabel
        Me.BtnNext = New System.Windows.Forms.ToolStripStatusLabel
        Me.LblCount = New System.Windows.Forms.ToolStripStatusLabel
        Me.Img = New System.Windows.Forms.PictureBox
        Me.SStrip.SuspendLayout()
        CType(Me.Img, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SStrip
        '
        Me.SStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnPrev, Me.BtnNext, Me.LblCount})
        Me.SStrip.Location = New System.Drawing.Point(0, 439)
        Me.SStrip.Name = "SStrip"
        Me.SStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.SStrip.Size = New System.Drawing.Size(484, 22)
        Me.SStrip.TabIndex = 0
        Me.SStrip.Text = "StatusStrip1"
        '
        'BtnPrev
        '
        Me.BtnPrev.Enabled = False
        Me.BtnPrev.Image = CType(resources.GetObject("BtnPrev.Image"), System.Drawing.Image)
        Me.BtnPrev.Name = "BtnPrev"
        Me.BtnPrev.Size = New System.Drawing.Size(16, 17)
        '
        'BtnNext
        '
        Me.BtnNext.Enabled = False
        Me.BtnNext.Image = CType(resources.GetObject("BtnNext.Image"), System.Drawing.Image)
        Me.BtnNext.Name = "BtnNext"
        Me.BtnNext.Size = New System.Drawing.Size(16, 17)
        '
        'LblCount
        '
        Me.LblCount.Name = "LblCount"
        Me.LblCount.Size = New System.Drawing.Size(37, 17)
        Me.LblCount.Text = "1 of 1"
        '
        'Img
        '
        Me.Img.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Img.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Img.Location = New System.Drawing.Point(0, 0)
        Me.Img.Name = "Img"
        Me.Img.Size = New System.Drawing.Size(484, 439)
        Me.Img.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Img.TabIndex = 1
        Me.Img.TabStop = False
        '
        'ImageDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(484, 461)
        Me.Controls.Add(Me.Img)
        Me.Controls.Add(Me.SStrip)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ImageDlg"
        Me.Opacity = 0.9
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Image"
        Me.SStrip.ResumeLayout(False)
        Me.SStrip.PerformLayout()
        CType(Me.Img, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents Img As System.Windows.Forms.PictureBox
    Friend WithEvents BtnPrev As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnNext As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblCount As System.Windows.Forms.ToolStripStatusLabel
End Class
