<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditContactDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EditContactDlg))
        Me.chReformat = New System.Windows.Forms.CheckBox()
        Me.chShipping = New System.Windows.Forms.CheckBox()
        Me.opBilling = New GarteFen.Extensions.PanelEx()
        Me.txBillingName = New System.Windows.Forms.TextBox()
        Me.txBillingAddress = New System.Windows.Forms.TextBox()
        Me.cbBillingCountry = New System.Windows.Forms.ComboBox()
        Me.txBillingPhone = New System.Windows.Forms.TextBox()
        Me.txBillingPostcode = New System.Windows.Forms.TextBox()
        Me.txBillingCompany = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txBillingMobile = New System.Windows.Forms.TextBox()
        Me.txBillingEmail = New System.Windows.Forms.TextBox()
        Me.btCopy = New System.Windows.Forms.Button()
        Me.opDelivery = New GarteFen.Extensions.PanelEx()
        Me.cbDeliveryCountry = New System.Windows.Forms.ComboBox()
        Me.txDeliveryPostcode = New System.Windows.Forms.TextBox()
        Me.txDeliveryAddress = New System.Windows.Forms.TextBox()
        Me.txDeliveryMobile = New System.Windows.Forms.TextBox()
        Me.txDeliveryPhone = New System.Windows.Forms.TextBox()
        Me.txDeliveryEmail = New System.Windows.Forms.TextBox()
        Me.txDeliveryCompany = New System.Windows.Forms.TextBox()
        Me.txDeliveryName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.sStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.opBilling.SuspendLayout()
        Me.opDelivery.SuspendLayout()
        Me.sStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'chReformat
        '
        Me.chReformat.AutoSize = True
        Me.chReformat.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chReformat.Checked = True
        Me.chReformat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chReformat.Dock = System.Windows.Forms.DockStyle.Top
        Me.chReformat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chReformat.Location = New System.Drawing.Point(0, 338)
        Me.chReformat.Name = "chReformat"
        Me.chReformat.Padding = New System.Windows.Forms.Padding(0, 0, 16, 0)
        Me.chReformat.Size = New System.Drawing.Size(584, 19)
        Me.chReformat.TabIndex = 3
        Me.chReformat.Text = "Format addresses before saving"
        Me.chReformat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chReformat.UseVisualStyleBackColor = True
        '
        'chShipping
        '
        Me.chShipping.AutoSize = True
        Me.chShipping.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chShipping.Dock = System.Windows.Forms.DockStyle.Top
        Me.chShipping.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chShipping.Location = New System.Drawing.Point(0, 357)
        Me.chShipping.Name = "chShipping"
        Me.chShipping.Padding = New System.Windows.Forms.Padding(0, 0, 16, 0)
        Me.chShipping.Size = New System.Drawing.Size(584, 19)
        Me.chShipping.TabIndex = 2
        Me.chShipping.Text = "Re-apply shipping rules"
        Me.chShipping.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chShipping.UseVisualStyleBackColor = True
        '
        'opBilling
        '
        Me.opBilling.AutoSize = True
        Me.opBilling.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opBilling.Caption = "Billing"
        Me.opBilling.CaptionLeft = False
        Me.opBilling.CausesValidation = False
        Me.opBilling.Controls.Add(Me.txBillingName)
        Me.opBilling.Controls.Add(Me.txBillingAddress)
        Me.opBilling.Controls.Add(Me.cbBillingCountry)
        Me.opBilling.Controls.Add(Me.txBillingPhone)
        Me.opBilling.Controls.Add(Me.txBillingPostcode)
        Me.opBilling.Controls.Add(Me.txBillingCompany)
        Me.opBilling.Controls.Add(Me.Label2)
        Me.opBilling.Controls.Add(Me.Label1)
        Me.opBilling.Controls.Add(Me.Label13)
        Me.opBilling.Controls.Add(Me.Label12)
        Me.opBilling.Controls.Add(Me.Label11)
        Me.opBilling.Controls.Add(Me.txBillingMobile)
        Me.opBilling.Controls.Add(Me.txBillingEmail)
        Me.opBilling.Divider = True
        Me.opBilling.Divider3D = True
        Me.opBilling.Dock = System.Windows.Forms.DockStyle.Top
        Me.opBilling.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opBilling.HelpText = "Help"
        Me.opBilling.Image = CType(resources.GetObject("opBilling.Image"), System.Drawing.Image)
        Me.opBilling.Location = New System.Drawing.Point(0, 170)
        Me.opBilling.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.opBilling.Name = "opBilling"
        Me.opBilling.Padding = New System.Windows.Forms.Padding(5, 30, 5, 5)
        Me.opBilling.ShowHelp = False
        Me.opBilling.Size = New System.Drawing.Size(584, 168)
        Me.opBilling.TabIndex = 1
        '
        'txBillingName
        '
        Me.txBillingName.AcceptsReturn = True
        Me.txBillingName.AcceptsTab = True
        Me.txBillingName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txBillingName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txBillingName.Location = New System.Drawing.Point(66, 33)
        Me.txBillingName.Name = "txBillingName"
        Me.txBillingName.Size = New System.Drawing.Size(200, 15)
        Me.txBillingName.TabIndex = 1
        Me.txBillingName.WordWrap = False
        '
        'txBillingAddress
        '
        Me.txBillingAddress.AcceptsReturn = True
        Me.txBillingAddress.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txBillingAddress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txBillingAddress.Location = New System.Drawing.Point(370, 25)
        Me.txBillingAddress.Multiline = True
        Me.txBillingAddress.Name = "txBillingAddress"
        Me.txBillingAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txBillingAddress.Size = New System.Drawing.Size(198, 71)
        Me.txBillingAddress.TabIndex = 6
        Me.txBillingAddress.WordWrap = False
        '
        'cbBillingCountry
        '
        Me.cbBillingCountry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbBillingCountry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbBillingCountry.FormattingEnabled = True
        Me.cbBillingCountry.Location = New System.Drawing.Point(370, 137)
        Me.cbBillingCountry.Name = "cbBillingCountry"
        Me.cbBillingCountry.Size = New System.Drawing.Size(198, 23)
        Me.cbBillingCountry.TabIndex = 8
        '
        'txBillingPhone
        '
        Me.txBillingPhone.AcceptsReturn = True
        Me.txBillingPhone.AcceptsTab = True
        Me.txBillingPhone.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txBillingPhone.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txBillingPhone.Location = New System.Drawing.Point(66, 111)
        Me.txBillingPhone.Name = "txBillingPhone"
        Me.txBillingPhone.Size = New System.Drawing.Size(200, 15)
        Me.txBillingPhone.TabIndex = 4
        Me.txBillingPhone.WordWrap = False
        '
        'txBillingPostcode
        '
        Me.txBillingPostcode.AcceptsReturn = True
        Me.txBillingPostcode.AcceptsTab = True
        Me.txBillingPostcode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txBillingPostcode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txBillingPostcode.Location = New System.Drawing.Point(370, 110)
        Me.txBillingPostcode.Name = "txBillingPostcode"
        Me.txBillingPostcode.Size = New System.Drawing.Size(198, 15)
        Me.txBillingPostcode.TabIndex = 7
        Me.txBillingPostcode.WordWrap = False
        '
        'txBillingCompany
        '
        Me.txBillingCompany.AcceptsReturn = True
        Me.txBillingCompany.AcceptsTab = True
        Me.txBillingCompany.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txBillingCompany.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txBillingCompany.Location = New System.Drawing.Point(66, 59)
        Me.txBillingCompany.Name = "txBillingCompany"
        Me.txBillingCompany.Size = New System.Drawing.Size(200, 15)
        Me.txBillingCompany.TabIndex = 2
        Me.txBillingCompany.WordWrap = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 15)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "Name"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 61)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 15)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Company"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(17, 137)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 15)
        Me.Label13.TabIndex = 51
        Me.Label13.Text = "Mobile"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(22, 113)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(37, 15)
        Me.Label12.TabIndex = 50
        Me.Label12.Text = "Phone"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(24, 88)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(34, 15)
        Me.Label11.TabIndex = 49
        Me.Label11.Text = "Email"
        '
        'txBillingMobile
        '
        Me.txBillingMobile.AcceptsReturn = True
        Me.txBillingMobile.AcceptsTab = True
        Me.txBillingMobile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txBillingMobile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txBillingMobile.Location = New System.Drawing.Point(66, 137)
        Me.txBillingMobile.Name = "txBillingMobile"
        Me.txBillingMobile.Size = New System.Drawing.Size(200, 15)
        Me.txBillingMobile.TabIndex = 5
        Me.txBillingMobile.WordWrap = False
        '
        'txBillingEmail
        '
        Me.txBillingEmail.AcceptsReturn = True
        Me.txBillingEmail.AcceptsTab = True
        Me.txBillingEmail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txBillingEmail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txBillingEmail.Location = New System.Drawing.Point(66, 85)
        Me.txBillingEmail.Name = "txBillingEmail"
        Me.txBillingEmail.Size = New System.Drawing.Size(200, 15)
        Me.txBillingEmail.TabIndex = 3
        Me.txBillingEmail.WordWrap = False
        '
        'btCopy
        '
        Me.btCopy.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btCopy.AutoSize = True
        Me.btCopy.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.btCopy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCopy.Image = CType(resources.GetObject("btCopy.Image"), System.Drawing.Image)
        Me.btCopy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btCopy.Location = New System.Drawing.Point(273, 158)
        Me.btCopy.Name = "btCopy"
        Me.btCopy.Size = New System.Drawing.Size(91, 27)
        Me.btCopy.TabIndex = 0
        Me.btCopy.Text = "Copy"
        Me.btCopy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btCopy.UseMnemonic = False
        Me.btCopy.UseVisualStyleBackColor = True
        '
        'opDelivery
        '
        Me.opDelivery.AutoSize = True
        Me.opDelivery.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opDelivery.Caption = "Delivery"
        Me.opDelivery.CaptionLeft = False
        Me.opDelivery.CausesValidation = False
        Me.opDelivery.Controls.Add(Me.cbDeliveryCountry)
        Me.opDelivery.Controls.Add(Me.txDeliveryPostcode)
        Me.opDelivery.Controls.Add(Me.txDeliveryAddress)
        Me.opDelivery.Controls.Add(Me.txDeliveryMobile)
        Me.opDelivery.Controls.Add(Me.txDeliveryPhone)
        Me.opDelivery.Controls.Add(Me.txDeliveryEmail)
        Me.opDelivery.Controls.Add(Me.txDeliveryCompany)
        Me.opDelivery.Controls.Add(Me.txDeliveryName)
        Me.opDelivery.Controls.Add(Me.Label6)
        Me.opDelivery.Controls.Add(Me.Label7)
        Me.opDelivery.Controls.Add(Me.Label8)
        Me.opDelivery.Controls.Add(Me.Label9)
        Me.opDelivery.Controls.Add(Me.Label10)
        Me.opDelivery.Controls.Add(Me.Label14)
        Me.opDelivery.Controls.Add(Me.Label15)
        Me.opDelivery.Controls.Add(Me.Label16)
        Me.opDelivery.Divider = False
        Me.opDelivery.Divider3D = False
        Me.opDelivery.Dock = System.Windows.Forms.DockStyle.Top
        Me.opDelivery.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opDelivery.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.opDelivery.HelpText = "Help"
        Me.opDelivery.Image = CType(resources.GetObject("opDelivery.Image"), System.Drawing.Image)
        Me.opDelivery.Location = New System.Drawing.Point(0, 0)
        Me.opDelivery.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.opDelivery.Name = "opDelivery"
        Me.opDelivery.Padding = New System.Windows.Forms.Padding(5, 30, 5, 10)
        Me.opDelivery.ShowHelp = False
        Me.opDelivery.Size = New System.Drawing.Size(584, 170)
        Me.opDelivery.TabIndex = 0
        '
        'cbDeliveryCountry
        '
        Me.cbDeliveryCountry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbDeliveryCountry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbDeliveryCountry.FormattingEnabled = True
        Me.cbDeliveryCountry.Location = New System.Drawing.Point(370, 134)
        Me.cbDeliveryCountry.Name = "cbDeliveryCountry"
        Me.cbDeliveryCountry.Size = New System.Drawing.Size(202, 23)
        Me.cbDeliveryCountry.TabIndex = 8
        '
        'txDeliveryPostcode
        '
        Me.txDeliveryPostcode.AcceptsReturn = True
        Me.txDeliveryPostcode.AcceptsTab = True
        Me.txDeliveryPostcode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txDeliveryPostcode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txDeliveryPostcode.Location = New System.Drawing.Point(370, 109)
        Me.txDeliveryPostcode.Name = "txDeliveryPostcode"
        Me.txDeliveryPostcode.Size = New System.Drawing.Size(200, 15)
        Me.txDeliveryPostcode.TabIndex = 7
        Me.txDeliveryPostcode.WordWrap = False
        '
        'txDeliveryAddress
        '
        Me.txDeliveryAddress.AcceptsReturn = True
        Me.txDeliveryAddress.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txDeliveryAddress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txDeliveryAddress.Location = New System.Drawing.Point(370, 25)
        Me.txDeliveryAddress.Multiline = True
        Me.txDeliveryAddress.Name = "txDeliveryAddress"
        Me.txDeliveryAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txDeliveryAddress.Size = New System.Drawing.Size(200, 71)
        Me.txDeliveryAddress.TabIndex = 6
        Me.txDeliveryAddress.WordWrap = False
        '
        'txDeliveryMobile
        '
        Me.txDeliveryMobile.AcceptsReturn = True
        Me.txDeliveryMobile.AcceptsTab = True
        Me.txDeliveryMobile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txDeliveryMobile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txDeliveryMobile.Location = New System.Drawing.Point(66, 133)
        Me.txDeliveryMobile.Name = "txDeliveryMobile"
        Me.txDeliveryMobile.Size = New System.Drawing.Size(200, 15)
        Me.txDeliveryMobile.TabIndex = 5
        Me.txDeliveryMobile.WordWrap = False
        '
        'txDeliveryPhone
        '
        Me.txDeliveryPhone.AcceptsReturn = True
        Me.txDeliveryPhone.AcceptsTab = True
        Me.txDeliveryPhone.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txDeliveryPhone.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txDeliveryPhone.Location = New System.Drawing.Point(66, 107)
        Me.txDeliveryPhone.Name = "txDeliveryPhone"
        Me.txDeliveryPhone.Size = New System.Drawing.Size(200, 15)
        Me.txDeliveryPhone.TabIndex = 4
        Me.txDeliveryPhone.WordWrap = False
        '
        'txDeliveryEmail
        '
        Me.txDeliveryEmail.AcceptsReturn = True
        Me.txDeliveryEmail.AcceptsTab = True
        Me.txDeliveryEmail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txDeliveryEmail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txDeliveryEmail.Location = New System.Drawing.Point(66, 81)
        Me.txDeliveryEmail.Name = "txDeliveryEmail"
        Me.txDeliveryEmail.Size = New System.Drawing.Size(200, 15)
        Me.txDeliveryEmail.TabIndex = 3
        Me.txDeliveryEmail.WordWrap = False
        '
        'txDeliveryCompany
        '
        Me.txDeliveryCompany.AcceptsReturn = True
        Me.txDeliveryCompany.AcceptsTab = True
        Me.txDeliveryCompany.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txDeliveryCompany.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txDeliveryCompany.Location = New System.Drawing.Point(66, 55)
        Me.txDeliveryCompany.Name = "txDeliveryCompany"
        Me.txDeliveryCompany.Size = New System.Drawing.Size(200, 15)
        Me.txDeliveryCompany.TabIndex = 2
        Me.txDeliveryCompany.WordWrap = False
        '
        'txDeliveryName
        '
        Me.txDeliveryName.AcceptsReturn = True
        Me.txDeliveryName.AcceptsTab = True
        Me.txDeliveryName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txDeliveryName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txDeliveryName.Location = New System.Drawing.Point(66, 29)
        Me.txDeliveryName.Name = "txDeliveryName"
        Me.txDeliveryName.Size = New System.Drawing.Size(200, 15)
        Me.txDeliveryName.TabIndex = 1
        Me.txDeliveryName.WordWrap = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(275, 137)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 15)
        Me.Label6.TabIndex = 63
        Me.Label6.Text = "Country"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(276, 59)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 15)
        Me.Label7.TabIndex = 61
        Me.Label7.Text = "Address"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(270, 111)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(92, 15)
        Me.Label8.TabIndex = 62
        Me.Label8.Text = "Postcode"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(24, 29)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(36, 15)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Name"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(5, 57)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(52, 15)
        Me.Label10.TabIndex = 40
        Me.Label10.Text = "Company"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(17, 133)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 15)
        Me.Label14.TabIndex = 51
        Me.Label14.Text = "Mobile"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(20, 109)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(37, 15)
        Me.Label15.TabIndex = 50
        Me.Label15.Text = "Phone"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(26, 83)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(34, 15)
        Me.Label16.TabIndex = 49
        Me.Label16.Text = "Email"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(273, 302)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 15)
        Me.Label3.TabIndex = 66
        Me.Label3.Text = "Country"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(274, 224)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 15)
        Me.Label4.TabIndex = 64
        Me.Label4.Text = "Address"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(268, 276)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 15)
        Me.Label5.TabIndex = 65
        Me.Label5.Text = "Postcode"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 383)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(584, 40)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 67
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(439, 35)
        Me.ToolStripStatusLabel2.Spring = True
        '
        'BtnSave
        '
        Me.BtnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnSave.Image = CType(resources.GetObject("BtnSave.Image"), System.Drawing.Image)
        Me.BtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSave.Margin = New System.Windows.Forms.Padding(2, 8, 2, 8)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnSave.ShowDropDownArrow = False
        Me.BtnSave.Size = New System.Drawing.Size(40, 24)
        Me.BtnSave.Text = "Save"
        '
        'BtnCancel
        '
        Me.BtnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"), System.Drawing.Image)
        Me.BtnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(2, 8, 2, 8)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnCancel.ShowDropDownArrow = False
        Me.BtnCancel.Size = New System.Drawing.Size(51, 24)
        Me.BtnCancel.Text = "Cancel"
        '
        'EditContactDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(584, 423)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btCopy)
        Me.Controls.Add(Me.chShipping)
        Me.Controls.Add(Me.chReformat)
        Me.Controls.Add(Me.opBilling)
        Me.Controls.Add(Me.opDelivery)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditContactDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Contact details"
        Me.opBilling.ResumeLayout(False)
        Me.opBilling.PerformLayout()
        Me.opDelivery.ResumeLayout(False)
        Me.opDelivery.PerformLayout()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents opBilling As GarteFen.Extensions.PanelEx
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents txBillingMobile As TextBox
    Friend WithEvents txBillingEmail As TextBox
    Friend WithEvents txBillingPhone As TextBox
    Friend WithEvents txBillingCompany As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txBillingName As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txBillingAddress As TextBox
    Friend WithEvents txBillingPostcode As TextBox
    Friend WithEvents cbBillingCountry As ComboBox
    Friend WithEvents opDelivery As GarteFen.Extensions.PanelEx
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txDeliveryName As TextBox
    Friend WithEvents txDeliveryAddress As TextBox
    Friend WithEvents txDeliveryPostcode As TextBox
    Friend WithEvents cbDeliveryCountry As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txDeliveryPhone As TextBox
    Friend WithEvents txDeliveryCompany As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents txDeliveryMobile As TextBox
    Friend WithEvents txDeliveryEmail As TextBox
    Friend WithEvents chReformat As CheckBox
    Friend WithEvents chShipping As CheckBox
    Friend WithEvents btCopy As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents sStrip As StatusStrip
    Friend WithEvents ToolStripStatusLabel2 As ToolStripStatusLabel
    Friend WithEvents BtnSave As ToolStripDropDownButton
    Friend WithEvents BtnCancel As ToolStripDropDownButton
End Class
