Partial Class SettingsDlg
    Inherits GarteFen.PackingPartnerV3.HelpForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsDlg))
        Me.PickingList_Invert.Appearance = System.Windows.Forms.Appearance.Button
        Me.PickingList_Invert.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_Invert.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PickingList_Invert.Dock = System.Windows.Forms.DockStyle.Left
        Me.PickingList_Invert.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.PickingList_Invert.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_Invert.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_Invert.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.PickingList_Invert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PickingList_Invert.Image = CType(resources.GetObject("PickingList_Invert.Image"), System.Drawing.Image)
        Me.PickingList_Invert.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.PickingList_Invert.Location = New System.Drawing.Point(546, 548)
        Me.PickingList_Invert.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.PickingList_Invert.Name = "PickingList_Invert"
        Me.PickingList_Invert.Size = New System.Drawing.Size(100, 32)
        Me.PickingList_Invert.TabIndex = 177
        Me.PickingList_Invert.Text = "No"
        Me.PickingList_Invert.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PickingList_Invert.UseVisualStyleBackColor = False
        Me.PickingList_Invert.UseYesNo = True
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label93.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label93.Location = New System.Drawing.Point(3, 621)
        Me.Label93.Margin = New System.Windows.Forms.Padding(3)
        Me.Label93.Name = "Label93"
        Me.Label93.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label93.Size = New System.Drawing.Size(175, 30)
        Me.Label93.TabIndex = 180
        Me.Label93.Text = "Show codes in table"
        Me.Label93.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label93.UseMnemonic = False
        '
        'PickingList_CodeTable
        '
        Me.PickingList_CodeTable.Appearance = System.Windows.Forms.Appearance.Button
        Me.PickingList_CodeTable.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_CodeTable.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PickingList_CodeTable.Checked = True
        Me.PickingList_CodeTable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PickingList_CodeTable.Dock = System.Windows.Forms.DockStyle.Left
        Me.PickingList_CodeTable.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.PickingList_CodeTable.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_CodeTable.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_CodeTable.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.PickingList_CodeTable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PickingList_CodeTable.Image = CType(resources.GetObject("PickingList_CodeTable.Image"), System.Drawing.Image)
        Me.PickingList_CodeTable.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.PickingList_CodeTable.Location = New System.Drawing.Point(184, 620)
        Me.PickingList_CodeTable.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.PickingList_CodeTable.Name = "PickingList_CodeTable"
        Me.PickingList_CodeTable.Size = New System.Drawing.Size(100, 32)
        Me.PickingList_CodeTable.TabIndex = 179
        Me.PickingList_CodeTable.Text = "Yes"
        Me.PickingList_CodeTable.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PickingList_CodeTable.UseVisualStyleBackColor = False
        Me.PickingList_CodeTable.UseYesNo = True
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label94.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label94.Location = New System.Drawing.Point(3, 585)
        Me.Label94.Margin = New System.Windows.Forms.Padding(3)
        Me.Label94.Name = "Label94"
        Me.Label94.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label94.Size = New System.Drawing.Size(175, 30)
        Me.Label94.TabIndex = 182
        Me.Label94.Text = "Show item codes"
        Me.Label94.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label94.UseMnemonic = False
        '
        'PickingList_ItemCodes
        '
        Me.PickingList_ItemCodes.Appearance = System.Windows.Forms.Appearance.Button
        Me.PickingList_ItemCodes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_ItemCodes.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PickingList_ItemCodes.Checked = True
        Me.PickingList_ItemCodes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PickingList_ItemCodes.Dock = System.Windows.Forms.DockStyle.Left
        Me.PickingList_ItemCodes.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.PickingList_ItemCodes.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_ItemCodes.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_ItemCodes.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.PickingList_ItemCodes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PickingList_ItemCodes.Image = CType(resources.GetObject("PickingList_ItemCodes.Image"), System.Drawing.Image)
        Me.PickingList_ItemCodes.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.PickingList_ItemCodes.Location = New System.Drawing.Point(184, 584)
        Me.PickingList_ItemCodes.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.PickingList_ItemCodes.Name = "PickingList_ItemCodes"
        Me.PickingList_ItemCodes.Size = New System.Drawing.Size(100, 32)
        Me.PickingList_ItemCodes.TabIndex = 181
        Me.PickingList_ItemCodes.Text = "Yes"
        Me.PickingList_ItemCodes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PickingList_ItemCodes.UseVisualStyleBackColor = False
        Me.PickingList_ItemCodes.UseYesNo = True
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label95.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label95.Location = New System.Drawing.Point(3, 657)
        Me.Label95.Margin = New System.Windows.Forms.Padding(3)
        Me.Label95.Name = "Label95"
        Me.Label95.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label95.Size = New System.Drawing.Size(175, 30)
        Me.Label95.TabIndex = 184
        Me.Label95.Text = "Item measurements"
        Me.Label95.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label95.UseMnemonic = False
        '
        'PickingList_Measures
        '
        Me.PickingList_Measures.Appearance = System.Windows.Forms.Appearance.Button
        Me.PickingList_Measures.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_Measures.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PickingList_Measures.Dock = System.Windows.Forms.DockStyle.Left
        Me.PickingList_Measures.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.PickingList_Measures.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_Measures.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_Measures.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.PickingList_Measures.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PickingList_Measures.Image = CType(resources.GetObject("PickingList_Measures.Image"), System.Drawing.Image)
        Me.PickingList_Measures.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.PickingList_Measures.Location = New System.Drawing.Point(184, 656)
        Me.PickingList_Measures.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.PickingList_Measures.Name = "PickingList_Measures"
        Me.PickingList_Measures.Size = New System.Drawing.Size(100, 32)
        Me.PickingList_Measures.TabIndex = 183
        Me.PickingList_Measures.Text = "No"
        Me.PickingList_Measures.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PickingList_Measures.UseVisualStyleBackColor = False
        Me.PickingList_Measures.UseYesNo = True
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label97.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label97.Location = New System.Drawing.Point(3, 769)
        Me.Label97.Margin = New System.Windows.Forms.Padding(3)
        Me.Label97.Name = "Label97"
        Me.Label97.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label97.Size = New System.Drawing.Size(175, 30)
        Me.Label97.TabIndex = 187
        Me.Label97.Text = "Space for barcodes"
        Me.Label97.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label97.UseMnemonic = False
        '
        'PostRecord_Barcodes
        '
        Me.PostRecord_Barcodes.Appearance = System.Windows.Forms.Appearance.Button
        Me.PostRecord_Barcodes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PostRecord_Barcodes.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PostRecord_Barcodes.Dock = System.Windows.Forms.DockStyle.Left
        Me.PostRecord_Barcodes.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.PostRecord_Barcodes.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.PostRecord_Barcodes.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.PostRecord_Barcodes.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.PostRecord_Barcodes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PostRecord_Barcodes.Image = CType(resources.GetObject("PostRecord_Barcodes.Image"), System.Drawing.Image)
        Me.PostRecord_Barcodes.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.PostRecord_Barcodes.Location = New System.Drawing.Point(184, 768)
        Me.PostRecord_Barcodes.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.PostRecord_Barcodes.Name = "PostRecord_Barcodes"
        Me.PostRecord_Barcodes.Size = New System.Drawing.Size(100, 32)
        Me.PostRecord_Barcodes.TabIndex = 186
        Me.PostRecord_Barcodes.Text = "No"
        Me.PostRecord_Barcodes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PostRecord_Barcodes.UseVisualStyleBackColor = False
        Me.PostRecord_Barcodes.UseYesNo = True
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label98.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label98.Location = New System.Drawing.Point(3, 805)
        Me.Label98.Margin = New System.Windows.Forms.Padding(3)
        Me.Label98.Name = "Label98"
        Me.Label98.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label98.Size = New System.Drawing.Size(175, 30)
        Me.Label98.TabIndex = 189
        Me.Label98.Text = "Print tracking numbers"
        Me.Label98.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label98.UseMnemonic = False
        '
        'PostRecord_TrackNo
        '
        Me.PostRecord_TrackNo.Appearance = System.Windows.Forms.Appearance.Button
        Me.PostRecord_TrackNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PostRecord_TrackNo.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PostRecord_TrackNo.Dock = System.Windows.Forms.DockStyle.Left
        Me.PostRecord_TrackNo.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.PostRecord_TrackNo.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.PostRecord_TrackNo.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.PostRecord_TrackNo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.PostRecord_TrackNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PostRecord_TrackNo.Image = CType(resources.GetObject("PostRecord_TrackNo.Image"), System.Drawing.Image)
        Me.PostRecord_TrackNo.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.PostRecord_TrackNo.Location = New System.Drawing.Point(184, 804)
        Me.PostRecord_TrackNo.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.PostRecord_TrackNo.Name = "PostRecord_TrackNo"
        Me.PostRecord_TrackNo.Size = New System.Drawing.Size(100, 32)
        Me.PostRecord_TrackNo.TabIndex = 188
        Me.PostRecord_TrackNo.Text = "No"
        Me.PostRecord_TrackNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PostRecord_TrackNo.UseVisualStyleBackColor = False
        Me.PostRecord_TrackNo.UseYesNo = True
        '
        'PostRecord_Title
        '
        Me.PostRecord_Title.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PostRecord_Title.Dock = System.Windows.Forms.DockStyle.Top
        Me.PostRecord_Title.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PostRecord_Title.Location = New System.Drawing.Point(186, 738)
        Me.PostRecord_Title.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.PostRecord_Title.Name = "PostRecord_Title"
        Me.PostRecord_Title.Size = New System.Drawing.Size(172, 18)
        Me.PostRecord_Title.TabIndex = 190
        Me.PostRecord_Title.Text = "POSTAL RECORD"
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label99.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label99.Location = New System.Drawing.Point(3, 733)
        Me.Label99.Margin = New System.Windows.Forms.Padding(3)
        Me.Label99.Name = "Label99"
        Me.Label99.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label99.Size = New System.Drawing.Size(175, 30)
        Me.Label99.TabIndex = 191
        Me.Label99.Text = "Title on top of page"
        Me.Label99.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label99.UseMnemonic = False
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label100.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label100.Location = New System.Drawing.Point(365, 733)
        Me.Label100.Margin = New System.Windows.Forms.Padding(3)
        Me.Label100.Name = "Label100"
        Me.Label100.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label100.Size = New System.Drawing.Size(175, 30)
        Me.Label100.TabIndex = 192
        Me.Label100.Text = "Image on top of page"
        Me.Label100.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label100.UseMnemonic = False
        '
        'pbPostal
        '
        Me.pbPostal.Dock = System.Windows.Forms.DockStyle.Left
        Me.pbPostal.Location = New System.Drawing.Point(546, 733)
        Me.pbPostal.Name = "pbPostal"
        Me.tbPrinting.SetRowSpan(Me.pbPostal, 3)
        Me.pbPostal.Size = New System.Drawing.Size(98, 102)
        Me.pbPostal.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbPostal.TabIndex = 193
        Me.pbPostal.TabStop = False
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label101.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label101.Location = New System.Drawing.Point(3, 69)
        Me.Label101.Margin = New System.Windows.Forms.Padding(3)
        Me.Label101.Name = "Label101"
        Me.Label101.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label101.Size = New System.Drawing.Size(175, 30)
        Me.Label101.TabIndex = 135
        Me.Label101.Text = "Username"
        Me.Label101.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label101.UseMnemonic = False
        '
        'Email_Host
        '
        Me.Email_Host.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Email_Host.Dock = System.Windows.Forms.DockStyle.Top
        Me.Email_Host.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_Host.Location = New System.Drawing.Point(186, 38)
        Me.Email_Host.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.Email_Host.Name = "Email_Host"
        Me.Email_Host.Size = New System.Drawing.Size(172, 18)
        Me.Email_Host.TabIndex = 134
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label103.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label103.Location = New System.Drawing.Point(3, 33)
        Me.Label103.Margin = New System.Windows.Forms.Padding(3)
        Me.Label103.Name = "Label103"
        Me.Label103.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label103.Size = New System.Drawing.Size(175, 30)
        Me.Label103.TabIndex = 118
        Me.Label103.Text = "Host"
        Me.Label103.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Email_Protocol
        '
        Me.Email_Protocol.Dock = System.Windows.Forms.DockStyle.Left
        Me.Email_Protocol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Email_Protocol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Email_Protocol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_Protocol.FormattingEnabled = True
        Me.Email_Protocol.Items.AddRange(New Object() {"None", "Start TLS", "SSL/TLS"})
        Me.Email_Protocol.Location = New System.Drawing.Point(547, 34)
        Me.Email_Protocol.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.Email_Protocol.Name = "Email_Protocol"
        Me.Email_Protocol.Size = New System.Drawing.Size(100, 25)
        Me.Email_Protocol.TabIndex = 136
        Me.Email_Protocol.Tag = "2"
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label102.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label102.Location = New System.Drawing.Point(365, 33)
        Me.Label102.Margin = New System.Windows.Forms.Padding(3)
        Me.Label102.Name = "Label102"
        Me.Label102.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label102.Size = New System.Drawing.Size(175, 30)
        Me.Label102.TabIndex = 137
        Me.Label102.Text = "Security protocol"
        Me.Label102.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label102.UseMnemonic = False
        '
        'Email_Username
        '
        Me.Email_Username.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Email_Username.Dock = System.Windows.Forms.DockStyle.Top
        Me.Email_Username.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_Username.Location = New System.Drawing.Point(186, 74)
        Me.Email_Username.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.Email_Username.Name = "Email_Username"
        Me.Email_Username.Size = New System.Drawing.Size(172, 18)
        Me.Email_Username.TabIndex = 138
        '
        'Email_Password
        '
        Me.Email_Password.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Email_Password.Dock = System.Windows.Forms.DockStyle.Top
        Me.Email_Password.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_Password.Location = New System.Drawing.Point(186, 110)
        Me.Email_Password.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.Email_Password.Name = "Email_Password"
        Me.Email_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(8226)
        Me.Email_Password.Size = New System.Drawing.Size(172, 18)
        Me.Email_Password.TabIndex = 140
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label105.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label105.Location = New System.Drawing.Point(3, 105)
        Me.Label105.Margin = New System.Windows.Forms.Padding(3)
        Me.Label105.Name = "Label105"
        Me.Label105.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label105.Size = New System.Drawing.Size(175, 30)
        Me.Label105.TabIndex = 139
        Me.Label105.Text = "Password"
        Me.Label105.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label105.UseMnemonic = False
        '
        'tbEmail
        '
        Me.tbEmail.AutoMargins = True
        Me.tbEmail.AutoSize = True
        Me.tbEmail.ColumnCount = 4
        Me.tbEmail.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbEmail.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbEmail.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbEmail.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbEmail.Controls.Add(Me.Email_Port, 3, 2)
        Me.tbEmail.Controls.Add(Me.Label170, 2, 2)
        Me.tbEmail.Controls.Add(Me.Label117, 2, 13)
        Me.tbEmail.Controls.Add(Me.Email_Test, 3, 13)
        Me.tbEmail.Controls.Add(Me.Label116, 0, 13)
        Me.tbEmail.Controls.Add(Me.Email_Exclude, 1, 13)
        Me.tbEmail.Controls.Add(Me.Label115, 0, 14)
        Me.tbEmail.Controls.Add(Me.Label114, 2, 12)
        Me.tbEmail.Controls.Add(Me.Label113, 0, 12)
        Me.tbEmail.Controls.Add(Me.Email_SendMax, 1, 12)
        Me.tbEmail.Controls.Add(Me.Email_Weeks, 3, 12)
        Me.tbEmail.Controls.Add(Me.BtnDeleteQueue, 3, 17)
        Me.tbEmail.Controls.Add(Me.BtnEditQueue, 3, 16)
        Me.tbEmail.Controls.Add(Me.BtnAddQueue, 3, 15)
        Me.tbEmail.Controls.Add(Me.Label112, 0, 15)
        Me.tbEmail.Controls.Add(Me.Email_Schedule, 1, 15)
        Me.tbEmail.Controls.Add(Me.BtnImport, 3, 11)
        Me.tbEmail.Controls.Add(Me.BtnDelete, 3, 10)
        Me.tbEmail.Controls.Add(Me.BtnOpen, 3, 9)
        Me.tbEmail.Controls.Add(Me.BtnNew, 3, 8)
        Me.tbEmail.Controls.Add(Me.Label111, 0, 8)
        Me.tbEmail.Controls.Add(Me.EmailList, 1, 8)
        Me.tbEmail.Controls.Add(Me.Label110, 0, 7)
        Me.tbEmail.Controls.Add(Me.btEmail, 3, 6)
        Me.tbEmail.Controls.Add(Me.Email_Reply, 1, 6)
        Me.tbEmail.Controls.Add(Me.Label109, 0, 6)
        Me.tbEmail.Controls.Add(Me.Email_From, 3, 5)
        Me.tbEmail.Controls.Add(Me.Label108, 2, 5)
        Me.tbEmail.Controls.Add(Me.Email_Name, 1, 5)
        Me.tbEmail.Controls.Add(Me.Label107, 0, 5)
        Me.tbEmail.Controls.Add(Me.Label106, 0, 4)
        Me.tbEmail.Controls.Add(Me.Email_Password, 1, 3)
        Me.tbEmail.Controls.Add(Me.Label105, 0, 3)
        Me.tbEmail.Controls.Add(Me.Email_Username, 1, 2)
        Me.tbEmail.Controls.Add(Me.Label102, 2, 1)
        Me.tbEmail.Controls.Add(Me.Email_Protocol, 3, 1)
        Me.tbEmail.Controls.Add(Me.Label101, 0, 2)
        Me.tbEmail.Controls.Add(Me.Email_Host, 1, 1)
        Me.tbEmail.Controls.Add(Me.Label103, 0, 1)
        Me.tbEmail.Controls.Add(Me.Label104, 0, 0)
        Me.tbEmail.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbEmail.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tbEmail.Location = New System.Drawing.Point(5, 0)
        Me.tbEmail.Name = "tbEmail"
        Me.tbEmail.RowCount = 19
        Me.tbEmail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tbEmail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbEmail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbEmail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbEmail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbEmail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbEmail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbEmail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbEmail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbEmail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbEmail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbEmail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbEmail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbEmail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbEmail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbEmail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbEmail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbEmail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbEmail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbEmail.Size = New System.Drawing.Size(725, 674)
        Me.tbEmail.TabIndex = 1
        '
        'Email_Port
        '
        Me.Email_Port.Dock = System.Windows.Forms.DockStyle.Left
        Me.Email_Port.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Email_Port.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_Port.FormattingEnabled = True
        Me.Email_Port.Items.AddRange(New Object() {"25", "465", "587"})
        Me.Email_Port.Location = New System.Drawing.Point(547, 70)
        Me.Email_Port.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.Email_Port.Name = "Email_Port"
        Me.Email_Port.Size = New System.Drawing.Size(100, 25)
        Me.Email_Port.TabIndex = 189
        Me.Email_Port.Tag = "2"
        '
        'Label170
        '
        Me.Label170.AutoSize = True
        Me.Label170.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label170.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label170.Location = New System.Drawing.Point(365, 69)
        Me.Label170.Margin = New System.Windows.Forms.Padding(3)
        Me.Label170.Name = "Label170"
        Me.Label170.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label170.Size = New System.Drawing.Size(175, 30)
        Me.Label170.TabIndex = 187
        Me.Label170.Text = "Port"
        Me.Label170.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label170.UseMnemonic = False
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label117.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label117.Location = New System.Drawing.Point(365, 473)
        Me.Label117.Margin = New System.Windows.Forms.Padding(3)
        Me.Label117.Name = "Label117"
        Me.Label117.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label117.Size = New System.Drawing.Size(175, 30)
        Me.Label117.TabIndex = 186
        Me.Label117.Text = "Send in test mode"
        Me.Label117.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label117.UseMnemonic = False
        '
        'Email_Test
        '
        Me.Email_Test.Appearance = System.Windows.Forms.Appearance.Button
        Me.Email_Test.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Email_Test.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Email_Test.Dock = System.Windows.Forms.DockStyle.Left
        Me.Email_Test.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Email_Test.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Email_Test.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Email_Test.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Email_Test.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Email_Test.Image = CType(resources.GetObject("Email_Test.Image"), System.Drawing.Image)
        Me.Email_Test.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Email_Test.Location = New System.Drawing.Point(546, 472)
        Me.Email_Test.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.Email_Test.Name = "Email_Test"
        Me.Email_Test.Size = New System.Drawing.Size(100, 32)
        Me.Email_Test.TabIndex = 185
        Me.Email_Test.Text = "No"
        Me.Email_Test.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Email_Test.UseVisualStyleBackColor = False
        Me.Email_Test.UseYesNo = True
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label116.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label116.Location = New System.Drawing.Point(3, 473)
        Me.Label116.Margin = New System.Windows.Forms.Padding(3)
        Me.Label116.Name = "Label116"
        Me.Label116.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label116.Size = New System.Drawing.Size(175, 30)
        Me.Label116.TabIndex = 184
        Me.Label116.Text = "Exclude Amazon emails"
        Me.Label116.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label116.UseMnemonic = False
        '
        'Email_Exclude
        '
        Me.Email_Exclude.Appearance = System.Windows.Forms.Appearance.Button
        Me.Email_Exclude.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Email_Exclude.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Email_Exclude.Dock = System.Windows.Forms.DockStyle.Left
        Me.Email_Exclude.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Email_Exclude.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Email_Exclude.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Email_Exclude.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Email_Exclude.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Email_Exclude.Image = CType(resources.GetObject("Email_Exclude.Image"), System.Drawing.Image)
        Me.Email_Exclude.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Email_Exclude.Location = New System.Drawing.Point(184, 472)
        Me.Email_Exclude.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.Email_Exclude.Name = "Email_Exclude"
        Me.Email_Exclude.Size = New System.Drawing.Size(102, 32)
        Me.Email_Exclude.TabIndex = 183
        Me.Email_Exclude.Text = "No"
        Me.Email_Exclude.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Email_Exclude.UseVisualStyleBackColor = False
        Me.Email_Exclude.UseYesNo = True
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.BackColor = System.Drawing.Color.Transparent
        Me.tbEmail.SetColumnSpan(Me.Label115, 4)
        Me.Label115.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label115.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label115.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label115.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label115.Location = New System.Drawing.Point(3, 514)
        Me.Label115.Margin = New System.Windows.Forms.Padding(3)
        Me.Label115.Name = "Label115"
        Me.Label115.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label115.Size = New System.Drawing.Size(719, 29)
        Me.Label115.TabIndex = 165
        Me.Label115.Text = "Scheduling "
        Me.Label115.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label115.UseMnemonic = False
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label114.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label114.Location = New System.Drawing.Point(365, 437)
        Me.Label114.Margin = New System.Windows.Forms.Padding(3)
        Me.Label114.Name = "Label114"
        Me.Label114.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label114.Size = New System.Drawing.Size(175, 30)
        Me.Label114.TabIndex = 164
        Me.Label114.Text = "Weeks to keep sent emails"
        Me.Label114.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label114.UseMnemonic = False
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label113.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label113.Location = New System.Drawing.Point(3, 437)
        Me.Label113.Margin = New System.Windows.Forms.Padding(3)
        Me.Label113.Name = "Label113"
        Me.Label113.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label113.Size = New System.Drawing.Size(175, 30)
        Me.Label113.TabIndex = 163
        Me.Label113.Text = "Max to send per hour"
        Me.Label113.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label113.UseMnemonic = False
        '
        'Email_SendMax
        '
        Me.Email_SendMax.Dock = System.Windows.Forms.DockStyle.Left
        Me.Email_SendMax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Email_SendMax.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Email_SendMax.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_SendMax.FormattingEnabled = True
        Me.Email_SendMax.Items.AddRange(New Object() {"0", "10", "25", "50", "100", "150", "250", "500", "1000", "2000", "3000"})
        Me.Email_SendMax.Location = New System.Drawing.Point(185, 438)
        Me.Email_SendMax.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.Email_SendMax.Name = "Email_SendMax"
        Me.Email_SendMax.Size = New System.Drawing.Size(100, 25)
        Me.Email_SendMax.TabIndex = 162
        Me.Email_SendMax.Tag = "0"
        '
        'Email_Weeks
        '
        Me.Email_Weeks.Dock = System.Windows.Forms.DockStyle.Left
        Me.Email_Weeks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Email_Weeks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Email_Weeks.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_Weeks.FormattingEnabled = True
        Me.Email_Weeks.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6"})
        Me.Email_Weeks.Location = New System.Drawing.Point(547, 438)
        Me.Email_Weeks.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.Email_Weeks.Name = "Email_Weeks"
        Me.Email_Weeks.Size = New System.Drawing.Size(98, 25)
        Me.Email_Weeks.TabIndex = 161
        Me.Email_Weeks.Tag = "1"
        '
        'BtnDeleteQueue
        '
        Me.BtnDeleteQueue.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnDeleteQueue.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnDeleteQueue.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnDeleteQueue.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnDeleteQueue.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnDeleteQueue.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnDeleteQueue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnDeleteQueue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnDeleteQueue.Location = New System.Drawing.Point(546, 621)
        Me.BtnDeleteQueue.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.BtnDeleteQueue.Name = "BtnDeleteQueue"
        Me.BtnDeleteQueue.Size = New System.Drawing.Size(100, 31)
        Me.BtnDeleteQueue.TabIndex = 160
        Me.BtnDeleteQueue.Text = "Delete"
        Me.BtnDeleteQueue.UseVisualStyleBackColor = False
        '
        'BtnEditQueue
        '
        Me.BtnEditQueue.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnEditQueue.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnEditQueue.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnEditQueue.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnEditQueue.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnEditQueue.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnEditQueue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnEditQueue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnEditQueue.Location = New System.Drawing.Point(546, 585)
        Me.BtnEditQueue.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.BtnEditQueue.Name = "BtnEditQueue"
        Me.BtnEditQueue.Size = New System.Drawing.Size(100, 31)
        Me.BtnEditQueue.TabIndex = 159
        Me.BtnEditQueue.Text = "Edit"
        Me.BtnEditQueue.UseVisualStyleBackColor = False
        '
        'BtnAddQueue
        '
        Me.BtnAddQueue.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnAddQueue.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnAddQueue.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnAddQueue.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnAddQueue.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnAddQueue.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnAddQueue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnAddQueue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnAddQueue.Location = New System.Drawing.Point(546, 549)
        Me.BtnAddQueue.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.BtnAddQueue.Name = "BtnAddQueue"
        Me.BtnAddQueue.Size = New System.Drawing.Size(100, 31)
        Me.BtnAddQueue.TabIndex = 158
        Me.BtnAddQueue.Text = "Add"
        Me.BtnAddQueue.UseVisualStyleBackColor = False
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label112.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label112.Location = New System.Drawing.Point(3, 549)
        Me.Label112.Margin = New System.Windows.Forms.Padding(3)
        Me.Label112.Name = "Label112"
        Me.Label112.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label112.Size = New System.Drawing.Size(175, 30)
        Me.Label112.TabIndex = 157
        Me.Label112.Text = "Schedules"
        Me.Label112.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label112.UseMnemonic = False
        '
        'Email_Schedule
        '
        Me.Email_Schedule.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbEmail.SetColumnSpan(Me.Email_Schedule, 2)
        Me.Email_Schedule.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Email_Schedule.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_Schedule.FormattingEnabled = True
        Me.Email_Schedule.IntegralHeight = False
        Me.Email_Schedule.ItemHeight = 17
        Me.Email_Schedule.Location = New System.Drawing.Point(184, 549)
        Me.Email_Schedule.Name = "Email_Schedule"
        Me.tbEmail.SetRowSpan(Me.Email_Schedule, 3)
        Me.Email_Schedule.ScrollAlwaysVisible = True
        Me.Email_Schedule.Size = New System.Drawing.Size(356, 102)
        Me.Email_Schedule.Sorted = True
        Me.Email_Schedule.TabIndex = 156
        '
        'BtnImport
        '
        Me.BtnImport.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnImport.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnImport.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnImport.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnImport.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnImport.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnImport.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnImport.Location = New System.Drawing.Point(546, 401)
        Me.BtnImport.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.BtnImport.Name = "BtnImport"
        Me.BtnImport.Size = New System.Drawing.Size(100, 31)
        Me.BtnImport.TabIndex = 155
        Me.BtnImport.Text = "Import"
        Me.BtnImport.UseVisualStyleBackColor = False
        '
        'BtnDelete
        '
        Me.BtnDelete.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnDelete.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnDelete.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnDelete.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnDelete.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnDelete.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnDelete.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnDelete.Location = New System.Drawing.Point(546, 365)
        Me.BtnDelete.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.BtnDelete.Name = "BtnDelete"
        Me.BtnDelete.Size = New System.Drawing.Size(100, 31)
        Me.BtnDelete.TabIndex = 154
        Me.BtnDelete.Text = "Delete"
        Me.BtnDelete.UseVisualStyleBackColor = False
        '
        'BtnOpen
        '
        Me.BtnOpen.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnOpen.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnOpen.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnOpen.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnOpen.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnOpen.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnOpen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnOpen.Location = New System.Drawing.Point(546, 329)
        Me.BtnOpen.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.BtnOpen.Name = "BtnOpen"
        Me.BtnOpen.Size = New System.Drawing.Size(100, 31)
        Me.BtnOpen.TabIndex = 153
        Me.BtnOpen.Text = "Edit"
        Me.BtnOpen.UseVisualStyleBackColor = False
        '
        'BtnNew
        '
        Me.BtnNew.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnNew.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnNew.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnNew.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnNew.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnNew.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnNew.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnNew.Location = New System.Drawing.Point(546, 293)
        Me.BtnNew.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.BtnNew.Name = "BtnNew"
        Me.BtnNew.Size = New System.Drawing.Size(100, 31)
        Me.BtnNew.TabIndex = 152
        Me.BtnNew.Text = "New"
        Me.BtnNew.UseVisualStyleBackColor = False
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label111.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label111.Location = New System.Drawing.Point(3, 293)
        Me.Label111.Margin = New System.Windows.Forms.Padding(3)
        Me.Label111.Name = "Label111"
        Me.Label111.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label111.Size = New System.Drawing.Size(175, 30)
        Me.Label111.TabIndex = 151
        Me.Label111.Text = "Templates"
        Me.Label111.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label111.UseMnemonic = False
        '
        'EmailList
        '
        Me.EmailList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbEmail.SetColumnSpan(Me.EmailList, 2)
        Me.EmailList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EmailList.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.EmailList.FormattingEnabled = True
        Me.EmailList.IntegralHeight = False
        Me.EmailList.ItemHeight = 17
        Me.EmailList.Location = New System.Drawing.Point(184, 293)
        Me.EmailList.Name = "EmailList"
        Me.tbEmail.SetRowSpan(Me.EmailList, 3)
        Me.EmailList.ScrollAlwaysVisible = True
        Me.EmailList.Size = New System.Drawing.Size(356, 102)
        Me.EmailList.Sorted = True
        Me.EmailList.TabIndex = 150
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.BackColor = System.Drawing.Color.Transparent
        Me.tbEmail.SetColumnSpan(Me.Label110, 4)
        Me.Label110.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label110.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label110.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label110.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label110.Location = New System.Drawing.Point(3, 258)
        Me.Label110.Margin = New System.Windows.Forms.Padding(3)
        Me.Label110.Name = "Label110"
        Me.Label110.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label110.Size = New System.Drawing.Size(719, 29)
        Me.Label110.TabIndex = 149
        Me.Label110.Text = "Sending "
        Me.Label110.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label110.UseMnemonic = False
        '
        'btEmail
        '
        Me.btEmail.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btEmail.Dock = System.Windows.Forms.DockStyle.Left
        Me.btEmail.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btEmail.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btEmail.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btEmail.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btEmail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btEmail.Location = New System.Drawing.Point(546, 217)
        Me.btEmail.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.btEmail.Name = "btEmail"
        Me.btEmail.Size = New System.Drawing.Size(98, 31)
        Me.btEmail.TabIndex = 148
        Me.btEmail.Text = "Send Test Email"
        Me.btEmail.UseVisualStyleBackColor = False
        '
        'Email_Reply
        '
        Me.Email_Reply.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Email_Reply.Dock = System.Windows.Forms.DockStyle.Top
        Me.Email_Reply.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_Reply.Location = New System.Drawing.Point(186, 222)
        Me.Email_Reply.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.Email_Reply.Name = "Email_Reply"
        Me.Email_Reply.Size = New System.Drawing.Size(172, 18)
        Me.Email_Reply.TabIndex = 147
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label109.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label109.Location = New System.Drawing.Point(3, 217)
        Me.Label109.Margin = New System.Windows.Forms.Padding(3)
        Me.Label109.Name = "Label109"
        Me.Label109.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label109.Size = New System.Drawing.Size(175, 30)
        Me.Label109.TabIndex = 146
        Me.Label109.Text = "Reply to"
        Me.Label109.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label109.UseMnemonic = False
        '
        'Email_From
        '
        Me.Email_From.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Email_From.Dock = System.Windows.Forms.DockStyle.Top
        Me.Email_From.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_From.Location = New System.Drawing.Point(548, 186)
        Me.Email_From.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.Email_From.Name = "Email_From"
        Me.Email_From.Size = New System.Drawing.Size(173, 18)
        Me.Email_From.TabIndex = 145
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label108.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label108.Location = New System.Drawing.Point(365, 181)
        Me.Label108.Margin = New System.Windows.Forms.Padding(3)
        Me.Label108.Name = "Label108"
        Me.Label108.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label108.Size = New System.Drawing.Size(175, 30)
        Me.Label108.TabIndex = 144
        Me.Label108.Text = "From email"
        Me.Label108.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label108.UseMnemonic = False
        '
        'Email_Name
        '
        Me.Email_Name.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Email_Name.Dock = System.Windows.Forms.DockStyle.Top
        Me.Email_Name.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_Name.Location = New System.Drawing.Point(186, 186)
        Me.Email_Name.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.Email_Name.Name = "Email_Name"
        Me.Email_Name.Size = New System.Drawing.Size(172, 18)
        Me.Email_Name.TabIndex = 143
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label107.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label107.Location = New System.Drawing.Point(3, 181)
        Me.Label107.Margin = New System.Windows.Forms.Padding(3)
        Me.Label107.Name = "Label107"
        Me.Label107.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label107.Size = New System.Drawing.Size(175, 30)
        Me.Label107.TabIndex = 142
        Me.Label107.Text = "Name"
        Me.Label107.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label107.UseMnemonic = False
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.BackColor = System.Drawing.Color.Transparent
        Me.tbEmail.SetColumnSpan(Me.Label106, 4)
        Me.Label106.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label106.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label106.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label106.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label106.Location = New System.Drawing.Point(3, 146)
        Me.Label106.Margin = New System.Windows.Forms.Padding(3)
        Me.Label106.Name = "Label106"
        Me.Label106.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label106.Size = New System.Drawing.Size(719, 29)
        Me.Label106.TabIndex = 141
        Me.Label106.Text = "Sender "
        Me.Label106.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label106.UseMnemonic = False
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.BackColor = System.Drawing.Color.Transparent
        Me.tbEmail.SetColumnSpan(Me.Label104, 4)
        Me.Label104.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label104.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label104.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label104.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label104.Location = New System.Drawing.Point(3, 3)
        Me.Label104.Margin = New System.Windows.Forms.Padding(3)
        Me.Label104.Name = "Label104"
        Me.Label104.Padding = New System.Windows.Forms.Padding(0, 2, 8, 4)
        Me.Label104.Size = New System.Drawing.Size(719, 23)
        Me.Label104.TabIndex = 52
        Me.Label104.Text = "SMTP server "
        Me.Label104.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label104.UseMnemonic = False
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label118.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label118.Location = New System.Drawing.Point(3, 33)
        Me.Label118.Margin = New System.Windows.Forms.Padding(3)
        Me.Label118.Name = "Label118"
        Me.Label118.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label118.Size = New System.Drawing.Size(174, 30)
        Me.Label118.TabIndex = 135
        Me.Label118.Text = "Company name"
        Me.Label118.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label118.UseMnemonic = False
        '
        'Shipper_Company
        '
        Me.Shipper_Company.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Shipper_Company.Dock = System.Windows.Forms.DockStyle.Top
        Me.Shipper_Company.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Shipper_Company.Location = New System.Drawing.Point(185, 38)
        Me.Shipper_Company.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.Shipper_Company.Name = "Shipper_Company"
        Me.Shipper_Company.Size = New System.Drawing.Size(171, 18)
        Me.Shipper_Company.TabIndex = 134
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label119.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label119.Location = New System.Drawing.Point(3, 69)
        Me.Label119.Margin = New System.Windows.Forms.Padding(3)
        Me.Label119.Name = "Label119"
        Me.Label119.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label119.Size = New System.Drawing.Size(174, 30)
        Me.Label119.TabIndex = 137
        Me.Label119.Text = "Contact name"
        Me.Label119.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label119.UseMnemonic = False
        '
        'Shipper_Name
        '
        Me.Shipper_Name.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Shipper_Name.Dock = System.Windows.Forms.DockStyle.Top
        Me.Shipper_Name.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Shipper_Name.Location = New System.Drawing.Point(185, 74)
        Me.Shipper_Name.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.Shipper_Name.Name = "Shipper_Name"
        Me.Shipper_Name.Size = New System.Drawing.Size(171, 18)
        Me.Shipper_Name.TabIndex = 136
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label120.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label120.Location = New System.Drawing.Point(3, 105)
        Me.Label120.Margin = New System.Windows.Forms.Padding(3)
        Me.Label120.Name = "Label120"
        Me.Label120.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label120.Size = New System.Drawing.Size(174, 30)
        Me.Label120.TabIndex = 139
        Me.Label120.Text = "Contact email"
        Me.Label120.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label120.UseMnemonic = False
        '
        'Shipper_Email
        '
        Me.Shipper_Email.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Shipper_Email.Dock = System.Windows.Forms.DockStyle.Top
        Me.Shipper_Email.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Shipper_Email.Location = New System.Drawing.Point(185, 110)
        Me.Shipper_Email.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.Shipper_Email.Name = "Shipper_Email"
        Me.Shipper_Email.Size = New System.Drawing.Size(171, 18)
        Me.Shipper_Email.TabIndex = 138
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label122.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label122.Location = New System.Drawing.Point(3, 141)
        Me.Label122.Margin = New System.Windows.Forms.Padding(3)
        Me.Label122.Name = "Label122"
        Me.Label122.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label122.Size = New System.Drawing.Size(174, 30)
        Me.Label122.TabIndex = 141
        Me.Label122.Text = "Contact phone"
        Me.Label122.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label122.UseMnemonic = False
        '
        'Shipper_Phone
        '
        Me.Shipper_Phone.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Shipper_Phone.Dock = System.Windows.Forms.DockStyle.Top
        Me.Shipper_Phone.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Shipper_Phone.Location = New System.Drawing.Point(185, 146)
        Me.Shipper_Phone.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.Shipper_Phone.Name = "Shipper_Phone"
        Me.Shipper_Phone.Size = New System.Drawing.Size(171, 18)
        Me.Shipper_Phone.TabIndex = 140
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label123.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label123.Location = New System.Drawing.Point(3, 177)
        Me.Label123.Margin = New System.Windows.Forms.Padding(3)
        Me.Label123.Name = "Label123"
        Me.Label123.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label123.Size = New System.Drawing.Size(174, 30)
        Me.Label123.TabIndex = 143
        Me.Label123.Text = "ISO country"
        Me.Label123.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label123.UseMnemonic = False
        '
        'Shipper_ISO
        '
        Me.Shipper_ISO.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Shipper_ISO.Dock = System.Windows.Forms.DockStyle.Top
        Me.Shipper_ISO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Shipper_ISO.Location = New System.Drawing.Point(185, 182)
        Me.Shipper_ISO.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.Shipper_ISO.Name = "Shipper_ISO"
        Me.Shipper_ISO.Size = New System.Drawing.Size(171, 18)
        Me.Shipper_ISO.TabIndex = 142
        '
        'Shipper_Rotate
        '
        Me.Shipper_Rotate.Dock = System.Windows.Forms.DockStyle.Top
        Me.Shipper_Rotate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Shipper_Rotate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Shipper_Rotate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Shipper_Rotate.FormattingEnabled = True
        Me.Shipper_Rotate.Items.AddRange(New Object() {"None", "Horizontal", "Vertical"})
        Me.Shipper_Rotate.Location = New System.Drawing.Point(184, 214)
        Me.Shipper_Rotate.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.Shipper_Rotate.Name = "Shipper_Rotate"
    End Sub

End Class
