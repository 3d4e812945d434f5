Partial Class ILayoutFrm
    Inherits HForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ILayoutFrm))
        Me.tStrip = New System.Windows.Forms.ToolStrip()
        Me.LayoutBtn = New System.Windows.Forms.ToolStripDropDownButton()
        Me.NewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnOpenLayout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnOpenA4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnOpen64 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenRecent = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintBtn = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SettingsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.lbLeft = New System.Windows.Forms.ToolStripLabel()
        Me.btLeft = New GarteFen.Extensions.TSTextBox(Me.components)
        Me.lbTop = New System.Windows.Forms.ToolStripLabel()
        Me.btTop = New GarteFen.Extensions.TSTextBox(Me.components)
        Me.lbWidth = New System.Windows.Forms.ToolStripLabel()
        Me.btWidth = New GarteFen.Extensions.TSTextBox(Me.components)
        Me.lbHeight = New System.Windows.Forms.ToolStripLabel()
        Me.btHeight = New GarteFen.Extensions.TSTextBox(Me.components)
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFrame = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnNewText = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnNewImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnLabel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnLabelHorz = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnLabelVert = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnReplace = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnNewCN22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnNewHeader = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.Invoices = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnNewInv = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnNewInvVAT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnNewInvImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnNewInvImageTax = New System.Windows.Forms.ToolStripMenuItem()
        Me.DelNotes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnNewDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnNewDelImages = New System.Windows.Forms.ToolStripMenuItem()
        Me.btField = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnDelivery = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCustomer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnInvoice = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnLists = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnItems = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCarrier = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnSender = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnOther = New System.Windows.Forms.ToolStripMenuItem()
        Me.btEdit = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnRedo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnEditReplace = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnEditCN22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnEditHTML = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFont = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnBold = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnItalic = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnUline = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCaps = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.msLeft = New System.Windows.Forms.ToolStripMenuItem()
        Me.msCentre = New System.Windows.Forms.ToolStripMenuItem()
        Me.msRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.msJustify = New System.Windows.Forms.ToolStripMenuItem()
        Me.btFormat = New System.Windows.Forms.ToolStripDropDownButton()
        Me.dmRotate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mn0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mn90 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mn180 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mn270 = New System.Windows.Forms.ToolStripMenuItem()
        Me.txRotate = New System.Windows.Forms.ToolStripTextBox()
        Me.mnAutoFit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnPerLabel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMustExist = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMustPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnSkipBack = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnOnlyFirst = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnAfterFirst = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnAfterLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.btBorder = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnBdrStyle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnBdrNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnBdrAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnBdrLeft = New System.Windows.Forms.ToolStripMenuItem()
        Me.msBdrRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.msBdrTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.msBdrBottom = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnBdrWidth = New System.Windows.Forms.ToolStripMenuItem()
        Me.msBdr1px = New System.Windows.Forms.ToolStripMenuItem()
        Me.msBdrHalf = New System.Windows.Forms.ToolStripMenuItem()
        Me.msBdr1mm = New System.Windows.Forms.ToolStripMenuItem()
        Me.msBdr2mm = New System.Windows.Forms.ToolStripMenuItem()
        Me.msBdr3mm = New System.Windows.Forms.ToolStripMenuItem()
        Me.msBdr4mm = New System.Windows.Forms.ToolStripMenuItem()
        Me.msBdr5mm = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnBdrColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnColour = New GarteFen.Extensions.TSColourPicker()
        Me.btBarcode = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnBarcodeNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnCode39 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCode128 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCodeQR = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnNarrow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnWide = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnShowText = New System.Windows.Forms.ToolStripMenuItem()
        Me.btToFront = New System.Windows.Forms.ToolStripButton()
        Me.btToBack = New System.Windows.Forms.ToolStripButton()
        Me.scLayout = New System.Windows.Forms.SplitContainer()
        Me.chShowMain = New System.Windows.Forms.CheckBox()
        Me.chShowAfterLast = New System.Windows.Forms.CheckBox()
        Me.chShowOnlyFirst = New System.Windows.Forms.CheckBox()
        Me.chShowAfterFirst = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbSize = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txGapDown = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txGapAcross = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txCountDown = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txCountAcross = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txMarginTop = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txMarginLeft = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txLabelHeight = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txLabelWidth = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbPageSize = New System.Windows.Forms.ComboBox()
        Me.tHint = New GarteFen.PackingPartnerV3.HintPage()
        Me.wbEdit = New System.Windows.Forms.WebBrowser()
        Me.mContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmFrame = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmText = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCarrierLabel = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmLabelHorz = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmLabelVert = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmReplace = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCN22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmPageFrame = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmInv = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmInvVAT = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmInvImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmInvImageVAT = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmDelImages = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmField = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmDelivery = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCustomer = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmInvoice = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmLists = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmItems = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCarrier = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmSender = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmOther = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmFormat = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmRotate = New System.Windows.Forms.ToolStripMenuItem()
        Me.txRotateCM = New System.Windows.Forms.ToolStripTextBox()
        Me.cmAutoFit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmPerLabel = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmMustExist = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmMustPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmSkipBack = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmOnlyFirst = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmAfterFirst = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmAfterLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmToFront = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmToBack = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmRedo = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmEditReplace = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmEditCN22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmEditHTML = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsView = New System.Windows.Forms.ToolStrip()
        Me.btZoom = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnZoom150 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnZoom125 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnZoom100 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnZoom75 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnZoom50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnZoomFit = New System.Windows.Forms.ToolStripMenuItem()
        Me.txZoom = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tStrip.SuspendLayout()
        CType(Me.scLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scLayout.Panel1.SuspendLayout()
        Me.scLayout.Panel2.SuspendLayout()
        Me.scLayout.SuspendLayout()
        Me.mContext.SuspendLayout()
        Me.tsView.SuspendLayout()
        Me.SuspendLayout()
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LayoutBtn, Me.ToolStripSeparator4, Me.PrintBtn, Me.ToolStripSeparator1, Me.lbLeft, Me.btLeft, Me.lbTop, Me.btTop, Me.lbWidth, Me.btWidth, Me.lbHeight, Me.btHeight, Me.ToolStripSeparator2, Me.btFrame, Me.btField, Me.btEdit, Me.ToolStripSeparator13, Me.btFont, Me.btFormat, Me.btBorder, Me.btBarcode, Me.btToFront, Me.btToBack})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(0)
        Me.tStrip.Size = New System.Drawing.Size(800, 47)
        Me.tStrip.TabIndex = 0
        Me.tStrip.Text = "ToolStrip1"
        '
        'LayoutBtn
        '
        Me.LayoutBtn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewMenu, Me.ToolStripSeparator22, Me.OpenMenu, Me.MenRecent, Me.ToolStripSeparator6, Me.SaveMenu, Me.SaveAsMenu})
        Me.LayoutBtn.Image = CType(resources.GetObject("LayoutBtn.Image"), System.Drawing.Image)
        Me.LayoutBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.LayoutBtn.Name = "LayoutBtn"
        Me.LayoutBtn.Size = New System.Drawing.Size(57, 44)
        Me.LayoutBtn.Text = "Layout"
        Me.LayoutBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'NewMenu
        '
        Me.NewMenu.Image = CType(resources.GetObject("NewMenu.Image"), System.Drawing.Image)
        Me.NewMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.NewMenu.Name = "NewMenu"
        Me.NewMenu.ShowShortcutKeys = False
        Me.NewMenu.Size = New System.Drawing.Size(116, 26)
        Me.NewMenu.Text = "New"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(113, 6)
        '
        'OpenMenu
        '
        Me.OpenMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnOpenLayout, Me.ToolStripSeparator25, Me.mnOpenA4, Me.mnOpen64})
        Me.OpenMenu.Image = CType(resources.GetObject("OpenMenu.Image"), System.Drawing.Image)
        Me.OpenMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpenMenu.Name = "OpenMenu"
        Me.OpenMenu.ShowShortcutKeys = False
        Me.OpenMenu.Size = New System.Drawing.Size(116, 26)
        Me.OpenMenu.Text = "Open"
        '
        'mnOpenLayout
        '
        Me.mnOpenLayout.Image = CType(resources.GetObject("mnOpenLayout.Image"), System.Drawing.Image)
        Me.mnOpenLayout.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnOpenLayout.Name = "mnOpenLayout"
        Me.mnOpenLayout.Size = New System.Drawing.Size(187, 26)
        Me.mnOpenLayout.Text = "Layout File"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(184, 6)
        '
        'mnOpenA4
        '
        Me.mnOpenA4.Image = CType(resources.GetObject("mnOpenA4.Image"), System.Drawing.Image)
        Me.mnOpenA4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnOpenA4.Name = "mnOpenA4"
        Me.mnOpenA4.Size = New System.Drawing.Size(187, 26)
        Me.mnOpenA4.Text = "A4 Customs Invoice"
        '
        'mnOpen64
        '
        Me.mnOpen64.Image = CType(resources.GetObject("mnOpen64.Image"), System.Drawing.Image)
        Me.mnOpen64.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnOpen64.Name = "mnOpen64"
        Me.mnOpen64.Size = New System.Drawing.Size(187, 26)
        Me.mnOpen64.Text = "6x4 Customs Invoice"
        '
        'MenRecent
        '
        Me.MenRecent.Enabled = False
        Me.MenRecent.Image = CType(resources.GetObject("MenRecent.Image"), System.Drawing.Image)
        Me.MenRecent.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MenRecent.Name = "MenRecent"
        Me.MenRecent.Size = New System.Drawing.Size(116, 26)
        Me.MenRecent.Text = "Recent"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(113, 6)
        '
        'SaveMenu
        '
        Me.SaveMenu.Image = CType(resources.GetObject("SaveMenu.Image"), System.Drawing.Image)
        Me.SaveMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SaveMenu.Name = "SaveMenu"
        Me.SaveMenu.ShowShortcutKeys = False
        Me.SaveMenu.Size = New System.Drawing.Size(116, 26)
        Me.SaveMenu.Text = "Save"
        '
        'SaveAsMenu
        '
        Me.SaveAsMenu.Image = CType(resources.GetObject("SaveAsMenu.Image"), System.Drawing.Image)
        Me.SaveAsMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SaveAsMenu.Name = "SaveAsMenu"
        Me.SaveAsMenu.ShowShortcutKeys = False
        Me.SaveAsMenu.Size = New System.Drawing.Size(116, 26)
        Me.SaveAsMenu.Text = "Save As"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 47)
        '
        'PrintBtn
        '
        Me.PrintBtn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SettingsMenu, Me.ToolStripSeparator12, Me.PrintMenu, Me.PreviewMenu})
        Me.PrintBtn.Enabled = False
        Me.PrintBtn.Image = CType(resources.GetObject("PrintBtn.Image"), System.Drawing.Image)
        Me.PrintBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintBtn.Name = "PrintBtn"
        Me.PrintBtn.Size = New System.Drawing.Size(46, 44)
        Me.PrintBtn.Text = "Print"
        Me.PrintBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PrintBtn.ToolTipText = "Print"
        '
        'SettingsMenu
        '
        Me.SettingsMenu.Image = CType(resources.GetObject("SettingsMenu.Image"), System.Drawing.Image)
        Me.SettingsMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SettingsMenu.Name = "SettingsMenu"
        Me.SettingsMenu.ShowShortcutKeys = False
        Me.SettingsMenu.Size = New System.Drawing.Size(125, 26)
        Me.SettingsMenu.Text = "Properties"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(122, 6)
        '
        'PrintMenu
        '
        Me.PrintMenu.Image = CType(resources.GetObject("PrintMenu.Image"), System.Drawing.Image)
        Me.PrintMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PrintMenu.Name = "PrintMenu"
        Me.PrintMenu.ShowShortcutKeys = False
        Me.PrintMenu.Size = New System.Drawing.Size(125, 26)
        Me.PrintMenu.Text = "Print"
        '
        'PreviewMenu
        '
        Me.PreviewMenu.Image = CType(resources.GetObject("PreviewMenu.Image"), System.Drawing.Image)
        Me.PreviewMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PreviewMenu.Name = "PreviewMenu"
        Me.PreviewMenu.ShowShortcutKeys = False
        Me.PreviewMenu.Size = New System.Drawing.Size(125, 26)
        Me.PreviewMenu.Text = "Preview"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 47)
        '
        'lbLeft
        '
        Me.lbLeft.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lbLeft.Enabled = False
        Me.lbLeft.Margin = New System.Windows.Forms.Padding(0, 1, -2, 2)
        Me.lbLeft.Name = "lbLeft"
        Me.lbLeft.Size = New System.Drawing.Size(28, 44)
        Me.lbLeft.Text = "Left"
        '
        'btLeft
        '
        Me.btLeft.AcceptsReturn = True
        Me.btLeft.AcceptsTab = True
        Me.btLeft.AutoSize = False
        Me.btLeft.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.btLeft.ClearVisible = False
        Me.btLeft.Delay = 700
        Me.btLeft.Enabled = False
        Me.btLeft.ForeColor = System.Drawing.Color.Gray
        Me.btLeft.Name = "btLeft"
        Me.btLeft.Padding = New System.Windows.Forms.Padding(4)
        Me.btLeft.Prompt = Nothing
        Me.btLeft.Size = New System.Drawing.Size(50, 47)
        '
        'lbTop
        '
        Me.lbTop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lbTop.Enabled = False
        Me.lbTop.Margin = New System.Windows.Forms.Padding(2, 1, -2, 2)
        Me.lbTop.Name = "lbTop"
        Me.lbTop.Size = New System.Drawing.Size(27, 44)
        Me.lbTop.Text = "Top"
        '
        'btTop
        '
        Me.btTop.AcceptsReturn = True
        Me.btTop.AcceptsTab = True
        Me.btTop.AutoSize = False
        Me.btTop.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.btTop.ClearVisible = False
        Me.btTop.Delay = 700
        Me.btTop.Enabled = False
        Me.btTop.ForeColor = System.Drawing.Color.Gray
        Me.btTop.Name = "btTop"
        Me.btTop.Padding = New System.Windows.Forms.Padding(4)
        Me.btTop.Prompt = Nothing
        Me.btTop.Size = New System.Drawing.Size(50, 47)
        '
        'lbWidth
        '
        Me.lbWidth.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lbWidth.Enabled = False
        Me.lbWidth.Margin = New System.Windows.Forms.Padding(2, 1, -2, 2)
        Me.lbWidth.Name = "lbWidth"
        Me.lbWidth.Size = New System.Drawing.Size(35, 44)
        Me.lbWidth.Text = "Wide"
        '
        'btWidth
        '
        Me.btWidth.AcceptsReturn = True
        Me.btWidth.AcceptsTab = True
        Me.btWidth.AutoSize = False
        Me.btWidth.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.btWidth.ClearVisible = False
        Me.btWidth.Delay = 700
        Me.btWidth.Enabled = False
        Me.btWidth.ForeColor = System.Drawing.Color.Gray
        Me.btWidth.Name = "btWidth"
        Me.btWidth.Padding = New System.Windows.Forms.Padding(4)
        Me.btWidth.Prompt = Nothing
        Me.btWidth.Size = New System.Drawing.Size(50, 47)
        '
        'lbHeight
        '
        Me.lbHeight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lbHeight.Enabled = False
        Me.lbHeight.Margin = New System.Windows.Forms.Padding(2, 1, -2, 2)
        Me.lbHeight.Name = "lbHeight"
        Me.lbHeight.Size = New System.Drawing.Size(34, 44)
        Me.lbHeight.Text = "High"
        '
        'btHeight
        '
        Me.btHeight.AcceptsReturn = True
        Me.btHeight.AcceptsTab = True
        Me.btHeight.AutoSize = False
        Me.btHeight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.btHeight.ClearVisible = False
        Me.btHeight.Delay = 700
        Me.btHeight.Enabled = False
        Me.btHeight.ForeColor = System.Drawing.Color.Gray
        Me.btHeight.Name = "btHeight"
        Me.btHeight.Padding = New System.Windows.Forms.Padding(4)
        Me.btHeight.Prompt = Nothing
        Me.btHeight.Size = New System.Drawing.Size(50, 47)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 47)
        '
        'btFrame
        '
        Me.btFrame.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnNewText, Me.mnNewImage, Me.mnLabel, Me.ToolStripSeparator17, Me.mnReplace, Me.mnNewCN22, Me.mnNewHeader, Me.ToolStripSeparator5, Me.Invoices, Me.DelNotes})
        Me.btFrame.Enabled = False
        Me.btFrame.Image = CType(resources.GetObject("btFrame.Image"), System.Drawing.Image)
        Me.btFrame.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFrame.Name = "btFrame"
        Me.btFrame.Size = New System.Drawing.Size(53, 44)
        Me.btFrame.Text = "Frame"
        Me.btFrame.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btFrame.ToolTipText = "Add New Frame"
        '
        'mnNewText
        '
        Me.mnNewText.Image = CType(resources.GetObject("mnNewText.Image"), System.Drawing.Image)
        Me.mnNewText.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnNewText.Name = "mnNewText"
        Me.mnNewText.Size = New System.Drawing.Size(184, 26)
        Me.mnNewText.Text = "Text"
        Me.mnNewText.ToolTipText = "Insert textbox"
        '
        'mnNewImage
        '
        Me.mnNewImage.Image = CType(resources.GetObject("mnNewImage.Image"), System.Drawing.Image)
        Me.mnNewImage.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnNewImage.Name = "mnNewImage"
        Me.mnNewImage.Size = New System.Drawing.Size(184, 26)
        Me.mnNewImage.Text = "Image"
        Me.mnNewImage.ToolTipText = "Insert image"
        '
        'mnLabel
        '
        Me.mnLabel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnLabelHorz, Me.mnLabelVert})
        Me.mnLabel.Image = My.Resources.Resources.label_active
        Me.mnLabel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnLabel.Name = "mnLabel"
        Me.mnLabel.Size = New System.Drawing.Size(184, 26)
        Me.mnLabel.Text = "Carrier Label"
        Me.mnLabel.ToolTipText = "Insert carrier label frame"
        '
        'mnLabelHorz
        '
        Me.mnLabelHorz.Image = CType(resources.GetObject("mnLabelHorz.Image"), System.Drawing.Image)
        Me.mnLabelHorz.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnLabelHorz.Name = "mnLabelHorz"
        Me.mnLabelHorz.Size = New System.Drawing.Size(184, 26)
        Me.mnLabelHorz.Text = "Horizontal"
        Me.mnLabelHorz.ToolTipText = "Horizontal label frame"
        '
        'mnLabelVert
        '
        Me.mnLabelVert.Image = CType(resources.GetObject("mnLabelVert.Image"), System.Drawing.Image)
        Me.mnLabelVert.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnLabelVert.Name = "mnLabelVert"
        Me.mnLabelVert.Size = New System.Drawing.Size(184, 26)
        Me.mnLabelVert.Text = "Vertical"
        Me.mnLabelVert.ToolTipText = "Vertical label frame"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(181, 6)
        '
        'mnReplace
        '
        Me.mnReplace.Image = CType(resources.GetObject("mnReplace.Image"), System.Drawing.Image)
        Me.mnReplace.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnReplace.Name = "mnReplace"
        Me.mnReplace.Size = New System.Drawing.Size(184, 26)
        Me.mnReplace.Text = "Replaceable"
        Me.mnReplace.ToolTipText = "Insert replaceable frame"
        '
        'mnNewCN22
        '
        Me.mnNewCN22.Image = CType(resources.GetObject("mnNewCN22.Image"), System.Drawing.Image)
        Me.mnNewCN22.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnNewCN22.Name = "mnNewCN22"
        Me.mnNewCN22.Size = New System.Drawing.Size(184, 26)
        Me.mnNewCN22.Text = "CN22"
        Me.mnNewCN22.ToolTipText = "Add CN22 Form"
        '
        'mnNewHeader
        '
        Me.mnNewHeader.Image = CType(resources.GetObject("mnNewHeader.Image"), System.Drawing.Image)
        Me.mnNewHeader.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnNewHeader.Name = "mnNewHeader"
        Me.mnNewHeader.Size = New System.Drawing.Size(184, 26)
        Me.mnNewHeader.Text = "Page Frame"
        Me.mnNewHeader.ToolTipText = "Frame that is only repeated on each page"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(181, 6)
        '
        'Invoices
        '
        Me.Invoices.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnNewInv, Me.mnNewInvVAT, Me.mnNewInvImage, Me.mnNewInvImageTax})
        Me.Invoices.Image = CType(resources.GetObject("Invoices.Image"), System.Drawing.Image)
        Me.Invoices.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Invoices.Name = "Invoices"
        Me.Invoices.Size = New System.Drawing.Size(184, 26)
        Me.Invoices.Text = "Invoices"
        '
        'mnNewInv
        '
        Me.mnNewInv.Image = CType(resources.GetObject("mnNewInv.Image"), System.Drawing.Image)
        Me.mnNewInv.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnNewInv.Name = "mnNewInv"
        Me.mnNewInv.Size = New System.Drawing.Size(190, 26)
        Me.mnNewInv.Text = "Invoice"
        Me.mnNewInv.ToolTipText = "Insert invoice"
        '
        'mnNewInvVAT
        '
        Me.mnNewInvVAT.Image = CType(resources.GetObject("mnNewInvVAT.Image"), System.Drawing.Image)
        Me.mnNewInvVAT.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnNewInvVAT.Name = "mnNewInvVAT"
        Me.mnNewInvVAT.Size = New System.Drawing.Size(190, 26)
        Me.mnNewInvVAT.Text = "Invoice+VAT"
        Me.mnNewInvVAT.ToolTipText = "Insert VAT Invoice"
        '
        'mnNewInvImage
        '
        Me.mnNewInvImage.Image = CType(resources.GetObject("mnNewInvImage.Image"), System.Drawing.Image)
        Me.mnNewInvImage.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnNewInvImage.Name = "mnNewInvImage"
        Me.mnNewInvImage.Size = New System.Drawing.Size(190, 26)
        Me.mnNewInvImage.Text = "Invoice+Images"
        Me.mnNewInvImage.ToolTipText = "Insert invoice with images"
        '
        'mnNewInvImageTax
        '
        Me.mnNewInvImageTax.Image = CType(resources.GetObject("mnNewInvImageTax.Image"), System.Drawing.Image)
        Me.mnNewInvImageTax.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnNewInvImageTax.Name = "mnNewInvImageTax"
        Me.mnNewInvImageTax.Size = New System.Drawing.Size(190, 26)
        Me.mnNewInvImageTax.Text = "Invoice+Images+VAT"
        Me.mnNewInvImageTax.ToolTipText = "Insert VAT invoice with images"
        '
        'DelNotes
        '
        Me.DelNotes.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnNewDel, Me.mnNewDelImages})
        Me.DelNotes.Image = CType(resources.GetObject("DelNotes.Image"), System.Drawing.Image)
        Me.DelNotes.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DelNotes.Name = "DelNotes"
        Me.DelNotes.Size = New System.Drawing.Size(184, 26)
        Me.DelNotes.Text = "Delivery Notes"
        '
        'mnNewDel
        '
        Me.mnNewDel.Image = CType(resources.GetObject("mnNewDel.Image"), System.Drawing.Image)
        Me.mnNewDel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnNewDel.Name = "mnNewDel"
        Me.mnNewDel.Size = New System.Drawing.Size(167, 26)
        Me.mnNewDel.Text = "Delivery"
        Me.mnNewDel.ToolTipText = "Insert delivery note"
        '
        'mnNewDelImages
        '
        Me.mnNewDelImages.Image = CType(resources.GetObject("mnNewDelImages.Image"), System.Drawing.Image)
        Me.mnNewDelImages.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnNewDelImages.Name = "mnNewDelImages"
        Me.mnNewDelImages.Size = New System.Drawing.Size(167, 26)
        Me.mnNewDelImages.Text = "Delivery+Images"
        Me.mnNewDelImages.ToolTipText = "Insert delivery note with images"
        '
        'btField
        '
        Me.btField.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnDelivery, Me.mnCustomer, Me.mnRecord, Me.mnInvoice, Me.mnLists, Me.mnItems, Me.mnCarrier, Me.mnSender, Me.mnOther})
        Me.btField.Enabled = False
        Me.btField.Image = CType(resources.GetObject("btField.Image"), System.Drawing.Image)
        Me.btField.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btField.Name = "btField"
        Me.btField.Size = New System.Drawing.Size(46, 44)
        Me.btField.Text = "Field"
        Me.btField.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btField.ToolTipText = "Insert Field"
        '
        'mnDelivery
        '
        Me.mnDelivery.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnDelivery.Name = "mnDelivery"
        Me.mnDelivery.ShowShortcutKeys = False
        Me.mnDelivery.Size = New System.Drawing.Size(118, 22)
        Me.mnDelivery.Text = "Delivery"
        '
        'mnCustomer
        '
        Me.mnCustomer.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnCustomer.Name = "mnCustomer"
        Me.mnCustomer.ShowShortcutKeys = False
        Me.mnCustomer.Size = New System.Drawing.Size(118, 22)
        Me.mnCustomer.Text = "Customer"
        '
        'mnRecord
        '
        Me.mnRecord.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnRecord.Name = "mnRecord"
        Me.mnRecord.ShowShortcutKeys = False
        Me.mnRecord.Size = New System.Drawing.Size(118, 22)
        Me.mnRecord.Text = "Record"
        '
        'mnInvoice
        '
        Me.mnInvoice.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnInvoice.Name = "mnInvoice"
        Me.mnInvoice.ShowShortcutKeys = False
        Me.mnInvoice.Size = New System.Drawing.Size(118, 22)
        Me.mnInvoice.Text = "Invoice"
        '
        'mnLists
        '
        Me.mnLists.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnLists.Name = "mnLists"
        Me.mnLists.ShowShortcutKeys = False
        Me.mnLists.Size = New System.Drawing.Size(118, 22)
        Me.mnLists.Text = "Lists"
        '
        'mnItems
        '
        Me.mnItems.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnItems.Name = "mnItems"
        Me.mnItems.ShowShortcutKeys = False
        Me.mnItems.Size = New System.Drawing.Size(118, 22)
        Me.mnItems.Text = "Items"
        '
        'mnCarrier
        '
        Me.mnCarrier.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnCarrier.Name = "mnCarrier"
        Me.mnCarrier.ShowShortcutKeys = False
        Me.mnCarrier.Size = New System.Drawing.Size(118, 22)
        Me.mnCarrier.Text = "Carrier"
        '
        'mnSender
        '
        Me.mnSender.Name = "mnSender"
        Me.mnSender.Size = New System.Drawing.Size(118, 22)
        Me.mnSender.Text = "Sender"
        '
        'mnOther
        '
        Me.mnOther.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnOther.Name = "mnOther"
        Me.mnOther.ShowShortcutKeys = False
        Me.mnOther.Size = New System.Drawing.Size(118, 22)
        Me.mnOther.Text = "Other"
        '
        'btEdit
        '
        Me.btEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnCut, Me.mnCopy, Me.mnPaste, Me.mnDelete, Me.mnClear, Me.ToolStripSeparator9, Me.mnUndo, Me.mnRedo, Me.ToolStripSeparator10, Me.mnEditReplace, Me.mnEditCN22, Me.mnEditHTML})
        Me.btEdit.Enabled = False
        Me.btEdit.Image = CType(resources.GetObject("btEdit.Image"), System.Drawing.Image)
        Me.btEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btEdit.Name = "btEdit"
        Me.btEdit.Size = New System.Drawing.Size(41, 44)
        Me.btEdit.Text = "Edit"
        Me.btEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnCut
        '
        Me.mnCut.Image = My.Resources.Resources.cut
        Me.mnCut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnCut.Name = "mnCut"
        Me.mnCut.ShowShortcutKeys = False
        Me.mnCut.Size = New System.Drawing.Size(169, 26)
        Me.mnCut.Text = "Cut"
        Me.mnCut.ToolTipText = "Cut selection"
        '
        'mnCopy
        '
        Me.mnCopy.Image = My.Resources.Resources.copy
        Me.mnCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnCopy.Name = "mnCopy"
        Me.mnCopy.ShowShortcutKeys = False
        Me.mnCopy.Size = New System.Drawing.Size(169, 26)
        Me.mnCopy.Text = "Copy"
        Me.mnCopy.ToolTipText = "Copy selection"
        '
        'mnPaste
        '
        Me.mnPaste.Image = My.Resources.Resources.paste
        Me.mnPaste.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnPaste.Name = "mnPaste"
        Me.mnPaste.ShowShortcutKeys = False
        Me.mnPaste.Size = New System.Drawing.Size(169, 26)
        Me.mnPaste.Text = "Paste"
        Me.mnPaste.ToolTipText = "Paste from clipboard"
        '
        'mnDelete
        '
        Me.mnDelete.Image = CType(resources.GetObject("mnDelete.Image"), System.Drawing.Image)
        Me.mnDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnDelete.Name = "mnDelete"
        Me.mnDelete.ShowShortcutKeys = False
        Me.mnDelete.Size = New System.Drawing.Size(169, 26)
        Me.mnDelete.Text = "Delete"
        Me.mnDelete.ToolTipText = "Delete selection"
        '
        'mnClear
        '
        Me.mnClear.Image = CType(resources.GetObject("mnClear.Image"), System.Drawing.Image)
        Me.mnClear.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnClear.Name = "mnClear"
        Me.mnClear.ShowShortcutKeys = False
        Me.mnClear.Size = New System.Drawing.Size(169, 26)
        Me.mnClear.Text = "Clear Format"
        Me.mnClear.ToolTipText = "Clear text format"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(166, 6)
        '
        'mnUndo
        '
        Me.mnUndo.Image = CType(resources.GetObject("mnUndo.Image"), System.Drawing.Image)
        Me.mnUndo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnUndo.Name = "mnUndo"
        Me.mnUndo.ShowShortcutKeys = False
        Me.mnUndo.Size = New System.Drawing.Size(169, 26)
        Me.mnUndo.Text = "Undo"
        Me.mnUndo.ToolTipText = "Undo last action"
        '
        'mnRedo
        '
        Me.mnRedo.Image = CType(resources.GetObject("mnRedo.Image"), System.Drawing.Image)
        Me.mnRedo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnRedo.Name = "mnRedo"
        Me.mnRedo.ShowShortcutKeys = False
        Me.mnRedo.Size = New System.Drawing.Size(169, 26)
        Me.mnRedo.Text = "Redo"
        Me.mnRedo.ToolTipText = "Redo last action"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(166, 6)
        '
        'mnEditReplace
        '
        Me.mnEditReplace.Image = CType(resources.GetObject("mnEditReplace.Image"), System.Drawing.Image)
        Me.mnEditReplace.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnEditReplace.Name = "mnEditReplace"
        Me.mnEditReplace.ShowShortcutKeys = False
        Me.mnEditReplace.Size = New System.Drawing.Size(169, 26)
        Me.mnEditReplace.Text = "Edit Replaceable"
        Me.mnEditReplace.ToolTipText = "Edit replaceable field"
        '
        'mnEditCN22
        '
        Me.mnEditCN22.Image = CType(resources.GetObject("mnEditCN22.Image"), System.Drawing.Image)
        Me.mnEditCN22.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnEditCN22.Name = "mnEditCN22"
        Me.mnEditCN22.ShowShortcutKeys = False
        Me.mnEditCN22.Size = New System.Drawing.Size(169, 26)
        Me.mnEditCN22.Text = "Edit Sender Details"
        '
        'mnEditHTML
        '
        Me.mnEditHTML.Image = CType(resources.GetObject("mnEditHTML.Image"), System.Drawing.Image)
        Me.mnEditHTML.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnEditHTML.Name = "mnEditHTML"
        Me.mnEditHTML.ShowShortcutKeys = False
        Me.mnEditHTML.Size = New System.Drawing.Size(169, 26)
        Me.mnEditHTML.Text = "Edit HTML"
        Me.mnEditHTML.ToolTipText = "Edit HTML source"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 47)
        '
        'btFont
        '
        Me.btFont.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnFont, Me.mnBold, Me.mnItalic, Me.mnUline, Me.mnCaps, Me.ToolStripSeparator7, Me.msLeft, Me.msCentre, Me.msRight, Me.msJustify})
        Me.btFont.Enabled = False
        Me.btFont.Image = CType(resources.GetObject("btFont.Image"), System.Drawing.Image)
        Me.btFont.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFont.Name = "btFont"
        Me.btFont.Size = New System.Drawing.Size(45, 44)
        Me.btFont.Text = "Font"
        Me.btFont.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnFont
        '
        Me.mnFont.Image = CType(resources.GetObject("mnFont.Image"), System.Drawing.Image)
        Me.mnFont.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnFont.Name = "mnFont"
        Me.mnFont.ShowShortcutKeys = False
        Me.mnFont.Size = New System.Drawing.Size(130, 26)
        Me.mnFont.Text = "Font"
        '
        'mnBold
        '
        Me.mnBold.Image = CType(resources.GetObject("mnBold.Image"), System.Drawing.Image)
        Me.mnBold.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnBold.Name = "mnBold"
        Me.mnBold.ShowShortcutKeys = False
        Me.mnBold.Size = New System.Drawing.Size(130, 26)
        Me.mnBold.Text = "Bold"
        '
        'mnItalic
        '
        Me.mnItalic.Image = CType(resources.GetObject("mnItalic.Image"), System.Drawing.Image)
        Me.mnItalic.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnItalic.Name = "mnItalic"
        Me.mnItalic.ShowShortcutKeys = False
        Me.mnItalic.Size = New System.Drawing.Size(130, 26)
        Me.mnItalic.Text = "Italic"
        '
        'mnUline
        '
        Me.mnUline.Image = CType(resources.GetObject("mnUline.Image"), System.Drawing.Image)
        Me.mnUline.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnUline.Name = "mnUline"
        Me.mnUline.ShowShortcutKeys = False
        Me.mnUline.Size = New System.Drawing.Size(130, 26)
        Me.mnUline.Text = "Underline"
        '
        'mnCaps
        '
        Me.mnCaps.Image = CType(resources.GetObject("mnCaps.Image"), System.Drawing.Image)
        Me.mnCaps.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnCaps.Name = "mnCaps"
        Me.mnCaps.ShowShortcutKeys = False
        Me.mnCaps.Size = New System.Drawing.Size(130, 26)
        Me.mnCaps.Text = "All Capitals"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(127, 6)
        '
        'msLeft
        '
        Me.msLeft.Image = CType(resources.GetObject("msLeft.Image"), System.Drawing.Image)
        Me.msLeft.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.msLeft.Name = "msLeft"
        Me.msLeft.ShowShortcutKeys = False
        Me.msLeft.Size = New System.Drawing.Size(130, 26)
        Me.msLeft.Text = "Left"
        Me.msLeft.ToolTipText = "Left align text"
        '
        'msCentre
        '
        Me.msCentre.Image = CType(resources.GetObject("msCentre.Image"), System.Drawing.Image)
        Me.msCentre.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.msCentre.Name = "msCentre"
        Me.msCentre.ShowShortcutKeys = False
        Me.msCentre.Size = New System.Drawing.Size(130, 26)
        Me.msCentre.Text = "Centre"
        Me.msCentre.ToolTipText = "Centre align text"
        '
        'msRight
        '
        Me.msRight.Image = CType(resources.GetObject("msRight.Image"), System.Drawing.Image)
        Me.msRight.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.msRight.Name = "msRight"
        Me.msRight.ShowShortcutKeys = False
        Me.msRight.Size = New System.Drawing.Size(130, 26)
        Me.msRight.Text = "Right"
        Me.msRight.ToolTipText = "Right align text"
        '
        'msJustify
        '
        Me.msJustify.Image = CType(resources.GetObject("msJustify.Image"), System.Drawing.Image)
        Me.msJustify.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.msJustify.Name = "msJustify"
        Me.msJustify.ShowShortcutKeys = False
        Me.msJustify.Size = New System.Drawing.Size(130, 26)
        Me.msJustify.Text = "Justify"
        Me.msJustify.ToolTipText = "Full justify text"
        '
        'btFormat
        '
        Me.btFormat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.dmRotate, Me.mnAutoFit, Me.ToolStripSeparator14, Me.mnPerLabel, Me.mnMustExist, Me.mnMustPrint, Me.mnSkipBack, Me.ToolStripSeparator23, Me.mnOnlyFirst, Me.mnAfterFirst, Me.mnAfterLast})
        Me.btFormat.Enabled = False
        Me.btFormat.Image = CType(resources.GetObject("btFormat.Image"), System.Drawing.Image)
        Me.btFormat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFormat.Name = "btFormat"
        Me.btFormat.Size = New System.Drawing.Size(58, 44)
        Me.btFormat.Text = "Format"
        Me.btFormat.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btFormat.ToolTipText = "Frame Format"
        '
        'dmRotate
        '
        Me.dmRotate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mn0, Me.mn90, Me.mn180, Me.mn270, Me.txRotate})
        Me.dmRotate.Image = CType(resources.GetObject("dmRotate.Image"), System.Drawing.Image)
        Me.dmRotate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.dmRotate.Name = "dmRotate"
        Me.dmRotate.ShowShortcutKeys = False
        Me.dmRotate.Size = New System.Drawing.Size(154, 26)
        Me.dmRotate.Text = "Rotate"
        '
        'mn0
        '
        Me.mn0.Name = "mn0"
        Me.mn0.Size = New System.Drawing.Size(110, 22)
        Me.mn0.Text = "0"
        '
        'mn90
        '
        Me.mn90.Name = "mn90"
        Me.mn90.ShowShortcutKeys = False
        Me.mn90.Size = New System.Drawing.Size(110, 22)
        Me.mn90.Text = "90"
        '
        'mn180
        '
        Me.mn180.Name = "mn180"
        Me.mn180.ShowShortcutKeys = False
        Me.mn180.Size = New System.Drawing.Size(110, 22)
        Me.mn180.Text = "180"
        '
        'mn270
        '
        Me.mn270.Name = "mn270"
        Me.mn270.ShowShortcutKeys = False
        Me.mn270.Size = New System.Drawing.Size(110, 22)
        Me.mn270.Text = "270"
        '
        'txRotate
        '
        Me.txRotate.AcceptsTab = True
        Me.txRotate.AutoSize = False
        Me.txRotate.Name = "txRotate"
        Me.txRotate.Size = New System.Drawing.Size(50, 23)
        Me.txRotate.Text = "0"
        '
        'mnAutoFit
        '
        Me.mnAutoFit.CheckOnClick = True
        Me.mnAutoFit.Image = CType(resources.GetObject("mnAutoFit.Image"), System.Drawing.Image)
        Me.mnAutoFit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnAutoFit.Name = "mnAutoFit"
        Me.mnAutoFit.ShowShortcutKeys = False
        Me.mnAutoFit.Size = New System.Drawing.Size(154, 26)
        Me.mnAutoFit.Text = "Fit to frame"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(151, 6)
        '
        'mnPerLabel
        '
        Me.mnPerLabel.CheckOnClick = True
        Me.mnPerLabel.Image = My.Resources.Resources.perlabel
        Me.mnPerLabel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnPerLabel.Name = "mnPerLabel"
        Me.mnPerLabel.ShowShortcutKeys = False
        Me.mnPerLabel.Size = New System.Drawing.Size(154, 26)
        Me.mnPerLabel.Text = "Item per label"
        '
        'mnMustExist
        '
        Me.mnMustExist.CheckOnClick = True
        Me.mnMustExist.Image = My.Resources.Resources.mustexist
        Me.mnMustExist.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnMustExist.Name = "mnMustExist"
        Me.mnMustExist.ShowShortcutKeys = False
        Me.mnMustExist.Size = New System.Drawing.Size(154, 26)
        Me.mnMustExist.Text = "Item must exist"
        '
        'mnMustPrint
        '
        Me.mnMustPrint.CheckOnClick = True
        Me.mnMustPrint.Image = My.Resources.Resources.mustprint
        Me.mnMustPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnMustPrint.Name = "mnMustPrint"
        Me.mnMustPrint.ShowShortcutKeys = False
        Me.mnMustPrint.Size = New System.Drawing.Size(154, 26)
        Me.mnMustPrint.Text = "Field must print"
        '
        'mnSkipBack
        '
        Me.mnSkipBack.CheckOnClick = True
        Me.mnSkipBack.Image = CType(resources.GetObject("mnSkipBack.Image"), System.Drawing.Image)
        Me.mnSkipBack.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnSkipBack.Name = "mnSkipBack"
        Me.mnSkipBack.ShowShortcutKeys = False
        Me.mnSkipBack.Size = New System.Drawing.Size(154, 26)
        Me.mnSkipBack.Text = "Skip back page"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(151, 6)
        '
        'mnOnlyFirst
        '
        Me.mnOnlyFirst.CheckOnClick = True
        Me.mnOnlyFirst.Image = CType(resources.GetObject("mnOnlyFirst.Image"), System.Drawing.Image)
        Me.mnOnlyFirst.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnOnlyFirst.Name = "mnOnlyFirst"
        Me.mnOnlyFirst.ShowShortcutKeys = False
        Me.mnOnlyFirst.Size = New System.Drawing.Size(154, 26)
        Me.mnOnlyFirst.Text = "First page only"
        '
        'mnAfterFirst
        '
        Me.mnAfterFirst.CheckOnClick = True
        Me.mnAfterFirst.Image = CType(resources.GetObject("mnAfterFirst.Image"), System.Drawing.Image)
        Me.mnAfterFirst.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnAfterFirst.Name = "mnAfterFirst"
        Me.mnAfterFirst.ShowShortcutKeys = False
        Me.mnAfterFirst.Size = New System.Drawing.Size(154, 26)
        Me.mnAfterFirst.Text = "After first page"
        '
        'mnAfterLast
        '
        Me.mnAfterLast.CheckOnClick = True
        Me.mnAfterLast.Image = CType(resources.GetObject("mnAfterLast.Image"), System.Drawing.Image)
        Me.mnAfterLast.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnAfterLast.Name = "mnAfterLast"
        Me.mnAfterLast.ShowShortcutKeys = False
        Me.mnAfterLast.Size = New System.Drawing.Size(154, 26)
        Me.mnAfterLast.Text = "After last page"
        '
        'btBorder
        '
        Me.btBorder.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnBdrStyle, Me.mnBdrWidth, Me.mnBdrColor})
        Me.btBorder.Enabled = False
        Me.btBorder.Image = CType(resources.GetObject("btBorder.Image"), System.Drawing.Image)
        Me.btBorder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btBorder.Name = "btBorder"
        Me.btBorder.Size = New System.Drawing.Size(56, 44)
        Me.btBorder.Text = "Border"
        Me.btBorder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnBdrStyle
        '
        Me.mnBdrStyle.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnBdrNone, Me.mnBdrAll, Me.mnBdrLeft, Me.msBdrRight, Me.msBdrTop, Me.msBdrBottom})
        Me.mnBdrStyle.Image = CType(resources.GetObject("mnBdrStyle.Image"), System.Drawing.Image)
        Me.mnBdrStyle.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnBdrStyle.Name = "mnBdrStyle"
        Me.mnBdrStyle.Size = New System.Drawing.Size(115, 26)
        Me.mnBdrStyle.Text = "Border"
        '
        'mnBdrNone
        '
        Me.mnBdrNone.Checked = True
        Me.mnBdrNone.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnBdrNone.Image = CType(resources.GetObject("mnBdrNone.Image"), System.Drawing.Image)
        Me.mnBdrNone.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnBdrNone.Name = "mnBdrNone"
        Me.mnBdrNone.Size = New System.Drawing.Size(119, 26)
        Me.mnBdrNone.Text = "None"
        '
        'mnBdrAll
        '
        Me.mnBdrAll.Image = CType(resources.GetObject("mnBdrAll.Image"), System.Drawing.Image)
        Me.mnBdrAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnBdrAll.Name = "mnBdrAll"
        Me.mnBdrAll.Size = New System.Drawing.Size(119, 26)
        Me.mnBdrAll.Text = "All"
        '
        'mnBdrLeft
        '
        Me.mnBdrLeft.Image = CType(resources.GetObject("mnBdrLeft.Image"), System.Drawing.Image)
        Me.mnBdrLeft.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnBdrLeft.Name = "mnBdrLeft"
        Me.mnBdrLeft.Size = New System.Drawing.Size(119, 26)
        Me.mnBdrLeft.Text = "Left"
        '
        'msBdrRight
        '
        Me.msBdrRight.Image = CType(resources.GetObject("msBdrRight.Image"), System.Drawing.Image)
        Me.msBdrRight.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.msBdrRight.Name = "msBdrRight"
        Me.msBdrRight.Size = New System.Drawing.Size(119, 26)
        Me.msBdrRight.Text = "Right"
        '
        'msBdrTop
        '
        Me.msBdrTop.Image = CType(resources.GetObject("msBdrTop.Image"), System.Drawing.Image)
        Me.msBdrTop.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.msBdrTop.Name = "msBdrTop"
        Me.msBdrTop.Size = New System.Drawing.Size(119, 26)
        Me.msBdrTop.Text = "Top"
        '
        'msBdrBottom
        '
        Me.msBdrBottom.Image = CType(resources.GetObject("msBdrBottom.Image"), System.Drawing.Image)
        Me.msBdrBottom.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.msBdrBottom.Name = "msBdrBottom"
        Me.msBdrBottom.Size = New System.Drawing.Size(119, 26)
        Me.msBdrBottom.Text = "Bottom"
        '
        'mnBdrWidth
        '
        Me.mnBdrWidth.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msBdr1px, Me.msBdrHalf, Me.msBdr1mm, Me.msBdr2mm, Me.msBdr3mm, Me.msBdr4mm, Me.msBdr5mm})
        Me.mnBdrWidth.Image = CType(resources.GetObject("mnBdrWidth.Image"), System.Drawing.Image)
        Me.mnBdrWidth.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnBdrWidth.Name = "mnBdrWidth"
        Me.mnBdrWidth.Size = New System.Drawing.Size(115, 26)
        Me.mnBdrWidth.Text = "Width"
        '
        'msBdr1px
        '
        Me.msBdr1px.Checked = True
        Me.msBdr1px.CheckState = System.Windows.Forms.CheckState.Checked
        Me.msBdr1px.Image = CType(resources.GetObject("msBdr1px.Image"), System.Drawing.Image)
        Me.msBdr1px.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.msBdr1px.Name = "msBdr1px"
        Me.msBdr1px.Size = New System.Drawing.Size(117, 22)
        Me.msBdr1px.Text = "Hairline"
        '
        'msBdrHalf
        '
        Me.msBdrHalf.Image = CType(resources.GetObject("msBdrHalf.Image"), System.Drawing.Image)
        Me.msBdrHalf.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.msBdrHalf.Name = "msBdrHalf"
        Me.msBdrHalf.Size = New System.Drawing.Size(117, 22)
        Me.msBdrHalf.Text = ".5mm"
        '
        'msBdr1mm
        '
        Me.msBdr1mm.Image = CType(resources.GetObject("msBdr1mm.Image"), System.Drawing.Image)
        Me.msBdr1mm.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.msBdr1mm.Name = "msBdr1mm"
        Me.msBdr1mm.Size = New System.Drawing.Size(117, 22)
        Me.msBdr1mm.Text = "1mm"
        '
        'msBdr2mm
        '
        Me.msBdr2mm.Image = CType(resources.GetObject("msBdr2mm.Image"), System.Drawing.Image)
        Me.msBdr2mm.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.msBdr2mm.Name = "msBdr2mm"
        Me.msBdr2mm.Size = New System.Drawing.Size(117, 22)
        Me.msBdr2mm.Text = "2mm"
        '
        'msBdr3mm
        '
        Me.msBdr3mm.Image = CType(resources.GetObject("msBdr3mm.Image"), System.Drawing.Image)
        Me.msBdr3mm.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.msBdr3mm.Name = "msBdr3mm"
        Me.msBdr3mm.Size = New System.Drawing.Size(117, 22)
        Me.msBdr3mm.Text = "3mm"
        '
        'msBdr4mm
        '
        Me.msBdr4mm.Image = CType(resources.GetObject("msBdr4mm.Image"), System.Drawing.Image)
        Me.msBdr4mm.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.msBdr4mm.Name = "msBdr4mm"
        Me.msBdr4mm.Size = New System.Drawing.Size(117, 22)
        Me.msBdr4mm.Text = "4mm"
        '
        'msBdr5mm
        '
        Me.msBdr5mm.Image = CType(resources.GetObject("msBdr5mm.Image"), System.Drawing.Image)
        Me.msBdr5mm.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.msBdr5mm.Name = "msBdr5mm"
        Me.msBdr5mm.Size = New System.Drawing.Size(117, 22)
        Me.msBdr5mm.Text = "5mm"
        '
        'mnBdrColor
        '
        Me.mnBdrColor.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnColour})
        Me.mnBdrColor.Image = CType(resources.GetObject("mnBdrColor.Image"), System.Drawing.Image)
        Me.mnBdrColor.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnBdrColor.Name = "mnBdrColor"
        Me.mnBdrColor.Size = New System.Drawing.Size(115, 26)
        Me.mnBdrColor.Text = "Colour"
        '
        'mnColour
        '
        Me.mnColour.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mnColour.Colour = System.Drawing.Color.Empty
        Me.mnColour.Name = "mnColour"
        Me.mnColour.Size = New System.Drawing.Size(166, 111)
        '
        'btBarcode
        '
        Me.btBarcode.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnBarcodeNone, Me.ToolStripSeparator21, Me.mnCode39, Me.mnCode128, Me.mnCodeQR, Me.ToolStripSeparator16, Me.mnNarrow, Me.mnWide, Me.ToolStripSeparator20, Me.mnShowText})
        Me.btBarcode.Enabled = False
        Me.btBarcode.Image = CType(resources.GetObject("btBarcode.Image"), System.Drawing.Image)
        Me.btBarcode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btBarcode.Name = "btBarcode"
        Me.btBarcode.Size = New System.Drawing.Size(64, 44)
        Me.btBarcode.Text = "Barcode"
        Me.btBarcode.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnBarcodeNone
        '
        Me.mnBarcodeNone.Image = CType(resources.GetObject("mnBarcodeNone.Image"), System.Drawing.Image)
        Me.mnBarcodeNone.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnBarcodeNone.Name = "mnBarcodeNone"
        Me.mnBarcodeNone.ShowShortcutKeys = False
        Me.mnBarcodeNone.Size = New System.Drawing.Size(136, 26)
        Me.mnBarcodeNone.Text = "None"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(133, 6)
        '
        'mnCode39
        '
        Me.mnCode39.Image = My.Resources.Resources.barcode_39
        Me.mnCode39.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnCode39.Name = "mnCode39"
        Me.mnCode39.ShowShortcutKeys = False
        Me.mnCode39.Size = New System.Drawing.Size(136, 26)
        Me.mnCode39.Text = "Code 39"
        '
        'mnCode128
        '
        Me.mnCode128.Image = My.Resources.Resources.barcode_128
        Me.mnCode128.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnCode128.Name = "mnCode128"
        Me.mnCode128.ShowShortcutKeys = False
        Me.mnCode128.Size = New System.Drawing.Size(136, 26)
        Me.mnCode128.Text = "Code 128"
        '
        'mnCodeQR
        '
        Me.mnCodeQR.Image = My.Resources.Resources.barcode_QR
        Me.mnCodeQR.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnCodeQR.Name = "mnCodeQR"
        Me.mnCodeQR.ShowShortcutKeys = False
        Me.mnCodeQR.Size = New System.Drawing.Size(136, 26)
        Me.mnCodeQR.Text = "QR Code"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(133, 6)
        '
        'mnNarrow
        '
        Me.mnNarrow.Image = My.Resources.Resources.barcode_n
        Me.mnNarrow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnNarrow.Name = "mnNarrow"
        Me.mnNarrow.ShowShortcutKeys = False
        Me.mnNarrow.Size = New System.Drawing.Size(136, 26)
        Me.mnNarrow.Text = "Narrow font"
        '
        'mnWide
        '
        Me.mnWide.Image = My.Resources.Resources.barcode_w
        Me.mnWide.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnWide.Name = "mnWide"
        Me.mnWide.ShowShortcutKeys = False
        Me.mnWide.Size = New System.Drawing.Size(136, 26)
        Me.mnWide.Text = "Wide font"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(133, 6)
        '
        'mnShowText
        '
        Me.mnShowText.Checked = True
        Me.mnShowText.CheckOnClick = True
        Me.mnShowText.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnShowText.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnShowText.Name = "mnShowText"
        Me.mnShowText.ShowShortcutKeys = False
        Me.mnShowText.Size = New System.Drawing.Size(136, 26)
        Me.mnShowText.Text = "Show Text"
        '
        'btToFront
        '
        Me.btToFront.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btToFront.Enabled = False
        Me.btToFront.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btToFront.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btToFront.Name = "btToFront"
        Me.btToFront.Size = New System.Drawing.Size(23, 4)
        Me.btToFront.Text = "Front"
        Me.btToFront.ToolTipText = "Bring frame to front"
        '
        'btToBack
        '
        Me.btToBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btToBack.Enabled = False
        Me.btToBack.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btToBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btToBack.Name = "btToBack"
        Me.btToBack.Size = New System.Drawing.Size(23, 4)
        Me.btToBack.Text = "Back"
        Me.btToBack.ToolTipText = "Send frame to back"
        '
        'scLayout
        '
        Me.scLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scLayout.Enabled = False
        Me.scLayout.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.scLayout.IsSplitterFixed = True
        Me.scLayout.Location = New System.Drawing.Point(0, 47)
        Me.scLayout.Name = "scLayout"
        '
        'scLayout.Panel1
        '
        Me.scLayout.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.scLayout.Panel1.Controls.Add(Me.chShowMain)
        Me.scLayout.Panel1.Controls.Add(Me.chShowAfterLast)
        Me.scLayout.Panel1.Controls.Add(Me.chShowOnlyFirst)
        Me.scLayout.Panel1.Controls.Add(Me.chShowAfterFirst)
        Me.scLayout.Panel1.Controls.Add(Me.Label1)
        Me.scLayout.Panel1.Controls.Add(Me.lbSize)
        Me.scLayout.Panel1.Controls.Add(Me.Label19)
        Me.scLayout.Panel1.Controls.Add(Me.Label20)
        Me.scLayout.Panel1.Controls.Add(Me.Label21)
        Me.scLayout.Panel1.Controls.Add(Me.txGapDown)
        Me.scLayout.Panel1.Controls.Add(Me.Label22)
        Me.scLayout.Panel1.Controls.Add(Me.txGapAcross)
        Me.scLayout.Panel1.Controls.Add(Me.Label17)
        Me.scLayout.Panel1.Controls.Add(Me.txCountDown)
        Me.scLayout.Panel1.Controls.Add(Me.Label18)
        Me.scLayout.Panel1.Controls.Add(Me.txCountAcross)
        Me.scLayout.Panel1.Controls.Add(Me.Label11)
        Me.scLayout.Panel1.Controls.Add(Me.Label12)
        Me.scLayout.Panel1.Controls.Add(Me.Label13)
        Me.scLayout.Panel1.Controls.Add(Me.txMarginTop)
        Me.scLayout.Panel1.Controls.Add(Me.Label14)
        Me.scLayout.Panel1.Controls.Add(Me.txMarginLeft)
        Me.scLayout.Panel1.Controls.Add(Me.Label7)
        Me.scLayout.Panel1.Controls.Add(Me.Label8)
        Me.scLayout.Panel1.Controls.Add(Me.Label9)
        Me.scLayout.Panel1.Controls.Add(Me.txLabelHeight)
        Me.scLayout.Panel1.Controls.Add(Me.Label10)
        Me.scLayout.Panel1.Controls.Add(Me.txLabelWidth)
        Me.scLayout.Panel1.Controls.Add(Me.Label2)
        Me.scLayout.Panel1.Controls.Add(Me.cbPageSize)
        Me.scLayout.Panel1.Padding = New System.Windows.Forms.Padding(3)
        '
        'scLayout.Panel2
        '
        Me.scLayout.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.scLayout.Panel2.Controls.Add(Me.tHint)
        Me.scLayout.Panel2.Controls.Add(Me.wbEdit)
        Me.scLayout.Panel2.Controls.Add(Me.tsView)
        Me.scLayout.Panel2.Margin = New System.Windows.Forms.Padding(3)
        Me.scLayout.Panel2.Padding = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.scLayout.Size = New System.Drawing.Size(800, 553)
        Me.scLayout.SplitterDistance = 180
        Me.scLayout.TabIndex = 0
        Me.scLayout.TabStop = False
        '
        'chShowMain
        '
        Me.chShowMain.AutoSize = True
        Me.chShowMain.Checked = True
        Me.chShowMain.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chShowMain.Image = CType(resources.GetObject("chShowMain.Image"), System.Drawing.Image)
        Me.chShowMain.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chShowMain.Location = New System.Drawing.Point(6, 265)
        Me.chShowMain.Margin = New System.Windows.Forms.Padding(0)
        Me.chShowMain.Name = "chShowMain"
        Me.chShowMain.Padding = New System.Windows.Forms.Padding(4)
        Me.chShowMain.Size = New System.Drawing.Size(108, 27)
        Me.chShowMain.TabIndex = 43
        Me.chShowMain.Text = "Main layout"
        Me.chShowMain.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chShowMain.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chShowMain.UseVisualStyleBackColor = True
        '
        'chShowAfterLast
        '
        Me.chShowAfterLast.AutoSize = True
        Me.chShowAfterLast.Checked = True
        Me.chShowAfterLast.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chShowAfterLast.Image = My.Resources.Resources.last
        Me.chShowAfterLast.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chShowAfterLast.Location = New System.Drawing.Point(6, 340)
        Me.chShowAfterLast.Margin = New System.Windows.Forms.Padding(0)
        Me.chShowAfterLast.Name = "chShowAfterLast"
        Me.chShowAfterLast.Padding = New System.Windows.Forms.Padding(4)
        Me.chShowAfterLast.Size = New System.Drawing.Size(99, 28)
        Me.chShowAfterLast.TabIndex = 46
        Me.chShowAfterLast.Text = "After last"
        Me.chShowAfterLast.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chShowAfterLast.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chShowAfterLast.UseVisualStyleBackColor = True
        '
        'chShowOnlyFirst
        '
        Me.chShowOnlyFirst.AutoSize = True
        Me.chShowOnlyFirst.Checked = True
        Me.chShowOnlyFirst.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chShowOnlyFirst.Image = My.Resources.Resources.first
        Me.chShowOnlyFirst.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chShowOnlyFirst.Location = New System.Drawing.Point(6, 290)
        Me.chShowOnlyFirst.Margin = New System.Windows.Forms.Padding(0)
        Me.chShowOnlyFirst.Name = "chShowOnlyFirst"
        Me.chShowOnlyFirst.Padding = New System.Windows.Forms.Padding(4)
        Me.chShowOnlyFirst.Size = New System.Drawing.Size(94, 27)
        Me.chShowOnlyFirst.TabIndex = 45
        Me.chShowOnlyFirst.Text = "Only first"
        Me.chShowOnlyFirst.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chShowOnlyFirst.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chShowOnlyFirst.UseVisualStyleBackColor = True
        '
        'chShowAfterFirst
        '
        Me.chShowAfterFirst.AutoSize = True
        Me.chShowAfterFirst.Checked = True
        Me.chShowAfterFirst.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chShowAfterFirst.Image = My.Resources.Resources.after
        Me.chShowAfterFirst.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chShowAfterFirst.Location = New System.Drawing.Point(6, 315)
        Me.chShowAfterFirst.Margin = New System.Windows.Forms.Padding(0)
        Me.chShowAfterFirst.Name = "chShowAfterFirst"
        Me.chShowAfterFirst.Padding = New System.Windows.Forms.Padding(4)
        Me.chShowAfterFirst.Size = New System.Drawing.Size(96, 27)
        Me.chShowAfterFirst.TabIndex = 44
        Me.chShowAfterFirst.Text = "After first"
        Me.chShowAfterFirst.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chShowAfterFirst.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chShowAfterFirst.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 249)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 15)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "Show layers"
        '
        'lbSize
        '
        Me.lbSize.AutoSize = True
        Me.lbSize.Location = New System.Drawing.Point(6, 51)
        Me.lbSize.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lbSize.Name = "lbSize"
        Me.lbSize.Size = New System.Drawing.Size(34, 15)
        Me.lbSize.TabIndex = 39
        Me.lbSize.Text = "size...."
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(154, 219)
        Me.Label19.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(25, 15)
        Me.Label19.TabIndex = 36
        Me.Label19.Text = "mm"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(67, 219)
        Me.Label20.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(25, 15)
        Me.Label20.TabIndex = 35
        Me.Label20.Text = "mm"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(93, 201)
        Me.Label21.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(56, 15)
        Me.Label21.TabIndex = 34
        Me.Label21.Text = "Gap down"
        '
        'txGapDown
        '
        Me.txGapDown.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txGapDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txGapDown.Location = New System.Drawing.Point(96, 217)
        Me.txGapDown.Name = "txGapDown"
        Me.txGapDown.Size = New System.Drawing.Size(55, 22)
        Me.txGapDown.TabIndex = 8
        Me.ToolTip.SetToolTip(Me.txGapDown, "Gap between labels")
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 201)
        Me.Label22.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(61, 15)
        Me.Label22.TabIndex = 32
        Me.Label22.Text = "Gap across"
        '
        'txGapAcross
        '
        Me.txGapAcross.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txGapAcross.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txGapAcross.Location = New System.Drawing.Point(9, 217)
        Me.txGapAcross.Name = "txGapAcross"
        Me.txGapAcross.Size = New System.Drawing.Size(55, 22)
        Me.txGapAcross.TabIndex = 7
        Me.ToolTip.SetToolTip(Me.txGapAcross, "Gap between labels")
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(93, 157)
        Me.Label17.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(67, 15)
        Me.Label17.TabIndex = 28
        Me.Label17.Text = "Labels down"
        '
        'txCountDown
        '
        Me.txCountDown.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txCountDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txCountDown.Location = New System.Drawing.Point(96, 173)
        Me.txCountDown.Name = "txCountDown"
        Me.txCountDown.Size = New System.Drawing.Size(55, 22)
        Me.txCountDown.TabIndex = 6
        Me.ToolTip.SetToolTip(Me.txCountDown, "Labels down the page")
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 157)
        Me.Label18.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(72, 15)
        Me.Label18.TabIndex = 26
        Me.Label18.Text = "Labels across"
        '
        'txCountAcross
        '
        Me.txCountAcross.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txCountAcross.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txCountAcross.Location = New System.Drawing.Point(9, 173)
        Me.txCountAcross.Name = "txCountAcross"
        Me.txCountAcross.Size = New System.Drawing.Size(55, 22)
        Me.txCountAcross.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.txCountAcross, "Labels across the page")
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(154, 87)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(25, 15)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "mm"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(67, 87)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(25, 15)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "mm"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(93, 69)
        Me.Label13.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(61, 15)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "Top margin"
        '
        'txMarginTop
        '
        Me.txMarginTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txMarginTop.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txMarginTop.Location = New System.Drawing.Point(96, 85)
        Me.txMarginTop.Name = "txMarginTop"
        Me.txMarginTop.Size = New System.Drawing.Size(55, 22)
        Me.txMarginTop.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.txMarginTop, "Margin to first label")
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 69)
        Me.Label14.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(62, 15)
        Me.Label14.TabIndex = 20
        Me.Label14.Text = "Left margin"
        '
        'txMarginLeft
        '
        Me.txMarginLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txMarginLeft.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txMarginLeft.Location = New System.Drawing.Point(9, 85)
        Me.txMarginLeft.Name = "txMarginLeft"
        Me.txMarginLeft.Size = New System.Drawing.Size(55, 22)
        Me.txMarginLeft.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.txMarginLeft, "Margin to first label")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(154, 131)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(25, 15)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "mm"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(67, 131)
        Me.Label8.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(25, 15)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "mm"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(93, 113)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 15)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Label height"
        '
        'txLabelHeight
        '
        Me.txLabelHeight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txLabelHeight.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txLabelHeight.Location = New System.Drawing.Point(96, 129)
        Me.txLabelHeight.Name = "txLabelHeight"
        Me.txLabelHeight.Size = New System.Drawing.Size(55, 22)
        Me.txLabelHeight.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.txLabelHeight, "Height of label")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 113)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(63, 15)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "Label width"
        '
        'txLabelWidth
        '
        Me.txLabelWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txLabelWidth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txLabelWidth.Location = New System.Drawing.Point(9, 129)
        Me.txLabelWidth.Name = "txLabelWidth"
        Me.txLabelWidth.Size = New System.Drawing.Size(55, 22)
        Me.txLabelWidth.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.txLabelWidth, "Width of label")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 8)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 15)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Page layout"
        '
        'cbPageSize
        '
        Me.cbPageSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPageSize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbPageSize.FormattingEnabled = True
        Me.cbPageSize.Items.AddRange(New Object() {"A4 Landscape", "A4 Portrait", "Custom", "Legal Landscape", "Legal Portrait", "Letter Landscape", "Letter Portrait"})
        Me.cbPageSize.Location = New System.Drawing.Point(9, 24)
        Me.cbPageSize.Name = "cbPageSize"
        Me.cbPageSize.Size = New System.Drawing.Size(165, 23)
        Me.cbPageSize.Sorted = True
        Me.cbPageSize.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.cbPageSize, "Page size")
        '
        'tHint
        '
        Me.tHint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tHint.Location = New System.Drawing.Point(1, 33)
        Me.tHint.Margin = New System.Windows.Forms.Padding(4)
        Me.tHint.Name = "tHint"
        Me.tHint.Size = New System.Drawing.Size(615, 520)
        Me.tHint.TabIndex = 1
        '
        'wbEdit
        '
        Me.wbEdit.AllowNavigation = False
        Me.wbEdit.AllowWebBrowserDrop = False
        Me.wbEdit.ContextMenuStrip = Me.mContext
        Me.wbEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbEdit.IsWebBrowserContextMenuEnabled = False
        Me.wbEdit.Location = New System.Drawing.Point(1, 33)
        Me.wbEdit.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbEdit.Name = "wbEdit"
        Me.wbEdit.ScriptErrorsSuppressed = True
        Me.wbEdit.Size = New System.Drawing.Size(615, 520)
        Me.wbEdit.TabIndex = 0
        Me.wbEdit.TabStop = False
        Me.wbEdit.WebBrowserShortcutsEnabled = False
        '
        'mContext
        '
        Me.mContext.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mContext.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmFrame, Me.cmField, Me.cmFormat, Me.cmSep1, Me.cmCut, Me.cmCopy, Me.cmPaste, Me.cmDelete, Me.cmClear, Me.ToolStripSeparator3, Me.cmToFront, Me.cmToBack, Me.ToolStripSeparator11, Me.cmRedo, Me.cmUndo, Me.ToolStripSeparator8, Me.cmEditReplace, Me.cmEditCN22, Me.cmEditHTML})
        Me.mContext.Name = "mContext"
        Me.mContext.Size = New System.Drawing.Size(178, 418)
        '
        'cmFrame
        '
        Me.cmFrame.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmText, Me.cmImage, Me.cmCarrierLabel, Me.ToolStripSeparator19, Me.cmReplace, Me.cmCN22, Me.cmPageFrame, Me.ToolStripSeparator18, Me.ToolStripMenuItem1, Me.ToolStripMenuItem2})
        Me.cmFrame.Image = CType(resources.GetObject("cmFrame.Image"), System.Drawing.Image)
        Me.cmFrame.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmFrame.Name = "cmFrame"
        Me.cmFrame.Size = New System.Drawing.Size(177, 26)
        Me.cmFrame.Text = "Frame"
        '
        'cmText
        '
        Me.cmText.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmText.Image = CType(resources.GetObject("cmText.Image"), System.Drawing.Image)
        Me.cmText.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmText.Name = "cmText"
        Me.cmText.Size = New System.Drawing.Size(184, 26)
        Me.cmText.Text = "Text"
        '
        'cmImage
        '
        Me.cmImage.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmImage.Image = CType(resources.GetObject("cmImage.Image"), System.Drawing.Image)
        Me.cmImage.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmImage.Name = "cmImage"
        Me.cmImage.Size = New System.Drawing.Size(184, 26)
        Me.cmImage.Text = "Image"
        '
        'cmCarrierLabel
        '
        Me.cmCarrierLabel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmLabelHorz, Me.cmLabelVert})
        Me.cmCarrierLabel.Image = My.Resources.Resources.label_active
        Me.cmCarrierLabel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmCarrierLabel.Name = "cmCarrierLabel"
        Me.cmCarrierLabel.Size = New System.Drawing.Size(184, 26)
        Me.cmCarrierLabel.Text = "Carrier Label"
        Me.cmCarrierLabel.ToolTipText = "Insert carrier label frame"
        '
        'cmLabelHorz
        '
        Me.cmLabelHorz.Image = CType(resources.GetObject("cmLabelHorz.Image"), System.Drawing.Image)
        Me.cmLabelHorz.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmLabelHorz.Name = "cmLabelHorz"
        Me.cmLabelHorz.Size = New System.Drawing.Size(184, 26)
        Me.cmLabelHorz.Text = "Horizontal"
        Me.cmLabelHorz.ToolTipText = "Horizontal label frame"
        '
        'cmLabelVert
        '
        Me.cmLabelVert.Image = CType(resources.GetObject("cmLabelVert.Image"), System.Drawing.Image)
        Me.cmLabelVert.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmLabelVert.Name = "cmLabelVert"
        Me.cmLabelVert.Size = New System.Drawing.Size(184, 26)
        Me.cmLabelVert.Text = "Vertical"
        Me.cmLabelVert.ToolTipText = "Vertical label frame"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(181, 6)
        '
        'cmReplace
        '
        Me.cmReplace.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmReplace.Image = CType(resources.GetObject("cmReplace.Image"), System.Drawing.Image)
        Me.cmReplace.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmReplace.Name = "cmReplace"
        Me.cmReplace.Size = New System.Drawing.Size(184, 26)
        Me.cmReplace.Text = "Replaceable"
        '
        'cmCN22
        '
        Me.cmCN22.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmCN22.Image = CType(resources.GetObject("cmCN22.Image"), System.Drawing.Image)
        Me.cmCN22.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmCN22.Name = "cmCN22"
        Me.cmCN22.Size = New System.Drawing.Size(184, 26)
        Me.cmCN22.Text = "CN22 Form"
        '
        'cmPageFrame
        '
        Me.cmPageFrame.Image = CType(resources.GetObject("cmPageFrame.Image"), System.Drawing.Image)
        Me.cmPageFrame.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmPageFrame.Name = "cmPageFrame"
        Me.cmPageFrame.Size = New System.Drawing.Size(184, 26)
        Me.cmPageFrame.Text = "Page Frame"
        Me.cmPageFrame.ToolTipText = "Frame that is only repeated on each page"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(181, 6)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmInv, Me.cmInvVAT, Me.cmInvImage, Me.cmInvImageVAT})
        Me.ToolStripMenuItem1.Image = CType(resources.GetObject("ToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(184, 26)
        Me.ToolStripMenuItem1.Text = "Invoices"
        '
        'cmInv
        '
        Me.cmInv.Image = CType(resources.GetObject("cmInv.Image"), System.Drawing.Image)
        Me.cmInv.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmInv.Name = "cmInv"
        Me.cmInv.Size = New System.Drawing.Size(190, 26)
        Me.cmInv.Text = "Invoice"
        '
        'cmInvVAT
        '
        Me.cmInvVAT.Image = CType(resources.GetObject("cmInvVAT.Image"), System.Drawing.Image)
        Me.cmInvVAT.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmInvVAT.Name = "cmInvVAT"
        Me.cmInvVAT.Size = New System.Drawing.Size(190, 26)
        Me.cmInvVAT.Text = "Invoice+VAT"
        '
        'cmInvImage
        '
        Me.cmInvImage.Image = CType(resources.GetObject("cmInvImage.Image"), System.Drawing.Image)
        Me.cmInvImage.Name = "cmInvImage"
        Me.cmInvImage.Size = New System.Drawing.Size(190, 26)
        Me.cmInvImage.Text = "Invoice+Images"
        '
        'cmInvImageVAT
        '
        Me.cmInvImageVAT.Image = CType(resources.GetObject("cmInvImageVAT.Image"), System.Drawing.Image)
        Me.cmInvImageVAT.Name = "cmInvImageVAT"
        Me.cmInvImageVAT.Size = New System.Drawing.Size(190, 26)
        Me.cmInvImageVAT.Text = "Invoice+Images+VAT"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmDel, Me.cmDelImages})
        Me.ToolStripMenuItem2.Image = My.Resources.Resources.del_note
        Me.ToolStripMenuItem2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(184, 26)
        Me.ToolStripMenuItem2.Text = "Delivery Notes"
        '
        'cmDel
        '
        Me.cmDel.Image = CType(resources.GetObject("cmDel.Image"), System.Drawing.Image)
        Me.cmDel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmDel.Name = "cmDel"
        Me.cmDel.Size = New System.Drawing.Size(167, 26)
        Me.cmDel.Text = "Delivery"
        '
        'cmDelImages
        '
        Me.cmDelImages.Image = CType(resources.GetObject("cmDelImages.Image"), System.Drawing.Image)
        Me.cmDelImages.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmDelImages.Name = "cmDelImages"
        Me.cmDelImages.Size = New System.Drawing.Size(167, 26)
        Me.cmDelImages.Text = "Delivery+Images"
        '
        'cmField
        '
        Me.cmField.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmDelivery, Me.cmCustomer, Me.cmRecord, Me.cmInvoice, Me.cmLists, Me.cmItems, Me.cmCarrier, Me.cmSender, Me.cmOther})
        Me.cmField.Image = CType(resources.GetObject("cmField.Image"), System.Drawing.Image)
        Me.cmField.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmField.Name = "cmField"
        Me.cmField.Size = New System.Drawing.Size(177, 26)
        Me.cmField.Text = "Field"
        '
        'cmDelivery
        '
        Me.cmDelivery.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmDelivery.Name = "cmDelivery"
        Me.cmDelivery.Size = New System.Drawing.Size(126, 22)
        Me.cmDelivery.Text = "Delivery"
        '
        'cmCustomer
        '
        Me.cmCustomer.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmCustomer.Name = "cmCustomer"
        Me.cmCustomer.Size = New System.Drawing.Size(126, 22)
        Me.cmCustomer.Text = "Customer"
        '
        'cmRecord
        '
        Me.cmRecord.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmRecord.Name = "cmRecord"
        Me.cmRecord.Size = New System.Drawing.Size(126, 22)
        Me.cmRecord.Text = "Record"
        '
        'cmInvoice
        '
        Me.cmInvoice.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmInvoice.Name = "cmInvoice"
        Me.cmInvoice.Size = New System.Drawing.Size(126, 22)
        Me.cmInvoice.Text = "Invoice"
        '
        'cmLists
        '
        Me.cmLists.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmLists.Name = "cmLists"
        Me.cmLists.Size = New System.Drawing.Size(126, 22)
        Me.cmLists.Text = "Lists"
        '
        'cmItems
        '
        Me.cmItems.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmItems.Name = "cmItems"
        Me.cmItems.Size = New System.Drawing.Size(126, 22)
        Me.cmItems.Text = "Items"
        '
        'cmCarrier
        '
        Me.cmCarrier.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmCarrier.Name = "cmCarrier"
        Me.cmCarrier.Size = New System.Drawing.Size(126, 22)
        Me.cmCarrier.Text = "Carrier"
        '
        'cmSender
        '
        Me.cmSender.Name = "cmSender"
        Me.cmSender.Size = New System.Drawing.Size(126, 22)
        Me.cmSender.Text = "Sender"
        '
        'cmOther
        '
        Me.cmOther.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmOther.Name = "cmOther"
        Me.cmOther.Size = New System.Drawing.Size(126, 22)
        Me.cmOther.Text = "Other"
        '
        'cmFormat
        '
        Me.cmFormat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmRotate, Me.cmAutoFit, Me.ToolStripSeparator15, Me.cmPerLabel, Me.cmMustExist, Me.cmMustPrint, Me.cmSkipBack, Me.ToolStripSeparator24, Me.cmOnlyFirst, Me.cmAfterFirst, Me.cmAfterLast})
        Me.cmFormat.Image = CType(resources.GetObject("cmFormat.Image"), System.Drawing.Image)
        Me.cmFormat.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmFormat.Name = "cmFormat"
        Me.cmFormat.Size = New System.Drawing.Size(177, 26)
        Me.cmFormat.Text = "Format"
        '
        'cmRotate
        '
        Me.cmRotate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txRotateCM})
        Me.cmRotate.Image = CType(resources.GetObject("cmRotate.Image"), System.Drawing.Image)
        Me.cmRotate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmRotate.Name = "cmRotate"
        Me.cmRotate.ShowShortcutKeys = False
        Me.cmRotate.Size = New System.Drawing.Size(159, 26)
        Me.cmRotate.Text = "Rotate"
        '
        'txRotateCM
        '
        Me.txRotateCM.AcceptsTab = True
        Me.txRotateCM.AutoSize = False
        Me.txRotateCM.Name = "txRotateCM"
        Me.txRotateCM.Size = New System.Drawing.Size(50, 23)
        Me.txRotateCM.Text = "0"
        '
        'cmAutoFit
        '
        Me.cmAutoFit.CheckOnClick = True
        Me.cmAutoFit.Image = CType(resources.GetObject("cmAutoFit.Image"), System.Drawing.Image)
        Me.cmAutoFit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmAutoFit.Name = "cmAutoFit"
        Me.cmAutoFit.ShowShortcutKeys = False
        Me.cmAutoFit.Size = New System.Drawing.Size(159, 26)
        Me.cmAutoFit.Text = "Fit to frame"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(156, 6)
        '
        'cmPerLabel
        '
        Me.cmPerLabel.CheckOnClick = True
        Me.cmPerLabel.Image = My.Resources.Resources.perlabel
        Me.cmPerLabel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmPerLabel.Name = "cmPerLabel"
        Me.cmPerLabel.ShowShortcutKeys = False
        Me.cmPerLabel.Size = New System.Drawing.Size(159, 26)
        Me.cmPerLabel.Text = "Item per label"
        '
        'cmMustExist
        '
        Me.cmMustExist.CheckOnClick = True
        Me.cmMustExist.Image = My.Resources.Resources.mustexist
        Me.cmMustExist.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmMustExist.Name = "cmMustExist"
        Me.cmMustExist.Size = New System.Drawing.Size(159, 26)
        Me.cmMustExist.Text = "Item must exist"
        '
        'cmMustPrint
        '
        Me.cmMustPrint.CheckOnClick = True
        Me.cmMustPrint.Image = My.Resources.Resources.mustprint
        Me.cmMustPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmMustPrint.Name = "cmMustPrint"
        Me.cmMustPrint.ShowShortcutKeys = False
        Me.cmMustPrint.Size = New System.Drawing.Size(159, 26)
        Me.cmMustPrint.Text = "Field must print"
        '
        'cmSkipBack
        '
        Me.cmSkipBack.CheckOnClick = True
        Me.cmSkipBack.Image = CType(resources.GetObject("cmSkipBack.Image"), System.Drawing.Image)
        Me.cmSkipBack.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmSkipBack.Name = "cmSkipBack"
        Me.cmSkipBack.ShowShortcutKeys = False
        Me.cmSkipBack.Size = New System.Drawing.Size(159, 26)
        Me.cmSkipBack.Text = "First page front"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(156, 6)
        '
        'cmOnlyFirst
        '
        Me.cmOnlyFirst.CheckOnClick = True
        Me.cmOnlyFirst.Image = My.Resources.Resources.first
        Me.cmOnlyFirst.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmOnlyFirst.Name = "cmOnlyFirst"
        Me.cmOnlyFirst.Size = New System.Drawing.Size(159, 26)
        Me.cmOnlyFirst.Text = "First page only"
        '
        'cmAfterFirst
        '
        Me.cmAfterFirst.CheckOnClick = True
        Me.cmAfterFirst.Image = CType(resources.GetObject("cmAfterFirst.Image"), System.Drawing.Image)
        Me.cmAfterFirst.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmAfterFirst.Name = "cmAfterFirst"
        Me.cmAfterFirst.Size = New System.Drawing.Size(159, 26)
        Me.cmAfterFirst.Text = "After first page"
        '
        'cmAfterLast
        '
        Me.cmAfterLast.CheckOnClick = True
        Me.cmAfterLast.Image = CType(resources.GetObject("cmAfterLast.Image"), System.Drawing.Image)
        Me.cmAfterLast.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmAfterLast.Name = "cmAfterLast"
        Me.cmAfterLast.Size = New System.Drawing.Size(159, 26)
        Me.cmAfterLast.Text = "After last page"
        '
        'cmSep1
        '
        Me.cmSep1.Name = "cmSep1"
        Me.cmSep1.Size = New System.Drawing.Size(174, 6)
        '
        'cmCut
        '
        Me.cmCut.Image = My.Resources.Resources.cut
        Me.cmCut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmCut.Name = "cmCut"
        Me.cmCut.Size = New System.Drawing.Size(177, 26)
        Me.cmCut.Text = "Cut"
        '
        'cmCopy
        '
        Me.cmCopy.Image = My.Resources.Resources.copy
        Me.cmCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmCopy.Name = "cmCopy"
        Me.cmCopy.Size = New System.Drawing.Size(177, 26)
        Me.cmCopy.Text = "Copy"
        '
        'cmPaste
        '
        Me.cmPaste.Image = My.Resources.Resources.paste
        Me.cmPaste.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmPaste.Name = "cmPaste"
        Me.cmPaste.Size = New System.Drawing.Size(177, 26)
        Me.cmPaste.Text = "Paste"
        '
        'cmDelete
        '
        Me.cmDelete.Image = My.Resources.Resources.cross
        Me.cmDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmDelete.Name = "cmDelete"
        Me.cmDelete.Size = New System.Drawing.Size(177, 26)
        Me.cmDelete.Text = "Delete"
        '
        'cmClear
        '
        Me.cmClear.Image = CType(resources.GetObject("cmClear.Image"), System.Drawing.Image)
        Me.cmClear.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmClear.Name = "cmClear"
        Me.cmClear.Size = New System.Drawing.Size(177, 26)
        Me.cmClear.Text = "Clear Format"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(174, 6)
        '
        'cmToFront
        '
        Me.cmToFront.Image = CType(resources.GetObject("cmToFront.Image"), System.Drawing.Image)
        Me.cmToFront.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmToFront.Name = "cmToFront"
        Me.cmToFront.Size = New System.Drawing.Size(177, 26)
        Me.cmToFront.Text = "To Front"
        '
        'cmToBack
        '
        Me.cmToBack.Image = CType(resources.GetObject("cmToBack.Image"), System.Drawing.Image)
        Me.cmToBack.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmToBack.Name = "cmToBack"
        Me.cmToBack.Size = New System.Drawing.Size(177, 26)
        Me.cmToBack.Text = "To Back"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(174, 6)
        '
        'cmRedo
        '
        Me.cmRedo.Image = CType(resources.GetObject("cmRedo.Image"), System.Drawing.Image)
        Me.cmRedo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmRedo.Name = "cmRedo"
        Me.cmRedo.Size = New System.Drawing.Size(177, 26)
        Me.cmRedo.Text = "Redo"
        '
        'cmUndo
        '
        Me.cmUndo.Image = CType(resources.GetObject("cmUndo.Image"), System.Drawing.Image)
        Me.cmUndo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmUndo.Name = "cmUndo"
        Me.cmUndo.Size = New System.Drawing.Size(177, 26)
        Me.cmUndo.Text = "Undo"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(174, 6)
        '
        'cmEditReplace
        '
        Me.cmEditReplace.Image = CType(resources.GetObject("cmEditReplace.Image"), System.Drawing.Image)
        Me.cmEditReplace.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmEditReplace.Name = "cmEditReplace"
        Me.cmEditReplace.Size = New System.Drawing.Size(177, 26)
        Me.cmEditReplace.Text = "Edit Replaceable"
        Me.cmEditReplace.Visible = False
        '
        'cmEditCN22
        '
        Me.cmEditCN22.Image = CType(resources.GetObject("cmEditCN22.Image"), System.Drawing.Image)
        Me.cmEditCN22.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmEditCN22.Name = "cmEditCN22"
        Me.cmEditCN22.Size = New System.Drawing.Size(177, 26)
        Me.cmEditCN22.Text = "Edit Sender Details"
        Me.cmEditCN22.Visible = False
        '
        'cmEditHTML
        '
        Me.cmEditHTML.Enabled = False
        Me.cmEditHTML.Image = CType(resources.GetObject("cmEditHTML.Image"), System.Drawing.Image)
        Me.cmEditHTML.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmEditHTML.Name = "cmEditHTML"
        Me.cmEditHTML.Size = New System.Drawing.Size(177, 26)
        Me.cmEditHTML.Text = "Edit HTML"
        '
        'tsView
        '
        Me.tsView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsView.CanOverflow = False
        Me.tsView.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsView.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btZoom})
        Me.tsView.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsView.Location = New System.Drawing.Point(1, 0)
        Me.tsView.Name = "tsView"
        Me.tsView.Padding = New System.Windows.Forms.Padding(0, 2, 32, 0)
        Me.tsView.Size = New System.Drawing.Size(615, 33)
        Me.tsView.TabIndex = 38
        Me.tsView.Text = "View"
        '
        'btZoom
        '
        Me.btZoom.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btZoom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnZoom150, Me.mnZoom125, Me.mnZoom100, Me.mnZoom75, Me.mnZoom50, Me.mnZoomFit, Me.txZoom})
        Me.btZoom.Image = CType(resources.GetObject("btZoom.Image"), System.Drawing.Image)
        Me.btZoom.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btZoom.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btZoom.Name = "btZoom"
        Me.btZoom.ShowDropDownArrow = False
        Me.btZoom.Size = New System.Drawing.Size(67, 28)
        Me.btZoom.Text = "Zoom"
        Me.btZoom.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        Me.btZoom.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'mnZoom150
        '
        Me.mnZoom150.Name = "mnZoom150"
        Me.mnZoom150.Size = New System.Drawing.Size(110, 22)
        Me.mnZoom150.Text = "150%"
        '
        'mnZoom125
        '
        Me.mnZoom125.Name = "mnZoom125"
        Me.mnZoom125.Size = New System.Drawing.Size(110, 22)
        Me.mnZoom125.Text = "125%"
        '
        'mnZoom100
        '
        Me.mnZoom100.Name = "mnZoom100"
        Me.mnZoom100.Size = New System.Drawing.Size(110, 22)
        Me.mnZoom100.Text = "100%"
        '
        'mnZoom75
        '
        Me.mnZoom75.Name = "mnZoom75"
        Me.mnZoom75.Size = New System.Drawing.Size(110, 22)
        Me.mnZoom75.Text = "75%"
        '
        'mnZoom50
        '
        Me.mnZoom50.Name = "mnZoom50"
        Me.mnZoom50.Size = New System.Drawing.Size(110, 22)
        Me.mnZoom50.Text = "50%"
        '
        'mnZoomFit
        '
        Me.mnZoomFit.Name = "mnZoomFit"
        Me.mnZoomFit.Size = New System.Drawing.Size(110, 22)
        Me.mnZoomFit.Text = "Fit"
        '
        'txZoom
        '
        Me.txZoom.AcceptsReturn = True
        Me.txZoom.AutoSize = False
        Me.txZoom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txZoom.Name = "txZoom"
        Me.txZoom.Size = New System.Drawing.Size(50, 23)
        '
        'ILayoutFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.scLayout)
        Me.Controls.Add(Me.tStrip)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpTopic = "Tab-Layouts/layouts.html"
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "ILayoutFrm"
        Me.Tag = "menu"
        Me.Text = "Layouts"
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.scLayout.Panel1.ResumeLayout(False)
        Me.scLayout.Panel1.PerformLayout()
        Me.scLayout.Panel2.ResumeLayout(False)
        Me.scLayout.Panel2.PerformLayout()
        CType(Me.scLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scLayout.ResumeLayout(False)
        Me.mContext.ResumeLayout(False)
        Me.tsView.ResumeLayout(False)
        Me.tsView.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
