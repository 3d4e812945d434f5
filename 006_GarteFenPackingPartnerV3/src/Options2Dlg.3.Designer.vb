Partial Class Options2Dlg
    Inherits HForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()

        'Label108
        '
        Label108.Size = New Size(165, 26)
        Label108.TabIndex = 144
        Label108.Text = "From email"
        Label108.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label108, "From email")
        Label108.UseMnemonic = False
        '
        'Email_Name
        '
        Email_Name.BorderStyle = BorderStyle.None
        Email_Name.Dock = DockStyle.Top
        Email_Name.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Email_Name.Location = New Point(175, 142)
        Email_Name.Margin = New Padding(4, 8, 4, 5)
        Email_Name.Name = "Email_Name"
        Email_Name.Size = New Size(163, 16)
        Email_Name.TabIndex = 143
        tTip.SetToolTip(Email_Name, "Sender name")
        '
        'Label107
        '
        Label107.AutoSize = True
        Label107.Dock = DockStyle.Fill
        Label107.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label107.Location = New Point(3, 137)
        Label107.Margin = New Padding(3)
        Label107.Name = "Label107"
        Label107.Padding = New Padding(0, 0, 10, 0)
        Label107.Size = New Size(165, 26)
        Label107.TabIndex = 142
        Label107.Text = "Name"
        Label107.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label107, "Sender name")
        Label107.UseMnemonic = False
        '
        'Label106
        '
        Label106.AutoSize = True
        Label106.BackColor = Color.Transparent
        OptEmails.SetColumnSpan(Label106, 4)
        Label106.Dock = DockStyle.Bottom
        Label106.FlatStyle = FlatStyle.Flat
        Label106.Font = New Font("Segoe UI Semibold", 9.75!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Label106.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label106.Location = New Point(0, 105)
        Label106.Margin = New Padding(0, 8, 0, 0)
        Label106.Name = "Label106"
        Label106.Padding = New Padding(0, 8, 8, 4)
        Label106.Size = New Size(685, 29)
        Label106.TabIndex = 141
        Label106.Text = "Sender"
        Label106.TextAlign = ContentAlignment.MiddleLeft
        Label106.UseMnemonic = False
        '
        'Label104
        '
        Label104.AutoSize = True
        Label104.BackColor = Color.Transparent
        OptEmails.SetColumnSpan(Label104, 4)
        Label104.Dock = DockStyle.Top
        Label104.FlatStyle = FlatStyle.Flat
        Label104.Font = New Font("Segoe UI Semibold", 9.75!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Label104.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label104.Location = New Point(0, 0)
        Label104.Margin = New Padding(0)
        Label104.Name = "Label104"
        Label104.Padding = New Padding(0, 8, 8, 4)
        Label104.Size = New Size(685, 29)
        Label104.TabIndex = 52
        Label104.Text = "SMTP Server"
        Label104.TextAlign = ContentAlignment.MiddleLeft
        Label104.UseMnemonic = False
        '
        'Label118
        '
        Label118.AutoSize = True
        Label118.Dock = DockStyle.Fill
        Label118.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label118.Location = New Point(3, 33)
        Label118.Margin = New Padding(3)
        Label118.Name = "Label118"
        Label118.Padding = New Padding(0, 0, 10, 0)
        Label118.Size = New Size(164, 26)
        Label118.TabIndex = 135
        Label118.Text = "Company name"
        Label118.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label118, "Shipper company name")
        Label118.UseMnemonic = False
        '
        'Shipper_Company
        '
        Shipper_Company.BorderStyle = BorderStyle.None
        Shipper_Company.Dock = DockStyle.Top
        Shipper_Company.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Shipper_Company.Location = New Point(174, 38)
        Shipper_Company.Margin = New Padding(4, 8, 4, 5)
        Shipper_Company.Name = "Shipper_Company"
        Shipper_Company.Size = New Size(162, 16)
        Shipper_Company.TabIndex = 134
        tTip.SetToolTip(Shipper_Company, "Shipper company name")
        '
        'Label119
        '
        Label119.AutoSize = True
        Label119.Dock = DockStyle.Fill
        Label119.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label119.Location = New Point(3, 65)
        Label119.Margin = New Padding(3)
        Label119.Name = "Label119"
        Label119.Padding = New Padding(0, 0, 10, 0)
        Label119.Size = New Size(164, 26)
        Label119.TabIndex = 137
        Label119.Text = "Contact name"
        Label119.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label119, "Shipper company name")
        Label119.UseMnemonic = False
        '
        'Shipper_Name
        '
        Shipper_Name.BorderStyle = BorderStyle.None
        Shipper_Name.Dock = DockStyle.Top
        Shipper_Name.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Shipper_Name.Location = New Point(174, 70)
        Shipper_Name.Margin = New Padding(4, 8, 4, 5)
        Shipper_Name.Name = "Shipper_Name"
        Shipper_Name.Size = New Size(162, 16)
        Shipper_Name.TabIndex = 136
        tTip.SetToolTip(Shipper_Name, "Shipper company name")
        '
        'Label120
        '
        Label120.AutoSize = True
        Label120.Dock = DockStyle.Fill
        Label120.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label120.Location = New Point(3, 97)
        Label120.Margin = New Padding(3)
        Label120.Name = "Label120"
        Label120.Padding = New Padding(0, 0, 10, 0)
        Label120.Size = New Size(164, 26)
        Label120.TabIndex = 139
        Label120.Text = "Contact email"
        Label120.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label120, "Shipper contact email")
        Label120.UseMnemonic = False
        '
        'Shipper_Email
        '
        Shipper_Email.BorderStyle = BorderStyle.None
        Shipper_Email.Dock = DockStyle.Top
        Shipper_Email.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Shipper_Email.Location = New Point(174, 102)
        Shipper_Email.Margin = New Padding(4, 8, 4, 5)
        Shipper_Email.Name = "Shipper_Email"
        Shipper_Email.Size = New Size(162, 16)
        Shipper_Email.TabIndex = 138
        tTip.SetToolTip(Shipper_Email, "Shipper contact email")
        '
        'Label122
        '
        Label122.AutoSize = True
        Label122.Dock = DockStyle.Fill
        Label122.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label122.Location = New Point(3, 129)
        Label122.Margin = New Padding(3)
        Label122.Name = "Label122"
        Label122.Padding = New Padding(0, 0, 10, 0)
        Label122.Size = New Size(164, 26)
        Label122.TabIndex = 141
        Label122.Text = "Contact phone"
        Label122.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label122, "Shipper contact phone")
        Label122.UseMnemonic = False
        '
        'Shipper_Phone
        '
        Shipper_Phone.BorderStyle = BorderStyle.None
        Shipper_Phone.Dock = DockStyle.Top
        Shipper_Phone.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Shipper_Phone.Location = New Point(174, 134)
        Shipper_Phone.Margin = New Padding(4, 8, 4, 5)
        Shipper_Phone.Name = "Shipper_Phone"
        Shipper_Phone.Size = New Size(162, 16)
        Shipper_Phone.TabIndex = 140
        tTip.SetToolTip(Shipper_Phone, "Shipper contact phone")
        '
        'Label123
        '
        Label123.AutoSize = True
        Label123.Dock = DockStyle.Fill
        Label123.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label123.Location = New Point(3, 161)
        Label123.Margin = New Padding(3)
        Label123.Name = "Label123"
        Label123.Padding = New Padding(0, 0, 10, 0)
        Label123.Size = New Size(164, 26)
        Label123.TabIndex = 143
        Label123.Text = "ISO country"
        Label123.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label123, "Shipper ISO country")
        Label123.UseMnemonic = False
        '
        'Shipper_ISO
        '
        Shipper_ISO.BorderStyle = BorderStyle.None
        Shipper_ISO.Dock = DockStyle.Top
        Shipper_ISO.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Shipper_ISO.Location = New Point(174, 166)
        Shipper_ISO.Margin = New Padding(4, 8, 4, 5)
        Shipper_ISO.Name = "Shipper_ISO"
        Shipper_ISO.Size = New Size(162, 16)
        Shipper_ISO.TabIndex = 142
        tTip.SetToolTip(Shipper_ISO, "Shipper contact phone")
        '
        'Shipper_Rotate
        '
        Shipper_Rotate.DropDownStyle = ComboBoxStyle.DropDownList
        Shipper_Rotate.FlatStyle = FlatStyle.Flat
        Shipper_Rotate.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Shipper_Rotate.FormattingEnabled = True
        Shipper_Rotate.Items.AddRange(New Object() {"None", "Horizontal", "Vertical"})
        Shipper_Rotate.Location = New Point(173, 194)
        Shipper_Rotate.Margin = New Padding(3, 4, 3, 3)
        Shipper_Rotate.Name = "Shipper_Rotate"
        Shipper_Rotate.Size = New Size(163, 24)
        Shipper_Rotate.TabIndex = 144
        Shipper_Rotate.Tag = "0"
        tTip.SetToolTip(Shipper_Rotate, "Carrier label orientation")
        '
        'Label124
        '
        Label124.AutoSize = True
        Label124.Dock = DockStyle.Fill
        Label124.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label124.Location = New Point(3, 193)
        Label124.Margin = New Padding(3)
        Label124.Name = "Label124"
        Label124.Padding = New Padding(0, 0, 10, 0)
        Label124.Size = New Size(164, 26)
        Label124.TabIndex = 145
        Label124.Text = "Label orientation"
        Label124.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label124, "Carrier label orientation")
        Label124.UseMnemonic = False
        '
        'Shipper_Address3
        '
        Shipper_Address3.BorderStyle = BorderStyle.None
        Shipper_Address3.Dock = DockStyle.Top
        Shipper_Address3.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Shipper_Address3.Location = New Point(514, 102)
        Shipper_Address3.Margin = New Padding(4, 8, 4, 5)
        Shipper_Address3.Name = "Shipper_Address3"
        Shipper_Address3.Size = New Size(163, 16)
        Shipper_Address3.TabIndex = 151
        tTip.SetToolTip(Shipper_Address3, "Shipper address line 3")
        '
        'Shipper_Address1
        '
        Shipper_Address1.BorderStyle = BorderStyle.None
        Shipper_Address1.Dock = DockStyle.Top
        Shipper_Address1.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Shipper_Address1.Location = New Point(514, 38)
        Shipper_Address1.Margin = New Padding(4, 8, 4, 5)
        Shipper_Address1.Name = "Shipper_Address1"
        Shipper_Address1.Size = New Size(163, 16)
        Shipper_Address1.TabIndex = 150
        tTip.SetToolTip(Shipper_Address1, "Shipper address line 1")
        '
        'Shipper_Address2
        '
        Shipper_Address2.BorderStyle = BorderStyle.None
        Shipper_Address2.Dock = DockStyle.Top
        Shipper_Address2.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Shipper_Address2.Location = New Point(514, 70)
        Shipper_Address2.Margin = New Padding(4, 8, 4, 5)
        Shipper_Address2.Name = "Shipper_Address2"
        Shipper_Address2.Size = New Size(163, 16)
        Shipper_Address2.TabIndex = 149
        tTip.SetToolTip(Shipper_Address2, "Shipper address line 2")
        '
        'Shipper_County
        '
        Shipper_County.BorderStyle = BorderStyle.None
        Shipper_County.Dock = DockStyle.Top
        Shipper_County.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Shipper_County.Location = New Point(514, 166)
        Shipper_County.Margin = New Padding(4, 8, 4, 5)
        Shipper_County.Name = "Shipper_County"
        Shipper_County.Size = New Size(163, 16)
        Shipper_County.TabIndex = 148
        tTip.SetToolTip(Shipper_County, "Shipper county")
        '
        'Shipper_City
        '
        Shipper_City.BorderStyle = BorderStyle.None
        Shipper_City.Dock = DockStyle.Top
        Shipper_City.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Shipper_City.Location = New Point(514, 134)
        Shipper_City.Margin = New Padding(4, 8, 4, 5)
        Shipper_City.Name = "Shipper_City"
        Shipper_City.Size = New Size(163, 16)
        Shipper_City.TabIndex = 147
        tTip.SetToolTip(Shipper_City, "Shipper city")
        '
        'Shipper_Postcode
        '
        Shipper_Postcode.BorderStyle = BorderStyle.None
        Shipper_Postcode.Dock = DockStyle.Top
        Shipper_Postcode.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Shipper_Postcode.Location = New Point(514, 198)
        Shipper_Postcode.Margin = New Padding(4, 8, 4, 5)
        Shipper_Postcode.Name = "Shipper_Postcode"
        Shipper_Postcode.Size = New Size(163, 16)
        Shipper_Postcode.TabIndex = 152
        tTip.SetToolTip(Shipper_Postcode, "Shipper postcode")
        '
        'Label126
        '
        Label126.AutoSize = True
        Label126.Dock = DockStyle.Fill
        Label126.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label126.Location = New Point(343, 129)
        Label126.Margin = New Padding(3)
        Label126.Name = "Label126"
        Label126.Padding = New Padding(0, 0, 10, 0)
        Label126.Size = New Size(164, 26)
        Label126.TabIndex = 158
        Label126.Text = "City"
        Label126.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label126, "Shipper city")
        Label126.UseMnemonic = False
        '
        'Label127
        '
        Label127.AutoSize = True
        Label127.Dock = DockStyle.Fill
        Label127.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label127.Location = New Point(343, 65)
        Label127.Margin = New Padding(3)
        Label127.Name = "Label127"
        Label127.Padding = New Padding(0, 0, 10, 0)
        Label127.Size = New Size(164, 26)
        Label127.TabIndex = 157
        Label127.Text = "Address line 2"
        Label127.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label127, "Shipper address line 2")
        Label127.UseMnemonic = False
        '
        'Label128
        '
        Label128.AutoSize = True
        Label128.Dock = DockStyle.Fill
        Label128.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label128.Location = New Point(343, 33)
        Label128.Margin = New Padding(3)
        Label128.Name = "Label128"
        Label128.Padding = New Padding(0, 0, 10, 0)
        Label128.Size = New Size(164, 26)
        Label128.TabIndex = 156
        Label128.Text = "Address line 1"
        Label128.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label128, "Shipper address line 1")
        Label128.UseMnemonic = False
        '
        'Label129
        '
        Label129.AutoSize = True
        Label129.Dock = DockStyle.Fill
        Label129.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label129.Location = New Point(343, 161)
        Label129.Margin = New Padding(3)
        Label129.Name = "Label129"
        Label129.Padding = New Padding(0, 0, 10, 0)
        Label129.Size = New Size(164, 26)
        Label129.TabIndex = 155
        Label129.Text = "County"
        Label129.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label129, "Shipper county")
        Label129.UseMnemonic = False
        '
        'Label130
        '
        Label130.AutoSize = True
        Label130.Dock = DockStyle.Fill
        Label130.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label130.Location = New Point(343, 97)
        Label130.Margin = New Padding(3)
        Label130.Name = "Label130"
        Label130.Padding = New Padding(0, 0, 10, 0)
        Label130.Size = New Size(164, 26)
        Label130.TabIndex = 154
        Label130.Text = "Address line 3"
        Label130.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label130, "Shipper address line 3")
        Label130.UseMnemonic = False
        '
        'Label131
        '
        Label131.AutoSize = True
        Label131.Dock = DockStyle.Fill
        Label131.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label131.Location = New Point(343, 193)
        Label131.Margin = New Padding(3)
        Label131.Name = "Label131"
        Label131.Padding = New Padding(0, 0, 10, 0)
        Label131.Size = New Size(164, 26)
        Label131.TabIndex = 153
        Label131.Text = "Postcode"
        Label131.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label131, "Shipper postcode")
        Label131.UseMnemonic = False
        '
        'Label132
        '
        Label132.AutoSize = True
        Label132.Dock = DockStyle.Fill
        Label132.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label132.Location = New Point(3, 265)
        Label132.Margin = New Padding(3)
        Label132.Name = "Label132"
        Label132.Padding = New Padding(0, 0, 10, 0)
        Label132.Size = New Size(164, 26)
        Label132.TabIndex = 160
        Label132.Text = "Name & address"
        Label132.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label132, "Customs name & address")
        Label132.UseMnemonic = False
        '
        'Sender_Address
        '
        Sender_Address.BorderStyle = BorderStyle.None
        Sender_Address.Dock = DockStyle.Fill
        Sender_Address.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Sender_Address.Location = New Point(174, 266)
        Sender_Address.Margin = New Padding(4)
        Sender_Address.Multiline = True
        Sender_Address.Name = "Sender_Address"
        OptionLayout5.SetRowSpan(Sender_Address, 2)
        Sender_Address.Size = New Size(162, 56)
        Sender_Address.TabIndex = 159
        tTip.SetToolTip(Sender_Address, "Customs name & address")
        '
        'Label133
        '
        Label133.AutoSize = True
        Label133.Dock = DockStyle.Fill
        Label133.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label133.Location = New Point(3, 329)
        Label133.Margin = New Padding(3)
        Label133.Name = "Label133"
        Label133.Padding = New Padding(0, 0, 10, 0)
        Label133.Size = New Size(164, 26)
        Label133.TabIndex = 162
        Label133.Text = "Postcode"
        Label133.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label133, "Customs postcode")
        Label133.UseMnemonic = False
        '
        'Sender_Postcode
        '
        Sender_Postcode.BorderStyle = BorderStyle.None
        Sender_Postcode.Dock = DockStyle.Top
        Sender_Postcode.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Sender_Postcode.Location = New Point(174, 334)
        Sender_Postcode.Margin = New Padding(4, 8, 4, 5)
        Sender_Postcode.Name = "Sender_Postcode"
        Sender_Postcode.Size = New Size(162, 16)
        Sender_Postcode.TabIndex = 161
        tTip.SetToolTip(Sender_Postcode, "Customs postcode")
        '
        'Label134
        '
        Label134.AutoSize = True
        Label134.Dock = DockStyle.Fill
        Label134.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label134.Location = New Point(3, 361)
        Label134.Margin = New Padding(3)
        Label134.Name = "Label134"
        Label134.Padding = New Padding(0, 0, 10, 0)
        Label134.Size = New Size(164, 26)
        Label134.TabIndex = 164
        Label134.Text = "Country"
        Label134.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label134, "Customs country")
        Label134.UseMnemonic = False
        '
        'pnImage
        '
        pnImage.BackgroundImageLayout = ImageLayout.Zoom
        pnImage.Dock = DockStyle.Fill
        pnImage.Location = New Point(513, 265)
        pnImage.Name = "pnImage"
        OptionLayout5.SetRowSpan(pnImage, 2)
        pnImage.Size = New Size(165, 58)
        pnImage.TabIndex = 165
        tTip.SetToolTip(pnImage, "Customs signature")
        '
        'Label135
        '
        Label135.AutoSize = True
        Label135.Dock = DockStyle.Fill
        Label135.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label135.Location = New Point(343, 265)
        Label135.Margin = New Padding(3)
        Label135.Name = "Label135"
        Label135.Padding = New Padding(0, 0, 10, 0)
        Label135.Size = New Size(164, 26)
        Label135.TabIndex = 166
        Label135.Text = "CN22 signature"
        Label135.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label135, "Customs signature")
        Label135.UseMnemonic = False
        '
        'Label136
        '
        Label136.AutoSize = True
        Label136.Dock = DockStyle.Fill
        Label136.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label136.Location = New Point(3, 393)
        Label136.Margin = New Padding(3)
        Label136.Name = "Label136"
        Label136.Padding = New Padding(0, 0, 10, 0)
        Label136.Size = New Size(164, 26)
        Label136.TabIndex = 168
        Label136.Text = "Telephone"
        Label136.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label136, "Customs contact phone")
        Label136.UseMnemonic = False
        '
        'Sender_Phone
        '
        Sender_Phone.BorderStyle = BorderStyle.None
        Sender_Phone.Dock = DockStyle.Top
        Sender_Phone.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Sender_Phone.Location = New Point(174, 398)
        Sender_Phone.Margin = New Padding(4, 8, 4, 5)
        Sender_Phone.Name = "Sender_Phone"
        Sender_Phone.Size = New Size(162, 16)
        Sender_Phone.TabIndex = 167
        tTip.SetToolTip(Sender_Phone, "Customs contact phone")
        '
        'BtnSigClear
        '
        BtnSigClear.BackColor = Color.WhiteSmoke
        BtnSigClear.Dock = DockStyle.Top
        BtnSigClear.FlatAppearance.BorderColor = Color.Gainsboro
        BtnSigClear.FlatAppearance.CheckedBackColor = Color.WhiteSmoke
        BtnSigClear.FlatAppearance.MouseDownBackColor = Color.WhiteSmoke
        BtnSigClear.FlatAppearance.MouseOverBackColor = Color.Gainsboro
        BtnSigClear.FlatStyle = FlatStyle.Flat
        BtnSigClear.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        BtnSigClear.Location = New Point(514, 329)
        BtnSigClear.Margin = New Padding(4, 3, 5, 2)
        BtnSigClear.Name = "BtnSigClear"
        BtnSigClear.Size = New Size(162, 27)
        BtnSigClear.TabIndex = 170
        BtnSigClear.Text = "Clear"
        tTip.SetToolTip(BtnSigClear, "Clear signature image")
        BtnSigClear.UseVisualStyleBackColor = False
        '
        'BtnSigBrowse
        '
        BtnSigBrowse.BackColor = Color.WhiteSmoke
        BtnSigBrowse.Dock = DockStyle.Top
        BtnSigBrowse.FlatAppearance.BorderColor = Color.Gainsboro
        BtnSigBrowse.FlatAppearance.CheckedBackColor = Color.WhiteSmoke
        BtnSigBrowse.FlatAppearance.MouseDownBackColor = Color.WhiteSmoke
        BtnSigBrowse.FlatAppearance.MouseOverBackColor = Color.Gainsboro
        BtnSigBrowse.FlatStyle = FlatStyle.Flat
        BtnSigBrowse.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        BtnSigBrowse.Location = New Point(514, 361)
        BtnSigBrowse.Margin = New Padding(4, 3, 5, 2)
        BtnSigBrowse.Name = "BtnSigBrowse"
        BtnSigBrowse.Size = New Size(162, 27)
        BtnSigBrowse.TabIndex = 169
        BtnSigBrowse.Text = "Browse"
        tTip.SetToolTip(BtnSigBrowse, "Browse for signature image")
        BtnSigBrowse.UseVisualStyleBackColor = False
        '
        'Label137
        '
        Label137.AutoSize = True
        Label137.Dock = DockStyle.Fill
        Label137.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label137.Location = New Point(3, 425)
        Label137.Margin = New Padding(3)
        Label137.Name = "Label137"
        Label137.Padding = New Padding(0, 0, 10, 0)
        Label137.Size = New Size(164, 26)
        Label137.TabIndex = 172
        Label137.Text = "VAT number"
        Label137.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label137, "Customs VAT number")
        Label137.UseMnemonic = False
        '
        'Sender_VAT
        '
        Sender_VAT.BorderStyle = BorderStyle.None
        Sender_VAT.Dock = DockStyle.Top
        Sender_VAT.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Sender_VAT.Location = New Point(174, 430)
        Sender_VAT.Margin = New Padding(4, 8, 4, 5)
        Sender_VAT.Name = "Sender_VAT"
        Sender_VAT.Size = New Size(162, 16)
        Sender_VAT.TabIndex = 171
        tTip.SetToolTip(Sender_VAT, "Customs VAT number")
        '
        'Label138
        '
        Label138.AutoSize = True
        Label138.Dock = DockStyle.Fill
        Label138.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label138.Location = New Point(3, 457)
        Label138.Margin = New Padding(3)
        Label138.Name = "Label138"
        Label138.Padding = New Padding(0, 0, 10, 0)
        Label138.Size = New Size(164, 26)
        Label138.TabIndex = 174
        Label138.Text = "EORI number"
        Label138.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label138, "Customs EORI number")
        Label138.UseMnemonic = False
        '
        'Sender_EORI
        '
        Sender_EORI.BorderStyle = BorderStyle.None
        Sender_EORI.Dock = DockStyle.Top
        Sender_EORI.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Sender_EORI.Location = New Point(174, 462)
        Sender_EORI.Margin = New Padding(4, 8, 4, 5)
        Sender_EORI.Name = "Sender_EORI"
        Sender_EORI.Size = New Size(162, 16)
        Sender_EORI.TabIndex = 173
        tTip.SetToolTip(Sender_EORI, "Customs EORI number")
        '
        'Label139
        '
        Label139.AutoSize = True
        Label139.Dock = DockStyle.Fill
        Label139.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label139.Location = New Point(343, 393)
        Label139.Margin = New Padding(3)
        Label139.Name = "Label139"
        Label139.Padding = New Padding(0, 0, 10, 0)
        Label139.Size = New Size(164, 26)
        Label139.TabIndex = 176
        Label139.Text = "Signee name"
        Label139.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label139, "Customs signee name")
        Label139.UseMnemonic = False
        '
        'Sender_Signee
        '
        Sender_Signee.BorderStyle = BorderStyle.None
        Sender_Signee.Dock = DockStyle.Top
        Sender_Signee.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Sender_Signee.Location = New Point(514, 398)
        Sender_Signee.Margin = New Padding(4, 8, 4, 5)
        Sender_Signee.Name = "Sender_Signee"
        Sender_Signee.Size = New Size(163, 16)
        Sender_Signee.TabIndex = 175
        tTip.SetToolTip(Sender_Signee, "Customs signee name")
        '
        'Label140
        '
        Label140.AutoSize = True
        Label140.Dock = DockStyle.Fill
        Label140.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label140.Location = New Point(343, 425)
        Label140.Margin = New Padding(3)
        Label140.Name = "Label140"
        Label140.Padding = New Padding(0, 0, 10, 0)
        Label140.Size = New Size(164, 26)
        Label140.TabIndex = 178
        Label140.Text = "Signee title"
        Label140.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label140, "Customs signee title")
        Label140.UseMnemonic = False
        '
        'Sender_Title
        '
        Sender_Title.BorderStyle = BorderStyle.None
        Sender_Title.Dock = DockStyle.Top
        Sender_Title.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Sender_Title.Location = New Point(514, 430)
        Sender_Title.Margin = New Padding(4, 8, 4, 5)
        Sender_Title.Name = "Sender_Title"
        Sender_Title.Size = New Size(163, 16)
        Sender_Title.TabIndex = 177
        tTip.SetToolTip(Sender_Title, "Customs signee title")
        '
        'BtnVATNos
        '
        BtnVATNos.BackColor = Color.WhiteSmoke
        BtnVATNos.Dock = DockStyle.Top
        BtnVATNos.FlatAppearance.BorderColor = Color.Gainsboro
        BtnVATNos.FlatAppearance.CheckedBackColor = Color.WhiteSmoke
        BtnVATNos.FlatAppearance.MouseDownBackColor = Color.WhiteSmoke
        BtnVATNos.FlatAppearance.MouseOverBackColor = Color.Gainsboro
        BtnVATNos.FlatStyle = FlatStyle.Flat
        BtnVATNos.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        BtnVATNos.Location = New Point(514, 457)
        BtnVATNos.Margin = New Padding(4, 3, 5, 2)
        BtnVATNos.Name = "BtnVATNos"
        BtnVATNos.Size = New Size(162, 27)
        BtnVATNos.TabIndex = 179
        BtnVATNos.Text = "VAT for other countries"
        tTip.SetToolTip(BtnVATNos, "Edit VAT numbers for other countries")
        BtnVATNos.UseVisualStyleBackColor = False
        '
        'Sender_Country
        '
        Sender_Country.DropDownStyle = ComboBoxStyle.DropDownList
        Sender_Country.FlatStyle = FlatStyle.Flat
        Sender_Country.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Sender_Country.FormattingEnabled = True
        Sender_Country.Items.AddRange(New Object() {"Australia", "Canada", "Channel Islands", "Hong Kong", "Ireland", "Northern Ireland", "United States", "United Kingdom"})
        Sender_Country.Location = New Point(173, 362)
        Sender_Country.Margin = New Padding(3, 4, 3, 3)
        Sender_Country.Name = "Sender_Country"
        Sender_Country.Size = New Size(163, 24)
        Sender_Country.TabIndex = 180
        Sender_Country.Tag = "0"
        tTip.SetToolTip(Sender_Country, "Carrier label orientation")
        '
        'Label143
        '
        Label143.AutoSize = True
        Label143.Dock = DockStyle.Fill
        Label143.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label143.Location = New Point(3, 33)
        Label143.Margin = New Padding(3)
        Label143.Name = "Label143"
        Label143.Padding = New Padding(0, 0, 10, 0)
        Label143.Size = New Size(164, 26)
        Label143.TabIndex = 118
        Label143.Text = "Company image"
        Label143.TextAlign = ContentAlignment.BottomLeft
        tTip.SetToolTip(Label143, "Enable syncing records to other PCs")
        '
        'pbLogo
        '
        pbLogo.BackColor = Color.Transparent
        OptionLayout6.SetColumnSpan(pbLogo, 2)
        pbLogo.Dock = DockStyle.Fill
        pbLogo.Location = New Point(4, 64)
        pbLogo.Margin = New Padding(4, 2, 4, 2)
        pbLogo.Name = "pbLogo"
        OptionLayout6.SetRowSpan(pbLogo, 2)
        pbLogo.Size = New Size(332, 60)
        pbLogo.SizeMode = PictureBoxSizeMode.Zoom
        pbLogo.TabIndex = 119
        pbLogo.TabStop = False
        tTip.SetToolTip(pbLogo, "Image to show at top of page")
        '
        'btLogo
        '
        btLogo.BackColor = Color.WhiteSmoke
        btLogo.Dock = DockStyle.Top
        btLogo.FlatAppearance.BorderColor = Color.Gainsboro
        btLogo.FlatAppearance.CheckedBackColor = Color.WhiteSmoke
        btLogo.FlatAppearance.MouseDownBackColor = Color.WhiteSmoke
        btLogo.FlatAppearance.MouseOverBackColor = Color.Gainsboro
        btLogo.FlatStyle = FlatStyle.Flat
        btLogo.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        btLogo.Location = New Point(344, 65)
        btLogo.Margin = New Padding(4, 3, 5, 2)
        btLogo.Name = "btLogo"
        btLogo.Size = New Size(161, 27)
        btLogo.TabIndex = 180
        btLogo.Text = "Load image"
        tTip.SetToolTip(btLogo, "Load image from file")
        btLogo.UseVisualStyleBackColor = False
        '
        'Invoice_VATNo
        '
        Invoice_VATNo.BorderStyle = BorderStyle.None
        Invoice_VATNo.Dock = DockStyle.Fill
        Invoice_VATNo.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Invoice_VATNo.Location = New Point(4, 390)
        Invoice_VATNo.Margin = New Padding(4, 8, 4, 5)
        Invoice_VATNo.Name = "Invoice_VATNo"
        Invoice_VATNo.Size = New Size(162, 16)
        Invoice_VATNo.TabIndex = 185
        Invoice_VATNo.Tag = "Vat Invoice"
        tTip.SetToolTip(Invoice_VATNo, "SMTP host server")
        '
        'Invoice_Footer
        '
        Invoice_Footer.BorderStyle = BorderStyle.None
        OptionLayout6.SetColumnSpan(Invoice_Footer, 2)
        Invoice_Footer.Dock = DockStyle.Fill
        Invoice_Footer.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Invoice_Footer.Location = New Point(4, 326)
        Invoice_Footer.Margin = New Padding(4, 8, 4, 5)
        Invoice_Footer.Name = "Invoice_Footer"
        Invoice_Footer.Size = New Size(332, 16)
        Invoice_Footer.TabIndex = 183
        Invoice_Footer.Tag = "Thank you for your custom"
        tTip.SetToolTip(Invoice_Footer, "SMTP host server")
        '
        'Invoice_Title
        '
        Invoice_Title.BorderStyle = BorderStyle.None
        OptionLayout6.SetColumnSpan(Invoice_Title, 2)
        Invoice_Title.Dock = DockStyle.Fill
        Invoice_Title.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Invoice_Title.Location = New Point(4, 262)
        Invoice_Title.Margin = New Padding(4, 8, 4, 5)
        Invoice_Title.Name = "Invoice_Title"
        Invoice_Title.Size = New Size(332, 16)
        Invoice_Title.TabIndex = 181
        Invoice_Title.Tag = "Vat Invoice"
        tTip.SetToolTip(Invoice_Title, "SMTP host server")
        '
        'btOpenPDF
        '
        btOpenPDF.BackColor = Color.WhiteSmoke
        btOpenPDF.Dock = DockStyle.Top
        btOpenPDF.FlatAppearance.BorderColor = Color.Gainsboro
        btOpenPDF.FlatAppearance.CheckedBackColor = Color.WhiteSmoke
        btOpenPDF.FlatAppearance.MouseDownBackColor = Color.WhiteSmoke
        btOpenPDF.FlatAppearance.MouseOverBackColor = Color.Gainsboro
        btOpenPDF.FlatStyle = FlatStyle.Flat
        btOpenPDF.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        btOpenPDF.Location = New Point(174, 449)
        btOpenPDF.Margin = New Padding(4, 3, 5, 2)
        btOpenPDF.Name = "btOpenPDF"
        btOpenPDF.Size = New Size(161, 27)
        btOpenPDF.TabIndex = 189
        btOpenPDF.Text = "Open in Viewer"
        tTip.SetToolTip(btOpenPDF, "Load image from file")
        btOpenPDF.UseVisualStyleBackColor = False
        '
        'btPreview
        '
        btPreview.BackColor = Color.WhiteSmoke
        btPreview.Dock = DockStyle.Top
        btPreview.FlatAppearance.BorderColor = Color.Gainsboro
        btPreview.FlatAppearance.CheckedBackColor = Color.WhiteSmoke
        btPreview.FlatAppearance.MouseDownBackColor = Color.WhiteSmoke
        btPreview.FlatAppearance.MouseOverBackColor = Color.Gainsboro
        btPreview.FlatStyle = FlatStyle.Flat
        btPreview.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        btPreview.Location = New Point(174, 417)
        btPreview.Margin = New Padding(4, 3, 5, 2)
        btPreview.Name = "btPreview"
        btPreview.Size = New Size(161, 27)
        btPreview.TabIndex = 190
        btPreview.Text = "Refresh Preview"
        tTip.SetToolTip(btPreview, "Load image from file")
        btPreview.UseVisualStyleBackColor = False
        '
        'Label147
        '
        Label147.AutoSize = True
        Label147.Dock = DockStyle.Fill
        Label147.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label147.Location = New Point(3, 129)
        Label147.Margin = New Padding(3)
        Label147.Name = "Label147"
        Label147.Padding = New Padding(0, 0, 10, 0)
        Label147.Size = New Size(164, 26)
        Label147.TabIndex = 191
        Label147.Text = "Company text"
        Label147.TextAlign = ContentAlignment.BottomLeft
        tTip.SetToolTip(Label147, "Company details at top of invoice")
        '
        'Invoice_Info
        '
        Invoice_Info.BorderStyle = BorderStyle.None
        OptionLayout6.SetColumnSpan(Invoice_Info, 2)
        Invoice_Info.Dock = DockStyle.Fill
        Invoice_Info.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Invoice_Info.Location = New Point(4, 162)
        Invoice_Info.Margin = New Padding(4)
        Invoice_Info.Multiline = True
        Invoice_Info.Name = "Invoice_Info"
        OptionLayout6.SetRowSpan(Invoice_Info, 2)
        Invoice_Info.Size = New Size(332, 56)
        Invoice_Info.TabIndex = 192
        Invoice_Info.Tag = "Vat Invoice"
        tTip.SetToolTip(Invoice_Info, "SMTP host server")
        '
        'btViewLogs
        '
        btViewLogs.BackColor = Color.WhiteSmoke
        btViewLogs.Dock = DockStyle.Top
        btViewLogs.FlatAppearance.BorderColor = Color.Gainsboro
        btViewLogs.FlatAppearance.CheckedBackColor = Color.WhiteSmoke
        btViewLogs.FlatAppearance.MouseDownBackColor = Color.WhiteSmoke
        btViewLogs.FlatAppearance.MouseOverBackColor = Color.Gainsboro
        btViewLogs.FlatStyle = FlatStyle.Flat
        btViewLogs.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        btViewLogs.Location = New Point(514, 33)
        btViewLogs.Margin = New Padding(4, 3, 5, 2)
        btViewLogs.Name = "btViewLogs"
        btViewLogs.Size = New Size(162, 27)
        btViewLogs.TabIndex = 182
        btViewLogs.Text = "View program logs"
        tTip.SetToolTip(btViewLogs, "Open Packing Partner's data folder")
        btViewLogs.UseVisualStyleBackColor = False
        '
        'btAmendFirst
        '
        btAmendFirst.BackColor = Color.WhiteSmoke
        btAmendFirst.Dock = DockStyle.Top
        btAmendFirst.FlatAppearance.BorderColor = Color.Gainsboro
        btAmendFirst.FlatAppearance.CheckedBackColor = Color.WhiteSmoke
        btAmendFirst.FlatAppearance.MouseDownBackColor = Color.WhiteSmoke
        btAmendFirst.FlatAppearance.MouseOverBackColor = Color.Gainsboro
        btAmendFirst.FlatStyle = FlatStyle.Flat
        btAmendFirst.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        btAmendFirst.Location = New Point(514, 65)
        btAmendFirst.Margin = New Padding(4, 3, 5, 2)
        btAmendFirst.Name = "btAmendFirst"
        btAmendFirst.Size = New Size(162, 27)
        btAmendFirst.TabIndex = 183
        btAmendFirst.Text = "Amend first run details"
        tTip.SetToolTip(btAmendFirst, "Open Packing Partner's data folder")
        btAmendFirst.UseVisualStyleBackColor = False
        '
        'BtnClearCustom
        '
        BtnClearCustom.BackColor = Color.WhiteSmoke
        BtnClearCustom.Dock = DockStyle.Top
        BtnClearCustom.FlatAppearance.BorderColor = Color.Gainsboro
        BtnClearCustom.FlatAppearance.CheckedBackColor = Color.WhiteSmoke
        BtnClearCustom.FlatAppearance.MouseDownBackColor = Color.WhiteSmoke
        BtnClearCustom.FlatAppearance.MouseOverBackColor = Color.Gainsboro
        BtnClearCustom.FlatStyle = FlatStyle.Flat
        BtnClearCustom.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        BtnClearCustom.Location = New Point(514, 241)
        BtnClearCustom.Margin = New Padding(4, 3, 5, 2)
        BtnClearCustom.Name = "BtnClearCustom"
        BtnClearCustom.Size = New Size(162, 27)
        BtnClearCustom.TabIndex = 186
        BtnClearCustom.Text = "Clear custom details"
        tTip.SetToolTip(BtnClearCustom, "Clear cached custom product details")
        BtnClearCustom.UseVisualStyleBackColor = False
        '
        'BtnClearDetails
        '
        BtnClearDetails.BackColor = Color.WhiteSmoke
        BtnClearDetails.Dock = DockStyle.Top
        BtnClearDetails.FlatAppearance.BorderColor = Color.Gainsboro
        BtnClearDetails.FlatAppearance.CheckedBackColor = Color.WhiteSmoke
        BtnClearDetails.FlatAppearance.MouseDownBackColor = Color.WhiteSmoke
        BtnClearDetails.FlatAppearance.MouseOverBackColor = Color.Gainsboro
        BtnClearDetails.FlatStyle = FlatStyle.Flat
        BtnClearDetails.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        BtnClearDetails.Location = New Point(174, 241)
        BtnClearDetails.Margin = New Padding(4, 3, 5, 2)
        BtnClearDetails.Name = "BtnClearDetails"
        BtnClearDetails.Size = New Size(161, 27)
        BtnClearDetails.TabIndex = 185
        BtnClearDetails.Text = "Clear product details"
        tTip.SetToolTip(BtnClearDetails, "Clear cached product details")
        BtnClearDetails.UseVisualStyleBackColor = False
        '
        'BtnClearRecent
        '
        BtnClearRecent.BackColor = Color.WhiteSmoke
        BtnClearRecent.Dock = DockStyle.Top
        BtnClearRecent.FlatAppearance.BorderColor = Color.Gainsboro
        BtnClearRecent.FlatAppearance.CheckedBackColor = Color.WhiteSmoke
        BtnClearRecent.FlatAppearance.MouseDownBackColor = Color.WhiteSmoke
        BtnClearRecent.FlatAppearance.MouseOverBackColor = Color.Gainsboro
        BtnClearRecent.FlatStyle = FlatStyle.Flat
        BtnClearRecent.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        BtnClearRecent.Location = New Point(4, 241)
        BtnClearRecent.Margin = New Padding(4, 3, 5, 2)
        BtnClearRecent.Name = "BtnClearRecent"
        BtnClearRecent.Size = New Size(161, 27)
        BtnClearRecent.TabIndex = 187
        BtnClearRecent.Text = "Clear recent records"
        tTip.SetToolTip(BtnClearRecent, "Clear all recent records")
        BtnClearRecent.UseVisualStyleBackColor = False
        '
        'Label152
        '
        Label152.AutoSize = True
        Label152.Dock = DockStyle.Fill
        Label152.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label152.Location = New Point(3, 137)
        Label152.Margin = New Padding(3)
        Label152.Name = "Label152"
        Label152.Padding = New Padding(0, 0, 10, 0)
        Label152.Size = New Size(164, 26)
        Label152.TabIndex = 190
        Label152.Text = "Folder"
        Label152.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label152, "Folder to use for backup")
        Label152.UseMnemonic = False
        '
        'Backup_Folder
        '
        Backup_Folder.BorderStyle = BorderStyle.None
        OptionLayout8.SetColumnSpan(Backup_Folder, 3)
        Backup_Folder.Dock = DockStyle.Top
        Backup_Folder.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Backup_Folder.Location = New Point(174, 142)
        Backup_Folder.Margin = New Padding(4, 8, 4, 5)
        Backup_Folder.Name = "Backup_Folder"
        Backup_Folder.Size = New Size(503, 16)
        Backup_Folder.TabIndex = 191
        tTip.SetToolTip(Backup_Folder, "Folder to use for data backup")
        '
        'BtnBackup
        '
        BtnBackup.BackColor = Color.WhiteSmoke
        BtnBackup.Dock = DockStyle.Top
        BtnBackup.FlatAppearance.BorderColor = Color.Gainsboro
        BtnBackup.FlatAppearance.CheckedBackColor = Color.WhiteSmoke
        BtnBackup.FlatAppearance.MouseDownBackColor = Color.WhiteSmoke
        BtnBackup.FlatAppearance.MouseOverBackColor = Color.Gainsboro
        BtnBackup.FlatStyle = FlatStyle.Flat
        BtnBackup.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        BtnBackup.Location = New Point(174, 169)
        BtnBackup.Margin = New Padding(4, 3, 5, 2)
        BtnBackup.Name = "BtnBackup"
        BtnBackup.Size = New Size(161, 27)
        BtnBackup.TabIndex = 194
        BtnBackup.Text = "Browse for folder"
        tTip.SetToolTip(BtnBackup, "Browse to find backup folder")
        BtnBackup.UseVisualStyleBackColor = False
        '
        'BtnRestoreBackup
        '
        BtnRestoreBackup.BackColor = Color.WhiteSmoke
        BtnRestoreBackup.Dock = DockStyle.Top
        BtnRestoreBackup.FlatAppearance.BorderColor = Color.Gainsboro
        BtnRestoreBackup.FlatAppearance.CheckedBackColor = Color.WhiteSmoke
        BtnRestoreBackup.FlatAppearance.MouseDownBackColor = Color.WhiteSmoke
        BtnRestoreBackup.FlatAppearance.MouseOverBackColor = Color.Gainsboro
        BtnRestoreBackup.FlatStyle = FlatStyle.Flat
        BtnRestoreBackup.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        BtnRestoreBackup.Location = New Point(514, 169)
        BtnRestoreBackup.Margin = New Padding(4, 3, 5, 2)
        BtnRestoreBackup.Name = "BtnRestoreBackup"
        BtnRestoreBackup.Size = New Size(162, 27)
        BtnRestoreBackup.TabIndex = 192
        BtnRestoreBackup.Text = "Restore from backup"
        tTip.SetToolTip(BtnRestoreBackup, "Restore files from backup")
        BtnRestoreBackup.UseVisualStyleBackColor = False
        '
        'Options_UseHover
        '
        Options_UseHover.Appearance = Appearance.Button
        Options_UseHover.BackColor = Color.WhiteSmoke
        Options_UseHover.CheckAlign = ContentAlignment.MiddleCenter
        Options_UseHover.Dock = DockStyle.Left
        Options_UseHover.FlatAppearance.BorderColor = Color.Gainsboro
        Options_UseHover.FlatAppearance.CheckedBackColor = Color.WhiteSmoke
        Options_UseHover.FlatAppearance.MouseDownBackColor = Color.WhiteSmoke
        Options_UseHover.FlatAppearance.MouseOverBackColor = Color.Gainsboro
        Options_UseHover.FlatStyle = FlatStyle.Flat
        Options_UseHover.Image = My.Resources.Resources.slider
        Options_UseHover.ImageAlign = ContentAlignment.BottomLeft
        Options_UseHover.Location = New Point(173, 33)
        Options_UseHover.Name = "Options_UseHover"
        Options_UseHover.Size = New Size(100, 26)
        Options_UseHover.TabIndex = 195
        Options_UseHover.Text = "No"
        Options_UseHover.TextAlign = ContentAlignment.MiddleCenter
        tTip.SetToolTip(Options_UseHover, "Don't send to amazon email addresses")
        Options_UseHover.UseVisualStyleBackColor = False
        Options_UseHover.UseYesNo = True
        '
        'Label153
        '
        Label153.AutoSize = True
        Label153.Dock = DockStyle.Fill
        Label153.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label153.Location = New Point(3, 33)
        Label153.Margin = New Padding(3)
        Label153.Name = "Label153"
        Label153.Padding = New Padding(0, 0, 10, 0)
        Label153.Size = New Size(164, 26)
        Label153.TabIndex = 196
        Label153.Text = "Hover to open menus"
        Label153.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label153, "Hover over menus to open them")
        Label153.UseMnemonic = False
        '
        'btDataFolder
        '
        btDataFolder.BackColor = Color.WhiteSmoke
        btDataFolder.Dock = DockStyle.Top
        btDataFolder.FlatAppearance.BorderColor = Color.Gainsboro
        btDataFolder.FlatAppearance.CheckedBackColor = Color.WhiteSmoke
        btDataFolder.FlatAppearance.MouseDownBackColor = Color.WhiteSmoke
        btDataFolder.FlatAppearance.MouseOverBackColor = Color.Gainsboro
        btDataFolder.FlatStyle = FlatStyle.Flat
        btDataFolder.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        btDataFolder.Location = New Point(344, 33)
        btDataFolder.Margin = New Padding(4, 3, 5, 2)
        btDataFolder.Name = "btDataFolder"
        btDataFolder.Size = New Size(161, 27)
        btDataFolder.TabIndex = 181
        btDataFolder.Text = "Open data folder"
        tTip.SetToolTip(btDataFolder, "Open Packing Partner's data folder")
        btDataFolder.UseVisualStyleBackColor = False
        '
        'BtnClearImages
        '
        BtnClearImages.BackColor = Color.WhiteSmoke
        BtnClearImages.Dock = DockStyle.Top
        BtnClearImages.FlatAppearance.BorderColor = Color.Gainsboro
        BtnClearImages.FlatAppearance.CheckedBackColor = Color.WhiteSmoke
        BtnClearImages.FlatAppearance.MouseDownBackColor = Color.WhiteSmoke
        BtnClearImages.FlatAppearance.MouseOverBackColor = Color.Gainsboro
        BtnClearImages.FlatStyle = FlatStyle.Flat
        BtnClearImages.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        BtnClearImages.Location = New Point(344, 241)
        BtnClearImages.Margin = New Padding(4, 3, 5, 2)
        BtnClearImages.Name = "BtnClearImages"
        BtnClearImages.Size = New Size(161, 27)
        BtnClearImages.TabIndex = 188
        BtnClearImages.Text = "Clear product images"
        tTip.SetToolTip(BtnClearImages, "Clear cached product images")
        BtnClearImages.UseVisualStyleBackColor = False
        '
        'BtnOpenBackup
        '
        BtnOpenBackup.BackColor = Color.WhiteSmoke
        BtnOpenBackup.Dock = DockStyle.Top
        BtnOpenBackup.FlatAppearance.BorderColor = Color.Gainsboro
        BtnOpenBackup.FlatAppearance.CheckedBackColor = Color.WhiteSmoke
        BtnOpenBackup.FlatAppearance.MouseDownBackColor = Color.WhiteSmoke
        BtnOpenBackup.FlatAppearance.MouseOverBackColor = Color.Gainsboro
        BtnOpenBackup.FlatStyle = FlatStyle.Flat
        BtnOpenBackup.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        BtnOpenBackup.Location = New Point(344, 169)
        BtnOpenBackup.Margin = New Padding(4, 3, 5, 2)
        BtnOpenBackup.Name = "BtnOpenBackup"
        BtnOpenBackup.Size = New Size(161, 27)
        BtnOpenBackup.TabIndex = 193
        BtnOpenBackup.Text = "Open backup folder"
        tTip.SetToolTip(BtnOpenBackup, "Open backup folder in explorer")
        BtnOpenBackup.UseVisualStyleBackColor = False
    End Sub

End Class
