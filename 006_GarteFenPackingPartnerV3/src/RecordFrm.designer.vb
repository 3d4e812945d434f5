Partial Class RecordFrm
	Inherits TabForm

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordFrm))
		Me.tStrip = New GarteFen.PackingPartnerV3.ToolStripEx()
		Me.txFilter = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
		Me.btFilters = New System.Windows.Forms.ToolStripDropDownButton()
		Me.btInvert = New System.Windows.Forms.ToolStripButton()
		Me.btCheck = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
		Me.btSelect = New System.Windows.Forms.ToolStripDropDownButton()
		Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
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
		Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
		Me.btPrinting = New System.Windows.Forms.ToolStripDropDownButton()
		Me.mnPrintPicking = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnPrintPacking = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnPrintPostal = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnPrintInvoice = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnPrintDialog = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnQuickPrint = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnPreview = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnMarkPrinted = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnPrintOptions = New System.Windows.Forms.ToolStripMenuItem()
		Me.btPacking = New System.Windows.Forms.ToolStripDropDownButton()
		Me.mnPackerNote = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnPackerSend = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnPackerRefresh = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnPackingNote = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnPackingStatus = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnStatusPrinted = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnStatusPicking = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnStatusPacking = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnStatusPacked = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnStatusShipped = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnPackOptions = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnDeviceAccess = New System.Windows.Forms.ToolStripMenuItem()
		Me.btShipping = New System.Windows.Forms.ToolStripDropDownButton()
		Me.mnCreateDemand = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnCancelDemand = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnManifests = New System.Windows.Forms.ToolStripMenuItem()
		Me.spLabels = New System.Windows.Forms.ToolStripSeparator()
		Me.mnAmendCarrier = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnMetrics = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnCarrierDetails = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnCarrier = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnImportPDF = New System.Windows.Forms.ToolStripMenuItem()
		Me.spShipped = New System.Windows.Forms.ToolStripSeparator()
		Me.mnMarkShipped = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnScanShipped = New System.Windows.Forms.ToolStripMenuItem()
		Me.spShipEdit = New System.Windows.Forms.ToolStripSeparator()
		Me.mnEditShipper = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnEditQuickMenu = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnShipRules = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnLabelPayments = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.btEmail = New System.Windows.Forms.ToolStripDropDownButton()
		Me.mnEmail = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnEmailSetup = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnEmailExclude = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnMailHistory = New System.Windows.Forms.ToolStripMenuItem()
		Me.btRecords = New System.Windows.Forms.ToolStripDropDownButton()
		Me.mnImport = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnExport = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnSelectedCSV = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnTradeBox = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnNote = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnTags = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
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
		Me.txSearch = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
		Me.btDates = New System.Windows.Forms.ToolStripDropDownButton()
		Me.DateMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.DateMen = New GarteFen.PackingPartnerV3.TSSearchDates()
		Me.btSearch = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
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
		Me.cmPacking = New System.Windows.Forms.ToolStripMenuItem()
		Me.cmPackerNote = New System.Windows.Forms.ToolStripMenuItem()
		Me.cmPackerSend = New System.Windows.Forms.ToolStripMenuItem()
		Me.cmPackerRefresh = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
		Me.cmPackingNote = New System.Windows.Forms.ToolStripMenuItem()
		Me.cmPackingStatus = New System.Windows.Forms.ToolStripMenuItem()
		Me.cmStatusPrinted = New System.Windows.Forms.ToolStripMenuItem()
		Me.cmStatusPicking = New System.Windows.Forms.ToolStripMenuItem()
		Me.cmStatusPacking = New System.Windows.Forms.ToolStripMenuItem()
		Me.cmStatusPacked = New System.Windows.Forms.ToolStripMenuItem()
		Me.cmStatusShipped = New System.Windows.Forms.ToolStripMenuItem()
		Me.cmShipping = New System.Windows.Forms.ToolStripMenuItem()
		Me.cmCreateDemand = New System.Windows.Forms.ToolStripMenuItem()
		Me.cpCreateDemand = New System.Windows.Forms.ToolStripSeparator()
		Me.cmCarrier = New System.Windows.Forms.ToolStripMenuItem()
		Me.cmMarkShipped = New System.Windows.Forms.ToolStripMenuItem()
		Me.spPacking = New System.Windows.Forms.ToolStripSeparator()
		Me.cmAmendCarrier = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
		Me.cmCarrierDetails = New System.Windows.Forms.ToolStripMenuItem()
		Me.cmAmendContact = New System.Windows.Forms.ToolStripMenuItem()
		Me.spEdit = New System.Windows.Forms.ToolStripSeparator()
		Me.cmSplit = New System.Windows.Forms.ToolStripMenuItem()
		Me.cmCombine = New System.Windows.Forms.ToolStripMenuItem()
		Me.spDespatch = New System.Windows.Forms.ToolStripSeparator()
		Me.cmNote = New System.Windows.Forms.ToolStripMenuItem()
		Me.cmTags = New System.Windows.Forms.ToolStripMenuItem()
		Me.spNote = New System.Windows.Forms.ToolStripSeparator()
		Me.cmHold = New System.Windows.Forms.ToolStripMenuItem()
		Me.cmRelease = New System.Windows.Forms.ToolStripMenuItem()
		Me.spHolding = New System.Windows.Forms.ToolStripSeparator()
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
		Me.wbHint = New GarteFen.PackingPartnerV3.HintPage()
		Me.tlHeader = New System.Windows.Forms.TableLayoutPanel()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.cbAll = New System.Windows.Forms.CheckBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.tsFilters = New GarteFen.PackingPartnerV3.ToolStripEx()
		Me.BtnFilterAll = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
		Me.BtnEditFilters = New System.Windows.Forms.ToolStripButton()
		Me.TsMenu = New GarteFen.PackingPartnerV3.ViewStrip()
		Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnCollected = New System.Windows.Forms.ToolStripButton()
		Me.mnPrinted = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnPicking = New System.Windows.Forms.ToolStripButton()
		Me.mnPacking = New System.Windows.Forms.ToolStripButton()
		Me.mnPacked = New System.Windows.Forms.ToolStripButton()
		Me.mnNotes = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnIssues = New System.Windows.Forms.ToolStripButton()
		Me.mnHolding = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnShipped = New System.Windows.Forms.ToolStripButton()
		Me.mnCompleted = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
		Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
		Me.mnCurrent = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
		Me.Sep2 = New System.Windows.Forms.ToolStripSeparator()
		Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
		Me.mnSearch = New System.Windows.Forms.ToolStripButton()
		Me.tsView = New GarteFen.PackingPartnerV3.ToolStripEx()
		Me.LblView = New System.Windows.Forms.ToolStripLabel()
		Me.LbInfo = New System.Windows.Forms.ToolStripLabel()
		Me.BtnFilter = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton2 = New System.Windows.Forms.ToolStripSeparator()
		Me.LbMarked = New System.Windows.Forms.ToolStripLabel()
		Me.tCheck = New System.Windows.Forms.Timer(Me.components)
		Me.tTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.bgCheck = New System.ComponentModel.BackgroundWorker()
		Me.cmHolding = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.tStrip.SuspendLayout()
		Me.DateMenu.SuspendLayout()
		Me.pnView.SuspendLayout()
		Me.cmView.SuspendLayout()
		Me.tlHeader.SuspendLayout()
		Me.tsFilters.SuspendLayout()
		Me.TsMenu.SuspendLayout()
		Me.tsView.SuspendLayout()
		Me.SuspendLayout()
		'
		'tStrip
		'
		Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
		Me.tStrip.CanOverflow = False
		Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.tStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
		Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txFilter, Me.btFilters, Me.btInvert, Me.btCheck, Me.ToolStripSeparator12, Me.btSelect, Me.btSort, Me.ToolStripSeparator10, Me.btPrinting, Me.btPacking, Me.btShipping, Me.ToolStripSeparator1, Me.btEmail, Me.btRecords, Me.spSearch, Me.txSearch, Me.btDates, Me.btSearch})
		Me.tStrip.Location = New System.Drawing.Point(0, 0)
		Me.tStrip.Name = "tStrip"
		Me.tStrip.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
		Me.tStrip.Size = New System.Drawing.Size(1080, 47)
		Me.tStrip.Stretch = True
		Me.tStrip.TabIndex = 5
		Me.tStrip.Tag = ""
		Me.tStrip.Text = "Main"
		'
		'txFilter
		'
		Me.txFilter.AcceptsReturn = True
		Me.txFilter.AcceptsTab = True
		Me.txFilter.AutoSize = False
		Me.txFilter.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txFilter.ClearVisible = True
		Me.txFilter.Delay = 700
		Me.txFilter.Font = New System.Drawing.Font("Segoe UI", 9.0!)
		Me.txFilter.ForeColor = System.Drawing.Color.Gray
		Me.txFilter.MinWidth = 150
		Me.txFilter.Name = "txFilter"
		Me.txFilter.Padding = New System.Windows.Forms.Padding(4)
		Me.txFilter.Prompt = "Filter records"
		Me.txFilter.SelectOnFocus = True
		Me.txFilter.Size = New System.Drawing.Size(150, 26)
		'
		'btFilters
		'
		Me.btFilters.Image = CType(resources.GetObject("btFilters.Image"), System.Drawing.Image)
		Me.btFilters.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.btFilters.Name = "btFilters"
		Me.btFilters.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
		Me.btFilters.Size = New System.Drawing.Size(48, 44)
		Me.btFilters.Text = "Filter"
		Me.btFilters.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btFilters.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.btFilters.ToolTipText = "Filters"
		'
		'btInvert
		'
		Me.btInvert.CheckOnClick = True
		Me.btInvert.Image = My.Resources.Resources.filter_invert
		Me.btInvert.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.btInvert.Name = "btInvert"
		Me.btInvert.Size = New System.Drawing.Size(41, 44)
		Me.btInvert.Text = "Invert"
		Me.btInvert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.btInvert.ToolTipText = "Invert filter"
		'
		'btCheck
		'
		Me.btCheck.CheckOnClick = True
		Me.btCheck.Image = CType(resources.GetObject("btCheck.Image"), System.Drawing.Image)
		Me.btCheck.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.btCheck.Name = "btCheck"
		Me.btCheck.Size = New System.Drawing.Size(45, 44)
		Me.btCheck.Text = "Ticked"
		Me.btCheck.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.btCheck.ToolTipText = "Show only ticked"
		'
		'ToolStripSeparator12
		'
		Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
		Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 47)
		'
		'btSelect
		'
		Me.btSelect.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4, Me.ToolStripSeparator26, Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem8, Me.ToolStripMenuItem9, Me.ToolStripMenuItem10, Me.ToolStripMenuItem11, Me.ToolStripMenuItem12})
		Me.btSelect.Image = CType(resources.GetObject("btSelect.Image"), System.Drawing.Image)
		Me.btSelect.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.btSelect.Name = "btSelect"
		Me.btSelect.Size = New System.Drawing.Size(51, 44)
		Me.btSelect.Text = "Select"
		Me.btSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.btSelect.ToolTipText = "Tick records"
		'
		'ToolStripMenuItem4
		'
		Me.ToolStripMenuItem4.Image = CType(resources.GetObject("ToolStripMenuItem4.Image"), System.Drawing.Image)
		Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
		Me.ToolStripMenuItem4.Size = New System.Drawing.Size(151, 22)
		Me.ToolStripMenuItem4.Text = "Invert Selected"
		'
		'ToolStripSeparator26
		'
		Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
		Me.ToolStripSeparator26.Size = New System.Drawing.Size(148, 6)
		'
		'ToolStripMenuItem1
		'
		Me.ToolStripMenuItem1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
		Me.ToolStripMenuItem1.ShowShortcutKeys = False
		Me.ToolStripMenuItem1.Size = New System.Drawing.Size(151, 22)
		Me.ToolStripMenuItem1.Text = "25"
		'
		'ToolStripMenuItem2
		'
		Me.ToolStripMenuItem2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ToolStripMenuItem2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
		Me.ToolStripMenuItem2.ShowShortcutKeys = False
		Me.ToolStripMenuItem2.Size = New System.Drawing.Size(151, 22)
		Me.ToolStripMenuItem2.Tag = "0"
		Me.ToolStripMenuItem2.Text = "50"
		'
		'ToolStripMenuItem5
		'
		Me.ToolStripMenuItem5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
		Me.ToolStripMenuItem5.ShowShortcutKeys = False
		Me.ToolStripMenuItem5.Size = New System.Drawing.Size(151, 22)
		Me.ToolStripMenuItem5.Text = "100"
		'
		'ToolStripMenuItem6
		'
		Me.ToolStripMenuItem6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
		Me.ToolStripMenuItem6.ShowShortcutKeys = False
		Me.ToolStripMenuItem6.Size = New System.Drawing.Size(151, 22)
		Me.ToolStripMenuItem6.Text = "150"
		'
		'ToolStripMenuItem8
		'
		Me.ToolStripMenuItem8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
		Me.ToolStripMenuItem8.ShowShortcutKeys = False
		Me.ToolStripMenuItem8.Size = New System.Drawing.Size(151, 22)
		Me.ToolStripMenuItem8.Text = "200"
		'
		'ToolStripMenuItem9
		'
		Me.ToolStripMenuItem9.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
		Me.ToolStripMenuItem9.ShowShortcutKeys = False
		Me.ToolStripMenuItem9.Size = New System.Drawing.Size(151, 22)
		Me.ToolStripMenuItem9.Text = "250"
		'
		'ToolStripMenuItem10
		'
		Me.ToolStripMenuItem10.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
		Me.ToolStripMenuItem10.ShowShortcutKeys = False
		Me.ToolStripMenuItem10.Size = New System.Drawing.Size(151, 22)
		Me.ToolStripMenuItem10.Text = "300"
		'
		'ToolStripMenuItem11
		'
		Me.ToolStripMenuItem11.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
		Me.ToolStripMenuItem11.ShowShortcutKeys = False
		Me.ToolStripMenuItem11.Size = New System.Drawing.Size(151, 22)
		Me.ToolStripMenuItem11.Text = "400"
		'
		'ToolStripMenuItem12
		'
		Me.ToolStripMenuItem12.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
		Me.ToolStripMenuItem12.ShowShortcutKeys = False
		Me.ToolStripMenuItem12.Size = New System.Drawing.Size(151, 22)
		Me.ToolStripMenuItem12.Text = "500"
		'
		'btSort
		'
		Me.btSort.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnInvertSort, Me.ToolStripSeparator4, Me.mnSortCollect})
		Me.btSort.Image = CType(resources.GetObject("btSort.Image"), System.Drawing.Image)
		Me.btSort.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.btSort.Margin = New System.Windows.Forms.Padding(0, 1, 4, 2)
		Me.btSort.Name = "btSort"
		Me.btSort.Size = New System.Drawing.Size(41, 44)
		Me.btSort.Text = "Sort"
		Me.btSort.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.btSort.ToolTipText = "Sort Order"
		'
		'mnInvertSort
		'
		Me.mnInvertSort.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnInvertSort.Image = CType(resources.GetObject("mnInvertSort.Image"), System.Drawing.Image)
		Me.mnInvertSort.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnInvertSort.Name = "mnInvertSort"
		Me.mnInvertSort.ShowShortcutKeys = False
		Me.mnInvertSort.Size = New System.Drawing.Size(140, 26)
		Me.mnInvertSort.Text = "Invert Sort"
		'
		'ToolStripSeparator4
		'
		Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
		Me.ToolStripSeparator4.Size = New System.Drawing.Size(137, 6)
		'
		'mnSortCollect
		'
		Me.mnSortCollect.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnSortCollect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnSortCollect.Name = "mnSortCollect"
		Me.mnSortCollect.ShowShortcutKeys = False
		Me.mnSortCollect.Size = New System.Drawing.Size(140, 26)
		Me.mnSortCollect.Tag = "0"
		Me.mnSortCollect.Text = "Collect Order"
		'
		'ToolStripSeparator10
		'
		Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
		Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 47)
		'
		'btPrinting
		'
		Me.btPrinting.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnPrintPicking, Me.mnPrintPacking, Me.mnPrintPostal, Me.ToolStripSeparator16, Me.mnPrintInvoice, Me.ToolStripSeparator23, Me.mnPrintDialog, Me.mnQuickPrint, Me.mnPreview, Me.ToolStripSeparator5, Me.mnMarkPrinted, Me.ToolStripSeparator6, Me.mnPrintOptions})
		Me.btPrinting.Image = CType(resources.GetObject("btPrinting.Image"), System.Drawing.Image)
		Me.btPrinting.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.btPrinting.Name = "btPrinting"
		Me.btPrinting.Size = New System.Drawing.Size(62, 44)
		Me.btPrinting.Text = "Printing"
		Me.btPrinting.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.btPrinting.ToolTipText = "Print actions"
		'
		'mnPrintPicking
		'
		Me.mnPrintPicking.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnPrintPicking.Image = CType(resources.GetObject("mnPrintPicking.Image"), System.Drawing.Image)
		Me.mnPrintPicking.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnPrintPicking.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.mnPrintPicking.Name = "mnPrintPicking"
		Me.mnPrintPicking.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
		Me.mnPrintPicking.Size = New System.Drawing.Size(227, 26)
		Me.mnPrintPicking.Text = "Picking List"
		Me.mnPrintPicking.ToolTipText = "Print Picking List"
		'
		'mnPrintPacking
		'
		Me.mnPrintPacking.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnPrintPacking.Image = CType(resources.GetObject("mnPrintPacking.Image"), System.Drawing.Image)
		Me.mnPrintPacking.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnPrintPacking.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.mnPrintPacking.Name = "mnPrintPacking"
		Me.mnPrintPacking.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.K), System.Windows.Forms.Keys)
		Me.mnPrintPacking.Size = New System.Drawing.Size(227, 26)
		Me.mnPrintPacking.Text = "Packing List"
		Me.mnPrintPacking.ToolTipText = "Print Packing List"
		'
		'mnPrintPostal
		'
		Me.mnPrintPostal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnPrintPostal.Image = CType(resources.GetObject("mnPrintPostal.Image"), System.Drawing.Image)
		Me.mnPrintPostal.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnPrintPostal.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.mnPrintPostal.Name = "mnPrintPostal"
		Me.mnPrintPostal.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
		Me.mnPrintPostal.Size = New System.Drawing.Size(227, 26)
		Me.mnPrintPostal.Text = "Postal Record"
		Me.mnPrintPostal.ToolTipText = "Print Postal Record"
		'
		'ToolStripSeparator16
		'
		Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
		Me.ToolStripSeparator16.Size = New System.Drawing.Size(224, 6)
		'
		'mnPrintInvoice
		'
		Me.mnPrintInvoice.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnPrintInvoice.Image = CType(resources.GetObject("mnPrintInvoice.Image"), System.Drawing.Image)
		Me.mnPrintInvoice.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnPrintInvoice.Name = "mnPrintInvoice"
		Me.mnPrintInvoice.ShowShortcutKeys = False
		Me.mnPrintInvoice.Size = New System.Drawing.Size(227, 26)
		Me.mnPrintInvoice.Text = "Customs Details"
		'
		'ToolStripSeparator23
		'
		Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
		Me.ToolStripSeparator23.Size = New System.Drawing.Size(224, 6)
		'
		'mnPrintDialog
		'
		Me.mnPrintDialog.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnPrintDialog.Image = CType(resources.GetObject("mnPrintDialog.Image"), System.Drawing.Image)
		Me.mnPrintDialog.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnPrintDialog.Name = "mnPrintDialog"
		Me.mnPrintDialog.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
		Me.mnPrintDialog.Size = New System.Drawing.Size(227, 26)
		Me.mnPrintDialog.Text = "Print Layout"
		'
		'mnQuickPrint
		'
		Me.mnQuickPrint.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnQuickPrint.Image = CType(resources.GetObject("mnQuickPrint.Image"), System.Drawing.Image)
		Me.mnQuickPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnQuickPrint.Name = "mnQuickPrint"
		Me.mnQuickPrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
		Me.mnQuickPrint.Size = New System.Drawing.Size(227, 26)
		Me.mnQuickPrint.Text = "Quick Print"
		Me.mnQuickPrint.ToolTipText = "Preview using current settings"
		'
		'mnPreview
		'
		Me.mnPreview.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnPreview.Image = CType(resources.GetObject("mnPreview.Image"), System.Drawing.Image)
		Me.mnPreview.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnPreview.Name = "mnPreview"
		Me.mnPreview.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
			Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
		Me.mnPreview.Size = New System.Drawing.Size(227, 26)
		Me.mnPreview.Text = "Quick Preview"
		Me.mnPreview.ToolTipText = "Preview using current settings"
		'
		'ToolStripSeparator5
		'
		Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
		Me.ToolStripSeparator5.Size = New System.Drawing.Size(224, 6)
		'
		'mnMarkPrinted
		'
		Me.mnMarkPrinted.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnMarkPrinted.Image = CType(resources.GetObject("mnMarkPrinted.Image"), System.Drawing.Image)
		Me.mnMarkPrinted.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnMarkPrinted.Name = "mnMarkPrinted"
		Me.mnMarkPrinted.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
			Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
		Me.mnMarkPrinted.Size = New System.Drawing.Size(227, 26)
		Me.mnMarkPrinted.Text = "Mark Printed"
		'
		'ToolStripSeparator6
		'
		Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
		Me.ToolStripSeparator6.Size = New System.Drawing.Size(224, 6)
		'
		'mnPrintOptions
		'
		Me.mnPrintOptions.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnPrintOptions.Image = CType(resources.GetObject("mnPrintOptions.Image"), System.Drawing.Image)
		Me.mnPrintOptions.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnPrintOptions.Name = "mnPrintOptions"
		Me.mnPrintOptions.ShowShortcutKeys = False
		Me.mnPrintOptions.Size = New System.Drawing.Size(227, 26)
		Me.mnPrintOptions.Text = "Printing Options"
		'
		'btPacking
		'
		Me.btPacking.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnPackerNote, Me.mnPackerSend, Me.mnPackerRefresh, Me.ToolStripSeparator22, Me.mnPackingNote, Me.mnPackingStatus, Me.ToolStripSeparator17, Me.mnPackOptions, Me.mnDeviceAccess})
		Me.btPacking.Image = CType(resources.GetObject("btPacking.Image"), System.Drawing.Image)
		Me.btPacking.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.btPacking.Name = "btPacking"
		Me.btPacking.Size = New System.Drawing.Size(62, 44)
		Me.btPacking.Text = "Packing"
		Me.btPacking.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.btPacking.ToolTipText = "Packing app actions"
		'
		'mnPackerNote
		'
		Me.mnPackerNote.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnPackerNote.Image = CType(resources.GetObject("mnPackerNote.Image"), System.Drawing.Image)
		Me.mnPackerNote.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnPackerNote.Name = "mnPackerNote"
		Me.mnPackerNote.ShowShortcutKeys = False
		Me.mnPackerNote.Size = New System.Drawing.Size(191, 26)
		Me.mnPackerNote.Text = "Note to Packers"
		'
		'mnPackerSend
		'
		Me.mnPackerSend.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnPackerSend.Image = CType(resources.GetObject("mnPackerSend.Image"), System.Drawing.Image)
		Me.mnPackerSend.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnPackerSend.Name = "mnPackerSend"
		Me.mnPackerSend.Size = New System.Drawing.Size(191, 26)
		Me.mnPackerSend.Text = "Resend to Packers"
		'
		'mnPackerRefresh
		'
		Me.mnPackerRefresh.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnPackerRefresh.Image = CType(resources.GetObject("mnPackerRefresh.Image"), System.Drawing.Image)
		Me.mnPackerRefresh.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnPackerRefresh.Name = "mnPackerRefresh"
		Me.mnPackerRefresh.ShowShortcutKeys = False
		Me.mnPackerRefresh.Size = New System.Drawing.Size(191, 26)
		Me.mnPackerRefresh.Text = "Refresh Status"
		'
		'ToolStripSeparator22
		'
		Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
		Me.ToolStripSeparator22.Size = New System.Drawing.Size(188, 6)
		'
		'mnPackingNote
		'
		Me.mnPackingNote.Image = CType(resources.GetObject("mnPackingNote.Image"), System.Drawing.Image)
		Me.mnPackingNote.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnPackingNote.Name = "mnPackingNote"
		Me.mnPackingNote.Size = New System.Drawing.Size(191, 26)
		Me.mnPackingNote.Text = "Packing Note"
		'
		'mnPackingStatus
		'
		Me.mnPackingStatus.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnStatusPrinted, Me.mnStatusPicking, Me.mnStatusPacking, Me.mnStatusPacked, Me.mnStatusShipped})
		Me.mnPackingStatus.Image = CType(resources.GetObject("mnPackingStatus.Image"), System.Drawing.Image)
		Me.mnPackingStatus.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnPackingStatus.Name = "mnPackingStatus"
		Me.mnPackingStatus.Size = New System.Drawing.Size(191, 26)
		Me.mnPackingStatus.Text = "Packing Status"
		'
		'mnStatusPrinted
		'
		Me.mnStatusPrinted.Image = CType(resources.GetObject("mnStatusPrinted.Image"), System.Drawing.Image)
		Me.mnStatusPrinted.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnStatusPrinted.Name = "mnStatusPrinted"
		Me.mnStatusPrinted.Size = New System.Drawing.Size(121, 26)
		Me.mnStatusPrinted.Text = "Printed"
		'
		'mnStatusPicking
		'
		Me.mnStatusPicking.Image = CType(resources.GetObject("mnStatusPicking.Image"), System.Drawing.Image)
		Me.mnStatusPicking.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnStatusPicking.Name = "mnStatusPicking"
		Me.mnStatusPicking.Size = New System.Drawing.Size(121, 26)
		Me.mnStatusPicking.Text = "Picking"
		'
		'mnStatusPacking
		'
		Me.mnStatusPacking.Image = CType(resources.GetObject("mnStatusPacking.Image"), System.Drawing.Image)
		Me.mnStatusPacking.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnStatusPacking.Name = "mnStatusPacking"
		Me.mnStatusPacking.Size = New System.Drawing.Size(121, 26)
		Me.mnStatusPacking.Text = "Packing"
		'
		'mnStatusPacked
		'
		Me.mnStatusPacked.Image = CType(resources.GetObject("mnStatusPacked.Image"), System.Drawing.Image)
		Me.mnStatusPacked.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnStatusPacked.Name = "mnStatusPacked"
		Me.mnStatusPacked.Size = New System.Drawing.Size(121, 26)
		Me.mnStatusPacked.Text = "Packed"
		'
		'mnStatusShipped
		'
		Me.mnStatusShipped.Image = CType(resources.GetObject("mnStatusShipped.Image"), System.Drawing.Image)
		Me.mnStatusShipped.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnStatusShipped.Name = "mnStatusShipped"
		Me.mnStatusShipped.Size = New System.Drawing.Size(121, 26)
		Me.mnStatusShipped.Text = "Shipped"
		'
		'ToolStripSeparator17
		'
		Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
		Me.ToolStripSeparator17.Size = New System.Drawing.Size(188, 6)
		'
		'mnPackOptions
		'
		Me.mnPackOptions.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnPackOptions.Image = CType(resources.GetObject("mnPackOptions.Image"), System.Drawing.Image)
		Me.mnPackOptions.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnPackOptions.Name = "mnPackOptions"
		Me.mnPackOptions.ShowShortcutKeys = False
		Me.mnPackOptions.Size = New System.Drawing.Size(191, 26)
		Me.mnPackOptions.Text = "Edit Packing Options"
		'
		'mnDeviceAccess
		'
		Me.mnDeviceAccess.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnDeviceAccess.Image = CType(resources.GetObject("mnDeviceAccess.Image"), System.Drawing.Image)
		Me.mnDeviceAccess.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnDeviceAccess.Name = "mnDeviceAccess"
		Me.mnDeviceAccess.ShowShortcutKeys = False
		Me.mnDeviceAccess.Size = New System.Drawing.Size(191, 26)
		Me.mnDeviceAccess.Text = "Manage Device Access"
		'
		'btShipping
		'
		Me.btShipping.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnCreateDemand, Me.mnCancelDemand, Me.mnManifests, Me.spLabels, Me.mnAmendCarrier, Me.mnCarrier, Me.mnImportPDF, Me.spShipped, Me.mnMarkShipped, Me.mnScanShipped, Me.spShipEdit, Me.mnEditShipper, Me.mnEditQuickMenu, Me.mnShipRules, Me.ToolStripSeparator8, Me.mnLabelPayments})
		Me.btShipping.Image = CType(resources.GetObject("btShipping.Image"), System.Drawing.Image)
		Me.btShipping.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.btShipping.Name = "btShipping"
		Me.btShipping.Size = New System.Drawing.Size(67, 44)
		Me.btShipping.Text = "Shipping"
		Me.btShipping.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.btShipping.ToolTipText = "Shipping actions"
		'
		'mnCreateDemand
		'
		Me.mnCreateDemand.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnCreateDemand.Image = CType(resources.GetObject("mnCreateDemand.Image"), System.Drawing.Image)
		Me.mnCreateDemand.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnCreateDemand.Name = "mnCreateDemand"
		Me.mnCreateDemand.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
		Me.mnCreateDemand.Size = New System.Drawing.Size(225, 26)
		Me.mnCreateDemand.Text = "Create Carrier Labels"
		'
		'mnCancelDemand
		'
		Me.mnCancelDemand.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnCancelDemand.Image = CType(resources.GetObject("mnCancelDemand.Image"), System.Drawing.Image)
		Me.mnCancelDemand.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnCancelDemand.Name = "mnCancelDemand"
		Me.mnCancelDemand.Size = New System.Drawing.Size(225, 26)
		Me.mnCancelDemand.Text = "Cancel Shipments"
		'
		'mnManifests
		'
		Me.mnManifests.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnManifests.Image = CType(resources.GetObject("mnManifests.Image"), System.Drawing.Image)
		Me.mnManifests.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnManifests.Name = "mnManifests"
		Me.mnManifests.Size = New System.Drawing.Size(225, 26)
		Me.mnManifests.Text = "Carrier Manifests"
		'
		'spLabels
		'
		Me.spLabels.Name = "spLabels"
		Me.spLabels.Size = New System.Drawing.Size(222, 6)
		'
		'mnAmendCarrier
		'
		Me.mnAmendCarrier.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnMetrics, Me.mnCarrierDetails})
		Me.mnAmendCarrier.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnAmendCarrier.Image = CType(resources.GetObject("mnAmendCarrier.Image"), System.Drawing.Image)
		Me.mnAmendCarrier.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnAmendCarrier.Name = "mnAmendCarrier"
		Me.mnAmendCarrier.Size = New System.Drawing.Size(225, 26)
		Me.mnAmendCarrier.Text = "Change Carrier Details"
		'
		'mnMetrics
		'
		Me.mnMetrics.Image = CType(resources.GetObject("mnMetrics.Image"), System.Drawing.Image)
		Me.mnMetrics.Name = "mnMetrics"
		Me.mnMetrics.Size = New System.Drawing.Size(152, 26)
		Me.mnMetrics.Text = "Parcel Metrics"
		'
		'mnCarrierDetails
		'
		Me.mnCarrierDetails.Image = CType(resources.GetObject("mnCarrierDetails.Image"), System.Drawing.Image)
		Me.mnCarrierDetails.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnCarrierDetails.Name = "mnCarrierDetails"
		Me.mnCarrierDetails.ShowShortcutKeys = False
		Me.mnCarrierDetails.Size = New System.Drawing.Size(152, 26)
		Me.mnCarrierDetails.Text = "Carrier Details"
		'
		'mnCarrier
		'
		Me.mnCarrier.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnCarrier.Image = CType(resources.GetObject("mnCarrier.Image"), System.Drawing.Image)
		Me.mnCarrier.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnCarrier.Name = "mnCarrier"
		Me.mnCarrier.Size = New System.Drawing.Size(225, 26)
		Me.mnCarrier.Text = "Export for Carriers"
		'
		'mnImportPDF
		'
		Me.mnImportPDF.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnImportPDF.Image = CType(resources.GetObject("mnImportPDF.Image"), System.Drawing.Image)
		Me.mnImportPDF.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnImportPDF.Name = "mnImportPDF"
		Me.mnImportPDF.Size = New System.Drawing.Size(225, 26)
		Me.mnImportPDF.Text = "Import Carrier PDF"
		'
		'spShipped
		'
		Me.spShipped.Name = "spShipped"
		Me.spShipped.Size = New System.Drawing.Size(222, 6)
		'
		'mnMarkShipped
		'
		Me.mnMarkShipped.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnMarkShipped.Image = CType(resources.GetObject("mnMarkShipped.Image"), System.Drawing.Image)
		Me.mnMarkShipped.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnMarkShipped.Name = "mnMarkShipped"
		Me.mnMarkShipped.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
			Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
		Me.mnMarkShipped.Size = New System.Drawing.Size(225, 26)
		Me.mnMarkShipped.Text = "Mark Shipped"
		'
		'mnScanShipped
		'
		Me.mnScanShipped.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnScanShipped.Image = CType(resources.GetObject("mnScanShipped.Image"), System.Drawing.Image)
		Me.mnScanShipped.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnScanShipped.Name = "mnScanShipped"
		Me.mnScanShipped.Size = New System.Drawing.Size(225, 26)
		Me.mnScanShipped.Text = "Scan Shipped"
		'
		'spShipEdit
		'
		Me.spShipEdit.Name = "spShipEdit"
		Me.spShipEdit.Size = New System.Drawing.Size(222, 6)
		'
		'mnEditShipper
		'
		Me.mnEditShipper.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnEditShipper.Image = CType(resources.GetObject("mnEditShipper.Image"), System.Drawing.Image)
		Me.mnEditShipper.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnEditShipper.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.mnEditShipper.Name = "mnEditShipper"
		Me.mnEditShipper.Size = New System.Drawing.Size(225, 26)
		Me.mnEditShipper.Text = "Edit Shipper Details"
		Me.mnEditShipper.ToolTipText = "Edit shipper and customs details"
		'
		'mnEditQuickMenu
		'
		Me.mnEditQuickMenu.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnEditQuickMenu.Image = CType(resources.GetObject("mnEditQuickMenu.Image"), System.Drawing.Image)
		Me.mnEditQuickMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnEditQuickMenu.Name = "mnEditQuickMenu"
		Me.mnEditQuickMenu.Size = New System.Drawing.Size(225, 26)
		Me.mnEditQuickMenu.Text = "Edit Presets Menu"
		'
		'mnShipRules
		'
		Me.mnShipRules.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnShipRules.Image = CType(resources.GetObject("mnShipRules.Image"), System.Drawing.Image)
		Me.mnShipRules.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnShipRules.Name = "mnShipRules"
		Me.mnShipRules.Size = New System.Drawing.Size(225, 26)
		Me.mnShipRules.Text = "Edit Shipping Rules"
		'
		'ToolStripSeparator8
		'
		Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
		Me.ToolStripSeparator8.Size = New System.Drawing.Size(222, 6)
		'
		'mnLabelPayments
		'
		Me.mnLabelPayments.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnLabelPayments.Image = CType(resources.GetObject("mnLabelPayments.Image"), System.Drawing.Image)
		Me.mnLabelPayments.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnLabelPayments.Name = "mnLabelPayments"
		Me.mnLabelPayments.Size = New System.Drawing.Size(225, 26)
		Me.mnLabelPayments.Text = "Label Subscriptions"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 47)
		'
		'btEmail
		'
		Me.btEmail.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnEmail, Me.ToolStripSeparator11, Me.mnEmailSetup, Me.mnEmailExclude, Me.mnMailHistory})
		Me.btEmail.Image = CType(resources.GetObject("btEmail.Image"), System.Drawing.Image)
		Me.btEmail.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.btEmail.Name = "btEmail"
		Me.btEmail.Size = New System.Drawing.Size(48, 44)
		Me.btEmail.Text = "Email"
		Me.btEmail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.btEmail.ToolTipText = "Send emails"
		'
		'mnEmail
		'
		Me.mnEmail.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnEmail.Image = CType(resources.GetObject("mnEmail.Image"), System.Drawing.Image)
		Me.mnEmail.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnEmail.Name = "mnEmail"
		Me.mnEmail.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
		Me.mnEmail.Size = New System.Drawing.Size(179, 26)
		Me.mnEmail.Text = "Send Emails"
		'
		'ToolStripSeparator11
		'
		Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
		Me.ToolStripSeparator11.Size = New System.Drawing.Size(176, 6)
		'
		'mnEmailSetup
		'
		Me.mnEmailSetup.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnEmailSetup.Image = CType(resources.GetObject("mnEmailSetup.Image"), System.Drawing.Image)
		Me.mnEmailSetup.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnEmailSetup.Name = "mnEmailSetup"
		Me.mnEmailSetup.ShowShortcutKeys = False
		Me.mnEmailSetup.Size = New System.Drawing.Size(179, 26)
		Me.mnEmailSetup.Text = "Email Options"
		'
		'mnEmailExclude
		'
		Me.mnEmailExclude.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnEmailExclude.Image = CType(resources.GetObject("mnEmailExclude.Image"), System.Drawing.Image)
		Me.mnEmailExclude.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnEmailExclude.Name = "mnEmailExclude"
		Me.mnEmailExclude.Size = New System.Drawing.Size(179, 26)
		Me.mnEmailExclude.Text = "Email Exclusions"
		'
		'mnMailHistory
		'
		Me.mnMailHistory.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnMailHistory.Image = CType(resources.GetObject("mnMailHistory.Image"), System.Drawing.Image)
		Me.mnMailHistory.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnMailHistory.Name = "mnMailHistory"
		Me.mnMailHistory.ShowShortcutKeys = False
		Me.mnMailHistory.Size = New System.Drawing.Size(179, 26)
		Me.mnMailHistory.Text = "Email History"
		'
		'btRecords
		'
		Me.btRecords.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnImport, Me.mnExport, Me.ToolStripSeparator14, Me.mnNote, Me.mnTags, Me.ToolStripSeparator2, Me.mnHold, Me.mnRelease, Me.ToolStripSeparator19, Me.mnTransOut, Me.mnTransIn, Me.ToolStripSeparator13, Me.mnResend, Me.mnMarkCompleted, Me.ToolStripSeparator3, Me.mnRemoveRecs})
		Me.btRecords.Image = CType(resources.GetObject("btRecords.Image"), System.Drawing.Image)
		Me.btRecords.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.btRecords.Name = "btRecords"
		Me.btRecords.Size = New System.Drawing.Size(62, 44)
		Me.btRecords.Text = "Records"
		Me.btRecords.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'mnImport
		'
		Me.mnImport.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnImport.Image = CType(resources.GetObject("mnImport.Image"), System.Drawing.Image)
		Me.mnImport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnImport.Name = "mnImport"
		Me.mnImport.Size = New System.Drawing.Size(165, 26)
		Me.mnImport.Text = "Import from File"
		Me.mnImport.ToolTipText = "Import from CSV"
		'
		'mnExport
		'
		Me.mnExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnSelectedCSV, Me.mnTradeBox})
		Me.mnExport.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnExport.Image = CType(resources.GetObject("mnExport.Image"), System.Drawing.Image)
		Me.mnExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnExport.Name = "mnExport"
		Me.mnExport.ShowShortcutKeys = False
		Me.mnExport.Size = New System.Drawing.Size(165, 26)
		Me.mnExport.Text = "Export to File"
		'
		'mnSelectedCSV
		'
		Me.mnSelectedCSV.Name = "mnSelectedCSV"
		Me.mnSelectedCSV.ShowShortcutKeys = False
		Me.mnSelectedCSV.Size = New System.Drawing.Size(142, 22)
		Me.mnSelectedCSV.Text = "as CSV"
		'
		'mnTradeBox
		'
		Me.mnTradeBox.Name = "mnTradeBox"
		Me.mnTradeBox.Size = New System.Drawing.Size(142, 22)
		Me.mnTradeBox.Text = "For Tradebox"
		'
		'ToolStripSeparator14
		'
		Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
		Me.ToolStripSeparator14.Size = New System.Drawing.Size(162, 6)
		'
		'mnNote
		'
		Me.mnNote.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnNote.Image = CType(resources.GetObject("mnNote.Image"), System.Drawing.Image)
		Me.mnNote.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnNote.Name = "mnNote"
		Me.mnNote.ShowShortcutKeys = False
		Me.mnNote.Size = New System.Drawing.Size(165, 26)
		Me.mnNote.Text = "Record Note"
		'
		'mnTags
		'
		Me.mnTags.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnTags.Image = CType(resources.GetObject("mnTags.Image"), System.Drawing.Image)
		Me.mnTags.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnTags.Name = "mnTags"
		Me.mnTags.ShowShortcutKeys = False
		Me.mnTags.Size = New System.Drawing.Size(165, 26)
		Me.mnTags.Text = "Record Tags"
		'
		'ToolStripSeparator2
		'
		Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
		Me.ToolStripSeparator2.Size = New System.Drawing.Size(162, 6)
		'
		'mnHold
		'
		Me.mnHold.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnHold.Image = CType(resources.GetObject("mnHold.Image"), System.Drawing.Image)
		Me.mnHold.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnHold.Name = "mnHold"
		Me.mnHold.ShowShortcutKeys = False
		Me.mnHold.Size = New System.Drawing.Size(165, 26)
		Me.mnHold.Text = "Hold Selected"
		'
		'mnRelease
		'
		Me.mnRelease.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnRelease.Image = CType(resources.GetObject("mnRelease.Image"), System.Drawing.Image)
		Me.mnRelease.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnRelease.Name = "mnRelease"
		Me.mnRelease.ShowShortcutKeys = False
		Me.mnRelease.Size = New System.Drawing.Size(165, 26)
		Me.mnRelease.Text = "Release Selected"
		'
		'ToolStripSeparator19
		'
		Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
		Me.ToolStripSeparator19.Size = New System.Drawing.Size(162, 6)
		'
		'mnTransOut
		'
		Me.mnTransOut.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnTransOut.Image = CType(resources.GetObject("mnTransOut.Image"), System.Drawing.Image)
		Me.mnTransOut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnTransOut.Name = "mnTransOut"
		Me.mnTransOut.Size = New System.Drawing.Size(165, 26)
		Me.mnTransOut.Text = "Transfer Out"
		'
		'mnTransIn
		'
		Me.mnTransIn.Enabled = False
		Me.mnTransIn.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnTransIn.Image = CType(resources.GetObject("mnTransIn.Image"), System.Drawing.Image)
		Me.mnTransIn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnTransIn.Name = "mnTransIn"
		Me.mnTransIn.Size = New System.Drawing.Size(165, 26)
		Me.mnTransIn.Text = "Transfer In"
		'
		'ToolStripSeparator13
		'
		Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
		Me.ToolStripSeparator13.Size = New System.Drawing.Size(162, 6)
		'
		'mnResend
		'
		Me.mnResend.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnResend.Image = CType(resources.GetObject("mnResend.Image"), System.Drawing.Image)
		Me.mnResend.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnResend.Name = "mnResend"
		Me.mnResend.Size = New System.Drawing.Size(165, 26)
		Me.mnResend.Text = "Resend Selected"
		'
		'mnMarkCompleted
		'
		Me.mnMarkCompleted.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnMarkCompleted.Image = CType(resources.GetObject("mnMarkCompleted.Image"), System.Drawing.Image)
		Me.mnMarkCompleted.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnMarkCompleted.Name = "mnMarkCompleted"
		Me.mnMarkCompleted.Size = New System.Drawing.Size(165, 26)
		Me.mnMarkCompleted.Text = "Mark Completed"
		'
		'ToolStripSeparator3
		'
		Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
		Me.ToolStripSeparator3.Size = New System.Drawing.Size(162, 6)
		'
		'mnRemoveRecs
		'
		Me.mnRemoveRecs.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mnRemoveRecs.Image = CType(resources.GetObject("mnRemoveRecs.Image"), System.Drawing.Image)
		Me.mnRemoveRecs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnRemoveRecs.Name = "mnRemoveRecs"
		Me.mnRemoveRecs.ShowShortcutKeys = False
		Me.mnRemoveRecs.Size = New System.Drawing.Size(165, 26)
		Me.mnRemoveRecs.Text = "Remove Selected"
		'
		'spSearch
		'
		Me.spSearch.Margin = New System.Windows.Forms.Padding(0, 0, 2, 0)
		Me.spSearch.Name = "spSearch"
		Me.spSearch.Size = New System.Drawing.Size(6, 47)
		'
		'txSearch
		'
		Me.txSearch.AcceptsReturn = True
		Me.txSearch.AcceptsTab = True
		Me.txSearch.AutoSize = False
		Me.txSearch.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txSearch.ClearVisible = True
		Me.txSearch.Delay = 700
		Me.txSearch.Font = New System.Drawing.Font("Segoe UI", 9.0!)
		Me.txSearch.ForeColor = System.Drawing.Color.Gray
		Me.txSearch.MinWidth = 150
		Me.txSearch.Name = "txSearch"
		Me.txSearch.Padding = New System.Windows.Forms.Padding(4)
		Me.txSearch.Prompt = "Search records"
		Me.txSearch.SelectOnFocus = True
		Me.txSearch.Size = New System.Drawing.Size(150, 26)
		'
		'btDates
		'
		Me.btDates.DropDown = Me.DateMenu
		Me.btDates.Image = CType(resources.GetObject("btDates.Image"), System.Drawing.Image)
		Me.btDates.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.btDates.Name = "btDates"
		Me.btDates.Size = New System.Drawing.Size(49, 44)
		Me.btDates.Text = "Dates"
		Me.btDates.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'DateMenu
		'
		Me.DateMenu.BackColor = System.Drawing.Color.White
		Me.DateMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateMen})
		Me.DateMenu.Name = "DateMenu"
		Me.DateMenu.OwnerItem = Me.btDates
		Me.DateMenu.ShowImageMargin = False
		Me.DateMenu.Size = New System.Drawing.Size(409, 92)
		'
		'DateMen
		'
		Me.DateMen.BackColor = System.Drawing.Color.White
		Me.DateMen.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.DateMen.Margin = New System.Windows.Forms.Padding(12, 10, 10, 10)
		Me.DateMen.Name = "DateMen"
		Me.DateMen.Size = New System.Drawing.Size(373, 68)
		'
		'btSearch
		'
		Me.btSearch.Image = CType(resources.GetObject("btSearch.Image"), System.Drawing.Image)
		Me.btSearch.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.btSearch.Name = "btSearch"
		Me.btSearch.Size = New System.Drawing.Size(46, 44)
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
		'pnView
		'
		Me.pnView.Controls.Add(Me.wbView)
		Me.pnView.Controls.Add(Me.vsBar)
		Me.pnView.Controls.Add(Me.wbHint)
		Me.pnView.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnView.Location = New System.Drawing.Point(150, 137)
		Me.pnView.Margin = New System.Windows.Forms.Padding(0)
		Me.pnView.Name = "pnView"
		Me.pnView.Size = New System.Drawing.Size(930, 563)
		Me.pnView.TabIndex = 14
		'
		'wbView
		'
		Me.wbView.AllowNavigation = False
		Me.wbView.AllowWebBrowserDrop = False
		Me.wbView.ContextMenuStrip = Me.cmView
		Me.wbView.Dock = System.Windows.Forms.DockStyle.Fill
		Me.wbView.IsWebBrowserContextMenuEnabled = False
		Me.wbView.Location = New System.Drawing.Point(0, 0)
		Me.wbView.Margin = New System.Windows.Forms.Padding(2)
		Me.wbView.MinimumSize = New System.Drawing.Size(20, 20)
		Me.wbView.Name = "wbView"
		Me.wbView.ScrollBarsEnabled = False
		Me.wbView.Size = New System.Drawing.Size(918, 563)
		Me.wbView.TabIndex = 0
		Me.wbView.WebBrowserShortcutsEnabled = False
		'
		'cmView
		'
		Me.cmView.BackColor = System.Drawing.Color.WhiteSmoke
		Me.cmView.ImageScalingSize = New System.Drawing.Size(20, 20)
		Me.cmView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmPrinting, Me.cmPacking, Me.cmShipping, Me.spPacking, Me.cmAmendCarrier, Me.cmAmendContact, Me.spEdit, Me.cmSplit, Me.cmCombine, Me.spDespatch, Me.cmNote, Me.cmTags, Me.spNote, Me.cmHold, Me.cmRelease, Me.spHolding, Me.cmCopy, Me.cmCopyName, Me.cmCopyPostcode, Me.cmCopyShortcut, Me.cmCopyEmail, Me.cmRefresh, Me.cmViewLabel, Me.cmFolder, Me.cmFilter})
		Me.cmView.Name = "cmView"
		Me.cmView.Size = New System.Drawing.Size(195, 554)
		'
		'cmPrinting
		'
		Me.cmPrinting.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmPickList, Me.cmPackList, Me.cmPostRecord, Me.ToolStripSeparator7, Me.cmPrint, Me.cmPreview, Me.ToolStripMenuItem7, Me.cmMarkPrinted})
		Me.cmPrinting.Image = CType(resources.GetObject("cmPrinting.Image"), System.Drawing.Image)
		Me.cmPrinting.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmPrinting.Name = "cmPrinting"
		Me.cmPrinting.ShowShortcutKeys = False
		Me.cmPrinting.Size = New System.Drawing.Size(194, 26)
		Me.cmPrinting.Text = "Printing"
		'
		'cmPickList
		'
		Me.cmPickList.BackColor = System.Drawing.Color.WhiteSmoke
		Me.cmPickList.Image = CType(resources.GetObject("cmPickList.Image"), System.Drawing.Image)
		Me.cmPickList.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmPickList.Name = "cmPickList"
		Me.cmPickList.Size = New System.Drawing.Size(150, 26)
		Me.cmPickList.Text = "Picking List"
		'
		'cmPackList
		'
		Me.cmPackList.BackColor = System.Drawing.Color.WhiteSmoke
		Me.cmPackList.Image = CType(resources.GetObject("cmPackList.Image"), System.Drawing.Image)
		Me.cmPackList.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmPackList.Name = "cmPackList"
		Me.cmPackList.Size = New System.Drawing.Size(150, 26)
		Me.cmPackList.Text = "Packing List"
		'
		'cmPostRecord
		'
		Me.cmPostRecord.BackColor = System.Drawing.Color.WhiteSmoke
		Me.cmPostRecord.Image = CType(resources.GetObject("cmPostRecord.Image"), System.Drawing.Image)
		Me.cmPostRecord.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmPostRecord.Name = "cmPostRecord"
		Me.cmPostRecord.Size = New System.Drawing.Size(150, 26)
		Me.cmPostRecord.Text = "Postal Record"
		'
		'ToolStripSeparator7
		'
		Me.ToolStripSeparator7.BackColor = System.Drawing.Color.WhiteSmoke
		Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
		Me.ToolStripSeparator7.Size = New System.Drawing.Size(147, 6)
		'
		'cmPrint
		'
		Me.cmPrint.BackColor = System.Drawing.Color.WhiteSmoke
		Me.cmPrint.Image = CType(resources.GetObject("cmPrint.Image"), System.Drawing.Image)
		Me.cmPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmPrint.Name = "cmPrint"
		Me.cmPrint.Size = New System.Drawing.Size(150, 26)
		Me.cmPrint.Text = "Print Records"
		'
		'cmPreview
		'
		Me.cmPreview.BackColor = System.Drawing.Color.WhiteSmoke
		Me.cmPreview.Image = CType(resources.GetObject("cmPreview.Image"), System.Drawing.Image)
		Me.cmPreview.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmPreview.Name = "cmPreview"
		Me.cmPreview.Size = New System.Drawing.Size(150, 26)
		Me.cmPreview.Text = "Print Preview"
		'
		'ToolStripMenuItem7
		'
		Me.ToolStripMenuItem7.BackColor = System.Drawing.Color.WhiteSmoke
		Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
		Me.ToolStripMenuItem7.Size = New System.Drawing.Size(147, 6)
		'
		'cmMarkPrinted
		'
		Me.cmMarkPrinted.BackColor = System.Drawing.Color.WhiteSmoke
		Me.cmMarkPrinted.Image = CType(resources.GetObject("cmMarkPrinted.Image"), System.Drawing.Image)
		Me.cmMarkPrinted.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmMarkPrinted.Name = "cmMarkPrinted"
		Me.cmMarkPrinted.Size = New System.Drawing.Size(150, 26)
		Me.cmMarkPrinted.Text = "Mark Printed"
		'
		'cmPacking
		'
		Me.cmPacking.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmPackerNote, Me.cmPackerSend, Me.cmPackerRefresh, Me.ToolStripSeparator25, Me.cmPackingNote, Me.cmPackingStatus})
		Me.cmPacking.Image = CType(resources.GetObject("cmPacking.Image"), System.Drawing.Image)
		Me.cmPacking.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmPacking.Name = "cmPacking"
		Me.cmPacking.ShowShortcutKeys = False
		Me.cmPacking.Size = New System.Drawing.Size(194, 26)
		Me.cmPacking.Text = "Packing"
		'
		'cmPackerNote
		'
		Me.cmPackerNote.Image = CType(resources.GetObject("cmPackerNote.Image"), System.Drawing.Image)
		Me.cmPackerNote.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmPackerNote.Name = "cmPackerNote"
		Me.cmPackerNote.Size = New System.Drawing.Size(173, 26)
		Me.cmPackerNote.Text = "Note to Packers"
		'
		'cmPackerSend
		'
		Me.cmPackerSend.Image = CType(resources.GetObject("cmPackerSend.Image"), System.Drawing.Image)
		Me.cmPackerSend.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmPackerSend.Name = "cmPackerSend"
		Me.cmPackerSend.Size = New System.Drawing.Size(173, 26)
		Me.cmPackerSend.Text = "Resend to Packers"
		'
		'cmPackerRefresh
		'
		Me.cmPackerRefresh.Image = CType(resources.GetObject("cmPackerRefresh.Image"), System.Drawing.Image)
		Me.cmPackerRefresh.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmPackerRefresh.Name = "cmPackerRefresh"
		Me.cmPackerRefresh.Size = New System.Drawing.Size(173, 26)
		Me.cmPackerRefresh.Text = "Refresh Status"
		'
		'ToolStripSeparator25
		'
		Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
		Me.ToolStripSeparator25.Size = New System.Drawing.Size(170, 6)
		'
		'cmPackingNote
		'
		Me.cmPackingNote.Image = CType(resources.GetObject("cmPackingNote.Image"), System.Drawing.Image)
		Me.cmPackingNote.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmPackingNote.Name = "cmPackingNote"
		Me.cmPackingNote.Size = New System.Drawing.Size(173, 26)
		Me.cmPackingNote.Text = "Packing Note"
		'
		'cmPackingStatus
		'
		Me.cmPackingStatus.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmStatusPrinted, Me.cmStatusPicking, Me.cmStatusPacking, Me.cmStatusPacked, Me.cmStatusShipped})
		Me.cmPackingStatus.Image = CType(resources.GetObject("cmPackingStatus.Image"), System.Drawing.Image)
		Me.cmPackingStatus.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmPackingStatus.Name = "cmPackingStatus"
		Me.cmPackingStatus.Size = New System.Drawing.Size(173, 26)
		Me.cmPackingStatus.Text = "Packing Status"
		'
		'cmStatusPrinted
		'
		Me.cmStatusPrinted.Image = CType(resources.GetObject("cmStatusPrinted.Image"), System.Drawing.Image)
		Me.cmStatusPrinted.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmStatusPrinted.Name = "cmStatusPrinted"
		Me.cmStatusPrinted.Size = New System.Drawing.Size(121, 26)
		Me.cmStatusPrinted.Text = "Printed"
		'
		'cmStatusPicking
		'
		Me.cmStatusPicking.Image = CType(resources.GetObject("cmStatusPicking.Image"), System.Drawing.Image)
		Me.cmStatusPicking.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmStatusPicking.Name = "cmStatusPicking"
		Me.cmStatusPicking.Size = New System.Drawing.Size(121, 26)
		Me.cmStatusPicking.Text = "Picking"
		'
		'cmStatusPacking
		'
		Me.cmStatusPacking.Image = CType(resources.GetObject("cmStatusPacking.Image"), System.Drawing.Image)
		Me.cmStatusPacking.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmStatusPacking.Name = "cmStatusPacking"
		Me.cmStatusPacking.Size = New System.Drawing.Size(121, 26)
		Me.cmStatusPacking.Text = "Packing"
		'
		'cmStatusPacked
		'
		Me.cmStatusPacked.Image = CType(resources.GetObject("cmStatusPacked.Image"), System.Drawing.Image)
		Me.cmStatusPacked.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmStatusPacked.Name = "cmStatusPacked"
		Me.cmStatusPacked.Size = New System.Drawing.Size(121, 26)
		Me.cmStatusPacked.Text = "Packed"
		'
		'cmStatusShipped
		'
		Me.cmStatusShipped.Image = CType(resources.GetObject("cmStatusShipped.Image"), System.Drawing.Image)
		Me.cmStatusShipped.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmStatusShipped.Name = "cmStatusShipped"
		Me.cmStatusShipped.Size = New System.Drawing.Size(121, 26)
		Me.cmStatusShipped.Text = "Shipped"
		'
		'cmShipping
		'
		Me.cmShipping.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmCreateDemand, Me.cpCreateDemand, Me.cmCarrier, Me.cmMarkShipped})
		Me.cmShipping.Image = CType(resources.GetObject("cmShipping.Image"), System.Drawing.Image)
		Me.cmShipping.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmShipping.Name = "cmShipping"
		Me.cmShipping.ShowShortcutKeys = False
		Me.cmShipping.Size = New System.Drawing.Size(194, 26)
		Me.cmShipping.Text = "Shipping"
		'
		'cmCreateDemand
		'
		Me.cmCreateDemand.BackColor = System.Drawing.Color.WhiteSmoke
		Me.cmCreateDemand.Image = CType(resources.GetObject("cmCreateDemand.Image"), System.Drawing.Image)
		Me.cmCreateDemand.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmCreateDemand.Name = "cmCreateDemand"
		Me.cmCreateDemand.ShowShortcutKeys = False
		Me.cmCreateDemand.Size = New System.Drawing.Size(177, 26)
		Me.cmCreateDemand.Text = "Create Carrier Labels"
		'
		'cpCreateDemand
		'
		Me.cpCreateDemand.BackColor = System.Drawing.Color.WhiteSmoke
		Me.cpCreateDemand.Name = "cpCreateDemand"
		Me.cpCreateDemand.Size = New System.Drawing.Size(174, 6)
		'
		'cmCarrier
		'
		Me.cmCarrier.BackColor = System.Drawing.Color.WhiteSmoke
		Me.cmCarrier.Image = CType(resources.GetObject("cmCarrier.Image"), System.Drawing.Image)
		Me.cmCarrier.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmCarrier.Name = "cmCarrier"
		Me.cmCarrier.Size = New System.Drawing.Size(177, 26)
		Me.cmCarrier.Text = "Export for Carrier"
		'
		'cmMarkShipped
		'
		Me.cmMarkShipped.BackColor = System.Drawing.Color.WhiteSmoke
		Me.cmMarkShipped.Image = CType(resources.GetObject("cmMarkShipped.Image"), System.Drawing.Image)
		Me.cmMarkShipped.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmMarkShipped.Name = "cmMarkShipped"
		Me.cmMarkShipped.Size = New System.Drawing.Size(177, 26)
		Me.cmMarkShipped.Text = "Mark Shipped"
		'
		'spPacking
		'
		Me.spPacking.Name = "spPacking"
		Me.spPacking.Size = New System.Drawing.Size(191, 6)
		Me.spPacking.Visible = False
		'
		'cmAmendCarrier
		'
		Me.cmAmendCarrier.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.cmCarrierDetails})
		Me.cmAmendCarrier.Image = CType(resources.GetObject("cmAmendCarrier.Image"), System.Drawing.Image)
		Me.cmAmendCarrier.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmAmendCarrier.Name = "cmAmendCarrier"
		Me.cmAmendCarrier.ShowShortcutKeys = False
		Me.cmAmendCarrier.Size = New System.Drawing.Size(194, 26)
		Me.cmAmendCarrier.Text = "Change Carrier Details"
		'
		'ToolStripMenuItem3
		'
		Me.ToolStripMenuItem3.Image = CType(resources.GetObject("ToolStripMenuItem3.Image"), System.Drawing.Image)
		Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
		Me.ToolStripMenuItem3.Size = New System.Drawing.Size(152, 26)
		Me.ToolStripMenuItem3.Text = "Parcel Metrics"
		'
		'cmCarrierDetails
		'
		Me.cmCarrierDetails.Image = CType(resources.GetObject("cmCarrierDetails.Image"), System.Drawing.Image)
		Me.cmCarrierDetails.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmCarrierDetails.Name = "cmCarrierDetails"
		Me.cmCarrierDetails.Size = New System.Drawing.Size(152, 26)
		Me.cmCarrierDetails.Text = "Carrier Details"
		'
		'cmAmendContact
		'
		Me.cmAmendContact.Image = CType(resources.GetObject("cmAmendContact.Image"), System.Drawing.Image)
		Me.cmAmendContact.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmAmendContact.Name = "cmAmendContact"
		Me.cmAmendContact.ShowShortcutKeys = False
		Me.cmAmendContact.Size = New System.Drawing.Size(194, 26)
		Me.cmAmendContact.Text = "Change Delivery Details"
		'
		'spEdit
		'
		Me.spEdit.Name = "spEdit"
		Me.spEdit.Size = New System.Drawing.Size(191, 6)
		Me.spEdit.Visible = False
		'
		'cmSplit
		'
		Me.cmSplit.Image = CType(resources.GetObject("cmSplit.Image"), System.Drawing.Image)
		Me.cmSplit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmSplit.Name = "cmSplit"
		Me.cmSplit.ShowShortcutKeys = False
		Me.cmSplit.Size = New System.Drawing.Size(194, 26)
		Me.cmSplit.Text = "Split Despatch"
		'
		'cmCombine
		'
		Me.cmCombine.Image = CType(resources.GetObject("cmCombine.Image"), System.Drawing.Image)
		Me.cmCombine.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmCombine.Name = "cmCombine"
		Me.cmCombine.Size = New System.Drawing.Size(194, 26)
		Me.cmCombine.Text = "Uncombine Despatch"
		'
		'spDespatch
		'
		Me.spDespatch.Name = "spDespatch"
		Me.spDespatch.Size = New System.Drawing.Size(191, 6)
		Me.spDespatch.Visible = False
		'
		'cmNote
		'
		Me.cmNote.Image = CType(resources.GetObject("cmNote.Image"), System.Drawing.Image)
		Me.cmNote.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmNote.Name = "cmNote"
		Me.cmNote.ShowShortcutKeys = False
		Me.cmNote.Size = New System.Drawing.Size(194, 26)
		Me.cmNote.Text = "Record Note"
		'
		'cmTags
		'
		Me.cmTags.Image = CType(resources.GetObject("cmTags.Image"), System.Drawing.Image)
		Me.cmTags.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmTags.Name = "cmTags"
		Me.cmTags.ShowShortcutKeys = False
		Me.cmTags.Size = New System.Drawing.Size(194, 26)
		Me.cmTags.Text = "Record Tags"
		'
		'spNote
		'
		Me.spNote.Name = "spNote"
		Me.spNote.Size = New System.Drawing.Size(191, 6)
		Me.spNote.Visible = False
		'
		'cmHold
		'
		Me.cmHold.Image = CType(resources.GetObject("cmHold.Image"), System.Drawing.Image)
		Me.cmHold.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmHold.Name = "cmHold"
		Me.cmHold.ShowShortcutKeys = False
		Me.cmHold.Size = New System.Drawing.Size(194, 26)
		Me.cmHold.Text = "Hold Record"
		'
		'cmRelease
		'
		Me.cmRelease.Image = CType(resources.GetObject("cmRelease.Image"), System.Drawing.Image)
		Me.cmRelease.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmRelease.Name = "cmRelease"
		Me.cmRelease.ShowShortcutKeys = False
		Me.cmRelease.Size = New System.Drawing.Size(194, 26)
		Me.cmRelease.Text = "Release Record"
		'
		'spHolding
		'
		Me.spHolding.Name = "spHolding"
		Me.spHolding.Size = New System.Drawing.Size(191, 6)
		Me.spHolding.Visible = False
		'
		'cmCopy
		'
		Me.cmCopy.Image = My.Resources.Resources.copy
		Me.cmCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmCopy.Name = "cmCopy"
		Me.cmCopy.ShowShortcutKeys = False
		Me.cmCopy.Size = New System.Drawing.Size(194, 26)
		Me.cmCopy.Text = "Copy"
		'
		'cmCopyName
		'
		Me.cmCopyName.Image = CType(resources.GetObject("cmCopyName.Image"), System.Drawing.Image)
		Me.cmCopyName.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmCopyName.Name = "cmCopyName"
		Me.cmCopyName.ShowShortcutKeys = False
		Me.cmCopyName.Size = New System.Drawing.Size(194, 26)
		Me.cmCopyName.Text = "Copy Name"
		Me.cmCopyName.Visible = False
		'
		'cmCopyPostcode
		'
		Me.cmCopyPostcode.Image = CType(resources.GetObject("cmCopyPostcode.Image"), System.Drawing.Image)
		Me.cmCopyPostcode.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmCopyPostcode.Name = "cmCopyPostcode"
		Me.cmCopyPostcode.ShowShortcutKeys = False
		Me.cmCopyPostcode.Size = New System.Drawing.Size(194, 26)
		Me.cmCopyPostcode.Text = "Copy Postcode"
		Me.cmCopyPostcode.Visible = False
		'
		'cmCopyShortcut
		'
		Me.cmCopyShortcut.Image = CType(resources.GetObject("cmCopyShortcut.Image"), System.Drawing.Image)
		Me.cmCopyShortcut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmCopyShortcut.Name = "cmCopyShortcut"
		Me.cmCopyShortcut.ShowShortcutKeys = False
		Me.cmCopyShortcut.Size = New System.Drawing.Size(194, 26)
		Me.cmCopyShortcut.Text = "Copy Link"
		'
		'cmCopyEmail
		'
		Me.cmCopyEmail.Image = CType(resources.GetObject("cmCopyEmail.Image"), System.Drawing.Image)
		Me.cmCopyEmail.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmCopyEmail.Name = "cmCopyEmail"
		Me.cmCopyEmail.ShowShortcutKeys = False
		Me.cmCopyEmail.Size = New System.Drawing.Size(194, 26)
		Me.cmCopyEmail.Text = "Copy Email"
		'
		'cmRefresh
		'
		Me.cmRefresh.Image = CType(resources.GetObject("cmRefresh.Image"), System.Drawing.Image)
		Me.cmRefresh.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmRefresh.Name = "cmRefresh"
		Me.cmRefresh.ShowShortcutKeys = False
		Me.cmRefresh.Size = New System.Drawing.Size(194, 26)
		Me.cmRefresh.Text = "Refresh Image"
		Me.cmRefresh.Visible = False
		'
		'cmViewLabel
		'
		Me.cmViewLabel.Image = CType(resources.GetObject("cmViewLabel.Image"), System.Drawing.Image)
		Me.cmViewLabel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmViewLabel.Name = "cmViewLabel"
		Me.cmViewLabel.ShowShortcutKeys = False
		Me.cmViewLabel.Size = New System.Drawing.Size(194, 26)
		Me.cmViewLabel.Text = "View Label"
		'
		'cmFolder
		'
		Me.cmFolder.Image = CType(resources.GetObject("cmFolder.Image"), System.Drawing.Image)
		Me.cmFolder.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmFolder.Name = "cmFolder"
		Me.cmFolder.Size = New System.Drawing.Size(194, 26)
		Me.cmFolder.Text = "Open Path"
		'
		'cmFilter
		'
		Me.cmFilter.Image = CType(resources.GetObject("cmFilter.Image"), System.Drawing.Image)
		Me.cmFilter.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmFilter.Name = "cmFilter"
		Me.cmFilter.Size = New System.Drawing.Size(194, 26)
		Me.cmFilter.Text = "Filter by"
		'
		'vsBar
		'
		Me.vsBar.Dock = System.Windows.Forms.DockStyle.Right
		Me.vsBar.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.vsBar.LargeChange = 1
		Me.vsBar.Location = New System.Drawing.Point(918, 0)
		Me.vsBar.Maximum = 0
		Me.vsBar.Name = "vsBar"
		Me.vsBar.Size = New System.Drawing.Size(12, 563)
		Me.vsBar.TabIndex = 1
		'
		'wbHint
		'
		Me.wbHint.Dock = System.Windows.Forms.DockStyle.Fill
		Me.wbHint.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.wbHint.Location = New System.Drawing.Point(0, 0)
		Me.wbHint.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.wbHint.Name = "wbHint"
		Me.wbHint.Size = New System.Drawing.Size(930, 563)
		Me.wbHint.TabIndex = 13
		'
		'tlHeader
		'
		Me.tlHeader.AutoSize = True
		Me.tlHeader.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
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
		Me.tlHeader.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tlHeader.ForeColor = System.Drawing.Color.White
		Me.tlHeader.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
		Me.tlHeader.Location = New System.Drawing.Point(150, 111)
		Me.tlHeader.Margin = New System.Windows.Forms.Padding(0)
		Me.tlHeader.Name = "tlHeader"
		Me.tlHeader.Padding = New System.Windows.Forms.Padding(5)
		Me.tlHeader.RowCount = 1
		Me.tlHeader.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tlHeader.Size = New System.Drawing.Size(930, 26)
		Me.tlHeader.TabIndex = 9
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.BackColor = System.Drawing.Color.Transparent
		Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Label4.ForeColor = System.Drawing.Color.White
		Me.Label4.Location = New System.Drawing.Point(439, 5)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(480, 16)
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
		Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.Color.White
		Me.Label3.Location = New System.Drawing.Point(175, 5)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(126, 16)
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
		Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.Color.White
		Me.Label2.Location = New System.Drawing.Point(43, 5)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(126, 16)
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
		Me.cbAll.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cbAll.Location = New System.Drawing.Point(5, 5)
		Me.cbAll.Margin = New System.Windows.Forms.Padding(0)
		Me.cbAll.Name = "cbAll"
		Me.cbAll.Size = New System.Drawing.Size(35, 16)
		Me.cbAll.TabIndex = 0
		Me.cbAll.UseVisualStyleBackColor = False
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.Color.White
		Me.Label1.Location = New System.Drawing.Point(307, 5)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(126, 16)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Progress"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'tsFilters
		'
		Me.tsFilters.BackColor = System.Drawing.Color.WhiteSmoke
		Me.tsFilters.CanOverflow = False
		Me.tsFilters.Font = New System.Drawing.Font("Segoe UI", 10.0!)
		Me.tsFilters.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.tsFilters.ImageScalingSize = New System.Drawing.Size(24, 24)
		Me.tsFilters.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnFilterAll, Me.ToolStripSeparator15, Me.BtnEditFilters})
		Me.tsFilters.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
		Me.tsFilters.Location = New System.Drawing.Point(150, 82)
		Me.tsFilters.Name = "tsFilters"
		Me.tsFilters.Padding = New System.Windows.Forms.Padding(4, 0, 4, 2)
		Me.tsFilters.Size = New System.Drawing.Size(930, 29)
		Me.tsFilters.TabIndex = 0
		Me.tsFilters.Text = "Filters"
		'
		'BtnFilterAll
		'
		Me.BtnFilterAll.Checked = True
		Me.BtnFilterAll.CheckOnClick = True
		Me.BtnFilterAll.CheckState = System.Windows.Forms.CheckState.Checked
		Me.BtnFilterAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.BtnFilterAll.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BtnFilterAll.Image = CType(resources.GetObject("BtnFilterAll.Image"), System.Drawing.Image)
		Me.BtnFilterAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.BtnFilterAll.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.BtnFilterAll.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
		Me.BtnFilterAll.Name = "BtnFilterAll"
		Me.BtnFilterAll.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.BtnFilterAll.Size = New System.Drawing.Size(28, 24)
		Me.BtnFilterAll.Text = "Invert"
		Me.BtnFilterAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.BtnFilterAll.ToolTipText = "Match all filters"
		'
		'ToolStripSeparator15
		'
		Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
		Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 27)
		'
		'BtnEditFilters
		'
		Me.BtnEditFilters.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.BtnEditFilters.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BtnEditFilters.Image = My.Resources.Resources.filter_edit
		Me.BtnEditFilters.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.BtnEditFilters.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.BtnEditFilters.Name = "BtnEditFilters"
		Me.BtnEditFilters.Size = New System.Drawing.Size(24, 24)
		Me.BtnEditFilters.Text = "Edit record filters"
		'
		'TsMenu
		'
		Me.TsMenu.AutoSize = False
		Me.TsMenu.BackColor = System.Drawing.Color.WhiteSmoke
		Me.TsMenu.CanOverflow = False
		Me.TsMenu.CheckedItem = Nothing
		Me.TsMenu.Dock = System.Windows.Forms.DockStyle.Left
		Me.TsMenu.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(60, Byte), Integer))
		Me.TsMenu.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.TsMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
		Me.TsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator9, Me.mnCollected, Me.mnPrinted, Me.ToolStripSeparator18, Me.mnPicking, Me.mnPacking, Me.mnPacked, Me.mnNotes, Me.ToolStripSeparator21, Me.mnIssues, Me.mnHolding, Me.ToolStripSeparator20, Me.mnShipped, Me.mnCompleted, Me.ToolStripSeparator24, Me.ToolStripLabel2, Me.mnCurrent, Me.ToolStripLabel3, Me.Sep2, Me.ToolStripLabel1, Me.mnSearch})
		Me.TsMenu.Location = New System.Drawing.Point(0, 82)
		Me.TsMenu.Name = "TsMenu"
		Me.TsMenu.Padding = New System.Windows.Forms.Padding(2, 0, 2, 2)
		Me.TsMenu.Size = New System.Drawing.Size(150, 618)
		Me.TsMenu.TabIndex = 16
		Me.TsMenu.Text = "RecView"
		'
		'ToolStripSeparator9
		'
		Me.ToolStripSeparator9.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
		Me.ToolStripSeparator9.Padding = New System.Windows.Forms.Padding(1)
		Me.ToolStripSeparator9.Size = New System.Drawing.Size(143, 6)
		Me.ToolStripSeparator9.Tag = ""
		'
		'mnCollected
		'
		Me.mnCollected.AutoToolTip = False
		Me.mnCollected.BackColor = System.Drawing.SystemColors.Control
		Me.mnCollected.Image = CType(resources.GetObject("mnCollected.Image"), System.Drawing.Image)
		Me.mnCollected.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.mnCollected.Name = "mnCollected"
		Me.mnCollected.Padding = New System.Windows.Forms.Padding(1)
		Me.mnCollected.Size = New System.Drawing.Size(143, 42)
		Me.mnCollected.Tag = ""
		Me.mnCollected.Text = "Collected"
		Me.mnCollected.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.mnCollected.ToolTipText = "Collected"
		'
		'mnPrinted
		'
		Me.mnPrinted.AutoToolTip = False
		Me.mnPrinted.Image = CType(resources.GetObject("mnPrinted.Image"), System.Drawing.Image)
		Me.mnPrinted.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.mnPrinted.Name = "mnPrinted"
		Me.mnPrinted.Padding = New System.Windows.Forms.Padding(1)
		Me.mnPrinted.Size = New System.Drawing.Size(143, 42)
		Me.mnPrinted.Tag = ""
		Me.mnPrinted.Text = "Printed"
		Me.mnPrinted.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.mnPrinted.ToolTipText = "Printed"
		'
		'ToolStripSeparator18
		'
		Me.ToolStripSeparator18.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
		Me.ToolStripSeparator18.Padding = New System.Windows.Forms.Padding(1)
		Me.ToolStripSeparator18.Size = New System.Drawing.Size(143, 6)
		Me.ToolStripSeparator18.Tag = ""
		'
		'mnPicking
		'
		Me.mnPicking.BackColor = System.Drawing.Color.White
		Me.mnPicking.Image = CType(resources.GetObject("mnPicking.Image"), System.Drawing.Image)
		Me.mnPicking.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.mnPicking.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.mnPicking.Name = "mnPicking"
		Me.mnPicking.Padding = New System.Windows.Forms.Padding(1)
		Me.mnPicking.Size = New System.Drawing.Size(143, 42)
		Me.mnPicking.Tag = ""
		Me.mnPicking.Text = "Picking"
		Me.mnPicking.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.mnPicking.ToolTipText = "Picking"
		'
		'mnPacking
		'
		Me.mnPacking.BackColor = System.Drawing.Color.White
		Me.mnPacking.Image = CType(resources.GetObject("mnPacking.Image"), System.Drawing.Image)
		Me.mnPacking.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.mnPacking.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.mnPacking.Name = "mnPacking"
		Me.mnPacking.Padding = New System.Windows.Forms.Padding(1)
		Me.mnPacking.Size = New System.Drawing.Size(143, 42)
		Me.mnPacking.Tag = ""
		Me.mnPacking.Text = "Packing"
		Me.mnPacking.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.mnPacking.ToolTipText = "Packing"
		'
		'mnPacked
		'
		Me.mnPacked.BackColor = System.Drawing.Color.White
		Me.mnPacked.Image = CType(resources.GetObject("mnPacked.Image"), System.Drawing.Image)
		Me.mnPacked.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.mnPacked.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.mnPacked.Name = "mnPacked"
		Me.mnPacked.Padding = New System.Windows.Forms.Padding(1)
		Me.mnPacked.Size = New System.Drawing.Size(143, 42)
		Me.mnPacked.Tag = ""
		Me.mnPacked.Text = "Packed"
		Me.mnPacked.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.mnPacked.ToolTipText = "Packed"
		'
		'mnNotes
		'
		Me.mnNotes.BackColor = System.Drawing.Color.White
		Me.mnNotes.Image = CType(resources.GetObject("mnNotes.Image"), System.Drawing.Image)
		Me.mnNotes.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.mnNotes.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.mnNotes.Name = "mnNotes"
		Me.mnNotes.Padding = New System.Windows.Forms.Padding(1)
		Me.mnNotes.Size = New System.Drawing.Size(143, 42)
		Me.mnNotes.Tag = ""
		Me.mnNotes.Text = "Notes"
		Me.mnNotes.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.mnNotes.ToolTipText = "Notes"
		'
		'ToolStripSeparator21
		'
		Me.ToolStripSeparator21.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
		Me.ToolStripSeparator21.Padding = New System.Windows.Forms.Padding(1)
		Me.ToolStripSeparator21.Size = New System.Drawing.Size(143, 6)
		Me.ToolStripSeparator21.Tag = ""
		'
		'mnIssues
		'
		Me.mnIssues.AutoToolTip = False
		Me.mnIssues.Image = CType(resources.GetObject("mnIssues.Image"), System.Drawing.Image)
		Me.mnIssues.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.mnIssues.Name = "mnIssues"
		Me.mnIssues.Padding = New System.Windows.Forms.Padding(1)
		Me.mnIssues.Size = New System.Drawing.Size(143, 42)
		Me.mnIssues.Tag = ""
		Me.mnIssues.Text = "Issues"
		Me.mnIssues.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.mnIssues.ToolTipText = "Issues"
		'
		'mnHolding
		'
		Me.mnHolding.AutoToolTip = False
		Me.mnHolding.Image = My.Resources.Resources.holding
		Me.mnHolding.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.mnHolding.Name = "mnHolding"
		Me.mnHolding.Padding = New System.Windows.Forms.Padding(1)
		Me.mnHolding.Size = New System.Drawing.Size(143, 42)
		Me.mnHolding.Tag = ""
		Me.mnHolding.Text = "Holding"
		Me.mnHolding.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.mnHolding.ToolTipText = "Holding"
		'
		'ToolStripSeparator20
		'
		Me.ToolStripSeparator20.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
		Me.ToolStripSeparator20.Padding = New System.Windows.Forms.Padding(1)
		Me.ToolStripSeparator20.Size = New System.Drawing.Size(143, 6)
		Me.ToolStripSeparator20.Tag = ""
		'
		'mnShipped
		'
		Me.mnShipped.AutoToolTip = False
		Me.mnShipped.Image = CType(resources.GetObject("mnShipped.Image"), System.Drawing.Image)
		Me.mnShipped.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.mnShipped.Name = "mnShipped"
		Me.mnShipped.Padding = New System.Windows.Forms.Padding(1)
		Me.mnShipped.Size = New System.Drawing.Size(143, 42)
		Me.mnShipped.Tag = ""
		Me.mnShipped.Text = "Shipped"
		Me.mnShipped.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.mnShipped.ToolTipText = "Shipped"
		'
		'mnCompleted
		'
		Me.mnCompleted.AutoToolTip = False
		Me.mnCompleted.Image = CType(resources.GetObject("mnCompleted.Image"), System.Drawing.Image)
		Me.mnCompleted.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.mnCompleted.Name = "mnCompleted"
		Me.mnCompleted.Padding = New System.Windows.Forms.Padding(1)
		Me.mnCompleted.Size = New System.Drawing.Size(143, 42)
		Me.mnCompleted.Tag = ""
		Me.mnCompleted.Text = "Completed"
		Me.mnCompleted.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.mnCompleted.ToolTipText = "Completed"
		'
		'ToolStripSeparator24
		'
		Me.ToolStripSeparator24.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
		Me.ToolStripSeparator24.Padding = New System.Windows.Forms.Padding(1)
		Me.ToolStripSeparator24.Size = New System.Drawing.Size(143, 6)
		Me.ToolStripSeparator24.Tag = ""
		'
		'ToolStripLabel2
		'
		Me.ToolStripLabel2.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.ToolStripLabel2.Name = "ToolStripLabel2"
		Me.ToolStripLabel2.Padding = New System.Windows.Forms.Padding(1)
		Me.ToolStripLabel2.Size = New System.Drawing.Size(143, 2)
		Me.ToolStripLabel2.Tag = ""
		'
		'mnCurrent
		'
		Me.mnCurrent.AutoToolTip = False
		Me.mnCurrent.Image = CType(resources.GetObject("mnCurrent.Image"), System.Drawing.Image)
		Me.mnCurrent.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.mnCurrent.Name = "mnCurrent"
		Me.mnCurrent.Padding = New System.Windows.Forms.Padding(1)
		Me.mnCurrent.Size = New System.Drawing.Size(143, 42)
		Me.mnCurrent.Tag = ""
		Me.mnCurrent.Text = "Current"
		Me.mnCurrent.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.mnCurrent.ToolTipText = "Current"
		'
		'ToolStripLabel3
		'
		Me.ToolStripLabel3.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.ToolStripLabel3.Name = "ToolStripLabel3"
		Me.ToolStripLabel3.Padding = New System.Windows.Forms.Padding(1)
		Me.ToolStripLabel3.Size = New System.Drawing.Size(143, 2)
		Me.ToolStripLabel3.Tag = ""
		'
		'Sep2
		'
		Me.Sep2.AutoSize = False
		Me.Sep2.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.Sep2.Name = "Sep2"
		Me.Sep2.Padding = New System.Windows.Forms.Padding(1)
		Me.Sep2.Size = New System.Drawing.Size(145, 1)
		Me.Sep2.Tag = ""
		'
		'ToolStripLabel1
		'
		Me.ToolStripLabel1.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.ToolStripLabel1.Name = "ToolStripLabel1"
		Me.ToolStripLabel1.Padding = New System.Windows.Forms.Padding(1)
		Me.ToolStripLabel1.Size = New System.Drawing.Size(143, 2)
		Me.ToolStripLabel1.Tag = ""
		'
		'mnSearch
		'
		Me.mnSearch.AutoToolTip = False
		Me.mnSearch.Image = CType(resources.GetObject("mnSearch.Image"), System.Drawing.Image)
		Me.mnSearch.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.mnSearch.Name = "mnSearch"
		Me.mnSearch.Padding = New System.Windows.Forms.Padding(1)
		Me.mnSearch.Size = New System.Drawing.Size(143, 42)
		Me.mnSearch.Tag = ""
		Me.mnSearch.Text = "Search"
		Me.mnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.mnSearch.ToolTipText = "Search"
		'
		'tsView
		'
		Me.tsView.BackColor = System.Drawing.Color.WhiteSmoke
		Me.tsView.CanOverflow = False
		Me.tsView.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.tsView.ImageScalingSize = New System.Drawing.Size(24, 24)
		Me.tsView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblView, Me.LbInfo, Me.BtnFilter, Me.ToolStripButton2, Me.LbMarked})
		Me.tsView.Location = New System.Drawing.Point(0, 47)
		Me.tsView.Name = "tsView"
		Me.tsView.Padding = New System.Windows.Forms.Padding(10, 2, 32, 2)
		Me.tsView.Size = New System.Drawing.Size(1080, 35)
		Me.tsView.TabIndex = 4
		Me.tsView.Text = "Info"
		'
		'LblView
		'
		Me.LblView.Image = CType(resources.GetObject("LblView.Image"), System.Drawing.Image)
		Me.LblView.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.LblView.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
		Me.LblView.Name = "LblView"
		Me.LblView.Padding = New System.Windows.Forms.Padding(2)
		Me.LblView.Size = New System.Drawing.Size(103, 28)
		Me.LblView.Text = "Record View "
		Me.LblView.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'LbInfo
		'
		Me.LbInfo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LbInfo.Name = "LbInfo"
		Me.LbInfo.Size = New System.Drawing.Size(0, 28)
		'
		'BtnFilter
		'
		Me.BtnFilter.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.BtnFilter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.BtnFilter.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BtnFilter.Image = CType(resources.GetObject("BtnFilter.Image"), System.Drawing.Image)
		Me.BtnFilter.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.BtnFilter.Name = "BtnFilter"
		Me.BtnFilter.Size = New System.Drawing.Size(28, 28)
		Me.BtnFilter.ToolTipText = "Show filter bar"
		'
		'ToolStripButton2
		'
		Me.ToolStripButton2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.ToolStripButton2.Name = "ToolStripButton2"
		Me.ToolStripButton2.Size = New System.Drawing.Size(6, 31)
		'
		'LbMarked
		'
		Me.LbMarked.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.LbMarked.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LbMarked.Name = "LbMarked"
		Me.LbMarked.Size = New System.Drawing.Size(0, 28)
		'
		'tCheck
		'
		Me.tCheck.Interval = 60000
		'
		'bgCheck
		'
		Me.bgCheck.WorkerReportsProgress = True
		'
		'cmHolding
		'
		Me.cmHolding.AllowMerge = False
		Me.cmHolding.BackColor = System.Drawing.Color.White
		Me.cmHolding.ImageScalingSize = New System.Drawing.Size(20, 20)
		Me.cmHolding.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
		Me.cmHolding.Name = "HoldingMenu"
		Me.cmHolding.Size = New System.Drawing.Size(61, 4)
		Me.cmHolding.Text = "HoldView"
		'
		'RecordFrm
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.ClientSize = New System.Drawing.Size(1080, 700)
		Me.ControlBox = False
		Me.Controls.Add(Me.pnView)
		Me.Controls.Add(Me.tlHeader)
		Me.Controls.Add(Me.tsFilters)
		Me.Controls.Add(Me.TsMenu)
		Me.Controls.Add(Me.tsView)
		Me.Controls.Add(Me.tStrip)
		Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.HelpTopic = "Program_Tabs.Records_Tab.html"
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "RecordFrm"
		Me.Tag = "menu"
		Me.Text = "Records (Alt+R)"
		Me.tStrip.ResumeLayout(False)
		Me.tStrip.PerformLayout()
		Me.DateMenu.ResumeLayout(False)
		Me.DateMenu.PerformLayout()
		Me.pnView.ResumeLayout(False)
		Me.cmView.ResumeLayout(False)
		Me.tlHeader.ResumeLayout(False)
		Me.tlHeader.PerformLayout()
		Me.tsFilters.ResumeLayout(False)
		Me.tsFilters.PerformLayout()
		Me.TsMenu.ResumeLayout(False)
		Me.TsMenu.PerformLayout()
		Me.tsView.ResumeLayout(False)
		Me.tsView.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

    End Sub

End Class
