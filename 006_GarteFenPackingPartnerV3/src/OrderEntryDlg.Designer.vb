<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class OrderEntryDlg
    Inherits GarteFen.PackingPartnerV3.HelpForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OrderEntryDlg))
        Me.tlHeader = New System.Windows.Forms.TableLayoutPanel()
        Me.hl8 = New System.Windows.Forms.Label()
        Me.hl1 = New System.Windows.Forms.Label()
        Me.hl7 = New System.Windows.Forms.Label()
        Me.hl6 = New System.Windows.Forms.Label()
        Me.hl5 = New System.Windows.Forms.Label()
        Me.hl3 = New System.Windows.Forms.Label()
        Me.hl2 = New System.Windows.Forms.Label()
        Me.hl4 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.OptionLayout2 = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.btAdd = New System.Windows.Forms.Button()
        Me.btEdit = New System.Windows.Forms.Button()
        Me.btDelete = New System.Windows.Forms.Button()
        Me.cbTaxRate = New System.Windows.Forms.ComboBox()
        Me.cbCurrency = New System.Windows.Forms.ComboBox()
        Me.txCharges = New System.Windows.Forms.TextBox()
        Me.txDiscount = New System.Windows.Forms.TextBox()
        Me.txCarriage = New System.Windows.Forms.TextBox()
        Me.txTotal = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.wbItems = New System.Windows.Forms.WebBrowser()
        Me.OptionLayout1 = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.TableLayout2 = New GarteFen.PackingPartnerV3.TableLayout()
        Me.btLookupDelivery = New System.Windows.Forms.Button()
        Me.btCopyDelivery = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txBuyerNotes = New System.Windows.Forms.TextBox()
        Me.cbShipMethod = New System.Windows.Forms.ComboBox()
        Me.txDeliveryMobile = New System.Windows.Forms.TextBox()
        Me.txDeliveryPhone = New System.Windows.Forms.TextBox()
        Me.txDeliveryEmail = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cbDeliveryCountry = New System.Windows.Forms.ComboBox()
        Me.txDeliveryPostcode = New System.Windows.Forms.TextBox()
        Me.txDeliveryAddress = New System.Windows.Forms.TextBox()
        Me.txDeliveryCompany = New System.Windows.Forms.TextBox()
        Me.txDeliveryName = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txBillingMobile = New System.Windows.Forms.TextBox()
        Me.cbStatus = New System.Windows.Forms.ComboBox()
        Me.txBillingEmail = New System.Windows.Forms.TextBox()
        Me.txSellerNotes = New System.Windows.Forms.TextBox()
        Me.txBillingPhone = New System.Windows.Forms.TextBox()
        Me.txBillingCompany = New System.Windows.Forms.TextBox()
        Me.txBillingName = New System.Windows.Forms.TextBox()
        Me.cbBillingCountry = New System.Windows.Forms.ComboBox()
        Me.txBillingPostcode = New System.Windows.Forms.TextBox()
        Me.txBillingAddress = New System.Windows.Forms.TextBox()
        Me.TableLayout1 = New GarteFen.PackingPartnerV3.TableLayout()
        Me.btCopyBilling = New System.Windows.Forms.Button()
        Me.btLookupBilling = New System.Windows.Forms.Button()
        Me.OptionLayout3 = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.cbPayment = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.lbDate = New System.Windows.Forms.Label()
        Me.txReference = New System.Windows.Forms.TextBox()
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.tlHeader.SuspendLayout()
        Me.OptionLayout2.SuspendLayout()
        Me.OptionLayout1.SuspendLayout()
        Me.TableLayout2.SuspendLayout()
        Me.TableLayout1.SuspendLayout()
        Me.OptionLayout3.SuspendLayout()
        Me.sStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlHeader
        '
        Me.tlHeader.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlHeader.ColumnCount = 9
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.048264!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.08848!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.08848!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.08848!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.32176!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.145809!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.072905!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.145809!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlHeader.Controls.Add(Me.hl8, 7, 0)
        Me.tlHeader.Controls.Add(Me.hl1, 0, 0)
        Me.tlHeader.Controls.Add(Me.hl7, 6, 0)
        Me.tlHeader.Controls.Add(Me.hl6, 5, 0)
        Me.tlHeader.Controls.Add(Me.hl5, 4, 0)
        Me.tlHeader.Controls.Add(Me.hl3, 2, 0)
        Me.tlHeader.Controls.Add(Me.hl2, 1, 0)
        Me.tlHeader.Controls.Add(Me.hl4, 3, 0)
        Me.tlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlHeader.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tlHeader.Location = New System.Drawing.Point(0, 306)
        Me.tlHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.tlHeader.Name = "tlHeader"
        Me.tlHeader.RowCount = 1
        Me.tlHeader.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlHeader.Size = New System.Drawing.Size(964, 22)
        Me.tlHeader.TabIndex = 86
        '
        'hl8
        '
        Me.hl8.AutoSize = True
        Me.hl8.BackColor = System.Drawing.Color.Transparent
        Me.hl8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl8.Location = New System.Drawing.Point(884, 0)
        Me.hl8.Name = "hl8"
        Me.hl8.Size = New System.Drawing.Size(72, 22)
        Me.hl8.TabIndex = 9
        Me.hl8.Text = "Total"
        Me.hl8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl8.UseMnemonic = False
        '
        'hl1
        '
        Me.hl1.AutoSize = True
        Me.hl1.BackColor = System.Drawing.Color.Transparent
        Me.hl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl1.Location = New System.Drawing.Point(3, 0)
        Me.hl1.Name = "hl1"
        Me.hl1.Size = New System.Drawing.Size(52, 22)
        Me.hl1.TabIndex = 8
        Me.hl1.Text = "Qty"
        Me.hl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl1.UseMnemonic = False
        '
        'hl7
        '
        Me.hl7.AutoSize = True
        Me.hl7.BackColor = System.Drawing.Color.Transparent
        Me.hl7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl7.Location = New System.Drawing.Point(845, 0)
        Me.hl7.Name = "hl7"
        Me.hl7.Size = New System.Drawing.Size(33, 22)
        Me.hl7.TabIndex = 7
        Me.hl7.Text = "Tax"
        Me.hl7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl7.UseMnemonic = False
        '
        'hl6
        '
        Me.hl6.AutoSize = True
        Me.hl6.BackColor = System.Drawing.Color.Transparent
        Me.hl6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl6.Location = New System.Drawing.Point(767, 0)
        Me.hl6.Name = "hl6"
        Me.hl6.Size = New System.Drawing.Size(72, 22)
        Me.hl6.TabIndex = 6
        Me.hl6.Text = "Cost"
        Me.hl6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl6.UseMnemonic = False
        '
        'hl5
        '
        Me.hl5.AutoSize = True
        Me.hl5.BackColor = System.Drawing.Color.Transparent
        Me.hl5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl5.Location = New System.Drawing.Point(379, 0)
        Me.hl5.Name = "hl5"
        Me.hl5.Size = New System.Drawing.Size(382, 22)
        Me.hl5.TabIndex = 5
        Me.hl5.Text = "Title"
        Me.hl5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl5.UseMnemonic = False
        '
        'hl3
        '
        Me.hl3.AutoSize = True
        Me.hl3.BackColor = System.Drawing.Color.Transparent
        Me.hl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl3.Location = New System.Drawing.Point(167, 0)
        Me.hl3.Name = "hl3"
        Me.hl3.Size = New System.Drawing.Size(100, 22)
        Me.hl3.TabIndex = 2
        Me.hl3.Text = "Location"
        Me.hl3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl3.UseMnemonic = False
        '
        'hl2
        '
        Me.hl2.AutoSize = True
        Me.hl2.BackColor = System.Drawing.Color.Transparent
        Me.hl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl2.Location = New System.Drawing.Point(61, 0)
        Me.hl2.Name = "hl2"
        Me.hl2.Size = New System.Drawing.Size(100, 22)
        Me.hl2.TabIndex = 1
        Me.hl2.Text = "SKU"
        Me.hl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl2.UseMnemonic = False
        '
        'hl4
        '
        Me.hl4.AutoSize = True
        Me.hl4.BackColor = System.Drawing.Color.Transparent
        Me.hl4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl4.Location = New System.Drawing.Point(273, 0)
        Me.hl4.Name = "hl4"
        Me.hl4.Size = New System.Drawing.Size(100, 22)
        Me.hl4.TabIndex = 4
        Me.hl4.Text = "Code"
        Me.hl4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label32.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label32.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(0, 501)
        Me.Label32.Margin = New System.Windows.Forms.Padding(0)
        Me.Label32.Name = "Label32"
        Me.Label32.Padding = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.Label32.Size = New System.Drawing.Size(118, 27)
        Me.Label32.TabIndex = 88
        Me.Label32.Text = "Invoice details "
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OptionLayout2
        '
        Me.OptionLayout2.AutoMargins = True
        Me.OptionLayout2.AutoSize = True
        Me.OptionLayout2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OptionLayout2.ColumnCount = 16
        Me.OptionLayout2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptionLayout2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout2.Controls.Add(Me.btAdd, 0, 0)
        Me.OptionLayout2.Controls.Add(Me.btEdit, 1, 0)
        Me.OptionLayout2.Controls.Add(Me.btDelete, 2, 0)
        Me.OptionLayout2.Controls.Add(Me.cbTaxRate, 4, 0)
        Me.OptionLayout2.Controls.Add(Me.cbCurrency, 6, 0)
        Me.OptionLayout2.Controls.Add(Me.txCharges, 8, 0)
        Me.OptionLayout2.Controls.Add(Me.txDiscount, 10, 0)
        Me.OptionLayout2.Controls.Add(Me.txCarriage, 12, 0)
        Me.OptionLayout2.Controls.Add(Me.txTotal, 15, 0)
        Me.OptionLayout2.Controls.Add(Me.Label30, 4, 0)
        Me.OptionLayout2.Controls.Add(Me.Label29, 5, 0)
        Me.OptionLayout2.Controls.Add(Me.Label21, 7, 0)
        Me.OptionLayout2.Controls.Add(Me.Label23, 9, 0)
        Me.OptionLayout2.Controls.Add(Me.Label25, 11, 0)
        Me.OptionLayout2.Controls.Add(Me.Label26, 14, 0)
        Me.OptionLayout2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.OptionLayout2.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.OptionLayout2.Location = New System.Drawing.Point(0, 460)
        Me.OptionLayout2.Name = "OptionLayout2"
        Me.OptionLayout2.Padding = New System.Windows.Forms.Padding(10, 5, 10, 0)
        Me.OptionLayout2.RowCount = 1
        Me.OptionLayout2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptionLayout2.Size = New System.Drawing.Size(964, 41)
        Me.OptionLayout2.TabIndex = 71
        '
        'btAdd
        '
        Me.btAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btAdd.AutoSize = True
        Me.btAdd.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btAdd.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btAdd.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btAdd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btAdd.Location = New System.Drawing.Point(13, 8)
        Me.btAdd.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(65, 31)
        Me.btAdd.TabIndex = 87
        Me.btAdd.Text = "&Add"
        '
        'btEdit
        '
        Me.btEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btEdit.AutoSize = True
        Me.btEdit.Enabled = False
        Me.btEdit.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btEdit.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btEdit.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btEdit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btEdit.Location = New System.Drawing.Point(84, 8)
        Me.btEdit.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.btEdit.Name = "btEdit"
        Me.btEdit.Size = New System.Drawing.Size(65, 31)
        Me.btEdit.TabIndex = 88
        Me.btEdit.Text = "&Edit"
        '
        'btDelete
        '
        Me.btDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btDelete.AutoSize = True
        Me.btDelete.Enabled = False
        Me.btDelete.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btDelete.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btDelete.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btDelete.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btDelete.Location = New System.Drawing.Point(155, 8)
        Me.btDelete.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.btDelete.Name = "btDelete"
        Me.btDelete.Size = New System.Drawing.Size(65, 31)
        Me.btDelete.TabIndex = 89
        Me.btDelete.Text = "&Delete"
        '
        'cbTaxRate
        '
        Me.cbTaxRate.Dock = System.Windows.Forms.DockStyle.Left
        Me.cbTaxRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTaxRate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbTaxRate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbTaxRate.FormattingEnabled = True
        Me.cbTaxRate.Location = New System.Drawing.Point(285, 9)
        Me.cbTaxRate.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.cbTaxRate.Name = "cbTaxRate"
        Me.cbTaxRate.Size = New System.Drawing.Size(50, 25)
        Me.cbTaxRate.TabIndex = 100
        '
        'cbCurrency
        '
        Me.cbCurrency.Dock = System.Windows.Forms.DockStyle.Left
        Me.cbCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCurrency.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbCurrency.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbCurrency.FormattingEnabled = True
        Me.cbCurrency.Items.AddRange(New Object() {"AUD", "CAD", "EUR", "GBP", "USD"})
        Me.cbCurrency.Location = New System.Drawing.Point(412, 9)
        Me.cbCurrency.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.cbCurrency.Name = "cbCurrency"
        Me.cbCurrency.Size = New System.Drawing.Size(50, 25)
        Me.cbCurrency.Sorted = True
        Me.cbCurrency.TabIndex = 90
        '
        'txCharges
        '
        Me.txCharges.AcceptsReturn = True
        Me.txCharges.AcceptsTab = True
        Me.txCharges.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txCharges.Dock = System.Windows.Forms.DockStyle.Left
        Me.txCharges.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txCharges.Location = New System.Drawing.Point(535, 13)
        Me.txCharges.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.txCharges.Name = "txCharges"
        Me.txCharges.Size = New System.Drawing.Size(50, 18)
        Me.txCharges.TabIndex = 91
        Me.txCharges.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txCharges.WordWrap = False
        '
        'txDiscount
        '
        Me.txDiscount.AcceptsReturn = True
        Me.txDiscount.AcceptsTab = True
        Me.txDiscount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txDiscount.Dock = System.Windows.Forms.DockStyle.Left
        Me.txDiscount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txDiscount.Location = New System.Drawing.Point(663, 13)
        Me.txDiscount.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.txDiscount.Name = "txDiscount"
        Me.txDiscount.Size = New System.Drawing.Size(50, 18)
        Me.txDiscount.TabIndex = 92
        Me.txDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txDiscount.WordWrap = False
        '
        'txCarriage
        '
        Me.txCarriage.AcceptsReturn = True
        Me.txCarriage.AcceptsTab = True
        Me.txCarriage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txCarriage.Dock = System.Windows.Forms.DockStyle.Left
        Me.txCarriage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txCarriage.Location = New System.Drawing.Point(788, 13)
        Me.txCarriage.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.txCarriage.Name = "txCarriage"
        Me.txCarriage.Size = New System.Drawing.Size(45, 18)
        Me.txCarriage.TabIndex = 93
        Me.txCarriage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txCarriage.WordWrap = False
        '
        'txTotal
        '
        Me.txTotal.AcceptsReturn = True
        Me.txTotal.AcceptsTab = True
        Me.txTotal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txTotal.Dock = System.Windows.Forms.DockStyle.Left
        Me.txTotal.Enabled = False
        Me.txTotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txTotal.Location = New System.Drawing.Point(900, 13)
        Me.txTotal.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.txTotal.Name = "txTotal"
        Me.txTotal.Size = New System.Drawing.Size(50, 18)
        Me.txTotal.TabIndex = 94
        Me.txTotal.TabStop = False
        Me.txTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txTotal.WordWrap = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label30.Location = New System.Drawing.Point(226, 8)
        Me.Label30.Margin = New System.Windows.Forms.Padding(3)
        Me.Label30.MinimumSize = New System.Drawing.Size(52, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(52, 30)
        Me.Label30.TabIndex = 101
        Me.Label30.Text = "Tax"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label29.Location = New System.Drawing.Point(341, 8)
        Me.Label29.Margin = New System.Windows.Forms.Padding(3)
        Me.Label29.MinimumSize = New System.Drawing.Size(52, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(64, 30)
        Me.Label29.TabIndex = 99
        Me.Label29.Text = "Currency"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label21.Location = New System.Drawing.Point(468, 8)
        Me.Label21.Margin = New System.Windows.Forms.Padding(3)
        Me.Label21.MinimumSize = New System.Drawing.Size(52, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(59, 30)
        Me.Label21.TabIndex = 95
        Me.Label21.Text = "Charges"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label23.Location = New System.Drawing.Point(592, 8)
        Me.Label23.Margin = New System.Windows.Forms.Padding(3)
        Me.Label23.MinimumSize = New System.Drawing.Size(52, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(63, 30)
        Me.Label23.TabIndex = 97
        Me.Label23.Text = "Discount"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label25.Location = New System.Drawing.Point(720, 8)
        Me.Label25.Margin = New System.Windows.Forms.Padding(3)
        Me.Label25.MinimumSize = New System.Drawing.Size(52, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(60, 30)
        Me.Label25.TabIndex = 98
        Me.Label25.Text = "Carriage"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label26.Location = New System.Drawing.Point(840, 8)
        Me.Label26.Margin = New System.Windows.Forms.Padding(3)
        Me.Label26.MinimumSize = New System.Drawing.Size(52, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(52, 30)
        Me.Label26.TabIndex = 96
        Me.Label26.Text = "Total"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'wbItems
        '
        Me.wbItems.AllowNavigation = False
        Me.wbItems.AllowWebBrowserDrop = False
        Me.wbItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbItems.IsWebBrowserContextMenuEnabled = False
        Me.wbItems.Location = New System.Drawing.Point(0, 328)
        Me.wbItems.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbItems.Name = "wbItems"
        Me.wbItems.Size = New System.Drawing.Size(964, 132)
        Me.wbItems.TabIndex = 85
        Me.wbItems.TabStop = False
        Me.wbItems.WebBrowserShortcutsEnabled = False
        '
        'OptionLayout1
        '
        Me.OptionLayout1.AutoMargins = True
        Me.OptionLayout1.AutoSize = True
        Me.OptionLayout1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OptionLayout1.ColumnCount = 8
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout1.Controls.Add(Me.TableLayout2, 7, 0)
        Me.OptionLayout1.Controls.Add(Me.Label20, 4, 0)
        Me.OptionLayout1.Controls.Add(Me.Label15, 0, 0)
        Me.OptionLayout1.Controls.Add(Me.txBuyerNotes, 7, 4)
        Me.OptionLayout1.Controls.Add(Me.cbShipMethod, 7, 7)
        Me.OptionLayout1.Controls.Add(Me.txDeliveryMobile, 7, 3)
        Me.OptionLayout1.Controls.Add(Me.txDeliveryPhone, 7, 2)
        Me.OptionLayout1.Controls.Add(Me.txDeliveryEmail, 7, 1)
        Me.OptionLayout1.Controls.Add(Me.Label16, 2, 4)
        Me.OptionLayout1.Controls.Add(Me.Label17, 6, 2)
        Me.OptionLayout1.Controls.Add(Me.Label18, 2, 7)
        Me.OptionLayout1.Controls.Add(Me.Label19, 6, 3)
        Me.OptionLayout1.Controls.Add(Me.Label14, 6, 1)
        Me.OptionLayout1.Controls.Add(Me.Label6, 4, 2)
        Me.OptionLayout1.Controls.Add(Me.Label7, 4, 3)
        Me.OptionLayout1.Controls.Add(Me.Label8, 4, 1)
        Me.OptionLayout1.Controls.Add(Me.Label9, 4, 7)
        Me.OptionLayout1.Controls.Add(Me.Label10, 4, 6)
        Me.OptionLayout1.Controls.Add(Me.cbDeliveryCountry, 5, 7)
        Me.OptionLayout1.Controls.Add(Me.txDeliveryPostcode, 5, 6)
        Me.OptionLayout1.Controls.Add(Me.txDeliveryAddress, 5, 3)
        Me.OptionLayout1.Controls.Add(Me.txDeliveryCompany, 5, 1)
        Me.OptionLayout1.Controls.Add(Me.txDeliveryName, 5, 2)
        Me.OptionLayout1.Controls.Add(Me.Label22, 5, 4)
        Me.OptionLayout1.Controls.Add(Me.Label12, 2, 2)
        Me.OptionLayout1.Controls.Add(Me.Label24, 6, 7)
        Me.OptionLayout1.Controls.Add(Me.Label11, 2, 1)
        Me.OptionLayout1.Controls.Add(Me.Label13, 2, 3)
        Me.OptionLayout1.Controls.Add(Me.Label2, 0, 2)
        Me.OptionLayout1.Controls.Add(Me.Label3, 0, 3)
        Me.OptionLayout1.Controls.Add(Me.Label1, 0, 1)
        Me.OptionLayout1.Controls.Add(Me.Label5, 0, 7)
        Me.OptionLayout1.Controls.Add(Me.Label4, 0, 6)
        Me.OptionLayout1.Controls.Add(Me.txBillingMobile, 3, 3)
        Me.OptionLayout1.Controls.Add(Me.cbStatus, 3, 7)
        Me.OptionLayout1.Controls.Add(Me.txBillingEmail, 3, 1)
        Me.OptionLayout1.Controls.Add(Me.txSellerNotes, 3, 4)
        Me.OptionLayout1.Controls.Add(Me.txBillingPhone, 3, 2)
        Me.OptionLayout1.Controls.Add(Me.txBillingCompany, 1, 1)
        Me.OptionLayout1.Controls.Add(Me.txBillingName, 1, 2)
        Me.OptionLayout1.Controls.Add(Me.cbBillingCountry, 1, 7)
        Me.OptionLayout1.Controls.Add(Me.txBillingPostcode, 1, 6)
        Me.OptionLayout1.Controls.Add(Me.txBillingAddress, 1, 3)
        Me.OptionLayout1.Controls.Add(Me.TableLayout1, 3, 0)
        Me.OptionLayout1.Dock = System.Windows.Forms.DockStyle.Top
        Me.OptionLayout1.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.OptionLayout1.Location = New System.Drawing.Point(0, 0)
        Me.OptionLayout1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.OptionLayout1.Name = "OptionLayout1"
        Me.OptionLayout1.Padding = New System.Windows.Forms.Padding(10, 5, 10, 0)
        Me.OptionLayout1.RowCount = 8
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.OptionLayout1.Size = New System.Drawing.Size(964, 279)
        Me.OptionLayout1.TabIndex = 0
        '
        'TableLayout2
        '
        Me.TableLayout2.AutoSize = True
        Me.TableLayout2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayout2.ColumnCount = 2
        Me.TableLayout2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayout2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayout2.Controls.Add(Me.btLookupDelivery, 0, 0)
        Me.TableLayout2.Controls.Add(Me.btCopyDelivery, 0, 0)
        Me.TableLayout2.Dock = System.Windows.Forms.DockStyle.Right
        Me.TableLayout2.Location = New System.Drawing.Point(887, 8)
        Me.TableLayout2.Name = "TableLayout2"
        Me.TableLayout2.RowCount = 1
        Me.TableLayout2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayout2.Size = New System.Drawing.Size(64, 32)
        Me.TableLayout2.TabIndex = 89
        '
        'btLookupDelivery
        '
        Me.btLookupDelivery.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btLookupDelivery.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btLookupDelivery.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btLookupDelivery.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLookupDelivery.Image = CType(resources.GetObject("btLookupDelivery.Image"), System.Drawing.Image)
        Me.btLookupDelivery.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btLookupDelivery.Location = New System.Drawing.Point(35, 3)
        Me.btLookupDelivery.Name = "btLookupDelivery"
        Me.btLookupDelivery.Size = New System.Drawing.Size(26, 26)
        Me.btLookupDelivery.TabIndex = 7
        '
        'btCopyDelivery
        '
        Me.btCopyDelivery.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btCopyDelivery.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btCopyDelivery.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCopyDelivery.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCopyDelivery.Image = CType(resources.GetObject("btCopyDelivery.Image"), System.Drawing.Image)
        Me.btCopyDelivery.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btCopyDelivery.Location = New System.Drawing.Point(3, 3)
        Me.btCopyDelivery.Name = "btCopyDelivery"
        Me.btCopyDelivery.Size = New System.Drawing.Size(26, 26)
        Me.btCopyDelivery.TabIndex = 8
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.OptionLayout1.SetColumnSpan(Me.Label20, 2)
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label20.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(485, 8)
        Me.Label20.Margin = New System.Windows.Forms.Padding(3)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(104, 32)
        Me.Label20.TabIndex = 49
        Me.Label20.Text = "Delivery details "
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.OptionLayout1.SetColumnSpan(Me.Label15, 2)
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label15.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(13, 8)
        Me.Label15.Margin = New System.Windows.Forms.Padding(3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(91, 32)
        Me.Label15.TabIndex = 48
        Me.Label15.Text = "Billing details "
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txBuyerNotes
        '
        Me.txBuyerNotes.AcceptsReturn = True
        Me.txBuyerNotes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txBuyerNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txBuyerNotes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txBuyerNotes.Location = New System.Drawing.Point(802, 140)
        Me.txBuyerNotes.Margin = New System.Windows.Forms.Padding(4)
        Me.txBuyerNotes.Multiline = True
        Me.txBuyerNotes.Name = "txBuyerNotes"
        Me.OptionLayout1.SetRowSpan(Me.txBuyerNotes, 3)
        Me.txBuyerNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txBuyerNotes.Size = New System.Drawing.Size(148, 103)
        Me.txBuyerNotes.TabIndex = 46
        Me.txBuyerNotes.WordWrap = False
        '
        'cbShipMethod
        '
        Me.cbShipMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbShipMethod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbShipMethod.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbShipMethod.FormattingEnabled = True
        Me.cbShipMethod.Items.AddRange(New Object() {"1st Class", "24 Hour", "2nd Class", "48 Hour", "Air Mail", "Before 10am", "Before 12am", "Collect", "Expedited", "International", "Overnight", "Saturday", "Signed For", "Standard", "Tracked"})
        Me.cbShipMethod.Location = New System.Drawing.Point(802, 251)
        Me.cbShipMethod.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.cbShipMethod.Name = "cbShipMethod"
        Me.cbShipMethod.Size = New System.Drawing.Size(149, 25)
        Me.cbShipMethod.Sorted = True
        Me.cbShipMethod.TabIndex = 47
        '
        'txDeliveryMobile
        '
        Me.txDeliveryMobile.AcceptsReturn = True
        Me.txDeliveryMobile.AcceptsTab = True
        Me.txDeliveryMobile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txDeliveryMobile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txDeliveryMobile.Location = New System.Drawing.Point(803, 113)
        Me.txDeliveryMobile.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.txDeliveryMobile.Name = "txDeliveryMobile"
        Me.txDeliveryMobile.Size = New System.Drawing.Size(147, 18)
        Me.txDeliveryMobile.TabIndex = 45
        Me.txDeliveryMobile.WordWrap = False
        '
        'txDeliveryPhone
        '
        Me.txDeliveryPhone.AcceptsReturn = True
        Me.txDeliveryPhone.AcceptsTab = True
        Me.txDeliveryPhone.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txDeliveryPhone.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txDeliveryPhone.Location = New System.Drawing.Point(803, 82)
        Me.txDeliveryPhone.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.txDeliveryPhone.Name = "txDeliveryPhone"
        Me.txDeliveryPhone.Size = New System.Drawing.Size(147, 18)
        Me.txDeliveryPhone.TabIndex = 44
        Me.txDeliveryPhone.WordWrap = False
        '
        'txDeliveryEmail
        '
        Me.txDeliveryEmail.AcceptsReturn = True
        Me.txDeliveryEmail.AcceptsTab = True
        Me.txDeliveryEmail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txDeliveryEmail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txDeliveryEmail.Location = New System.Drawing.Point(803, 51)
        Me.txDeliveryEmail.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.txDeliveryEmail.Name = "txDeliveryEmail"
        Me.txDeliveryEmail.Size = New System.Drawing.Size(147, 18)
        Me.txDeliveryEmail.TabIndex = 43
        Me.txDeliveryEmail.WordWrap = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label16.Location = New System.Drawing.Point(278, 139)
        Me.Label16.Margin = New System.Windows.Forms.Padding(3)
        Me.Label16.Name = "Label16"
        Me.OptionLayout1.SetRowSpan(Me.Label16, 3)
        Me.Label16.Size = New System.Drawing.Size(45, 105)
        Me.Label16.TabIndex = 41
        Me.Label16.Text = "Seller" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Notes"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label17.Location = New System.Drawing.Point(747, 77)
        Me.Label17.Margin = New System.Windows.Forms.Padding(3)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(48, 25)
        Me.Label17.TabIndex = 39
        Me.Label17.Text = "Phone"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label18.Location = New System.Drawing.Point(276, 250)
        Me.Label18.Margin = New System.Windows.Forms.Padding(3)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(47, 26)
        Me.Label18.TabIndex = 42
        Me.Label18.Text = "Status"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.CausesValidation = False
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label19.Location = New System.Drawing.Point(744, 108)
        Me.Label19.Margin = New System.Windows.Forms.Padding(3)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(51, 25)
        Me.Label19.TabIndex = 40
        Me.Label19.Text = "Mobile"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label14.Location = New System.Drawing.Point(754, 46)
        Me.Label14.Margin = New System.Windows.Forms.Padding(3)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 25)
        Me.Label14.TabIndex = 38
        Me.Label14.Text = "Email"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label6.Location = New System.Drawing.Point(514, 77)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 25)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = "Name"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label7.Location = New System.Drawing.Point(501, 108)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3)
        Me.Label7.Name = "Label7"
        Me.OptionLayout1.SetRowSpan(Me.Label7, 3)
        Me.Label7.Size = New System.Drawing.Size(58, 105)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = "Address"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label8.Location = New System.Drawing.Point(491, 46)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(68, 25)
        Me.Label8.TabIndex = 33
        Me.Label8.Text = "Company"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label9.Location = New System.Drawing.Point(499, 250)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 26)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "Country"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label10.Location = New System.Drawing.Point(495, 219)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 25)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "Postcode"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbDeliveryCountry
        '
        Me.cbDeliveryCountry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbDeliveryCountry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbDeliveryCountry.FormattingEnabled = True
        Me.cbDeliveryCountry.Location = New System.Drawing.Point(566, 251)
        Me.cbDeliveryCountry.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.cbDeliveryCountry.Name = "cbDeliveryCountry"
        Me.cbDeliveryCountry.Size = New System.Drawing.Size(149, 25)
        Me.cbDeliveryCountry.TabIndex = 32
        '
        'txDeliveryPostcode
        '
        Me.txDeliveryPostcode.AcceptsReturn = True
        Me.txDeliveryPostcode.AcceptsTab = True
        Me.txDeliveryPostcode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txDeliveryPostcode.Dock = System.Windows.Forms.DockStyle.Top
        Me.txDeliveryPostcode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txDeliveryPostcode.Location = New System.Drawing.Point(567, 224)
        Me.txDeliveryPostcode.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.txDeliveryPostcode.Name = "txDeliveryPostcode"
        Me.txDeliveryPostcode.Size = New System.Drawing.Size(147, 18)
        Me.txDeliveryPostcode.TabIndex = 31
        Me.txDeliveryPostcode.WordWrap = False
        '
        'txDeliveryAddress
        '
        Me.txDeliveryAddress.AcceptsReturn = True
        Me.txDeliveryAddress.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txDeliveryAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txDeliveryAddress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txDeliveryAddress.Location = New System.Drawing.Point(566, 109)
        Me.txDeliveryAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.txDeliveryAddress.Multiline = True
        Me.txDeliveryAddress.Name = "txDeliveryAddress"
        Me.OptionLayout1.SetRowSpan(Me.txDeliveryAddress, 3)
        Me.txDeliveryAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txDeliveryAddress.Size = New System.Drawing.Size(148, 103)
        Me.txDeliveryAddress.TabIndex = 30
        Me.txDeliveryAddress.WordWrap = False
        '
        'txDeliveryCompany
        '
        Me.txDeliveryCompany.AcceptsReturn = True
        Me.txDeliveryCompany.AcceptsTab = True
        Me.txDeliveryCompany.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txDeliveryCompany.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txDeliveryCompany.Location = New System.Drawing.Point(567, 51)
        Me.txDeliveryCompany.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.txDeliveryCompany.Name = "txDeliveryCompany"
        Me.txDeliveryCompany.Size = New System.Drawing.Size(147, 18)
        Me.txDeliveryCompany.TabIndex = 29
        Me.txDeliveryCompany.WordWrap = False
        '
        'txDeliveryName
        '
        Me.txDeliveryName.AcceptsReturn = True
        Me.txDeliveryName.AcceptsTab = True
        Me.txDeliveryName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txDeliveryName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txDeliveryName.Location = New System.Drawing.Point(567, 82)
        Me.txDeliveryName.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.txDeliveryName.Name = "txDeliveryName"
        Me.txDeliveryName.Size = New System.Drawing.Size(147, 18)
        Me.txDeliveryName.TabIndex = 28
        Me.txDeliveryName.WordWrap = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label22.Location = New System.Drawing.Point(750, 139)
        Me.Label22.Margin = New System.Windows.Forms.Padding(3)
        Me.Label22.Name = "Label22"
        Me.OptionLayout1.SetRowSpan(Me.Label22, 3)
        Me.Label22.Size = New System.Drawing.Size(45, 105)
        Me.Label22.TabIndex = 26
        Me.Label22.Text = "Buyer" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Notes"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label12.Location = New System.Drawing.Point(275, 77)
        Me.Label12.Margin = New System.Windows.Forms.Padding(3)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 25)
        Me.Label12.TabIndex = 24
        Me.Label12.Text = "Phone"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label24.Location = New System.Drawing.Point(736, 250)
        Me.Label24.Margin = New System.Windows.Forms.Padding(3)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(59, 26)
        Me.Label24.TabIndex = 27
        Me.Label24.Text = "Delivery"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label11.Location = New System.Drawing.Point(282, 46)
        Me.Label11.Margin = New System.Windows.Forms.Padding(3)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 25)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Email"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.CausesValidation = False
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label13.Location = New System.Drawing.Point(272, 108)
        Me.Label13.Margin = New System.Windows.Forms.Padding(3)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 25)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "Mobile"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label2.Location = New System.Drawing.Point(42, 77)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 25)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Name"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label3.Location = New System.Drawing.Point(29, 108)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.OptionLayout1.SetRowSpan(Me.Label3, 3)
        Me.Label3.Size = New System.Drawing.Size(58, 105)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Address"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label1.Location = New System.Drawing.Point(19, 46)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 25)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Company"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label5.Location = New System.Drawing.Point(27, 250)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 26)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Country"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label4.Location = New System.Drawing.Point(23, 219)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 25)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Postcode"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txBillingMobile
        '
        Me.txBillingMobile.AcceptsReturn = True
        Me.txBillingMobile.AcceptsTab = True
        Me.txBillingMobile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txBillingMobile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txBillingMobile.Location = New System.Drawing.Point(331, 113)
        Me.txBillingMobile.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.txBillingMobile.Name = "txBillingMobile"
        Me.txBillingMobile.Size = New System.Drawing.Size(147, 18)
        Me.txBillingMobile.TabIndex = 14
        Me.txBillingMobile.WordWrap = False
        '
        'cbStatus
        '
        Me.cbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbStatus.FormattingEnabled = True
        Me.cbStatus.Items.AddRange(New Object() {"Cancelled", "Complete", "Created", "Printed", "Shipped", "Transferred", "Waiting Payment", "Waiting Stock"})
        Me.cbStatus.Location = New System.Drawing.Point(330, 251)
        Me.cbStatus.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.cbStatus.Name = "cbStatus"
        Me.cbStatus.Size = New System.Drawing.Size(149, 25)
        Me.cbStatus.Sorted = True
        Me.cbStatus.TabIndex = 16
        '
        'txBillingEmail
        '
        Me.txBillingEmail.AcceptsReturn = True
        Me.txBillingEmail.AcceptsTab = True
        Me.txBillingEmail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txBillingEmail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txBillingEmail.Location = New System.Drawing.Point(331, 51)
        Me.txBillingEmail.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.txBillingEmail.Name = "txBillingEmail"
        Me.txBillingEmail.Size = New System.Drawing.Size(147, 18)
        Me.txBillingEmail.TabIndex = 12
        Me.txBillingEmail.WordWrap = False
        '
        'txSellerNotes
        '
        Me.txSellerNotes.AcceptsReturn = True
        Me.txSellerNotes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txSellerNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txSellerNotes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txSellerNotes.Location = New System.Drawing.Point(330, 140)
        Me.txSellerNotes.Margin = New System.Windows.Forms.Padding(4)
        Me.txSellerNotes.Multiline = True
        Me.txSellerNotes.Name = "txSellerNotes"
        Me.OptionLayout1.SetRowSpan(Me.txSellerNotes, 3)
        Me.txSellerNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txSellerNotes.Size = New System.Drawing.Size(148, 103)
        Me.txSellerNotes.TabIndex = 15
        '
        'txBillingPhone
        '
        Me.txBillingPhone.AcceptsReturn = True
        Me.txBillingPhone.AcceptsTab = True
        Me.txBillingPhone.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txBillingPhone.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txBillingPhone.Location = New System.Drawing.Point(331, 82)
        Me.txBillingPhone.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.txBillingPhone.Name = "txBillingPhone"
        Me.txBillingPhone.Size = New System.Drawing.Size(147, 18)
        Me.txBillingPhone.TabIndex = 13
        Me.txBillingPhone.WordWrap = False
        '
        'txBillingCompany
        '
        Me.txBillingCompany.AcceptsReturn = True
        Me.txBillingCompany.AcceptsTab = True
        Me.txBillingCompany.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txBillingCompany.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txBillingCompany.Location = New System.Drawing.Point(95, 51)
        Me.txBillingCompany.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.txBillingCompany.Name = "txBillingCompany"
        Me.txBillingCompany.Size = New System.Drawing.Size(147, 18)
        Me.txBillingCompany.TabIndex = 6
        Me.txBillingCompany.WordWrap = False
        '
        'txBillingName
        '
        Me.txBillingName.AcceptsReturn = True
        Me.txBillingName.AcceptsTab = True
        Me.txBillingName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txBillingName.Dock = System.Windows.Forms.DockStyle.Top
        Me.txBillingName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txBillingName.Location = New System.Drawing.Point(95, 82)
        Me.txBillingName.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.txBillingName.Name = "txBillingName"
        Me.txBillingName.Size = New System.Drawing.Size(147, 18)
        Me.txBillingName.TabIndex = 5
        Me.txBillingName.WordWrap = False
        '
        'cbBillingCountry
        '
        Me.cbBillingCountry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbBillingCountry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbBillingCountry.FormattingEnabled = True
        Me.cbBillingCountry.Location = New System.Drawing.Point(94, 251)
        Me.cbBillingCountry.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.cbBillingCountry.Name = "cbBillingCountry"
        Me.cbBillingCountry.Size = New System.Drawing.Size(149, 25)
        Me.cbBillingCountry.TabIndex = 9
        '
        'txBillingPostcode
        '
        Me.txBillingPostcode.AcceptsReturn = True
        Me.txBillingPostcode.AcceptsTab = True
        Me.txBillingPostcode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txBillingPostcode.Dock = System.Windows.Forms.DockStyle.Top
        Me.txBillingPostcode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txBillingPostcode.Location = New System.Drawing.Point(95, 224)
        Me.txBillingPostcode.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.txBillingPostcode.Name = "txBillingPostcode"
        Me.txBillingPostcode.Size = New System.Drawing.Size(147, 18)
        Me.txBillingPostcode.TabIndex = 8
        Me.txBillingPostcode.WordWrap = False
        '
        'txBillingAddress
        '
        Me.txBillingAddress.AcceptsReturn = True
        Me.txBillingAddress.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txBillingAddress.Dock = System.Windows.Forms.DockStyle.Top
        Me.txBillingAddress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txBillingAddress.Location = New System.Drawing.Point(94, 109)
        Me.txBillingAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.txBillingAddress.Multiline = True
        Me.txBillingAddress.Name = "txBillingAddress"
        Me.OptionLayout1.SetRowSpan(Me.txBillingAddress, 3)
        Me.txBillingAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txBillingAddress.Size = New System.Drawing.Size(148, 103)
        Me.txBillingAddress.TabIndex = 7
        Me.txBillingAddress.WordWrap = False
        '
        'TableLayout1
        '
        Me.TableLayout1.AutoSize = True
        Me.TableLayout1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayout1.ColumnCount = 2
        Me.TableLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayout1.Controls.Add(Me.btCopyBilling, 0, 0)
        Me.TableLayout1.Controls.Add(Me.btLookupBilling, 0, 0)
        Me.TableLayout1.Dock = System.Windows.Forms.DockStyle.Right
        Me.TableLayout1.Location = New System.Drawing.Point(415, 8)
        Me.TableLayout1.Name = "TableLayout1"
        Me.TableLayout1.RowCount = 1
        Me.TableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayout1.Size = New System.Drawing.Size(64, 32)
        Me.TableLayout1.TabIndex = 88
        '
        'btCopyBilling
        '
        Me.btCopyBilling.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btCopyBilling.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btCopyBilling.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCopyBilling.Image = CType(resources.GetObject("btCopyBilling.Image"), System.Drawing.Image)
        Me.btCopyBilling.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btCopyBilling.Location = New System.Drawing.Point(35, 3)
        Me.btCopyBilling.Name = "btCopyBilling"
        Me.btCopyBilling.Size = New System.Drawing.Size(26, 26)
        Me.btCopyBilling.TabIndex = 8
        '
        'btLookupBilling
        '
        Me.btLookupBilling.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btLookupBilling.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btLookupBilling.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btLookupBilling.Image = CType(resources.GetObject("btLookupBilling.Image"), System.Drawing.Image)
        Me.btLookupBilling.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btLookupBilling.Location = New System.Drawing.Point(3, 3)
        Me.btLookupBilling.Name = "btLookupBilling"
        Me.btLookupBilling.Size = New System.Drawing.Size(26, 26)
        Me.btLookupBilling.TabIndex = 7
        '
        'OptionLayout3
        '
        Me.OptionLayout3.AutoMargins = True
        Me.OptionLayout3.AutoSize = True
        Me.OptionLayout3.ColumnCount = 5
        Me.OptionLayout3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.OptionLayout3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.OptionLayout3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout3.Controls.Add(Me.cbPayment, 1, 0)
        Me.OptionLayout3.Controls.Add(Me.Label27, 0, 0)
        Me.OptionLayout3.Controls.Add(Me.Label28, 2, 0)
        Me.OptionLayout3.Controls.Add(Me.lbDate, 4, 0)
        Me.OptionLayout3.Controls.Add(Me.txReference, 3, 0)
        Me.OptionLayout3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.OptionLayout3.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.OptionLayout3.Location = New System.Drawing.Point(0, 528)
        Me.OptionLayout3.Name = "OptionLayout3"
        Me.OptionLayout3.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.OptionLayout3.RowCount = 1
        Me.OptionLayout3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptionLayout3.Size = New System.Drawing.Size(964, 32)
        Me.OptionLayout3.TabIndex = 89
        '
        'cbPayment
        '
        Me.cbPayment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPayment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbPayment.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbPayment.FormattingEnabled = True
        Me.cbPayment.Items.AddRange(New Object() {"Account", "Cash", "Cheque", "Credit Card", "Debit Card", "GoCardless", "Google", "PayPal", "Transfer", "WorldPay"})
        Me.cbPayment.Location = New System.Drawing.Point(94, 4)
        Me.cbPayment.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.cbPayment.Name = "cbPayment"
        Me.cbPayment.Size = New System.Drawing.Size(161, 25)
        Me.cbPayment.Sorted = True
        Me.cbPayment.TabIndex = 0
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label27.Location = New System.Drawing.Point(17, 3)
        Me.Label27.Margin = New System.Windows.Forms.Padding(3)
        Me.Label27.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(70, 26)
        Me.Label27.TabIndex = 75
        Me.Label27.Text = "Type"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label28.Location = New System.Drawing.Point(265, 3)
        Me.Label28.Margin = New System.Windows.Forms.Padding(3)
        Me.Label28.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(70, 26)
        Me.Label28.TabIndex = 77
        Me.Label28.Text = "Reference"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbDate
        '
        Me.lbDate.AutoSize = True
        Me.lbDate.Dock = System.Windows.Forms.DockStyle.Right
        Me.lbDate.Location = New System.Drawing.Point(863, 3)
        Me.lbDate.Margin = New System.Windows.Forms.Padding(3)
        Me.lbDate.Name = "lbDate"
        Me.lbDate.Size = New System.Drawing.Size(88, 26)
        Me.lbDate.TabIndex = 78
        Me.lbDate.Text = "Invoice Date:"
        Me.lbDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txReference
        '
        Me.txReference.AcceptsReturn = True
        Me.txReference.AcceptsTab = True
        Me.txReference.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txReference.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txReference.Location = New System.Drawing.Point(343, 8)
        Me.txReference.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.txReference.Name = "txReference"
        Me.txReference.Size = New System.Drawing.Size(152, 18)
        Me.txReference.TabIndex = 1
        Me.txReference.WordWrap = False
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 560)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(964, 51)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 70
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(807, 46)
        Me.ToolStripStatusLabel2.Spring = True
        '
        'BtnSave
        '
        Me.BtnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnSave.Image = CType(resources.GetObject("BtnSave.Image"), System.Drawing.Image)
        Me.BtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSave.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnSave.ShowDropDownArrow = False
        Me.BtnSave.Size = New System.Drawing.Size(61, 31)
        Me.BtnSave.Text = "Save"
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
        Me.BtnCancel.Size = New System.Drawing.Size(73, 31)
        Me.BtnCancel.Text = "Cancel"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label31.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label31.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(0, 279)
        Me.Label31.Margin = New System.Windows.Forms.Padding(3)
        Me.Label31.Name = "Label31"
        Me.Label31.Padding = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.Label31.Size = New System.Drawing.Size(103, 27)
        Me.Label31.TabIndex = 90
        Me.Label31.Text = "Item details "
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OrderEntryDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(964, 611)
        Me.Controls.Add(Me.wbItems)
        Me.Controls.Add(Me.tlHeader)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.OptionLayout2)
        Me.Controls.Add(Me.OptionLayout1)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.OptionLayout3)
        Me.Controls.Add(Me.sStrip)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "OrderEntryDlg"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Order Entry"
        Me.tlHeader.ResumeLayout(False)
        Me.tlHeader.PerformLayout()
        Me.OptionLayout2.ResumeLayout(False)
        Me.OptionLayout2.PerformLayout()
        Me.OptionLayout1.ResumeLayout(False)
        Me.OptionLayout1.PerformLayout()
        Me.TableLayout2.ResumeLayout(False)
        Me.TableLayout1.ResumeLayout(False)
        Me.OptionLayout3.ResumeLayout(False)
        Me.OptionLayout3.PerformLayout()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OptionLayout1 As OptionLayout
    Friend WithEvents txBillingCompany As TextBox
    Friend WithEvents txBillingName As TextBox
    Friend WithEvents cbBillingCountry As ComboBox
    Friend WithEvents txBillingPostcode As TextBox
    Friend WithEvents txBillingAddress As TextBox
    Friend WithEvents txBillingMobile As TextBox
    Friend WithEvents cbStatus As ComboBox
    Friend WithEvents txBillingEmail As TextBox
    Friend WithEvents txSellerNotes As TextBox
    Friend WithEvents txBillingPhone As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents cbDeliveryCountry As ComboBox
    Friend WithEvents txDeliveryPostcode As TextBox
    Friend WithEvents txDeliveryAddress As TextBox
    Friend WithEvents txDeliveryCompany As TextBox
    Friend WithEvents txDeliveryName As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents txBuyerNotes As TextBox
    Friend WithEvents cbShipMethod As ComboBox
    Friend WithEvents txDeliveryMobile As TextBox
    Friend WithEvents txDeliveryPhone As TextBox
    Friend WithEvents txDeliveryEmail As TextBox
    Friend WithEvents wbItems As WebBrowser
    Friend WithEvents tlHeader As TableLayoutPanel
    Friend WithEvents hl8 As Label
    Friend WithEvents hl1 As Label
    Friend WithEvents hl7 As Label
    Friend WithEvents hl6 As Label
    Friend WithEvents hl5 As Label
    Friend WithEvents hl3 As Label
    Friend WithEvents hl2 As Label
    Friend WithEvents hl4 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents cbPayment As ComboBox
    Friend WithEvents txReference As TextBox
    Friend WithEvents lbDate As Label
    Friend WithEvents sStrip As StatusStripEx
    Friend WithEvents ToolStripStatusLabel2 As ToolStripStatusLabel
    Friend WithEvents BtnSave As ToolStripDropDownButton
    Friend WithEvents BtnCancel As ToolStripDropDownButton
    Friend WithEvents Label20 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents OptionLayout2 As OptionLayout
    Friend WithEvents btAdd As Button
    Friend WithEvents btEdit As Button
    Friend WithEvents btDelete As Button
    Friend WithEvents cbTaxRate As ComboBox
    Friend WithEvents cbCurrency As ComboBox
    Friend WithEvents txCharges As TextBox
    Friend WithEvents txDiscount As TextBox
    Friend WithEvents txCarriage As TextBox
    Friend WithEvents Label30 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents txTotal As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents OptionLayout3 As OptionLayout
    Friend WithEvents TableLayout1 As TableLayout
    Friend WithEvents TableLayout2 As TableLayout
    Friend WithEvents btCopyBilling As Button
    Friend WithEvents btLookupBilling As Button
    Friend WithEvents btLookupDelivery As Button
    Friend WithEvents btCopyDelivery As Button
    Friend WithEvents Label31 As Label
End Class
