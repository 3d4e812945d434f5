<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CEFTabFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CEFTabFrm))
        Me.tStrip = New CSBrowser.CSNavStrip()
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
        Me.CheckMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.InvoiceMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.CarrierBtn = New System.Windows.Forms.ToolStripDropDownButton()
        Me.UploadMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.MappingMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.LabelMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrackMen = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintPageMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewSourceMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewFrameMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabBar = New CSBrowser.CSTabStrip()
        Me.DLBar = New CSBrowser.DownloadBar()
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
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.UploadInvoiceMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnSplitSales = New System.Windows.Forms.ToolStripSeparator()
        Me.DirectMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmDirectPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmDirectEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SpellMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpellSep = New System.Windows.Forms.ToolStripSeparator()
        Me.CutMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.tStrip.SuspendLayout()
        Me.ContMenu.SuspendLayout()
        Me.EditMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.CanOverflow = False
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BookMkBtn, Me.SelectBtn, Me.SalesBtn, Me.CarrierBtn, Me.ToolStripSeparator4, Me.MoreBtn})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.tStrip.ShowSearchSuggestions = True
        Me.tStrip.ShowVisitedSuggestions = True
        Me.tStrip.Size = New System.Drawing.Size(800, 47)
        Me.tStrip.TabIndex = 0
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
        Me.SalesBtn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.QueueMen, Me.CollectMen, Me.ToolStripSeparator3, Me.DespatchMen, Me.CheckMen, Me.ToolStripSeparator6, Me.InvoiceMen})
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
        'CheckMen
        '
        Me.CheckMen.Enabled = False
        Me.CheckMen.Name = "CheckMen"
        Me.CheckMen.Size = New System.Drawing.Size(203, 26)
        Me.CheckMen.Text = "Check Feed Submission"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(200, 6)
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
        'CarrierBtn
        '
        Me.CarrierBtn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UploadMen, Me.MappingMen, Me.ToolStripSeparator7, Me.LabelMen, Me.TrackMen})
        Me.CarrierBtn.Image = CType(resources.GetObject("CarrierBtn.Image"), System.Drawing.Image)
        Me.CarrierBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CarrierBtn.Name = "CarrierBtn"
        Me.CarrierBtn.Size = New System.Drawing.Size(55, 44)
        Me.CarrierBtn.Text = "Carrier"
        Me.CarrierBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'UploadMen
        '
        Me.UploadMen.Enabled = False
        Me.UploadMen.Image = CType(resources.GetObject("UploadMen.Image"), System.Drawing.Image)
        Me.UploadMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.UploadMen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UploadMen.Name = "UploadMen"
        Me.UploadMen.ShowShortcutKeys = False
        Me.UploadMen.Size = New System.Drawing.Size(205, 26)
        Me.UploadMen.Text = "Upload Shipment Details"
        Me.UploadMen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'MappingMen
        '
        Me.MappingMen.Image = CType(resources.GetObject("MappingMen.Image"), System.Drawing.Image)
        Me.MappingMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MappingMen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MappingMen.Name = "MappingMen"
        Me.MappingMen.ShowShortcutKeys = False
        Me.MappingMen.Size = New System.Drawing.Size(205, 26)
        Me.MappingMen.Text = "Upload Column Mapping"
        Me.MappingMen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.MappingMen.Visible = False
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(202, 6)
        '
        'LabelMen
        '
        Me.LabelMen.Enabled = False
        Me.LabelMen.Image = CType(resources.GetObject("LabelMen.Image"), System.Drawing.Image)
        Me.LabelMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.LabelMen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.LabelMen.Name = "LabelMen"
        Me.LabelMen.ShowShortcutKeys = False
        Me.LabelMen.Size = New System.Drawing.Size(205, 26)
        Me.LabelMen.Text = "Download Carrier Labels"
        Me.LabelMen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'TrackMen
        '
        Me.TrackMen.Enabled = False
        Me.TrackMen.Image = CType(resources.GetObject("TrackMen.Image"), System.Drawing.Image)
        Me.TrackMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TrackMen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TrackMen.Name = "TrackMen"
        Me.TrackMen.ShowShortcutKeys = False
        Me.TrackMen.Size = New System.Drawing.Size(205, 26)
        Me.TrackMen.Text = "Download Tracking Ids"
        Me.TrackMen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
        Me.MoreBtn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZoomMenu, Me.FindMenu, Me.ToolStripSeparator2, Me.PrintPageMenu, Me.ViewSourceMenu, Me.ViewFrameMenu, Me.ToolStripSeparator5, Me.MenSettings})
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
        Me.ZoomMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Zoom75Men, Me.ToolStripMenuItem9, Me.Zoom100Men, Me.ToolStripMenuItem10, Me.Zoom125Men, Me.Zoom150Men, Me.ToolStripMenuItem11})
        Me.ZoomMenu.Image = CType(resources.GetObject("ZoomMenu.Image"), System.Drawing.Image)
        Me.ZoomMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ZoomMenu.Name = "ZoomMenu"
        Me.ZoomMenu.Size = New System.Drawing.Size(216, 26)
        Me.ZoomMenu.Text = "Zoom"
        '
        'Zoom75Men
        '
        Me.Zoom75Men.BackColor = System.Drawing.SystemColors.Control
        Me.Zoom75Men.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom75Men.Name = "Zoom75Men"
        Me.Zoom75Men.Padding = New System.Windows.Forms.Padding(0)
        Me.Zoom75Men.ShowShortcutKeys = False
        Me.Zoom75Men.Size = New System.Drawing.Size(104, 20)
        Me.Zoom75Men.Text = "75%"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(104, 22)
        Me.ToolStripMenuItem9.Text = "90%"
        '
        'Zoom100Men
        '
        Me.Zoom100Men.BackColor = System.Drawing.SystemColors.Control
        Me.Zoom100Men.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom100Men.Name = "Zoom100Men"
        Me.Zoom100Men.Padding = New System.Windows.Forms.Padding(0)
        Me.Zoom100Men.ShowShortcutKeys = False
        Me.Zoom100Men.Size = New System.Drawing.Size(104, 20)
        Me.Zoom100Men.Text = "100%"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(104, 22)
        Me.ToolStripMenuItem10.Text = "110%"
        '
        'Zoom125Men
        '
        Me.Zoom125Men.BackColor = System.Drawing.SystemColors.Control
        Me.Zoom125Men.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom125Men.Name = "Zoom125Men"
        Me.Zoom125Men.Padding = New System.Windows.Forms.Padding(0)
        Me.Zoom125Men.ShowShortcutKeys = False
        Me.Zoom125Men.Size = New System.Drawing.Size(104, 20)
        Me.Zoom125Men.Text = "125%"
        '
        'Zoom150Men
        '
        Me.Zoom150Men.BackColor = System.Drawing.SystemColors.Control
        Me.Zoom150Men.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom150Men.Name = "Zoom150Men"
        Me.Zoom150Men.Padding = New System.Windows.Forms.Padding(0)
        Me.Zoom150Men.ShowShortcutKeys = False
        Me.Zoom150Men.Size = New System.Drawing.Size(104, 20)
        Me.Zoom150Men.Text = "150%"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(104, 22)
        Me.ToolStripMenuItem11.Text = "175%"
        '
        'FindMenu
        '
        Me.FindMenu.Image = CType(resources.GetObject("FindMenu.Image"), System.Drawing.Image)
        Me.FindMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FindMenu.Name = "FindMenu"
        Me.FindMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FindMenu.Size = New System.Drawing.Size(216, 26)
        Me.FindMenu.Text = "Find on Page"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(213, 6)
        '
        'PrintPageMenu
        '
        Me.PrintPageMenu.Image = My.Resources.Resources.print
        Me.PrintPageMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PrintPageMenu.Name = "PrintPageMenu"
        Me.PrintPageMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.PrintPageMenu.Size = New System.Drawing.Size(216, 26)
        Me.PrintPageMenu.Text = "Print Page to PDF"
        '
        'ViewSourceMenu
        '
        Me.ViewSourceMenu.BackColor = System.Drawing.SystemColors.Control
        Me.ViewSourceMenu.Image = CType(resources.GetObject("ViewSourceMenu.Image"), System.Drawing.Image)
        Me.ViewSourceMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ViewSourceMenu.Name = "ViewSourceMenu"
        Me.ViewSourceMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.ViewSourceMenu.Size = New System.Drawing.Size(216, 26)
        Me.ViewSourceMenu.Text = "View Page Source"
        '
        'ViewFrameMenu
        '
        Me.ViewFrameMenu.Image = CType(resources.GetObject("ViewFrameMenu.Image"), System.Drawing.Image)
        Me.ViewFrameMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ViewFrameMenu.Name = "ViewFrameMenu"
        Me.ViewFrameMenu.Size = New System.Drawing.Size(216, 26)
        Me.ViewFrameMenu.Text = "View Frame Source"
        Me.ViewFrameMenu.Visible = False
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(213, 6)
        '
        'MenSettings
        '
        Me.MenSettings.Image = CType(resources.GetObject("MenSettings.Image"), System.Drawing.Image)
        Me.MenSettings.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MenSettings.Name = "MenSettings"
        Me.MenSettings.Size = New System.Drawing.Size(216, 26)
        Me.MenSettings.Text = "Settings"
        '
        'TabBar
        '
        Me.TabBar.AutoSize = False
        Me.TabBar.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabBar.CanOverflow = False
        Me.TabBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TabBar.Location = New System.Drawing.Point(0, 47)
        Me.TabBar.Name = "TabBar"
        Me.TabBar.Padding = New System.Windows.Forms.Padding(4, 0, 1, 0)
        Me.TabBar.Size = New System.Drawing.Size(800, 32)
        Me.TabBar.TabActiveColor = System.Drawing.Color.WhiteSmoke
        Me.TabBar.TabBackColor = System.Drawing.Color.Gainsboro
        Me.TabBar.TabBorderColor = System.Drawing.Color.LightGray
        Me.TabBar.TabCornerRadius = 10
        Me.TabBar.TabHoverColor = System.Drawing.Color.WhiteSmoke
        Me.TabBar.TabIndex = 3
        Me.TabBar.Text = "Tabs"
        '
        'DLBar
        '
        Me.DLBar.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DLBar.CanOverflow = False
        Me.DLBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DLBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.DLBar.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.DLBar.Location = New System.Drawing.Point(0, 417)
        Me.DLBar.Name = "DLBar"
        Me.DLBar.Padding = New System.Windows.Forms.Padding(5)
        Me.DLBar.Size = New System.Drawing.Size(800, 33)
        Me.DLBar.TabIndex = 4
        Me.DLBar.Text = "DownloadBar1"
        '
        'ContMenu
        '
        Me.ContMenu.BackColor = System.Drawing.Color.White
        Me.ContMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenUrlMenu, Me.OpenTabMenu, Me.OpenDefMenu, Me.spOpen, Me.BackMenu, Me.ForwardMenu, Me.RefreshMenu, Me.ToolStripSeparator8, Me.SelectPageMenu, Me.CopyPageMenu, Me.CopyUrlMenu, Me.mnSplitCopy, Me.SelectSalesMenu, Me.QueueSalesMenu, Me.CollectSalesMenu, Me.ToolStripSeparator1, Me.DespatchSalesMenu, Me.UploadInvoiceMenu, Me.mnSplitSales, Me.DirectMenu})
        Me.ContMenu.Name = "mContext"
        Me.ContMenu.Size = New System.Drawing.Size(165, 424)
        '
        'OpenUrlMenu
        '
        Me.OpenUrlMenu.BackColor = System.Drawing.Color.White
        Me.OpenUrlMenu.Image = My.Resources.Resources.launch
        Me.OpenUrlMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpenUrlMenu.Name = "OpenUrlMenu"
        Me.OpenUrlMenu.ShowShortcutKeys = False
        Me.OpenUrlMenu.Size = New System.Drawing.Size(164, 26)
        Me.OpenUrlMenu.Text = "Open"
        '
        'OpenTabMenu
        '
        Me.OpenTabMenu.BackColor = System.Drawing.Color.White
        Me.OpenTabMenu.Image = CType(resources.GetObject("OpenTabMenu.Image"), System.Drawing.Image)
        Me.OpenTabMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpenTabMenu.Name = "OpenTabMenu"
        Me.OpenTabMenu.ShowShortcutKeys = False
        Me.OpenTabMenu.Size = New System.Drawing.Size(164, 26)
        Me.OpenTabMenu.Text = "Open in new Tab"
        '
        'OpenDefMenu
        '
        Me.OpenDefMenu.BackColor = System.Drawing.Color.White
        Me.OpenDefMenu.Image = My.Resources.Resources.webpage
        Me.OpenDefMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpenDefMenu.Name = "OpenDefMenu"
        Me.OpenDefMenu.ShowShortcutKeys = False
        Me.OpenDefMenu.Size = New System.Drawing.Size(164, 26)
        Me.OpenDefMenu.Text = "Open in browser"
        '
        'spOpen
        '
        Me.spOpen.BackColor = System.Drawing.Color.White
        Me.spOpen.Name = "spOpen"
        Me.spOpen.Size = New System.Drawing.Size(161, 6)
        '
        'BackMenu
        '
        Me.BackMenu.BackColor = System.Drawing.Color.White
        Me.BackMenu.Image = CType(resources.GetObject("BackMenu.Image"), System.Drawing.Image)
        Me.BackMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BackMenu.Name = "BackMenu"
        Me.BackMenu.ShowShortcutKeys = False
        Me.BackMenu.Size = New System.Drawing.Size(164, 26)
        Me.BackMenu.Text = "Back"
        '
        'ForwardMenu
        '
        Me.ForwardMenu.BackColor = System.Drawing.Color.White
        Me.ForwardMenu.Image = CType(resources.GetObject("ForwardMenu.Image"), System.Drawing.Image)
        Me.ForwardMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ForwardMenu.Name = "ForwardMenu"
        Me.ForwardMenu.ShowShortcutKeys = False
        Me.ForwardMenu.Size = New System.Drawing.Size(164, 26)
        Me.ForwardMenu.Text = "Forward"
        '
        'RefreshMenu
        '
        Me.RefreshMenu.BackColor = System.Drawing.Color.White
        Me.RefreshMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RefreshMenu.Name = "RefreshMenu"
        Me.RefreshMenu.ShowShortcutKeys = False
        Me.RefreshMenu.Size = New System.Drawing.Size(164, 26)
        Me.RefreshMenu.Text = "Refresh"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.BackColor = System.Drawing.Color.White
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(161, 6)
        '
        'SelectPageMenu
        '
        Me.SelectPageMenu.BackColor = System.Drawing.Color.White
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
        Me.CopyPageMenu.BackColor = System.Drawing.Color.White
        Me.CopyPageMenu.Image = My.Resources.Resources.copy
        Me.CopyPageMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CopyPageMenu.Name = "CopyPageMenu"
        Me.CopyPageMenu.ShowShortcutKeys = False
        Me.CopyPageMenu.Size = New System.Drawing.Size(164, 26)
        Me.CopyPageMenu.Text = "Copy"
        '
        'CopyUrlMenu
        '
        Me.CopyUrlMenu.BackColor = System.Drawing.Color.White
        Me.CopyUrlMenu.Image = CType(resources.GetObject("CopyUrlMenu.Image"), System.Drawing.Image)
        Me.CopyUrlMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CopyUrlMenu.Name = "CopyUrlMenu"
        Me.CopyUrlMenu.ShowShortcutKeys = False
        Me.CopyUrlMenu.Size = New System.Drawing.Size(164, 26)
        Me.CopyUrlMenu.Text = "Copy Shortcut"
        '
        'mnSplitCopy
        '
        Me.mnSplitCopy.BackColor = System.Drawing.Color.White
        Me.mnSplitCopy.Name = "mnSplitCopy"
        Me.mnSplitCopy.Size = New System.Drawing.Size(161, 6)
        '
        'SelectSalesMenu
        '
        Me.SelectSalesMenu.BackColor = System.Drawing.Color.White
        Me.SelectSalesMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.ToolStripMenuItem8, Me.mnPrime})
        Me.SelectSalesMenu.Image = CType(resources.GetObject("SelectSalesMenu.Image"), System.Drawing.Image)
        Me.SelectSalesMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SelectSalesMenu.Name = "SelectSalesMenu"
        Me.SelectSalesMenu.ShowShortcutKeys = False
        Me.SelectSalesMenu.Size = New System.Drawing.Size(164, 26)
        Me.SelectSalesMenu.Text = "Select Sales"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Image = CType(resources.GetObject("ToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.ShortcutKeyDisplayString = "-1"
        Me.ToolStripMenuItem1.ShowShortcutKeys = False
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(135, 26)
        Me.ToolStripMenuItem1.Tag = "-1"
        Me.ToolStripMenuItem1.Text = "Uncollected"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Image = CType(resources.GetObject("ToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.ShortcutKeyDisplayString = "2"
        Me.ToolStripMenuItem2.ShowShortcutKeys = False
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(135, 26)
        Me.ToolStripMenuItem2.Text = "Cancelled"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Image = CType(resources.GetObject("ToolStripMenuItem3.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.ShortcutKeyDisplayString = "3"
        Me.ToolStripMenuItem3.ShowShortcutKeys = False
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(135, 26)
        Me.ToolStripMenuItem3.Text = "Failed"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Image = CType(resources.GetObject("ToolStripMenuItem4.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.ShortcutKeyDisplayString = "1"
        Me.ToolStripMenuItem4.ShowShortcutKeys = False
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(135, 26)
        Me.ToolStripMenuItem4.Text = "Queued"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Image = CType(resources.GetObject("ToolStripMenuItem5.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.ShortcutKeyDisplayString = "4"
        Me.ToolStripMenuItem5.ShowShortcutKeys = False
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(135, 26)
        Me.ToolStripMenuItem5.Text = "Collected"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Image = CType(resources.GetObject("ToolStripMenuItem6.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.ShortcutKeyDisplayString = "5"
        Me.ToolStripMenuItem6.ShowShortcutKeys = False
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(135, 26)
        Me.ToolStripMenuItem6.Text = "Printed"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Image = CType(resources.GetObject("ToolStripMenuItem7.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem7.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.ShortcutKeyDisplayString = "6"
        Me.ToolStripMenuItem7.ShowShortcutKeys = False
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(135, 26)
        Me.ToolStripMenuItem7.Text = "Shipped"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Image = CType(resources.GetObject("ToolStripMenuItem8.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem8.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.ShortcutKeyDisplayString = "7"
        Me.ToolStripMenuItem8.ShowShortcutKeys = False
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(135, 26)
        Me.ToolStripMenuItem8.Text = "Updated"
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
        Me.QueueSalesMenu.BackColor = System.Drawing.Color.White
        Me.QueueSalesMenu.Image = CType(resources.GetObject("QueueSalesMenu.Image"), System.Drawing.Image)
        Me.QueueSalesMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.QueueSalesMenu.Name = "QueueSalesMenu"
        Me.QueueSalesMenu.ShowShortcutKeys = False
        Me.QueueSalesMenu.Size = New System.Drawing.Size(164, 26)
        Me.QueueSalesMenu.Text = "Queue Sales"
        '
        'CollectSalesMenu
        '
        Me.CollectSalesMenu.BackColor = System.Drawing.Color.White
        Me.CollectSalesMenu.Image = CType(resources.GetObject("CollectSalesMenu.Image"), System.Drawing.Image)
        Me.CollectSalesMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CollectSalesMenu.Name = "CollectSalesMenu"
        Me.CollectSalesMenu.ShowShortcutKeys = False
        Me.CollectSalesMenu.Size = New System.Drawing.Size(164, 26)
        Me.CollectSalesMenu.Text = "Collect Sales"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.BackColor = System.Drawing.Color.White
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(161, 6)
        '
        'DespatchSalesMenu
        '
        Me.DespatchSalesMenu.BackColor = System.Drawing.Color.White
        Me.DespatchSalesMenu.Image = CType(resources.GetObject("DespatchSalesMenu.Image"), System.Drawing.Image)
        Me.DespatchSalesMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DespatchSalesMenu.Name = "DespatchSalesMenu"
        Me.DespatchSalesMenu.ShowShortcutKeys = False
        Me.DespatchSalesMenu.Size = New System.Drawing.Size(164, 26)
        Me.DespatchSalesMenu.Text = "Despatch Sales"
        '
        'UploadInvoiceMenu
        '
        Me.UploadInvoiceMenu.BackColor = System.Drawing.Color.White
        Me.UploadInvoiceMenu.Image = CType(resources.GetObject("UploadInvoiceMenu.Image"), System.Drawing.Image)
        Me.UploadInvoiceMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.UploadInvoiceMenu.Name = "UploadInvoiceMenu"
        Me.UploadInvoiceMenu.Size = New System.Drawing.Size(164, 26)
        Me.UploadInvoiceMenu.Text = "Upload Invoices"
        '
        'mnSplitSales
        '
        Me.mnSplitSales.BackColor = System.Drawing.Color.White
        Me.mnSplitSales.Name = "mnSplitSales"
        Me.mnSplitSales.Size = New System.Drawing.Size(161, 6)
        '
        'DirectMenu
        '
        Me.DirectMenu.BackColor = System.Drawing.Color.White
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
        'EditMenu
        '
        Me.EditMenu.BackColor = System.Drawing.Color.White
        Me.EditMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SpellMenu, Me.AddMenu, Me.SpellSep, Me.CutMenu, Me.CopyMenu, Me.PasteMenu, Me.ToolStripSeparator9, Me.SelectAllMenu})
        Me.EditMenu.Name = "EditMenu"
        Me.EditMenu.Size = New System.Drawing.Size(174, 172)
        '
        'SpellMenu
        '
        Me.SpellMenu.Name = "SpellMenu"
        Me.SpellMenu.Size = New System.Drawing.Size(173, 26)
        Me.SpellMenu.Text = "Suggestions"
        '
        'AddMenu
        '
        Me.AddMenu.Name = "AddMenu"
        Me.AddMenu.Size = New System.Drawing.Size(173, 26)
        Me.AddMenu.Text = "Add to Dictionary"
        '
        'SpellSep
        '
        Me.SpellSep.Name = "SpellSep"
        Me.SpellSep.Size = New System.Drawing.Size(170, 6)
        '
        'CutMenu
        '
        Me.CutMenu.Image = My.Resources.Resources.cut
        Me.CutMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CutMenu.Name = "CutMenu"
        Me.CutMenu.Size = New System.Drawing.Size(173, 26)
        Me.CutMenu.Text = "Cut"
        '
        'CopyMenu
        '
        Me.CopyMenu.Image = My.Resources.Resources.copy
        Me.CopyMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CopyMenu.Name = "CopyMenu"
        Me.CopyMenu.Size = New System.Drawing.Size(173, 26)
        Me.CopyMenu.Text = "Copy"
        '
        'PasteMenu
        '
        Me.PasteMenu.Image = My.Resources.Resources.paste
        Me.PasteMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PasteMenu.Name = "PasteMenu"
        Me.PasteMenu.Size = New System.Drawing.Size(173, 26)
        Me.PasteMenu.Text = "Paste"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(170, 6)
        '
        'SelectAllMenu
        '
        Me.SelectAllMenu.Image = CType(resources.GetObject("SelectAllMenu.Image"), System.Drawing.Image)
        Me.SelectAllMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SelectAllMenu.Name = "SelectAllMenu"
        Me.SelectAllMenu.Size = New System.Drawing.Size(173, 26)
        Me.SelectAllMenu.Text = "Select All"
        '
        'CEFTabFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.DLBar)
        Me.Controls.Add(Me.TabBar)
        Me.Controls.Add(Me.tStrip)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpTopic = "Tab-Browser/browser.html"
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(240, 0)
        Me.Name = "CEFTabFrm"
        Me.Text = "Browser"
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.ContMenu.ResumeLayout(False)
        Me.EditMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabBar As CSBrowser.CSTabStrip
    Friend WithEvents DLBar As CSBrowser.DownloadBar
    Public WithEvents tStrip As CSBrowser.CSNavStrip
    Public WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents MoreBtn As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ZoomMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Zoom75Men As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Zoom100Men As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Zoom125Men As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Zoom150Men As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FindMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintPageMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewFrameMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewSourceMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OpenUrlMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenTabMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenDefMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents spOpen As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BackMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ForwardMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectPageMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyPageMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyUrlMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnSplitCopy As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectSalesMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnPrime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QueueSalesMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CollectSalesMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DespatchSalesMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UploadInvoiceMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnSplitSales As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DirectMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmDirectPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmDirectEmail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CutMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectAllMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpellMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpellSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents BookMkBtn As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents StartupPagesMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveStartupMen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenStartupMen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddBookMarkMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AmendPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AmendMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SepBookmark As System.Windows.Forms.ToolStripSeparator
    Public WithEvents SelectBtn As System.Windows.Forms.ToolStripDropDownButton
    Public WithEvents mnTickUncollected As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnTickCancelled As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnTickFailed As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnTickQueued As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnTickCollected As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnTickPrinted As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnTickShipped As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnTickUpdated As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents SalesBtn As System.Windows.Forms.ToolStripDropDownButton
    Public WithEvents QueueMen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents CollectMen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents DespatchMen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckMen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InvoiceMen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents CarrierBtn As System.Windows.Forms.ToolStripDropDownButton
    Public WithEvents UploadMen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MappingMen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents LabelMen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents TrackMen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenSettings As System.Windows.Forms.ToolStripMenuItem
End Class
