Partial Class IRecordFrm
    Inherits HForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IRecordFrm))
        Me.tStrip = New System.Windows.Forms.ToolStrip()
        Me.txFilter = New GarteFen.Extensions.TSTextBox(Me.components)
        Me.btFilters = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btInvert = New System.Windows.Forms.ToolStripButton()
        Me.btCheck = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.btSelect = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btSort = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnInvertSort = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnSortCollect = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.btPrint = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnPicking = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnPacking = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnPostal = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnInvoice = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnPrintDialog = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnQuickPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnMarkPrinted = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnPrintOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.btShip = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnCarrier = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnImportPDF = New System.Windows.Forms.ToolStripMenuItem()
        Me.spLabels = New System.Windows.Forms.ToolStripSeparator()
        Me.mnCreateDemand = New System.Windows.Forms.ToolStripMenuItem()
        Me.spAmend = New System.Windows.Forms.ToolStripSeparator()
        Me.mnAmendCarrier = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnAmend = New System.Windows.Forms.ToolStripMenuItem()
        Me.spShipped = New System.Windows.Forms.ToolStripSeparator()
        Me.mnMarkShipped = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnScanShipped = New System.Windows.Forms.ToolStripMenuItem()
        Me.spEdit = New System.Windows.Forms.ToolStripSeparator()
        Me.mnEditShipper = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnEditQuickMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnShipRules = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btEmail = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnMailHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnEmailSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnEmailExclude = New System.Windows.Forms.ToolStripMenuItem()
        Me.btRecords = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnSelectedCSV = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnVisibleCSV = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnSelectedXML = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnVisibleXML = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnEditCSV = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnEditXML = New System.Windows.Forms.ToolStripMenuItem()
        Me.spTradebox = New System.Windows.Forms.ToolStripSeparator()
        Me.mnTradeBox = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnAnnotate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnHold = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnRelease = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnTransOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnTransIn = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnResend = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMarkCompleted = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnRemoveRecs = New System.Windows.Forms.ToolStripMenuItem()
        Me.spSearch = New System.Windows.Forms.ToolStripSeparator()
        Me.txFind = New GarteFen.Extensions.TSTextBox(Me.components)
        Me.btDates = New System.Windows.Forms.ToolStripDropDownButton()
        Me.DateMen = New GarteFen.PackingPartnerV3.TSSearchDates()
        Me.btSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.pnRecords = New System.Windows.Forms.Panel()
        Me.pnView = New System.Windows.Forms.Panel()
        Me.wbView = New System.Windows.Forms.WebBrowser()
        Me.cmView = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmPrinting = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmPickList = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmPackList = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmPostRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmMarkPrinted = New System.Windows.Forms.ToolStripMenuItem()
        Me.csPrint = New System.Windows.Forms.ToolStripSeparator()
        Me.cmShipping = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCarrier = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmMarkShipped = New System.Windows.Forms.ToolStripMenuItem()
        Me.cpCreateDemand = New System.Windows.Forms.ToolStripSeparator()
        Me.cmCreateDemand = New System.Windows.Forms.ToolStripMenuItem()
        Me.cpShippingRules = New System.Windows.Forms.ToolStripSeparator()
        Me.cmShipRules = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmAmendCarrier = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCarrierSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmChangeWeight = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmAmendContact = New System.Windows.Forms.ToolStripMenuItem()
        Me.csEdit = New System.Windows.Forms.ToolStripSeparator()
        Me.cmSplit = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCombine = New System.Windows.Forms.ToolStripMenuItem()
        Me.csDespatch = New System.Windows.Forms.ToolStripSeparator()
        Me.cmAnnotate = New System.Windows.Forms.ToolStripMenuItem()
        Me.spAnnotate = New System.Windows.Forms.ToolStripSeparator()
        Me.cmHold = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmRelease = New System.Windows.Forms.ToolStripMenuItem()
        Me.spCopy = New System.Windows.Forms.ToolStripSeparator()
        Me.cmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCopyName = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCopyPostcode = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCopyShortcut = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCopyEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmViewLabel = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.vsBar = New System.Windows.Forms.VScrollBar()
        Me.tlHeader = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbAll = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tHint = New GarteFen.PackingPartnerV3.HintPage()
        Me.tsView = New System.Windows.Forms.ToolStrip()
        Me.btView = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnCollected = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnPrinted = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnShipped = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCompleted = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnHolding = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCurrent = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnArchive = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.lbInfo = New System.Windows.Forms.ToolStripLabel()
        Me.lbMarked = New System.Windows.Forms.ToolStripLabel()
        Me.tProg = New System.Windows.Forms.Timer(Me.components)
        Me.tTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tStrip.SuspendLayout()
        Me.pnRecords.SuspendLayout()
        Me.pnView.SuspendLayout()
        Me.cmView.SuspendLayout()
        Me.tlHeader.SuspendLayout()
        Me.tsView.SuspendLayout()
        Me.SuspendLayout()
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.CanOverflow = False
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txFilter, Me.btFilters, Me.btInvert, Me.btCheck, Me.ToolStripSeparator12, Me.btSelect, Me.btSort, Me.ToolStripSeparator24, Me.btPrint, Me.btShip, Me.ToolStripSeparator1, Me.btEmail, Me.btRecords, Me.spSearch, Me.txFind, Me.btDates, Me.btSearch})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.tStrip.Size = New System.Drawing.Size(851, 47)
        Me.tStrip.TabIndex = 3
        Me.tStrip.Tag = "border"
        '
        'txFilter
        '
        Me.txFilter.AcceptsReturn = True
        Me.txFilter.AcceptsTab = True
        Me.txFilter.AutoSize = False
        Me.txFilter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txFilter.ClearVisible = True
        Me.txFilter.Delay = 700
        Me.txFilter.ForeColor = System.Drawing.Color.Gray
        Me.txFilter.Name = "txFilter"
        Me.txFilter.Padding = New System.Windows.Forms.Padding(4)
        Me.txFilter.Prompt = "Filter records"
        Me.txFilter.Size = New System.Drawing.Size(120, 47)
        '
        'btFilters
        '
        Me.btFilters.Image = CType(resources.GetObject("btFilters.Image"), System.Drawing.Image)
        Me.btFilters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFilters.Name = "btFilters"
        Me.btFilters.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.btFilters.Size = New System.Drawing.Size(49, 44)
        Me.btFilters.Text = "Filter"
        Me.btFilters.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btFilters.ToolTipText = "Filters"
        '
        'btInvert
        '
        Me.btInvert.CheckOnClick = True
        Me.btInvert.Image = My.Resources.Resources.filter_invert
        Me.btInvert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btInvert.Name = "btInvert"
        Me.btInvert.Size = New System.Drawing.Size(42, 44)
        Me.btInvert.Text = "Invert"
        Me.btInvert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btCheck
        '
        Me.btCheck.CheckOnClick = True
        Me.btCheck.Image = My.Resources.Resources.filter_select
        Me.btCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btCheck.Name = "btCheck"
        Me.btCheck.Size = New System.Drawing.Size(46, 44)
        Me.btCheck.Text = "Ticked"
        Me.btCheck.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btCheck.ToolTipText = "Ticked only"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 47)
        '
        'btSelect
        '
        Me.btSelect.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem8, Me.ToolStripMenuItem9, Me.ToolStripMenuItem10, Me.ToolStripMenuItem11, Me.ToolStripMenuItem12})
        Me.btSelect.Image = CType(resources.GetObject("btSelect.Image"), System.Drawing.Image)
        Me.btSelect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSelect.Name = "btSelect"
        Me.btSelect.Size = New System.Drawing.Size(52, 44)
        Me.btSelect.Text = "Select"
        Me.btSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btSelect.ToolTipText = "Tick records"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.ShowShortcutKeys = False
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(86, 22)
        Me.ToolStripMenuItem1.Text = "25"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.ShowShortcutKeys = False
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(86, 22)
        Me.ToolStripMenuItem2.Tag = "0"
        Me.ToolStripMenuItem2.Text = "50"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.ShowShortcutKeys = False
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(86, 22)
        Me.ToolStripMenuItem5.Text = "100"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.ShowShortcutKeys = False
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(86, 22)
        Me.ToolStripMenuItem6.Text = "150"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.ShowShortcutKeys = False
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(86, 22)
        Me.ToolStripMenuItem8.Text = "200"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.ShowShortcutKeys = False
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(86, 22)
        Me.ToolStripMenuItem9.Text = "250"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.ShowShortcutKeys = False
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(86, 22)
        Me.ToolStripMenuItem10.Text = "300"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.ShowShortcutKeys = False
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(86, 22)
        Me.ToolStripMenuItem11.Text = "400"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.ShowShortcutKeys = False
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(86, 22)
        Me.ToolStripMenuItem12.Text = "500"
        '
        'btSort
        '
        Me.btSort.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnInvertSort, Me.ToolStripSeparator4, Me.mnSortCollect})
        Me.btSort.Image = My.Resources.Resources.sort_az_32
        Me.btSort.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSort.Name = "btSort"
        Me.btSort.Size = New System.Drawing.Size(42, 44)
        Me.btSort.Text = "Sort"
        Me.btSort.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btSort.ToolTipText = "Sort Order"
        '
        'mnInvertSort
        '
        Me.mnInvertSort.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnInvertSort.Name = "mnInvertSort"
        Me.mnInvertSort.ShowShortcutKeys = False
        Me.mnInvertSort.Size = New System.Drawing.Size(137, 22)
        Me.mnInvertSort.Text = "Sort Order"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(134, 6)
        '
        'mnSortCollect
        '
        Me.mnSortCollect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnSortCollect.Name = "mnSortCollect"
        Me.mnSortCollect.ShowShortcutKeys = False
        Me.mnSortCollect.Size = New System.Drawing.Size(137, 22)
        Me.mnSortCollect.Tag = "0"
        Me.mnSortCollect.Text = "Collect Order"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(6, 47)
        '
        'btPrint
        '
        Me.btPrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnPicking, Me.mnPacking, Me.mnPostal, Me.ToolStripSeparator16, Me.mnInvoice, Me.ToolStripSeparator23, Me.mnPrintDialog, Me.mnQuickPrint, Me.mnPreview, Me.ToolStripSeparator5, Me.mnMarkPrinted, Me.ToolStripSeparator6, Me.mnPrintOptions})
        Me.btPrint.Image = CType(resources.GetObject("btPrint.Image"), System.Drawing.Image)
        Me.btPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPrint.Name = "btPrint"
        Me.btPrint.Size = New System.Drawing.Size(46, 44)
        Me.btPrint.Text = "Print"
        Me.btPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btPrint.ToolTipText = "Print Records"
        '
        'mnPicking
        '
        Me.mnPicking.Image = CType(resources.GetObject("mnPicking.Image"), System.Drawing.Image)
        Me.mnPicking.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnPicking.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnPicking.Name = "mnPicking"
        Me.mnPicking.Size = New System.Drawing.Size(155, 26)
        Me.mnPicking.Text = "Picking List"
        Me.mnPicking.ToolTipText = "Print Picking List"
        '
        'mnPacking
        '
        Me.mnPacking.Image = CType(resources.GetObject("mnPacking.Image"), System.Drawing.Image)
        Me.mnPacking.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnPacking.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnPacking.Name = "mnPacking"
        Me.mnPacking.Size = New System.Drawing.Size(155, 26)
        Me.mnPacking.Text = "Packing List"
        Me.mnPacking.ToolTipText = "Print Packing List"
        '
        'mnPostal
        '
        Me.mnPostal.Image = CType(resources.GetObject("mnPostal.Image"), System.Drawing.Image)
        Me.mnPostal.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnPostal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnPostal.Name = "mnPostal"
        Me.mnPostal.Size = New System.Drawing.Size(155, 26)
        Me.mnPostal.Text = "Postal Record"
        Me.mnPostal.ToolTipText = "Print Postal Record"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(152, 6)
        '
        'mnInvoice
        '
        Me.mnInvoice.Image = CType(resources.GetObject("mnInvoice.Image"), System.Drawing.Image)
        Me.mnInvoice.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnInvoice.Name = "mnInvoice"
        Me.mnInvoice.ShowShortcutKeys = False
        Me.mnInvoice.Size = New System.Drawing.Size(155, 26)
        Me.mnInvoice.Text = "Customs Details"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(152, 6)
        '
        'mnPrintDialog
        '
        Me.mnPrintDialog.Image = CType(resources.GetObject("mnPrintDialog.Image"), System.Drawing.Image)
        Me.mnPrintDialog.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnPrintDialog.Name = "mnPrintDialog"
        Me.mnPrintDialog.ShowShortcutKeys = False
        Me.mnPrintDialog.Size = New System.Drawing.Size(155, 26)
        Me.mnPrintDialog.Text = "Print Layout"
        '
        'mnQuickPrint
        '
        Me.mnQuickPrint.Image = CType(resources.GetObject("mnQuickPrint.Image"), System.Drawing.Image)
        Me.mnQuickPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnQuickPrint.Name = "mnQuickPrint"
        Me.mnQuickPrint.ShowShortcutKeys = False
        Me.mnQuickPrint.Size = New System.Drawing.Size(155, 26)
        Me.mnQuickPrint.Text = "Quick Print"
        Me.mnQuickPrint.ToolTipText = "Preview using current settings"
        '
        'mnPreview
        '
        Me.mnPreview.Image = CType(resources.GetObject("mnPreview.Image"), System.Drawing.Image)
        Me.mnPreview.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnPreview.Name = "mnPreview"
        Me.mnPreview.ShowShortcutKeys = False
        Me.mnPreview.Size = New System.Drawing.Size(155, 26)
        Me.mnPreview.Text = "Quick Preview"
        Me.mnPreview.ToolTipText = "Preview using current settings"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(152, 6)
        '
        'mnMarkPrinted
        '
        Me.mnMarkPrinted.Image = CType(resources.GetObject("mnMarkPrinted.Image"), System.Drawing.Image)
        Me.mnMarkPrinted.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnMarkPrinted.Name = "mnMarkPrinted"
        Me.mnMarkPrinted.ShowShortcutKeys = False
        Me.mnMarkPrinted.Size = New System.Drawing.Size(155, 26)
        Me.mnMarkPrinted.Text = "Mark Printed"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(152, 6)
        '
        'mnPrintOptions
        '
        Me.mnPrintOptions.Image = CType(resources.GetObject("mnPrintOptions.Image"), System.Drawing.Image)
        Me.mnPrintOptions.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnPrintOptions.Name = "mnPrintOptions"
        Me.mnPrintOptions.Size = New System.Drawing.Size(155, 26)
        Me.mnPrintOptions.Text = "Print Options"
        '
        'btShip
        '
        Me.btShip.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnCarrier, Me.mnImportPDF, Me.spLabels, Me.mnCreateDemand, Me.spAmend, Me.mnAmendCarrier, Me.spShipped, Me.mnMarkShipped, Me.mnScanShipped, Me.spEdit, Me.mnEditShipper, Me.mnEditQuickMenu, Me.mnShipRules})
        Me.btShip.Image = CType(resources.GetObject("btShip.Image"), System.Drawing.Image)
        Me.btShip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btShip.Name = "btShip"
        Me.btShip.Size = New System.Drawing.Size(55, 44)
        Me.btShip.Text = "Carrier"
        Me.btShip.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnCarrier
        '
        Me.mnCarrier.Image = CType(resources.GetObject("mnCarrier.Image"), System.Drawing.Image)
        Me.mnCarrier.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnCarrier.Name = "mnCarrier"
        Me.mnCarrier.ShowShortcutKeys = False
        Me.mnCarrier.Size = New System.Drawing.Size(184, 26)
        Me.mnCarrier.Text = "Export for Carriers"
        '
        'mnImportPDF
        '
        Me.mnImportPDF.Image = CType(resources.GetObject("mnImportPDF.Image"), System.Drawing.Image)
        Me.mnImportPDF.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnImportPDF.Name = "mnImportPDF"
        Me.mnImportPDF.ShowShortcutKeys = False
        Me.mnImportPDF.Size = New System.Drawing.Size(184, 26)
        Me.mnImportPDF.Text = "Import Carrier PDF"
        '
        'spLabels
        '
        Me.spLabels.Name = "spLabels"
        Me.spLabels.Size = New System.Drawing.Size(181, 6)
        '
        'mnCreateDemand
        '
        Me.mnCreateDemand.Image = CType(resources.GetObject("mnCreateDemand.Image"), System.Drawing.Image)
        Me.mnCreateDemand.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnCreateDemand.Name = "mnCreateDemand"
        Me.mnCreateDemand.ShowShortcutKeys = False
        Me.mnCreateDemand.Size = New System.Drawing.Size(184, 26)
        Me.mnCreateDemand.Text = "Create Carrier Labels"
        '
        'spAmend
        '
        Me.spAmend.Name = "spAmend"
        Me.spAmend.Size = New System.Drawing.Size(181, 6)
        '
        'mnAmendCarrier
        '
        Me.mnAmendCarrier.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnAmend})
        Me.mnAmendCarrier.Image = CType(resources.GetObject("mnAmendCarrier.Image"), System.Drawing.Image)
        Me.mnAmendCarrier.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnAmendCarrier.Name = "mnAmendCarrier"
        Me.mnAmendCarrier.ShowShortcutKeys = False
        Me.mnAmendCarrier.Size = New System.Drawing.Size(184, 26)
        Me.mnAmendCarrier.Text = "Amend Carrier"
        '
        'mnAmend
        '
        Me.mnAmend.Image = CType(resources.GetObject("mnAmend.Image"), System.Drawing.Image)
        Me.mnAmend.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnAmend.Name = "mnAmend"
        Me.mnAmend.ShowShortcutKeys = False
        Me.mnAmend.Size = New System.Drawing.Size(184, 26)
        Me.mnAmend.Text = "Carrier Details"
        '
        'spShipped
        '
        Me.spShipped.Name = "spShipped"
        Me.spShipped.Size = New System.Drawing.Size(181, 6)
        '
        'mnMarkShipped
        '
        Me.mnMarkShipped.Image = CType(resources.GetObject("mnMarkShipped.Image"), System.Drawing.Image)
        Me.mnMarkShipped.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnMarkShipped.Name = "mnMarkShipped"
        Me.mnMarkShipped.ShowShortcutKeys = False
        Me.mnMarkShipped.Size = New System.Drawing.Size(184, 26)
        Me.mnMarkShipped.Text = "Mark Shipped"
        '
        'mnScanShipped
        '
        Me.mnScanShipped.Image = CType(resources.GetObject("mnScanShipped.Image"), System.Drawing.Image)
        Me.mnScanShipped.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnScanShipped.Name = "mnScanShipped"
        Me.mnScanShipped.ShowShortcutKeys = False
        Me.mnScanShipped.Size = New System.Drawing.Size(184, 26)
        Me.mnScanShipped.Text = "Scan Shipped"
        '
        'spEdit
        '
        Me.spEdit.Name = "spEdit"
        Me.spEdit.Size = New System.Drawing.Size(181, 6)
        '
        'mnEditShipper
        '
        Me.mnEditShipper.Image = CType(resources.GetObject("mnEditShipper.Image"), System.Drawing.Image)
        Me.mnEditShipper.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnEditShipper.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnEditShipper.Name = "mnEditShipper"
        Me.mnEditShipper.Size = New System.Drawing.Size(184, 26)
        Me.mnEditShipper.Text = "Edit Shipper Details"
        Me.mnEditShipper.ToolTipText = "Edit shipper and customs details"
        '
        'mnEditQuickMenu
        '
        Me.mnEditQuickMenu.Image = CType(resources.GetObject("mnEditQuickMenu.Image"), System.Drawing.Image)
        Me.mnEditQuickMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnEditQuickMenu.Name = "mnEditQuickMenu"
        Me.mnEditQuickMenu.Size = New System.Drawing.Size(184, 26)
        Me.mnEditQuickMenu.Text = "Edit Presets Menu"
        '
        'mnShipRules
        '
        Me.mnShipRules.Image = CType(resources.GetObject("mnShipRules.Image"), System.Drawing.Image)
        Me.mnShipRules.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnShipRules.Name = "mnShipRules"
        Me.mnShipRules.ShowShortcutKeys = False
        Me.mnShipRules.Size = New System.Drawing.Size(184, 26)
        Me.mnShipRules.Text = "Edit Shipping Rules"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 47)
        '
        'btEmail
        '
        Me.btEmail.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnEmail, Me.ToolStripSeparator11, Me.mnMailHistory, Me.mnEmailSetup, Me.mnEmailExclude})
        Me.btEmail.Image = CType(resources.GetObject("btEmail.Image"), System.Drawing.Image)
        Me.btEmail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btEmail.Name = "btEmail"
        Me.btEmail.Size = New System.Drawing.Size(49, 44)
        Me.btEmail.Text = "Email"
        Me.btEmail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btEmail.ToolTipText = "Send emails"
        '
        'mnEmail
        '
        Me.mnEmail.Image = CType(resources.GetObject("mnEmail.Image"), System.Drawing.Image)
        Me.mnEmail.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnEmail.Name = "mnEmail"
        Me.mnEmail.ShowShortcutKeys = False
        Me.mnEmail.Size = New System.Drawing.Size(166, 26)
        Me.mnEmail.Text = "Send Emails"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(163, 6)
        '
        'mnMailHistory
        '
        Me.mnMailHistory.Image = CType(resources.GetObject("mnMailHistory.Image"), System.Drawing.Image)
        Me.mnMailHistory.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnMailHistory.Name = "mnMailHistory"
        Me.mnMailHistory.ShowShortcutKeys = False
        Me.mnMailHistory.Size = New System.Drawing.Size(166, 26)
        Me.mnMailHistory.Text = "Email History"
        '
        'mnEmailSetup
        '
        Me.mnEmailSetup.Image = CType(resources.GetObject("mnEmailSetup.Image"), System.Drawing.Image)
        Me.mnEmailSetup.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnEmailSetup.Name = "mnEmailSetup"
        Me.mnEmailSetup.ShowShortcutKeys = False
        Me.mnEmailSetup.Size = New System.Drawing.Size(166, 26)
        Me.mnEmailSetup.Text = "Email Options"
        '
        'mnEmailExclude
        '
        Me.mnEmailExclude.Image = CType(resources.GetObject("mnEmailExclude.Image"), System.Drawing.Image)
        Me.mnEmailExclude.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnEmailExclude.Name = "mnEmailExclude"
        Me.mnEmailExclude.Size = New System.Drawing.Size(166, 26)
        Me.mnEmailExclude.Text = "Email Exclusions"
        '
        'btRecords
        '
        Me.btRecords.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnImport, Me.mnExport, Me.ToolStripSeparator14, Me.mnAnnotate, Me.mnHold, Me.mnRelease, Me.ToolStripSeparator19, Me.mnTransOut, Me.mnTransIn, Me.ToolStripSeparator13, Me.mnResend, Me.mnMarkCompleted, Me.ToolStripSeparator3, Me.mnRemoveRecs})
        Me.btRecords.Image = CType(resources.GetObject("btRecords.Image"), System.Drawing.Image)
        Me.btRecords.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btRecords.Name = "btRecords"
        Me.btRecords.Size = New System.Drawing.Size(63, 44)
        Me.btRecords.Text = "Records"
        Me.btRecords.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnImport
        '
        Me.mnImport.Image = CType(resources.GetObject("mnImport.Image"), System.Drawing.Image)
        Me.mnImport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnImport.Name = "mnImport"
        Me.mnImport.Size = New System.Drawing.Size(168, 26)
        Me.mnImport.Text = "Import from File"
        Me.mnImport.ToolTipText = "Import from CSV"
        '
        'mnExport
        '
        Me.mnExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnSelectedCSV, Me.mnVisibleCSV, Me.ToolStripSeparator17, Me.mnSelectedXML, Me.mnVisibleXML, Me.ToolStripSeparator2, Me.mnEditCSV, Me.mnEditXML, Me.spTradebox, Me.mnTradeBox})
        Me.mnExport.Image = CType(resources.GetObject("mnExport.Image"), System.Drawing.Image)
        Me.mnExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnExport.Name = "mnExport"
        Me.mnExport.ShowShortcutKeys = False
        Me.mnExport.Size = New System.Drawing.Size(168, 26)
        Me.mnExport.Text = "Export to File"
        '
        'mnSelectedCSV
        '
        Me.mnSelectedCSV.Name = "mnSelectedCSV"
        Me.mnSelectedCSV.ShowShortcutKeys = False
        Me.mnSelectedCSV.Size = New System.Drawing.Size(173, 22)
        Me.mnSelectedCSV.Text = "Selected as CSV"
        '
        'mnVisibleCSV
        '
        Me.mnVisibleCSV.Name = "mnVisibleCSV"
        Me.mnVisibleCSV.ShowShortcutKeys = False
        Me.mnVisibleCSV.Size = New System.Drawing.Size(173, 22)
        Me.mnVisibleCSV.Text = "All visible as CSV"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(170, 6)
        '
        'mnSelectedXML
        '
        Me.mnSelectedXML.Name = "mnSelectedXML"
        Me.mnSelectedXML.ShowShortcutKeys = False
        Me.mnSelectedXML.Size = New System.Drawing.Size(173, 22)
        Me.mnSelectedXML.Text = "Selected as XML"
        '
        'mnVisibleXML
        '
        Me.mnVisibleXML.Name = "mnVisibleXML"
        Me.mnVisibleXML.ShowShortcutKeys = False
        Me.mnVisibleXML.Size = New System.Drawing.Size(173, 22)
        Me.mnVisibleXML.Text = "All visible as XML"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(170, 6)
        '
        'mnEditCSV
        '
        Me.mnEditCSV.Name = "mnEditCSV"
        Me.mnEditCSV.Size = New System.Drawing.Size(173, 22)
        Me.mnEditCSV.Text = "Edit CSV Template"
        '
        'mnEditXML
        '
        Me.mnEditXML.Name = "mnEditXML"
        Me.mnEditXML.Size = New System.Drawing.Size(173, 22)
        Me.mnEditXML.Text = "Edit XML Template"
        '
        'spTradebox
        '
        Me.spTradebox.Name = "spTradebox"
        Me.spTradebox.Size = New System.Drawing.Size(170, 6)
        '
        'mnTradeBox
        '
        Me.mnTradeBox.Name = "mnTradeBox"
        Me.mnTradeBox.Size = New System.Drawing.Size(173, 22)
        Me.mnTradeBox.Text = "For Tradebox"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(165, 6)
        '
        'mnAnnotate
        '
        Me.mnAnnotate.Image = CType(resources.GetObject("mnAnnotate.Image"), System.Drawing.Image)
        Me.mnAnnotate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnAnnotate.Name = "mnAnnotate"
        Me.mnAnnotate.ShowShortcutKeys = False
        Me.mnAnnotate.Size = New System.Drawing.Size(168, 26)
        Me.mnAnnotate.Text = "Annotate Selected"
        '
        'mnHold
        '
        Me.mnHold.Image = CType(resources.GetObject("mnHold.Image"), System.Drawing.Image)
        Me.mnHold.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnHold.Name = "mnHold"
        Me.mnHold.ShowShortcutKeys = False
        Me.mnHold.Size = New System.Drawing.Size(168, 26)
        Me.mnHold.Text = "Hold Selected"
        '
        'mnRelease
        '
        Me.mnRelease.Image = CType(resources.GetObject("mnRelease.Image"), System.Drawing.Image)
        Me.mnRelease.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnRelease.Name = "mnRelease"
        Me.mnRelease.ShowShortcutKeys = False
        Me.mnRelease.Size = New System.Drawing.Size(168, 26)
        Me.mnRelease.Text = "Release Selected"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(165, 6)
        '
        'mnTransOut
        '
        Me.mnTransOut.Image = CType(resources.GetObject("mnTransOut.Image"), System.Drawing.Image)
        Me.mnTransOut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnTransOut.Name = "mnTransOut"
        Me.mnTransOut.Size = New System.Drawing.Size(168, 26)
        Me.mnTransOut.Text = "Transfer Out"
        '
        'mnTransIn
        '
        Me.mnTransIn.Enabled = False
        Me.mnTransIn.Image = CType(resources.GetObject("mnTransIn.Image"), System.Drawing.Image)
        Me.mnTransIn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnTransIn.Name = "mnTransIn"
        Me.mnTransIn.Size = New System.Drawing.Size(168, 26)
        Me.mnTransIn.Text = "Transfer In"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(165, 6)
        '
        'mnResend
        '
        Me.mnResend.Image = CType(resources.GetObject("mnResend.Image"), System.Drawing.Image)
        Me.mnResend.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnResend.Name = "mnResend"
        Me.mnResend.Size = New System.Drawing.Size(168, 26)
        Me.mnResend.Text = "Resend Selected"
        '
        'mnMarkCompleted
        '
        Me.mnMarkCompleted.Image = CType(resources.GetObject("mnMarkCompleted.Image"), System.Drawing.Image)
        Me.mnMarkCompleted.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnMarkCompleted.Name = "mnMarkCompleted"
        Me.mnMarkCompleted.Size = New System.Drawing.Size(168, 26)
        Me.mnMarkCompleted.Text = "Mark Completed"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(165, 6)
        '
        'mnRemoveRecs
        '
        Me.mnRemoveRecs.Image = CType(resources.GetObject("mnRemoveRecs.Image"), System.Drawing.Image)
        Me.mnRemoveRecs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnRemoveRecs.Name = "mnRemoveRecs"
        Me.mnRemoveRecs.ShowShortcutKeys = False
        Me.mnRemoveRecs.Size = New System.Drawing.Size(168, 26)
        Me.mnRemoveRecs.Text = "Remove Selected"
        '
        'spSearch
        '
        Me.spSearch.Margin = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.spSearch.Name = "spSearch"
        Me.spSearch.Size = New System.Drawing.Size(6, 47)
        '
        'txFind
        '
        Me.txFind.AcceptsReturn = True
        Me.txFind.AcceptsTab = True
        Me.txFind.AutoSize = False
        Me.txFind.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txFind.ClearVisible = True
        Me.txFind.Delay = 700
        Me.txFind.ForeColor = System.Drawing.Color.Gray
        Me.txFind.Name = "txFind"
        Me.txFind.Padding = New System.Windows.Forms.Padding(4)
        Me.txFind.Prompt = "Search"
        Me.txFind.Size = New System.Drawing.Size(120, 47)
        '
        'btDates
        '
        Me.btDates.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateMen})
        Me.btDates.Image = CType(resources.GetObject("btDates.Image"), System.Drawing.Image)
        Me.btDates.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btDates.Name = "btDates"
        Me.btDates.Size = New System.Drawing.Size(50, 44)
        Me.btDates.Text = "Dates"
        Me.btDates.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'DateMen
        '
        Me.DateMen.BackColor = System.Drawing.Color.Gainsboro
        Me.DateMen.CausesValidation = False
        Me.DateMen.Margin = New System.Windows.Forms.Padding(0)
        Me.DateMen.Name = "DateMen"
        Me.DateMen.Size = New System.Drawing.Size(281, 57)
        '
        'btSearch
        '
        Me.btSearch.Image = CType(resources.GetObject("btSearch.Image"), System.Drawing.Image)
        Me.btSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSearch.Name = "btSearch"
        Me.btSearch.Size = New System.Drawing.Size(47, 44)
        Me.btSearch.Text = "Search"
        Me.btSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'pnRecords
        '
        Me.pnRecords.Controls.Add(Me.pnView)
        Me.pnRecords.Controls.Add(Me.tlHeader)
        Me.pnRecords.Controls.Add(Me.tHint)
        Me.pnRecords.Controls.Add(Me.tsView)
        Me.pnRecords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnRecords.Location = New System.Drawing.Point(0, 47)
        Me.pnRecords.Margin = New System.Windows.Forms.Padding(4)
        Me.pnRecords.Name = "pnRecords"
        Me.pnRecords.Size = New System.Drawing.Size(851, 553)
        Me.pnRecords.TabIndex = 3
        '
        'pnView
        '
        Me.pnView.Controls.Add(Me.wbView)
        Me.pnView.Controls.Add(Me.vsBar)
        Me.pnView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnView.Location = New System.Drawing.Point(0, 57)
        Me.pnView.Name = "pnView"
        Me.pnView.Size = New System.Drawing.Size(851, 496)
        Me.pnView.TabIndex = 14
        '
        'wbView
        '
        Me.wbView.AllowWebBrowserDrop = False
        Me.wbView.ContextMenuStrip = Me.cmView
        Me.wbView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbView.IsWebBrowserContextMenuEnabled = False
        Me.wbView.Location = New System.Drawing.Point(0, 0)
        Me.wbView.Margin = New System.Windows.Forms.Padding(2)
        Me.wbView.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbView.Name = "wbView"
        Me.wbView.ScrollBarsEnabled = False
        Me.wbView.Size = New System.Drawing.Size(839, 496)
        Me.wbView.TabIndex = 0
        Me.wbView.WebBrowserShortcutsEnabled = False
        '
        'cmView
        '
        Me.cmView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmView.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmPrinting, Me.csPrint, Me.cmShipping, Me.cmAmendCarrier, Me.cmAmendContact, Me.csEdit, Me.cmSplit, Me.cmCombine, Me.csDespatch, Me.cmAnnotate, Me.spAnnotate, Me.cmHold, Me.cmRelease, Me.spCopy, Me.cmCopy, Me.cmCopyName, Me.cmCopyPostcode, Me.cmCopyShortcut, Me.cmCopyEmail, Me.cmRefresh, Me.cmViewLabel, Me.cmFolder, Me.cmFilter})
        Me.cmView.Name = "cmView"
        Me.cmView.Size = New System.Drawing.Size(182, 502)
        '
        'cmPrinting
        '
        Me.cmPrinting.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmPickList, Me.cmPackList, Me.cmPostRecord, Me.ToolStripSeparator7, Me.cmPrint, Me.cmPreview, Me.ToolStripMenuItem7, Me.cmMarkPrinted})
        Me.cmPrinting.Image = CType(resources.GetObject("cmPrinting.Image"), System.Drawing.Image)
        Me.cmPrinting.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmPrinting.Name = "cmPrinting"
        Me.cmPrinting.ShowShortcutKeys = False
        Me.cmPrinting.Size = New System.Drawing.Size(181, 26)
        Me.cmPrinting.Text = "Printing"
        '
        'cmPickList
        '
        Me.cmPickList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmPickList.Image = CType(resources.GetObject("cmPickList.Image"), System.Drawing.Image)
        Me.cmPickList.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmPickList.Name = "cmPickList"
        Me.cmPickList.Size = New System.Drawing.Size(152, 26)
        Me.cmPickList.Text = "Picking List"
        '
        'cmPackList
        '
        Me.cmPackList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmPackList.Image = CType(resources.GetObject("cmPackList.Image"), System.Drawing.Image)
        Me.cmPackList.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmPackList.Name = "cmPackList"
        Me.cmPackList.Size = New System.Drawing.Size(152, 26)
        Me.cmPackList.Text = "Packing List"
        '
        'cmPostRecord
        '
        Me.cmPostRecord.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmPostRecord.Image = CType(resources.GetObject("cmPostRecord.Image"), System.Drawing.Image)
        Me.cmPostRecord.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmPostRecord.Name = "cmPostRecord"
        Me.cmPostRecord.Size = New System.Drawing.Size(152, 26)
        Me.cmPostRecord.Text = "Postal Record"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(149, 6)
        '
        'cmPrint
        '
        Me.cmPrint.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmPrint.Image = CType(resources.GetObject("cmPrint.Image"), System.Drawing.Image)
        Me.cmPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmPrint.Name = "cmPrint"
        Me.cmPrint.Size = New System.Drawing.Size(152, 26)
        Me.cmPrint.Text = "Print Records"
        '
        'cmPreview
        '
        Me.cmPreview.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmPreview.Image = CType(resources.GetObject("cmPreview.Image"), System.Drawing.Image)
        Me.cmPreview.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmPreview.Name = "cmPreview"
        Me.cmPreview.Size = New System.Drawing.Size(152, 26)
        Me.cmPreview.Text = "Print Preview"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(149, 6)
        '
        'cmMarkPrinted
        '
        Me.cmMarkPrinted.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmMarkPrinted.Image = CType(resources.GetObject("cmMarkPrinted.Image"), System.Drawing.Image)
        Me.cmMarkPrinted.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmMarkPrinted.Name = "cmMarkPrinted"
        Me.cmMarkPrinted.Size = New System.Drawing.Size(152, 26)
        Me.cmMarkPrinted.Text = "Mark Printed"
        '
        'csPrint
        '
        Me.csPrint.Name = "csPrint"
        Me.csPrint.Size = New System.Drawing.Size(178, 6)
        '
        'cmShipping
        '
        Me.cmShipping.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmCarrier, Me.cmMarkShipped, Me.cpCreateDemand, Me.cmCreateDemand, Me.cpShippingRules, Me.cmShipRules})
        Me.cmShipping.Image = CType(resources.GetObject("cmShipping.Image"), System.Drawing.Image)
        Me.cmShipping.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmShipping.Name = "cmShipping"
        Me.cmShipping.ShowShortcutKeys = False
        Me.cmShipping.Size = New System.Drawing.Size(181, 26)
        Me.cmShipping.Text = "Carrier"
        '
        'cmCarrier
        '
        Me.cmCarrier.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmCarrier.Image = CType(resources.GetObject("cmCarrier.Image"), System.Drawing.Image)
        Me.cmCarrier.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmCarrier.Name = "cmCarrier"
        Me.cmCarrier.Size = New System.Drawing.Size(178, 26)
        Me.cmCarrier.Text = "Export for Carrier"
        '
        'cmMarkShipped
        '
        Me.cmMarkShipped.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmMarkShipped.Image = CType(resources.GetObject("cmMarkShipped.Image"), System.Drawing.Image)
        Me.cmMarkShipped.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmMarkShipped.Name = "cmMarkShipped"
        Me.cmMarkShipped.Size = New System.Drawing.Size(178, 26)
        Me.cmMarkShipped.Text = "Mark Shipped"
        '
        'cpCreateDemand
        '
        Me.cpCreateDemand.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cpCreateDemand.Name = "cpCreateDemand"
        Me.cpCreateDemand.Size = New System.Drawing.Size(175, 6)
        '
        'cmCreateDemand
        '
        Me.cmCreateDemand.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmCreateDemand.Image = CType(resources.GetObject("cmCreateDemand.Image"), System.Drawing.Image)
        Me.cmCreateDemand.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmCreateDemand.Name = "cmCreateDemand"
        Me.cmCreateDemand.ShowShortcutKeys = False
        Me.cmCreateDemand.Size = New System.Drawing.Size(178, 26)
        Me.cmCreateDemand.Text = "Create Carrier Labels"
        '
        'cpShippingRules
        '
        Me.cpShippingRules.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cpShippingRules.Name = "cpShippingRules"
        Me.cpShippingRules.Size = New System.Drawing.Size(175, 6)
        '
        'cmShipRules
        '
        Me.cmShipRules.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmShipRules.Image = CType(resources.GetObject("cmShipRules.Image"), System.Drawing.Image)
        Me.cmShipRules.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmShipRules.Name = "cmShipRules"
        Me.cmShipRules.Size = New System.Drawing.Size(178, 26)
        Me.cmShipRules.Text = "Shipping Rules"
        '
        'cmAmendCarrier
        '
        Me.cmAmendCarrier.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmCarrierSettings, Me.cmChangeWeight})
        Me.cmAmendCarrier.Image = CType(resources.GetObject("cmAmendCarrier.Image"), System.Drawing.Image)
        Me.cmAmendCarrier.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmAmendCarrier.Name = "cmAmendCarrier"
        Me.cmAmendCarrier.ShowShortcutKeys = False
        Me.cmAmendCarrier.Size = New System.Drawing.Size(181, 26)
        Me.cmAmendCarrier.Text = "Amend Carrier"
        '
        'cmCarrierSettings
        '
        Me.cmCarrierSettings.Image = CType(resources.GetObject("cmCarrierSettings.Image"), System.Drawing.Image)
        Me.cmCarrierSettings.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmCarrierSettings.Name = "cmCarrierSettings"
        Me.cmCarrierSettings.Size = New System.Drawing.Size(161, 26)
        Me.cmCarrierSettings.Text = "Carrier Details"
        '
        'cmChangeWeight
        '
        Me.cmChangeWeight.Image = CType(resources.GetObject("cmChangeWeight.Image"), System.Drawing.Image)
        Me.cmChangeWeight.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmChangeWeight.Name = "cmChangeWeight"
        Me.cmChangeWeight.Size = New System.Drawing.Size(161, 26)
        Me.cmChangeWeight.Text = "Change Weight"
        '
        'cmAmendContact
        '
        Me.cmAmendContact.Image = CType(resources.GetObject("cmAmendContact.Image"), System.Drawing.Image)
        Me.cmAmendContact.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmAmendContact.Name = "cmAmendContact"
        Me.cmAmendContact.ShowShortcutKeys = False
        Me.cmAmendContact.Size = New System.Drawing.Size(181, 26)
        Me.cmAmendContact.Text = "Amend Contact"
        '
        'csEdit
        '
        Me.csEdit.Name = "csEdit"
        Me.csEdit.Size = New System.Drawing.Size(178, 6)
        '
        'cmSplit
        '
        Me.cmSplit.Image = CType(resources.GetObject("cmSplit.Image"), System.Drawing.Image)
        Me.cmSplit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmSplit.Name = "cmSplit"
        Me.cmSplit.ShowShortcutKeys = False
        Me.cmSplit.Size = New System.Drawing.Size(181, 26)
        Me.cmSplit.Text = "Split Despatch"
        '
        'cmCombine
        '
        Me.cmCombine.Image = CType(resources.GetObject("cmCombine.Image"), System.Drawing.Image)
        Me.cmCombine.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmCombine.Name = "cmCombine"
        Me.cmCombine.Size = New System.Drawing.Size(181, 26)
        Me.cmCombine.Text = "Uncombine Record"
        '
        'csDespatch
        '
        Me.csDespatch.Name = "csDespatch"
        Me.csDespatch.Size = New System.Drawing.Size(178, 6)
        '
        'cmAnnotate
        '
        Me.cmAnnotate.Image = CType(resources.GetObject("cmAnnotate.Image"), System.Drawing.Image)
        Me.cmAnnotate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmAnnotate.Name = "cmAnnotate"
        Me.cmAnnotate.ShowShortcutKeys = False
        Me.cmAnnotate.Size = New System.Drawing.Size(181, 26)
        Me.cmAnnotate.Text = "Annotate"
        '
        'spAnnotate
        '
        Me.spAnnotate.Name = "spAnnotate"
        Me.spAnnotate.Size = New System.Drawing.Size(178, 6)
        '
        'cmHold
        '
        Me.cmHold.Image = CType(resources.GetObject("cmHold.Image"), System.Drawing.Image)
        Me.cmHold.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmHold.Name = "cmHold"
        Me.cmHold.ShowShortcutKeys = False
        Me.cmHold.Size = New System.Drawing.Size(181, 26)
        Me.cmHold.Text = "Hold"
        '
        'cmRelease
        '
        Me.cmRelease.Image = CType(resources.GetObject("cmRelease.Image"), System.Drawing.Image)
        Me.cmRelease.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmRelease.Name = "cmRelease"
        Me.cmRelease.ShowShortcutKeys = False
        Me.cmRelease.Size = New System.Drawing.Size(181, 26)
        Me.cmRelease.Text = "Release"
        '
        'spCopy
        '
        Me.spCopy.Name = "spCopy"
        Me.spCopy.Size = New System.Drawing.Size(178, 6)
        '
        'cmCopy
        '
        Me.cmCopy.Image = My.Resources.Resources.copy
        Me.cmCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmCopy.Name = "cmCopy"
        Me.cmCopy.ShowShortcutKeys = False
        Me.cmCopy.Size = New System.Drawing.Size(181, 26)
        Me.cmCopy.Text = "Copy"
        '
        'cmCopyName
        '
        Me.cmCopyName.Image = CType(resources.GetObject("cmCopyName.Image"), System.Drawing.Image)
        Me.cmCopyName.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmCopyName.Name = "cmCopyName"
        Me.cmCopyName.ShowShortcutKeys = False
        Me.cmCopyName.Size = New System.Drawing.Size(181, 26)
        Me.cmCopyName.Text = "Copy Name"
        Me.cmCopyName.Visible = False
        '
        'cmCopyPostcode
        '
        Me.cmCopyPostcode.Image = CType(resources.GetObject("cmCopyPostcode.Image"), System.Drawing.Image)
        Me.cmCopyPostcode.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmCopyPostcode.Name = "cmCopyPostcode"
        Me.cmCopyPostcode.ShowShortcutKeys = False
        Me.cmCopyPostcode.Size = New System.Drawing.Size(181, 26)
        Me.cmCopyPostcode.Text = "Copy Postcode"
        Me.cmCopyPostcode.Visible = False
        '
        'cmCopyShortcut
        '
        Me.cmCopyShortcut.Image = CType(resources.GetObject("cmCopyShortcut.Image"), System.Drawing.Image)
        Me.cmCopyShortcut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmCopyShortcut.Name = "cmCopyShortcut"
        Me.cmCopyShortcut.ShowShortcutKeys = False
        Me.cmCopyShortcut.Size = New System.Drawing.Size(181, 26)
        Me.cmCopyShortcut.Text = "Copy Link"
        '
        'cmCopyEmail
        '
        Me.cmCopyEmail.Image = CType(resources.GetObject("cmCopyEmail.Image"), System.Drawing.Image)
        Me.cmCopyEmail.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmCopyEmail.Name = "cmCopyEmail"
        Me.cmCopyEmail.ShowShortcutKeys = False
        Me.cmCopyEmail.Size = New System.Drawing.Size(181, 26)
        Me.cmCopyEmail.Text = "Copy Email"
        '
        'cmRefresh
        '
        Me.cmRefresh.Image = CType(resources.GetObject("cmRefresh.Image"), System.Drawing.Image)
        Me.cmRefresh.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmRefresh.Name = "cmRefresh"
        Me.cmRefresh.ShowShortcutKeys = False
        Me.cmRefresh.Size = New System.Drawing.Size(181, 26)
        Me.cmRefresh.Text = "Refresh Image"
        Me.cmRefresh.Visible = False
        '
        'cmViewLabel
        '
        Me.cmViewLabel.Image = CType(resources.GetObject("cmViewLabel.Image"), System.Drawing.Image)
        Me.cmViewLabel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmViewLabel.Name = "cmViewLabel"
        Me.cmViewLabel.ShowShortcutKeys = False
        Me.cmViewLabel.Size = New System.Drawing.Size(181, 26)
        Me.cmViewLabel.Text = "View Label"
        '
        'cmFolder
        '
        Me.cmFolder.Image = CType(resources.GetObject("cmFolder.Image"), System.Drawing.Image)
        Me.cmFolder.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmFolder.Name = "cmFolder"
        Me.cmFolder.Size = New System.Drawing.Size(181, 26)
        Me.cmFolder.Text = "Open Path"
        '
        'cmFilter
        '
        Me.cmFilter.Image = CType(resources.GetObject("cmFilter.Image"), System.Drawing.Image)
        Me.cmFilter.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmFilter.Name = "cmFilter"
        Me.cmFilter.Size = New System.Drawing.Size(181, 26)
        Me.cmFilter.Text = "Filter by"
        '
        'vsBar
        '
        Me.vsBar.Dock = System.Windows.Forms.DockStyle.Right
        Me.vsBar.LargeChange = 1
        Me.vsBar.Location = New System.Drawing.Point(839, 0)
        Me.vsBar.Maximum = 0
        Me.vsBar.Name = "vsBar"
        Me.vsBar.Size = New System.Drawing.Size(12, 496)
        Me.vsBar.TabIndex = 1
        '
        'tlHeader
        '
        Me.tlHeader.BackColor = System.Drawing.Color.Crimson
        Me.tlHeader.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tlHeader.ColumnCount = 6
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlHeader.Controls.Add(Me.Label4, 4, 0)
        Me.tlHeader.Controls.Add(Me.Label3, 2, 0)
        Me.tlHeader.Controls.Add(Me.Label2, 1, 0)
        Me.tlHeader.Controls.Add(Me.cbAll, 0, 0)
        Me.tlHeader.Controls.Add(Me.Label1, 3, 0)
        Me.tlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlHeader.ForeColor = System.Drawing.Color.White
        Me.tlHeader.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tlHeader.Location = New System.Drawing.Point(0, 33)
        Me.tlHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.tlHeader.Name = "tlHeader"
        Me.tlHeader.RowCount = 1
        Me.tlHeader.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlHeader.Size = New System.Drawing.Size(851, 24)
        Me.tlHeader.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(404, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(442, 24)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Products"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label4.UseMnemonic = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(160, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(116, 24)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Details"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label3.UseMnemonic = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(38, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(116, 24)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Address"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label2.UseMnemonic = False
        '
        'cbAll
        '
        Me.cbAll.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbAll.AutoSize = True
        Me.cbAll.BackColor = System.Drawing.Color.Transparent
        Me.cbAll.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cbAll.Location = New System.Drawing.Point(0, 0)
        Me.cbAll.Margin = New System.Windows.Forms.Padding(0)
        Me.cbAll.Name = "cbAll"
        Me.cbAll.Size = New System.Drawing.Size(35, 24)
        Me.cbAll.TabIndex = 0
        Me.cbAll.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(282, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Updates"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tHint
        '
        Me.tHint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tHint.Location = New System.Drawing.Point(0, 33)
        Me.tHint.Name = "tHint"
        Me.tHint.Size = New System.Drawing.Size(851, 520)
        Me.tHint.TabIndex = 13
        '
        'tsView
        '
        Me.tsView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsView.CanOverflow = False
        Me.tsView.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsView.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btView, Me.ToolStripSeparator15, Me.lbInfo, Me.lbMarked})
        Me.tsView.Location = New System.Drawing.Point(0, 0)
        Me.tsView.Name = "tsView"
        Me.tsView.Padding = New System.Windows.Forms.Padding(4, 2, 32, 0)
        Me.tsView.Size = New System.Drawing.Size(851, 33)
        Me.tsView.TabIndex = 0
        Me.tsView.Text = "View"
        '
        'btView
        '
        Me.btView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnCollected, Me.mnPrinted, Me.mnShipped, Me.mnCompleted, Me.mnHolding, Me.mnCurrent, Me.ToolStripSeparator9, Me.mnArchive})
        Me.btView.Image = CType(resources.GetObject("btView.Image"), System.Drawing.Image)
        Me.btView.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btView.Name = "btView"
        Me.btView.Size = New System.Drawing.Size(70, 28)
        Me.btView.Text = "View"
        Me.btView.ToolTipText = "Change Record View"
        '
        'mnCollected
        '
        Me.mnCollected.BackColor = System.Drawing.SystemColors.Control
        Me.mnCollected.Image = CType(resources.GetObject("mnCollected.Image"), System.Drawing.Image)
        Me.mnCollected.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnCollected.Name = "mnCollected"
        Me.mnCollected.ShortcutKeyDisplayString = ""
        Me.mnCollected.Size = New System.Drawing.Size(162, 30)
        Me.mnCollected.Text = "Collected"
        Me.mnCollected.ToolTipText = "Show unprinted records"
        '
        'mnPrinted
        '
        Me.mnPrinted.Image = CType(resources.GetObject("mnPrinted.Image"), System.Drawing.Image)
        Me.mnPrinted.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnPrinted.Name = "mnPrinted"
        Me.mnPrinted.Size = New System.Drawing.Size(162, 30)
        Me.mnPrinted.Text = "Printed"
        Me.mnPrinted.ToolTipText = "Show unshipped records"
        '
        'mnShipped
        '
        Me.mnShipped.Image = CType(resources.GetObject("mnShipped.Image"), System.Drawing.Image)
        Me.mnShipped.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnShipped.Name = "mnShipped"
        Me.mnShipped.Size = New System.Drawing.Size(162, 30)
        Me.mnShipped.Text = "Shipped"
        '
        'mnCompleted
        '
        Me.mnCompleted.Image = CType(resources.GetObject("mnCompleted.Image"), System.Drawing.Image)
        Me.mnCompleted.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnCompleted.Name = "mnCompleted"
        Me.mnCompleted.Size = New System.Drawing.Size(162, 30)
        Me.mnCompleted.Text = "Completed"
        '
        'mnHolding
        '
        Me.mnHolding.Image = CType(resources.GetObject("mnHolding.Image"), System.Drawing.Image)
        Me.mnHolding.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnHolding.Name = "mnHolding"
        Me.mnHolding.Size = New System.Drawing.Size(162, 30)
        Me.mnHolding.Text = "Holding"
        '
        'mnCurrent
        '
        Me.mnCurrent.Image = CType(resources.GetObject("mnCurrent.Image"), System.Drawing.Image)
        Me.mnCurrent.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnCurrent.Name = "mnCurrent"
        Me.mnCurrent.Size = New System.Drawing.Size(162, 30)
        Me.mnCurrent.Text = "All Current"
        Me.mnCurrent.ToolTipText = "Show recent records"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(159, 6)
        '
        'mnArchive
        '
        Me.mnArchive.Image = CType(resources.GetObject("mnArchive.Image"), System.Drawing.Image)
        Me.mnArchive.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnArchive.Name = "mnArchive"
        Me.mnArchive.Size = New System.Drawing.Size(162, 30)
        Me.mnArchive.Text = "Archive Search"
        Me.mnArchive.ToolTipText = "Search archived records"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 31)
        '
        'lbInfo
        '
        Me.lbInfo.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lbInfo.Name = "lbInfo"
        Me.lbInfo.Size = New System.Drawing.Size(102, 28)
        Me.lbInfo.Text = "Loading records..."
        '
        'lbMarked
        '
        Me.lbMarked.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lbMarked.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lbMarked.Name = "lbMarked"
        Me.lbMarked.Size = New System.Drawing.Size(0, 28)
        '
        'tProg
        '
        Me.tProg.Interval = 1000
        '
        'IRecordFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(851, 600)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnRecords)
        Me.Controls.Add(Me.tStrip)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpTopic = "Tab-Records/records.html"
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "IRecordFrm"
        Me.Tag = "menu"
        Me.Text = "Records"
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.pnRecords.ResumeLayout(False)
        Me.pnRecords.PerformLayout()
        Me.pnView.ResumeLayout(False)
        Me.cmView.ResumeLayout(False)
        Me.tlHeader.ResumeLayout(False)
        Me.tlHeader.PerformLayout()
        Me.tsView.ResumeLayout(False)
        Me.tsView.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
