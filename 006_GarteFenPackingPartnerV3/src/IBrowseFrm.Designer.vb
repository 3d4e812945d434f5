<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IBrowseFrm
    Inherits GarteFen.HelpViewer.HForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IBrowseFrm))
        Me.tStrip = New System.Windows.Forms.ToolStrip()
        Me.BackBtn = New System.Windows.Forms.ToolStripButton()
        Me.ForwardBtn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AutoLoginBtn = New System.Windows.Forms.ToolStripDropDownButton()
        Me.AddAutoLoginMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.AmendAuto = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisableLoginMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.AmendLoginMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveLoginMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.SepAutoLogin = New System.Windows.Forms.ToolStripSeparator()
        Me.BookMkBtn = New System.Windows.Forms.ToolStripDropDownButton()
        Me.StartupPagesMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveStartupMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenStartupMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddBookMarkMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.AmendPage = New System.Windows.Forms.ToolStripMenuItem()
        Me.AmendMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SepBookmark = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectBtn = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnTickUncollected = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnTickCancelled = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnTickFailed = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnTickQueued = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnTickCollected = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnTickPrinted = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnTickShipped = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnTickUpdated = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesBtn = New System.Windows.Forms.ToolStripDropDownButton()
        Me.QueueMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollectMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.DespatchMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.InvoiceMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.CheckMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MoreBtn = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ZoomMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Zoom75Men = New System.Windows.Forms.ToolStripMenuItem()
        Me.Zoom100Men = New System.Windows.Forms.ToolStripMenuItem()
        Me.Zoom125Men = New System.Windows.Forms.ToolStripMenuItem()
        Me.Zoom150Men = New System.Windows.Forms.ToolStripMenuItem()
        Me.Zoom200Men = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintPageMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewFrameMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewSourceMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenScreenshot = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnKeys = New System.Windows.Forms.ToolStripDropDownButton()
        Me.MenNewTab = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tabs = New MdiTabControl.TabControl()
        Me.AddTabBtn = New System.Windows.Forms.Button()
        Me.UrlTxt = New GarteFen.Extensions.IconTextBox()
        Me.CSDLBar = New CSBrowser.DownloadBar()
        Me.tStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'tStrip
        '
        Me.tStrip.AllowMerge = False
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.CanOverflow = False
        Me.tStrip.GripMargin = New System.Windows.Forms.Padding(0)
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BackBtn, Me.ForwardBtn, Me.ToolStripSeparator1, Me.AutoLoginBtn, Me.BookMkBtn, Me.SelectBtn, Me.SalesBtn, Me.ToolStripSeparator4, Me.MoreBtn, Me.BtnKeys})
        Me.tStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(0)
        Me.tStrip.Size = New System.Drawing.Size(800, 47)
        Me.tStrip.TabIndex = 4
        '
        'BackBtn
        '
        Me.BackBtn.Enabled = False
        Me.BackBtn.Image = CType(resources.GetObject("BackBtn.Image"), System.Drawing.Image)
        Me.BackBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BackBtn.Margin = New System.Windows.Forms.Padding(0, 1, -2, 2)
        Me.BackBtn.Name = "BackBtn"
        Me.BackBtn.Size = New System.Drawing.Size(28, 44)
        Me.BackBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ForwardBtn
        '
        Me.ForwardBtn.Enabled = False
        Me.ForwardBtn.Image = CType(resources.GetObject("ForwardBtn.Image"), System.Drawing.Image)
        Me.ForwardBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ForwardBtn.Margin = New System.Windows.Forms.Padding(-6, 1, 4, 2)
        Me.ForwardBtn.Name = "ForwardBtn"
        Me.ForwardBtn.Size = New System.Drawing.Size(28, 44)
        Me.ForwardBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Margin = New System.Windows.Forms.Padding(-6, 4, 0, 4)
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'AutoLoginBtn
        '
        Me.AutoLoginBtn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddAutoLoginMen, Me.AmendAuto, Me.SepAutoLogin})
        Me.AutoLoginBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.AutoLoginBtn.Image = CType(resources.GetObject("AutoLoginBtn.Image"), System.Drawing.Image)
        Me.AutoLoginBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AutoLoginBtn.Name = "AutoLoginBtn"
        Me.AutoLoginBtn.Size = New System.Drawing.Size(56, 44)
        Me.AutoLoginBtn.Text = "Logins"
        Me.AutoLoginBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'AddAutoLoginMen
        '
        Me.AddAutoLoginMen.Image = CType(resources.GetObject("AddAutoLoginMen.Image"), System.Drawing.Image)
        Me.AddAutoLoginMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AddAutoLoginMen.Name = "AddAutoLoginMen"
        Me.AddAutoLoginMen.ShowShortcutKeys = False
        Me.AddAutoLoginMen.Size = New System.Drawing.Size(151, 26)
        Me.AddAutoLoginMen.Text = "Add auto login"
        '
        'AmendAuto
        '
        Me.AmendAuto.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DisableLoginMen, Me.AmendLoginMen, Me.RemoveLoginMen})
        Me.AmendAuto.Enabled = False
        Me.AmendAuto.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AmendAuto.Name = "AmendAuto"
        Me.AmendAuto.Size = New System.Drawing.Size(151, 26)
        Me.AmendAuto.Text = "Amend"
        Me.AmendAuto.Visible = False
        '
        'DisableLoginMen
        '
        Me.DisableLoginMen.Image = CType(resources.GetObject("DisableLoginMen.Image"), System.Drawing.Image)
        Me.DisableLoginMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DisableLoginMen.Name = "DisableLoginMen"
        Me.DisableLoginMen.Size = New System.Drawing.Size(122, 26)
        Me.DisableLoginMen.Text = "Disable"
        '
        'AmendLoginMen
        '
        Me.AmendLoginMen.Image = CType(resources.GetObject("AmendLoginMen.Image"), System.Drawing.Image)
        Me.AmendLoginMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AmendLoginMen.Name = "AmendLoginMen"
        Me.AmendLoginMen.Size = New System.Drawing.Size(122, 26)
        Me.AmendLoginMen.Text = "Amend"
        '
        'RemoveLoginMen
        '
        Me.RemoveLoginMen.Image = CType(resources.GetObject("RemoveLoginMen.Image"), System.Drawing.Image)
        Me.RemoveLoginMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RemoveLoginMen.Name = "RemoveLoginMen"
        Me.RemoveLoginMen.Size = New System.Drawing.Size(122, 26)
        Me.RemoveLoginMen.Text = "Remove"
        '
        'SepAutoLogin
        '
        Me.SepAutoLogin.Name = "SepAutoLogin"
        Me.SepAutoLogin.Size = New System.Drawing.Size(148, 6)
        '
        'BookMkBtn
        '
        Me.BookMkBtn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartupPagesMenu, Me.AddBookMarkMenu, Me.AmendPage, Me.SepBookmark})
        Me.BookMkBtn.Image = CType(resources.GetObject("BookMkBtn.Image"), System.Drawing.Image)
        Me.BookMkBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BookMkBtn.Name = "BookMkBtn"
        Me.BookMkBtn.Size = New System.Drawing.Size(52, 44)
        Me.BookMkBtn.Text = "Pages"
        Me.BookMkBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'StartupPagesMenu
        '
        Me.StartupPagesMenu.BackColor = System.Drawing.SystemColors.Control
        Me.StartupPagesMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveStartupMen, Me.OpenStartupMen})
        Me.StartupPagesMenu.Image = CType(resources.GetObject("StartupPagesMenu.Image"), System.Drawing.Image)
        Me.StartupPagesMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.StartupPagesMenu.Name = "StartupPagesMenu"
        Me.StartupPagesMenu.ShowShortcutKeys = False
        Me.StartupPagesMenu.Size = New System.Drawing.Size(150, 26)
        Me.StartupPagesMenu.Text = "Startup tabs"
        '
        'SaveStartupMen
        '
        Me.SaveStartupMen.BackColor = System.Drawing.SystemColors.Control
        Me.SaveStartupMen.Image = CType(resources.GetObject("SaveStartupMen.Image"), System.Drawing.Image)
        Me.SaveStartupMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SaveStartupMen.Name = "SaveStartupMen"
        Me.SaveStartupMen.ShowShortcutKeys = False
        Me.SaveStartupMen.Size = New System.Drawing.Size(166, 26)
        Me.SaveStartupMen.Text = "Save startup tabs"
        '
        'OpenStartupMen
        '
        Me.OpenStartupMen.BackColor = System.Drawing.SystemColors.Control
        Me.OpenStartupMen.Image = CType(resources.GetObject("OpenStartupMen.Image"), System.Drawing.Image)
        Me.OpenStartupMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpenStartupMen.Name = "OpenStartupMen"
        Me.OpenStartupMen.ShowShortcutKeys = False
        Me.OpenStartupMen.Size = New System.Drawing.Size(166, 26)
        Me.OpenStartupMen.Text = "Open startup tabs"
        '
        'AddBookMarkMenu
        '
        Me.AddBookMarkMenu.BackColor = System.Drawing.SystemColors.Control
        Me.AddBookMarkMenu.Image = CType(resources.GetObject("AddBookMarkMenu.Image"), System.Drawing.Image)
        Me.AddBookMarkMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AddBookMarkMenu.Name = "AddBookMarkMenu"
        Me.AddBookMarkMenu.ShowShortcutKeys = False
        Me.AddBookMarkMenu.Size = New System.Drawing.Size(150, 26)
        Me.AddBookMarkMenu.Text = "Add bookmark"
        '
        'AmendPage
        '
        Me.AmendPage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AmendMenu, Me.RemoveMenu})
        Me.AmendPage.Enabled = False
        Me.AmendPage.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AmendPage.Name = "AmendPage"
        Me.AmendPage.Size = New System.Drawing.Size(150, 26)
        Me.AmendPage.Text = "Amend"
        Me.AmendPage.Visible = False
        '
        'AmendMenu
        '
        Me.AmendMenu.Image = My.Resources.Resources.amend
        Me.AmendMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AmendMenu.Name = "AmendMenu"
        Me.AmendMenu.Size = New System.Drawing.Size(122, 26)
        Me.AmendMenu.Text = "Amend"
        '
        'RemoveMenu
        '
        Me.RemoveMenu.Image = CType(resources.GetObject("RemoveMenu.Image"), System.Drawing.Image)
        Me.RemoveMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RemoveMenu.Name = "RemoveMenu"
        Me.RemoveMenu.Size = New System.Drawing.Size(122, 26)
        Me.RemoveMenu.Text = "Remove"
        '
        'SepBookmark
        '
        Me.SepBookmark.Name = "SepBookmark"
        Me.SepBookmark.Size = New System.Drawing.Size(147, 6)
        '
        'SelectBtn
        '
        Me.SelectBtn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnTickUncollected, Me.mnTickCancelled, Me.mnTickFailed, Me.mnTickQueued, Me.mnTickCollected, Me.mnTickPrinted, Me.mnTickShipped, Me.mnTickUpdated})
        Me.SelectBtn.Image = CType(resources.GetObject("SelectBtn.Image"), System.Drawing.Image)
        Me.SelectBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SelectBtn.Name = "SelectBtn"
        Me.SelectBtn.Size = New System.Drawing.Size(52, 44)
        Me.SelectBtn.Text = "Select"
        Me.SelectBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SelectBtn.ToolTipText = "Select Sales"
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
        'SalesBtn
        '
        Me.SalesBtn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.QueueMen, Me.CollectMen, Me.ToolStripSeparator3, Me.DespatchMen, Me.InvoiceMen, Me.ToolStripSeparator6, Me.CheckMen})
        Me.SalesBtn.Image = CType(resources.GetObject("SalesBtn.Image"), System.Drawing.Image)
        Me.SalesBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SalesBtn.Name = "SalesBtn"
        Me.SalesBtn.Size = New System.Drawing.Size(47, 44)
        Me.SalesBtn.Text = "Sales"
        Me.SalesBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'QueueMen
        '
        Me.QueueMen.Enabled = False
        Me.QueueMen.Image = CType(resources.GetObject("QueueMen.Image"), System.Drawing.Image)
        Me.QueueMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.QueueMen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.QueueMen.Name = "QueueMen"
        Me.QueueMen.ShowShortcutKeys = False
        Me.QueueMen.Size = New System.Drawing.Size(203, 26)
        Me.QueueMen.Text = "Queue for Collecting"
        Me.QueueMen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'CollectMen
        '
        Me.CollectMen.Enabled = False
        Me.CollectMen.Image = CType(resources.GetObject("CollectMen.Image"), System.Drawing.Image)
        Me.CollectMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CollectMen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CollectMen.Name = "CollectMen"
        Me.CollectMen.ShowShortcutKeys = False
        Me.CollectMen.Size = New System.Drawing.Size(203, 26)
        Me.CollectMen.Text = "Collect Sales Records"
        Me.CollectMen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(200, 6)
        '
        'DespatchMen
        '
        Me.DespatchMen.Enabled = False
        Me.DespatchMen.Image = CType(resources.GetObject("DespatchMen.Image"), System.Drawing.Image)
        Me.DespatchMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DespatchMen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DespatchMen.Name = "DespatchMen"
        Me.DespatchMen.ShowShortcutKeys = False
        Me.DespatchMen.Size = New System.Drawing.Size(203, 26)
        Me.DespatchMen.Text = "Mark Sales Despatched"
        Me.DespatchMen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'InvoiceMen
        '
        Me.InvoiceMen.Enabled = False
        Me.InvoiceMen.Image = CType(resources.GetObject("InvoiceMen.Image"), System.Drawing.Image)
        Me.InvoiceMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.InvoiceMen.Name = "InvoiceMen"
        Me.InvoiceMen.Size = New System.Drawing.Size(203, 26)
        Me.InvoiceMen.Text = "Upload Sales Invoices"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(200, 6)
        '
        'CheckMen
        '
        Me.CheckMen.Enabled = False
        Me.CheckMen.Image = CType(resources.GetObject("CheckMen.Image"), System.Drawing.Image)
        Me.CheckMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CheckMen.Name = "CheckMen"
        Me.CheckMen.Size = New System.Drawing.Size(203, 26)
        Me.CheckMen.Text = "Check Feed Submission"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Margin = New System.Windows.Forms.Padding(0, 4, 0, 4)
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 39)
        '
        'MoreBtn
        '
        Me.MoreBtn.BackColor = System.Drawing.Color.Transparent
        Me.MoreBtn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZoomMenu, Me.FindMenu, Me.ToolStripSeparator2, Me.PrintPageMenu, Me.ViewFrameMenu, Me.ViewSourceMenu, Me.ToolStripSeparator5, Me.MenScreenshot})
        Me.MoreBtn.Enabled = False
        Me.MoreBtn.Image = CType(resources.GetObject("MoreBtn.Image"), System.Drawing.Image)
        Me.MoreBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MoreBtn.Name = "MoreBtn"
        Me.MoreBtn.Size = New System.Drawing.Size(49, 44)
        Me.MoreBtn.Text = "More"
        Me.MoreBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ZoomMenu
        '
        Me.ZoomMenu.BackColor = System.Drawing.SystemColors.Control
        Me.ZoomMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Zoom75Men, Me.Zoom100Men, Me.Zoom125Men, Me.Zoom150Men, Me.Zoom200Men})
        Me.ZoomMenu.Image = CType(resources.GetObject("ZoomMenu.Image"), System.Drawing.Image)
        Me.ZoomMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ZoomMenu.Name = "ZoomMenu"
        Me.ZoomMenu.Size = New System.Drawing.Size(206, 26)
        Me.ZoomMenu.Text = "Zoom"
        '
        'Zoom75Men
        '
        Me.Zoom75Men.BackColor = System.Drawing.SystemColors.Control
        Me.Zoom75Men.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom75Men.Name = "Zoom75Men"
        Me.Zoom75Men.ShowShortcutKeys = False
        Me.Zoom75Men.Size = New System.Drawing.Size(96, 22)
        Me.Zoom75Men.Text = "75%"
        '
        'Zoom100Men
        '
        Me.Zoom100Men.BackColor = System.Drawing.SystemColors.Control
        Me.Zoom100Men.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom100Men.Name = "Zoom100Men"
        Me.Zoom100Men.ShowShortcutKeys = False
        Me.Zoom100Men.Size = New System.Drawing.Size(96, 22)
        Me.Zoom100Men.Text = "100%"
        '
        'Zoom125Men
        '
        Me.Zoom125Men.BackColor = System.Drawing.SystemColors.Control
        Me.Zoom125Men.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom125Men.Name = "Zoom125Men"
        Me.Zoom125Men.ShowShortcutKeys = False
        Me.Zoom125Men.Size = New System.Drawing.Size(96, 22)
        Me.Zoom125Men.Text = "125%"
        '
        'Zoom150Men
        '
        Me.Zoom150Men.BackColor = System.Drawing.SystemColors.Control
        Me.Zoom150Men.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom150Men.Name = "Zoom150Men"
        Me.Zoom150Men.ShowShortcutKeys = False
        Me.Zoom150Men.Size = New System.Drawing.Size(96, 22)
        Me.Zoom150Men.Text = "150%"
        '
        'Zoom200Men
        '
        Me.Zoom200Men.BackColor = System.Drawing.SystemColors.Control
        Me.Zoom200Men.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom200Men.Name = "Zoom200Men"
        Me.Zoom200Men.ShowShortcutKeys = False
        Me.Zoom200Men.Size = New System.Drawing.Size(96, 22)
        Me.Zoom200Men.Text = "200%"
        '
        'FindMenu
        '
        Me.FindMenu.Image = CType(resources.GetObject("FindMenu.Image"), System.Drawing.Image)
        Me.FindMenu.Name = "FindMenu"
        Me.FindMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FindMenu.Size = New System.Drawing.Size(206, 26)
        Me.FindMenu.Text = "Find in Page"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(203, 6)
        '
        'PrintPageMenu
        '
        Me.PrintPageMenu.Image = My.Resources.Resources.print
        Me.PrintPageMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PrintPageMenu.Name = "PrintPageMenu"
        Me.PrintPageMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.PrintPageMenu.Size = New System.Drawing.Size(206, 26)
        Me.PrintPageMenu.Text = "Print Page"
        '
        'ViewFrameMenu
        '
        Me.ViewFrameMenu.Image = CType(resources.GetObject("ViewFrameMenu.Image"), System.Drawing.Image)
        Me.ViewFrameMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ViewFrameMenu.Name = "ViewFrameMenu"
        Me.ViewFrameMenu.Size = New System.Drawing.Size(206, 26)
        Me.ViewFrameMenu.Text = "Frame Source"
        Me.ViewFrameMenu.Visible = False
        '
        'ViewSourceMenu
        '
        Me.ViewSourceMenu.BackColor = System.Drawing.SystemColors.Control
        Me.ViewSourceMenu.Image = CType(resources.GetObject("ViewSourceMenu.Image"), System.Drawing.Image)
        Me.ViewSourceMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ViewSourceMenu.Name = "ViewSourceMenu"
        Me.ViewSourceMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.ViewSourceMenu.Size = New System.Drawing.Size(206, 26)
        Me.ViewSourceMenu.Text = "Page Source"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(203, 6)
        '
        'MenScreenshot
        '
        Me.MenScreenshot.Name = "MenScreenshot"
        Me.MenScreenshot.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.MenScreenshot.Size = New System.Drawing.Size(206, 26)
        Me.MenScreenshot.Text = "Save Screenshot"
        '
        'BtnKeys
        '
        Me.BtnKeys.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnKeys.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenNewTab})
        Me.BtnKeys.Image = CType(resources.GetObject("BtnKeys.Image"), System.Drawing.Image)
        Me.BtnKeys.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnKeys.Name = "BtnKeys"
        Me.BtnKeys.Size = New System.Drawing.Size(37, 44)
        Me.BtnKeys.Text = "ToolStripButton1"
        Me.BtnKeys.ToolTipText = "Keys"
        Me.BtnKeys.Visible = False
        '
        'MenNewTab
        '
        Me.MenNewTab.Name = "MenNewTab"
        Me.MenNewTab.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.MenNewTab.Size = New System.Drawing.Size(161, 22)
        Me.MenNewTab.Text = "New Tab"
        '
        'Tabs
        '
        Me.Tabs.AutoSize = True
        Me.Tabs.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Tabs.BackColor = System.Drawing.Color.Gainsboro
        Me.Tabs.BackHighColor = System.Drawing.Color.WhiteSmoke
        Me.Tabs.BackLowColor = System.Drawing.Color.WhiteSmoke
        Me.Tabs.BorderColor = System.Drawing.Color.Gray
        Me.Tabs.BorderColorDisabled = System.Drawing.Color.Gray
        Me.Tabs.CaptionColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Tabs.CaptionFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tabs.DropButtonVisible = False
        Me.Tabs.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tabs.FontBoldOnSelect = False
        Me.Tabs.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Tabs.ForeColorDisabled = System.Drawing.Color.DimGray
        Me.Tabs.Location = New System.Drawing.Point(0, 47)
        Me.Tabs.Margin = New System.Windows.Forms.Padding(0)
        Me.Tabs.MenuRenderer = Nothing
        Me.Tabs.Name = "Tabs"
        Me.Tabs.Size = New System.Drawing.Size(627, 268)
        Me.Tabs.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Tabs.TabBackHighColor = System.Drawing.Color.WhiteSmoke
        Me.Tabs.TabBackHighColorDisabled = System.Drawing.Color.LightSteelBlue
        Me.Tabs.TabBackLowColor = System.Drawing.Color.WhiteSmoke
        Me.Tabs.TabBackLowColorDisabled = System.Drawing.Color.LightSteelBlue
        Me.Tabs.TabCloseButtonBackHighColor = System.Drawing.Color.Transparent
        Me.Tabs.TabCloseButtonBackHighColorDisabled = System.Drawing.Color.Transparent
        Me.Tabs.TabCloseButtonBackHighColorHot = System.Drawing.Color.Transparent
        Me.Tabs.TabCloseButtonBackLowColor = System.Drawing.Color.Transparent
        Me.Tabs.TabCloseButtonBackLowColorDisabled = System.Drawing.Color.Transparent
        Me.Tabs.TabCloseButtonBackLowColorHot = System.Drawing.Color.Transparent
        Me.Tabs.TabCloseButtonBorderColor = System.Drawing.Color.Transparent
        Me.Tabs.TabCloseButtonBorderColorDisabled = System.Drawing.Color.Transparent
        Me.Tabs.TabCloseButtonBorderColorHot = System.Drawing.Color.Transparent
        Me.Tabs.TabCloseButtonForeColor = System.Drawing.Color.DarkRed
        Me.Tabs.TabCloseButtonForeColorDisabled = System.Drawing.Color.Gray
        Me.Tabs.TabCloseButtonForeColorHot = System.Drawing.Color.Maroon
        Me.Tabs.TabCloseButtonImage = Nothing
        Me.Tabs.TabCloseButtonImageDisabled = Nothing
        Me.Tabs.TabCloseButtonImageHot = Nothing
        Me.Tabs.TabCloseButtonSize = New System.Drawing.Size(20, 20)
        Me.Tabs.TabGlassGradient = True
        Me.Tabs.TabIconSize = New System.Drawing.Size(20, 20)
        Me.Tabs.TabIndex = 7
        Me.Tabs.TabMaximumWidth = 240
        Me.Tabs.TabMinimumWidth = 120
        Me.Tabs.TabOffset = 0
        Me.Tabs.TabPadLeft = 4
        Me.Tabs.TabPadRight = 0
        Me.Tabs.TabTop = 4
        Me.Tabs.TopSeparator = False
        '
        'AddTabBtn
        '
        Me.AddTabBtn.FlatAppearance.BorderSize = 0
        Me.AddTabBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.AddTabBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AddTabBtn.Image = CType(resources.GetObject("AddTabBtn.Image"), System.Drawing.Image)
        Me.AddTabBtn.Location = New System.Drawing.Point(8, 50)
        Me.AddTabBtn.Margin = New System.Windows.Forms.Padding(0, 0, 0, 12)
        Me.AddTabBtn.Name = "AddTabBtn"
        Me.AddTabBtn.Size = New System.Drawing.Size(28, 25)
        Me.AddTabBtn.TabIndex = 8
        Me.AddTabBtn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AddTabBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.AddTabBtn.UseVisualStyleBackColor = True
        '
        'UrlTxt
        '
        Me.UrlTxt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
        Me.UrlTxt.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.UrlTxt.BackColor = System.Drawing.SystemColors.Window
        Me.UrlTxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UrlTxt.Location = New System.Drawing.Point(9, 46)
        Me.UrlTxt.Margin = New System.Windows.Forms.Padding(0)
        Me.UrlTxt.Name = "UrlTxt"
        Me.UrlTxt.Padding = New System.Windows.Forms.Padding(1)
        Me.UrlTxt.Prompt = Nothing
        Me.UrlTxt.Size = New System.Drawing.Size(414, 22)
        Me.UrlTxt.TabIndex = 6
        Me.UrlTxt.ToolTipText = ""
        '
        'CSDLBar
        '
        Me.CSDLBar.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CSDLBar.CanOverflow = False
        Me.CSDLBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CSDLBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CSDLBar.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.CSDLBar.Location = New System.Drawing.Point(0, 417)
        Me.CSDLBar.Name = "CSDLBar"
        Me.CSDLBar.Padding = New System.Windows.Forms.Padding(5)
        Me.CSDLBar.Size = New System.Drawing.Size(800, 33)
        Me.CSDLBar.TabIndex = 9
        Me.CSDLBar.Text = "Download"
        '
        'IBrowseFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.ControlBox = False
        Me.Controls.Add(Me.CSDLBar)
        Me.Controls.Add(Me.Tabs)
        Me.Controls.Add(Me.UrlTxt)
        Me.Controls.Add(Me.AddTabBtn)
        Me.Controls.Add(Me.tStrip)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpTopic = "Tab-Browser/browser.html"
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "IBrowseFrm"
        Me.ShowInTaskbar = False
        Me.Text = "Browser"
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ZoomMenu As ToolStripMenuItem
    Friend WithEvents Zoom75Men As ToolStripMenuItem
    Friend WithEvents Zoom100Men As ToolStripMenuItem
    Friend WithEvents Zoom125Men As ToolStripMenuItem
    Friend WithEvents Zoom150Men As ToolStripMenuItem
    Friend WithEvents Zoom200Men As ToolStripMenuItem
    Friend WithEvents UrlTxt As GarteFen.Extensions.IconTextBox
    Public WithEvents Tabs As MdiTabControl.TabControl
    Friend WithEvents AddTabBtn As Button
    Friend WithEvents ViewSourceMenu As ToolStripMenuItem
    Friend WithEvents AddAutoLoginMen As ToolStripMenuItem
    Friend WithEvents AddBookMarkMenu As ToolStripMenuItem
    Friend WithEvents StartupPagesMenu As ToolStripMenuItem
    Friend WithEvents SaveStartupMen As ToolStripMenuItem
    Friend WithEvents OpenStartupMen As ToolStripMenuItem
    Public WithEvents tStrip As ToolStrip
    Friend WithEvents AmendPage As ToolStripMenuItem
    Friend WithEvents AmendMenu As ToolStripMenuItem
    Friend WithEvents RemoveMenu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents PrintPageMenu As ToolStripMenuItem
    Friend WithEvents AmendAuto As ToolStripMenuItem
    Friend WithEvents DisableLoginMen As ToolStripMenuItem
    Friend WithEvents AmendLoginMen As ToolStripMenuItem
    Friend WithEvents RemoveLoginMen As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents FindMenu As ToolStripMenuItem
    Friend WithEvents ViewFrameMenu As ToolStripMenuItem
    Friend WithEvents SepBookmark As ToolStripSeparator
    Friend WithEvents BtnKeys As ToolStripDropDownButton
    Friend WithEvents MenNewTab As ToolStripMenuItem
    Friend WithEvents MenScreenshot As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Public WithEvents BackBtn As ToolStripButton
    Public WithEvents ForwardBtn As ToolStripButton
    Public WithEvents MoreBtn As ToolStripDropDownButton
    Public WithEvents AutoLoginBtn As ToolStripDropDownButton
    Public WithEvents ToolStripSeparator1 As ToolStripSeparator
    Public WithEvents BookMkBtn As ToolStripDropDownButton
    Public WithEvents ToolStripSeparator4 As ToolStripSeparator
    Public WithEvents SalesBtn As ToolStripDropDownButton
    Public WithEvents QueueMen As ToolStripMenuItem
    Public WithEvents CollectMen As ToolStripMenuItem
    Public WithEvents DespatchMen As ToolStripMenuItem
    Public WithEvents SelectBtn As ToolStripDropDownButton
    Public WithEvents mnTickUncollected As ToolStripMenuItem
    Public WithEvents mnTickFailed As ToolStripMenuItem
    Public WithEvents mnTickCancelled As ToolStripMenuItem
    Public WithEvents mnTickQueued As ToolStripMenuItem
    Public WithEvents mnTickCollected As ToolStripMenuItem
    Public WithEvents mnTickPrinted As ToolStripMenuItem
    Public WithEvents mnTickShipped As ToolStripMenuItem
    Public WithEvents mnTickUpdated As ToolStripMenuItem
    Friend WithEvents SepAutoLogin As ToolStripSeparator
    Friend WithEvents InvoiceMen As ToolStripMenuItem
    Friend WithEvents CheckMen As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents CSDLBar As CSBrowser.DownloadBar
End Class
