<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplScreen
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SplScreen))
        Me.pbSplash = New System.Windows.Forms.PictureBox()
        Me.lbSubscription = New System.Windows.Forms.Label()
        Me.pBar = New GarteFen.Extensions.SHProgress()
        Me.LbProgress = New System.Windows.Forms.Label()
        Me.lbVersion = New System.Windows.Forms.Label()
        Me.lbCopyright = New System.Windows.Forms.Label()
        CType(Me.pbSplash, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbSplash
        '
        Me.pbSplash.BackColor = System.Drawing.Color.Transparent
        Me.pbSplash.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pbSplash.Dock = System.Windows.Forms.DockStyle.Top
        Me.pbSplash.Image = CType(resources.GetObject("pbSplash.Image"), System.Drawing.Image)
        Me.pbSplash.Location = New System.Drawing.Point(2, 2)
        Me.pbSplash.Name = "pbSplash"
        Me.pbSplash.Size = New System.Drawing.Size(396, 100)
        Me.pbSplash.TabIndex = 16
        Me.pbSplash.TabStop = False
        '
        'lbSubscription
        '
        Me.lbSubscription.BackColor = System.Drawing.Color.Transparent
        Me.lbSubscription.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbSubscription.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbSubscription.Location = New System.Drawing.Point(2, 102)
        Me.lbSubscription.Name = "lbSubscription"
        Me.lbSubscription.Padding = New System.Windows.Forms.Padding(0, 0, 0, 8)
        Me.lbSubscription.Size = New System.Drawing.Size(396, 35)
        Me.lbSubscription.TabIndex = 17
        Me.lbSubscription.Text = "Checking registration..."
        Me.lbSubscription.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pBar
        '
        Me.pBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pBar.Location = New System.Drawing.Point(2, 137)
        Me.pBar.Maximum = 10
        Me.pBar.Name = "pBar"
        Me.pBar.Size = New System.Drawing.Size(396, 6)
        Me.pBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pBar.TabIndex = 18
        '
        'LbProgress
        '
        Me.LbProgress.AutoSize = True
        Me.LbProgress.BackColor = System.Drawing.Color.Transparent
        Me.LbProgress.Dock = System.Windows.Forms.DockStyle.Top
        Me.LbProgress.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LbProgress.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LbProgress.Location = New System.Drawing.Point(2, 143)
        Me.LbProgress.Margin = New System.Windows.Forms.Padding(0)
        Me.LbProgress.Name = "LbProgress"
        Me.LbProgress.Padding = New System.Windows.Forms.Padding(4)
        Me.LbProgress.Size = New System.Drawing.Size(128, 25)
        Me.LbProgress.TabIndex = 24
        Me.LbProgress.Text = "Loading program..."
        Me.LbProgress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbVersion
        '
        Me.lbVersion.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lbVersion.BackColor = System.Drawing.Color.Transparent
        Me.lbVersion.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbVersion.Location = New System.Drawing.Point(225, 179)
        Me.lbVersion.Margin = New System.Windows.Forms.Padding(8, 0, 4, 0)
        Me.lbVersion.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbVersion.Name = "lbVersion"
        Me.lbVersion.Size = New System.Drawing.Size(158, 17)
        Me.lbVersion.TabIndex = 23
        Me.lbVersion.Text = "Version"
        Me.lbVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbCopyright
        '
        Me.lbCopyright.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lbCopyright.AutoSize = True
        Me.lbCopyright.BackColor = System.Drawing.Color.Transparent
        Me.lbCopyright.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbCopyright.Location = New System.Drawing.Point(10, 179)
        Me.lbCopyright.Margin = New System.Windows.Forms.Padding(8, 0, 4, 0)
        Me.lbCopyright.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbCopyright.Name = "lbCopyright"
        Me.lbCopyright.Size = New System.Drawing.Size(195, 17)
        Me.lbCopyright.TabIndex = 22
        Me.lbCopyright.Text = "Copyright GarteFen Software 2017"
        Me.lbCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SplScreen
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(400, 218)
        Me.ControlBox = False
        Me.Controls.Add(Me.LbProgress)
        Me.Controls.Add(Me.lbVersion)
        Me.Controls.Add(Me.lbCopyright)
        Me.Controls.Add(Me.pBar)
        Me.Controls.Add(Me.lbSubscription)
        Me.Controls.Add(Me.pbSplash)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SplScreen"
        Me.Opacity = 0.0R
        Me.Padding = New System.Windows.Forms.Padding(2)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.pbSplash, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbSplash As System.Windows.Forms.PictureBox
    Friend WithEvents lbSubscription As System.Windows.Forms.Label
    Friend WithEvents pBar As GarteFen.Extensions.SHProgress
    Friend WithEvents LbProgress As System.Windows.Forms.Label
    Friend WithEvents lbVersion As System.Windows.Forms.Label
    Friend WithEvents lbCopyright As System.Windows.Forms.Label
End Class
