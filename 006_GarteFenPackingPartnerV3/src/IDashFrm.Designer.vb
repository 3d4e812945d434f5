<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IDashFrm
    Inherits HForm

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IDashFrm))
        Me.cmDash = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmScript = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmHtml = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmView = New System.Windows.Forms.ToolStripMenuItem()
        Me.tStrip = New System.Windows.Forms.ToolStrip()
        Me.BtnChart = New System.Windows.Forms.ToolStripButton()
        Me.BtnAccount = New System.Windows.Forms.ToolStripButton()
        Me.BtnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.BGDash = New System.ComponentModel.BackgroundWorker()
        Me.BGUser = New System.ComponentModel.BackgroundWorker()
        Me.CefView = New CSBrowser.DOMView()
        Me.cmDash.SuspendLayout()
        Me.tStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmDash
        '
        Me.cmDash.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmScript, Me.cmHtml, Me.ToolStripSeparator1, Me.cmView})
        Me.cmDash.Name = "cmDash"
        Me.cmDash.Size = New System.Drawing.Size(171, 88)
        '
        'cmScript
        '
        Me.cmScript.Image = CType(resources.GetObject("cmScript.Image"), System.Drawing.Image)
        Me.cmScript.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmScript.Name = "cmScript"
        Me.cmScript.ShowShortcutKeys = False
        Me.cmScript.Size = New System.Drawing.Size(170, 26)
        Me.cmScript.Text = "Open Script Editor"
        '
        'cmHtml
        '
        Me.cmHtml.Image = CType(resources.GetObject("cmHtml.Image"), System.Drawing.Image)
        Me.cmHtml.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmHtml.Name = "cmHtml"
        Me.cmHtml.ShowShortcutKeys = False
        Me.cmHtml.Size = New System.Drawing.Size(170, 26)
        Me.cmHtml.Text = "Open HTML Editor"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(167, 6)
        '
        'cmView
        '
        Me.cmView.Image = CType(resources.GetObject("cmView.Image"), System.Drawing.Image)
        Me.cmView.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmView.Name = "cmView"
        Me.cmView.ShowShortcutKeys = False
        Me.cmView.Size = New System.Drawing.Size(170, 26)
        Me.cmView.Text = "Inspect Page"
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.CanOverflow = False
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnChart, Me.BtnAccount, Me.BtnRefresh})
        Me.tStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.tStrip.Size = New System.Drawing.Size(800, 47)
        Me.tStrip.TabIndex = 39
        Me.tStrip.Text = "Tabs"
        '
        'BtnChart
        '
        Me.BtnChart.BackColor = System.Drawing.Color.Gainsboro
        Me.BtnChart.Checked = True
        Me.BtnChart.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BtnChart.Image = CType(resources.GetObject("BtnChart.Image"), System.Drawing.Image)
        Me.BtnChart.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnChart.Margin = New System.Windows.Forms.Padding(0, 8, -1, -1)
        Me.BtnChart.Name = "BtnChart"
        Me.BtnChart.Padding = New System.Windows.Forms.Padding(4, 1, 23, 1)
        Me.BtnChart.Size = New System.Drawing.Size(120, 40)
        Me.BtnChart.Text = "Dashboard"
        '
        'BtnAccount
        '
        Me.BtnAccount.BackColor = System.Drawing.Color.Gainsboro
        Me.BtnAccount.Image = CType(resources.GetObject("BtnAccount.Image"), System.Drawing.Image)
        Me.BtnAccount.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnAccount.Margin = New System.Windows.Forms.Padding(0, 8, -1, -1)
        Me.BtnAccount.Name = "BtnAccount"
        Me.BtnAccount.Padding = New System.Windows.Forms.Padding(4, 1, 9, 1)
        Me.BtnAccount.Size = New System.Drawing.Size(120, 40)
        Me.BtnAccount.Text = "Subscriptions"
        '
        'BtnRefresh
        '
        Me.BtnRefresh.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnRefresh.Image = CType(resources.GetObject("BtnRefresh.Image"), System.Drawing.Image)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Size = New System.Drawing.Size(51, 44)
        Me.BtnRefresh.Text = "Refresh"
        Me.BtnRefresh.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        Me.BtnRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BGUser
        '
        Me.BGUser.WorkerReportsProgress = True
        '
        'CefView
        '
        Me.CefView.AddClickListener = True
        Me.CefView.AddDblClickListener = False
        Me.CefView.AddMouseDownListener = False
        Me.CefView.AddMouseUpListener = False
        Me.CefView.AutoFillEnabled = False
        Me.CefView.BackColor = System.Drawing.Color.White
        Me.CefView.ContentStatus = CSBrowser.Enums.PageContentStatus.Ready
        Me.CefView.ContextMenuStrip = Me.cmDash
        Me.CefView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CefView.DownloadBar = Nothing
        Me.CefView.FramesEnabled = True
        Me.CefView.ImagesEnabled = True
        Me.CefView.Location = New System.Drawing.Point(0, 47)
        Me.CefView.Name = "CefView"
        Me.CefView.NewTabUrl = "https://google.co.uk"
        Me.CefView.ScriptEnabled = True
        Me.CefView.SearchUrl = "https://google.co.uk/search?q={0}"
        Me.CefView.Size = New System.Drawing.Size(800, 403)
        Me.CefView.TabIndex = 40
        Me.CefView.Text = "CefView1"
        '
        'IDashFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.ControlBox = False
        Me.Controls.Add(Me.CefView)
        Me.Controls.Add(Me.tStrip)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpTopic = "Guides/dashboardpro.html"
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "IDashFrm"
        Me.ShowInTaskbar = False
        Me.Text = "Account"
        Me.cmDash.ResumeLayout(False)
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents BGDash As System.ComponentModel.BackgroundWorker
    Friend WithEvents BtnAccount As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnChart As System.Windows.Forms.ToolStripButton
    Friend WithEvents BGUser As System.ComponentModel.BackgroundWorker
    Friend WithEvents cmDash As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmScript As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmHtml As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents tStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents CefView As CSBrowser.DOMView
End Class
