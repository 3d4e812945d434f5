<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GeckoPrint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GeckoPrint))
        Me.FXWeb = New Gecko.GeckoWebBrowser()
        Me.Toolbar = New System.Windows.Forms.ToolStrip()
        Me.PaddingLbl = New System.Windows.Forms.ToolStripLabel()
        Me.PageBtn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrevBtn = New System.Windows.Forms.ToolStripButton()
        Me.NextBtn = New System.Windows.Forms.ToolStripButton()
        Me.ProgBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.PageLbl = New System.Windows.Forms.ToolStripLabel()
        Me.PageTxt = New System.Windows.Forms.ToolStripTextBox()
        Me.MaxLbl = New System.Windows.Forms.ToolStripLabel()
        Me.PortraitBtn = New System.Windows.Forms.ToolStripButton()
        Me.LandscapeBtn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintBtn = New System.Windows.Forms.ToolStripButton()
        Me.Toolbar.SuspendLayout()
        Me.SuspendLayout()
        '
        'FXWeb
        '
        Me.FXWeb.ConsoleMessageEventReceivesConsoleLogCalls = True
        Me.FXWeb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FXWeb.FrameEventsPropagateToMainWindow = False
        Me.FXWeb.Location = New System.Drawing.Point(0, 27)
        Me.FXWeb.Name = "FXWeb"
        Me.FXWeb.Size = New System.Drawing.Size(800, 423)
        Me.FXWeb.TabIndex = 0
        Me.FXWeb.UseHttpActivityObserver = False
        Me.FXWeb.Visible = False
        '
        'Toolbar
        '
        Me.Toolbar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.Toolbar.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.Toolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PaddingLbl, Me.PageBtn, Me.ToolStripSeparator2, Me.PrevBtn, Me.NextBtn, Me.ProgBar, Me.PageLbl, Me.PageTxt, Me.MaxLbl, Me.PortraitBtn, Me.LandscapeBtn, Me.ToolStripSeparator1, Me.PrintBtn})
        Me.Toolbar.Location = New System.Drawing.Point(0, 0)
        Me.Toolbar.Name = "Toolbar"
        Me.Toolbar.Size = New System.Drawing.Size(800, 27)
        Me.Toolbar.TabIndex = 1
        Me.Toolbar.Text = "ToolStrip1"
        '
        'PaddingLbl
        '
        Me.PaddingLbl.AutoSize = False
        Me.PaddingLbl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.PaddingLbl.Name = "PaddingLbl"
        Me.PaddingLbl.Size = New System.Drawing.Size(0, 24)
        '
        'PageBtn
        '
        Me.PageBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PageBtn.Image = CType(resources.GetObject("PageBtn.Image"), System.Drawing.Image)
        Me.PageBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PageBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PageBtn.Name = "PageBtn"
        Me.PageBtn.Size = New System.Drawing.Size(24, 24)
        Me.PageBtn.Text = "Page Setup"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'PrevBtn
        '
        Me.PrevBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrevBtn.Image = CType(resources.GetObject("PrevBtn.Image"), System.Drawing.Image)
        Me.PrevBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PrevBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrevBtn.Name = "PrevBtn"
        Me.PrevBtn.Size = New System.Drawing.Size(24, 24)
        Me.PrevBtn.Text = "Previous"
        '
        'NextBtn
        '
        Me.NextBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NextBtn.Image = CType(resources.GetObject("NextBtn.Image"), System.Drawing.Image)
        Me.NextBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.NextBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NextBtn.Name = "NextBtn"
        Me.NextBtn.Size = New System.Drawing.Size(24, 24)
        Me.NextBtn.Text = "Next"
        '
        'ProgBar
        '
        Me.ProgBar.Name = "ProgBar"
        Me.ProgBar.Size = New System.Drawing.Size(100, 24)
        '
        'PageLbl
        '
        Me.PageLbl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.PageLbl.Image = CType(resources.GetObject("PageLbl.Image"), System.Drawing.Image)
        Me.PageLbl.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PageLbl.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.PageLbl.Name = "PageLbl"
        Me.PageLbl.Size = New System.Drawing.Size(34, 24)
        Me.PageLbl.Text = "Page"
        Me.PageLbl.Visible = False
        '
        'PageTxt
        '
        Me.PageTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PageTxt.Name = "PageTxt"
        Me.PageTxt.Size = New System.Drawing.Size(20, 27)
        Me.PageTxt.Text = "1"
        Me.PageTxt.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.PageTxt.Visible = False
        '
        'MaxLbl
        '
        Me.MaxLbl.Margin = New System.Windows.Forms.Padding(0, 1, 4, 2)
        Me.MaxLbl.Name = "MaxLbl"
        Me.MaxLbl.Size = New System.Drawing.Size(28, 24)
        Me.MaxLbl.Text = "of 0"
        Me.MaxLbl.Visible = False
        '
        'PortraitBtn
        '
        Me.PortraitBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PortraitBtn.Image = CType(resources.GetObject("PortraitBtn.Image"), System.Drawing.Image)
        Me.PortraitBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PortraitBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PortraitBtn.Name = "PortraitBtn"
        Me.PortraitBtn.Size = New System.Drawing.Size(24, 24)
        Me.PortraitBtn.Text = "Portrait"
        '
        'LandscapeBtn
        '
        Me.LandscapeBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.LandscapeBtn.Image = CType(resources.GetObject("LandscapeBtn.Image"), System.Drawing.Image)
        Me.LandscapeBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.LandscapeBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.LandscapeBtn.Name = "LandscapeBtn"
        Me.LandscapeBtn.Size = New System.Drawing.Size(24, 24)
        Me.LandscapeBtn.Text = "Landscape"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'PrintBtn
        '
        Me.PrintBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintBtn.Image = CType(resources.GetObject("PrintBtn.Image"), System.Drawing.Image)
        Me.PrintBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PrintBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintBtn.Name = "PrintBtn"
        Me.PrintBtn.Size = New System.Drawing.Size(24, 24)
        Me.PrintBtn.Text = "Print"
        '
        'GeckoPrint
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(118, Byte), Integer), CType(CType(118, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.FXWeb)
        Me.Controls.Add(Me.Toolbar)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MinimizeBox = False
        Me.Name = "GeckoPrint"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Print Preview"
        Me.Toolbar.ResumeLayout(False)
        Me.Toolbar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FXWeb As Gecko.GeckoWebBrowser
    Friend WithEvents Toolbar As System.Windows.Forms.ToolStrip
    Friend WithEvents PageLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents MaxLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents PageTxt As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents NextBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrevBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents PortraitBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents LandscapeBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ProgBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents PaddingLbl As ToolStripLabel
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents PrintBtn As ToolStripButton
    Friend WithEvents PageBtn As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
End Class
