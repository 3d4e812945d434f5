<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BrowseFrm
    Inherits TabForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BrowseFrm))
        Me.tStrip = New DOMView2.DVAddressBar()
        Me.BookMkBtn = New System.Windows.Forms.ToolStripDropDownButton()
        Me.MenRecentPages = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenStartupTabs = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveStartupMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenStartupMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenAddBookMark = New System.Windows.Forms.ToolStripMenuItem()
        Me.AmendPage = New System.Windows.Forms.ToolStripMenuItem()
        Me.AmendMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SepBookmark = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectBtn = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnTickUncollected = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Zoom100Men = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Zoom125Men = New System.Windows.Forms.ToolStripMenuItem()
        Me.Zoom150Men = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditLoginMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ShowDownloadMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ViewSourceMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewFrameMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintPageMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.VersionMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.UrlMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.UrlCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.UrlCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.UrlPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.UrlSelAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.UrlClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabBar = New DOMView2.DVTabStrip()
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
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnPrime = New System.Windows.Forms.ToolStripMenuItem()
        Me.QueueSalesMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollectSalesMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.DespatchSalesMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckDespatchMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.UploadInvoiceMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CutMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.tStrip.SuspendLayout()
        Me.UrlMenu.SuspendLayout()
        Me.ContMenu.SuspendLayout()
        Me.EditMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'tStrip
        '
        Me.tStrip.AddressEnabled = True
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.Browser = Nothing
        Me.tStrip.CanOverflow = False
        Me.tStrip.GripMargin = New System.Windows.Forms.Padding(0)
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BookMkBtn, Me.SelectBtn, Me.SalesBtn, Me.ToolStripSeparator4, Me.MoreBtn})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.tStrip.ShowSearchSuggestions = True
        Me.tStrip.ShowVisitedSuggestions = True
        Me.tStrip.Size = New System.Drawing.Size(900, 45)
        Me.tStrip.Stretch = True
        Me.tStrip.TabIndex = 0
        Me.tStrip.Text = "Main"
        Me.tStrip.UrlContextMenuStrip = Me.UrlMenu
        '
        'BookMkBtn
        '
        Me.BookMkBtn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenRecentPages, Me.MenStartupTabs, Me.MenAddBookMark, Me.AmendPage, Me.SepBookmark})
        Me.BookMkBtn.Image = CType(resources.GetObject("BookMkBtn.Image"), System.Drawing.Image)
        Me.BookMkBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BookMkBtn.Name = "BookMkBtn"
        Me.BookMkBtn.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.BookMkBtn.Size = New System.Drawing.Size(51, 42)
        Me.BookMkBtn.Text = "Pages"
        Me.BookMkBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'MenRecentPages
        '
        Me.MenRecentPages.BackColor = System.Drawing.Color.White
        Me.MenRecentPages.Image = CType(resources.GetObject("MenRecentPages.Image"), System.Drawing.Image)
        Me.MenRecentPages.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MenRecentPages.Name = "MenRecentPages"
        Me.MenRecentPages.ShowShortcutKeys = False
        Me.MenRecentPages.Size = New System.Drawing.Size(178, 26)
        Me.MenRecentPages.Text = "Recent pages"
        '
        'MenStartupTabs
        '
        Me.MenStartupTabs.BackColor = System.Drawing.Color.White
        Me.MenStartupTabs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveStartupMen, Me.OpenStartupMen})
        Me.MenStartupTabs.Image = CType(resources.GetObject("MenStartupTabs.Image"), System.Drawing.Image)
        Me.MenStartupTabs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MenStartupTabs.Name = "MenStartupTabs"
        Me.MenStartupTabs.ShowShortcutKeys = False
        Me.MenStartupTabs.Size = New System.Drawing.Size(178, 26)
        Me.MenStartupTabs.Text = "Startup pages"
        '
        'SaveStartupMen
        '
        Me.SaveStartupMen.BackColor = System.Drawing.Color.White
        Me.SaveStartupMen.Image = CType(resources.GetObject("SaveStartupMen.Image"), System.Drawing.Image)
        Me.SaveStartupMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SaveStartupMen.Name = "SaveStartupMen"
        Me.SaveStartupMen.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.SaveStartupMen.ShowShortcutKeys = False
        Me.SaveStartupMen.Size = New System.Drawing.Size(174, 34)
        Me.SaveStartupMen.Text = "Save startup pages"
        '
        'OpenStartupMen
        '
        Me.OpenStartupMen.BackColor = System.Drawing.Color.White
        Me.OpenStartupMen.Image = CType(resources.GetObject("OpenStartupMen.Image"), System.Drawing.Image)
        Me.OpenStartupMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpenStartupMen.Name = "OpenStartupMen"
        Me.OpenStartupMen.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.OpenStartupMen.ShowShortcutKeys = False
        Me.OpenStartupMen.Size = New System.Drawing.Size(174, 34)
        Me.OpenStartupMen.Text = "Open startup pages"
        '
        'MenAddBookMark
        '
        Me.MenAddBookMark.BackColor = System.Drawing.Color.White
        Me.MenAddBookMark.Image = CType(resources.GetObject("MenAddBookMark.Image"), System.Drawing.Image)
        Me.MenAddBookMark.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MenAddBookMark.Name = "MenAddBookMark"
        Me.MenAddBookMark.ShowShortcutKeys = False
        Me.MenAddBookMark.Size = New System.Drawing.Size(178, 26)
        Me.MenAddBookMark.Text = "Add page bookmark"
        '
        'AmendPage
        '
        Me.AmendPage.BackColor = System.Drawing.Color.White
        Me.AmendPage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AmendMenu, Me.RemoveMenu})
        Me.AmendPage.Enabled = False
        Me.AmendPage.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AmendPage.Name = "AmendPage"
        Me.AmendPage.Size = New System.Drawing.Size(178, 26)
        Me.AmendPage.Text = "Amend"
        Me.AmendPage.Visible = False
        '
        'AmendMenu
        '
        Me.AmendMenu.BackColor = System.Drawing.Color.White
        Me.AmendMenu.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.amend
        Me.AmendMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AmendMenu.Name = "AmendMenu"
        Me.AmendMenu.Size = New System.Drawing.Size(120, 26)
        Me.AmendMenu.Text = "Amend"
        '
        'RemoveMenu
        '
        Me.RemoveMenu.BackColor = System.Drawing.Color.White
        Me.RemoveMenu.Image = CType(resources.GetObject("RemoveMenu.Image"), System.Drawing.Image)
        Me.RemoveMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RemoveMenu.Name = "RemoveMenu"
        Me.RemoveMenu.Size = New System.Drawing.Size(120, 26)
        Me.RemoveMenu.Text = "Remove"
        '
        'SepBookmark
        '
        Me.SepBookmark.Name = "SepBookmark"
        Me.SepBookmark.Size = New System.Drawing.Size(175, 6)
        '
        'SelectBtn
        '
        Me.SelectBtn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnTickUncollected, Me.mnTickFailed, Me.mnTickQueued, Me.mnTickCollected, Me.mnTickPrinted, Me.mnTickShipped, Me.mnTickUpdated})
        Me.SelectBtn.Image = CType(resources.GetObject("SelectBtn.Image"), System.Drawing.Image)
        Me.SelectBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SelectBtn.Name = "SelectBtn"
        Me.SelectBtn.Size = New System.Drawing.Size(51, 42)
        Me.SelectBtn.Text = "Select"
        Me.SelectBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SelectBtn.ToolTipText = "Select Sales"
        '
        'mnTickUncollected
        '
        Me.mnTickUncollected.BackColor = System.Drawing.Color.White
        Me.mnTickUncollected.Image = CType(resources.GetObject("mnTickUncollected.Image"), System.Drawing.Image)
        Me.mnTickUncollected.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnTickUncollected.Name = "mnTickUncollected"
        Me.mnTickUncollected.ShortcutKeyDisplayString = "-1"
        Me.mnTickUncollected.ShowShortcutKeys = False
        Me.mnTickUncollected.Size = New System.Drawing.Size(134, 26)
        Me.mnTickUncollected.Tag = "-1"
        Me.mnTickUncollected.Text = "Uncollected"
        '
        'mnTickFailed
        '
        Me.mnTickFailed.BackColor = System.Drawing.Color.White
        Me.mnTickFailed.Image = CType(resources.GetObject("mnTickFailed.Image"), System.Drawing.Image)
        Me.mnTickFailed.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnTickFailed.Name = "mnTickFailed"
        Me.mnTickFailed.ShortcutKeyDisplayString = "3"
        Me.mnTickFailed.ShowShortcutKeys = False
        Me.mnTickFailed.Size = New System.Drawing.Size(134, 26)
        Me.mnTickFailed.Text = "Failed"
        '
        'mnTickQueued
        '
        Me.mnTickQueued.BackColor = System.Drawing.Color.White
        Me.mnTickQueued.Image = CType(resources.GetObject("mnTickQueued.Image"), System.Drawing.Image)
        Me.mnTickQueued.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnTickQueued.Name = "mnTickQueued"
        Me.mnTickQueued.ShortcutKeyDisplayString = "1"
        Me.mnTickQueued.ShowShortcutKeys = False
        Me.mnTickQueued.Size = New System.Drawing.Size(134, 26)
        Me.mnTickQueued.Text = "Queued"
        '
        'mnTickCollected
        '
        Me.mnTickCollected.BackColor = System.Drawing.Color.White
        Me.mnTickCollected.Image = CType(resources.GetObject("mnTickCollected.Image"), System.Drawing.Image)
        Me.mnTickCollected.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnTickCollected.Name = "mnTickCollected"
        Me.mnTickCollected.ShortcutKeyDisplayString = "4"
        Me.mnTickCollected.ShowShortcutKeys = False
        Me.mnTickCollected.Size = New System.Drawing.Size(134, 26)
        Me.mnTickCollected.Text = "Collected"
        '
        'mnTickPrinted
        '
        Me.mnTickPrinted.BackColor = System.Drawing.Color.White
        Me.mnTickPrinted.Image = CType(resources.GetObject("mnTickPrinted.Image"), System.Drawing.Image)
        Me.mnTickPrinted.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnTickPrinted.Name = "mnTickPrinted"
        Me.mnTickPrinted.ShortcutKeyDisplayString = "5"
        Me.mnTickPrinted.ShowShortcutKeys = False
        Me.mnTickPrinted.Size = New System.Drawing.Size(134, 26)
        Me.mnTickPrinted.Text = "Printed"
        '
        'mnTickShipped
        '
        Me.mnTickShipped.BackColor = System.Drawing.Color.White
        Me.mnTickShipped.Image = CType(resources.GetObject("mnTickShipped.Image"), System.Drawing.Image)
        Me.mnTickShipped.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnTickShipped.Name = "mnTickShipped"
        Me.mnTickShipped.ShortcutKeyDisplayString = "6"
        Me.mnTickShipped.ShowShortcutKeys = False
        Me.mnTickShipped.Size = New System.Drawing.Size(134, 26)
        Me.mnTickShipped.Text = "Shipped"
        '
        'mnTickUpdated
        '
        Me.mnTickUpdated.BackColor = System.Drawing.Color.White
        Me.mnTickUpdated.Image = CType(resources.GetObject("mnTickUpdated.Image"), System.Drawing.Image)
        Me.mnTickUpdated.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnTickUpdated.Name = "mnTickUpdated"
        Me.mnTickUpdated.ShortcutKeyDisplayString = "7"
        Me.mnTickUpdated.ShowShortcutKeys = False
        Me.mnTickUpdated.Size = New System.Drawing.Size(134, 26)
        Me.mnTickUpdated.Text = "Updated"
        '
        'SalesBtn
        '
        Me.SalesBtn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.QueueMen, Me.CollectMen, Me.ToolStripSeparator3, Me.DespatchMen, Me.InvoiceMen, Me.ToolStripSeparator6, Me.CheckMen})
        Me.SalesBtn.Image = CType(resources.GetObject("SalesBtn.Image"), System.Drawing.Image)
        Me.SalesBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SalesBtn.Name = "SalesBtn"
        Me.SalesBtn.Size = New System.Drawing.Size(46, 42)
        Me.SalesBtn.Text = "Sales"
        Me.SalesBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'QueueMen
        '
        Me.QueueMen.BackColor = System.Drawing.Color.White
        Me.QueueMen.Enabled = False
        Me.QueueMen.Image = CType(resources.GetObject("QueueMen.Image"), System.Drawing.Image)
        Me.QueueMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.QueueMen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.QueueMen.Name = "QueueMen"
        Me.QueueMen.ShowShortcutKeys = False
        Me.QueueMen.Size = New System.Drawing.Size(201, 26)
        Me.QueueMen.Text = "Queue for Collecting"
        Me.QueueMen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'CollectMen
        '
        Me.CollectMen.BackColor = System.Drawing.Color.White
        Me.CollectMen.Enabled = False
        Me.CollectMen.Image = CType(resources.GetObject("CollectMen.Image"), System.Drawing.Image)
        Me.CollectMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CollectMen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CollectMen.Name = "CollectMen"
        Me.CollectMen.ShowShortcutKeys = False
        Me.CollectMen.Size = New System.Drawing.Size(201, 26)
        Me.CollectMen.Text = "Collect Sales Records"
        Me.CollectMen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(198, 6)
        '
        'DespatchMen
        '
        Me.DespatchMen.BackColor = System.Drawing.Color.White
        Me.DespatchMen.Enabled = False
        Me.DespatchMen.Image = CType(resources.GetObject("DespatchMen.Image"), System.Drawing.Image)
        Me.DespatchMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DespatchMen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DespatchMen.Name = "DespatchMen"
        Me.DespatchMen.ShowShortcutKeys = False
        Me.DespatchMen.Size = New System.Drawing.Size(201, 26)
        Me.DespatchMen.Text = "Mark Sales Despatched"
        Me.DespatchMen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'InvoiceMen
        '
        Me.InvoiceMen.BackColor = System.Drawing.Color.White
        Me.InvoiceMen.Enabled = False
        Me.InvoiceMen.Image = CType(resources.GetObject("InvoiceMen.Image"), System.Drawing.Image)
        Me.InvoiceMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.InvoiceMen.Name = "InvoiceMen"
        Me.InvoiceMen.Size = New System.Drawing.Size(201, 26)
        Me.InvoiceMen.Text = "Upload Sales Invoices"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(198, 6)
        '
        'CheckMen
        '
        Me.CheckMen.BackColor = System.Drawing.Color.White
        Me.CheckMen.Enabled = False
        Me.CheckMen.Image = CType(resources.GetObject("CheckMen.Image"), System.Drawing.Image)
        Me.CheckMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CheckMen.Name = "CheckMen"
        Me.CheckMen.Size = New System.Drawing.Size(201, 26)
        Me.CheckMen.Text = "Check Feed Submission"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Margin = New System.Windows.Forms.Padding(0, 4, 0, 4)
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 37)
        '
        'MoreBtn
        '
        Me.MoreBtn.BackColor = System.Drawing.Color.Transparent
        Me.MoreBtn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZoomMenu, Me.FindMenu, Me.EditLoginMenu, Me.ToolStripSeparator2, Me.ShowDownloadMenu, Me.ToolStripSeparator7, Me.ViewSourceMenu, Me.ViewFrameMenu, Me.ToolStripSeparator5, Me.PrintPageMenu, Me.ToolStripSeparator10, Me.VersionMenu})
        Me.MoreBtn.Enabled = False
        Me.MoreBtn.Image = CType(resources.GetObject("MoreBtn.Image"), System.Drawing.Image)
        Me.MoreBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MoreBtn.Name = "MoreBtn"
        Me.MoreBtn.Size = New System.Drawing.Size(48, 42)
        Me.MoreBtn.Text = "More"
        Me.MoreBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ZoomMenu
        '
        Me.ZoomMenu.BackColor = System.Drawing.Color.White
        Me.ZoomMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Zoom75Men, Me.ToolStripMenuItem9, Me.Zoom100Men, Me.ToolStripMenuItem10, Me.Zoom125Men, Me.Zoom150Men, Me.ToolStripMenuItem11})
        Me.ZoomMenu.Image = CType(resources.GetObject("ZoomMenu.Image"), System.Drawing.Image)
        Me.ZoomMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ZoomMenu.Name = "ZoomMenu"
        Me.ZoomMenu.Size = New System.Drawing.Size(212, 26)
        Me.ZoomMenu.Text = "Zoom"
        '
        'Zoom75Men
        '
        Me.Zoom75Men.BackColor = System.Drawing.Color.White
        Me.Zoom75Men.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom75Men.Name = "Zoom75Men"
        Me.Zoom75Men.ShowShortcutKeys = False
        Me.Zoom75Men.Size = New System.Drawing.Size(102, 22)
        Me.Zoom75Men.Text = "75%"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(102, 22)
        Me.ToolStripMenuItem9.Text = "90%"
        '
        'Zoom100Men
        '
        Me.Zoom100Men.BackColor = System.Drawing.Color.White
        Me.Zoom100Men.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom100Men.Name = "Zoom100Men"
        Me.Zoom100Men.ShowShortcutKeys = False
        Me.Zoom100Men.Size = New System.Drawing.Size(102, 22)
        Me.Zoom100Men.Text = "100%"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(102, 22)
        Me.ToolStripMenuItem10.Text = "110%"
        '
        'Zoom125Men
        '
        Me.Zoom125Men.BackColor = System.Drawing.Color.White
        Me.Zoom125Men.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom125Men.Name = "Zoom125Men"
        Me.Zoom125Men.ShowShortcutKeys = False
        Me.Zoom125Men.Size = New System.Drawing.Size(102, 22)
        Me.Zoom125Men.Text = "125%"
        '
        'Zoom150Men
        '
        Me.Zoom150Men.BackColor = System.Drawing.Color.White
        Me.Zoom150Men.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom150Men.Name = "Zoom150Men"
        Me.Zoom150Men.ShowShortcutKeys = False
        Me.Zoom150Men.Size = New System.Drawing.Size(102, 22)
        Me.Zoom150Men.Text = "150%"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(102, 22)
        Me.ToolStripMenuItem11.Text = "175%"
        '
        'FindMenu
        '
        Me.FindMenu.BackColor = System.Drawing.Color.White
        Me.FindMenu.Image = CType(resources.GetObject("FindMenu.Image"), System.Drawing.Image)
        Me.FindMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FindMenu.Name = "FindMenu"
        Me.FindMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FindMenu.Size = New System.Drawing.Size(212, 26)
        Me.FindMenu.Text = "Search"
        '
        'EditLoginMenu
        '
        Me.EditLoginMenu.BackColor = System.Drawing.Color.White
        Me.EditLoginMenu.Image = CType(resources.GetObject("EditLoginMenu.Image"), System.Drawing.Image)
        Me.EditLoginMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.EditLoginMenu.Name = "EditLoginMenu"
        Me.EditLoginMenu.Size = New System.Drawing.Size(212, 26)
        Me.EditLoginMenu.Text = "Edit Autofill logins"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(209, 6)
        '
        'ShowDownloadMenu
        '
        Me.ShowDownloadMenu.BackColor = System.Drawing.Color.White
        Me.ShowDownloadMenu.Image = CType(resources.GetObject("ShowDownloadMenu.Image"), System.Drawing.Image)
        Me.ShowDownloadMenu.Name = "ShowDownloadMenu"
        Me.ShowDownloadMenu.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.ShowDownloadMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.ShowDownloadMenu.Size = New System.Drawing.Size(212, 34)
        Me.ShowDownloadMenu.Text = "Downloads"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(209, 6)
        '
        'ViewSourceMenu
        '
        Me.ViewSourceMenu.BackColor = System.Drawing.Color.White
        Me.ViewSourceMenu.Image = CType(resources.GetObject("ViewSourceMenu.Image"), System.Drawing.Image)
        Me.ViewSourceMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ViewSourceMenu.Name = "ViewSourceMenu"
        Me.ViewSourceMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.ViewSourceMenu.Size = New System.Drawing.Size(212, 26)
        Me.ViewSourceMenu.Text = "View page source"
        '
        'ViewFrameMenu
        '
        Me.ViewFrameMenu.BackColor = System.Drawing.Color.White
        Me.ViewFrameMenu.Image = CType(resources.GetObject("ViewFrameMenu.Image"), System.Drawing.Image)
        Me.ViewFrameMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ViewFrameMenu.Name = "ViewFrameMenu"
        Me.ViewFrameMenu.Size = New System.Drawing.Size(212, 26)
        Me.ViewFrameMenu.Text = "View frame source"
        Me.ViewFrameMenu.Visible = False
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(209, 6)
        '
        'PrintPageMenu
        '
        Me.PrintPageMenu.BackColor = System.Drawing.Color.White
        Me.PrintPageMenu.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.print
        Me.PrintPageMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PrintPageMenu.Name = "PrintPageMenu"
        Me.PrintPageMenu.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.PrintPageMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.PrintPageMenu.Size = New System.Drawing.Size(212, 34)
        Me.PrintPageMenu.Text = "Print"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(209, 6)
        '
        'VersionMenu
        '
        Me.VersionMenu.BackColor = System.Drawing.Color.White
        Me.VersionMenu.Image = CType(resources.GetObject("VersionMenu.Image"), System.Drawing.Image)
        Me.VersionMenu.Name = "VersionMenu"
        Me.VersionMenu.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.VersionMenu.Size = New System.Drawing.Size(212, 34)
        Me.VersionMenu.Text = "Browser version"
        '
        'UrlMenu
        '
        Me.UrlMenu.BackColor = System.Drawing.Color.White
        Me.UrlMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UrlCut, Me.UrlCopy, Me.UrlPaste, Me.ToolStripMenuItem2, Me.UrlSelAll, Me.UrlClear})
        Me.UrlMenu.Name = "EditMenu"
        Me.UrlMenu.Size = New System.Drawing.Size(185, 162)
        '
        'UrlCut
        '
        Me.UrlCut.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.cut
        Me.UrlCut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.UrlCut.Name = "UrlCut"
        Me.UrlCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.UrlCut.Size = New System.Drawing.Size(167, 26)
        Me.UrlCut.Text = "Cut"
        '
        'UrlCopy
        '
        Me.UrlCopy.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.copy
        Me.UrlCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.UrlCopy.Name = "UrlCopy"
        Me.UrlCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.UrlCopy.Size = New System.Drawing.Size(167, 26)
        Me.UrlCopy.Text = "Copy"
        '
        'UrlPaste
        '
        Me.UrlPaste.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.paste
        Me.UrlPaste.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.UrlPaste.Name = "UrlPaste"
        Me.UrlPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.UrlPaste.Size = New System.Drawing.Size(167, 26)
        Me.UrlPaste.Text = "Paste"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(164, 6)
        '
        'UrlSelAll
        '
        Me.UrlSelAll.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.all
        Me.UrlSelAll.Name = "UrlSelAll"
        Me.UrlSelAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.UrlSelAll.Size = New System.Drawing.Size(184, 26)
        Me.UrlSelAll.Text = "Select All"
        '
        'UrlClear
        '
        Me.UrlClear.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.clear
        Me.UrlClear.Name = "UrlClear"
        Me.UrlClear.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.UrlClear.Size = New System.Drawing.Size(167, 26)
        Me.UrlClear.Text = "Clear"
        '
        'TabBar
        '
        Me.TabBar.AutoSize = False
        Me.TabBar.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabBar.CanOverflow = False
        Me.TabBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TabBar.Location = New System.Drawing.Point(0, 45)
        Me.TabBar.Name = "TabBar"
        Me.TabBar.Padding = New System.Windows.Forms.Padding(5, 0, 28, 0)
        Me.TabBar.Size = New System.Drawing.Size(900, 37)
        Me.TabBar.TabActiveColor = System.Drawing.Color.White
        Me.TabBar.TabBackColor = System.Drawing.Color.Gainsboro
        Me.TabBar.TabBorderColor = System.Drawing.Color.LightGray
        Me.TabBar.TabCornerRadius = 7
        Me.TabBar.TabHoverColor = System.Drawing.Color.WhiteSmoke
        Me.TabBar.TabIndex = 3
        Me.TabBar.TabPressColor = System.Drawing.Color.White
        Me.TabBar.Text = "Tabs"
        '
        'ContMenu
        '
        Me.ContMenu.BackColor = System.Drawing.Color.White
        Me.ContMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenUrlMenu, Me.OpenTabMenu, Me.OpenDefMenu, Me.spOpen, Me.BackMenu, Me.ForwardMenu, Me.RefreshMenu, Me.ToolStripSeparator8, Me.SelectPageMenu, Me.CopyPageMenu, Me.CopyUrlMenu, Me.mnSplitCopy, Me.SelectSalesMenu, Me.QueueSalesMenu, Me.CollectSalesMenu, Me.ToolStripSeparator1, Me.DespatchSalesMenu, Me.CheckDespatchMenu, Me.UploadInvoiceMenu})
        Me.ContMenu.Name = "mContext"
        Me.ContMenu.Size = New System.Drawing.Size(163, 418)
        '
        'OpenUrlMenu
        '
        Me.OpenUrlMenu.BackColor = System.Drawing.Color.White
        Me.OpenUrlMenu.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.launch
        Me.OpenUrlMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpenUrlMenu.Name = "OpenUrlMenu"
        Me.OpenUrlMenu.ShowShortcutKeys = False
        Me.OpenUrlMenu.Size = New System.Drawing.Size(162, 26)
        Me.OpenUrlMenu.Text = "Open"
        '
        'OpenTabMenu
        '
        Me.OpenTabMenu.BackColor = System.Drawing.Color.White
        Me.OpenTabMenu.Image = CType(resources.GetObject("OpenTabMenu.Image"), System.Drawing.Image)
        Me.OpenTabMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpenTabMenu.Name = "OpenTabMenu"
        Me.OpenTabMenu.ShowShortcutKeys = False
        Me.OpenTabMenu.Size = New System.Drawing.Size(162, 26)
        Me.OpenTabMenu.Text = "Open in new Tab"
        '
        'OpenDefMenu
        '
        Me.OpenDefMenu.BackColor = System.Drawing.Color.White
        Me.OpenDefMenu.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.webpage
        Me.OpenDefMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpenDefMenu.Name = "OpenDefMenu"
        Me.OpenDefMenu.ShowShortcutKeys = False
        Me.OpenDefMenu.Size = New System.Drawing.Size(162, 26)
        Me.OpenDefMenu.Text = "Open in browser"
        '
        'spOpen
        '
        Me.spOpen.BackColor = System.Drawing.Color.White
        Me.spOpen.Name = "spOpen"
        Me.spOpen.Size = New System.Drawing.Size(159, 6)
        '
        'BackMenu
        '
        Me.BackMenu.BackColor = System.Drawing.Color.White
        Me.BackMenu.Image = CType(resources.GetObject("BackMenu.Image"), System.Drawing.Image)
        Me.BackMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BackMenu.Name = "BackMenu"
        Me.BackMenu.ShowShortcutKeys = False
        Me.BackMenu.Size = New System.Drawing.Size(162, 26)
        Me.BackMenu.Text = "Back"
        '
        'ForwardMenu
        '
        Me.ForwardMenu.BackColor = System.Drawing.Color.White
        Me.ForwardMenu.Image = CType(resources.GetObject("ForwardMenu.Image"), System.Drawing.Image)
        Me.ForwardMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ForwardMenu.Name = "ForwardMenu"
        Me.ForwardMenu.ShowShortcutKeys = False
        Me.ForwardMenu.Size = New System.Drawing.Size(162, 26)
        Me.ForwardMenu.Text = "Forward"
        '
        'RefreshMenu
        '
        Me.RefreshMenu.BackColor = System.Drawing.Color.White
        Me.RefreshMenu.Image = CType(resources.GetObject("RefreshMenu.Image"), System.Drawing.Image)
        Me.RefreshMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RefreshMenu.Name = "RefreshMenu"
        Me.RefreshMenu.ShowShortcutKeys = False
        Me.RefreshMenu.Size = New System.Drawing.Size(162, 26)
        Me.RefreshMenu.Text = "Refresh"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.BackColor = System.Drawing.Color.White
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(159, 6)
        '
        'SelectPageMenu
        '
        Me.SelectPageMenu.BackColor = System.Drawing.Color.White
        Me.SelectPageMenu.Image = CType(resources.GetObject("SelectPageMenu.Image"), System.Drawing.Image)
        Me.SelectPageMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SelectPageMenu.Name = "SelectPageMenu"
        Me.SelectPageMenu.ShowShortcutKeys = False
        Me.SelectPageMenu.Size = New System.Drawing.Size(162, 26)
        Me.SelectPageMenu.Text = "Select All"
        Me.SelectPageMenu.Visible = False
        '
        'CopyPageMenu
        '
        Me.CopyPageMenu.BackColor = System.Drawing.Color.White
        Me.CopyPageMenu.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.copy
        Me.CopyPageMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CopyPageMenu.Name = "CopyPageMenu"
        Me.CopyPageMenu.ShowShortcutKeys = False
        Me.CopyPageMenu.Size = New System.Drawing.Size(162, 26)
        Me.CopyPageMenu.Text = "Copy"
        '
        'CopyUrlMenu
        '
        Me.CopyUrlMenu.BackColor = System.Drawing.Color.White
        Me.CopyUrlMenu.Image = CType(resources.GetObject("CopyUrlMenu.Image"), System.Drawing.Image)
        Me.CopyUrlMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CopyUrlMenu.Name = "CopyUrlMenu"
        Me.CopyUrlMenu.ShowShortcutKeys = False
        Me.CopyUrlMenu.Size = New System.Drawing.Size(162, 26)
        Me.CopyUrlMenu.Text = "Copy Shortcut"
        '
        'mnSplitCopy
        '
        Me.mnSplitCopy.BackColor = System.Drawing.Color.White
        Me.mnSplitCopy.Name = "mnSplitCopy"
        Me.mnSplitCopy.Size = New System.Drawing.Size(159, 6)
        '
        'SelectSalesMenu
        '
        Me.SelectSalesMenu.BackColor = System.Drawing.Color.White
        Me.SelectSalesMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.ToolStripMenuItem8, Me.mnPrime})
        Me.SelectSalesMenu.Image = CType(resources.GetObject("SelectSalesMenu.Image"), System.Drawing.Image)
        Me.SelectSalesMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SelectSalesMenu.Name = "SelectSalesMenu"
        Me.SelectSalesMenu.ShowShortcutKeys = False
        Me.SelectSalesMenu.Size = New System.Drawing.Size(162, 26)
        Me.SelectSalesMenu.Text = "Select Sales"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Image = CType(resources.GetObject("ToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.ShortcutKeyDisplayString = "-1"
        Me.ToolStripMenuItem1.ShowShortcutKeys = False
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(134, 26)
        Me.ToolStripMenuItem1.Tag = "-1"
        Me.ToolStripMenuItem1.Text = "Uncollected"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Image = CType(resources.GetObject("ToolStripMenuItem3.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.ShortcutKeyDisplayString = "3"
        Me.ToolStripMenuItem3.ShowShortcutKeys = False
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(134, 26)
        Me.ToolStripMenuItem3.Text = "Failed"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Image = CType(resources.GetObject("ToolStripMenuItem4.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.ShortcutKeyDisplayString = "1"
        Me.ToolStripMenuItem4.ShowShortcutKeys = False
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(134, 26)
        Me.ToolStripMenuItem4.Text = "Queued"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Image = CType(resources.GetObject("ToolStripMenuItem5.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.ShortcutKeyDisplayString = "4"
        Me.ToolStripMenuItem5.ShowShortcutKeys = False
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(134, 26)
        Me.ToolStripMenuItem5.Text = "Collected"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Image = CType(resources.GetObject("ToolStripMenuItem6.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.ShortcutKeyDisplayString = "5"
        Me.ToolStripMenuItem6.ShowShortcutKeys = False
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(134, 26)
        Me.ToolStripMenuItem6.Text = "Printed"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Image = CType(resources.GetObject("ToolStripMenuItem7.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem7.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.ShortcutKeyDisplayString = "6"
        Me.ToolStripMenuItem7.ShowShortcutKeys = False
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(134, 26)
        Me.ToolStripMenuItem7.Text = "Shipped"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Image = CType(resources.GetObject("ToolStripMenuItem8.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem8.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.ShortcutKeyDisplayString = "7"
        Me.ToolStripMenuItem8.ShowShortcutKeys = False
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(134, 26)
        Me.ToolStripMenuItem8.Text = "Updated"
        '
        'mnPrime
        '
        Me.mnPrime.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mnPrime.Image = CType(resources.GetObject("mnPrime.Image"), System.Drawing.Image)
        Me.mnPrime.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnPrime.Name = "mnPrime"
        Me.mnPrime.Size = New System.Drawing.Size(134, 26)
        Me.mnPrime.Text = "Prime"
        '
        'QueueSalesMenu
        '
        Me.QueueSalesMenu.BackColor = System.Drawing.Color.White
        Me.QueueSalesMenu.Image = CType(resources.GetObject("QueueSalesMenu.Image"), System.Drawing.Image)
        Me.QueueSalesMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.QueueSalesMenu.Name = "QueueSalesMenu"
        Me.QueueSalesMenu.ShowShortcutKeys = False
        Me.QueueSalesMenu.Size = New System.Drawing.Size(162, 26)
        Me.QueueSalesMenu.Text = "Queue Sales"
        '
        'CollectSalesMenu
        '
        Me.CollectSalesMenu.BackColor = System.Drawing.Color.White
        Me.CollectSalesMenu.Image = CType(resources.GetObject("CollectSalesMenu.Image"), System.Drawing.Image)
        Me.CollectSalesMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CollectSalesMenu.Name = "CollectSalesMenu"
        Me.CollectSalesMenu.ShowShortcutKeys = False
        Me.CollectSalesMenu.Size = New System.Drawing.Size(162, 26)
        Me.CollectSalesMenu.Text = "Collect Sales"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.BackColor = System.Drawing.Color.White
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(159, 6)
        '
        'DespatchSalesMenu
        '
        Me.DespatchSalesMenu.BackColor = System.Drawing.Color.White
        Me.DespatchSalesMenu.Image = CType(resources.GetObject("DespatchSalesMenu.Image"), System.Drawing.Image)
        Me.DespatchSalesMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DespatchSalesMenu.Name = "DespatchSalesMenu"
        Me.DespatchSalesMenu.ShowShortcutKeys = False
        Me.DespatchSalesMenu.Size = New System.Drawing.Size(162, 26)
        Me.DespatchSalesMenu.Text = "Despatch Sales"
        '
        'CheckDespatchMenu
        '
        Me.CheckDespatchMenu.Enabled = False
        Me.CheckDespatchMenu.Name = "CheckDespatchMenu"
        Me.CheckDespatchMenu.Size = New System.Drawing.Size(162, 26)
        Me.CheckDespatchMenu.Text = "Check Despatch"
        '
        'UploadInvoiceMenu
        '
        Me.UploadInvoiceMenu.BackColor = System.Drawing.Color.White
        Me.UploadInvoiceMenu.Image = CType(resources.GetObject("UploadInvoiceMenu.Image"), System.Drawing.Image)
        Me.UploadInvoiceMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.UploadInvoiceMenu.Name = "UploadInvoiceMenu"
        Me.UploadInvoiceMenu.Size = New System.Drawing.Size(162, 26)
        Me.UploadInvoiceMenu.Text = "Upload Invoices"
        '
        'EditMenu
        '
        Me.EditMenu.BackColor = System.Drawing.Color.White
        Me.EditMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CutMenu, Me.CopyMenu, Me.PasteMenu, Me.ToolStripSeparator9, Me.SelectAllMenu})
        Me.EditMenu.Name = "EditMenu"
        Me.EditMenu.Size = New System.Drawing.Size(127, 114)
        '
        'CutMenu
        '
        Me.CutMenu.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.cut
        Me.CutMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CutMenu.Name = "CutMenu"
        Me.CutMenu.Size = New System.Drawing.Size(126, 26)
        Me.CutMenu.Text = "Cut"
        '
        'CopyMenu
        '
        Me.CopyMenu.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.copy
        Me.CopyMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CopyMenu.Name = "CopyMenu"
        Me.CopyMenu.Size = New System.Drawing.Size(126, 26)
        Me.CopyMenu.Text = "Copy"
        '
        'PasteMenu
        '
        Me.PasteMenu.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.paste
        Me.PasteMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PasteMenu.Name = "PasteMenu"
        Me.PasteMenu.Size = New System.Drawing.Size(126, 26)
        Me.PasteMenu.Text = "Paste"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(123, 6)
        '
        'SelectAllMenu
        '
        Me.SelectAllMenu.Image = CType(resources.GetObject("SelectAllMenu.Image"), System.Drawing.Image)
        Me.SelectAllMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SelectAllMenu.Name = "SelectAllMenu"
        Me.SelectAllMenu.Size = New System.Drawing.Size(126, 26)
        Me.SelectAllMenu.Text = "Select All"
        '
        'BrowseFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.TabBar)
        Me.Controls.Add(Me.tStrip)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpTopic = "Program_Tabs.Browser_Tab.html"
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(280, 0)
        Me.Name = "BrowseFrm"
        Me.Text = "Browser (Alt+B)"
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.UrlMenu.ResumeLayout(False)
        Me.ContMenu.ResumeLayout(False)
        Me.EditMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabBar As DOMView2.DVTabStrip
    Public WithEvents tStrip As DOMView2.DVAddressBar
    Public WithEvents ToolStripSeparator4 As ToolStripSeparator
    Public WithEvents MoreBtn As ToolStripDropDownButton
    Friend WithEvents ZoomMenu As ToolStripMenuItem
    Friend WithEvents Zoom75Men As ToolStripMenuItem
    Friend WithEvents Zoom100Men As ToolStripMenuItem
    Friend WithEvents Zoom125Men As ToolStripMenuItem
    Friend WithEvents Zoom150Men As ToolStripMenuItem
    Friend WithEvents FindMenu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents PrintPageMenu As ToolStripMenuItem
    Friend WithEvents ViewFrameMenu As ToolStripMenuItem
    Friend WithEvents ViewSourceMenu As ToolStripMenuItem
    Friend WithEvents ContMenu As ContextMenuStrip
    Friend WithEvents OpenUrlMenu As ToolStripMenuItem
    Friend WithEvents OpenTabMenu As ToolStripMenuItem
    Friend WithEvents OpenDefMenu As ToolStripMenuItem
    Friend WithEvents spOpen As ToolStripSeparator
    Friend WithEvents BackMenu As ToolStripMenuItem
    Friend WithEvents ForwardMenu As ToolStripMenuItem
    Friend WithEvents RefreshMenu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents SelectPageMenu As ToolStripMenuItem
    Friend WithEvents CopyPageMenu As ToolStripMenuItem
    Friend WithEvents CopyUrlMenu As ToolStripMenuItem
    Friend WithEvents mnSplitCopy As ToolStripSeparator
    Friend WithEvents SelectSalesMenu As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As ToolStripMenuItem
    Friend WithEvents mnPrime As ToolStripMenuItem
    Friend WithEvents QueueSalesMenu As ToolStripMenuItem
    Friend WithEvents CollectSalesMenu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents DespatchSalesMenu As ToolStripMenuItem
    Friend WithEvents UploadInvoiceMenu As ToolStripMenuItem
    Friend WithEvents EditMenu As ContextMenuStrip
    Friend WithEvents CutMenu As ToolStripMenuItem
    Friend WithEvents CopyMenu As ToolStripMenuItem
    Friend WithEvents PasteMenu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents SelectAllMenu As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As ToolStripMenuItem
    Public WithEvents SelectBtn As ToolStripDropDownButton
    Public WithEvents mnTickUncollected As ToolStripMenuItem
    Public WithEvents mnTickFailed As ToolStripMenuItem
    Public WithEvents mnTickQueued As ToolStripMenuItem
    Public WithEvents mnTickCollected As ToolStripMenuItem
    Public WithEvents mnTickPrinted As ToolStripMenuItem
    Public WithEvents mnTickShipped As ToolStripMenuItem
    Public WithEvents mnTickUpdated As ToolStripMenuItem
    Public WithEvents SalesBtn As ToolStripDropDownButton
    Public WithEvents QueueMen As ToolStripMenuItem
    Public WithEvents CollectMen As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Public WithEvents DespatchMen As ToolStripMenuItem
    Friend WithEvents CheckMen As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents InvoiceMen As ToolStripMenuItem
    Friend WithEvents CheckDespatchMenu As ToolStripMenuItem
    Friend WithEvents EditLoginMenu As ToolStripMenuItem
    Public WithEvents BookMkBtn As ToolStripDropDownButton
    Friend WithEvents MenRecentPages As ToolStripMenuItem
    Friend WithEvents MenStartupTabs As ToolStripMenuItem
    Friend WithEvents SaveStartupMen As ToolStripMenuItem
    Friend WithEvents OpenStartupMen As ToolStripMenuItem
    Friend WithEvents MenAddBookMark As ToolStripMenuItem
    Friend WithEvents AmendPage As ToolStripMenuItem
    Friend WithEvents AmendMenu As ToolStripMenuItem
    Friend WithEvents RemoveMenu As ToolStripMenuItem
    Friend WithEvents SepBookmark As ToolStripSeparator
    Friend WithEvents ShowDownloadMenu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents VersionMenu As ToolStripMenuItem
    Friend WithEvents UrlMenu As ContextMenuStrip
    Friend WithEvents UrlCut As ToolStripMenuItem
    Friend WithEvents UrlCopy As ToolStripMenuItem
    Friend WithEvents UrlPaste As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents UrlSelAll As ToolStripMenuItem
    Friend WithEvents UrlClear As ToolStripMenuItem
End Class
