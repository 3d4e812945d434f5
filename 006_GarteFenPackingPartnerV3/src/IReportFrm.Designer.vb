<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IReportFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IReportFrm))
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tStrip = New System.Windows.Forms.ToolStrip()
        Me.btFile = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.txFilter = New GarteFen.Extensions.TSTextBox(Me.components)
        Me.btInvert = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel()
        Me.cbReport = New GarteFen.Extensions.TSComboBox()
        Me.ToolStripLabel6 = New System.Windows.Forms.ToolStripLabel()
        Me.cbOptions = New GarteFen.Extensions.TSComboBox()
        Me.btCurrency = New System.Windows.Forms.ToolStripLabel()
        Me.cbCurrency = New GarteFen.Extensions.TSComboBox()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.txSearch = New GarteFen.Extensions.TSTextBox(Me.components)
        Me.btConfine = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnConfineProducts = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnPrinted = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnShipped = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnUpdated = New System.Windows.Forms.ToolStripMenuItem()
        Me.btDates = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btReport = New System.Windows.Forms.ToolStripButton()
        Me.pnView = New System.Windows.Forms.Panel()
        Me.pnSummary = New System.Windows.Forms.Panel()
        Me.pnReport = New System.Windows.Forms.Panel()
        Me.tlHeader = New System.Windows.Forms.TableLayoutPanel()
        Me.hl0 = New System.Windows.Forms.Label()
        Me.hl19 = New System.Windows.Forms.Label()
        Me.hl18 = New System.Windows.Forms.Label()
        Me.hl17 = New System.Windows.Forms.Label()
        Me.hl16 = New System.Windows.Forms.Label()
        Me.hl15 = New System.Windows.Forms.Label()
        Me.hl14 = New System.Windows.Forms.Label()
        Me.hl13 = New System.Windows.Forms.Label()
        Me.hl12 = New System.Windows.Forms.Label()
        Me.hl11 = New System.Windows.Forms.Label()
        Me.hl10 = New System.Windows.Forms.Label()
        Me.hl9 = New System.Windows.Forms.Label()
        Me.hl8 = New System.Windows.Forms.Label()
        Me.hl6 = New System.Windows.Forms.Label()
        Me.hl5 = New System.Windows.Forms.Label()
        Me.hl4 = New System.Windows.Forms.Label()
        Me.hl7 = New System.Windows.Forms.Label()
        Me.hl2 = New System.Windows.Forms.Label()
        Me.hl1 = New System.Windows.Forms.Label()
        Me.hl3 = New System.Windows.Forms.Label()
        Me.tsView = New System.Windows.Forms.ToolStrip()
        Me.lbReport = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnSummary = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnReports = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.lbInfo = New System.Windows.Forms.ToolStripLabel()
        Me.btRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btOptions = New System.Windows.Forms.ToolStripButton()
        Me.btEdit = New System.Windows.Forms.ToolStripButton()
        Me.wbSum = New System.Windows.Forms.WebBrowser()
        Me.wbView = New System.Windows.Forms.WebBrowser()
        Me.tHint = New GarteFen.PackingPartnerV3.HintPage()
        Me.DateMen = New GarteFen.PackingPartnerV3.TSSearchDates()
        Me.tStrip.SuspendLayout()
        Me.pnView.SuspendLayout()
        Me.pnSummary.SuspendLayout()
        Me.pnReport.SuspendLayout()
        Me.tlHeader.SuspendLayout()
        Me.tsView.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Location = New System.Drawing.Point(134, 1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, 22)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Details"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label3.UseMnemonic = False
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.CanOverflow = False
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btFile, Me.ToolStripSeparator1, Me.txFilter, Me.btInvert, Me.ToolStripLabel5, Me.cbReport, Me.ToolStripLabel6, Me.cbOptions, Me.btCurrency, Me.cbCurrency, Me.ToolStripSeparator13, Me.txSearch, Me.btConfine, Me.btDates, Me.btReport})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(0)
        Me.tStrip.Size = New System.Drawing.Size(860, 47)
        Me.tStrip.TabIndex = 13
        '
        'btFile
        '
        Me.btFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnOpen, Me.mnSave, Me.mnExport, Me.ToolStripSeparator2, Me.mnPrint, Me.mnPreview})
        Me.btFile.Image = CType(resources.GetObject("btFile.Image"), System.Drawing.Image)
        Me.btFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFile.Name = "btFile"
        Me.btFile.Size = New System.Drawing.Size(39, 44)
        Me.btFile.Text = "File"
        Me.btFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnOpen
        '
        Me.mnOpen.Image = CType(resources.GetObject("mnOpen.Image"), System.Drawing.Image)
        Me.mnOpen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnOpen.Name = "mnOpen"
        Me.mnOpen.ShowShortcutKeys = False
        Me.mnOpen.Size = New System.Drawing.Size(113, 26)
        Me.mnOpen.Text = "Open"
        Me.mnOpen.ToolTipText = "Open saved report"
        '
        'mnSave
        '
        Me.mnSave.Image = CType(resources.GetObject("mnSave.Image"), System.Drawing.Image)
        Me.mnSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnSave.Name = "mnSave"
        Me.mnSave.ShowShortcutKeys = False
        Me.mnSave.Size = New System.Drawing.Size(113, 26)
        Me.mnSave.Text = "Save"
        Me.mnSave.ToolTipText = "Save report"
        '
        'mnExport
        '
        Me.mnExport.Image = CType(resources.GetObject("mnExport.Image"), System.Drawing.Image)
        Me.mnExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnExport.Name = "mnExport"
        Me.mnExport.ShowShortcutKeys = False
        Me.mnExport.Size = New System.Drawing.Size(113, 26)
        Me.mnExport.Text = "Export"
        Me.mnExport.ToolTipText = "Export report"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(110, 6)
        '
        'mnPrint
        '
        Me.mnPrint.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.print
        Me.mnPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnPrint.Name = "mnPrint"
        Me.mnPrint.ShowShortcutKeys = False
        Me.mnPrint.Size = New System.Drawing.Size(113, 26)
        Me.mnPrint.Text = "Print"
        Me.mnPrint.ToolTipText = "Print report"
        '
        'mnPreview
        '
        Me.mnPreview.Image = CType(resources.GetObject("mnPreview.Image"), System.Drawing.Image)
        Me.mnPreview.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnPreview.Name = "mnPreview"
        Me.mnPreview.ShowShortcutKeys = False
        Me.mnPreview.Size = New System.Drawing.Size(113, 26)
        Me.mnPreview.Text = "Preview"
        Me.mnPreview.ToolTipText = "Preview report"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 47)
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
        Me.txFilter.Margin = New System.Windows.Forms.Padding(0)
        Me.txFilter.Name = "txFilter"
        Me.txFilter.Padding = New System.Windows.Forms.Padding(4)
        Me.txFilter.Prompt = Nothing
        Me.txFilter.ShortcutsEnabled = False
        Me.txFilter.Size = New System.Drawing.Size(120, 47)
        Me.txFilter.Text = "Filter report"
        '
        'btInvert
        '
        Me.btInvert.CheckOnClick = True
        Me.btInvert.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.filter_invert
        Me.btInvert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btInvert.Name = "btInvert"
        Me.btInvert.Size = New System.Drawing.Size(42, 44)
        Me.btInvert.Text = "Invert"
        Me.btInvert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(46, 44)
        Me.ToolStripLabel5.Text = "Report:"
        '
        'cbReport
        '
        Me.cbReport.AutoSize = False
        Me.cbReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbReport.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbReport.Margin = New System.Windows.Forms.Padding(0)
        Me.cbReport.Name = "cbReport"
        Me.cbReport.Padding = New System.Windows.Forms.Padding(2, 2, 5, 2)
        Me.cbReport.SelectedIndex = -1
        Me.cbReport.Size = New System.Drawing.Size(100, 28)
        Me.cbReport.ToolTipText = "Report to create"
        '
        'ToolStripLabel6
        '
        Me.ToolStripLabel6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripLabel6.Name = "ToolStripLabel6"
        Me.ToolStripLabel6.Size = New System.Drawing.Size(53, 44)
        Me.ToolStripLabel6.Text = "Options:"
        '
        'cbOptions
        '
        Me.cbOptions.AutoSize = False
        Me.cbOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOptions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbOptions.Name = "cbOptions"
        Me.cbOptions.Padding = New System.Windows.Forms.Padding(2, 2, 5, 2)
        Me.cbOptions.SelectedIndex = -1
        Me.cbOptions.Size = New System.Drawing.Size(100, 28)
        Me.cbOptions.ToolTipText = "Sort Order"
        '
        'btCurrency
        '
        Me.btCurrency.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btCurrency.Name = "btCurrency"
        Me.btCurrency.Size = New System.Drawing.Size(17, 44)
        Me.btCurrency.Text = "$:"
        '
        'cbCurrency
        '
        Me.cbCurrency.AutoSize = False
        Me.cbCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCurrency.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbCurrency.Name = "cbCurrency"
        Me.cbCurrency.Padding = New System.Windows.Forms.Padding(2, 2, 5, 2)
        Me.cbCurrency.SelectedIndex = -1
        Me.cbCurrency.Size = New System.Drawing.Size(50, 28)
        Me.cbCurrency.ToolTipText = "Currency"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 47)
        '
        'txSearch
        '
        Me.txSearch.AcceptsReturn = True
        Me.txSearch.AcceptsTab = True
        Me.txSearch.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txSearch.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txSearch.AutoSize = False
        Me.txSearch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txSearch.ClearVisible = True
        Me.txSearch.Delay = 100
        Me.txSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txSearch.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.txSearch.Name = "txSearch"
        Me.txSearch.Padding = New System.Windows.Forms.Padding(4)
        Me.txSearch.Prompt = "Find in records"
        Me.txSearch.Size = New System.Drawing.Size(120, 47)
        Me.txSearch.ToolTipText = "Records to find"
        '
        'btConfine
        '
        Me.btConfine.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnConfineProducts, Me.ToolStripSeparator7, Me.mnPrinted, Me.mnShipped, Me.mnUpdated})
        Me.btConfine.Image = CType(resources.GetObject("btConfine.Image"), System.Drawing.Image)
        Me.btConfine.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btConfine.Name = "btConfine"
        Me.btConfine.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.btConfine.Size = New System.Drawing.Size(49, 44)
        Me.btConfine.Text = "Limit"
        Me.btConfine.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btConfine.ToolTipText = "Limit search"
        '
        'mnConfineProducts
        '
        Me.mnConfineProducts.CheckOnClick = True
        Me.mnConfineProducts.Image = CType(resources.GetObject("mnConfineProducts.Image"), System.Drawing.Image)
        Me.mnConfineProducts.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnConfineProducts.Name = "mnConfineProducts"
        Me.mnConfineProducts.ShowShortcutKeys = False
        Me.mnConfineProducts.Size = New System.Drawing.Size(129, 26)
        Me.mnConfineProducts.Text = "Products"
        Me.mnConfineProducts.ToolTipText = "Confine search to products"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(126, 6)
        '
        'mnPrinted
        '
        Me.mnPrinted.CheckOnClick = True
        Me.mnPrinted.Image = CType(resources.GetObject("mnPrinted.Image"), System.Drawing.Image)
        Me.mnPrinted.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnPrinted.Name = "mnPrinted"
        Me.mnPrinted.ShowShortcutKeys = False
        Me.mnPrinted.Size = New System.Drawing.Size(129, 26)
        Me.mnPrinted.Text = "Printed"
        Me.mnPrinted.ToolTipText = "Confine search to printed records"
        '
        'mnShipped
        '
        Me.mnShipped.CheckOnClick = True
        Me.mnShipped.Image = CType(resources.GetObject("mnShipped.Image"), System.Drawing.Image)
        Me.mnShipped.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnShipped.Name = "mnShipped"
        Me.mnShipped.ShowShortcutKeys = False
        Me.mnShipped.Size = New System.Drawing.Size(129, 26)
        Me.mnShipped.Text = "Shipped"
        Me.mnShipped.ToolTipText = "Confine search to shipped records"
        '
        'mnUpdated
        '
        Me.mnUpdated.CheckOnClick = True
        Me.mnUpdated.Image = CType(resources.GetObject("mnUpdated.Image"), System.Drawing.Image)
        Me.mnUpdated.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnUpdated.Name = "mnUpdated"
        Me.mnUpdated.ShowShortcutKeys = False
        Me.mnUpdated.Size = New System.Drawing.Size(129, 26)
        Me.mnUpdated.Text = "Completed"
        Me.mnUpdated.ToolTipText = "Confine search to completed records"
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
        'btReport
        '
        Me.btReport.Image = CType(resources.GetObject("btReport.Image"), System.Drawing.Image)
        Me.btReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btReport.Name = "btReport"
        Me.btReport.Size = New System.Drawing.Size(45, 44)
        Me.btReport.Text = "Create"
        Me.btReport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btReport.ToolTipText = "Create report"
        '
        'pnView
        '
        Me.pnView.Controls.Add(Me.pnSummary)
        Me.pnView.Controls.Add(Me.pnReport)
        Me.pnView.Controls.Add(Me.tsView)
        Me.pnView.Controls.Add(Me.tHint)
        Me.pnView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnView.Location = New System.Drawing.Point(0, 47)
        Me.pnView.Margin = New System.Windows.Forms.Padding(4)
        Me.pnView.Name = "pnView"
        Me.pnView.Size = New System.Drawing.Size(860, 553)
        Me.pnView.TabIndex = 14
        '
        'pnSummary
        '
        Me.pnSummary.Controls.Add(Me.wbSum)
        Me.pnSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnSummary.Location = New System.Drawing.Point(0, 33)
        Me.pnSummary.Name = "pnSummary"
        Me.pnSummary.Size = New System.Drawing.Size(860, 520)
        Me.pnSummary.TabIndex = 14
        '
        'pnReport
        '
        Me.pnReport.Controls.Add(Me.wbView)
        Me.pnReport.Controls.Add(Me.tlHeader)
        Me.pnReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnReport.Location = New System.Drawing.Point(0, 33)
        Me.pnReport.Name = "pnReport"
        Me.pnReport.Size = New System.Drawing.Size(860, 520)
        Me.pnReport.TabIndex = 14
        '
        'tlHeader
        '
        Me.tlHeader.BackColor = System.Drawing.Color.Gainsboro
        Me.tlHeader.ColumnCount = 21
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 639.0!))
        Me.tlHeader.Controls.Add(Me.hl0, 0, 0)
        Me.tlHeader.Controls.Add(Me.hl19, 19, 0)
        Me.tlHeader.Controls.Add(Me.hl18, 18, 0)
        Me.tlHeader.Controls.Add(Me.hl17, 17, 0)
        Me.tlHeader.Controls.Add(Me.hl16, 16, 0)
        Me.tlHeader.Controls.Add(Me.hl15, 15, 0)
        Me.tlHeader.Controls.Add(Me.hl14, 14, 0)
        Me.tlHeader.Controls.Add(Me.hl13, 13, 0)
        Me.tlHeader.Controls.Add(Me.hl12, 12, 0)
        Me.tlHeader.Controls.Add(Me.hl11, 11, 0)
        Me.tlHeader.Controls.Add(Me.hl10, 10, 0)
        Me.tlHeader.Controls.Add(Me.hl9, 9, 0)
        Me.tlHeader.Controls.Add(Me.hl8, 8, 0)
        Me.tlHeader.Controls.Add(Me.hl6, 6, 0)
        Me.tlHeader.Controls.Add(Me.hl5, 5, 0)
        Me.tlHeader.Controls.Add(Me.hl4, 4, 0)
        Me.tlHeader.Controls.Add(Me.hl7, 7, 0)
        Me.tlHeader.Controls.Add(Me.hl2, 2, 0)
        Me.tlHeader.Controls.Add(Me.hl1, 1, 0)
        Me.tlHeader.Controls.Add(Me.hl3, 3, 0)
        Me.tlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlHeader.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddColumns
        Me.tlHeader.Location = New System.Drawing.Point(0, 0)
        Me.tlHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.tlHeader.Name = "tlHeader"
        Me.tlHeader.RowCount = 1
        Me.tlHeader.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlHeader.Size = New System.Drawing.Size(860, 24)
        Me.tlHeader.TabIndex = 12
        '
        'hl0
        '
        Me.hl0.AutoSize = True
        Me.hl0.BackColor = System.Drawing.Color.Transparent
        Me.hl0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl0.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.hl0.Location = New System.Drawing.Point(0, 0)
        Me.hl0.Margin = New System.Windows.Forms.Padding(0)
        Me.hl0.Name = "hl0"
        Me.hl0.Size = New System.Drawing.Size(20, 24)
        Me.hl0.TabIndex = 0
        Me.hl0.Text = "Label1"
        Me.hl0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl0.UseMnemonic = False
        Me.hl0.Visible = False
        '
        'hl19
        '
        Me.hl19.AutoSize = True
        Me.hl19.BackColor = System.Drawing.Color.Transparent
        Me.hl19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl19.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.hl19.Location = New System.Drawing.Point(380, 0)
        Me.hl19.Margin = New System.Windows.Forms.Padding(0)
        Me.hl19.Name = "hl19"
        Me.hl19.Size = New System.Drawing.Size(20, 24)
        Me.hl19.TabIndex = 19
        Me.hl19.Text = "Label1"
        Me.hl19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl19.UseMnemonic = False
        Me.hl19.Visible = False
        '
        'hl18
        '
        Me.hl18.AutoSize = True
        Me.hl18.BackColor = System.Drawing.Color.Transparent
        Me.hl18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl18.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.hl18.Location = New System.Drawing.Point(360, 0)
        Me.hl18.Margin = New System.Windows.Forms.Padding(0)
        Me.hl18.Name = "hl18"
        Me.hl18.Size = New System.Drawing.Size(20, 24)
        Me.hl18.TabIndex = 18
        Me.hl18.Text = "Label1"
        Me.hl18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl18.UseMnemonic = False
        Me.hl18.Visible = False
        '
        'hl17
        '
        Me.hl17.AutoSize = True
        Me.hl17.BackColor = System.Drawing.Color.Transparent
        Me.hl17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl17.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.hl17.Location = New System.Drawing.Point(340, 0)
        Me.hl17.Margin = New System.Windows.Forms.Padding(0)
        Me.hl17.Name = "hl17"
        Me.hl17.Size = New System.Drawing.Size(20, 24)
        Me.hl17.TabIndex = 17
        Me.hl17.Text = "Label1"
        Me.hl17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl17.UseMnemonic = False
        Me.hl17.Visible = False
        '
        'hl16
        '
        Me.hl16.AutoSize = True
        Me.hl16.BackColor = System.Drawing.Color.Transparent
        Me.hl16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl16.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.hl16.Location = New System.Drawing.Point(320, 0)
        Me.hl16.Margin = New System.Windows.Forms.Padding(0)
        Me.hl16.Name = "hl16"
        Me.hl16.Size = New System.Drawing.Size(20, 24)
        Me.hl16.TabIndex = 16
        Me.hl16.Text = "Label1"
        Me.hl16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl16.UseMnemonic = False
        Me.hl16.Visible = False
        '
        'hl15
        '
        Me.hl15.AutoSize = True
        Me.hl15.BackColor = System.Drawing.Color.Transparent
        Me.hl15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl15.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.hl15.Location = New System.Drawing.Point(300, 0)
        Me.hl15.Margin = New System.Windows.Forms.Padding(0)
        Me.hl15.Name = "hl15"
        Me.hl15.Size = New System.Drawing.Size(20, 24)
        Me.hl15.TabIndex = 15
        Me.hl15.Text = "Label1"
        Me.hl15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl15.UseMnemonic = False
        Me.hl15.Visible = False
        '
        'hl14
        '
        Me.hl14.AutoSize = True
        Me.hl14.BackColor = System.Drawing.Color.Transparent
        Me.hl14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl14.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.hl14.Location = New System.Drawing.Point(280, 0)
        Me.hl14.Margin = New System.Windows.Forms.Padding(0)
        Me.hl14.Name = "hl14"
        Me.hl14.Size = New System.Drawing.Size(20, 24)
        Me.hl14.TabIndex = 14
        Me.hl14.Text = "Label1"
        Me.hl14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl14.UseMnemonic = False
        Me.hl14.Visible = False
        '
        'hl13
        '
        Me.hl13.AutoSize = True
        Me.hl13.BackColor = System.Drawing.Color.Transparent
        Me.hl13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl13.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.hl13.Location = New System.Drawing.Point(260, 0)
        Me.hl13.Margin = New System.Windows.Forms.Padding(0)
        Me.hl13.Name = "hl13"
        Me.hl13.Size = New System.Drawing.Size(20, 24)
        Me.hl13.TabIndex = 13
        Me.hl13.Text = "Label1"
        Me.hl13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl13.UseMnemonic = False
        Me.hl13.Visible = False
        '
        'hl12
        '
        Me.hl12.AutoSize = True
        Me.hl12.BackColor = System.Drawing.Color.Transparent
        Me.hl12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl12.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.hl12.Location = New System.Drawing.Point(240, 0)
        Me.hl12.Margin = New System.Windows.Forms.Padding(0)
        Me.hl12.Name = "hl12"
        Me.hl12.Size = New System.Drawing.Size(20, 24)
        Me.hl12.TabIndex = 12
        Me.hl12.Text = "Label1"
        Me.hl12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl12.UseMnemonic = False
        Me.hl12.Visible = False
        '
        'hl11
        '
        Me.hl11.AutoSize = True
        Me.hl11.BackColor = System.Drawing.Color.Transparent
        Me.hl11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl11.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.hl11.Location = New System.Drawing.Point(220, 0)
        Me.hl11.Margin = New System.Windows.Forms.Padding(0)
        Me.hl11.Name = "hl11"
        Me.hl11.Size = New System.Drawing.Size(20, 24)
        Me.hl11.TabIndex = 11
        Me.hl11.Text = "Label11"
        Me.hl11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl11.UseMnemonic = False
        Me.hl11.Visible = False
        '
        'hl10
        '
        Me.hl10.AutoSize = True
        Me.hl10.BackColor = System.Drawing.Color.Transparent
        Me.hl10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl10.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.hl10.Location = New System.Drawing.Point(200, 0)
        Me.hl10.Margin = New System.Windows.Forms.Padding(0)
        Me.hl10.Name = "hl10"
        Me.hl10.Size = New System.Drawing.Size(20, 24)
        Me.hl10.TabIndex = 10
        Me.hl10.Text = "Label10"
        Me.hl10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl10.UseMnemonic = False
        Me.hl10.Visible = False
        '
        'hl9
        '
        Me.hl9.AutoSize = True
        Me.hl9.BackColor = System.Drawing.Color.Transparent
        Me.hl9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl9.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.hl9.Location = New System.Drawing.Point(180, 0)
        Me.hl9.Margin = New System.Windows.Forms.Padding(0)
        Me.hl9.Name = "hl9"
        Me.hl9.Size = New System.Drawing.Size(20, 24)
        Me.hl9.TabIndex = 9
        Me.hl9.Text = "Label9"
        Me.hl9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl9.UseMnemonic = False
        Me.hl9.Visible = False
        '
        'hl8
        '
        Me.hl8.AutoSize = True
        Me.hl8.BackColor = System.Drawing.Color.Transparent
        Me.hl8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl8.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.hl8.Location = New System.Drawing.Point(160, 0)
        Me.hl8.Margin = New System.Windows.Forms.Padding(0)
        Me.hl8.Name = "hl8"
        Me.hl8.Size = New System.Drawing.Size(20, 24)
        Me.hl8.TabIndex = 8
        Me.hl8.Text = "Label8"
        Me.hl8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl8.UseMnemonic = False
        Me.hl8.Visible = False
        '
        'hl6
        '
        Me.hl6.AutoSize = True
        Me.hl6.BackColor = System.Drawing.Color.Transparent
        Me.hl6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl6.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.hl6.Location = New System.Drawing.Point(120, 0)
        Me.hl6.Margin = New System.Windows.Forms.Padding(0)
        Me.hl6.Name = "hl6"
        Me.hl6.Size = New System.Drawing.Size(20, 24)
        Me.hl6.TabIndex = 7
        Me.hl6.Text = "Label6"
        Me.hl6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl6.UseMnemonic = False
        Me.hl6.Visible = False
        '
        'hl5
        '
        Me.hl5.AutoSize = True
        Me.hl5.BackColor = System.Drawing.Color.Transparent
        Me.hl5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl5.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.hl5.Location = New System.Drawing.Point(100, 0)
        Me.hl5.Margin = New System.Windows.Forms.Padding(0)
        Me.hl5.Name = "hl5"
        Me.hl5.Size = New System.Drawing.Size(20, 24)
        Me.hl5.TabIndex = 6
        Me.hl5.Text = "Label5"
        Me.hl5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl5.UseMnemonic = False
        Me.hl5.Visible = False
        '
        'hl4
        '
        Me.hl4.AutoSize = True
        Me.hl4.BackColor = System.Drawing.Color.Transparent
        Me.hl4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.hl4.Location = New System.Drawing.Point(80, 0)
        Me.hl4.Margin = New System.Windows.Forms.Padding(0)
        Me.hl4.Name = "hl4"
        Me.hl4.Size = New System.Drawing.Size(20, 24)
        Me.hl4.TabIndex = 5
        Me.hl4.Text = "Label4"
        Me.hl4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl4.UseMnemonic = False
        Me.hl4.Visible = False
        '
        'hl7
        '
        Me.hl7.AutoSize = True
        Me.hl7.BackColor = System.Drawing.Color.Transparent
        Me.hl7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl7.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.hl7.Location = New System.Drawing.Point(140, 0)
        Me.hl7.Margin = New System.Windows.Forms.Padding(0)
        Me.hl7.Name = "hl7"
        Me.hl7.Size = New System.Drawing.Size(20, 24)
        Me.hl7.TabIndex = 3
        Me.hl7.Text = "Label7"
        Me.hl7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl7.UseMnemonic = False
        Me.hl7.Visible = False
        '
        'hl2
        '
        Me.hl2.AutoSize = True
        Me.hl2.BackColor = System.Drawing.Color.Transparent
        Me.hl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.hl2.Location = New System.Drawing.Point(40, 0)
        Me.hl2.Margin = New System.Windows.Forms.Padding(0)
        Me.hl2.Name = "hl2"
        Me.hl2.Size = New System.Drawing.Size(20, 24)
        Me.hl2.TabIndex = 2
        Me.hl2.Text = "Label2"
        Me.hl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl2.UseMnemonic = False
        Me.hl2.Visible = False
        '
        'hl1
        '
        Me.hl1.AutoSize = True
        Me.hl1.BackColor = System.Drawing.Color.Transparent
        Me.hl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.hl1.Location = New System.Drawing.Point(20, 0)
        Me.hl1.Margin = New System.Windows.Forms.Padding(0)
        Me.hl1.Name = "hl1"
        Me.hl1.Size = New System.Drawing.Size(20, 24)
        Me.hl1.TabIndex = 1
        Me.hl1.Text = "Label1"
        Me.hl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl1.UseMnemonic = False
        Me.hl1.Visible = False
        '
        'hl3
        '
        Me.hl3.AutoSize = True
        Me.hl3.BackColor = System.Drawing.Color.Transparent
        Me.hl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.hl3.Location = New System.Drawing.Point(60, 0)
        Me.hl3.Margin = New System.Windows.Forms.Padding(0)
        Me.hl3.Name = "hl3"
        Me.hl3.Size = New System.Drawing.Size(20, 24)
        Me.hl3.TabIndex = 4
        Me.hl3.Text = "Label3"
        Me.hl3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl3.Visible = False
        '
        'tsView
        '
        Me.tsView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsView.CanOverflow = False
        Me.tsView.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsView.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbReport, Me.ToolStripSeparator9, Me.lbInfo, Me.btRefresh, Me.btOptions, Me.btEdit})
        Me.tsView.Location = New System.Drawing.Point(0, 0)
        Me.tsView.Name = "tsView"
        Me.tsView.Padding = New System.Windows.Forms.Padding(4, 2, 32, 0)
        Me.tsView.Size = New System.Drawing.Size(860, 33)
        Me.tsView.TabIndex = 7
        Me.tsView.Text = "View"
        '
        'lbReport
        '
        Me.lbReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnSummary, Me.mnReports})
        Me.lbReport.Image = CType(resources.GetObject("lbReport.Image"), System.Drawing.Image)
        Me.lbReport.Name = "lbReport"
        Me.lbReport.Size = New System.Drawing.Size(70, 28)
        Me.lbReport.Text = "View"
        '
        'mnSummary
        '
        Me.mnSummary.Image = CType(resources.GetObject("mnSummary.Image"), System.Drawing.Image)
        Me.mnSummary.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnSummary.Name = "mnSummary"
        Me.mnSummary.Size = New System.Drawing.Size(171, 30)
        Me.mnSummary.Text = "Summary Report"
        '
        'mnReports
        '
        Me.mnReports.Image = CType(resources.GetObject("mnReports.Image"), System.Drawing.Image)
        Me.mnReports.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnReports.Name = "mnReports"
        Me.mnReports.Size = New System.Drawing.Size(171, 30)
        Me.mnReports.Text = "Sales Reports"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 31)
        '
        'lbInfo
        '
        Me.lbInfo.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lbInfo.Name = "lbInfo"
        Me.lbInfo.Size = New System.Drawing.Size(98, 28)
        Me.lbInfo.Text = "No report loaded"
        '
        'btRefresh
        '
        Me.btRefresh.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btRefresh.Image = CType(resources.GetObject("btRefresh.Image"), System.Drawing.Image)
        Me.btRefresh.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btRefresh.Name = "btRefresh"
        Me.btRefresh.Size = New System.Drawing.Size(28, 28)
        Me.btRefresh.Text = "Refresh"
        Me.btRefresh.ToolTipText = "Refresh summary"
        Me.btRefresh.Visible = False
        '
        'btOptions
        '
        Me.btOptions.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btOptions.Image = CType(resources.GetObject("btOptions.Image"), System.Drawing.Image)
        Me.btOptions.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btOptions.Name = "btOptions"
        Me.btOptions.Size = New System.Drawing.Size(28, 28)
        Me.btOptions.Text = "Options"
        Me.btOptions.ToolTipText = "Summary Options"
        Me.btOptions.Visible = False
        '
        'btEdit
        '
        Me.btEdit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btEdit.Image = CType(resources.GetObject("btEdit.Image"), System.Drawing.Image)
        Me.btEdit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btEdit.Name = "btEdit"
        Me.btEdit.Size = New System.Drawing.Size(28, 28)
        Me.btEdit.Text = "Editor"
        Me.btEdit.ToolTipText = "Summary Editor"
        Me.btEdit.Visible = False
        '
        'wbSum
        '
        Me.wbSum.AllowWebBrowserDrop = False
        Me.wbSum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbSum.IsWebBrowserContextMenuEnabled = False
        Me.wbSum.Location = New System.Drawing.Point(0, 0)
        Me.wbSum.Margin = New System.Windows.Forms.Padding(2)
        Me.wbSum.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbSum.Name = "wbSum"
        Me.wbSum.ScriptErrorsSuppressed = True
        Me.wbSum.Size = New System.Drawing.Size(860, 520)
        Me.wbSum.TabIndex = 19
        Me.wbSum.WebBrowserShortcutsEnabled = False
        '
        'wbView
        '
        Me.wbView.AllowWebBrowserDrop = False
        Me.wbView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbView.IsWebBrowserContextMenuEnabled = False
        Me.wbView.Location = New System.Drawing.Point(0, 24)
        Me.wbView.Margin = New System.Windows.Forms.Padding(2)
        Me.wbView.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbView.Name = "wbView"
        Me.wbView.ScriptErrorsSuppressed = True
        Me.wbView.Size = New System.Drawing.Size(860, 496)
        Me.wbView.TabIndex = 2
        Me.wbView.WebBrowserShortcutsEnabled = False
        '
        'tHint
        '
        Me.tHint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tHint.Location = New System.Drawing.Point(0, 0)
        Me.tHint.Name = "tHint"
        Me.tHint.Size = New System.Drawing.Size(860, 553)
        Me.tHint.TabIndex = 15
        '
        'DateMen
        '
        Me.DateMen.BackColor = System.Drawing.Color.Gainsboro
        Me.DateMen.Margin = New System.Windows.Forms.Padding(0)
        Me.DateMen.Name = "DateMen"
        Me.DateMen.Size = New System.Drawing.Size(281, 57)
        '
        'IReportFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(860, 600)
        Me.Controls.Add(Me.pnView)
        Me.Controls.Add(Me.tStrip)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpTopic = "Tab-Reports/reports.html"
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "IReportFrm"
        Me.Text = "Reports"
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.pnView.ResumeLayout(False)
        Me.pnView.PerformLayout()
        Me.pnSummary.ResumeLayout(False)
        Me.pnReport.ResumeLayout(False)
        Me.tlHeader.ResumeLayout(False)
        Me.tlHeader.PerformLayout()
        Me.tsView.ResumeLayout(False)
        Me.tsView.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents tStrip As System.Windows.Forms.ToolStrip
    Public WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents btReport As System.Windows.Forms.ToolStripButton
    Public WithEvents pnView As System.Windows.Forms.Panel
    Public WithEvents wbView As System.Windows.Forms.WebBrowser
    Public WithEvents tsView As System.Windows.Forms.ToolStrip
    Public WithEvents ToolStripLabel5 As System.Windows.Forms.ToolStripLabel
    Public WithEvents ToolStripLabel6 As System.Windows.Forms.ToolStripLabel
    Public WithEvents btCurrency As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tlHeader As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents hl9 As System.Windows.Forms.Label
    Friend WithEvents hl8 As System.Windows.Forms.Label
    Friend WithEvents hl6 As System.Windows.Forms.Label
    Friend WithEvents hl5 As System.Windows.Forms.Label
    Friend WithEvents hl4 As System.Windows.Forms.Label
    Friend WithEvents hl7 As System.Windows.Forms.Label
    Friend WithEvents hl2 As System.Windows.Forms.Label
    Friend WithEvents hl1 As System.Windows.Forms.Label
    Friend WithEvents hl3 As System.Windows.Forms.Label
    Friend WithEvents hl19 As System.Windows.Forms.Label
    Friend WithEvents hl18 As System.Windows.Forms.Label
    Friend WithEvents hl17 As System.Windows.Forms.Label
    Friend WithEvents hl16 As System.Windows.Forms.Label
    Friend WithEvents hl15 As System.Windows.Forms.Label
    Friend WithEvents hl14 As System.Windows.Forms.Label
    Friend WithEvents hl13 As System.Windows.Forms.Label
    Friend WithEvents hl12 As System.Windows.Forms.Label
    Friend WithEvents hl11 As System.Windows.Forms.Label
    Friend WithEvents hl10 As System.Windows.Forms.Label
    Friend WithEvents hl0 As System.Windows.Forms.Label
    Friend WithEvents pnSummary As System.Windows.Forms.Panel
    Friend WithEvents pnReport As System.Windows.Forms.Panel
    Public WithEvents wbSum As System.Windows.Forms.WebBrowser
    Friend WithEvents btEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btOptions As System.Windows.Forms.ToolStripButton
    Friend WithEvents btRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btConfine As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnConfineProducts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnPrinted As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnShipped As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnUpdated As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btFile As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnOpen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnExport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnPrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents txSearch As GarteFen.Extensions.TSTextBox
    Friend WithEvents lbInfo As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tHint As GarteFen.PackingPartnerV3.HintPage
    Friend WithEvents lbReport As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnSummary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnReports As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents btDates As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents DateMen As GarteFen.PackingPartnerV3.TSSearchDates
    Public WithEvents btInvert As System.Windows.Forms.ToolStripButton
    Friend WithEvents txFilter As GarteFen.Extensions.TSTextBox
    Public WithEvents cbReport As GarteFen.Extensions.TSComboBox
    Public WithEvents cbOptions As GarteFen.Extensions.TSComboBox
    Public WithEvents cbCurrency As GarteFen.Extensions.TSComboBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator

End Class
