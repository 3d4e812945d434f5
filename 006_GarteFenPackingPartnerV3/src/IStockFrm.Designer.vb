<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class IStockFrm
    Inherits HForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IStockFrm))
        Me.tStrip = New System.Windows.Forms.ToolStrip()
        Me.txFilter = New GarteFen.Extensions.TSTextBox(Me.components)
        Me.btFilters = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btInvert = New System.Windows.Forms.ToolStripButton()
        Me.btCheck = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btCreate = New System.Windows.Forms.ToolStripButton()
        Me.btClone = New System.Windows.Forms.ToolStripButton()
        Me.btFromFile = New System.Windows.Forms.ToolStripButton()
        Me.btAuto = New System.Windows.Forms.ToolStripButton()
        Me.pnProducts = New System.Windows.Forms.Panel()
        Me.spProducts = New System.Windows.Forms.SplitContainer()
        Me.tbProducts = New GarteFen.Extensions.TableEx()
        Me.TableEx7 = New GarteFen.Extensions.TableEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txTitle = New System.Windows.Forms.TextBox()
        Me.pbImage = New System.Windows.Forms.PictureBox()
        Me.TableEx5 = New GarteFen.Extensions.TableEx()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txBarcode2 = New System.Windows.Forms.TextBox()
        Me.cMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CloneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txBarcode1 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TableEx4 = New GarteFen.Extensions.TableEx()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txWeight = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txDepth = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txWidth = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txHeight = New System.Windows.Forms.TextBox()
        Me.txLocation = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txSKU = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txLowStock = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txQuantity = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txSaleValue = New System.Windows.Forms.TextBox()
        Me.txCostValue = New System.Windows.Forms.TextBox()
        Me.TableEx3 = New GarteFen.Extensions.TableEx()
        Me.TableEx9 = New GarteFen.Extensions.TableEx()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btEditListing = New System.Windows.Forms.Button()
        Me.lbProducts = New System.Windows.Forms.ListBox()
        Me.btAddProduct = New System.Windows.Forms.Button()
        Me.TableEx2 = New GarteFen.Extensions.TableEx()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.lbType = New System.Windows.Forms.Label()
        Me.BtEditSupplier = New System.Windows.Forms.Button()
        Me.lbSuppliers = New System.Windows.Forms.ListBox()
        Me.BtAddSupplier = New System.Windows.Forms.Button()
        Me.TableEx1 = New GarteFen.Extensions.TableEx()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lbListings = New System.Windows.Forms.ListBox()
        Me.BtEditMapping = New System.Windows.Forms.Button()
        Me.BtAddListing = New System.Windows.Forms.Button()
        Me.spSuppliers = New System.Windows.Forms.SplitContainer()
        Me.tsView = New System.Windows.Forms.ToolStrip()
        Me.btView = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnProducts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnSuppliers = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnPurchase = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StockTakeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lbInfo = New System.Windows.Forms.ToolStripLabel()
        Me.tProducts = New GarteFen.PackingPartnerV3.HTMLTable()
        Me.tStrip.SuspendLayout()
        Me.pnProducts.SuspendLayout()
        CType(Me.spProducts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spProducts.Panel1.SuspendLayout()
        Me.spProducts.Panel2.SuspendLayout()
        Me.spProducts.SuspendLayout()
        Me.tbProducts.SuspendLayout()
        Me.TableEx7.SuspendLayout()
        CType(Me.pbImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableEx5.SuspendLayout()
        Me.cMenu.SuspendLayout()
        Me.TableEx4.SuspendLayout()
        Me.TableEx3.SuspendLayout()
        Me.TableEx9.SuspendLayout()
        Me.TableEx2.SuspendLayout()
        Me.TableEx1.SuspendLayout()
        CType(Me.spSuppliers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spSuppliers.SuspendLayout()
        Me.tsView.SuspendLayout()
        Me.SuspendLayout()
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txFilter, Me.btFilters, Me.btInvert, Me.btCheck, Me.ToolStripSeparator4, Me.btCreate, Me.btClone, Me.btFromFile, Me.btAuto})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.tStrip.Size = New System.Drawing.Size(800, 47)
        Me.tStrip.TabIndex = 20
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
        Me.txFilter.Prompt = "Filter products"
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
        Me.btCheck.ToolTipText = "Selected only"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 47)
        '
        'btCreate
        '
        Me.btCreate.Image = CType(resources.GetObject("btCreate.Image"), System.Drawing.Image)
        Me.btCreate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btCreate.Name = "btCreate"
        Me.btCreate.Size = New System.Drawing.Size(45, 44)
        Me.btCreate.Text = "Create"
        Me.btCreate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btCreate.ToolTipText = "Create product"
        '
        'btClone
        '
        Me.btClone.Image = CType(resources.GetObject("btClone.Image"), System.Drawing.Image)
        Me.btClone.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btClone.Name = "btClone"
        Me.btClone.Size = New System.Drawing.Size(42, 44)
        Me.btClone.Text = "Clone"
        Me.btClone.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btClone.ToolTipText = "Clone product details"
        '
        'btFromFile
        '
        Me.btFromFile.Image = CType(resources.GetObject("btFromFile.Image"), System.Drawing.Image)
        Me.btFromFile.Name = "btFromFile"
        Me.btFromFile.Size = New System.Drawing.Size(47, 44)
        Me.btFromFile.Text = "Import"
        Me.btFromFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btAuto
        '
        Me.btAuto.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btAuto.Checked = True
        Me.btAuto.CheckOnClick = True
        Me.btAuto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btAuto.Image = CType(resources.GetObject("btAuto.Image"), System.Drawing.Image)
        Me.btAuto.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btAuto.Margin = New System.Windows.Forms.Padding(0, 1, 4, 2)
        Me.btAuto.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.btAuto.MergeIndex = 0
        Me.btAuto.Name = "btAuto"
        Me.btAuto.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btAuto.Size = New System.Drawing.Size(38, 44)
        Me.btAuto.Text = "Auto"
        Me.btAuto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btAuto.ToolTipText = "Enable automatic save of data"
        '
        'pnProducts
        '
        Me.pnProducts.BackColor = System.Drawing.Color.Gainsboro
        Me.pnProducts.Controls.Add(Me.spProducts)
        Me.pnProducts.Controls.Add(Me.spSuppliers)
        Me.pnProducts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnProducts.Location = New System.Drawing.Point(0, 80)
        Me.pnProducts.Name = "pnProducts"
        Me.pnProducts.Size = New System.Drawing.Size(800, 439)
        Me.pnProducts.TabIndex = 21
        '
        'spProducts
        '
        Me.spProducts.BackColor = System.Drawing.Color.Gainsboro
        Me.spProducts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spProducts.Location = New System.Drawing.Point(0, 0)
        Me.spProducts.Name = "spProducts"
        Me.spProducts.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spProducts.Panel1
        '
        Me.spProducts.Panel1.AutoScroll = True
        Me.spProducts.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.spProducts.Panel1.Controls.Add(Me.tbProducts)
        Me.spProducts.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        '
        'spProducts.Panel2
        '
        Me.spProducts.Panel2.Controls.Add(Me.tProducts)
        Me.spProducts.Size = New System.Drawing.Size(800, 439)
        Me.spProducts.SplitterDistance = 276
        Me.spProducts.SplitterIncrement = 5
        Me.spProducts.TabIndex = 0
        '
        'tbProducts
        '
        Me.tbProducts.AutoSize = True
        Me.tbProducts.ColumnCount = 2
        Me.tbProducts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tbProducts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tbProducts.Controls.Add(Me.TableEx7, 0, 0)
        Me.tbProducts.Controls.Add(Me.TableEx5, 0, 1)
        Me.tbProducts.Controls.Add(Me.TableEx3, 1, 0)
        Me.tbProducts.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbProducts.Enabled = False
        Me.tbProducts.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tbProducts.Location = New System.Drawing.Point(0, 0)
        Me.tbProducts.Name = "tbProducts"
        Me.tbProducts.RowCount = 2
        Me.tbProducts.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbProducts.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbProducts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbProducts.Size = New System.Drawing.Size(800, 276)
        Me.tbProducts.TabIndex = 0
        '
        'TableEx7
        '
        Me.TableEx7.AutoSize = True
        Me.TableEx7.ColumnCount = 3
        Me.TableEx7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableEx7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableEx7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableEx7.Controls.Add(Me.Label1, 0, 0)
        Me.TableEx7.Controls.Add(Me.txTitle, 1, 0)
        Me.TableEx7.Controls.Add(Me.pbImage, 2, 0)
        Me.TableEx7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableEx7.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.TableEx7.Location = New System.Drawing.Point(0, 0)
        Me.TableEx7.Margin = New System.Windows.Forms.Padding(0)
        Me.TableEx7.Name = "TableEx7"
        Me.TableEx7.RowCount = 1
        Me.TableEx7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx7.Size = New System.Drawing.Size(400, 79)
        Me.TableEx7.TabIndex = 25
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 69)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Title"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txTitle
        '
        Me.txTitle.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txTitle.Location = New System.Drawing.Point(87, 7)
        Me.txTitle.Margin = New System.Windows.Forms.Padding(7)
        Me.txTitle.Multiline = True
        Me.txTitle.Name = "txTitle"
        Me.txTitle.Size = New System.Drawing.Size(221, 65)
        Me.txTitle.TabIndex = 15
        '
        'pbImage
        '
        Me.pbImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbImage.Location = New System.Drawing.Point(320, 5)
        Me.pbImage.Margin = New System.Windows.Forms.Padding(5)
        Me.pbImage.Name = "pbImage"
        Me.pbImage.Size = New System.Drawing.Size(75, 69)
        Me.pbImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbImage.TabIndex = 16
        Me.pbImage.TabStop = False
        '
        'TableEx5
        '
        Me.TableEx5.AutoSize = True
        Me.TableEx5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableEx5.ColumnCount = 4
        Me.TableEx5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableEx5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.99999!))
        Me.TableEx5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableEx5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableEx5.Controls.Add(Me.Label10, 2, 3)
        Me.TableEx5.Controls.Add(Me.txBarcode2, 3, 3)
        Me.TableEx5.Controls.Add(Me.txBarcode1, 1, 3)
        Me.TableEx5.Controls.Add(Me.Label5, 0, 3)
        Me.TableEx5.Controls.Add(Me.TableEx4, 0, 4)
        Me.TableEx5.Controls.Add(Me.txLocation, 3, 2)
        Me.TableEx5.Controls.Add(Me.Label8, 2, 2)
        Me.TableEx5.Controls.Add(Me.txSKU, 1, 2)
        Me.TableEx5.Controls.Add(Me.Label7, 0, 2)
        Me.TableEx5.Controls.Add(Me.Label2, 0, 1)
        Me.TableEx5.Controls.Add(Me.txLowStock, 3, 0)
        Me.TableEx5.Controls.Add(Me.Label3, 2, 0)
        Me.TableEx5.Controls.Add(Me.txQuantity, 1, 0)
        Me.TableEx5.Controls.Add(Me.Label16, 0, 0)
        Me.TableEx5.Controls.Add(Me.Label9, 2, 1)
        Me.TableEx5.Controls.Add(Me.txSaleValue, 3, 1)
        Me.TableEx5.Controls.Add(Me.txCostValue, 1, 1)
        Me.TableEx5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableEx5.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.TableEx5.Location = New System.Drawing.Point(0, 79)
        Me.TableEx5.Margin = New System.Windows.Forms.Padding(0)
        Me.TableEx5.Name = "TableEx5"
        Me.TableEx5.RowCount = 5
        Me.TableEx5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableEx5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableEx5.Size = New System.Drawing.Size(400, 197)
        Me.TableEx5.TabIndex = 23
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Location = New System.Drawing.Point(204, 95)
        Me.Label10.Margin = New System.Windows.Forms.Padding(5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 20)
        Me.Label10.TabIndex = 49
        Me.Label10.Text = "Barcode 2"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txBarcode2
        '
        Me.txBarcode2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txBarcode2.ContextMenuStrip = Me.cMenu
        Me.txBarcode2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txBarcode2.Location = New System.Drawing.Point(286, 97)
        Me.txBarcode2.Margin = New System.Windows.Forms.Padding(7)
        Me.txBarcode2.Name = "txBarcode2"
        Me.txBarcode2.Size = New System.Drawing.Size(107, 16)
        Me.txBarcode2.TabIndex = 48
        '
        'cMenu
        '
        Me.cMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmCut, Me.cmCopy, Me.cmPaste, Me.ToolStripSeparator1, Me.CloneToolStripMenuItem})
        Me.cMenu.Name = "cMenu"
        Me.cMenu.Size = New System.Drawing.Size(107, 98)
        '
        'cmCut
        '
        Me.cmCut.Image = CType(resources.GetObject("cmCut.Image"), System.Drawing.Image)
        Me.cmCut.Name = "cmCut"
        Me.cmCut.Size = New System.Drawing.Size(106, 22)
        Me.cmCut.Text = "Cut"
        '
        'cmCopy
        '
        Me.cmCopy.Image = CType(resources.GetObject("cmCopy.Image"), System.Drawing.Image)
        Me.cmCopy.Name = "cmCopy"
        Me.cmCopy.Size = New System.Drawing.Size(106, 22)
        Me.cmCopy.Text = "Copy"
        '
        'cmPaste
        '
        Me.cmPaste.Image = CType(resources.GetObject("cmPaste.Image"), System.Drawing.Image)
        Me.cmPaste.Name = "cmPaste"
        Me.cmPaste.Size = New System.Drawing.Size(106, 22)
        Me.cmPaste.Text = "Paste"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(103, 6)
        '
        'CloneToolStripMenuItem
        '
        Me.CloneToolStripMenuItem.Name = "CloneToolStripMenuItem"
        Me.CloneToolStripMenuItem.Size = New System.Drawing.Size(106, 22)
        Me.CloneToolStripMenuItem.Text = "Clone"
        '
        'txBarcode1
        '
        Me.txBarcode1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txBarcode1.ContextMenuStrip = Me.cMenu
        Me.txBarcode1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txBarcode1.Location = New System.Drawing.Point(87, 97)
        Me.txBarcode1.Margin = New System.Windows.Forms.Padding(7)
        Me.txBarcode1.Name = "txBarcode1"
        Me.txBarcode1.Size = New System.Drawing.Size(105, 16)
        Me.txBarcode1.TabIndex = 46
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(5, 95)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 20)
        Me.Label5.TabIndex = 45
        Me.Label5.Text = "Barcode 1"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableEx4
        '
        Me.TableEx4.AutoSize = True
        Me.TableEx4.ColumnCount = 9
        Me.TableEx5.SetColumnSpan(Me.TableEx4, 4)
        Me.TableEx4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableEx4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableEx4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableEx4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableEx4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableEx4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableEx4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableEx4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableEx4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableEx4.Controls.Add(Me.Label6, 0, 0)
        Me.TableEx4.Controls.Add(Me.Label11, 7, 0)
        Me.TableEx4.Controls.Add(Me.txWeight, 8, 0)
        Me.TableEx4.Controls.Add(Me.Label12, 5, 0)
        Me.TableEx4.Controls.Add(Me.txDepth, 6, 0)
        Me.TableEx4.Controls.Add(Me.Label13, 3, 0)
        Me.TableEx4.Controls.Add(Me.txWidth, 4, 0)
        Me.TableEx4.Controls.Add(Me.Label14, 1, 0)
        Me.TableEx4.Controls.Add(Me.txHeight, 2, 0)
        Me.TableEx4.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableEx4.Location = New System.Drawing.Point(0, 120)
        Me.TableEx4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableEx4.Name = "TableEx4"
        Me.TableEx4.RowCount = 1
        Me.TableEx4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx4.Size = New System.Drawing.Size(400, 30)
        Me.TableEx4.TabIndex = 44
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(5, 5)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 20)
        Me.Label6.TabIndex = 44
        Me.Label6.Text = "Size in mm"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Location = New System.Drawing.Point(320, 5)
        Me.Label11.Margin = New System.Windows.Forms.Padding(5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(21, 20)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "kg"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txWeight
        '
        Me.txWeight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txWeight.ContextMenuStrip = Me.cMenu
        Me.txWeight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txWeight.Location = New System.Drawing.Point(353, 7)
        Me.txWeight.Margin = New System.Windows.Forms.Padding(7)
        Me.txWeight.Name = "txWeight"
        Me.txWeight.Size = New System.Drawing.Size(40, 16)
        Me.txWeight.TabIndex = 7
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Location = New System.Drawing.Point(243, 5)
        Me.Label12.Margin = New System.Windows.Forms.Padding(5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(16, 20)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "D"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txDepth
        '
        Me.txDepth.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txDepth.ContextMenuStrip = Me.cMenu
        Me.txDepth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txDepth.Location = New System.Drawing.Point(271, 7)
        Me.txDepth.Margin = New System.Windows.Forms.Padding(7)
        Me.txDepth.Name = "txDepth"
        Me.txDepth.Size = New System.Drawing.Size(37, 16)
        Me.txDepth.TabIndex = 5
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label13.Location = New System.Drawing.Point(163, 5)
        Me.Label13.Margin = New System.Windows.Forms.Padding(5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(19, 20)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "W"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txWidth
        '
        Me.txWidth.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txWidth.ContextMenuStrip = Me.cMenu
        Me.txWidth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txWidth.Location = New System.Drawing.Point(194, 7)
        Me.txWidth.Margin = New System.Windows.Forms.Padding(7)
        Me.txWidth.Name = "txWidth"
        Me.txWidth.Size = New System.Drawing.Size(37, 16)
        Me.txWidth.TabIndex = 3
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label14.Location = New System.Drawing.Point(85, 5)
        Me.Label14.Margin = New System.Windows.Forms.Padding(5)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(17, 20)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "H"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txHeight
        '
        Me.txHeight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txHeight.ContextMenuStrip = Me.cMenu
        Me.txHeight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txHeight.Location = New System.Drawing.Point(114, 7)
        Me.txHeight.Margin = New System.Windows.Forms.Padding(7)
        Me.txHeight.Name = "txHeight"
        Me.txHeight.Size = New System.Drawing.Size(37, 16)
        Me.txHeight.TabIndex = 1
        '
        'txLocation
        '
        Me.txLocation.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txLocation.ContextMenuStrip = Me.cMenu
        Me.txLocation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txLocation.Location = New System.Drawing.Point(286, 67)
        Me.txLocation.Margin = New System.Windows.Forms.Padding(7)
        Me.txLocation.Name = "txLocation"
        Me.txLocation.Size = New System.Drawing.Size(107, 16)
        Me.txLocation.TabIndex = 38
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(204, 65)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 20)
        Me.Label8.TabIndex = 37
        Me.Label8.Text = "Location"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txSKU
        '
        Me.txSKU.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txSKU.ContextMenuStrip = Me.cMenu
        Me.txSKU.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txSKU.Location = New System.Drawing.Point(87, 67)
        Me.txSKU.Margin = New System.Windows.Forms.Padding(7)
        Me.txSKU.Name = "txSKU"
        Me.txSKU.Size = New System.Drawing.Size(105, 16)
        Me.txSKU.TabIndex = 36
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(5, 65)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 20)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "SKU"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(5, 35)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 20)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Cost price"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txLowStock
        '
        Me.txLowStock.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txLowStock.ContextMenuStrip = Me.cMenu
        Me.txLowStock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txLowStock.Location = New System.Drawing.Point(286, 7)
        Me.txLowStock.Margin = New System.Windows.Forms.Padding(7)
        Me.txLowStock.Name = "txLowStock"
        Me.txLowStock.Size = New System.Drawing.Size(107, 16)
        Me.txLowStock.TabIndex = 33
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(204, 5)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 20)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "Low Stock"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txQuantity
        '
        Me.txQuantity.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txQuantity.ContextMenuStrip = Me.cMenu
        Me.txQuantity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txQuantity.Location = New System.Drawing.Point(87, 7)
        Me.txQuantity.Margin = New System.Windows.Forms.Padding(7)
        Me.txQuantity.Name = "txQuantity"
        Me.txQuantity.Size = New System.Drawing.Size(105, 16)
        Me.txQuantity.TabIndex = 31
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label16.Location = New System.Drawing.Point(5, 5)
        Me.Label16.Margin = New System.Windows.Forms.Padding(5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(70, 20)
        Me.Label16.TabIndex = 30
        Me.Label16.Text = "In Stock"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(204, 35)
        Me.Label9.Margin = New System.Windows.Forms.Padding(5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 20)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Sale Price"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txSaleValue
        '
        Me.txSaleValue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txSaleValue.ContextMenuStrip = Me.cMenu
        Me.txSaleValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txSaleValue.Location = New System.Drawing.Point(286, 37)
        Me.txSaleValue.Margin = New System.Windows.Forms.Padding(7)
        Me.txSaleValue.Name = "txSaleValue"
        Me.txSaleValue.Size = New System.Drawing.Size(107, 16)
        Me.txSaleValue.TabIndex = 3
        '
        'txCostValue
        '
        Me.txCostValue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txCostValue.ContextMenuStrip = Me.cMenu
        Me.txCostValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txCostValue.Location = New System.Drawing.Point(87, 37)
        Me.txCostValue.Margin = New System.Windows.Forms.Padding(7)
        Me.txCostValue.Name = "txCostValue"
        Me.txCostValue.Size = New System.Drawing.Size(105, 16)
        Me.txCostValue.TabIndex = 1
        '
        'TableEx3
        '
        Me.TableEx3.AutoSize = True
        Me.TableEx3.ColumnCount = 1
        Me.TableEx3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableEx3.Controls.Add(Me.TableEx9, 0, 2)
        Me.TableEx3.Controls.Add(Me.TableEx2, 0, 1)
        Me.TableEx3.Controls.Add(Me.TableEx1, 0, 0)
        Me.TableEx3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableEx3.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.TableEx3.Location = New System.Drawing.Point(400, 0)
        Me.TableEx3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableEx3.Name = "TableEx3"
        Me.TableEx3.RowCount = 3
        Me.tbProducts.SetRowSpan(Me.TableEx3, 2)
        Me.TableEx3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx3.Size = New System.Drawing.Size(400, 276)
        Me.TableEx3.TabIndex = 32
        '
        'TableEx9
        '
        Me.TableEx9.AutoSize = True
        Me.TableEx9.ColumnCount = 3
        Me.TableEx9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableEx9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableEx9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableEx9.Controls.Add(Me.Button4, 2, 2)
        Me.TableEx9.Controls.Add(Me.Label17, 0, 0)
        Me.TableEx9.Controls.Add(Me.btEditListing, 2, 1)
        Me.TableEx9.Controls.Add(Me.lbProducts, 1, 0)
        Me.TableEx9.Controls.Add(Me.btAddProduct, 2, 0)
        Me.TableEx9.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableEx9.Location = New System.Drawing.Point(0, 184)
        Me.TableEx9.Margin = New System.Windows.Forms.Padding(0)
        Me.TableEx9.Name = "TableEx9"
        Me.TableEx9.RowCount = 3
        Me.TableEx9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx9.Size = New System.Drawing.Size(400, 92)
        Me.TableEx9.TabIndex = 33
        '
        'Button4
        '
        Me.Button4.AutoSize = True
        Me.Button4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button4.BackColor = System.Drawing.Color.Gainsboro
        Me.Button4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button4.Enabled = False
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Silver
        Me.Button4.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Location = New System.Drawing.Point(335, 63)
        Me.Button4.Margin = New System.Windows.Forms.Padding(5)
        Me.Button4.MaximumSize = New System.Drawing.Size(0, 24)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(60, 24)
        Me.Button4.TabIndex = 34
        Me.Button4.Text = "Remove"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label17.Location = New System.Drawing.Point(5, 5)
        Me.Label17.Margin = New System.Windows.Forms.Padding(5)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(70, 24)
        Me.Label17.TabIndex = 33
        Me.Label17.Text = "Bundled"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btEditListing
        '
        Me.btEditListing.AutoSize = True
        Me.btEditListing.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btEditListing.BackColor = System.Drawing.Color.Gainsboro
        Me.btEditListing.Dock = System.Windows.Forms.DockStyle.Top
        Me.btEditListing.Enabled = False
        Me.btEditListing.FlatAppearance.BorderSize = 0
        Me.btEditListing.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Silver
        Me.btEditListing.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btEditListing.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btEditListing.Location = New System.Drawing.Point(335, 34)
        Me.btEditListing.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.btEditListing.MaximumSize = New System.Drawing.Size(0, 24)
        Me.btEditListing.Name = "btEditListing"
        Me.btEditListing.Size = New System.Drawing.Size(60, 24)
        Me.btEditListing.TabIndex = 15
        Me.btEditListing.Text = "Change"
        Me.btEditListing.UseVisualStyleBackColor = False
        '
        'lbProducts
        '
        Me.lbProducts.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbProducts.ContextMenuStrip = Me.cMenu
        Me.lbProducts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbProducts.FormattingEnabled = True
        Me.lbProducts.IntegralHeight = False
        Me.lbProducts.ItemHeight = 16
        Me.lbProducts.Location = New System.Drawing.Point(85, 5)
        Me.lbProducts.Margin = New System.Windows.Forms.Padding(5)
        Me.lbProducts.Name = "lbProducts"
        Me.TableEx9.SetRowSpan(Me.lbProducts, 3)
        Me.lbProducts.ScrollAlwaysVisible = True
        Me.lbProducts.Size = New System.Drawing.Size(240, 82)
        Me.lbProducts.Sorted = True
        Me.lbProducts.TabIndex = 13
        '
        'btAddProduct
        '
        Me.btAddProduct.AutoSize = True
        Me.btAddProduct.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btAddProduct.BackColor = System.Drawing.Color.Gainsboro
        Me.btAddProduct.Dock = System.Windows.Forms.DockStyle.Top
        Me.btAddProduct.FlatAppearance.BorderSize = 0
        Me.btAddProduct.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Silver
        Me.btAddProduct.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btAddProduct.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btAddProduct.Location = New System.Drawing.Point(335, 5)
        Me.btAddProduct.Margin = New System.Windows.Forms.Padding(5)
        Me.btAddProduct.MaximumSize = New System.Drawing.Size(0, 24)
        Me.btAddProduct.Name = "btAddProduct"
        Me.btAddProduct.Size = New System.Drawing.Size(60, 24)
        Me.btAddProduct.TabIndex = 14
        Me.btAddProduct.Text = "Add"
        Me.btAddProduct.UseVisualStyleBackColor = False
        '
        'TableEx2
        '
        Me.TableEx2.AutoSize = True
        Me.TableEx2.ColumnCount = 3
        Me.TableEx2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableEx2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableEx2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableEx2.Controls.Add(Me.Button3, 2, 2)
        Me.TableEx2.Controls.Add(Me.lbType, 0, 0)
        Me.TableEx2.Controls.Add(Me.BtEditSupplier, 2, 1)
        Me.TableEx2.Controls.Add(Me.lbSuppliers, 1, 0)
        Me.TableEx2.Controls.Add(Me.BtAddSupplier, 2, 0)
        Me.TableEx2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableEx2.Location = New System.Drawing.Point(0, 92)
        Me.TableEx2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableEx2.Name = "TableEx2"
        Me.TableEx2.RowCount = 3
        Me.TableEx2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx2.Size = New System.Drawing.Size(400, 92)
        Me.TableEx2.TabIndex = 20
        '
        'Button3
        '
        Me.Button3.AutoSize = True
        Me.Button3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button3.BackColor = System.Drawing.Color.Gainsboro
        Me.Button3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button3.Enabled = False
        Me.Button3.FlatAppearance.BorderSize = 0
        Me.Button3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Silver
        Me.Button3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Location = New System.Drawing.Point(335, 63)
        Me.Button3.Margin = New System.Windows.Forms.Padding(5)
        Me.Button3.MaximumSize = New System.Drawing.Size(0, 24)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(60, 24)
        Me.Button3.TabIndex = 21
        Me.Button3.Text = "Remove"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'lbType
        '
        Me.lbType.AutoSize = True
        Me.lbType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbType.Location = New System.Drawing.Point(5, 5)
        Me.lbType.Margin = New System.Windows.Forms.Padding(5)
        Me.lbType.Name = "lbType"
        Me.lbType.Size = New System.Drawing.Size(70, 24)
        Me.lbType.TabIndex = 20
        Me.lbType.Text = "Suppliers"
        Me.lbType.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BtEditSupplier
        '
        Me.BtEditSupplier.AutoSize = True
        Me.BtEditSupplier.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtEditSupplier.BackColor = System.Drawing.Color.Gainsboro
        Me.BtEditSupplier.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtEditSupplier.Enabled = False
        Me.BtEditSupplier.FlatAppearance.BorderSize = 0
        Me.BtEditSupplier.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Silver
        Me.BtEditSupplier.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.BtEditSupplier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtEditSupplier.Location = New System.Drawing.Point(335, 34)
        Me.BtEditSupplier.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.BtEditSupplier.MaximumSize = New System.Drawing.Size(0, 24)
        Me.BtEditSupplier.Name = "BtEditSupplier"
        Me.BtEditSupplier.Size = New System.Drawing.Size(60, 24)
        Me.BtEditSupplier.TabIndex = 15
        Me.BtEditSupplier.Text = "Change"
        Me.BtEditSupplier.UseVisualStyleBackColor = False
        '
        'lbSuppliers
        '
        Me.lbSuppliers.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbSuppliers.ContextMenuStrip = Me.cMenu
        Me.lbSuppliers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbSuppliers.FormattingEnabled = True
        Me.lbSuppliers.IntegralHeight = False
        Me.lbSuppliers.ItemHeight = 16
        Me.lbSuppliers.Location = New System.Drawing.Point(85, 5)
        Me.lbSuppliers.Margin = New System.Windows.Forms.Padding(5)
        Me.lbSuppliers.Name = "lbSuppliers"
        Me.TableEx2.SetRowSpan(Me.lbSuppliers, 3)
        Me.lbSuppliers.ScrollAlwaysVisible = True
        Me.lbSuppliers.Size = New System.Drawing.Size(240, 82)
        Me.lbSuppliers.Sorted = True
        Me.lbSuppliers.TabIndex = 13
        '
        'BtAddSupplier
        '
        Me.BtAddSupplier.AutoSize = True
        Me.BtAddSupplier.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtAddSupplier.BackColor = System.Drawing.Color.Gainsboro
        Me.BtAddSupplier.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtAddSupplier.FlatAppearance.BorderSize = 0
        Me.BtAddSupplier.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Silver
        Me.BtAddSupplier.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.BtAddSupplier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtAddSupplier.Location = New System.Drawing.Point(335, 5)
        Me.BtAddSupplier.Margin = New System.Windows.Forms.Padding(5)
        Me.BtAddSupplier.MaximumSize = New System.Drawing.Size(0, 24)
        Me.BtAddSupplier.Name = "BtAddSupplier"
        Me.BtAddSupplier.Size = New System.Drawing.Size(60, 24)
        Me.BtAddSupplier.TabIndex = 14
        Me.BtAddSupplier.Text = "Add"
        Me.BtAddSupplier.UseVisualStyleBackColor = False
        '
        'TableEx1
        '
        Me.TableEx1.AutoSize = True
        Me.TableEx1.ColumnCount = 3
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableEx1.Controls.Add(Me.Button2, 2, 2)
        Me.TableEx1.Controls.Add(Me.Label4, 0, 0)
        Me.TableEx1.Controls.Add(Me.lbListings, 1, 0)
        Me.TableEx1.Controls.Add(Me.BtEditMapping, 2, 1)
        Me.TableEx1.Controls.Add(Me.BtAddListing, 2, 0)
        Me.TableEx1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableEx1.Location = New System.Drawing.Point(0, 0)
        Me.TableEx1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableEx1.Name = "TableEx1"
        Me.TableEx1.RowCount = 3
        Me.TableEx1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx1.Size = New System.Drawing.Size(400, 92)
        Me.TableEx1.TabIndex = 18
        '
        'Button2
        '
        Me.Button2.AutoSize = True
        Me.Button2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button2.BackColor = System.Drawing.Color.Gainsboro
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button2.Enabled = False
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Silver
        Me.Button2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(335, 63)
        Me.Button2.Margin = New System.Windows.Forms.Padding(5)
        Me.Button2.MaximumSize = New System.Drawing.Size(0, 24)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(60, 24)
        Me.Button2.TabIndex = 19
        Me.Button2.Text = "Remove"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(5, 5)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 24)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Listings"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbListings
        '
        Me.lbListings.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbListings.ContextMenuStrip = Me.cMenu
        Me.lbListings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbListings.FormattingEnabled = True
        Me.lbListings.IntegralHeight = False
        Me.lbListings.ItemHeight = 16
        Me.lbListings.Location = New System.Drawing.Point(85, 5)
        Me.lbListings.Margin = New System.Windows.Forms.Padding(5)
        Me.lbListings.Name = "lbListings"
        Me.TableEx1.SetRowSpan(Me.lbListings, 3)
        Me.lbListings.ScrollAlwaysVisible = True
        Me.lbListings.Size = New System.Drawing.Size(240, 82)
        Me.lbListings.Sorted = True
        Me.lbListings.TabIndex = 16
        '
        'BtEditMapping
        '
        Me.BtEditMapping.AutoSize = True
        Me.BtEditMapping.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtEditMapping.BackColor = System.Drawing.Color.Gainsboro
        Me.BtEditMapping.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtEditMapping.Enabled = False
        Me.BtEditMapping.FlatAppearance.BorderSize = 0
        Me.BtEditMapping.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Silver
        Me.BtEditMapping.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.BtEditMapping.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtEditMapping.Location = New System.Drawing.Point(335, 34)
        Me.BtEditMapping.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.BtEditMapping.MaximumSize = New System.Drawing.Size(0, 24)
        Me.BtEditMapping.Name = "BtEditMapping"
        Me.BtEditMapping.Size = New System.Drawing.Size(60, 24)
        Me.BtEditMapping.TabIndex = 15
        Me.BtEditMapping.Text = "Change"
        Me.BtEditMapping.UseVisualStyleBackColor = False
        '
        'BtAddListing
        '
        Me.BtAddListing.AutoSize = True
        Me.BtAddListing.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtAddListing.BackColor = System.Drawing.Color.Gainsboro
        Me.BtAddListing.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtAddListing.FlatAppearance.BorderSize = 0
        Me.BtAddListing.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Silver
        Me.BtAddListing.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.BtAddListing.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtAddListing.Location = New System.Drawing.Point(335, 5)
        Me.BtAddListing.Margin = New System.Windows.Forms.Padding(5)
        Me.BtAddListing.MaximumSize = New System.Drawing.Size(0, 24)
        Me.BtAddListing.Name = "BtAddListing"
        Me.BtAddListing.Size = New System.Drawing.Size(60, 24)
        Me.BtAddListing.TabIndex = 14
        Me.BtAddListing.Text = "Add"
        Me.BtAddListing.UseVisualStyleBackColor = False
        '
        'spSuppliers
        '
        Me.spSuppliers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spSuppliers.Location = New System.Drawing.Point(0, 0)
        Me.spSuppliers.Name = "spSuppliers"
        Me.spSuppliers.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.spSuppliers.Size = New System.Drawing.Size(800, 439)
        Me.spSuppliers.SplitterDistance = 237
        Me.spSuppliers.TabIndex = 1
        '
        'tsView
        '
        Me.tsView.AutoSize = False
        Me.tsView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsView.CanOverflow = False
        Me.tsView.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsView.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btView, Me.lbInfo})
        Me.tsView.Location = New System.Drawing.Point(0, 47)
        Me.tsView.Name = "tsView"
        Me.tsView.Padding = New System.Windows.Forms.Padding(4, 2, 32, 0)
        Me.tsView.Size = New System.Drawing.Size(800, 33)
        Me.tsView.TabIndex = 42
        '
        'btView
        '
        Me.btView.AutoSize = False
        Me.btView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnProducts, Me.mnSuppliers, Me.mnPurchase, Me.ToolStripMenuItem1, Me.StockTakeToolStripMenuItem})
        Me.btView.Image = CType(resources.GetObject("btView.Image"), System.Drawing.Image)
        Me.btView.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btView.Name = "btView"
        Me.btView.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btView.Size = New System.Drawing.Size(100, 28)
        Me.btView.Text = "Products"
        Me.btView.ToolTipText = "Change Inventory View"
        '
        'mnProducts
        '
        Me.mnProducts.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mnProducts.Image = CType(resources.GetObject("mnProducts.Image"), System.Drawing.Image)
        Me.mnProducts.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnProducts.Name = "mnProducts"
        Me.mnProducts.Padding = New System.Windows.Forms.Padding(4, 1, 4, 1)
        Me.mnProducts.ShowShortcutKeys = False
        Me.mnProducts.Size = New System.Drawing.Size(196, 30)
        Me.mnProducts.Text = "Products"
        '
        'mnSuppliers
        '
        Me.mnSuppliers.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mnSuppliers.Image = CType(resources.GetObject("mnSuppliers.Image"), System.Drawing.Image)
        Me.mnSuppliers.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnSuppliers.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.mnSuppliers.Name = "mnSuppliers"
        Me.mnSuppliers.Padding = New System.Windows.Forms.Padding(4, 1, 4, 1)
        Me.mnSuppliers.ShowShortcutKeys = False
        Me.mnSuppliers.Size = New System.Drawing.Size(196, 30)
        Me.mnSuppliers.Text = "Suppliers"
        '
        'mnPurchase
        '
        Me.mnPurchase.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mnPurchase.Image = CType(resources.GetObject("mnPurchase.Image"), System.Drawing.Image)
        Me.mnPurchase.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnPurchase.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.mnPurchase.Name = "mnPurchase"
        Me.mnPurchase.Padding = New System.Windows.Forms.Padding(4, 1, 4, 1)
        Me.mnPurchase.ShowShortcutKeys = False
        Me.mnPurchase.Size = New System.Drawing.Size(196, 30)
        Me.mnPurchase.Text = "Purchasing"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Image = CType(resources.GetObject("ToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.ShowShortcutKeys = False
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(188, 30)
        Me.ToolStripMenuItem1.Text = "Restocking"
        '
        'StockTakeToolStripMenuItem
        '
        Me.StockTakeToolStripMenuItem.Image = CType(resources.GetObject("StockTakeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.StockTakeToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.StockTakeToolStripMenuItem.Name = "StockTakeToolStripMenuItem"
        Me.StockTakeToolStripMenuItem.ShowShortcutKeys = False
        Me.StockTakeToolStripMenuItem.Size = New System.Drawing.Size(188, 30)
        Me.StockTakeToolStripMenuItem.Text = "Inventory"
        '
        'lbInfo
        '
        Me.lbInfo.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lbInfo.Name = "lbInfo"
        Me.lbInfo.Size = New System.Drawing.Size(96, 28)
        Me.lbInfo.Text = "Loading orders..."
        '
        'tProducts
        '
        Me.tProducts.BackColor = System.Drawing.Color.White
        Me.tProducts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tProducts.Location = New System.Drawing.Point(0, 0)
        Me.tProducts.Margin = New System.Windows.Forms.Padding(0)
        Me.tProducts.Name = "tProducts"
        Me.tProducts.Size = New System.Drawing.Size(800, 159)
        Me.tProducts.TabIndex = 0
        '
        'IStockFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(800, 519)
        Me.Controls.Add(Me.pnProducts)
        Me.Controls.Add(Me.tsView)
        Me.Controls.Add(Me.tStrip)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "IStockFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Inventory"
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.pnProducts.ResumeLayout(False)
        Me.spProducts.Panel1.ResumeLayout(False)
        Me.spProducts.Panel1.PerformLayout()
        Me.spProducts.Panel2.ResumeLayout(False)
        CType(Me.spProducts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spProducts.ResumeLayout(False)
        Me.tbProducts.ResumeLayout(False)
        Me.tbProducts.PerformLayout()
        Me.TableEx7.ResumeLayout(False)
        Me.TableEx7.PerformLayout()
        CType(Me.pbImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableEx5.ResumeLayout(False)
        Me.TableEx5.PerformLayout()
        Me.cMenu.ResumeLayout(False)
        Me.TableEx4.ResumeLayout(False)
        Me.TableEx4.PerformLayout()
        Me.TableEx3.ResumeLayout(False)
        Me.TableEx3.PerformLayout()
        Me.TableEx9.ResumeLayout(False)
        Me.TableEx9.PerformLayout()
        Me.TableEx2.ResumeLayout(False)
        Me.TableEx2.PerformLayout()
        Me.TableEx1.ResumeLayout(False)
        Me.TableEx1.PerformLayout()
        CType(Me.spSuppliers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spSuppliers.ResumeLayout(False)
        Me.tsView.ResumeLayout(False)
        Me.tsView.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents tStrip As ToolStrip
    Friend WithEvents btFilters As ToolStripDropDownButton
    Public WithEvents btInvert As ToolStripButton
    Friend WithEvents btCheck As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents btCreate As ToolStripButton
    Friend WithEvents pnProducts As Panel
    Friend WithEvents spProducts As SplitContainer
    Friend WithEvents tbProducts As Extensions.TableEx
    Friend WithEvents tProducts As HTMLTable
    Public WithEvents tsView As ToolStrip
    Public WithEvents btView As ToolStripDropDownButton
    Friend WithEvents lbInfo As ToolStripLabel
    Friend WithEvents mnProducts As ToolStripMenuItem
    Friend WithEvents mnSuppliers As ToolStripMenuItem
    Friend WithEvents mnPurchase As ToolStripMenuItem
    Friend WithEvents btClone As ToolStripButton
    Friend WithEvents cMenu As ContextMenuStrip
    Friend WithEvents cmCut As ToolStripMenuItem
    Friend WithEvents cmCopy As ToolStripMenuItem
    Friend WithEvents cmPaste As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents CloneToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btFromFile As ToolStripButton
    Friend WithEvents TableEx7 As Extensions.TableEx
    Friend WithEvents txTitle As TextBox
    Friend WithEvents pbImage As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents TableEx3 As Extensions.TableEx
    Friend WithEvents TableEx9 As Extensions.TableEx
    Friend WithEvents Label17 As Label
    Friend WithEvents btEditListing As Button
    Friend WithEvents lbProducts As ListBox
    Friend WithEvents btAddProduct As Button
    Friend WithEvents TableEx2 As Extensions.TableEx
    Friend WithEvents lbType As Label
    Friend WithEvents BtEditSupplier As Button
    Friend WithEvents lbSuppliers As ListBox
    Friend WithEvents BtAddSupplier As Button
    Friend WithEvents TableEx1 As Extensions.TableEx
    Friend WithEvents Label4 As Label
    Friend WithEvents lbListings As ListBox
    Friend WithEvents BtEditMapping As Button
    Friend WithEvents BtAddListing As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents TableEx5 As Extensions.TableEx
    Friend WithEvents Label10 As Label
    Friend WithEvents txBarcode2 As TextBox
    Friend WithEvents txBarcode1 As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TableEx4 As Extensions.TableEx
    Friend WithEvents Label6 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents txWeight As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents txDepth As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents txWidth As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents txHeight As TextBox
    Friend WithEvents txLocation As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txSKU As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txLowStock As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txQuantity As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents txSaleValue As TextBox
    Friend WithEvents txCostValue As TextBox
    Friend WithEvents Button4 As Button
    Friend WithEvents StockTakeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents spSuppliers As SplitContainer
    Public WithEvents btAuto As ToolStripButton
    Friend WithEvents txFilter As Extensions.TSTextBox
End Class
