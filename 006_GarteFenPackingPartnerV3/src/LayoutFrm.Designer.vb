Partial Class LayoutFrm
  Inherits GarteFen.PackingPartnerV3.TabForm

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LayoutFrm))
    Me.tStrip = New GarteFen.PackingPartnerV3.ToolStripEx()
    Me.LayoutBtn = New System.Windows.Forms.ToolStripDropDownButton()
    Me.NewMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
    Me.mnOpenLayout = New System.Windows.Forms.ToolStripMenuItem()
    Me.MenRecent = New System.Windows.Forms.ToolStripMenuItem()
    Me.OpenMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnOpenA4 = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnOpen64 = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
    Me.SaveMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.SaveAsMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator()
    Me.SaveAsTemplateMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
    Me.PrintBtn = New System.Windows.Forms.ToolStripDropDownButton()
    Me.SettingsMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
    Me.PrintMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.PreviewMenu = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
    Me.lbLeft = New System.Windows.Forms.ToolStripLabel()
    Me.btLeft = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
    Me.lbTop = New System.Windows.Forms.ToolStripLabel()
    Me.btTop = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
    Me.lbWidth = New System.Windows.Forms.ToolStripLabel()
    Me.btWidth = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
    Me.lbHeight = New System.Windows.Forms.ToolStripLabel()
    Me.btHeight = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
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
    Me.mnCustomer = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnDelivery = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnRecord = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnDates = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnInvoice = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnItems = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnLists = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnCarrier = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnSender = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnOther = New System.Windows.Forms.ToolStripMenuItem()
    Me.btEdit = New System.Windows.Forms.ToolStripDropDownButton()
    Me.mnCut = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnCopy = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnPaste = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnSelectAll = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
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
    Me.btText = New System.Windows.Forms.ToolStripDropDownButton()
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
    Me.dmAlign = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnLeft = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnCentre = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnRight = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
    Me.mnTop = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnMiddle = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnBottom = New System.Windows.Forms.ToolStripMenuItem()
    Me.dmRotate = New System.Windows.Forms.ToolStripMenuItem()
    Me.mn0 = New System.Windows.Forms.ToolStripMenuItem()
    Me.mn90 = New System.Windows.Forms.ToolStripMenuItem()
    Me.mn180 = New System.Windows.Forms.ToolStripMenuItem()
    Me.mn270 = New System.Windows.Forms.ToolStripMenuItem()
    Me.txRotate = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
    Me.mnAutoFit = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnWordWrap = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
    Me.mnPerLabel = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnMustExist = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnMustPrint = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnSkipBack = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
    Me.mnOnlyFirst = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnAfterFirst = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
    Me.mnAfterLast = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnAppend = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnAppendEnd = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnAppendEven = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnAppendOdd = New System.Windows.Forms.ToolStripMenuItem()
    Me.btTable = New System.Windows.Forms.ToolStripDropDownButton()
    Me.mnHdrColour = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmHeaderColour = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.mnHeaderColour = New GarteFen.PackingPartnerV3.TSColourPicker()
    Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
    Me.mnInsColumn = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnRemColumn = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
    Me.mnShowRows = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnSubTotal = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnCarriage = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnDiscount = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnCharges = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnTax = New System.Windows.Forms.ToolStripMenuItem()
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
    Me.cmBorderColour = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.mnBorderColour = New GarteFen.PackingPartnerV3.TSColourPicker()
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
    Me.cmHdrColour = New System.Windows.Forms.ToolStripMenuItem()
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
    Me.cmFormat = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmAlign = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmLeft = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmCentre = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmRight = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
    Me.cmTop = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmMiddle = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmBottom = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmRotate = New System.Windows.Forms.ToolStripMenuItem()
    Me.txRotateCM = New System.Windows.Forms.ToolStripTextBox()
    Me.cmAutoFit = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmWordWrap = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
    Me.cmPerLabel = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmMustExist = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmMustPrint = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmSkipBack = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
    Me.cmOnlyFirst = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmAfterFirst = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator32 = New System.Windows.Forms.ToolStripSeparator()
    Me.cmAfterLast = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmAppend = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmAppendEnd = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmAppendEven = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmAppendOdd = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmTable = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
    Me.cmInsColumn = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmRemColumn = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator()
    Me.cmShowRows = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
    Me.cmField = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmCustomer = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmDelivery = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmRecord = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmDates = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmInvoice = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmItems = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmLists = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmCarrier = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmSender = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmOther = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmReplaceImage = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmSep1 = New System.Windows.Forms.ToolStripSeparator()
    Me.cmCut = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmCopy = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmPaste = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmDelete = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmClear = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmSep2 = New System.Windows.Forms.ToolStripSeparator()
    Me.cmToFront = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmToBack = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmSep3 = New System.Windows.Forms.ToolStripSeparator()
    Me.cmRedo = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmUndo = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmSep4 = New System.Windows.Forms.ToolStripSeparator()
    Me.cmEditReplace = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmEditCN22 = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmEditHTML = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
    Me.TsLayout = New GarteFen.PackingPartnerV3.ToolStripEx()
    Me.ToolStripLabel10 = New System.Windows.Forms.ToolStripLabel()
    Me.CbPageSize = New GarteFen.Extensions.TSDropMenu()
    Me.LbSize = New System.Windows.Forms.ToolStripLabel()
    Me.ToolStripLabel22 = New System.Windows.Forms.ToolStripLabel()
    Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
    Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
    Me.TxMarginLeft = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
    Me.ToolStripLabel11 = New System.Windows.Forms.ToolStripLabel()
    Me.TxMarginTop = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
    Me.ToolStripLabel12 = New System.Windows.Forms.ToolStripLabel()
    Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
    Me.ToolStripLabel7 = New System.Windows.Forms.ToolStripLabel()
    Me.TxLabelWidth = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
    Me.ToolStripLabel13 = New System.Windows.Forms.ToolStripLabel()
    Me.TxLabelHeight = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
    Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel()
    Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
    Me.TxCountAcross = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
    Me.ToolStripLabel6 = New System.Windows.Forms.ToolStripLabel()
    Me.TxCountDown = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
    Me.ToolStripLabel14 = New System.Windows.Forms.ToolStripLabel()
    Me.ToolStripLabel15 = New System.Windows.Forms.ToolStripLabel()
    Me.TxGapAcross = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
    Me.ToolStripLabel16 = New System.Windows.Forms.ToolStripLabel()
    Me.TxGapDown = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
    Me.ToolStripLabel8 = New System.Windows.Forms.ToolStripLabel()
    Me.ToolStripLabel18 = New System.Windows.Forms.ToolStripLabel()
    Me.ChShowMain = New GarteFen.Extensions.TSCheckbox()
    Me.ToolStripLabel19 = New System.Windows.Forms.ToolStripLabel()
    Me.ChShowOnlyFirst = New GarteFen.Extensions.TSCheckbox()
    Me.ToolStripLabel20 = New System.Windows.Forms.ToolStripLabel()
    Me.ChShowAfterFirst = New GarteFen.Extensions.TSCheckbox()
    Me.ToolStripLabel21 = New System.Windows.Forms.ToolStripLabel()
    Me.ChShowAfterLast = New GarteFen.Extensions.TSCheckbox()
    Me.ToolStripLabel17 = New System.Windows.Forms.ToolStripLabel()
    Me.ToolStripLabel9 = New System.Windows.Forms.ToolStripLabel()
    Me.ChBarcode = New System.Windows.Forms.ToolStripButton()
    Me.ChQRCode = New System.Windows.Forms.ToolStripButton()
    Me.ChMustExist = New System.Windows.Forms.ToolStripButton()
    Me.ChMustPrint = New System.Windows.Forms.ToolStripButton()
    Me.ChPerLabel = New System.Windows.Forms.ToolStripButton()
    Me.ChSkipBack = New System.Windows.Forms.ToolStripButton()
    Me.ChFirst = New System.Windows.Forms.ToolStripButton()
    Me.ChAfter = New System.Windows.Forms.ToolStripButton()
    Me.ChLast = New System.Windows.Forms.ToolStripButton()
    Me.ChAppendEnd = New System.Windows.Forms.ToolStripButton()
    Me.ChAppendEven = New System.Windows.Forms.ToolStripButton()
    Me.ChAppendOdd = New System.Windows.Forms.ToolStripButton()
    Me.TsView = New GarteFen.PackingPartnerV3.ToolStripEx()
    Me.btZoom = New System.Windows.Forms.ToolStripDropDownButton()
    Me.mnZoom150 = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnZoom125 = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnZoom100 = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnZoom75 = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnZoom50 = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnZoomFit = New System.Windows.Forms.ToolStripMenuItem()
    Me.txZoom = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
    Me.wbEdit = New System.Windows.Forms.WebBrowser()
    Me.tStrip.SuspendLayout()
    Me.cmHeaderColour.SuspendLayout()
    Me.cmBorderColour.SuspendLayout()
    Me.mContext.SuspendLayout()
    Me.TsLayout.SuspendLayout()
    Me.TsView.SuspendLayout()
    Me.SuspendLayout()
    '
    'tStrip
    '
    Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
    Me.tStrip.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.tStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
    Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LayoutBtn, Me.ToolStripSeparator4, Me.PrintBtn, Me.ToolStripSeparator1, Me.lbLeft, Me.btLeft, Me.lbTop, Me.btTop, Me.lbWidth, Me.btWidth, Me.lbHeight, Me.btHeight, Me.ToolStripSeparator2, Me.btFrame, Me.btField, Me.btEdit, Me.ToolStripSeparator13, Me.btText, Me.btFormat, Me.btTable, Me.btBorder, Me.btBarcode})
    Me.tStrip.Location = New System.Drawing.Point(0, 0)
    Me.tStrip.Name = "tStrip"
    Me.tStrip.Padding = New System.Windows.Forms.Padding(0)
    Me.tStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
    Me.tStrip.Size = New System.Drawing.Size(900, 47)
    Me.tStrip.Stretch = True
    Me.tStrip.TabIndex = 0
    Me.tStrip.Text = "Main"
    '
    'LayoutBtn
    '
    Me.LayoutBtn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewMenu, Me.ToolStripSeparator22, Me.mnOpenLayout, Me.MenRecent, Me.OpenMenu, Me.ToolStripSeparator6, Me.SaveMenu, Me.SaveAsMenu, Me.ToolStripSeparator31, Me.SaveAsTemplateMenu})
    Me.LayoutBtn.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.LayoutBtn.Image = CType(resources.GetObject("LayoutBtn.Image"), System.Drawing.Image)
    Me.LayoutBtn.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.LayoutBtn.Name = "LayoutBtn"
    Me.LayoutBtn.Size = New System.Drawing.Size(57, 44)
    Me.LayoutBtn.Text = "Layout"
    Me.LayoutBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    '
    'NewMenu
    '
    Me.NewMenu.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.NewMenu.Image = CType(resources.GetObject("NewMenu.Image"), System.Drawing.Image)
    Me.NewMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.NewMenu.Name = "NewMenu"
    Me.NewMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
    Me.NewMenu.Size = New System.Drawing.Size(192, 26)
    Me.NewMenu.Text = "New"
    '
    'ToolStripSeparator22
    '
    Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
    Me.ToolStripSeparator22.Size = New System.Drawing.Size(189, 6)
    '
    'mnOpenLayout
    '
    Me.mnOpenLayout.Image = CType(resources.GetObject("mnOpenLayout.Image"), System.Drawing.Image)
    Me.mnOpenLayout.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnOpenLayout.Name = "mnOpenLayout"
    Me.mnOpenLayout.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
    Me.mnOpenLayout.Size = New System.Drawing.Size(192, 26)
    Me.mnOpenLayout.Text = "Open Layout"
    '
    'MenRecent
    '
    Me.MenRecent.Enabled = False
    Me.MenRecent.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.MenRecent.Image = CType(resources.GetObject("MenRecent.Image"), System.Drawing.Image)
    Me.MenRecent.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.MenRecent.Name = "MenRecent"
    Me.MenRecent.Size = New System.Drawing.Size(192, 26)
    Me.MenRecent.Text = "Open Recent"
    '
    'OpenMenu
    '
    Me.OpenMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnOpenA4, Me.mnOpen64})
    Me.OpenMenu.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.OpenMenu.Image = CType(resources.GetObject("OpenMenu.Image"), System.Drawing.Image)
    Me.OpenMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.OpenMenu.Name = "OpenMenu"
    Me.OpenMenu.ShowShortcutKeys = False
    Me.OpenMenu.Size = New System.Drawing.Size(192, 26)
    Me.OpenMenu.Text = "Open Invoice"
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
    'ToolStripSeparator6
    '
    Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
    Me.ToolStripSeparator6.Size = New System.Drawing.Size(189, 6)
    '
    'SaveMenu
    '
    Me.SaveMenu.Enabled = False
    Me.SaveMenu.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.SaveMenu.Image = CType(resources.GetObject("SaveMenu.Image"), System.Drawing.Image)
    Me.SaveMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.SaveMenu.Name = "SaveMenu"
    Me.SaveMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
    Me.SaveMenu.Size = New System.Drawing.Size(192, 26)
    Me.SaveMenu.Text = "Save"
    '
    'SaveAsMenu
    '
    Me.SaveAsMenu.Enabled = False
    Me.SaveAsMenu.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.SaveAsMenu.Image = CType(resources.GetObject("SaveAsMenu.Image"), System.Drawing.Image)
    Me.SaveAsMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.SaveAsMenu.Name = "SaveAsMenu"
    Me.SaveAsMenu.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
    Me.SaveAsMenu.Size = New System.Drawing.Size(192, 26)
    Me.SaveAsMenu.Text = "Save As"
    '
    'ToolStripSeparator31
    '
    Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
    Me.ToolStripSeparator31.Size = New System.Drawing.Size(189, 6)
    '
    'SaveAsTemplateMenu
    '
    Me.SaveAsTemplateMenu.Enabled = False
    Me.SaveAsTemplateMenu.Name = "SaveAsTemplateMenu"
    Me.SaveAsTemplateMenu.Size = New System.Drawing.Size(192, 26)
    Me.SaveAsTemplateMenu.Text = "Save as Template"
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
    Me.PrintBtn.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
    Me.SettingsMenu.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.SettingsMenu.Image = CType(resources.GetObject("SettingsMenu.Image"), System.Drawing.Image)
    Me.SettingsMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.SettingsMenu.Name = "SettingsMenu"
    Me.SettingsMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
    Me.SettingsMenu.Size = New System.Drawing.Size(194, 26)
    Me.SettingsMenu.Text = "Properties"
    '
    'ToolStripSeparator12
    '
    Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
    Me.ToolStripSeparator12.Size = New System.Drawing.Size(191, 6)
    '
    'PrintMenu
    '
    Me.PrintMenu.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.PrintMenu.Image = CType(resources.GetObject("PrintMenu.Image"), System.Drawing.Image)
    Me.PrintMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.PrintMenu.Name = "PrintMenu"
    Me.PrintMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
    Me.PrintMenu.Size = New System.Drawing.Size(194, 26)
    Me.PrintMenu.Text = "Print"
    '
    'PreviewMenu
    '
    Me.PreviewMenu.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.PreviewMenu.Image = CType(resources.GetObject("PreviewMenu.Image"), System.Drawing.Image)
    Me.PreviewMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.PreviewMenu.Name = "PreviewMenu"
    Me.PreviewMenu.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
    Me.PreviewMenu.Size = New System.Drawing.Size(194, 26)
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
    Me.lbLeft.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
    Me.btLeft.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btLeft.ForeColor = System.Drawing.Color.Gray
    Me.btLeft.MinWidth = 40
    Me.btLeft.Name = "btLeft"
    Me.btLeft.Padding = New System.Windows.Forms.Padding(4)
    Me.btLeft.Prompt = Nothing
    Me.btLeft.SelectOnFocus = True
    Me.btLeft.Size = New System.Drawing.Size(50, 26)
    '
    'lbTop
    '
    Me.lbTop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.lbTop.Enabled = False
    Me.lbTop.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
    Me.btTop.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btTop.ForeColor = System.Drawing.Color.Gray
    Me.btTop.MinWidth = 40
    Me.btTop.Name = "btTop"
    Me.btTop.Padding = New System.Windows.Forms.Padding(4)
    Me.btTop.Prompt = Nothing
    Me.btTop.SelectOnFocus = True
    Me.btTop.Size = New System.Drawing.Size(50, 26)
    '
    'lbWidth
    '
    Me.lbWidth.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.lbWidth.Enabled = False
    Me.lbWidth.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
    Me.btWidth.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btWidth.ForeColor = System.Drawing.Color.Gray
    Me.btWidth.MinWidth = 40
    Me.btWidth.Name = "btWidth"
    Me.btWidth.Padding = New System.Windows.Forms.Padding(4)
    Me.btWidth.Prompt = Nothing
    Me.btWidth.SelectOnFocus = True
    Me.btWidth.Size = New System.Drawing.Size(50, 26)
    '
    'lbHeight
    '
    Me.lbHeight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.lbHeight.Enabled = False
    Me.lbHeight.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
    Me.btHeight.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btHeight.ForeColor = System.Drawing.Color.Gray
    Me.btHeight.MinWidth = 40
    Me.btHeight.Name = "btHeight"
    Me.btHeight.Padding = New System.Windows.Forms.Padding(4)
    Me.btHeight.Prompt = Nothing
    Me.btHeight.SelectOnFocus = True
    Me.btHeight.Size = New System.Drawing.Size(50, 26)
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
    Me.btFrame.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
    Me.mnNewText.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnNewText.Image = CType(resources.GetObject("mnNewText.Image"), System.Drawing.Image)
    Me.mnNewText.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnNewText.Name = "mnNewText"
    Me.mnNewText.Size = New System.Drawing.Size(156, 26)
    Me.mnNewText.Text = "Text Frame"
    Me.mnNewText.ToolTipText = "Insert textbox"
    '
    'mnNewImage
    '
    Me.mnNewImage.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnNewImage.Image = CType(resources.GetObject("mnNewImage.Image"), System.Drawing.Image)
    Me.mnNewImage.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnNewImage.Name = "mnNewImage"
    Me.mnNewImage.Size = New System.Drawing.Size(156, 26)
    Me.mnNewImage.Text = "Image Frame"
    Me.mnNewImage.ToolTipText = "Insert image"
    '
    'mnLabel
    '
    Me.mnLabel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnLabelHorz, Me.mnLabelVert})
    Me.mnLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnLabel.Image = My.Resources.Resources.label_active
    Me.mnLabel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnLabel.Name = "mnLabel"
    Me.mnLabel.Size = New System.Drawing.Size(156, 26)
    Me.mnLabel.Text = "Carrier Label"
    Me.mnLabel.ToolTipText = "Insert carrier label frame"
    '
    'mnLabelHorz
    '
    Me.mnLabelHorz.Image = CType(resources.GetObject("mnLabelHorz.Image"), System.Drawing.Image)
    Me.mnLabelHorz.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnLabelHorz.Name = "mnLabelHorz"
    Me.mnLabelHorz.Size = New System.Drawing.Size(135, 26)
    Me.mnLabelHorz.Text = "Horizontal"
    Me.mnLabelHorz.ToolTipText = "Horizontal label frame"
    '
    'mnLabelVert
    '
    Me.mnLabelVert.Image = CType(resources.GetObject("mnLabelVert.Image"), System.Drawing.Image)
    Me.mnLabelVert.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnLabelVert.Name = "mnLabelVert"
    Me.mnLabelVert.Size = New System.Drawing.Size(135, 26)
    Me.mnLabelVert.Text = "Vertical"
    Me.mnLabelVert.ToolTipText = "Vertical label frame"
    '
    'ToolStripSeparator17
    '
    Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
    Me.ToolStripSeparator17.Size = New System.Drawing.Size(153, 6)
    '
    'mnReplace
    '
    Me.mnReplace.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnReplace.Image = CType(resources.GetObject("mnReplace.Image"), System.Drawing.Image)
    Me.mnReplace.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnReplace.Name = "mnReplace"
    Me.mnReplace.Size = New System.Drawing.Size(156, 26)
    Me.mnReplace.Text = "Replaceable"
    Me.mnReplace.ToolTipText = "Insert replaceable frame"
    '
    'mnNewCN22
    '
    Me.mnNewCN22.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnNewCN22.Image = CType(resources.GetObject("mnNewCN22.Image"), System.Drawing.Image)
    Me.mnNewCN22.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnNewCN22.Name = "mnNewCN22"
    Me.mnNewCN22.Size = New System.Drawing.Size(156, 26)
    Me.mnNewCN22.Text = "CN22"
    Me.mnNewCN22.ToolTipText = "Add CN22 Form"
    '
    'mnNewHeader
    '
    Me.mnNewHeader.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnNewHeader.Image = CType(resources.GetObject("mnNewHeader.Image"), System.Drawing.Image)
    Me.mnNewHeader.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnNewHeader.Name = "mnNewHeader"
    Me.mnNewHeader.Size = New System.Drawing.Size(156, 26)
    Me.mnNewHeader.Text = "Page Frame"
    Me.mnNewHeader.ToolTipText = "Frame that is only repeated on each page"
    '
    'ToolStripSeparator5
    '
    Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
    Me.ToolStripSeparator5.Size = New System.Drawing.Size(153, 6)
    '
    'Invoices
    '
    Me.Invoices.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnNewInv, Me.mnNewInvVAT, Me.mnNewInvImage, Me.mnNewInvImageTax})
    Me.Invoices.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Invoices.Image = CType(resources.GetObject("Invoices.Image"), System.Drawing.Image)
    Me.Invoices.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.Invoices.Name = "Invoices"
    Me.Invoices.Size = New System.Drawing.Size(156, 26)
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
    Me.DelNotes.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.DelNotes.Image = CType(resources.GetObject("DelNotes.Image"), System.Drawing.Image)
    Me.DelNotes.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.DelNotes.Name = "DelNotes"
    Me.DelNotes.Size = New System.Drawing.Size(156, 26)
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
    Me.btField.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnCustomer, Me.mnDelivery, Me.mnRecord, Me.mnDates, Me.mnInvoice, Me.mnItems, Me.mnLists, Me.mnCarrier, Me.mnSender, Me.mnOther})
    Me.btField.Enabled = False
    Me.btField.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btField.Image = CType(resources.GetObject("btField.Image"), System.Drawing.Image)
    Me.btField.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btField.Name = "btField"
    Me.btField.Size = New System.Drawing.Size(46, 44)
    Me.btField.Text = "Field"
    Me.btField.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.btField.ToolTipText = "Insert Field"
    '
    'mnCustomer
    '
    Me.mnCustomer.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnCustomer.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnCustomer.Name = "mnCustomer"
    Me.mnCustomer.ShowShortcutKeys = False
    Me.mnCustomer.Size = New System.Drawing.Size(180, 22)
    Me.mnCustomer.Text = "Customer"
    '
    'mnDelivery
    '
    Me.mnDelivery.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnDelivery.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnDelivery.Name = "mnDelivery"
    Me.mnDelivery.ShowShortcutKeys = False
    Me.mnDelivery.Size = New System.Drawing.Size(180, 22)
    Me.mnDelivery.Text = "Delivery"
    '
    'mnRecord
    '
    Me.mnRecord.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnRecord.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnRecord.Name = "mnRecord"
    Me.mnRecord.ShowShortcutKeys = False
    Me.mnRecord.Size = New System.Drawing.Size(180, 22)
    Me.mnRecord.Text = "Record"
    '
    'mnDates
    '
    Me.mnDates.Name = "mnDates"
    Me.mnDates.Size = New System.Drawing.Size(180, 22)
    Me.mnDates.Text = "Dates"
    '
    'mnInvoice
    '
    Me.mnInvoice.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnInvoice.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnInvoice.Name = "mnInvoice"
    Me.mnInvoice.ShowShortcutKeys = False
    Me.mnInvoice.Size = New System.Drawing.Size(180, 22)
    Me.mnInvoice.Text = "Invoice"
    '
    'mnItems
    '
    Me.mnItems.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnItems.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnItems.Name = "mnItems"
    Me.mnItems.ShowShortcutKeys = False
    Me.mnItems.Size = New System.Drawing.Size(180, 22)
    Me.mnItems.Text = "Items"
    '
    'mnLists
    '
    Me.mnLists.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnLists.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnLists.Name = "mnLists"
    Me.mnLists.ShowShortcutKeys = False
    Me.mnLists.Size = New System.Drawing.Size(180, 22)
    Me.mnLists.Text = "Lists"
    '
    'mnCarrier
    '
    Me.mnCarrier.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnCarrier.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnCarrier.Name = "mnCarrier"
    Me.mnCarrier.ShowShortcutKeys = False
    Me.mnCarrier.Size = New System.Drawing.Size(180, 22)
    Me.mnCarrier.Text = "Carrier"
    '
    'mnSender
    '
    Me.mnSender.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnSender.Name = "mnSender"
    Me.mnSender.Size = New System.Drawing.Size(180, 22)
    Me.mnSender.Text = "Sender"
    '
    'mnOther
    '
    Me.mnOther.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnOther.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnOther.Name = "mnOther"
    Me.mnOther.ShowShortcutKeys = False
    Me.mnOther.Size = New System.Drawing.Size(180, 22)
    Me.mnOther.Text = "Other"
    '
    'btEdit
    '
    Me.btEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnCut, Me.mnCopy, Me.mnPaste, Me.mnSelectAll, Me.ToolStripSeparator28, Me.mnDelete, Me.mnClear, Me.ToolStripSeparator9, Me.mnUndo, Me.mnRedo, Me.ToolStripSeparator10, Me.mnEditReplace, Me.mnEditCN22, Me.mnEditHTML})
    Me.btEdit.Enabled = False
    Me.btEdit.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btEdit.Image = CType(resources.GetObject("btEdit.Image"), System.Drawing.Image)
    Me.btEdit.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btEdit.Name = "btEdit"
    Me.btEdit.Size = New System.Drawing.Size(41, 44)
    Me.btEdit.Text = "Edit"
    Me.btEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    '
    'mnCut
    '
    Me.mnCut.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnCut.Image = My.Resources.Resources.cut
    Me.mnCut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnCut.Name = "mnCut"
    Me.mnCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
    Me.mnCut.Size = New System.Drawing.Size(197, 26)
    Me.mnCut.Text = "Cut"
    Me.mnCut.ToolTipText = "Cut selection"
    '
    'mnCopy
    '
    Me.mnCopy.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnCopy.Image = My.Resources.Resources.copy
    Me.mnCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnCopy.Name = "mnCopy"
    Me.mnCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
    Me.mnCopy.Size = New System.Drawing.Size(197, 26)
    Me.mnCopy.Text = "Copy"
    Me.mnCopy.ToolTipText = "Copy selection"
    '
    'mnPaste
    '
    Me.mnPaste.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnPaste.Image = My.Resources.Resources.paste
    Me.mnPaste.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnPaste.Name = "mnPaste"
    Me.mnPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
    Me.mnPaste.Size = New System.Drawing.Size(197, 26)
    Me.mnPaste.Text = "Paste"
    Me.mnPaste.ToolTipText = "Paste from clipboard"
    '
    'mnSelectAll
    '
    Me.mnSelectAll.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnSelectAll.Image = CType(resources.GetObject("mnSelectAll.Image"), System.Drawing.Image)
    Me.mnSelectAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnSelectAll.Name = "mnSelectAll"
    Me.mnSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
    Me.mnSelectAll.Size = New System.Drawing.Size(197, 26)
    Me.mnSelectAll.Text = "Select All"
    Me.mnSelectAll.ToolTipText = "Paste from clipboard"
    '
    'ToolStripSeparator28
    '
    Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
    Me.ToolStripSeparator28.Size = New System.Drawing.Size(194, 6)
    '
    'mnDelete
    '
    Me.mnDelete.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnDelete.Image = CType(resources.GetObject("mnDelete.Image"), System.Drawing.Image)
    Me.mnDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnDelete.Name = "mnDelete"
    Me.mnDelete.ShortcutKeys = System.Windows.Forms.Keys.Delete
    Me.mnDelete.Size = New System.Drawing.Size(197, 26)
    Me.mnDelete.Text = "Delete"
    Me.mnDelete.ToolTipText = "Delete selection"
    '
    'mnClear
    '
    Me.mnClear.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnClear.Image = CType(resources.GetObject("mnClear.Image"), System.Drawing.Image)
    Me.mnClear.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnClear.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.mnClear.Name = "mnClear"
    Me.mnClear.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Delete), System.Windows.Forms.Keys)
    Me.mnClear.Size = New System.Drawing.Size(197, 26)
    Me.mnClear.Text = "Clear Format"
    Me.mnClear.ToolTipText = "Clear text format"
    '
    'ToolStripSeparator9
    '
    Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
    Me.ToolStripSeparator9.Size = New System.Drawing.Size(194, 6)
    '
    'mnUndo
    '
    Me.mnUndo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnUndo.Image = CType(resources.GetObject("mnUndo.Image"), System.Drawing.Image)
    Me.mnUndo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnUndo.Name = "mnUndo"
    Me.mnUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
    Me.mnUndo.Size = New System.Drawing.Size(197, 26)
    Me.mnUndo.Text = "Undo"
    Me.mnUndo.ToolTipText = "Undo last action"
    '
    'mnRedo
    '
    Me.mnRedo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnRedo.Image = CType(resources.GetObject("mnRedo.Image"), System.Drawing.Image)
    Me.mnRedo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnRedo.Name = "mnRedo"
    Me.mnRedo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
    Me.mnRedo.Size = New System.Drawing.Size(197, 26)
    Me.mnRedo.Text = "Redo"
    Me.mnRedo.ToolTipText = "Redo last action"
    '
    'ToolStripSeparator10
    '
    Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
    Me.ToolStripSeparator10.Size = New System.Drawing.Size(194, 6)
    '
    'mnEditReplace
    '
    Me.mnEditReplace.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnEditReplace.Image = CType(resources.GetObject("mnEditReplace.Image"), System.Drawing.Image)
    Me.mnEditReplace.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnEditReplace.Name = "mnEditReplace"
    Me.mnEditReplace.ShowShortcutKeys = False
    Me.mnEditReplace.Size = New System.Drawing.Size(197, 26)
    Me.mnEditReplace.Text = "Edit Replaceable"
    Me.mnEditReplace.ToolTipText = "Edit replaceable field"
    '
    'mnEditCN22
    '
    Me.mnEditCN22.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnEditCN22.Image = CType(resources.GetObject("mnEditCN22.Image"), System.Drawing.Image)
    Me.mnEditCN22.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnEditCN22.Name = "mnEditCN22"
    Me.mnEditCN22.ShowShortcutKeys = False
    Me.mnEditCN22.Size = New System.Drawing.Size(197, 26)
    Me.mnEditCN22.Text = "Edit Sender Details"
    '
    'mnEditHTML
    '
    Me.mnEditHTML.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnEditHTML.Image = CType(resources.GetObject("mnEditHTML.Image"), System.Drawing.Image)
    Me.mnEditHTML.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnEditHTML.Name = "mnEditHTML"
    Me.mnEditHTML.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
    Me.mnEditHTML.Size = New System.Drawing.Size(197, 26)
    Me.mnEditHTML.Text = "Edit HTML"
    Me.mnEditHTML.ToolTipText = "Edit HTML source"
    '
    'ToolStripSeparator13
    '
    Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
    Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 47)
    '
    'btText
    '
    Me.btText.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnFont, Me.mnBold, Me.mnItalic, Me.mnUline, Me.mnCaps, Me.ToolStripSeparator7, Me.msLeft, Me.msCentre, Me.msRight, Me.msJustify})
    Me.btText.Enabled = False
    Me.btText.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btText.Image = CType(resources.GetObject("btText.Image"), System.Drawing.Image)
    Me.btText.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btText.Name = "btText"
    Me.btText.Size = New System.Drawing.Size(42, 44)
    Me.btText.Text = "Text"
    Me.btText.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    '
    'mnFont
    '
    Me.mnFont.Enabled = False
    Me.mnFont.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnFont.Image = CType(resources.GetObject("mnFont.Image"), System.Drawing.Image)
    Me.mnFont.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnFont.Name = "mnFont"
    Me.mnFont.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
    Me.mnFont.Size = New System.Drawing.Size(173, 26)
    Me.mnFont.Text = "Font"
    '
    'mnBold
    '
    Me.mnBold.Enabled = False
    Me.mnBold.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnBold.Image = CType(resources.GetObject("mnBold.Image"), System.Drawing.Image)
    Me.mnBold.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnBold.Name = "mnBold"
    Me.mnBold.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
    Me.mnBold.Size = New System.Drawing.Size(173, 26)
    Me.mnBold.Text = "Bold"
    '
    'mnItalic
    '
    Me.mnItalic.Enabled = False
    Me.mnItalic.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnItalic.Image = CType(resources.GetObject("mnItalic.Image"), System.Drawing.Image)
    Me.mnItalic.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnItalic.Name = "mnItalic"
    Me.mnItalic.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
    Me.mnItalic.Size = New System.Drawing.Size(173, 26)
    Me.mnItalic.Text = "Italic"
    '
    'mnUline
    '
    Me.mnUline.Enabled = False
    Me.mnUline.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnUline.Image = CType(resources.GetObject("mnUline.Image"), System.Drawing.Image)
    Me.mnUline.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnUline.Name = "mnUline"
    Me.mnUline.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
    Me.mnUline.Size = New System.Drawing.Size(173, 26)
    Me.mnUline.Text = "Underline"
    '
    'mnCaps
    '
    Me.mnCaps.Enabled = False
    Me.mnCaps.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnCaps.Image = CType(resources.GetObject("mnCaps.Image"), System.Drawing.Image)
    Me.mnCaps.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnCaps.Name = "mnCaps"
    Me.mnCaps.Size = New System.Drawing.Size(173, 26)
    Me.mnCaps.Text = "All Capitals"
    '
    'ToolStripSeparator7
    '
    Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
    Me.ToolStripSeparator7.Size = New System.Drawing.Size(170, 6)
    '
    'msLeft
    '
    Me.msLeft.Enabled = False
    Me.msLeft.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.msLeft.Image = CType(resources.GetObject("msLeft.Image"), System.Drawing.Image)
    Me.msLeft.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.msLeft.Name = "msLeft"
    Me.msLeft.ShowShortcutKeys = False
    Me.msLeft.Size = New System.Drawing.Size(173, 26)
    Me.msLeft.Text = "Left"
    Me.msLeft.ToolTipText = "Left align text"
    '
    'msCentre
    '
    Me.msCentre.Enabled = False
    Me.msCentre.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.msCentre.Image = CType(resources.GetObject("msCentre.Image"), System.Drawing.Image)
    Me.msCentre.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.msCentre.Name = "msCentre"
    Me.msCentre.ShowShortcutKeys = False
    Me.msCentre.Size = New System.Drawing.Size(173, 26)
    Me.msCentre.Text = "Centre"
    Me.msCentre.ToolTipText = "Centre align text"
    '
    'msRight
    '
    Me.msRight.Enabled = False
    Me.msRight.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.msRight.Image = CType(resources.GetObject("msRight.Image"), System.Drawing.Image)
    Me.msRight.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.msRight.Name = "msRight"
    Me.msRight.ShowShortcutKeys = False
    Me.msRight.Size = New System.Drawing.Size(173, 26)
    Me.msRight.Text = "Right"
    Me.msRight.ToolTipText = "Right align text"
    '
    'msJustify
    '
    Me.msJustify.Enabled = False
    Me.msJustify.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.msJustify.Image = CType(resources.GetObject("msJustify.Image"), System.Drawing.Image)
    Me.msJustify.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.msJustify.Name = "msJustify"
    Me.msJustify.ShowShortcutKeys = False
    Me.msJustify.Size = New System.Drawing.Size(173, 26)
    Me.msJustify.Text = "Justify"
    Me.msJustify.ToolTipText = "Full justify text"
    '
    'btFormat
    '
    Me.btFormat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.dmAlign, Me.dmRotate, Me.mnAutoFit, Me.mnWordWrap, Me.ToolStripSeparator14, Me.mnPerLabel, Me.mnMustExist, Me.mnMustPrint, Me.mnSkipBack, Me.ToolStripSeparator23, Me.mnOnlyFirst, Me.mnAfterFirst, Me.ToolStripSeparator25, Me.mnAfterLast, Me.mnAppend})
    Me.btFormat.Enabled = False
    Me.btFormat.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btFormat.Image = CType(resources.GetObject("btFormat.Image"), System.Drawing.Image)
    Me.btFormat.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btFormat.Name = "btFormat"
    Me.btFormat.Size = New System.Drawing.Size(58, 44)
    Me.btFormat.Text = "Format"
    Me.btFormat.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.btFormat.ToolTipText = "Frame Format"
    '
    'dmAlign
    '
    Me.dmAlign.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnLeft, Me.mnCentre, Me.mnRight, Me.ToolStripSeparator27, Me.mnTop, Me.mnMiddle, Me.mnBottom})
    Me.dmAlign.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.dmAlign.Image = CType(resources.GetObject("dmAlign.Image"), System.Drawing.Image)
    Me.dmAlign.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.dmAlign.Name = "dmAlign"
    Me.dmAlign.Size = New System.Drawing.Size(169, 26)
    Me.dmAlign.Text = "Align"
    '
    'mnLeft
    '
    Me.mnLeft.Image = CType(resources.GetObject("mnLeft.Image"), System.Drawing.Image)
    Me.mnLeft.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnLeft.Name = "mnLeft"
    Me.mnLeft.Size = New System.Drawing.Size(119, 26)
    Me.mnLeft.Text = "Left"
    '
    'mnCentre
    '
    Me.mnCentre.Image = CType(resources.GetObject("mnCentre.Image"), System.Drawing.Image)
    Me.mnCentre.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnCentre.Name = "mnCentre"
    Me.mnCentre.Size = New System.Drawing.Size(119, 26)
    Me.mnCentre.Text = "Centre"
    '
    'mnRight
    '
    Me.mnRight.Image = CType(resources.GetObject("mnRight.Image"), System.Drawing.Image)
    Me.mnRight.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnRight.Name = "mnRight"
    Me.mnRight.Size = New System.Drawing.Size(119, 26)
    Me.mnRight.Text = "Right"
    '
    'ToolStripSeparator27
    '
    Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
    Me.ToolStripSeparator27.Size = New System.Drawing.Size(116, 6)
    '
    'mnTop
    '
    Me.mnTop.Image = CType(resources.GetObject("mnTop.Image"), System.Drawing.Image)
    Me.mnTop.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnTop.Name = "mnTop"
    Me.mnTop.Size = New System.Drawing.Size(119, 26)
    Me.mnTop.Text = "Top"
    '
    'mnMiddle
    '
    Me.mnMiddle.Image = CType(resources.GetObject("mnMiddle.Image"), System.Drawing.Image)
    Me.mnMiddle.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnMiddle.Name = "mnMiddle"
    Me.mnMiddle.Size = New System.Drawing.Size(119, 26)
    Me.mnMiddle.Text = "Middle"
    '
    'mnBottom
    '
    Me.mnBottom.Image = CType(resources.GetObject("mnBottom.Image"), System.Drawing.Image)
    Me.mnBottom.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnBottom.Name = "mnBottom"
    Me.mnBottom.Size = New System.Drawing.Size(119, 26)
    Me.mnBottom.Text = "Bottom"
    '
    'dmRotate
    '
    Me.dmRotate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mn0, Me.mn90, Me.mn180, Me.mn270, Me.txRotate})
    Me.dmRotate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.dmRotate.Image = CType(resources.GetObject("dmRotate.Image"), System.Drawing.Image)
    Me.dmRotate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.dmRotate.Name = "dmRotate"
    Me.dmRotate.ShowShortcutKeys = False
    Me.dmRotate.Size = New System.Drawing.Size(169, 26)
    Me.dmRotate.Text = "Rotate"
    '
    'mn0
    '
    Me.mn0.Name = "mn0"
    Me.mn0.Size = New System.Drawing.Size(160, 22)
    Me.mn0.Text = "0"
    '
    'mn90
    '
    Me.mn90.Name = "mn90"
    Me.mn90.ShowShortcutKeys = False
    Me.mn90.Size = New System.Drawing.Size(160, 22)
    Me.mn90.Text = "90"
    '
    'mn180
    '
    Me.mn180.Name = "mn180"
    Me.mn180.ShowShortcutKeys = False
    Me.mn180.Size = New System.Drawing.Size(160, 22)
    Me.mn180.Text = "180"
    '
    'mn270
    '
    Me.mn270.Name = "mn270"
    Me.mn270.ShowShortcutKeys = False
    Me.mn270.Size = New System.Drawing.Size(160, 22)
    Me.mn270.Text = "270"
    '
    'txRotate
    '
    Me.txRotate.AcceptsReturn = True
    Me.txRotate.AcceptsTab = True
    Me.txRotate.AutoSize = False
    Me.txRotate.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txRotate.ClearVisible = False
    Me.txRotate.Delay = 700
    Me.txRotate.Font = New System.Drawing.Font("Segoe UI", 9.0!)
    Me.txRotate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.txRotate.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
    Me.txRotate.MinWidth = 100
    Me.txRotate.Name = "txRotate"
    Me.txRotate.Padding = New System.Windows.Forms.Padding(4)
    Me.txRotate.Prompt = Nothing
    Me.txRotate.SelectOnFocus = True
    Me.txRotate.Size = New System.Drawing.Size(100, 26)
    Me.txRotate.Text = "0"
    '
    'mnAutoFit
    '
    Me.mnAutoFit.CheckOnClick = True
    Me.mnAutoFit.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnAutoFit.Image = CType(resources.GetObject("mnAutoFit.Image"), System.Drawing.Image)
    Me.mnAutoFit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnAutoFit.Name = "mnAutoFit"
    Me.mnAutoFit.ShowShortcutKeys = False
    Me.mnAutoFit.Size = New System.Drawing.Size(169, 26)
    Me.mnAutoFit.Text = "Fit to frame"
    '
    'mnWordWrap
    '
    Me.mnWordWrap.Image = CType(resources.GetObject("mnWordWrap.Image"), System.Drawing.Image)
    Me.mnWordWrap.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnWordWrap.Name = "mnWordWrap"
    Me.mnWordWrap.Size = New System.Drawing.Size(169, 26)
    Me.mnWordWrap.Text = "Word wrap"
    '
    'ToolStripSeparator14
    '
    Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
    Me.ToolStripSeparator14.Size = New System.Drawing.Size(166, 6)
    '
    'mnPerLabel
    '
    Me.mnPerLabel.CheckOnClick = True
    Me.mnPerLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnPerLabel.Image = My.Resources.Resources.perlabel
    Me.mnPerLabel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnPerLabel.Name = "mnPerLabel"
    Me.mnPerLabel.ShowShortcutKeys = False
    Me.mnPerLabel.Size = New System.Drawing.Size(169, 26)
    Me.mnPerLabel.Text = "Item per label"
    '
    'mnMustExist
    '
    Me.mnMustExist.CheckOnClick = True
    Me.mnMustExist.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnMustExist.Image = My.Resources.Resources.mustexist
    Me.mnMustExist.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnMustExist.Name = "mnMustExist"
    Me.mnMustExist.ShowShortcutKeys = False
    Me.mnMustExist.Size = New System.Drawing.Size(169, 26)
    Me.mnMustExist.Text = "Item must exist"
    '
    'mnMustPrint
    '
    Me.mnMustPrint.CheckOnClick = True
    Me.mnMustPrint.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnMustPrint.Image = My.Resources.Resources.mustprint
    Me.mnMustPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnMustPrint.Name = "mnMustPrint"
    Me.mnMustPrint.ShowShortcutKeys = False
    Me.mnMustPrint.Size = New System.Drawing.Size(169, 26)
    Me.mnMustPrint.Text = "Field must print"
    '
    'mnSkipBack
    '
    Me.mnSkipBack.CheckOnClick = True
    Me.mnSkipBack.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnSkipBack.Image = My.Resources.Resources.skipback
    Me.mnSkipBack.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnSkipBack.Name = "mnSkipBack"
    Me.mnSkipBack.ShowShortcutKeys = False
    Me.mnSkipBack.Size = New System.Drawing.Size(169, 26)
    Me.mnSkipBack.Text = "First page on front"
    '
    'ToolStripSeparator23
    '
    Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
    Me.ToolStripSeparator23.Size = New System.Drawing.Size(166, 6)
    '
    'mnOnlyFirst
    '
    Me.mnOnlyFirst.CheckOnClick = True
    Me.mnOnlyFirst.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnOnlyFirst.Image = CType(resources.GetObject("mnOnlyFirst.Image"), System.Drawing.Image)
    Me.mnOnlyFirst.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnOnlyFirst.Name = "mnOnlyFirst"
    Me.mnOnlyFirst.ShowShortcutKeys = False
    Me.mnOnlyFirst.Size = New System.Drawing.Size(169, 26)
    Me.mnOnlyFirst.Text = "First page only"
    '
    'mnAfterFirst
    '
    Me.mnAfterFirst.CheckOnClick = True
    Me.mnAfterFirst.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnAfterFirst.Image = CType(resources.GetObject("mnAfterFirst.Image"), System.Drawing.Image)
    Me.mnAfterFirst.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnAfterFirst.Name = "mnAfterFirst"
    Me.mnAfterFirst.ShowShortcutKeys = False
    Me.mnAfterFirst.Size = New System.Drawing.Size(169, 26)
    Me.mnAfterFirst.Text = "After first page"
    '
    'ToolStripSeparator25
    '
    Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
    Me.ToolStripSeparator25.Size = New System.Drawing.Size(166, 6)
    '
    'mnAfterLast
    '
    Me.mnAfterLast.CheckOnClick = True
    Me.mnAfterLast.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnAfterLast.Image = CType(resources.GetObject("mnAfterLast.Image"), System.Drawing.Image)
    Me.mnAfterLast.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnAfterLast.Name = "mnAfterLast"
    Me.mnAfterLast.ShowShortcutKeys = False
    Me.mnAfterLast.Size = New System.Drawing.Size(169, 26)
    Me.mnAfterLast.Text = "After last page"
    '
    'mnAppend
    '
    Me.mnAppend.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnAppendEnd, Me.mnAppendEven, Me.mnAppendOdd})
    Me.mnAppend.Image = CType(resources.GetObject("mnAppend.Image"), System.Drawing.Image)
    Me.mnAppend.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnAppend.Name = "mnAppend"
    Me.mnAppend.Size = New System.Drawing.Size(169, 26)
    Me.mnAppend.Text = "Append page"
    '
    'mnAppendEnd
    '
    Me.mnAppendEnd.CheckOnClick = True
    Me.mnAppendEnd.Image = My.Resources.Resources.after_end
    Me.mnAppendEnd.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnAppendEnd.Name = "mnAppendEnd"
    Me.mnAppendEnd.ShowShortcutKeys = False
    Me.mnAppendEnd.Size = New System.Drawing.Size(97, 26)
    Me.mnAppendEnd.Text = "End"
    Me.mnAppendEnd.ToolTipText = "Append frame at end"
    '
    'mnAppendEven
    '
    Me.mnAppendEven.CheckOnClick = True
    Me.mnAppendEven.Image = My.Resources.Resources.after_even
    Me.mnAppendEven.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnAppendEven.Name = "mnAppendEven"
    Me.mnAppendEven.ShowShortcutKeys = False
    Me.mnAppendEven.Size = New System.Drawing.Size(97, 26)
    Me.mnAppendEven.Text = "Even"
    Me.mnAppendEven.ToolTipText = "Append frame on even page (back)"
    '
    'mnAppendOdd
    '
    Me.mnAppendOdd.CheckOnClick = True
    Me.mnAppendOdd.Image = My.Resources.Resources.after_odd
    Me.mnAppendOdd.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnAppendOdd.Name = "mnAppendOdd"
    Me.mnAppendOdd.ShowShortcutKeys = False
    Me.mnAppendOdd.Size = New System.Drawing.Size(97, 26)
    Me.mnAppendOdd.Text = "Odd"
    Me.mnAppendOdd.ToolTipText = "Apend frame on odd page (front)"
    '
    'btTable
    '
    Me.btTable.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnHdrColour, Me.ToolStripSeparator3, Me.mnInsColumn, Me.mnRemColumn, Me.ToolStripSeparator8, Me.mnShowRows})
    Me.btTable.Enabled = False
    Me.btTable.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btTable.Image = CType(resources.GetObject("btTable.Image"), System.Drawing.Image)
    Me.btTable.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btTable.Name = "btTable"
    Me.btTable.Size = New System.Drawing.Size(48, 44)
    Me.btTable.Text = "Table"
    Me.btTable.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.btTable.ToolTipText = "Table Options"
    '
    'mnHdrColour
    '
    Me.mnHdrColour.BackColor = System.Drawing.Color.White
    Me.mnHdrColour.DropDown = Me.cmHeaderColour
    Me.mnHdrColour.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnHdrColour.Image = CType(resources.GetObject("mnHdrColour.Image"), System.Drawing.Image)
    Me.mnHdrColour.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnHdrColour.Margin = New System.Windows.Forms.Padding(-24, 0, 0, 0)
    Me.mnHdrColour.Name = "mnHdrColour"
    Me.mnHdrColour.ShowShortcutKeys = False
    Me.mnHdrColour.Size = New System.Drawing.Size(158, 26)
    Me.mnHdrColour.Text = "Header Colour"
    '
    'cmHeaderColour
    '
    Me.cmHeaderColour.BackColor = System.Drawing.Color.White
    Me.cmHeaderColour.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnHeaderColour})
    Me.cmHeaderColour.MaximumSize = New System.Drawing.Size(224, 0)
    Me.cmHeaderColour.Name = "MenColor"
    Me.cmHeaderColour.OwnerItem = Me.cmHdrColour
    Me.cmHeaderColour.ShowImageMargin = False
    Me.cmHeaderColour.Size = New System.Drawing.Size(224, 140)
    '
    'mnHeaderColour
    '
    Me.mnHeaderColour.BackColor = System.Drawing.Color.White
    Me.mnHeaderColour.Colour = System.Drawing.Color.Empty
    Me.mnHeaderColour.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnHeaderColour.Margin = New System.Windows.Forms.Padding(0)
    Me.mnHeaderColour.Name = "mnHeaderColour"
    Me.mnHeaderColour.Padding = New System.Windows.Forms.Padding(0, 0, 0, 12)
    Me.mnHeaderColour.PastelColours = False
    Me.mnHeaderColour.Size = New System.Drawing.Size(204, 136)
    '
    'ToolStripSeparator3
    '
    Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
    Me.ToolStripSeparator3.Size = New System.Drawing.Size(155, 6)
    '
    'mnInsColumn
    '
    Me.mnInsColumn.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnInsColumn.Image = CType(resources.GetObject("mnInsColumn.Image"), System.Drawing.Image)
    Me.mnInsColumn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnInsColumn.Name = "mnInsColumn"
    Me.mnInsColumn.ShowShortcutKeys = False
    Me.mnInsColumn.Size = New System.Drawing.Size(158, 26)
    Me.mnInsColumn.Text = "Column Before"
    '
    'mnRemColumn
    '
    Me.mnRemColumn.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnRemColumn.Image = CType(resources.GetObject("mnRemColumn.Image"), System.Drawing.Image)
    Me.mnRemColumn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnRemColumn.Name = "mnRemColumn"
    Me.mnRemColumn.ShowShortcutKeys = False
    Me.mnRemColumn.Size = New System.Drawing.Size(158, 26)
    Me.mnRemColumn.Text = "Remove Column"
    '
    'ToolStripSeparator8
    '
    Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
    Me.ToolStripSeparator8.Size = New System.Drawing.Size(155, 6)
    '
    'mnShowRows
    '
    Me.mnShowRows.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnSubTotal, Me.mnCarriage, Me.mnDiscount, Me.mnCharges, Me.mnTax})
    Me.mnShowRows.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnShowRows.Image = CType(resources.GetObject("mnShowRows.Image"), System.Drawing.Image)
    Me.mnShowRows.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnShowRows.Name = "mnShowRows"
    Me.mnShowRows.ShowShortcutKeys = False
    Me.mnShowRows.Size = New System.Drawing.Size(158, 26)
    Me.mnShowRows.Text = "Show Rows"
    '
    'mnSubTotal
    '
    Me.mnSubTotal.Name = "mnSubTotal"
    Me.mnSubTotal.Size = New System.Drawing.Size(123, 22)
    Me.mnSubTotal.Text = "Subtotal"
    '
    'mnCarriage
    '
    Me.mnCarriage.Name = "mnCarriage"
    Me.mnCarriage.Size = New System.Drawing.Size(123, 22)
    Me.mnCarriage.Text = "Carriage"
    '
    'mnDiscount
    '
    Me.mnDiscount.Name = "mnDiscount"
    Me.mnDiscount.Size = New System.Drawing.Size(123, 22)
    Me.mnDiscount.Text = "Discount"
    '
    'mnCharges
    '
    Me.mnCharges.Name = "mnCharges"
    Me.mnCharges.Size = New System.Drawing.Size(123, 22)
    Me.mnCharges.Text = "Charges"
    '
    'mnTax
    '
    Me.mnTax.Name = "mnTax"
    Me.mnTax.Size = New System.Drawing.Size(123, 22)
    Me.mnTax.Text = "Tax"
    '
    'btBorder
    '
    Me.btBorder.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnBdrStyle, Me.mnBdrWidth, Me.mnBdrColor})
    Me.btBorder.Enabled = False
    Me.btBorder.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
    Me.mnBdrStyle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
    Me.mnBdrWidth.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
    Me.msBdr1px.Size = New System.Drawing.Size(121, 26)
    Me.msBdr1px.Text = "Hairline"
    '
    'msBdrHalf
    '
    Me.msBdrHalf.Image = CType(resources.GetObject("msBdrHalf.Image"), System.Drawing.Image)
    Me.msBdrHalf.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.msBdrHalf.Name = "msBdrHalf"
    Me.msBdrHalf.Size = New System.Drawing.Size(121, 26)
    Me.msBdrHalf.Text = ".5mm"
    '
    'msBdr1mm
    '
    Me.msBdr1mm.Image = CType(resources.GetObject("msBdr1mm.Image"), System.Drawing.Image)
    Me.msBdr1mm.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.msBdr1mm.Name = "msBdr1mm"
    Me.msBdr1mm.Size = New System.Drawing.Size(121, 26)
    Me.msBdr1mm.Text = "1mm"
    '
    'msBdr2mm
    '
    Me.msBdr2mm.Image = CType(resources.GetObject("msBdr2mm.Image"), System.Drawing.Image)
    Me.msBdr2mm.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.msBdr2mm.Name = "msBdr2mm"
    Me.msBdr2mm.Size = New System.Drawing.Size(121, 26)
    Me.msBdr2mm.Text = "2mm"
    '
    'msBdr3mm
    '
    Me.msBdr3mm.Image = CType(resources.GetObject("msBdr3mm.Image"), System.Drawing.Image)
    Me.msBdr3mm.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.msBdr3mm.Name = "msBdr3mm"
    Me.msBdr3mm.Size = New System.Drawing.Size(121, 26)
    Me.msBdr3mm.Text = "3mm"
    '
    'msBdr4mm
    '
    Me.msBdr4mm.Image = CType(resources.GetObject("msBdr4mm.Image"), System.Drawing.Image)
    Me.msBdr4mm.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.msBdr4mm.Name = "msBdr4mm"
    Me.msBdr4mm.Size = New System.Drawing.Size(121, 26)
    Me.msBdr4mm.Text = "4mm"
    '
    'msBdr5mm
    '
    Me.msBdr5mm.Image = CType(resources.GetObject("msBdr5mm.Image"), System.Drawing.Image)
    Me.msBdr5mm.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.msBdr5mm.Name = "msBdr5mm"
    Me.msBdr5mm.Size = New System.Drawing.Size(121, 26)
    Me.msBdr5mm.Text = "5mm"
    '
    'mnBdrColor
    '
    Me.mnBdrColor.BackColor = System.Drawing.Color.White
    Me.mnBdrColor.DropDown = Me.cmBorderColour
    Me.mnBdrColor.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnBdrColor.Image = CType(resources.GetObject("mnBdrColor.Image"), System.Drawing.Image)
    Me.mnBdrColor.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnBdrColor.Name = "mnBdrColor"
    Me.mnBdrColor.Size = New System.Drawing.Size(115, 26)
    Me.mnBdrColor.Text = "Colour"
    '
    'cmBorderColour
    '
    Me.cmBorderColour.BackColor = System.Drawing.Color.White
    Me.cmBorderColour.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnBorderColour})
    Me.cmBorderColour.MaximumSize = New System.Drawing.Size(224, 0)
    Me.cmBorderColour.Name = "MenColor"
    Me.cmBorderColour.OwnerItem = Me.mnBdrColor
    Me.cmBorderColour.ShowImageMargin = False
    Me.cmBorderColour.Size = New System.Drawing.Size(224, 140)
    '
    'mnBorderColour
    '
    Me.mnBorderColour.BackColor = System.Drawing.Color.White
    Me.mnBorderColour.Colour = System.Drawing.Color.Empty
    Me.mnBorderColour.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnBorderColour.Margin = New System.Windows.Forms.Padding(0)
    Me.mnBorderColour.Name = "mnBorderColour"
    Me.mnBorderColour.Padding = New System.Windows.Forms.Padding(0, 0, 0, 12)
    Me.mnBorderColour.PastelColours = False
    Me.mnBorderColour.Size = New System.Drawing.Size(204, 136)
    '
    'btBarcode
    '
    Me.btBarcode.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnBarcodeNone, Me.ToolStripSeparator21, Me.mnCode39, Me.mnCode128, Me.mnCodeQR, Me.ToolStripSeparator16, Me.mnNarrow, Me.mnWide, Me.ToolStripSeparator20, Me.mnShowText})
    Me.btBarcode.Enabled = False
    Me.btBarcode.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btBarcode.Image = CType(resources.GetObject("btBarcode.Image"), System.Drawing.Image)
    Me.btBarcode.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btBarcode.Name = "btBarcode"
    Me.btBarcode.Size = New System.Drawing.Size(64, 44)
    Me.btBarcode.Text = "Barcode"
    Me.btBarcode.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    '
    'mnBarcodeNone
    '
    Me.mnBarcodeNone.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
    Me.mnCode39.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnCode39.Image = My.Resources.Resources.barcode_39
    Me.mnCode39.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnCode39.Name = "mnCode39"
    Me.mnCode39.ShowShortcutKeys = False
    Me.mnCode39.Size = New System.Drawing.Size(136, 26)
    Me.mnCode39.Text = "Code 39"
    '
    'mnCode128
    '
    Me.mnCode128.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnCode128.Image = My.Resources.Resources.barcode_128
    Me.mnCode128.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnCode128.Name = "mnCode128"
    Me.mnCode128.ShowShortcutKeys = False
    Me.mnCode128.Size = New System.Drawing.Size(136, 26)
    Me.mnCode128.Text = "Code 128"
    '
    'mnCodeQR
    '
    Me.mnCodeQR.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
    Me.mnNarrow.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnNarrow.Image = My.Resources.Resources.barcode_n
    Me.mnNarrow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnNarrow.Name = "mnNarrow"
    Me.mnNarrow.ShowShortcutKeys = False
    Me.mnNarrow.Size = New System.Drawing.Size(136, 26)
    Me.mnNarrow.Text = "Narrow font"
    '
    'mnWide
    '
    Me.mnWide.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
    Me.mnShowText.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnShowText.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.mnShowText.Name = "mnShowText"
    Me.mnShowText.ShowShortcutKeys = False
    Me.mnShowText.Size = New System.Drawing.Size(136, 26)
    Me.mnShowText.Text = "Show Text"
    '
    'cmHdrColour
    '
    Me.cmHdrColour.BackColor = System.Drawing.Color.White
    Me.cmHdrColour.DropDown = Me.cmHeaderColour
    Me.cmHdrColour.Image = CType(resources.GetObject("cmHdrColour.Image"), System.Drawing.Image)
    Me.cmHdrColour.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmHdrColour.Name = "cmHdrColour"
    Me.cmHdrColour.Size = New System.Drawing.Size(158, 26)
    Me.cmHdrColour.Text = "Header Colour"
    '
    'mContext
    '
    Me.mContext.BackColor = System.Drawing.Color.WhiteSmoke
    Me.mContext.ImageScalingSize = New System.Drawing.Size(20, 20)
    Me.mContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmFrame, Me.cmFormat, Me.cmTable, Me.ToolStripSeparator11, Me.cmField, Me.cmReplaceImage, Me.cmSep1, Me.cmCut, Me.cmCopy, Me.cmPaste, Me.cmDelete, Me.cmClear, Me.cmSep2, Me.cmToFront, Me.cmToBack, Me.cmSep3, Me.cmRedo, Me.cmUndo, Me.cmSep4, Me.cmEditReplace, Me.cmEditCN22, Me.cmEditHTML})
    Me.mContext.Name = "mContext"
    Me.mContext.Size = New System.Drawing.Size(178, 476)
    '
    'cmFrame
    '
    Me.cmFrame.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmText, Me.cmImage, Me.cmCarrierLabel, Me.ToolStripSeparator19, Me.cmReplace, Me.cmCN22, Me.cmPageFrame, Me.ToolStripSeparator18, Me.ToolStripMenuItem1, Me.ToolStripMenuItem2})
    Me.cmFrame.Image = CType(resources.GetObject("cmFrame.Image"), System.Drawing.Image)
    Me.cmFrame.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmFrame.Name = "cmFrame"
    Me.cmFrame.Size = New System.Drawing.Size(177, 26)
    Me.cmFrame.Text = "Insert Frame"
    '
    'cmText
    '
    Me.cmText.BackColor = System.Drawing.Color.WhiteSmoke
    Me.cmText.Image = CType(resources.GetObject("cmText.Image"), System.Drawing.Image)
    Me.cmText.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmText.Name = "cmText"
    Me.cmText.Size = New System.Drawing.Size(156, 26)
    Me.cmText.Text = "Text Frame"
    '
    'cmImage
    '
    Me.cmImage.BackColor = System.Drawing.Color.WhiteSmoke
    Me.cmImage.Image = CType(resources.GetObject("cmImage.Image"), System.Drawing.Image)
    Me.cmImage.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmImage.Name = "cmImage"
    Me.cmImage.Size = New System.Drawing.Size(156, 26)
    Me.cmImage.Text = "Image Frame"
    '
    'cmCarrierLabel
    '
    Me.cmCarrierLabel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmLabelHorz, Me.cmLabelVert})
    Me.cmCarrierLabel.Image = My.Resources.Resources.label_active
    Me.cmCarrierLabel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmCarrierLabel.Name = "cmCarrierLabel"
    Me.cmCarrierLabel.Size = New System.Drawing.Size(156, 26)
    Me.cmCarrierLabel.Text = "Carrier Label"
    Me.cmCarrierLabel.ToolTipText = "Insert carrier label frame"
    '
    'cmLabelHorz
    '
    Me.cmLabelHorz.Image = CType(resources.GetObject("cmLabelHorz.Image"), System.Drawing.Image)
    Me.cmLabelHorz.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmLabelHorz.Name = "cmLabelHorz"
    Me.cmLabelHorz.Size = New System.Drawing.Size(135, 26)
    Me.cmLabelHorz.Text = "Horizontal"
    Me.cmLabelHorz.ToolTipText = "Horizontal label frame"
    '
    'cmLabelVert
    '
    Me.cmLabelVert.Image = CType(resources.GetObject("cmLabelVert.Image"), System.Drawing.Image)
    Me.cmLabelVert.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmLabelVert.Name = "cmLabelVert"
    Me.cmLabelVert.Size = New System.Drawing.Size(135, 26)
    Me.cmLabelVert.Text = "Vertical"
    Me.cmLabelVert.ToolTipText = "Vertical label frame"
    '
    'ToolStripSeparator19
    '
    Me.ToolStripSeparator19.BackColor = System.Drawing.Color.WhiteSmoke
    Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
    Me.ToolStripSeparator19.Size = New System.Drawing.Size(153, 6)
    '
    'cmReplace
    '
    Me.cmReplace.BackColor = System.Drawing.Color.WhiteSmoke
    Me.cmReplace.Image = CType(resources.GetObject("cmReplace.Image"), System.Drawing.Image)
    Me.cmReplace.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmReplace.Name = "cmReplace"
    Me.cmReplace.Size = New System.Drawing.Size(156, 26)
    Me.cmReplace.Text = "Replaceable"
    '
    'cmCN22
    '
    Me.cmCN22.BackColor = System.Drawing.Color.WhiteSmoke
    Me.cmCN22.Image = CType(resources.GetObject("cmCN22.Image"), System.Drawing.Image)
    Me.cmCN22.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmCN22.Name = "cmCN22"
    Me.cmCN22.Size = New System.Drawing.Size(156, 26)
    Me.cmCN22.Text = "CN22 Form"
    '
    'cmPageFrame
    '
    Me.cmPageFrame.Image = CType(resources.GetObject("cmPageFrame.Image"), System.Drawing.Image)
    Me.cmPageFrame.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmPageFrame.Name = "cmPageFrame"
    Me.cmPageFrame.Size = New System.Drawing.Size(156, 26)
    Me.cmPageFrame.Text = "Page Frame"
    Me.cmPageFrame.ToolTipText = "Frame that is only repeated on each page"
    '
    'ToolStripSeparator18
    '
    Me.ToolStripSeparator18.BackColor = System.Drawing.Color.WhiteSmoke
    Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
    Me.ToolStripSeparator18.Size = New System.Drawing.Size(153, 6)
    '
    'ToolStripMenuItem1
    '
    Me.ToolStripMenuItem1.BackColor = System.Drawing.Color.WhiteSmoke
    Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmInv, Me.cmInvVAT, Me.cmInvImage, Me.cmInvImageVAT})
    Me.ToolStripMenuItem1.Image = CType(resources.GetObject("ToolStripMenuItem1.Image"), System.Drawing.Image)
    Me.ToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
    Me.ToolStripMenuItem1.Size = New System.Drawing.Size(156, 26)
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
    Me.ToolStripMenuItem2.Size = New System.Drawing.Size(156, 26)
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
    'cmFormat
    '
    Me.cmFormat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmAlign, Me.cmRotate, Me.cmAutoFit, Me.cmWordWrap, Me.ToolStripSeparator15, Me.cmPerLabel, Me.cmMustExist, Me.cmMustPrint, Me.cmSkipBack, Me.ToolStripSeparator24, Me.cmOnlyFirst, Me.cmAfterFirst, Me.ToolStripSeparator32, Me.cmAfterLast, Me.cmAppend})
    Me.cmFormat.Image = CType(resources.GetObject("cmFormat.Image"), System.Drawing.Image)
    Me.cmFormat.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmFormat.Name = "cmFormat"
    Me.cmFormat.Size = New System.Drawing.Size(177, 26)
    Me.cmFormat.Text = "Frame Format"
    '
    'cmAlign
    '
    Me.cmAlign.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmLeft, Me.cmCentre, Me.cmRight, Me.ToolStripSeparator26, Me.cmTop, Me.cmMiddle, Me.cmBottom})
    Me.cmAlign.Image = CType(resources.GetObject("cmAlign.Image"), System.Drawing.Image)
    Me.cmAlign.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmAlign.Name = "cmAlign"
    Me.cmAlign.Size = New System.Drawing.Size(169, 26)
    Me.cmAlign.Text = "Align"
    '
    'cmLeft
    '
    Me.cmLeft.Image = CType(resources.GetObject("cmLeft.Image"), System.Drawing.Image)
    Me.cmLeft.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmLeft.Name = "cmLeft"
    Me.cmLeft.ShowShortcutKeys = False
    Me.cmLeft.Size = New System.Drawing.Size(111, 26)
    Me.cmLeft.Text = "Left"
    '
    'cmCentre
    '
    Me.cmCentre.Image = CType(resources.GetObject("cmCentre.Image"), System.Drawing.Image)
    Me.cmCentre.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmCentre.Name = "cmCentre"
    Me.cmCentre.ShowShortcutKeys = False
    Me.cmCentre.Size = New System.Drawing.Size(111, 26)
    Me.cmCentre.Text = "Centre"
    '
    'cmRight
    '
    Me.cmRight.Image = CType(resources.GetObject("cmRight.Image"), System.Drawing.Image)
    Me.cmRight.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmRight.Name = "cmRight"
    Me.cmRight.ShowShortcutKeys = False
    Me.cmRight.Size = New System.Drawing.Size(111, 26)
    Me.cmRight.Text = "Right"
    '
    'ToolStripSeparator26
    '
    Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
    Me.ToolStripSeparator26.Size = New System.Drawing.Size(108, 6)
    '
    'cmTop
    '
    Me.cmTop.Image = CType(resources.GetObject("cmTop.Image"), System.Drawing.Image)
    Me.cmTop.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmTop.Name = "cmTop"
    Me.cmTop.ShowShortcutKeys = False
    Me.cmTop.Size = New System.Drawing.Size(111, 26)
    Me.cmTop.Text = "Top"
    '
    'cmMiddle
    '
    Me.cmMiddle.Image = CType(resources.GetObject("cmMiddle.Image"), System.Drawing.Image)
    Me.cmMiddle.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmMiddle.Name = "cmMiddle"
    Me.cmMiddle.ShowShortcutKeys = False
    Me.cmMiddle.Size = New System.Drawing.Size(111, 26)
    Me.cmMiddle.Text = "Middle"
    '
    'cmBottom
    '
    Me.cmBottom.Image = CType(resources.GetObject("cmBottom.Image"), System.Drawing.Image)
    Me.cmBottom.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmBottom.Name = "cmBottom"
    Me.cmBottom.ShowShortcutKeys = False
    Me.cmBottom.Size = New System.Drawing.Size(111, 26)
    Me.cmBottom.Text = "Bottom"
    '
    'cmRotate
    '
    Me.cmRotate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txRotateCM})
    Me.cmRotate.Image = CType(resources.GetObject("cmRotate.Image"), System.Drawing.Image)
    Me.cmRotate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmRotate.Name = "cmRotate"
    Me.cmRotate.ShowShortcutKeys = False
    Me.cmRotate.Size = New System.Drawing.Size(169, 26)
    Me.cmRotate.Text = "Rotate"
    '
    'txRotateCM
    '
    Me.txRotateCM.AcceptsTab = True
    Me.txRotateCM.AutoSize = False
    Me.txRotateCM.Font = New System.Drawing.Font("Segoe UI", 9.0!)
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
    Me.cmAutoFit.Size = New System.Drawing.Size(169, 26)
    Me.cmAutoFit.Text = "Fit to frame"
    '
    'cmWordWrap
    '
    Me.cmWordWrap.Image = CType(resources.GetObject("cmWordWrap.Image"), System.Drawing.Image)
    Me.cmWordWrap.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmWordWrap.Name = "cmWordWrap"
    Me.cmWordWrap.Size = New System.Drawing.Size(169, 26)
    Me.cmWordWrap.Text = "Word wrap"
    '
    'ToolStripSeparator15
    '
    Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
    Me.ToolStripSeparator15.Size = New System.Drawing.Size(166, 6)
    '
    'cmPerLabel
    '
    Me.cmPerLabel.CheckOnClick = True
    Me.cmPerLabel.Image = My.Resources.Resources.perlabel
    Me.cmPerLabel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmPerLabel.Name = "cmPerLabel"
    Me.cmPerLabel.ShowShortcutKeys = False
    Me.cmPerLabel.Size = New System.Drawing.Size(169, 26)
    Me.cmPerLabel.Text = "Item per label"
    '
    'cmMustExist
    '
    Me.cmMustExist.CheckOnClick = True
    Me.cmMustExist.Image = My.Resources.Resources.mustexist
    Me.cmMustExist.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmMustExist.Name = "cmMustExist"
    Me.cmMustExist.Size = New System.Drawing.Size(169, 26)
    Me.cmMustExist.Text = "Item must exist"
    '
    'cmMustPrint
    '
    Me.cmMustPrint.CheckOnClick = True
    Me.cmMustPrint.Image = My.Resources.Resources.mustprint
    Me.cmMustPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmMustPrint.Name = "cmMustPrint"
    Me.cmMustPrint.ShowShortcutKeys = False
    Me.cmMustPrint.Size = New System.Drawing.Size(169, 26)
    Me.cmMustPrint.Text = "Field must print"
    '
    'cmSkipBack
    '
    Me.cmSkipBack.CheckOnClick = True
    Me.cmSkipBack.Image = My.Resources.Resources.skipback
    Me.cmSkipBack.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmSkipBack.Name = "cmSkipBack"
    Me.cmSkipBack.ShowShortcutKeys = False
    Me.cmSkipBack.Size = New System.Drawing.Size(169, 26)
    Me.cmSkipBack.Text = "First page on front"
    '
    'ToolStripSeparator24
    '
    Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
    Me.ToolStripSeparator24.Size = New System.Drawing.Size(166, 6)
    '
    'cmOnlyFirst
    '
    Me.cmOnlyFirst.CheckOnClick = True
    Me.cmOnlyFirst.Image = My.Resources.Resources.first
    Me.cmOnlyFirst.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmOnlyFirst.Name = "cmOnlyFirst"
    Me.cmOnlyFirst.Size = New System.Drawing.Size(169, 26)
    Me.cmOnlyFirst.Text = "First page only"
    '
    'cmAfterFirst
    '
    Me.cmAfterFirst.CheckOnClick = True
    Me.cmAfterFirst.Image = CType(resources.GetObject("cmAfterFirst.Image"), System.Drawing.Image)
    Me.cmAfterFirst.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmAfterFirst.Name = "cmAfterFirst"
    Me.cmAfterFirst.Size = New System.Drawing.Size(169, 26)
    Me.cmAfterFirst.Text = "After first page"
    '
    'ToolStripSeparator32
    '
    Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
    Me.ToolStripSeparator32.Size = New System.Drawing.Size(166, 6)
    '
    'cmAfterLast
    '
    Me.cmAfterLast.CheckOnClick = True
    Me.cmAfterLast.Image = CType(resources.GetObject("cmAfterLast.Image"), System.Drawing.Image)
    Me.cmAfterLast.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmAfterLast.Name = "cmAfterLast"
    Me.cmAfterLast.Size = New System.Drawing.Size(169, 26)
    Me.cmAfterLast.Text = "After last page"
    '
    'cmAppend
    '
    Me.cmAppend.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmAppendEnd, Me.cmAppendEven, Me.cmAppendOdd})
    Me.cmAppend.Image = CType(resources.GetObject("cmAppend.Image"), System.Drawing.Image)
    Me.cmAppend.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmAppend.Name = "cmAppend"
    Me.cmAppend.Size = New System.Drawing.Size(169, 26)
    Me.cmAppend.Text = "Append page"
    '
    'cmAppendEnd
    '
    Me.cmAppendEnd.CheckOnClick = True
    Me.cmAppendEnd.Image = My.Resources.Resources.after_end
    Me.cmAppendEnd.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmAppendEnd.Name = "cmAppendEnd"
    Me.cmAppendEnd.ShowShortcutKeys = False
    Me.cmAppendEnd.Size = New System.Drawing.Size(97, 26)
    Me.cmAppendEnd.Text = "End"
    Me.cmAppendEnd.ToolTipText = "Append frame at end"
    '
    'cmAppendEven
    '
    Me.cmAppendEven.CheckOnClick = True
    Me.cmAppendEven.Image = My.Resources.Resources.after_even
    Me.cmAppendEven.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmAppendEven.Name = "cmAppendEven"
    Me.cmAppendEven.ShowShortcutKeys = False
    Me.cmAppendEven.Size = New System.Drawing.Size(97, 26)
    Me.cmAppendEven.Text = "Even"
    Me.cmAppendEven.ToolTipText = "Append frame on even page (back)"
    '
    'cmAppendOdd
    '
    Me.cmAppendOdd.CheckOnClick = True
    Me.cmAppendOdd.Image = My.Resources.Resources.after_odd
    Me.cmAppendOdd.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmAppendOdd.Name = "cmAppendOdd"
    Me.cmAppendOdd.ShowShortcutKeys = False
    Me.cmAppendOdd.Size = New System.Drawing.Size(97, 26)
    Me.cmAppendOdd.Text = "Odd"
    Me.cmAppendOdd.ToolTipText = "Apend frame on odd page (front)"
    '
    'cmTable
    '
    Me.cmTable.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmHdrColour, Me.ToolStripSeparator29, Me.cmInsColumn, Me.cmRemColumn, Me.ToolStripSeparator30, Me.cmShowRows})
    Me.cmTable.Image = CType(resources.GetObject("cmTable.Image"), System.Drawing.Image)
    Me.cmTable.Name = "cmTable"
    Me.cmTable.Size = New System.Drawing.Size(177, 26)
    Me.cmTable.Text = "Table Layout"
    '
    'ToolStripSeparator29
    '
    Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
    Me.ToolStripSeparator29.Size = New System.Drawing.Size(155, 6)
    '
    'cmInsColumn
    '
    Me.cmInsColumn.Image = CType(resources.GetObject("cmInsColumn.Image"), System.Drawing.Image)
    Me.cmInsColumn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmInsColumn.Name = "cmInsColumn"
    Me.cmInsColumn.ShowShortcutKeys = False
    Me.cmInsColumn.Size = New System.Drawing.Size(158, 26)
    Me.cmInsColumn.Text = "Column Before"
    '
    'cmRemColumn
    '
    Me.cmRemColumn.Image = CType(resources.GetObject("cmRemColumn.Image"), System.Drawing.Image)
    Me.cmRemColumn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmRemColumn.Name = "cmRemColumn"
    Me.cmRemColumn.ShowShortcutKeys = False
    Me.cmRemColumn.Size = New System.Drawing.Size(158, 26)
    Me.cmRemColumn.Text = "Remove Column"
    '
    'ToolStripSeparator30
    '
    Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
    Me.ToolStripSeparator30.Size = New System.Drawing.Size(155, 6)
    '
    'cmShowRows
    '
    Me.cmShowRows.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem10, Me.ToolStripMenuItem11, Me.ToolStripMenuItem12, Me.ToolStripMenuItem13, Me.ToolStripMenuItem14})
    Me.cmShowRows.Image = CType(resources.GetObject("cmShowRows.Image"), System.Drawing.Image)
    Me.cmShowRows.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmShowRows.Name = "cmShowRows"
    Me.cmShowRows.Size = New System.Drawing.Size(158, 26)
    Me.cmShowRows.Text = "Show Rows"
    '
    'ToolStripMenuItem10
    '
    Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
    Me.ToolStripMenuItem10.Size = New System.Drawing.Size(123, 22)
    Me.ToolStripMenuItem10.Text = "Subtotal"
    '
    'ToolStripMenuItem11
    '
    Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
    Me.ToolStripMenuItem11.Size = New System.Drawing.Size(123, 22)
    Me.ToolStripMenuItem11.Text = "Carriage"
    '
    'ToolStripMenuItem12
    '
    Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
    Me.ToolStripMenuItem12.Size = New System.Drawing.Size(123, 22)
    Me.ToolStripMenuItem12.Text = "Discount"
    '
    'ToolStripMenuItem13
    '
    Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
    Me.ToolStripMenuItem13.Size = New System.Drawing.Size(123, 22)
    Me.ToolStripMenuItem13.Text = "Charges"
    '
    'ToolStripMenuItem14
    '
    Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
    Me.ToolStripMenuItem14.Size = New System.Drawing.Size(123, 22)
    Me.ToolStripMenuItem14.Text = "Tax"
    '
    'ToolStripSeparator11
    '
    Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
    Me.ToolStripSeparator11.Size = New System.Drawing.Size(174, 6)
    '
    'cmField
    '
    Me.cmField.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmCustomer, Me.cmDelivery, Me.cmRecord, Me.cmDates, Me.cmInvoice, Me.cmItems, Me.cmLists, Me.cmCarrier, Me.cmSender, Me.cmOther})
    Me.cmField.Image = CType(resources.GetObject("cmField.Image"), System.Drawing.Image)
    Me.cmField.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmField.Name = "cmField"
    Me.cmField.Size = New System.Drawing.Size(177, 26)
    Me.cmField.Text = "Insert Field"
    '
    'cmCustomer
    '
    Me.cmCustomer.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmCustomer.Name = "cmCustomer"
    Me.cmCustomer.Size = New System.Drawing.Size(126, 22)
    Me.cmCustomer.Text = "Customer"
    '
    'cmDelivery
    '
    Me.cmDelivery.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmDelivery.Name = "cmDelivery"
    Me.cmDelivery.Size = New System.Drawing.Size(126, 22)
    Me.cmDelivery.Text = "Delivery"
    '
    'cmRecord
    '
    Me.cmRecord.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmRecord.Name = "cmRecord"
    Me.cmRecord.Size = New System.Drawing.Size(126, 22)
    Me.cmRecord.Text = "Record"
    '
    'cmDates
    '
    Me.cmDates.Name = "cmDates"
    Me.cmDates.Size = New System.Drawing.Size(126, 22)
    Me.cmDates.Text = "Dates"
    '
    'cmInvoice
    '
    Me.cmInvoice.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmInvoice.Name = "cmInvoice"
    Me.cmInvoice.Size = New System.Drawing.Size(126, 22)
    Me.cmInvoice.Text = "Invoice"
    '
    'cmItems
    '
    Me.cmItems.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmItems.Name = "cmItems"
    Me.cmItems.Size = New System.Drawing.Size(126, 22)
    Me.cmItems.Text = "Items"
    '
    'cmLists
    '
    Me.cmLists.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmLists.Name = "cmLists"
    Me.cmLists.Size = New System.Drawing.Size(126, 22)
    Me.cmLists.Text = "Lists"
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
    'cmReplaceImage
    '
    Me.cmReplaceImage.Image = CType(resources.GetObject("cmReplaceImage.Image"), System.Drawing.Image)
    Me.cmReplaceImage.Name = "cmReplaceImage"
    Me.cmReplaceImage.Size = New System.Drawing.Size(177, 26)
    Me.cmReplaceImage.Text = "Replace Image"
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
    'cmSep2
    '
    Me.cmSep2.Name = "cmSep2"
    Me.cmSep2.Size = New System.Drawing.Size(174, 6)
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
    'cmSep3
    '
    Me.cmSep3.Name = "cmSep3"
    Me.cmSep3.Size = New System.Drawing.Size(174, 6)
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
    'cmSep4
    '
    Me.cmSep4.Name = "cmSep4"
    Me.cmSep4.Size = New System.Drawing.Size(174, 6)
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
    Me.cmEditHTML.Image = CType(resources.GetObject("cmEditHTML.Image"), System.Drawing.Image)
    Me.cmEditHTML.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmEditHTML.Name = "cmEditHTML"
    Me.cmEditHTML.Size = New System.Drawing.Size(177, 26)
    Me.cmEditHTML.Text = "Edit HTML"
    '
    'TsLayout
    '
    Me.TsLayout.AutoSize = False
    Me.TsLayout.CanOverflow = False
    Me.TsLayout.Dock = System.Windows.Forms.DockStyle.Left
    Me.TsLayout.Enabled = False
    Me.TsLayout.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.TsLayout.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.TsLayout.ImageScalingSize = New System.Drawing.Size(20, 20)
    Me.TsLayout.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel10, Me.CbPageSize, Me.LbSize, Me.ToolStripLabel22, Me.ToolStripLabel2, Me.ToolStripLabel3, Me.TxMarginLeft, Me.ToolStripLabel11, Me.TxMarginTop, Me.ToolStripLabel12, Me.ToolStripLabel1, Me.ToolStripLabel7, Me.TxLabelWidth, Me.ToolStripLabel13, Me.TxLabelHeight, Me.ToolStripLabel5, Me.ToolStripLabel4, Me.TxCountAcross, Me.ToolStripLabel6, Me.TxCountDown, Me.ToolStripLabel14, Me.ToolStripLabel15, Me.TxGapAcross, Me.ToolStripLabel16, Me.TxGapDown, Me.ToolStripLabel8, Me.ToolStripLabel18, Me.ChShowMain, Me.ToolStripLabel19, Me.ChShowOnlyFirst, Me.ToolStripLabel20, Me.ChShowAfterFirst, Me.ToolStripLabel21, Me.ChShowAfterLast, Me.ToolStripLabel17, Me.ToolStripLabel9, Me.ChBarcode, Me.ChQRCode, Me.ChMustExist, Me.ChMustPrint, Me.ChPerLabel, Me.ChSkipBack, Me.ChFirst, Me.ChAfter, Me.ChLast, Me.ChAppendEnd, Me.ChAppendEven, Me.ChAppendOdd})
    Me.TsLayout.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
    Me.TsLayout.Location = New System.Drawing.Point(0, 80)
    Me.TsLayout.Name = "TsLayout"
    Me.TsLayout.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
    Me.TsLayout.Size = New System.Drawing.Size(220, 710)
    Me.TsLayout.TabIndex = 51
    '
    'ToolStripLabel10
    '
    Me.ToolStripLabel10.AutoSize = False
    Me.ToolStripLabel10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.ToolStripLabel10.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ToolStripLabel10.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
    Me.ToolStripLabel10.Name = "ToolStripLabel10"
    Me.ToolStripLabel10.Padding = New System.Windows.Forms.Padding(4)
    Me.ToolStripLabel10.Size = New System.Drawing.Size(200, 32)
    Me.ToolStripLabel10.Text = "Page layout"
    Me.ToolStripLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'CbPageSize
    '
    Me.CbPageSize.AutoSize = False
    Me.CbPageSize.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.CbPageSize.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.CbPageSize.Image = CType(resources.GetObject("CbPageSize.Image"), System.Drawing.Image)
    Me.CbPageSize.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.CbPageSize.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.CbPageSize.Margin = New System.Windows.Forms.Padding(0)
    Me.CbPageSize.Name = "CbPageSize"
    Me.CbPageSize.Size = New System.Drawing.Size(200, 26)
    Me.CbPageSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'LbSize
    '
    Me.LbSize.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.LbSize.Name = "LbSize"
    Me.LbSize.Padding = New System.Windows.Forms.Padding(4)
    Me.LbSize.Size = New System.Drawing.Size(45, 24)
    Me.LbSize.Text = "Size..."
    Me.LbSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'ToolStripLabel22
    '
    Me.ToolStripLabel22.AutoSize = False
    Me.ToolStripLabel22.Name = "ToolStripLabel22"
    Me.ToolStripLabel22.Size = New System.Drawing.Size(200, 1)
    '
    'ToolStripLabel2
    '
    Me.ToolStripLabel2.AutoSize = False
    Me.ToolStripLabel2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ToolStripLabel2.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
    Me.ToolStripLabel2.Name = "ToolStripLabel2"
    Me.ToolStripLabel2.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
    Me.ToolStripLabel2.Size = New System.Drawing.Size(200, 32)
    Me.ToolStripLabel2.Text = "Page margins (mm) "
    Me.ToolStripLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'ToolStripLabel3
    '
    Me.ToolStripLabel3.AutoSize = False
    Me.ToolStripLabel3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ToolStripLabel3.Margin = New System.Windows.Forms.Padding(8, 0, 0, 0)
    Me.ToolStripLabel3.Name = "ToolStripLabel3"
    Me.ToolStripLabel3.Padding = New System.Windows.Forms.Padding(4)
    Me.ToolStripLabel3.Size = New System.Drawing.Size(50, 26)
    Me.ToolStripLabel3.Text = "Left"
    Me.ToolStripLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'TxMarginLeft
    '
    Me.TxMarginLeft.AcceptsReturn = True
    Me.TxMarginLeft.AcceptsTab = True
    Me.TxMarginLeft.AutoSize = False
    Me.TxMarginLeft.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.TxMarginLeft.ClearVisible = False
    Me.TxMarginLeft.Delay = 700
    Me.TxMarginLeft.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.TxMarginLeft.ForeColor = System.Drawing.Color.Gray
    Me.TxMarginLeft.Margin = New System.Windows.Forms.Padding(0)
    Me.TxMarginLeft.MinWidth = 40
    Me.TxMarginLeft.Name = "TxMarginLeft"
    Me.TxMarginLeft.Padding = New System.Windows.Forms.Padding(4)
    Me.TxMarginLeft.Prompt = Nothing
    Me.TxMarginLeft.SelectOnFocus = True
    Me.TxMarginLeft.Size = New System.Drawing.Size(40, 26)
    '
    'ToolStripLabel11
    '
    Me.ToolStripLabel11.AutoSize = False
    Me.ToolStripLabel11.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ToolStripLabel11.Margin = New System.Windows.Forms.Padding(8, 0, 0, 0)
    Me.ToolStripLabel11.Name = "ToolStripLabel11"
    Me.ToolStripLabel11.Padding = New System.Windows.Forms.Padding(4)
    Me.ToolStripLabel11.Size = New System.Drawing.Size(50, 26)
    Me.ToolStripLabel11.Text = "Top"
    Me.ToolStripLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'TxMarginTop
    '
    Me.TxMarginTop.AcceptsReturn = True
    Me.TxMarginTop.AcceptsTab = True
    Me.TxMarginTop.AutoSize = False
    Me.TxMarginTop.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.TxMarginTop.ClearVisible = False
    Me.TxMarginTop.Delay = 700
    Me.TxMarginTop.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.TxMarginTop.ForeColor = System.Drawing.Color.Gray
    Me.TxMarginTop.Margin = New System.Windows.Forms.Padding(0)
    Me.TxMarginTop.MinWidth = 40
    Me.TxMarginTop.Name = "TxMarginTop"
    Me.TxMarginTop.Padding = New System.Windows.Forms.Padding(4)
    Me.TxMarginTop.Prompt = Nothing
    Me.TxMarginTop.SelectOnFocus = True
    Me.TxMarginTop.Size = New System.Drawing.Size(40, 26)
    '
    'ToolStripLabel12
    '
    Me.ToolStripLabel12.AutoSize = False
    Me.ToolStripLabel12.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ToolStripLabel12.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
    Me.ToolStripLabel12.Name = "ToolStripLabel12"
    Me.ToolStripLabel12.Size = New System.Drawing.Size(200, 32)
    Me.ToolStripLabel12.Text = "Label size (mm) "
    Me.ToolStripLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'ToolStripLabel1
    '
    Me.ToolStripLabel1.AutoSize = False
    Me.ToolStripLabel1.Name = "ToolStripLabel1"
    Me.ToolStripLabel1.Size = New System.Drawing.Size(200, 1)
    '
    'ToolStripLabel7
    '
    Me.ToolStripLabel7.AutoSize = False
    Me.ToolStripLabel7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ToolStripLabel7.Margin = New System.Windows.Forms.Padding(8, 0, 0, 0)
    Me.ToolStripLabel7.Name = "ToolStripLabel7"
    Me.ToolStripLabel7.Padding = New System.Windows.Forms.Padding(4)
    Me.ToolStripLabel7.Size = New System.Drawing.Size(50, 26)
    Me.ToolStripLabel7.Text = "Width"
    Me.ToolStripLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'TxLabelWidth
    '
    Me.TxLabelWidth.AcceptsReturn = True
    Me.TxLabelWidth.AcceptsTab = True
    Me.TxLabelWidth.AutoSize = False
    Me.TxLabelWidth.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.TxLabelWidth.ClearVisible = False
    Me.TxLabelWidth.Delay = 700
    Me.TxLabelWidth.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.TxLabelWidth.ForeColor = System.Drawing.Color.Gray
    Me.TxLabelWidth.Margin = New System.Windows.Forms.Padding(0)
    Me.TxLabelWidth.MinWidth = 40
    Me.TxLabelWidth.Name = "TxLabelWidth"
    Me.TxLabelWidth.Padding = New System.Windows.Forms.Padding(4)
    Me.TxLabelWidth.Prompt = Nothing
    Me.TxLabelWidth.SelectOnFocus = True
    Me.TxLabelWidth.Size = New System.Drawing.Size(40, 26)
    '
    'ToolStripLabel13
    '
    Me.ToolStripLabel13.AutoSize = False
    Me.ToolStripLabel13.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ToolStripLabel13.Margin = New System.Windows.Forms.Padding(8, 0, 0, 0)
    Me.ToolStripLabel13.Name = "ToolStripLabel13"
    Me.ToolStripLabel13.Padding = New System.Windows.Forms.Padding(4)
    Me.ToolStripLabel13.Size = New System.Drawing.Size(50, 26)
    Me.ToolStripLabel13.Text = "Height"
    Me.ToolStripLabel13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'TxLabelHeight
    '
    Me.TxLabelHeight.AcceptsReturn = True
    Me.TxLabelHeight.AcceptsTab = True
    Me.TxLabelHeight.AutoSize = False
    Me.TxLabelHeight.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.TxLabelHeight.ClearVisible = False
    Me.TxLabelHeight.Delay = 700
    Me.TxLabelHeight.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.TxLabelHeight.ForeColor = System.Drawing.Color.Gray
    Me.TxLabelHeight.Margin = New System.Windows.Forms.Padding(0)
    Me.TxLabelHeight.MinWidth = 40
    Me.TxLabelHeight.Name = "TxLabelHeight"
    Me.TxLabelHeight.Padding = New System.Windows.Forms.Padding(4)
    Me.TxLabelHeight.Prompt = Nothing
    Me.TxLabelHeight.SelectOnFocus = True
    Me.TxLabelHeight.Size = New System.Drawing.Size(40, 26)
    '
    'ToolStripLabel5
    '
    Me.ToolStripLabel5.AutoSize = False
    Me.ToolStripLabel5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ToolStripLabel5.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
    Me.ToolStripLabel5.Name = "ToolStripLabel5"
    Me.ToolStripLabel5.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
    Me.ToolStripLabel5.Size = New System.Drawing.Size(200, 32)
    Me.ToolStripLabel5.Text = "Labels on page "
    Me.ToolStripLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'ToolStripLabel4
    '
    Me.ToolStripLabel4.AutoSize = False
    Me.ToolStripLabel4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ToolStripLabel4.Margin = New System.Windows.Forms.Padding(8, 0, 0, 0)
    Me.ToolStripLabel4.Name = "ToolStripLabel4"
    Me.ToolStripLabel4.Padding = New System.Windows.Forms.Padding(4)
    Me.ToolStripLabel4.Size = New System.Drawing.Size(50, 26)
    Me.ToolStripLabel4.Text = "Across"
    Me.ToolStripLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'TxCountAcross
    '
    Me.TxCountAcross.AcceptsReturn = True
    Me.TxCountAcross.AcceptsTab = True
    Me.TxCountAcross.AutoSize = False
    Me.TxCountAcross.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.TxCountAcross.ClearVisible = False
    Me.TxCountAcross.Delay = 700
    Me.TxCountAcross.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.TxCountAcross.ForeColor = System.Drawing.Color.Gray
    Me.TxCountAcross.Margin = New System.Windows.Forms.Padding(0)
    Me.TxCountAcross.MinWidth = 40
    Me.TxCountAcross.Name = "TxCountAcross"
    Me.TxCountAcross.Padding = New System.Windows.Forms.Padding(4)
    Me.TxCountAcross.Prompt = Nothing
    Me.TxCountAcross.SelectOnFocus = True
    Me.TxCountAcross.Size = New System.Drawing.Size(40, 26)
    '
    'ToolStripLabel6
    '
    Me.ToolStripLabel6.AutoSize = False
    Me.ToolStripLabel6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ToolStripLabel6.Margin = New System.Windows.Forms.Padding(8, 0, 0, 0)
    Me.ToolStripLabel6.Name = "ToolStripLabel6"
    Me.ToolStripLabel6.Padding = New System.Windows.Forms.Padding(4)
    Me.ToolStripLabel6.Size = New System.Drawing.Size(50, 26)
    Me.ToolStripLabel6.Text = "Down"
    Me.ToolStripLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'TxCountDown
    '
    Me.TxCountDown.AcceptsReturn = True
    Me.TxCountDown.AcceptsTab = True
    Me.TxCountDown.AutoSize = False
    Me.TxCountDown.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.TxCountDown.ClearVisible = False
    Me.TxCountDown.Delay = 700
    Me.TxCountDown.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.TxCountDown.ForeColor = System.Drawing.Color.Gray
    Me.TxCountDown.Margin = New System.Windows.Forms.Padding(0)
    Me.TxCountDown.MinWidth = 40
    Me.TxCountDown.Name = "TxCountDown"
    Me.TxCountDown.Padding = New System.Windows.Forms.Padding(4)
    Me.TxCountDown.Prompt = Nothing
    Me.TxCountDown.SelectOnFocus = True
    Me.TxCountDown.Size = New System.Drawing.Size(40, 26)
    '
    'ToolStripLabel14
    '
    Me.ToolStripLabel14.AutoSize = False
    Me.ToolStripLabel14.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ToolStripLabel14.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
    Me.ToolStripLabel14.Name = "ToolStripLabel14"
    Me.ToolStripLabel14.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
    Me.ToolStripLabel14.Size = New System.Drawing.Size(200, 32)
    Me.ToolStripLabel14.Text = "Gap between labels (mm) "
    Me.ToolStripLabel14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'ToolStripLabel15
    '
    Me.ToolStripLabel15.AutoSize = False
    Me.ToolStripLabel15.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ToolStripLabel15.Margin = New System.Windows.Forms.Padding(8, 0, 0, 0)
    Me.ToolStripLabel15.Name = "ToolStripLabel15"
    Me.ToolStripLabel15.Padding = New System.Windows.Forms.Padding(4)
    Me.ToolStripLabel15.Size = New System.Drawing.Size(50, 26)
    Me.ToolStripLabel15.Text = "Across"
    Me.ToolStripLabel15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'TxGapAcross
    '
    Me.TxGapAcross.AcceptsReturn = True
    Me.TxGapAcross.AcceptsTab = True
    Me.TxGapAcross.AutoSize = False
    Me.TxGapAcross.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.TxGapAcross.ClearVisible = False
    Me.TxGapAcross.Delay = 700
    Me.TxGapAcross.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.TxGapAcross.ForeColor = System.Drawing.Color.Gray
    Me.TxGapAcross.Margin = New System.Windows.Forms.Padding(0)
    Me.TxGapAcross.MinWidth = 40
    Me.TxGapAcross.Name = "TxGapAcross"
    Me.TxGapAcross.Padding = New System.Windows.Forms.Padding(4)
    Me.TxGapAcross.Prompt = Nothing
    Me.TxGapAcross.SelectOnFocus = True
    Me.TxGapAcross.Size = New System.Drawing.Size(40, 26)
    '
    'ToolStripLabel16
    '
    Me.ToolStripLabel16.AutoSize = False
    Me.ToolStripLabel16.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ToolStripLabel16.Margin = New System.Windows.Forms.Padding(8, 0, 0, 0)
    Me.ToolStripLabel16.Name = "ToolStripLabel16"
    Me.ToolStripLabel16.Padding = New System.Windows.Forms.Padding(4)
    Me.ToolStripLabel16.Size = New System.Drawing.Size(50, 26)
    Me.ToolStripLabel16.Text = "Down"
    Me.ToolStripLabel16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'TxGapDown
    '
    Me.TxGapDown.AcceptsReturn = True
    Me.TxGapDown.AcceptsTab = True
    Me.TxGapDown.AutoSize = False
    Me.TxGapDown.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.TxGapDown.ClearVisible = False
    Me.TxGapDown.Delay = 700
    Me.TxGapDown.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.TxGapDown.ForeColor = System.Drawing.Color.Gray
    Me.TxGapDown.Margin = New System.Windows.Forms.Padding(0)
    Me.TxGapDown.MinWidth = 40
    Me.TxGapDown.Name = "TxGapDown"
    Me.TxGapDown.Padding = New System.Windows.Forms.Padding(4)
    Me.TxGapDown.Prompt = Nothing
    Me.TxGapDown.SelectOnFocus = True
    Me.TxGapDown.Size = New System.Drawing.Size(40, 26)
    '
    'ToolStripLabel8
    '
    Me.ToolStripLabel8.AutoSize = False
    Me.ToolStripLabel8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ToolStripLabel8.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
    Me.ToolStripLabel8.Name = "ToolStripLabel8"
    Me.ToolStripLabel8.Size = New System.Drawing.Size(200, 32)
    Me.ToolStripLabel8.Text = "Show layers "
    Me.ToolStripLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'ToolStripLabel18
    '
    Me.ToolStripLabel18.AutoSize = False
    Me.ToolStripLabel18.Name = "ToolStripLabel18"
    Me.ToolStripLabel18.Size = New System.Drawing.Size(200, 1)
    '
    'ChShowMain
    '
    Me.ChShowMain.Checked = True
    Me.ChShowMain.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ChShowMain.Image = CType(resources.GetObject("ChShowMain.Image"), System.Drawing.Image)
    Me.ChShowMain.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.ChShowMain.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.ChShowMain.Margin = New System.Windows.Forms.Padding(8, 4, 0, 0)
    Me.ChShowMain.Name = "ChShowMain"
    Me.ChShowMain.Padding = New System.Windows.Forms.Padding(40, 4, 4, 0)
    Me.ChShowMain.Size = New System.Drawing.Size(135, 24)
    Me.ChShowMain.Text = "Main layout"
    Me.ChShowMain.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'ToolStripLabel19
    '
    Me.ToolStripLabel19.AutoSize = False
    Me.ToolStripLabel19.Name = "ToolStripLabel19"
    Me.ToolStripLabel19.Size = New System.Drawing.Size(200, 1)
    '
    'ChShowOnlyFirst
    '
    Me.ChShowOnlyFirst.Checked = True
    Me.ChShowOnlyFirst.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ChShowOnlyFirst.Image = CType(resources.GetObject("ChShowOnlyFirst.Image"), System.Drawing.Image)
    Me.ChShowOnlyFirst.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.ChShowOnlyFirst.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.ChShowOnlyFirst.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ChShowOnlyFirst.Margin = New System.Windows.Forms.Padding(8, 4, 0, 0)
    Me.ChShowOnlyFirst.Name = "ChShowOnlyFirst"
    Me.ChShowOnlyFirst.Padding = New System.Windows.Forms.Padding(40, 4, 4, 0)
    Me.ChShowOnlyFirst.Size = New System.Drawing.Size(116, 20)
    Me.ChShowOnlyFirst.Text = "Only first"
    Me.ChShowOnlyFirst.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'ToolStripLabel20
    '
    Me.ToolStripLabel20.AutoSize = False
    Me.ToolStripLabel20.Name = "ToolStripLabel20"
    Me.ToolStripLabel20.Size = New System.Drawing.Size(200, 1)
    '
    'ChShowAfterFirst
    '
    Me.ChShowAfterFirst.Checked = True
    Me.ChShowAfterFirst.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ChShowAfterFirst.Image = CType(resources.GetObject("ChShowAfterFirst.Image"), System.Drawing.Image)
    Me.ChShowAfterFirst.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.ChShowAfterFirst.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.ChShowAfterFirst.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ChShowAfterFirst.Margin = New System.Windows.Forms.Padding(8, 4, 0, 0)
    Me.ChShowAfterFirst.Name = "ChShowAfterFirst"
    Me.ChShowAfterFirst.Padding = New System.Windows.Forms.Padding(40, 4, 4, 0)
    Me.ChShowAfterFirst.Size = New System.Drawing.Size(117, 20)
    Me.ChShowAfterFirst.Text = "After first"
    Me.ChShowAfterFirst.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'ToolStripLabel21
    '
    Me.ToolStripLabel21.AutoSize = False
    Me.ToolStripLabel21.Name = "ToolStripLabel21"
    Me.ToolStripLabel21.Size = New System.Drawing.Size(200, 1)
    '
    'ChShowAfterLast
    '
    Me.ChShowAfterLast.Checked = True
    Me.ChShowAfterLast.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ChShowAfterLast.Image = CType(resources.GetObject("ChShowAfterLast.Image"), System.Drawing.Image)
    Me.ChShowAfterLast.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.ChShowAfterLast.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.ChShowAfterLast.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ChShowAfterLast.Margin = New System.Windows.Forms.Padding(8, 4, 0, 0)
    Me.ChShowAfterLast.Name = "ChShowAfterLast"
    Me.ChShowAfterLast.Padding = New System.Windows.Forms.Padding(40, 4, 4, 0)
    Me.ChShowAfterLast.Size = New System.Drawing.Size(119, 24)
    Me.ChShowAfterLast.Text = "After last"
    Me.ChShowAfterLast.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'ToolStripLabel17
    '
    Me.ToolStripLabel17.AutoSize = False
    Me.ToolStripLabel17.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ToolStripLabel17.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
    Me.ToolStripLabel17.Name = "ToolStripLabel17"
    Me.ToolStripLabel17.Size = New System.Drawing.Size(200, 32)
    Me.ToolStripLabel17.Text = "Frame format "
    Me.ToolStripLabel17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'ToolStripLabel9
    '
    Me.ToolStripLabel9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.ToolStripLabel9.Name = "ToolStripLabel9"
    Me.ToolStripLabel9.Size = New System.Drawing.Size(0, 0)
    Me.ToolStripLabel9.Text = "ToolStripLabel9"
    '
    'ChBarcode
    '
    Me.ChBarcode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.ChBarcode.Image = My.Resources.Resources.Barcode
    Me.ChBarcode.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ChBarcode.Name = "ChBarcode"
    Me.ChBarcode.Padding = New System.Windows.Forms.Padding(2)
    Me.ChBarcode.Size = New System.Drawing.Size(28, 28)
    Me.ChBarcode.Text = "Print as barcode"
    Me.ChBarcode.ToolTipText = "Print as barcode"
    '
    'ChQRCode
    '
    Me.ChQRCode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.ChQRCode.Image = My.Resources.Resources.barcode_QR
    Me.ChQRCode.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ChQRCode.Name = "ChQRCode"
    Me.ChQRCode.Padding = New System.Windows.Forms.Padding(2)
    Me.ChQRCode.Size = New System.Drawing.Size(28, 28)
    Me.ChQRCode.Text = "Print as QR Code"
    '
    'ChMustExist
    '
    Me.ChMustExist.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.ChMustExist.Image = My.Resources.Resources.mustexist
    Me.ChMustExist.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ChMustExist.Name = "ChMustExist"
    Me.ChMustExist.Padding = New System.Windows.Forms.Padding(2)
    Me.ChMustExist.Size = New System.Drawing.Size(28, 28)
    Me.ChMustExist.Text = "Frame must exist"
    '
    'ChMustPrint
    '
    Me.ChMustPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.ChMustPrint.Image = My.Resources.Resources.mustprint
    Me.ChMustPrint.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ChMustPrint.Name = "ChMustPrint"
    Me.ChMustPrint.Padding = New System.Windows.Forms.Padding(2)
    Me.ChMustPrint.Size = New System.Drawing.Size(28, 28)
    Me.ChMustPrint.Text = "Frame must print"
    '
    'ChPerLabel
    '
    Me.ChPerLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.ChPerLabel.Image = My.Resources.Resources.perlabel
    Me.ChPerLabel.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ChPerLabel.Name = "ChPerLabel"
    Me.ChPerLabel.Padding = New System.Windows.Forms.Padding(2)
    Me.ChPerLabel.Size = New System.Drawing.Size(28, 28)
    Me.ChPerLabel.Text = "Item per label"
    '
    'ChSkipBack
    '
    Me.ChSkipBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.ChSkipBack.Image = My.Resources.Resources.skipback
    Me.ChSkipBack.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ChSkipBack.Name = "ChSkipBack"
    Me.ChSkipBack.Padding = New System.Windows.Forms.Padding(2)
    Me.ChSkipBack.Size = New System.Drawing.Size(28, 28)
    Me.ChSkipBack.Text = "Skip printing on back page"
    '
    'ChFirst
    '
    Me.ChFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.ChFirst.Image = My.Resources.Resources.first
    Me.ChFirst.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ChFirst.Name = "ChFirst"
    Me.ChFirst.Padding = New System.Windows.Forms.Padding(2)
    Me.ChFirst.Size = New System.Drawing.Size(28, 28)
    Me.ChFirst.Text = "Print on first page"
    '
    'ChAfter
    '
    Me.ChAfter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.ChAfter.Image = My.Resources.Resources.after
    Me.ChAfter.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ChAfter.Name = "ChAfter"
    Me.ChAfter.Padding = New System.Windows.Forms.Padding(2)
    Me.ChAfter.Size = New System.Drawing.Size(28, 28)
    Me.ChAfter.Text = "Print after first page"
    '
    'ChLast
    '
    Me.ChLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.ChLast.Image = My.Resources.Resources.last
    Me.ChLast.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ChLast.Name = "ChLast"
    Me.ChLast.Padding = New System.Windows.Forms.Padding(2)
    Me.ChLast.Size = New System.Drawing.Size(28, 28)
    Me.ChLast.Text = "Print after last"
    '
    'ChAppendEnd
    '
    Me.ChAppendEnd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.ChAppendEnd.Image = My.Resources.Resources.after_end
    Me.ChAppendEnd.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ChAppendEnd.Name = "ChAppendEnd"
    Me.ChAppendEnd.Padding = New System.Windows.Forms.Padding(2)
    Me.ChAppendEnd.Size = New System.Drawing.Size(28, 28)
    Me.ChAppendEnd.Text = "Append to end"
    '
    'ChAppendEven
    '
    Me.ChAppendEven.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.ChAppendEven.Image = My.Resources.Resources.after_even
    Me.ChAppendEven.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ChAppendEven.Name = "ChAppendEven"
    Me.ChAppendEven.Padding = New System.Windows.Forms.Padding(2)
    Me.ChAppendEven.Size = New System.Drawing.Size(28, 28)
    Me.ChAppendEven.Text = "Append to even page"
    '
    'ChAppendOdd
    '
    Me.ChAppendOdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.ChAppendOdd.Image = My.Resources.Resources.after_odd
    Me.ChAppendOdd.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ChAppendOdd.Name = "ChAppendOdd"
    Me.ChAppendOdd.Padding = New System.Windows.Forms.Padding(2)
    Me.ChAppendOdd.Size = New System.Drawing.Size(28, 28)
    Me.ChAppendOdd.Text = "Append to odd page"
    '
    'TsView
    '
    Me.TsView.BackColor = System.Drawing.Color.WhiteSmoke
    Me.TsView.CanOverflow = False
    Me.TsView.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.TsView.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.TsView.ImageScalingSize = New System.Drawing.Size(24, 24)
    Me.TsView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btZoom})
    Me.TsView.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
    Me.TsView.Location = New System.Drawing.Point(0, 47)
    Me.TsView.Name = "TsView"
    Me.TsView.Padding = New System.Windows.Forms.Padding(0, 2, 37, 0)
    Me.TsView.Size = New System.Drawing.Size(900, 33)
    Me.TsView.TabIndex = 50
    Me.TsView.Text = "View"
    '
    'btZoom
    '
    Me.btZoom.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.btZoom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnZoom150, Me.mnZoom125, Me.mnZoom100, Me.mnZoom75, Me.mnZoom50, Me.mnZoomFit, Me.txZoom})
    Me.btZoom.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
    Me.mnZoom150.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnZoom150.Name = "mnZoom150"
    Me.mnZoom150.Size = New System.Drawing.Size(160, 22)
    Me.mnZoom150.Text = "150%"
    '
    'mnZoom125
    '
    Me.mnZoom125.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnZoom125.Name = "mnZoom125"
    Me.mnZoom125.Size = New System.Drawing.Size(160, 22)
    Me.mnZoom125.Text = "125%"
    '
    'mnZoom100
    '
    Me.mnZoom100.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnZoom100.Name = "mnZoom100"
    Me.mnZoom100.Size = New System.Drawing.Size(160, 22)
    Me.mnZoom100.Text = "100%"
    '
    'mnZoom75
    '
    Me.mnZoom75.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnZoom75.Name = "mnZoom75"
    Me.mnZoom75.Size = New System.Drawing.Size(160, 22)
    Me.mnZoom75.Text = "75%"
    '
    'mnZoom50
    '
    Me.mnZoom50.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnZoom50.Name = "mnZoom50"
    Me.mnZoom50.Size = New System.Drawing.Size(160, 22)
    Me.mnZoom50.Text = "50%"
    '
    'mnZoomFit
    '
    Me.mnZoomFit.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mnZoomFit.Name = "mnZoomFit"
    Me.mnZoomFit.Size = New System.Drawing.Size(160, 22)
    Me.mnZoomFit.Text = "Fit"
    '
    'txZoom
    '
    Me.txZoom.AcceptsReturn = True
    Me.txZoom.AcceptsTab = True
    Me.txZoom.AutoSize = False
    Me.txZoom.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txZoom.ClearVisible = False
    Me.txZoom.Delay = 700
    Me.txZoom.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txZoom.ForeColor = System.Drawing.Color.Black
    Me.txZoom.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
    Me.txZoom.MinWidth = 100
    Me.txZoom.Name = "txZoom"
    Me.txZoom.Padding = New System.Windows.Forms.Padding(4)
    Me.txZoom.Prompt = Nothing
    Me.txZoom.SelectOnFocus = True
    Me.txZoom.Size = New System.Drawing.Size(100, 26)
    '
    'wbEdit
    '
    Me.wbEdit.AllowNavigation = False
    Me.wbEdit.AllowWebBrowserDrop = False
    Me.wbEdit.ContextMenuStrip = Me.mContext
    Me.wbEdit.Dock = System.Windows.Forms.DockStyle.Fill
    Me.wbEdit.IsWebBrowserContextMenuEnabled = False
    Me.wbEdit.Location = New System.Drawing.Point(220, 80)
    Me.wbEdit.MinimumSize = New System.Drawing.Size(23, 21)
    Me.wbEdit.Name = "wbEdit"
    Me.wbEdit.ScriptErrorsSuppressed = True
    Me.wbEdit.Size = New System.Drawing.Size(680, 710)
    Me.wbEdit.TabIndex = 48
    Me.wbEdit.TabStop = False
    Me.wbEdit.WebBrowserShortcutsEnabled = False
    '
    'LayoutFrm
    '
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
    Me.AutoSize = True
    Me.BackColor = System.Drawing.Color.WhiteSmoke
    Me.ClientSize = New System.Drawing.Size(900, 790)
    Me.Controls.Add(Me.wbEdit)
    Me.Controls.Add(Me.TsLayout)
    Me.Controls.Add(Me.TsView)
    Me.Controls.Add(Me.tStrip)
    Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    Me.HelpTopic = "Program_Tabs.Layouts_Tab.html"
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Name = "LayoutFrm"
    Me.Tag = "menu"
    Me.Text = "Layouts (Alt+L)"
    Me.ToolTip.SetToolTip(Me, "Layouts Tab (Alt+L)")
    Me.tStrip.ResumeLayout(False)
    Me.tStrip.PerformLayout()
    Me.cmHeaderColour.ResumeLayout(False)
    Me.cmHeaderColour.PerformLayout()
    Me.cmBorderColour.ResumeLayout(False)
    Me.cmBorderColour.PerformLayout()
    Me.mContext.ResumeLayout(False)
    Me.TsLayout.ResumeLayout(False)
    Me.TsLayout.PerformLayout()
    Me.TsView.ResumeLayout(False)
    Me.TsView.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
End Class
