<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CSVImportDlg
    Inherits HelpForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CSVImportDlg))
        Me.tTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tStrip = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.btOpen = New System.Windows.Forms.ToolStripButton()
        Me.btSave = New System.Windows.Forms.ToolStripButton()
        Me.LblName = New System.Windows.Forms.ToolStripLabel()
        Me.btFile = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.Help = New System.Windows.Forms.HelpProvider()
        Me.wbView = New System.Windows.Forms.WebBrowser()
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.lbCaption = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblImport = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnContinue = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TblDefaults = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.ChkReverseJP = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtSellerID = New System.Windows.Forms.TextBox()
        Me.CbxCurrency = New System.Windows.Forms.ComboBox()
        Me.ChkFirstLine = New System.Windows.Forms.CheckBox()
        Me.TxtChannel = New System.Windows.Forms.TextBox()
        Me.CbxFormat = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PnlColumns = New System.Windows.Forms.Panel()
        Me.PnlMap = New System.Windows.Forms.Panel()
        Me.cStrip = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.LblColumn = New System.Windows.Forms.Label()
        Me.ScrLeft = New GarteFen.PackingPartnerV3.RepeatButton()
        Me.ScrRight = New GarteFen.PackingPartnerV3.RepeatButton()
        Me.tStrip.SuspendLayout()
        Me.sStrip.SuspendLayout()
        Me.TblDefaults.SuspendLayout()
        Me.PnlColumns.SuspendLayout()
        Me.PnlMap.SuspendLayout()
        Me.SuspendLayout()
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.CanOverflow = False
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.Help.SetHelpNavigator(Me.tStrip, System.Windows.Forms.HelpNavigator.Topic)
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel3, Me.btOpen, Me.btSave, Me.LblName, Me.btFile, Me.ToolStripLabel2})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(5, 1, 5, 1)
        Me.Help.SetShowHelp(Me.tStrip, True)
        Me.tStrip.Size = New System.Drawing.Size(964, 49)
        Me.tStrip.TabIndex = 1
        Me.tStrip.TabStop = True
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(62, 44)
        Me.ToolStripLabel3.Text = "Template: "
        '
        'btOpen
        '
        Me.btOpen.Image = CType(resources.GetObject("btOpen.Image"), System.Drawing.Image)
        Me.btOpen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btOpen.Name = "btOpen"
        Me.btOpen.Size = New System.Drawing.Size(41, 44)
        Me.btOpen.Text = "Open"
        Me.btOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btOpen.ToolTipText = "Load Template"
        '
        'btSave
        '
        Me.btSave.Image = CType(resources.GetObject("btSave.Image"), System.Drawing.Image)
        Me.btSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(36, 44)
        Me.btSave.Text = "Save"
        Me.btSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btSave.ToolTipText = "Save Template"
        '
        'LblName
        '
        Me.LblName.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblName.Name = "LblName"
        Me.LblName.Size = New System.Drawing.Size(143, 44)
        Me.LblName.Text = "Unsaved Template.import"
        '
        'btFile
        '
        Me.btFile.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btFile.Image = CType(resources.GetObject("btFile.Image"), System.Drawing.Image)
        Me.btFile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFile.Name = "btFile"
        Me.btFile.Size = New System.Drawing.Size(41, 44)
        Me.btFile.Text = "Open"
        Me.btFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btFile.ToolTipText = "Load Template"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel2.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(31, 44)
        Me.ToolStripLabel2.Text = "File: "
        '
        'Help
        '
        Me.Help.HelpNamespace = "packing partner v3.chm"
        '
        'wbView
        '
        Me.wbView.AllowNavigation = False
        Me.wbView.AllowWebBrowserDrop = False
        Me.wbView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Help.SetHelpNavigator(Me.wbView, System.Windows.Forms.HelpNavigator.Topic)
        Me.wbView.IsWebBrowserContextMenuEnabled = False
        Me.wbView.Location = New System.Drawing.Point(0, 165)
        Me.wbView.MinimumSize = New System.Drawing.Size(20, 23)
        Me.wbView.Name = "wbView"
        Me.wbView.ScriptErrorsSuppressed = True
        Me.Help.SetShowHelp(Me.wbView, True)
        Me.wbView.Size = New System.Drawing.Size(964, 248)
        Me.wbView.TabIndex = 0
        Me.wbView.TabStop = False
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbCaption, Me.LblImport, Me.BtnContinue, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 413)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(964, 48)
        Me.sStrip.TabIndex = 2
        '
        'lbCaption
        '
        Me.lbCaption.Name = "lbCaption"
        Me.lbCaption.Size = New System.Drawing.Size(807, 43)
        Me.lbCaption.Spring = True
        Me.lbCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblImport
        '
        Me.LblImport.Name = "LblImport"
        Me.LblImport.Size = New System.Drawing.Size(0, 43)
        '
        'BtnContinue
        '
        Me.BtnContinue.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnContinue.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnContinue.Image = CType(resources.GetObject("BtnContinue.Image"), System.Drawing.Image)
        Me.BtnContinue.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnContinue.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnContinue.Name = "BtnContinue"
        Me.BtnContinue.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnContinue.ShowDropDownArrow = False
        Me.BtnContinue.Size = New System.Drawing.Size(67, 28)
        Me.BtnContinue.Text = "Import"
        '
        'BtnCancel
        '
        Me.BtnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"), System.Drawing.Image)
        Me.BtnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnCancel.ShowDropDownArrow = False
        Me.BtnCancel.Size = New System.Drawing.Size(67, 28)
        Me.BtnCancel.Text = "Cancel"
        '
        'TblDefaults
        '
        Me.TblDefaults.AutoMargins = True
        Me.TblDefaults.AutoSize = True
        Me.TblDefaults.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TblDefaults.ColumnCount = 11
        Me.TblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblDefaults.Controls.Add(Me.ChkReverseJP, 9, 1)
        Me.TblDefaults.Controls.Add(Me.Label6, 0, 0)
        Me.TblDefaults.Controls.Add(Me.Label1, 0, 2)
        Me.TblDefaults.Controls.Add(Me.Label4, 4, 1)
        Me.TblDefaults.Controls.Add(Me.Label5, 6, 1)
        Me.TblDefaults.Controls.Add(Me.Label3, 2, 1)
        Me.TblDefaults.Controls.Add(Me.TxtSellerID, 1, 1)
        Me.TblDefaults.Controls.Add(Me.CbxCurrency, 5, 1)
        Me.TblDefaults.Controls.Add(Me.ChkFirstLine, 10, 1)
        Me.TblDefaults.Controls.Add(Me.TxtChannel, 3, 1)
        Me.TblDefaults.Controls.Add(Me.CbxFormat, 7, 1)
        Me.TblDefaults.Controls.Add(Me.Label2, 0, 1)
        Me.TblDefaults.Dock = System.Windows.Forms.DockStyle.Top
        Me.TblDefaults.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TblDefaults.Location = New System.Drawing.Point(0, 49)
        Me.TblDefaults.Name = "TblDefaults"
        Me.TblDefaults.RowCount = 3
        Me.TblDefaults.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TblDefaults.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TblDefaults.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TblDefaults.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TblDefaults.Size = New System.Drawing.Size(964, 87)
        Me.TblDefaults.TabIndex = 0
        '
        'ChkReverseJP
        '
        Me.ChkReverseJP.AutoSize = True
        Me.ChkReverseJP.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkReverseJP.Dock = System.Windows.Forms.DockStyle.Right
        Me.ChkReverseJP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkReverseJP.Location = New System.Drawing.Point(657, 31)
        Me.ChkReverseJP.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.ChkReverseJP.Name = "ChkReverseJP"
        Me.ChkReverseJP.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ChkReverseJP.Size = New System.Drawing.Size(127, 25)
        Me.ChkReverseJP.TabIndex = 83
        Me.ChkReverseJP.Text = "Reverse JP address"
        Me.ChkReverseJP.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.TblDefaults.SetColumnSpan(Me.Label6, 11)
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 3)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3)
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New System.Windows.Forms.Padding(0, 4, 8, 4)
        Me.Label6.Size = New System.Drawing.Size(958, 23)
        Me.Label6.TabIndex = 82
        Me.Label6.Text = "Default settings "
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.TblDefaults.SetColumnSpan(Me.Label1, 11)
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 61)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 4, 0, 4)
        Me.Label1.Size = New System.Drawing.Size(958, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Column mapping "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label4.Location = New System.Drawing.Point(373, 32)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 23)
        Me.Label4.TabIndex = 80
        Me.Label4.Text = "Currency"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label5.Location = New System.Drawing.Point(501, 32)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 23)
        Me.Label5.TabIndex = 79
        Me.Label5.Text = "Date order"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label3.Location = New System.Drawing.Point(187, 32)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 23)
        Me.Label3.TabIndex = 78
        Me.Label3.Text = "Channel"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtSellerID
        '
        Me.TxtSellerID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtSellerID.Dock = System.Windows.Forms.DockStyle.Left
        Me.TxtSellerID.Location = New System.Drawing.Point(60, 37)
        Me.TxtSellerID.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.TxtSellerID.Name = "TxtSellerID"
        Me.TxtSellerID.Size = New System.Drawing.Size(120, 16)
        Me.TxtSellerID.TabIndex = 0
        '
        'CbxCurrency
        '
        Me.CbxCurrency.Dock = System.Windows.Forms.DockStyle.Left
        Me.CbxCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbxCurrency.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CbxCurrency.FormattingEnabled = True
        Me.CbxCurrency.Items.AddRange(New Object() {"AUD", "CAD", "EUR", "GBP", "USD"})
        Me.CbxCurrency.Location = New System.Drawing.Point(435, 33)
        Me.CbxCurrency.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.CbxCurrency.Name = "CbxCurrency"
        Me.CbxCurrency.Size = New System.Drawing.Size(60, 24)
        Me.CbxCurrency.TabIndex = 2
        '
        'ChkFirstLine
        '
        Me.ChkFirstLine.AutoSize = True
        Me.ChkFirstLine.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkFirstLine.Dock = System.Windows.Forms.DockStyle.Right
        Me.ChkFirstLine.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkFirstLine.Location = New System.Drawing.Point(836, 31)
        Me.ChkFirstLine.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.ChkFirstLine.Name = "ChkFirstLine"
        Me.ChkFirstLine.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ChkFirstLine.Size = New System.Drawing.Size(124, 25)
        Me.ChkFirstLine.TabIndex = 4
        Me.ChkFirstLine.Text = "First line is header"
        Me.ChkFirstLine.UseVisualStyleBackColor = True
        '
        'TxtChannel
        '
        Me.TxtChannel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtChannel.Dock = System.Windows.Forms.DockStyle.Left
        Me.TxtChannel.Location = New System.Drawing.Point(246, 37)
        Me.TxtChannel.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.TxtChannel.Name = "TxtChannel"
        Me.TxtChannel.Size = New System.Drawing.Size(120, 16)
        Me.TxtChannel.TabIndex = 1
        '
        'CbxFormat
        '
        Me.CbxFormat.Dock = System.Windows.Forms.DockStyle.Left
        Me.CbxFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbxFormat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CbxFormat.FormattingEnabled = True
        Me.CbxFormat.Items.AddRange(New Object() {"DMY", "MDY", "YMD"})
        Me.CbxFormat.Location = New System.Drawing.Point(571, 33)
        Me.CbxFormat.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.CbxFormat.Name = "CbxFormat"
        Me.CbxFormat.Size = New System.Drawing.Size(60, 24)
        Me.CbxFormat.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label2.Location = New System.Drawing.Point(3, 32)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 23)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Seller Id"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PnlColumns
        '
        Me.PnlColumns.AutoSize = True
        Me.PnlColumns.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PnlColumns.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PnlColumns.Controls.Add(Me.PnlMap)
        Me.PnlColumns.Controls.Add(Me.ScrLeft)
        Me.PnlColumns.Controls.Add(Me.ScrRight)
        Me.PnlColumns.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlColumns.Location = New System.Drawing.Point(0, 136)
        Me.PnlColumns.Name = "PnlColumns"
        Me.PnlColumns.Size = New System.Drawing.Size(964, 29)
        Me.PnlColumns.TabIndex = 83
        '
        'PnlMap
        '
        Me.PnlMap.AutoSize = True
        Me.PnlMap.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PnlMap.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PnlMap.Controls.Add(Me.cStrip)
        Me.PnlMap.Controls.Add(Me.LblColumn)
        Me.PnlMap.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlMap.Location = New System.Drawing.Point(16, 0)
        Me.PnlMap.Margin = New System.Windows.Forms.Padding(0)
        Me.PnlMap.Name = "PnlMap"
        Me.PnlMap.Size = New System.Drawing.Size(932, 29)
        Me.PnlMap.TabIndex = 78
        '
        'cStrip
        '
        Me.cStrip.AllowItemReorder = True
        Me.cStrip.CanOverflow = False
        Me.cStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.cStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.cStrip.Location = New System.Drawing.Point(0, 4)
        Me.cStrip.Name = "cStrip"
        Me.cStrip.Padding = New System.Windows.Forms.Padding(0)
        Me.cStrip.Size = New System.Drawing.Size(102, 25)
        Me.cStrip.TabIndex = 0
        Me.cStrip.Text = "ToolStrip1"
        '
        'LblColumn
        '
        Me.LblColumn.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblColumn.Location = New System.Drawing.Point(0, 1)
        Me.LblColumn.Name = "LblColumn"
        Me.LblColumn.Size = New System.Drawing.Size(100, 2)
        Me.LblColumn.TabIndex = 77
        Me.LblColumn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblColumn.Visible = False
        '
        'ScrLeft
        '
        Me.ScrLeft.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ScrLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.ScrLeft.Enabled = False
        Me.ScrLeft.FlatAppearance.BorderSize = 0
        Me.ScrLeft.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.ScrLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ScrLeft.Image = CType(resources.GetObject("ScrLeft.Image"), System.Drawing.Image)
        Me.ScrLeft.Location = New System.Drawing.Point(0, 0)
        Me.ScrLeft.Margin = New System.Windows.Forms.Padding(0)
        Me.ScrLeft.Name = "ScrLeft"
        Me.ScrLeft.Size = New System.Drawing.Size(16, 29)
        Me.ScrLeft.TabIndex = 87
        Me.ScrLeft.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ScrLeft.UseVisualStyleBackColor = False
        '
        'ScrRight
        '
        Me.ScrRight.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ScrRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.ScrRight.Enabled = False
        Me.ScrRight.FlatAppearance.BorderSize = 0
        Me.ScrRight.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.ScrRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ScrRight.Image = CType(resources.GetObject("ScrRight.Image"), System.Drawing.Image)
        Me.ScrRight.Location = New System.Drawing.Point(948, 0)
        Me.ScrRight.Margin = New System.Windows.Forms.Padding(0)
        Me.ScrRight.Name = "ScrRight"
        Me.ScrRight.Size = New System.Drawing.Size(16, 29)
        Me.ScrRight.TabIndex = 88
        Me.ScrRight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ScrRight.UseVisualStyleBackColor = False
        '
        'CSVImportDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(964, 461)
        Me.Controls.Add(Me.wbView)
        Me.Controls.Add(Me.PnlColumns)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.TblDefaults)
        Me.Controls.Add(Me.tStrip)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "CSVImportDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import records from file"
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.TblDefaults.ResumeLayout(False)
        Me.TblDefaults.PerformLayout()
        Me.PnlColumns.ResumeLayout(False)
        Me.PnlColumns.PerformLayout()
        Me.PnlMap.ResumeLayout(False)
        Me.PnlMap.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents wbView As WebBrowser
    Public WithEvents Help As HelpProvider
    Public WithEvents tTip As ToolTip
    Friend WithEvents btOpen As ToolStripButton
    Friend WithEvents btSave As ToolStripButton
    Friend WithEvents ToolStripLabel3 As ToolStripLabel
    Friend WithEvents lbCaption As ToolStripStatusLabel
    Friend WithEvents BtnContinue As ToolStripDropDownButton
    Friend WithEvents BtnCancel As ToolStripDropDownButton
    Friend WithEvents LblName As ToolStripLabel
    Friend WithEvents TblDefaults As OptionLayout
    Friend WithEvents ChkFirstLine As CheckBox
    Friend WithEvents TxtChannel As TextBox
    Friend WithEvents CbxFormat As ComboBox
    Friend WithEvents CbxCurrency As ComboBox
    Friend WithEvents TxtSellerID As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents PnlColumns As Panel
    Friend WithEvents PnlMap As Panel
    Friend WithEvents LblColumn As Label
    Friend WithEvents ScrLeft As RepeatButton
    Friend WithEvents ScrRight As RepeatButton
    Friend WithEvents LblImport As ToolStripStatusLabel
    Friend WithEvents btFile As ToolStripButton
    Friend WithEvents ToolStripLabel2 As ToolStripLabel
    Friend WithEvents ChkReverseJP As CheckBox
    Public WithEvents tStrip As ToolStripEx
    Friend WithEvents sStrip As StatusStripEx
    Friend WithEvents cStrip As ToolStripEx
End Class
