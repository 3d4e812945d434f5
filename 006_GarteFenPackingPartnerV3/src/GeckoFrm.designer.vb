Imports System.ComponentModel
Imports GarteFen.Extensions
Imports CSBrowser
Imports CSBrowser.Enums
Imports Gecko


Partial Class GeckoFrm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GeckoFrm))
        Me.EditMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CutMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.tStrip = New System.Windows.Forms.ToolStrip()
        Me.BackBtn = New System.Windows.Forms.ToolStripButton()
        Me.ForwardBtn = New System.Windows.Forms.ToolStripButton()
        Me.MoreBtn = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ZoomMnu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintPageMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewSourceMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewFrameMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnKeys = New System.Windows.Forms.ToolStripDropDownButton()
        Me.MenDevTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.sStrip = New System.Windows.Forms.StatusStrip()
        Me.StatusLbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ContMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OpenUrlMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenTabMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenDefMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.spOpen = New System.Windows.Forms.ToolStripSeparator()
        Me.BackMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ForwardMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectPageMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyPageMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyUrlMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnSplitCopy = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectSalesMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnTickUncollected = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnTickCancelled = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnTickFailed = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnTickQueued = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnTickCollected = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnTickPrinted = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnTickShipped = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnTickUpdated = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnPrime = New System.Windows.Forms.ToolStripMenuItem()
        Me.QueueSalesMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollectSalesMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.DespatchSalesMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.UploadInvoiceMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnSplitSales = New System.Windows.Forms.ToolStripSeparator()
        Me.DirectMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmDirectPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmDirectEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoFillBar = New System.Windows.Forms.ToolStrip()
        Me.SaveAutoLbl = New System.Windows.Forms.ToolStripLabel()
        Me.AutoSaveYes = New System.Windows.Forms.ToolStripButton()
        Me.AutoSaveNo = New System.Windows.Forms.ToolStripButton()
        Me.StatusTmr = New System.Windows.Forms.Timer(Me.components)
        Me.AutoLoginBar = New System.Windows.Forms.ToolStrip()
        Me.LoginLbl = New System.Windows.Forms.ToolStripLabel()
        Me.LoginBox = New System.Windows.Forms.ToolStripComboBox()
        Me.LoginBtn = New System.Windows.Forms.ToolStripButton()
        Me.CancelBtn = New System.Windows.Forms.ToolStripButton()
        Me.AutoFailBar = New System.Windows.Forms.ToolStrip()
        Me.FailedLbl = New System.Windows.Forms.ToolStripLabel()
        Me.DisableBtn = New System.Windows.Forms.ToolStripButton()
        Me.AmendBtn = New System.Windows.Forms.ToolStripButton()
        Me.IgnoreBtn = New System.Windows.Forms.ToolStripButton()
        Me.NetImage = New System.Windows.Forms.ImageList(Me.components)
        Me.DevPanel = New System.Windows.Forms.SplitContainer()
        Me.UrlTxt = New GarteFen.Extensions.IconTextBox()
        Me.FXWeb = New GarteFen.PackingPartnerV3.FXBrowser()
        Me.FindBar = New System.Windows.Forms.ToolStrip()
        Me.FindBox = New GarteFen.Extensions.TSTextBox(Me.components)
        Me.MatchBtn = New System.Windows.Forms.ToolStripButton()
        Me.FindPrevBtn = New System.Windows.Forms.ToolStripButton()
        Me.FindNextBtn = New System.Windows.Forms.ToolStripButton()
        Me.FindCountLbl = New System.Windows.Forms.ToolStripLabel()
        Me.FindCloseBtn = New System.Windows.Forms.ToolStripButton()
        Me.DevTabs = New FlatTabControl.FlatTabControl()
        Me.DOMTab = New System.Windows.Forms.TabPage()
        Me.CodeView = New GarteFen.Extensions.SHEditor()
        Me.DevBar = New System.Windows.Forms.ToolStrip()
        Me.CodeFindBox = New GarteFen.Extensions.TSTextBox(Me.components)
        Me.FormatBtn = New System.Windows.Forms.ToolStripButton()
        Me.WrapBtn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditBtn = New System.Windows.Forms.ToolStripButton()
        Me.UpdateBtn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.HoverBtn = New System.Windows.Forms.ToolStripButton()
        Me.ParentBtn = New System.Windows.Forms.ToolStripButton()
        Me.ChildBtn = New System.Windows.Forms.ToolStripButton()
        Me.PrevBtn = New System.Windows.Forms.ToolStripButton()
        Me.NextBtn = New System.Windows.Forms.ToolStripButton()
        Me.XPathBtn = New System.Windows.Forms.ToolStripButton()
        Me.CrumbStart = New System.Windows.Forms.ToolStripSeparator()
        Me.DevCloseBtn = New System.Windows.Forms.ToolStripButton()
        Me.CSSBtn = New System.Windows.Forms.ToolStripButton()
        Me.DevTxtPnl = New System.Windows.Forms.Panel()
        Me.EvalTxt = New System.Windows.Forms.TextBox()
        Me.ModeBtn = New System.Windows.Forms.Button()
        Me.NetTab = New System.Windows.Forms.TabPage()
        Me.HttpTree = New GarteFen.PackingPartnerV3.ObjectTree()
        Me.NetBar = New System.Windows.Forms.ToolStrip()
        Me.txNetFind = New GarteFen.Extensions.TSTextBox(Me.components)
        Me.NetCloseBtn = New System.Windows.Forms.ToolStripButton()
        Me.NetAllBtn = New System.Windows.Forms.ToolStripButton()
        Me.NetCSSBtn = New System.Windows.Forms.ToolStripButton()
        Me.NetJSBtn = New System.Windows.Forms.ToolStripButton()
        Me.NetHTMLBtn = New System.Windows.Forms.ToolStripButton()
        Me.NetAjaxBtn = New System.Windows.Forms.ToolStripButton()
        Me.NetworkBtn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.NetOnBtn = New System.Windows.Forms.ToolStripButton()
        Me.btLogClear = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReloadBtn = New System.Windows.Forms.ToolStripButton()
        Me.CSWeb = New CSBrowser.DOMView()
        Me.EditMenu.SuspendLayout()
        Me.tStrip.SuspendLayout()
        Me.sStrip.SuspendLayout()
        Me.ContMenu.SuspendLayout()
        Me.AutoFillBar.SuspendLayout()
        Me.AutoLoginBar.SuspendLayout()
        Me.AutoFailBar.SuspendLayout()
        CType(Me.DevPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DevPanel.Panel1.SuspendLayout()
        Me.DevPanel.Panel2.SuspendLayout()
        Me.DevPanel.SuspendLayout()
        Me.FindBar.SuspendLayout()
        Me.DevTabs.SuspendLayout()
        Me.DOMTab.SuspendLayout()
        Me.DevBar.SuspendLayout()
        Me.DevTxtPnl.SuspendLayout()
        Me.NetTab.SuspendLayout()
        Me.NetBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'EditMenu
        '
        Me.EditMenu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.EditMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CutMenu, Me.CopyMenu, Me.PasteMenu, Me.ToolStripSeparator2, Me.SelectAllMenu})
        Me.EditMenu.Name = "EditMenu"
        Me.EditMenu.Size = New System.Drawing.Size(129, 114)
        '
        'CutMenu
        '
        Me.CutMenu.Image = My.Resources.Resources.cut
        Me.CutMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CutMenu.Name = "CutMenu"
        Me.CutMenu.Size = New System.Drawing.Size(128, 26)
        Me.CutMenu.Text = "Cut"
        '
        'CopyMenu
        '
        Me.CopyMenu.Image = My.Resources.Resources.copy
        Me.CopyMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CopyMenu.Name = "CopyMenu"
        Me.CopyMenu.Size = New System.Drawing.Size(128, 26)
        Me.CopyMenu.Text = "Copy"
        '
        'PasteMenu
        '
        Me.PasteMenu.Image = My.Resources.Resources.paste
        Me.PasteMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PasteMenu.Name = "PasteMenu"
        Me.PasteMenu.Size = New System.Drawing.Size(128, 26)
        Me.PasteMenu.Text = "Paste"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(125, 6)
        '
        'SelectAllMenu
        '
        Me.SelectAllMenu.Image = CType(resources.GetObject("SelectAllMenu.Image"), System.Drawing.Image)
        Me.SelectAllMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SelectAllMenu.Name = "SelectAllMenu"
        Me.SelectAllMenu.Size = New System.Drawing.Size(128, 26)
        Me.SelectAllMenu.Text = "Select All"
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BackBtn, Me.ForwardBtn, Me.MoreBtn, Me.BtnKeys})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(0)
        Me.tStrip.Size = New System.Drawing.Size(784, 31)
        Me.tStrip.TabIndex = 2
        '
        'BackBtn
        '
        Me.BackBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BackBtn.Enabled = False
        Me.BackBtn.Image = CType(resources.GetObject("BackBtn.Image"), System.Drawing.Image)
        Me.BackBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BackBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BackBtn.Margin = New System.Windows.Forms.Padding(0, 1, -2, 2)
        Me.BackBtn.Name = "BackBtn"
        Me.BackBtn.Padding = New System.Windows.Forms.Padding(2)
        Me.BackBtn.Size = New System.Drawing.Size(28, 28)
        Me.BackBtn.Text = "Back"
        '
        'ForwardBtn
        '
        Me.ForwardBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ForwardBtn.Enabled = False
        Me.ForwardBtn.Image = CType(resources.GetObject("ForwardBtn.Image"), System.Drawing.Image)
        Me.ForwardBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ForwardBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ForwardBtn.Margin = New System.Windows.Forms.Padding(-10, 1, 4, 2)
        Me.ForwardBtn.Name = "ForwardBtn"
        Me.ForwardBtn.Padding = New System.Windows.Forms.Padding(2)
        Me.ForwardBtn.Size = New System.Drawing.Size(28, 28)
        Me.ForwardBtn.Text = "Forward"
        '
        'MoreBtn
        '
        Me.MoreBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MoreBtn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZoomMnu, Me.ToolStripSeparator1, Me.PrintPageMenu, Me.ViewSourceMenu, Me.ViewFrameMenu})
        Me.MoreBtn.Enabled = False
        Me.MoreBtn.Image = CType(resources.GetObject("MoreBtn.Image"), System.Drawing.Image)
        Me.MoreBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MoreBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MoreBtn.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.MoreBtn.Name = "MoreBtn"
        Me.MoreBtn.Padding = New System.Windows.Forms.Padding(2)
        Me.MoreBtn.Size = New System.Drawing.Size(37, 28)
        Me.MoreBtn.Text = "Help"
        '
        'ZoomMnu
        '
        Me.ZoomMnu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5})
        Me.ZoomMnu.Image = CType(resources.GetObject("ZoomMnu.Image"), System.Drawing.Image)
        Me.ZoomMnu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ZoomMnu.Name = "ZoomMnu"
        Me.ZoomMnu.Size = New System.Drawing.Size(151, 26)
        Me.ZoomMnu.Text = "Zoom"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(104, 22)
        Me.ToolStripMenuItem1.Text = "75%"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(104, 22)
        Me.ToolStripMenuItem2.Text = "100%"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(104, 22)
        Me.ToolStripMenuItem3.Text = "125%"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(104, 22)
        Me.ToolStripMenuItem4.Text = "150%"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(104, 22)
        Me.ToolStripMenuItem5.Text = "200%"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(148, 6)
        '
        'PrintPageMenu
        '
        Me.PrintPageMenu.Image = My.Resources.Resources.print
        Me.PrintPageMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PrintPageMenu.Name = "PrintPageMenu"
        Me.PrintPageMenu.Size = New System.Drawing.Size(151, 26)
        Me.PrintPageMenu.Text = "Print Page"
        '
        'ViewSourceMenu
        '
        Me.ViewSourceMenu.Image = CType(resources.GetObject("ViewSourceMenu.Image"), System.Drawing.Image)
        Me.ViewSourceMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ViewSourceMenu.Name = "ViewSourceMenu"
        Me.ViewSourceMenu.Size = New System.Drawing.Size(151, 26)
        Me.ViewSourceMenu.Text = "Page Source"
        '
        'ViewFrameMenu
        '
        Me.ViewFrameMenu.Image = CType(resources.GetObject("ViewFrameMenu.Image"), System.Drawing.Image)
        Me.ViewFrameMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ViewFrameMenu.Name = "ViewFrameMenu"
        Me.ViewFrameMenu.Size = New System.Drawing.Size(151, 26)
        Me.ViewFrameMenu.Text = "Frame Source"
        Me.ViewFrameMenu.Visible = False
        '
        'BtnKeys
        '
        Me.BtnKeys.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnKeys.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenDevTools})
        Me.BtnKeys.Image = CType(resources.GetObject("BtnKeys.Image"), System.Drawing.Image)
        Me.BtnKeys.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnKeys.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnKeys.Name = "BtnKeys"
        Me.BtnKeys.Size = New System.Drawing.Size(29, 28)
        Me.BtnKeys.Text = "ToolStripDropDownButton1"
        Me.BtnKeys.Visible = False
        '
        'MenDevTools
        '
        Me.MenDevTools.Enabled = False
        Me.MenDevTools.Name = "MenDevTools"
        Me.MenDevTools.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.MenDevTools.Size = New System.Drawing.Size(198, 22)
        Me.MenDevTools.Text = "Developer"
        '
        'sStrip
        '
        Me.sStrip.GripMargin = New System.Windows.Forms.Padding(0)
        Me.sStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLbl})
        Me.sStrip.Location = New System.Drawing.Point(0, 503)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.Size = New System.Drawing.Size(784, 22)
        Me.sStrip.SizingGrip = False
        Me.sStrip.Stretch = False
        Me.sStrip.TabIndex = 3
        Me.sStrip.Visible = False
        '
        'StatusLbl
        '
        Me.StatusLbl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.StatusLbl.Name = "StatusLbl"
        Me.StatusLbl.Size = New System.Drawing.Size(769, 17)
        Me.StatusLbl.Spring = True
        Me.StatusLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ContMenu
        '
        Me.ContMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenUrlMenu, Me.OpenTabMenu, Me.OpenDefMenu, Me.spOpen, Me.BackMenu, Me.ForwardMenu, Me.RefreshMenu, Me.ToolStripSeparator8, Me.SelectPageMenu, Me.CopyPageMenu, Me.CopyUrlMenu, Me.mnSplitCopy, Me.SelectSalesMenu, Me.QueueSalesMenu, Me.CollectSalesMenu, Me.ToolStripSeparator4, Me.DespatchSalesMenu, Me.UploadInvoiceMenu, Me.mnSplitSales, Me.DirectMenu})
        Me.ContMenu.Name = "mContext"
        Me.ContMenu.Size = New System.Drawing.Size(165, 424)
        '
        'OpenUrlMenu
        '
        Me.OpenUrlMenu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.OpenUrlMenu.Image = My.Resources.Resources.launch
        Me.OpenUrlMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpenUrlMenu.Name = "OpenUrlMenu"
        Me.OpenUrlMenu.ShowShortcutKeys = False
        Me.OpenUrlMenu.Size = New System.Drawing.Size(164, 26)
        Me.OpenUrlMenu.Text = "Open"
        '
        'OpenTabMenu
        '
        Me.OpenTabMenu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.OpenTabMenu.Image = CType(resources.GetObject("OpenTabMenu.Image"), System.Drawing.Image)
        Me.OpenTabMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpenTabMenu.Name = "OpenTabMenu"
        Me.OpenTabMenu.ShowShortcutKeys = False
        Me.OpenTabMenu.Size = New System.Drawing.Size(164, 26)
        Me.OpenTabMenu.Text = "Open in new Tab"
        '
        'OpenDefMenu
        '
        Me.OpenDefMenu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.OpenDefMenu.Image = My.Resources.Resources.webpage
        Me.OpenDefMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpenDefMenu.Name = "OpenDefMenu"
        Me.OpenDefMenu.ShowShortcutKeys = False
        Me.OpenDefMenu.Size = New System.Drawing.Size(164, 26)
        Me.OpenDefMenu.Text = "Open in browser"
        '
        'spOpen
        '
        Me.spOpen.BackColor = System.Drawing.Color.WhiteSmoke
        Me.spOpen.Name = "spOpen"
        Me.spOpen.Size = New System.Drawing.Size(161, 6)
        '
        'BackMenu
        '
        Me.BackMenu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BackMenu.Image = CType(resources.GetObject("BackMenu.Image"), System.Drawing.Image)
        Me.BackMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BackMenu.Name = "BackMenu"
        Me.BackMenu.ShowShortcutKeys = False
        Me.BackMenu.Size = New System.Drawing.Size(164, 26)
        Me.BackMenu.Text = "Back"
        '
        'ForwardMenu
        '
        Me.ForwardMenu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ForwardMenu.Image = CType(resources.GetObject("ForwardMenu.Image"), System.Drawing.Image)
        Me.ForwardMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ForwardMenu.Name = "ForwardMenu"
        Me.ForwardMenu.ShowShortcutKeys = False
        Me.ForwardMenu.Size = New System.Drawing.Size(164, 26)
        Me.ForwardMenu.Text = "Forward"
        '
        'RefreshMenu
        '
        Me.RefreshMenu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RefreshMenu.Image = My.Resources.Resources.Refresh
        Me.RefreshMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RefreshMenu.Name = "RefreshMenu"
        Me.RefreshMenu.ShowShortcutKeys = False
        Me.RefreshMenu.Size = New System.Drawing.Size(164, 26)
        Me.RefreshMenu.Text = "Refresh"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(161, 6)
        '
        'SelectPageMenu
        '
        Me.SelectPageMenu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SelectPageMenu.Image = CType(resources.GetObject("SelectPageMenu.Image"), System.Drawing.Image)
        Me.SelectPageMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SelectPageMenu.Name = "SelectPageMenu"
        Me.SelectPageMenu.ShowShortcutKeys = False
        Me.SelectPageMenu.Size = New System.Drawing.Size(164, 26)
        Me.SelectPageMenu.Text = "Select All"
        Me.SelectPageMenu.Visible = False
        '
        'CopyPageMenu
        '
        Me.CopyPageMenu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CopyPageMenu.Image = My.Resources.Resources.copy
        Me.CopyPageMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CopyPageMenu.Name = "CopyPageMenu"
        Me.CopyPageMenu.ShowShortcutKeys = False
        Me.CopyPageMenu.Size = New System.Drawing.Size(164, 26)
        Me.CopyPageMenu.Text = "Copy"
        '
        'CopyUrlMenu
        '
        Me.CopyUrlMenu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CopyUrlMenu.Image = CType(resources.GetObject("CopyUrlMenu.Image"), System.Drawing.Image)
        Me.CopyUrlMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CopyUrlMenu.Name = "CopyUrlMenu"
        Me.CopyUrlMenu.ShowShortcutKeys = False
        Me.CopyUrlMenu.Size = New System.Drawing.Size(164, 26)
        Me.CopyUrlMenu.Text = "Copy Shortcut"
        '
        'mnSplitCopy
        '
        Me.mnSplitCopy.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mnSplitCopy.Name = "mnSplitCopy"
        Me.mnSplitCopy.Size = New System.Drawing.Size(161, 6)
        '
        'SelectSalesMenu
        '
        Me.SelectSalesMenu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SelectSalesMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnTickUncollected, Me.mnTickCancelled, Me.mnTickFailed, Me.mnTickQueued, Me.mnTickCollected, Me.mnTickPrinted, Me.mnTickShipped, Me.mnTickUpdated, Me.mnPrime})
        Me.SelectSalesMenu.Image = CType(resources.GetObject("SelectSalesMenu.Image"), System.Drawing.Image)
        Me.SelectSalesMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SelectSalesMenu.Name = "SelectSalesMenu"
        Me.SelectSalesMenu.ShowShortcutKeys = False
        Me.SelectSalesMenu.Size = New System.Drawing.Size(164, 26)
        Me.SelectSalesMenu.Text = "Select Sales"
        '
        'mnTickUncollected
        '
        Me.mnTickUncollected.Image = CType(resources.GetObject("mnTickUncollected.Image"), System.Drawing.Image)
        Me.mnTickUncollected.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnTickUncollected.Name = "mnTickUncollected"
        Me.mnTickUncollected.ShortcutKeyDisplayString = "-1"
        Me.mnTickUncollected.ShowShortcutKeys = False
        Me.mnTickUncollected.Size = New System.Drawing.Size(135, 26)
        Me.mnTickUncollected.Tag = "-1"
        Me.mnTickUncollected.Text = "Uncollected"
        '
        'mnTickCancelled
        '
        Me.mnTickCancelled.Image = CType(resources.GetObject("mnTickCancelled.Image"), System.Drawing.Image)
        Me.mnTickCancelled.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnTickCancelled.Name = "mnTickCancelled"
        Me.mnTickCancelled.ShortcutKeyDisplayString = "2"
        Me.mnTickCancelled.ShowShortcutKeys = False
        Me.mnTickCancelled.Size = New System.Drawing.Size(135, 26)
        Me.mnTickCancelled.Text = "Cancelled"
        '
        'mnTickFailed
        '
        Me.mnTickFailed.Image = CType(resources.GetObject("mnTickFailed.Image"), System.Drawing.Image)
        Me.mnTickFailed.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnTickFailed.Name = "mnTickFailed"
        Me.mnTickFailed.ShortcutKeyDisplayString = "3"
        Me.mnTickFailed.ShowShortcutKeys = False
        Me.mnTickFailed.Size = New System.Drawing.Size(135, 26)
        Me.mnTickFailed.Text = "Failed"
        '
        'mnTickQueued
        '
        Me.mnTickQueued.Image = CType(resources.GetObject("mnTickQueued.Image"), System.Drawing.Image)
        Me.mnTickQueued.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnTickQueued.Name = "mnTickQueued"
        Me.mnTickQueued.ShortcutKeyDisplayString = "1"
        Me.mnTickQueued.ShowShortcutKeys = False
        Me.mnTickQueued.Size = New System.Drawing.Size(135, 26)
        Me.mnTickQueued.Text = "Queued"
        '
        'mnTickCollected
        '
        Me.mnTickCollected.Image = CType(resources.GetObject("mnTickCollected.Image"), System.Drawing.Image)
        Me.mnTickCollected.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnTickCollected.Name = "mnTickCollected"
        Me.mnTickCollected.ShortcutKeyDisplayString = "4"
        Me.mnTickCollected.ShowShortcutKeys = False
        Me.mnTickCollected.Size = New System.Drawing.Size(135, 26)
        Me.mnTickCollected.Text = "Collected"
        '
        'mnTickPrinted
        '
        Me.mnTickPrinted.Image = CType(resources.GetObject("mnTickPrinted.Image"), System.Drawing.Image)
        Me.mnTickPrinted.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnTickPrinted.Name = "mnTickPrinted"
        Me.mnTickPrinted.ShortcutKeyDisplayString = "5"
        Me.mnTickPrinted.ShowShortcutKeys = False
        Me.mnTickPrinted.Size = New System.Drawing.Size(135, 26)
        Me.mnTickPrinted.Text = "Printed"
        '
        'mnTickShipped
        '
        Me.mnTickShipped.Image = CType(resources.GetObject("mnTickShipped.Image"), System.Drawing.Image)
        Me.mnTickShipped.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnTickShipped.Name = "mnTickShipped"
        Me.mnTickShipped.ShortcutKeyDisplayString = "6"
        Me.mnTickShipped.ShowShortcutKeys = False
        Me.mnTickShipped.Size = New System.Drawing.Size(135, 26)
        Me.mnTickShipped.Text = "Shipped"
        '
        'mnTickUpdated
        '
        Me.mnTickUpdated.Image = CType(resources.GetObject("mnTickUpdated.Image"), System.Drawing.Image)
        Me.mnTickUpdated.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnTickUpdated.Name = "mnTickUpdated"
        Me.mnTickUpdated.ShortcutKeyDisplayString = "7"
        Me.mnTickUpdated.ShowShortcutKeys = False
        Me.mnTickUpdated.Size = New System.Drawing.Size(135, 26)
        Me.mnTickUpdated.Text = "Updated"
        '
        'mnPrime
        '
        Me.mnPrime.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mnPrime.Image = CType(resources.GetObject("mnPrime.Image"), System.Drawing.Image)
        Me.mnPrime.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnPrime.Name = "mnPrime"
        Me.mnPrime.Size = New System.Drawing.Size(135, 26)
        Me.mnPrime.Text = "Prime"
        '
        'QueueSalesMenu
        '
        Me.QueueSalesMenu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.QueueSalesMenu.Image = CType(resources.GetObject("QueueSalesMenu.Image"), System.Drawing.Image)
        Me.QueueSalesMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.QueueSalesMenu.Name = "QueueSalesMenu"
        Me.QueueSalesMenu.ShowShortcutKeys = False
        Me.QueueSalesMenu.Size = New System.Drawing.Size(164, 26)
        Me.QueueSalesMenu.Text = "Queue Sales"
        '
        'CollectSalesMenu
        '
        Me.CollectSalesMenu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CollectSalesMenu.Image = CType(resources.GetObject("CollectSalesMenu.Image"), System.Drawing.Image)
        Me.CollectSalesMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CollectSalesMenu.Name = "CollectSalesMenu"
        Me.CollectSalesMenu.ShowShortcutKeys = False
        Me.CollectSalesMenu.Size = New System.Drawing.Size(164, 26)
        Me.CollectSalesMenu.Text = "Collect Sales"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(161, 6)
        '
        'DespatchSalesMenu
        '
        Me.DespatchSalesMenu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DespatchSalesMenu.Image = CType(resources.GetObject("DespatchSalesMenu.Image"), System.Drawing.Image)
        Me.DespatchSalesMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DespatchSalesMenu.Name = "DespatchSalesMenu"
        Me.DespatchSalesMenu.ShowShortcutKeys = False
        Me.DespatchSalesMenu.Size = New System.Drawing.Size(164, 26)
        Me.DespatchSalesMenu.Text = "Despatch Sales"
        '
        'UploadInvoiceMenu
        '
        Me.UploadInvoiceMenu.Image = CType(resources.GetObject("UploadInvoiceMenu.Image"), System.Drawing.Image)
        Me.UploadInvoiceMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.UploadInvoiceMenu.Name = "UploadInvoiceMenu"
        Me.UploadInvoiceMenu.Size = New System.Drawing.Size(164, 26)
        Me.UploadInvoiceMenu.Text = "Upload Invoices"
        '
        'mnSplitSales
        '
        Me.mnSplitSales.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mnSplitSales.Name = "mnSplitSales"
        Me.mnSplitSales.Size = New System.Drawing.Size(161, 6)
        '
        'DirectMenu
        '
        Me.DirectMenu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DirectMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmDirectPrint, Me.cmDirectEmail})
        Me.DirectMenu.Image = CType(resources.GetObject("DirectMenu.Image"), System.Drawing.Image)
        Me.DirectMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DirectMenu.Name = "DirectMenu"
        Me.DirectMenu.ShowShortcutKeys = False
        Me.DirectMenu.Size = New System.Drawing.Size(164, 26)
        Me.DirectMenu.Text = "Direct Action"
        '
        'cmDirectPrint
        '
        Me.cmDirectPrint.Image = CType(resources.GetObject("cmDirectPrint.Image"), System.Drawing.Image)
        Me.cmDirectPrint.Name = "cmDirectPrint"
        Me.cmDirectPrint.ShowShortcutKeys = False
        Me.cmDirectPrint.Size = New System.Drawing.Size(96, 22)
        Me.cmDirectPrint.Text = "Print"
        '
        'cmDirectEmail
        '
        Me.cmDirectEmail.Image = CType(resources.GetObject("cmDirectEmail.Image"), System.Drawing.Image)
        Me.cmDirectEmail.Name = "cmDirectEmail"
        Me.cmDirectEmail.ShowShortcutKeys = False
        Me.cmDirectEmail.Size = New System.Drawing.Size(96, 22)
        Me.cmDirectEmail.Text = "Email"
        '
        'AutoFillBar
        '
        Me.AutoFillBar.BackColor = System.Drawing.Color.Gold
        Me.AutoFillBar.GripMargin = New System.Windows.Forms.Padding(0)
        Me.AutoFillBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.AutoFillBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveAutoLbl, Me.AutoSaveYes, Me.AutoSaveNo})
        Me.AutoFillBar.Location = New System.Drawing.Point(0, 31)
        Me.AutoFillBar.Name = "AutoFillBar"
        Me.AutoFillBar.Padding = New System.Windows.Forms.Padding(8)
        Me.AutoFillBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.AutoFillBar.Size = New System.Drawing.Size(784, 44)
        Me.AutoFillBar.TabIndex = 5
        Me.AutoFillBar.Visible = False
        '
        'SaveAutoLbl
        '
        Me.SaveAutoLbl.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.SaveAutoLbl.Image = CType(resources.GetObject("SaveAutoLbl.Image"), System.Drawing.Image)
        Me.SaveAutoLbl.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.SaveAutoLbl.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SaveAutoLbl.Margin = New System.Windows.Forms.Padding(2)
        Me.SaveAutoLbl.Name = "SaveAutoLbl"
        Me.SaveAutoLbl.Size = New System.Drawing.Size(149, 24)
        Me.SaveAutoLbl.Text = "Save login details for ?"
        '
        'AutoSaveYes
        '
        Me.AutoSaveYes.BackColor = System.Drawing.Color.LightSteelBlue
        Me.AutoSaveYes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.AutoSaveYes.ForeColor = System.Drawing.Color.Black
        Me.AutoSaveYes.Image = CType(resources.GetObject("AutoSaveYes.Image"), System.Drawing.Image)
        Me.AutoSaveYes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AutoSaveYes.Margin = New System.Windows.Forms.Padding(2)
        Me.AutoSaveYes.Name = "AutoSaveYes"
        Me.AutoSaveYes.Padding = New System.Windows.Forms.Padding(2)
        Me.AutoSaveYes.Size = New System.Drawing.Size(33, 24)
        Me.AutoSaveYes.Text = "Yes"
        '
        'AutoSaveNo
        '
        Me.AutoSaveNo.BackColor = System.Drawing.Color.LightSteelBlue
        Me.AutoSaveNo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.AutoSaveNo.ForeColor = System.Drawing.Color.Black
        Me.AutoSaveNo.Image = CType(resources.GetObject("AutoSaveNo.Image"), System.Drawing.Image)
        Me.AutoSaveNo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AutoSaveNo.Margin = New System.Windows.Forms.Padding(2)
        Me.AutoSaveNo.Name = "AutoSaveNo"
        Me.AutoSaveNo.Padding = New System.Windows.Forms.Padding(2)
        Me.AutoSaveNo.Size = New System.Drawing.Size(32, 24)
        Me.AutoSaveNo.Text = "No"
        '
        'StatusTmr
        '
        Me.StatusTmr.Interval = 150
        '
        'AutoLoginBar
        '
        Me.AutoLoginBar.BackColor = System.Drawing.Color.Gold
        Me.AutoLoginBar.GripMargin = New System.Windows.Forms.Padding(0)
        Me.AutoLoginBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.AutoLoginBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoginLbl, Me.LoginBox, Me.LoginBtn, Me.CancelBtn})
        Me.AutoLoginBar.Location = New System.Drawing.Point(0, 31)
        Me.AutoLoginBar.Name = "AutoLoginBar"
        Me.AutoLoginBar.Padding = New System.Windows.Forms.Padding(8)
        Me.AutoLoginBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.AutoLoginBar.Size = New System.Drawing.Size(784, 44)
        Me.AutoLoginBar.TabIndex = 6
        Me.AutoLoginBar.Visible = False
        '
        'LoginLbl
        '
        Me.LoginLbl.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LoginLbl.Image = CType(resources.GetObject("LoginLbl.Image"), System.Drawing.Image)
        Me.LoginLbl.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.LoginLbl.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.LoginLbl.Margin = New System.Windows.Forms.Padding(2)
        Me.LoginLbl.Name = "LoginLbl"
        Me.LoginLbl.Size = New System.Drawing.Size(133, 24)
        Me.LoginLbl.Text = "Choose Auto Login"
        '
        'LoginBox
        '
        Me.LoginBox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LoginBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LoginBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LoginBox.Name = "LoginBox"
        Me.LoginBox.Size = New System.Drawing.Size(180, 28)
        '
        'LoginBtn
        '
        Me.LoginBtn.BackColor = System.Drawing.Color.LightSteelBlue
        Me.LoginBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.LoginBtn.ForeColor = System.Drawing.Color.Black
        Me.LoginBtn.Image = CType(resources.GetObject("LoginBtn.Image"), System.Drawing.Image)
        Me.LoginBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.LoginBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.LoginBtn.Margin = New System.Windows.Forms.Padding(2)
        Me.LoginBtn.Name = "LoginBtn"
        Me.LoginBtn.Padding = New System.Windows.Forms.Padding(2)
        Me.LoginBtn.Size = New System.Drawing.Size(49, 24)
        Me.LoginBtn.Text = "Log in"
        '
        'CancelBtn
        '
        Me.CancelBtn.BackColor = System.Drawing.Color.LightSteelBlue
        Me.CancelBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CancelBtn.ForeColor = System.Drawing.Color.Black
        Me.CancelBtn.Image = CType(resources.GetObject("CancelBtn.Image"), System.Drawing.Image)
        Me.CancelBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CancelBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CancelBtn.Margin = New System.Windows.Forms.Padding(2)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Padding = New System.Windows.Forms.Padding(2)
        Me.CancelBtn.Size = New System.Drawing.Size(51, 24)
        Me.CancelBtn.Text = "Cancel"
        '
        'AutoFailBar
        '
        Me.AutoFailBar.BackColor = System.Drawing.Color.Gold
        Me.AutoFailBar.GripMargin = New System.Windows.Forms.Padding(0)
        Me.AutoFailBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.AutoFailBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FailedLbl, Me.DisableBtn, Me.AmendBtn, Me.IgnoreBtn})
        Me.AutoFailBar.Location = New System.Drawing.Point(0, 31)
        Me.AutoFailBar.Name = "AutoFailBar"
        Me.AutoFailBar.Padding = New System.Windows.Forms.Padding(8)
        Me.AutoFailBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.AutoFailBar.Size = New System.Drawing.Size(784, 44)
        Me.AutoFailBar.TabIndex = 7
        Me.AutoFailBar.Visible = False
        '
        'FailedLbl
        '
        Me.FailedLbl.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.FailedLbl.Image = CType(resources.GetObject("FailedLbl.Image"), System.Drawing.Image)
        Me.FailedLbl.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.FailedLbl.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FailedLbl.Margin = New System.Windows.Forms.Padding(2)
        Me.FailedLbl.Name = "FailedLbl"
        Me.FailedLbl.Size = New System.Drawing.Size(94, 24)
        Me.FailedLbl.Text = "Login failed"
        '
        'DisableBtn
        '
        Me.DisableBtn.BackColor = System.Drawing.Color.LightSteelBlue
        Me.DisableBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.DisableBtn.ForeColor = System.Drawing.Color.Black
        Me.DisableBtn.Image = CType(resources.GetObject("DisableBtn.Image"), System.Drawing.Image)
        Me.DisableBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DisableBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DisableBtn.Margin = New System.Windows.Forms.Padding(2)
        Me.DisableBtn.Name = "DisableBtn"
        Me.DisableBtn.Padding = New System.Windows.Forms.Padding(2)
        Me.DisableBtn.Size = New System.Drawing.Size(54, 24)
        Me.DisableBtn.Text = "Disable"
        '
        'AmendBtn
        '
        Me.AmendBtn.BackColor = System.Drawing.Color.LightSteelBlue
        Me.AmendBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.AmendBtn.ForeColor = System.Drawing.Color.Black
        Me.AmendBtn.Image = CType(resources.GetObject("AmendBtn.Image"), System.Drawing.Image)
        Me.AmendBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AmendBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AmendBtn.Margin = New System.Windows.Forms.Padding(2)
        Me.AmendBtn.Name = "AmendBtn"
        Me.AmendBtn.Padding = New System.Windows.Forms.Padding(2)
        Me.AmendBtn.Size = New System.Drawing.Size(54, 24)
        Me.AmendBtn.Text = "Amend"
        '
        'IgnoreBtn
        '
        Me.IgnoreBtn.BackColor = System.Drawing.Color.LightSteelBlue
        Me.IgnoreBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.IgnoreBtn.ForeColor = System.Drawing.Color.Black
        Me.IgnoreBtn.Image = CType(resources.GetObject("IgnoreBtn.Image"), System.Drawing.Image)
        Me.IgnoreBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.IgnoreBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IgnoreBtn.Margin = New System.Windows.Forms.Padding(2)
        Me.IgnoreBtn.Name = "IgnoreBtn"
        Me.IgnoreBtn.Padding = New System.Windows.Forms.Padding(2)
        Me.IgnoreBtn.Size = New System.Drawing.Size(50, 24)
        Me.IgnoreBtn.Text = "Ignore"
        '
        'NetImage
        '
        Me.NetImage.ImageStream = CType(resources.GetObject("NetImage.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.NetImage.TransparentColor = System.Drawing.Color.Transparent
        Me.NetImage.Images.SetKeyName(0, "ITEM")
        Me.NetImage.Images.SetKeyName(1, "URL")
        Me.NetImage.Images.SetKeyName(2, "CSS")
        Me.NetImage.Images.SetKeyName(3, "XML")
        Me.NetImage.Images.SetKeyName(4, "JS")
        Me.NetImage.Images.SetKeyName(5, "IMG")
        Me.NetImage.Images.SetKeyName(6, "PUT")
        Me.NetImage.Images.SetKeyName(7, "POST")
        Me.NetImage.Images.SetKeyName(8, "GET")
        '
        'DevPanel
        '
        Me.DevPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DevPanel.Location = New System.Drawing.Point(0, 31)
        Me.DevPanel.Name = "DevPanel"
        Me.DevPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'DevPanel.Panel1
        '
        Me.DevPanel.Panel1.Controls.Add(Me.UrlTxt)
        Me.DevPanel.Panel1.Controls.Add(Me.FXWeb)
        Me.DevPanel.Panel1.Controls.Add(Me.FindBar)
        '
        'DevPanel.Panel2
        '
        Me.DevPanel.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DevPanel.Panel2.Controls.Add(Me.DevTabs)
        Me.DevPanel.Size = New System.Drawing.Size(784, 494)
        Me.DevPanel.SplitterDistance = 308
        Me.DevPanel.TabIndex = 4
        '
        'UrlTxt
        '
        Me.UrlTxt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
        Me.UrlTxt.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.UrlTxt.BackColor = System.Drawing.SystemColors.Window
        Me.UrlTxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UrlTxt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.UrlTxt.Location = New System.Drawing.Point(9, 89)
        Me.UrlTxt.Margin = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.UrlTxt.Name = "UrlTxt"
        Me.UrlTxt.Padding = New System.Windows.Forms.Padding(2)
        Me.UrlTxt.Prompt = Nothing
        Me.UrlTxt.Size = New System.Drawing.Size(120, 21)
        Me.UrlTxt.TabIndex = 0
        Me.UrlTxt.ToolTipText = ""
        '
        'FXWeb
        '
        Me.FXWeb.ConsoleMessageEventReceivesConsoleLogCalls = False
        Me.FXWeb.ContextMenuStrip = Me.ContMenu
        Me.FXWeb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FXWeb.FrameEventsPropagateToMainWindow = True
        Me.FXWeb.Location = New System.Drawing.Point(0, 0)
        Me.FXWeb.Name = "FXWeb"
        Me.FXWeb.Size = New System.Drawing.Size(784, 308)
        Me.FXWeb.TabIndex = 0
        Me.FXWeb.UseHttpActivityObserver = False
        Me.FXWeb.Visible = False
        '
        'FindBar
        '
        Me.FindBar.BackColor = System.Drawing.Color.WhiteSmoke
        Me.FindBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FindBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.FindBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FindBox, Me.MatchBtn, Me.FindPrevBtn, Me.FindNextBtn, Me.FindCountLbl, Me.FindCloseBtn})
        Me.FindBar.Location = New System.Drawing.Point(0, 304)
        Me.FindBar.Name = "FindBar"
        Me.FindBar.Size = New System.Drawing.Size(784, 27)
        Me.FindBar.TabIndex = 10
        Me.FindBar.Visible = False
        '
        'FindBox
        '
        Me.FindBox.AcceptsReturn = True
        Me.FindBox.AcceptsTab = True
        Me.FindBox.Delay = 700
        Me.FindBox.ForeColor = System.Drawing.Color.Gray
        Me.FindBox.Name = "FindBox"
        Me.FindBox.Prompt = "Find in page"
        Me.FindBox.Size = New System.Drawing.Size(200, 27)
        '
        'MatchBtn
        '
        Me.MatchBtn.CheckOnClick = True
        Me.MatchBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.MatchBtn.Image = CType(resources.GetObject("MatchBtn.Image"), System.Drawing.Image)
        Me.MatchBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MatchBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MatchBtn.Margin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.MatchBtn.Name = "MatchBtn"
        Me.MatchBtn.Size = New System.Drawing.Size(73, 23)
        Me.MatchBtn.Text = "Match Case"
        '
        'FindPrevBtn
        '
        Me.FindPrevBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FindPrevBtn.Enabled = False
        Me.FindPrevBtn.Image = CType(resources.GetObject("FindPrevBtn.Image"), System.Drawing.Image)
        Me.FindPrevBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FindPrevBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FindPrevBtn.Name = "FindPrevBtn"
        Me.FindPrevBtn.Size = New System.Drawing.Size(24, 24)
        Me.FindPrevBtn.Text = "Next"
        '
        'FindNextBtn
        '
        Me.FindNextBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FindNextBtn.Enabled = False
        Me.FindNextBtn.Image = CType(resources.GetObject("FindNextBtn.Image"), System.Drawing.Image)
        Me.FindNextBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FindNextBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FindNextBtn.Name = "FindNextBtn"
        Me.FindNextBtn.Size = New System.Drawing.Size(24, 24)
        Me.FindNextBtn.Text = "Next"
        '
        'FindCountLbl
        '
        Me.FindCountLbl.Name = "FindCountLbl"
        Me.FindCountLbl.Size = New System.Drawing.Size(49, 24)
        Me.FindCountLbl.Text = "0 found"
        '
        'FindCloseBtn
        '
        Me.FindCloseBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.FindCloseBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FindCloseBtn.Image = CType(resources.GetObject("FindCloseBtn.Image"), System.Drawing.Image)
        Me.FindCloseBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FindCloseBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FindCloseBtn.Name = "FindCloseBtn"
        Me.FindCloseBtn.Size = New System.Drawing.Size(23, 24)
        Me.FindCloseBtn.Text = "ToolStripButton1"
        '
        'DevTabs
        '
        Me.DevTabs.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.DevTabs.Controls.Add(Me.DOMTab)
        Me.DevTabs.Controls.Add(Me.NetTab)
        Me.DevTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DevTabs.FormColor = System.Drawing.Color.WhiteSmoke
        Me.DevTabs.Location = New System.Drawing.Point(0, 0)
        Me.DevTabs.Margin = New System.Windows.Forms.Padding(0)
        Me.DevTabs.Name = "DevTabs"
        Me.DevTabs.Padding = New System.Drawing.Point(16, 2)
        Me.DevTabs.SelectedIndex = 0
        Me.DevTabs.Size = New System.Drawing.Size(784, 182)
        Me.DevTabs.TabIndex = 4
        '
        'DOMTab
        '
        Me.DOMTab.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DOMTab.Controls.Add(Me.CodeView)
        Me.DOMTab.Controls.Add(Me.DevBar)
        Me.DOMTab.Controls.Add(Me.DevTxtPnl)
        Me.DOMTab.Location = New System.Drawing.Point(4, 4)
        Me.DOMTab.Margin = New System.Windows.Forms.Padding(0)
        Me.DOMTab.Name = "DOMTab"
        Me.DOMTab.Size = New System.Drawing.Size(776, 155)
        Me.DOMTab.TabIndex = 0
        Me.DOMTab.Text = "Inspect"
        '
        'CodeView
        '
        Me.CodeView.BackColor = System.Drawing.SystemColors.Window
        Me.CodeView.Breaks = New Integer(-1) {}
        Me.CodeView.CanBreak = False
        Me.CodeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CodeView.FindTextbox = Nothing
        Me.CodeView.FormatText = True
        Me.CodeView.Html = resources.GetString("CodeView.Html")
        Me.CodeView.Keywords1 = ""
        Me.CodeView.Language = GarteFen.Extensions.SHEditor.shLanguage.shLangHtml
        Me.CodeView.LineNumbers = False
        Me.CodeView.Location = New System.Drawing.Point(0, 25)
        Me.CodeView.Name = "CodeView"
        Me.CodeView.RTFText = resources.GetString("CodeView.RTFText")
        Me.CodeView.Size = New System.Drawing.Size(776, 112)
        Me.CodeView.TabIndex = 0
        Me.CodeView.VBBasic = False
        Me.CodeView.ViewOnly = False
        Me.CodeView.WordWrap = True
        '
        'DevBar
        '
        Me.DevBar.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DevBar.CanOverflow = False
        Me.DevBar.GripMargin = New System.Windows.Forms.Padding(0)
        Me.DevBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.DevBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CodeFindBox, Me.FormatBtn, Me.WrapBtn, Me.ToolStripSeparator3, Me.EditBtn, Me.UpdateBtn, Me.ToolStripSeparator5, Me.HoverBtn, Me.ParentBtn, Me.ChildBtn, Me.PrevBtn, Me.NextBtn, Me.XPathBtn, Me.CrumbStart, Me.DevCloseBtn, Me.CSSBtn})
        Me.DevBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.DevBar.Location = New System.Drawing.Point(0, 0)
        Me.DevBar.Name = "DevBar"
        Me.DevBar.Padding = New System.Windows.Forms.Padding(0)
        Me.DevBar.Size = New System.Drawing.Size(776, 25)
        Me.DevBar.TabIndex = 1
        '
        'CodeFindBox
        '
        Me.CodeFindBox.AcceptsReturn = True
        Me.CodeFindBox.AcceptsTab = True
        Me.CodeFindBox.BackColor = System.Drawing.Color.White
        Me.CodeFindBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeFindBox.Delay = 700
        Me.CodeFindBox.ForeColor = System.Drawing.Color.Gray
        Me.CodeFindBox.Name = "CodeFindBox"
        Me.CodeFindBox.Prompt = "Find"
        Me.CodeFindBox.Size = New System.Drawing.Size(120, 25)
        '
        'FormatBtn
        '
        Me.FormatBtn.Checked = True
        Me.FormatBtn.CheckOnClick = True
        Me.FormatBtn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FormatBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FormatBtn.Image = CType(resources.GetObject("FormatBtn.Image"), System.Drawing.Image)
        Me.FormatBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FormatBtn.Name = "FormatBtn"
        Me.FormatBtn.Size = New System.Drawing.Size(23, 22)
        Me.FormatBtn.Text = "Format"
        '
        'WrapBtn
        '
        Me.WrapBtn.Checked = True
        Me.WrapBtn.CheckOnClick = True
        Me.WrapBtn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.WrapBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.WrapBtn.Image = CType(resources.GetObject("WrapBtn.Image"), System.Drawing.Image)
        Me.WrapBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.WrapBtn.Name = "WrapBtn"
        Me.WrapBtn.Size = New System.Drawing.Size(23, 22)
        Me.WrapBtn.Text = "Wrap"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'EditBtn
        '
        Me.EditBtn.CheckOnClick = True
        Me.EditBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EditBtn.Image = CType(resources.GetObject("EditBtn.Image"), System.Drawing.Image)
        Me.EditBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EditBtn.Name = "EditBtn"
        Me.EditBtn.Size = New System.Drawing.Size(23, 22)
        Me.EditBtn.Text = "Edit Page"
        '
        'UpdateBtn
        '
        Me.UpdateBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UpdateBtn.Image = CType(resources.GetObject("UpdateBtn.Image"), System.Drawing.Image)
        Me.UpdateBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UpdateBtn.Name = "UpdateBtn"
        Me.UpdateBtn.Size = New System.Drawing.Size(23, 22)
        Me.UpdateBtn.Text = "Update"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'HoverBtn
        '
        Me.HoverBtn.Checked = True
        Me.HoverBtn.CheckOnClick = True
        Me.HoverBtn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.HoverBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HoverBtn.Image = CType(resources.GetObject("HoverBtn.Image"), System.Drawing.Image)
        Me.HoverBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HoverBtn.Name = "HoverBtn"
        Me.HoverBtn.Size = New System.Drawing.Size(23, 22)
        Me.HoverBtn.Text = "Hover"
        '
        'ParentBtn
        '
        Me.ParentBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ParentBtn.Image = CType(resources.GetObject("ParentBtn.Image"), System.Drawing.Image)
        Me.ParentBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ParentBtn.Name = "ParentBtn"
        Me.ParentBtn.Size = New System.Drawing.Size(23, 22)
        Me.ParentBtn.Text = "Parent"
        '
        'ChildBtn
        '
        Me.ChildBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ChildBtn.Image = CType(resources.GetObject("ChildBtn.Image"), System.Drawing.Image)
        Me.ChildBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ChildBtn.Name = "ChildBtn"
        Me.ChildBtn.Size = New System.Drawing.Size(23, 22)
        Me.ChildBtn.Text = "Child"
        '
        'PrevBtn
        '
        Me.PrevBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrevBtn.Image = CType(resources.GetObject("PrevBtn.Image"), System.Drawing.Image)
        Me.PrevBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrevBtn.Name = "PrevBtn"
        Me.PrevBtn.Size = New System.Drawing.Size(23, 22)
        Me.PrevBtn.Text = "Prev Sibling"
        '
        'NextBtn
        '
        Me.NextBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NextBtn.Image = CType(resources.GetObject("NextBtn.Image"), System.Drawing.Image)
        Me.NextBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NextBtn.Name = "NextBtn"
        Me.NextBtn.Size = New System.Drawing.Size(23, 22)
        Me.NextBtn.Text = "Next Sibling"
        '
        'XPathBtn
        '
        Me.XPathBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.XPathBtn.Image = CType(resources.GetObject("XPathBtn.Image"), System.Drawing.Image)
        Me.XPathBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.XPathBtn.Name = "XPathBtn"
        Me.XPathBtn.Size = New System.Drawing.Size(23, 22)
        Me.XPathBtn.Text = "Show XPath"
        '
        'CrumbStart
        '
        Me.CrumbStart.Name = "CrumbStart"
        Me.CrumbStart.Size = New System.Drawing.Size(6, 25)
        '
        'DevCloseBtn
        '
        Me.DevCloseBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.DevCloseBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DevCloseBtn.Image = CType(resources.GetObject("DevCloseBtn.Image"), System.Drawing.Image)
        Me.DevCloseBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DevCloseBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DevCloseBtn.Name = "DevCloseBtn"
        Me.DevCloseBtn.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.DevCloseBtn.Size = New System.Drawing.Size(23, 22)
        Me.DevCloseBtn.Text = "Close"
        '
        'CSSBtn
        '
        Me.CSSBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CSSBtn.Image = CType(resources.GetObject("CSSBtn.Image"), System.Drawing.Image)
        Me.CSSBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CSSBtn.Name = "CSSBtn"
        Me.CSSBtn.Size = New System.Drawing.Size(23, 22)
        Me.CSSBtn.Text = "Computed Style"
        Me.CSSBtn.ToolTipText = "Computed Style"
        '
        'DevTxtPnl
        '
        Me.DevTxtPnl.AutoSize = True
        Me.DevTxtPnl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.DevTxtPnl.BackColor = System.Drawing.Color.White
        Me.DevTxtPnl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.DevTxtPnl.Controls.Add(Me.EvalTxt)
        Me.DevTxtPnl.Controls.Add(Me.ModeBtn)
        Me.DevTxtPnl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DevTxtPnl.Location = New System.Drawing.Point(0, 137)
        Me.DevTxtPnl.Name = "DevTxtPnl"
        Me.DevTxtPnl.Padding = New System.Windows.Forms.Padding(2)
        Me.DevTxtPnl.Size = New System.Drawing.Size(776, 18)
        Me.DevTxtPnl.TabIndex = 2
        '
        'EvalTxt
        '
        Me.EvalTxt.AcceptsReturn = True
        Me.EvalTxt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.EvalTxt.BackColor = System.Drawing.Color.White
        Me.EvalTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.EvalTxt.Dock = System.Windows.Forms.DockStyle.Top
        Me.EvalTxt.Font = New System.Drawing.Font("Source Code Pro", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EvalTxt.Location = New System.Drawing.Point(26, 2)
        Me.EvalTxt.Name = "EvalTxt"
        Me.EvalTxt.Size = New System.Drawing.Size(748, 14)
        Me.EvalTxt.TabIndex = 3
        '
        'ModeBtn
        '
        Me.ModeBtn.Dock = System.Windows.Forms.DockStyle.Left
        Me.ModeBtn.FlatAppearance.BorderSize = 0
        Me.ModeBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ModeBtn.Image = My.Resources.Resources.jscript
        Me.ModeBtn.Location = New System.Drawing.Point(2, 2)
        Me.ModeBtn.Name = "ModeBtn"
        Me.ModeBtn.Size = New System.Drawing.Size(24, 14)
        Me.ModeBtn.TabIndex = 4
        Me.ModeBtn.Tag = ""
        Me.ModeBtn.UseVisualStyleBackColor = True
        '
        'NetTab
        '
        Me.NetTab.BackColor = System.Drawing.Color.WhiteSmoke
        Me.NetTab.Controls.Add(Me.HttpTree)
        Me.NetTab.Controls.Add(Me.NetBar)
        Me.NetTab.Location = New System.Drawing.Point(4, 4)
        Me.NetTab.Margin = New System.Windows.Forms.Padding(0)
        Me.NetTab.Name = "NetTab"
        Me.NetTab.Size = New System.Drawing.Size(192, 73)
        Me.NetTab.TabIndex = 1
        Me.NetTab.Text = "Network"
        '
        'HttpTree
        '
        Me.HttpTree.BackColor = System.Drawing.Color.WhiteSmoke
        Me.HttpTree.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HttpTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HttpTree.FullRowSelect = True
        Me.HttpTree.ImageIndex = 0
        Me.HttpTree.ImageList = Me.NetImage
        Me.HttpTree.Indent = 8
        Me.HttpTree.ItemHeight = 20
        Me.HttpTree.Location = New System.Drawing.Point(0, 26)
        Me.HttpTree.Margin = New System.Windows.Forms.Padding(0)
        Me.HttpTree.Methods = False
        Me.HttpTree.Name = "HttpTree"
        Me.HttpTree.PathSeparator = "."
        Me.HttpTree.SelectedImageIndex = 0
        Me.HttpTree.ShowLines = False
        Me.HttpTree.ShowNodeToolTips = True
        Me.HttpTree.Size = New System.Drawing.Size(192, 47)
        Me.HttpTree.TabIndex = 3
        '
        'NetBar
        '
        Me.NetBar.BackColor = System.Drawing.Color.WhiteSmoke
        Me.NetBar.GripMargin = New System.Windows.Forms.Padding(0)
        Me.NetBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.NetBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txNetFind, Me.NetCloseBtn, Me.NetAllBtn, Me.NetCSSBtn, Me.NetJSBtn, Me.NetHTMLBtn, Me.NetAjaxBtn, Me.NetworkBtn, Me.ToolStripSeparator6, Me.NetOnBtn, Me.btLogClear, Me.ToolStripSeparator7, Me.ReloadBtn})
        Me.NetBar.Location = New System.Drawing.Point(0, 0)
        Me.NetBar.Name = "NetBar"
        Me.NetBar.Padding = New System.Windows.Forms.Padding(0)
        Me.NetBar.Size = New System.Drawing.Size(192, 26)
        Me.NetBar.TabIndex = 4
        '
        'txNetFind
        '
        Me.txNetFind.AcceptsReturn = True
        Me.txNetFind.AcceptsTab = True
        Me.txNetFind.AutoSize = False
        Me.txNetFind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txNetFind.Delay = 700
        Me.txNetFind.ForeColor = System.Drawing.Color.Gray
        Me.txNetFind.Margin = New System.Windows.Forms.Padding(0)
        Me.txNetFind.Name = "txNetFind"
        Me.txNetFind.Prompt = "Filter"
        Me.txNetFind.Size = New System.Drawing.Size(200, 23)
        '
        'NetCloseBtn
        '
        Me.NetCloseBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.NetCloseBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NetCloseBtn.Image = CType(resources.GetObject("NetCloseBtn.Image"), System.Drawing.Image)
        Me.NetCloseBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.NetCloseBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NetCloseBtn.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.NetCloseBtn.Name = "NetCloseBtn"
        Me.NetCloseBtn.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.NetCloseBtn.Size = New System.Drawing.Size(23, 23)
        Me.NetCloseBtn.Text = "Close"
        '
        'NetAllBtn
        '
        Me.NetAllBtn.Checked = True
        Me.NetAllBtn.CheckOnClick = True
        Me.NetAllBtn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.NetAllBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.NetAllBtn.Image = CType(resources.GetObject("NetAllBtn.Image"), System.Drawing.Image)
        Me.NetAllBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.NetAllBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NetAllBtn.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.NetAllBtn.Name = "NetAllBtn"
        Me.NetAllBtn.Size = New System.Drawing.Size(26, 20)
        Me.NetAllBtn.Text = "All"
        '
        'NetCSSBtn
        '
        Me.NetCSSBtn.CheckOnClick = True
        Me.NetCSSBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.NetCSSBtn.Image = CType(resources.GetObject("NetCSSBtn.Image"), System.Drawing.Image)
        Me.NetCSSBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.NetCSSBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NetCSSBtn.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.NetCSSBtn.Name = "NetCSSBtn"
        Me.NetCSSBtn.Size = New System.Drawing.Size(31, 20)
        Me.NetCSSBtn.Text = "CSS"
        '
        'NetJSBtn
        '
        Me.NetJSBtn.CheckOnClick = True
        Me.NetJSBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.NetJSBtn.Image = CType(resources.GetObject("NetJSBtn.Image"), System.Drawing.Image)
        Me.NetJSBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.NetJSBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NetJSBtn.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.NetJSBtn.Name = "NetJSBtn"
        Me.NetJSBtn.Size = New System.Drawing.Size(23, 20)
        Me.NetJSBtn.Text = "JS"
        '
        'NetHTMLBtn
        '
        Me.NetHTMLBtn.CheckOnClick = True
        Me.NetHTMLBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.NetHTMLBtn.Image = CType(resources.GetObject("NetHTMLBtn.Image"), System.Drawing.Image)
        Me.NetHTMLBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.NetHTMLBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NetHTMLBtn.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.NetHTMLBtn.Name = "NetHTMLBtn"
        Me.NetHTMLBtn.Size = New System.Drawing.Size(44, 20)
        Me.NetHTMLBtn.Text = "HTML"
        '
        'NetAjaxBtn
        '
        Me.NetAjaxBtn.CheckOnClick = True
        Me.NetAjaxBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.NetAjaxBtn.Image = CType(resources.GetObject("NetAjaxBtn.Image"), System.Drawing.Image)
        Me.NetAjaxBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.NetAjaxBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NetAjaxBtn.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.NetAjaxBtn.Name = "NetAjaxBtn"
        Me.NetAjaxBtn.Size = New System.Drawing.Size(40, 20)
        Me.NetAjaxBtn.Text = "AJAX"
        '
        'NetworkBtn
        '
        Me.NetworkBtn.CheckOnClick = True
        Me.NetworkBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NetworkBtn.Image = CType(resources.GetObject("NetworkBtn.Image"), System.Drawing.Image)
        Me.NetworkBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NetworkBtn.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.NetworkBtn.Name = "NetworkBtn"
        Me.NetworkBtn.Size = New System.Drawing.Size(23, 20)
        Me.NetworkBtn.Text = "Network"
        Me.NetworkBtn.ToolTipText = "All traffic"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 23)
        '
        'NetOnBtn
        '
        Me.NetOnBtn.CheckOnClick = True
        Me.NetOnBtn.ForeColor = System.Drawing.Color.DarkRed
        Me.NetOnBtn.Image = CType(resources.GetObject("NetOnBtn.Image"), System.Drawing.Image)
        Me.NetOnBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.NetOnBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NetOnBtn.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.NetOnBtn.Name = "NetOnBtn"
        Me.NetOnBtn.Size = New System.Drawing.Size(52, 20)
        Me.NetOnBtn.Text = "Start"
        '
        'btLogClear
        '
        Me.btLogClear.Image = My.Resources.Resources.clear
        Me.btLogClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btLogClear.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.btLogClear.Name = "btLogClear"
        Me.btLogClear.Size = New System.Drawing.Size(54, 20)
        Me.btLogClear.Text = "Clear"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 23)
        '
        'ReloadBtn
        '
        Me.ReloadBtn.Image = My.Resources.Resources.Refresh
        Me.ReloadBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ReloadBtn.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.ReloadBtn.Name = "ReloadBtn"
        Me.ReloadBtn.Size = New System.Drawing.Size(64, 20)
        Me.ReloadBtn.Text = "Reload"
        '
        'CSWeb
        '
        Me.CSWeb.AddClickListener = True
        Me.CSWeb.AddDblClickListener = False
        Me.CSWeb.AddMouseDownListener = False
        Me.CSWeb.AddMouseUpListener = False
        Me.CSWeb.AutoFillEnabled = True
        Me.CSWeb.AutoLoginEnabled = False
        Me.CSWeb.BackColor = System.Drawing.Color.White
        Me.CSWeb.ContentStatus = CType(0, CSBrowser.Enums.PageContentStatus)
        Me.CSWeb.ContextMenuStrip = Me.ContMenu
        Me.CSWeb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CSWeb.DownloadBar = Nothing
        Me.CSWeb.FramesEnabled = True
        Me.CSWeb.ImagesEnabled = True
        Me.CSWeb.Location = New System.Drawing.Point(0, 0)
        Me.CSWeb.Name = "CSWeb"
        Me.CSWeb.NewTabUrl = "https://google.co.uk"
        Me.CSWeb.ScriptEnabled = True
        Me.CSWeb.SearchUrl = "https://google.com/search?q="
        Me.CSWeb.Size = New System.Drawing.Size(784, 525)
        Me.CSWeb.TabIndex = 8
        '
        'GeckoFrm
        '
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(784, 525)
        Me.Controls.Add(Me.AutoFillBar)
        Me.Controls.Add(Me.DevPanel)
        Me.Controls.Add(Me.tStrip)
        Me.Controls.Add(Me.CSWeb)
        Me.Controls.Add(Me.AutoLoginBar)
        Me.Controls.Add(Me.AutoFailBar)
        Me.Controls.Add(Me.sStrip)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "GeckoFrm"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.EditMenu.ResumeLayout(False)
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ContMenu.ResumeLayout(False)
        Me.AutoFillBar.ResumeLayout(False)
        Me.AutoFillBar.PerformLayout()
        Me.AutoLoginBar.ResumeLayout(False)
        Me.AutoLoginBar.PerformLayout()
        Me.AutoFailBar.ResumeLayout(False)
        Me.AutoFailBar.PerformLayout()
        Me.DevPanel.Panel1.ResumeLayout(False)
        Me.DevPanel.Panel1.PerformLayout()
        Me.DevPanel.Panel2.ResumeLayout(False)
        CType(Me.DevPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DevPanel.ResumeLayout(False)
        Me.FindBar.ResumeLayout(False)
        Me.FindBar.PerformLayout()
        Me.DevTabs.ResumeLayout(False)
        Me.DOMTab.ResumeLayout(False)
        Me.DOMTab.PerformLayout()
        Me.DevBar.ResumeLayout(False)
        Me.DevBar.PerformLayout()
        Me.DevTxtPnl.ResumeLayout(False)
        Me.DevTxtPnl.PerformLayout()
        Me.NetTab.ResumeLayout(False)
        Me.NetTab.PerformLayout()
        Me.NetBar.ResumeLayout(False)
        Me.NetBar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
