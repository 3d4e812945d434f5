<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AccountFrm
    Inherits TabForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AccountFrm))
        Me.cmDash = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmScript = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmHtml = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmView = New System.Windows.Forms.ToolStripMenuItem()
        Me.tStrip = New ToolStripEx()
        Me.BtnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.BGDash = New System.ComponentModel.BackgroundWorker()
        Me.BGUser = New System.ComponentModel.BackgroundWorker()
        Me.WebView = New DOMView2.DOMView()
        Me.TSMenu = New ViewStrip()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnDashboard = New System.Windows.Forms.ToolStripButton()
        Me.mnAccount = New System.Windows.Forms.ToolStripButton()
        Me.tsView = New ToolStripEx()
        Me.lblView = New System.Windows.Forms.ToolStripLabel()
        Me.cmDash.SuspendLayout()
        Me.tStrip.SuspendLayout()
        Me.TSMenu.SuspendLayout()
        Me.tsView.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmDash
        '
        Me.cmDash.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmScript, Me.cmHtml, Me.ToolStripSeparator1, Me.cmView})
        Me.cmDash.Name = "cmDash"
        Me.cmDash.Size = New System.Drawing.Size(170, 88)
        '
        'cmScript
        '
        Me.cmScript.Image = CType(resources.GetObject("cmScript.Image"), System.Drawing.Image)
        Me.cmScript.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmScript.Name = "cmScript"
        Me.cmScript.ShowShortcutKeys = False
        Me.cmScript.Size = New System.Drawing.Size(169, 26)
        Me.cmScript.Text = "Open Script Editor"
        '
        'cmHtml
        '
        Me.cmHtml.Image = CType(resources.GetObject("cmHtml.Image"), System.Drawing.Image)
        Me.cmHtml.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmHtml.Name = "cmHtml"
        Me.cmHtml.ShowShortcutKeys = False
        Me.cmHtml.Size = New System.Drawing.Size(169, 26)
        Me.cmHtml.Text = "Open HTML Editor"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(166, 6)
        '
        'cmView
        '
        Me.cmView.Image = CType(resources.GetObject("cmView.Image"), System.Drawing.Image)
        Me.cmView.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmView.Name = "cmView"
        Me.cmView.ShowShortcutKeys = False
        Me.cmView.Size = New System.Drawing.Size(169, 26)
        Me.cmView.Text = "Inspect Page"
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.CanOverflow = False
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnRefresh})
        Me.tStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.tStrip.Size = New System.Drawing.Size(900, 47)
        Me.tStrip.Stretch = True
        Me.tStrip.TabIndex = 39
        Me.tStrip.Text = "Main"
        '
        'BtnRefresh
        '
        Me.BtnRefresh.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnRefresh.Image = CType(resources.GetObject("BtnRefresh.Image"), System.Drawing.Image)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Size = New System.Drawing.Size(50, 44)
        Me.BtnRefresh.Text = "Refresh"
        Me.BtnRefresh.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        Me.BtnRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BGDash
        '
        '
        'BGUser
        '
        Me.BGUser.WorkerReportsProgress = True
        Me.BGUser.WorkerSupportsCancellation = True
        '
        'WebView
        '
        Me.WebView.AllowFetch = True
        Me.WebView.AllowFonts = True
        Me.WebView.AllowImages = True
        Me.WebView.AllowMedia = True
        Me.WebView.AllowScript = True
        Me.WebView.AllowStyles = True
        Me.WebView.AreDevToolsEnabled = False
        Me.WebView.AutoFillEditText = ""
        Me.WebView.AutoFillEnabled = False
        Me.WebView.BackColor = System.Drawing.Color.White
        Me.WebView.ContextMenuStrip = Me.cmDash
        Me.WebView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebView.IsGeneralAutofillEnabled = False
        Me.WebView.IsMuted = False
        Me.WebView.IsPasswordAutosaveEnabled = False
        Me.WebView.IsStatusBarEnabled = False
        Me.WebView.Location = New System.Drawing.Point(160, 82)
        Me.WebView.Name = "WebView"
        Me.WebView.ScriptDialogsEnabled = True
        Me.WebView.SearchUrl = "https://google.co.uk/search?q={0}"
        Me.WebView.Size = New System.Drawing.Size(740, 518)
        Me.WebView.TabIndex = 40
        Me.WebView.Text = "WebView1"
        Me.WebView.UserAgent = ""
        Me.WebView.ZoomFactor = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'TSMenu
        '
        Me.TSMenu.AutoSize = False
        Me.TSMenu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TSMenu.CanOverflow = False
        Me.TSMenu.CheckedItem = Nothing
        Me.TSMenu.Dock = System.Windows.Forms.DockStyle.Left
        Me.TSMenu.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSMenu.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TSMenu.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TSMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.TSMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator3, Me.mnDashboard, Me.mnAccount})
        Me.TSMenu.Location = New System.Drawing.Point(0, 82)
        Me.TSMenu.Name = "TSMenu"
        Me.TSMenu.Padding = New System.Windows.Forms.Padding(2, 0, 2, 2)
        Me.TSMenu.Size = New System.Drawing.Size(160, 518)
        Me.TSMenu.TabIndex = 43
        Me.TSMenu.Text = "View"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Padding = New System.Windows.Forms.Padding(1)
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(153, 6)
        Me.ToolStripSeparator3.Tag = ""
        '
        'mnDashboard
        '
        Me.mnDashboard.AutoToolTip = False
        Me.mnDashboard.BackColor = System.Drawing.Color.White
        Me.mnDashboard.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnDashboard.Image = CType(resources.GetObject("mnDashboard.Image"), System.Drawing.Image)
        Me.mnDashboard.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.mnDashboard.Name = "mnDashboard"
        Me.mnDashboard.Padding = New System.Windows.Forms.Padding(1)
        Me.mnDashboard.Size = New System.Drawing.Size(153, 42)
        Me.mnDashboard.Tag = ""
        Me.mnDashboard.Text = "Dashboard"
        Me.mnDashboard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.mnDashboard.ToolTipText = "Dashboard"
        '
        'mnAccount
        '
        Me.mnAccount.AutoToolTip = False
        Me.mnAccount.BackColor = System.Drawing.Color.White
        Me.mnAccount.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnAccount.Image = CType(resources.GetObject("mnAccount.Image"), System.Drawing.Image)
        Me.mnAccount.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.mnAccount.Name = "mnAccount"
        Me.mnAccount.Padding = New System.Windows.Forms.Padding(1)
        Me.mnAccount.Size = New System.Drawing.Size(153, 42)
        Me.mnAccount.Tag = ""
        Me.mnAccount.Text = "Subscription"
        Me.mnAccount.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.mnAccount.ToolTipText = "Subscription"
        '
        'tsView
        '
        Me.tsView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsView.CanOverflow = False
        Me.tsView.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsView.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsView.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblView})
        Me.tsView.Location = New System.Drawing.Point(0, 47)
        Me.tsView.Name = "tsView"
        Me.tsView.Padding = New System.Windows.Forms.Padding(10, 2, 32, 2)
        Me.tsView.Size = New System.Drawing.Size(900, 35)
        Me.tsView.TabIndex = 42
        Me.tsView.Text = "Info"
        '
        'lblView
        '
        Me.lblView.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblView.Image = CType(resources.GetObject("lblView.Image"), System.Drawing.Image)
        Me.lblView.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblView.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.lblView.Name = "lblView"
        Me.lblView.Padding = New System.Windows.Forms.Padding(2)
        Me.lblView.Size = New System.Drawing.Size(60, 28)
        Me.lblView.Text = "View"
        Me.lblView.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AccountFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.ControlBox = False
        Me.Controls.Add(Me.WebView)
        Me.Controls.Add(Me.TSMenu)
        Me.Controls.Add(Me.tsView)
        Me.Controls.Add(Me.tStrip)
        Me.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpTopic = "Program_Tabs.Account_Tab.html"
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AccountFrm"
        Me.ShowInTaskbar = False
        Me.Tag = ""
        Me.Text = "Account (Alt+A)"
        Me.cmDash.ResumeLayout(False)
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.TSMenu.ResumeLayout(False)
        Me.TSMenu.PerformLayout()
        Me.tsView.ResumeLayout(False)
        Me.tsView.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnRefresh As ToolStripButton
    Friend WithEvents BGDash As System.ComponentModel.BackgroundWorker
    Friend WithEvents BGUser As System.ComponentModel.BackgroundWorker
    Friend WithEvents cmDash As ContextMenuStrip
    Friend WithEvents cmScript As ToolStripMenuItem
    Friend WithEvents cmHtml As ToolStripMenuItem
    Friend WithEvents cmView As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents WebView As DOMView2.DOMView
    Friend WithEvents TSMenu As ViewStrip
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents mnDashboard As ToolStripButton
    Friend WithEvents mnAccount As ToolStripButton
    Friend WithEvents lblView As ToolStripLabel
    Public WithEvents tStrip As ToolStripEx
    Public WithEvents tsView As ToolStripEx
End Class
