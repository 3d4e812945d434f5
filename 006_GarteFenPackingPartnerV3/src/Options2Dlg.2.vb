Partial Friend Class Options2Dlg
    Inherits HForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Options2Dlg))
        '
        'Sorting_Invert
        '
        Me.Sorting_Invert.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tTip.SetToolTip(Me.Sorting_Invert, "Reverse the sorted records")
        Me.Sorting_Invert.UseVisualStyleBackColor = False
        Me.Sorting_Invert.UseYesNo = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(3, 97)
        Me.Label19.Margin = New System.Windows.Forms.Padding(3)
        Me.Label19.Name = "Label19"
        Me.Label19.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label19.Size = New System.Drawing.Size(165, 26)
        Me.Label19.TabIndex = 56
        Me.Label19.Text = "Sort collected records by"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label19, "Initial sort order when collecting or transferring records")
        '
        'Custom_KeepFor
        '
        Me.Custom_KeepFor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Custom_KeepFor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Custom_KeepFor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Custom_KeepFor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Custom_KeepFor.FormattingEnabled = True
        Me.Custom_KeepFor.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6"})
        Me.Custom_KeepFor.Location = New System.Drawing.Point(174, 66)
        Me.Custom_KeepFor.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.Custom_KeepFor.Name = "Custom_KeepFor"
        Me.Custom_KeepFor.Size = New System.Drawing.Size(165, 24)
        Me.Custom_KeepFor.TabIndex = 91
        Me.Custom_KeepFor.Tag = "3"
        Me.tTip.SetToolTip(Me.Custom_KeepFor, "How long to keep local copies of order customisation")
        '
        'Sorting_Sort1_I
        '
        Me.Sorting_Sort1_I.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Sorting_Sort1_I.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Sorting_Sort1_I.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Sorting_Sort1_I.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Sorting_Sort1_I.FormattingEnabled = True
        Me.Sorting_Sort1_I.Location = New System.Drawing.Point(174, 98)
        Me.Sorting_Sort1_I.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.Sorting_Sort1_I.Name = "Sorting_Sort1_I"
        Me.Sorting_Sort1_I.Size = New System.Drawing.Size(165, 24)
        Me.Sorting_Sort1_I.TabIndex = 92
        Me.tTip.SetToolTip(Me.Sorting_Sort1_I, "Initial sort order when collecting or transferring records")
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(3, 126)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(165, 32)
        Me.Label22.TabIndex = 93
        Me.Label22.Text = "Then by"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label22, "Second sort order for collected or transferred records")
        '
        'Sorting_Sort2_I
        '
        Me.Sorting_Sort2_I.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Sorting_Sort2_I.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Sorting_Sort2_I.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Sorting_Sort2_I.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Sorting_Sort2_I.FormattingEnabled = True
        Me.Sorting_Sort2_I.Location = New System.Drawing.Point(174, 130)
        Me.Sorting_Sort2_I.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.Sorting_Sort2_I.Name = "Sorting_Sort2_I"
        Me.Sorting_Sort2_I.Size = New System.Drawing.Size(165, 24)
        Me.Sorting_Sort2_I.TabIndex = 94
        Me.tTip.SetToolTip(Me.Sorting_Sort2_I, "Second sort order for collected or transferred records")
        '
        'Collect_Combine_I
        '
        Me.Collect_Combine_I.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Collect_Combine_I.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Collect_Combine_I.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Collect_Combine_I.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Collect_Combine_I.FormattingEnabled = True
        Me.Collect_Combine_I.Items.AddRange(New Object() {"None", "Code", "Location", "SKU", "Title", "Script"})
        Me.Collect_Combine_I.Location = New System.Drawing.Point(174, 202)
        Me.Collect_Combine_I.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.Collect_Combine_I.Name = "Collect_Combine_I"
        Me.Collect_Combine_I.Size = New System.Drawing.Size(165, 24)
        Me.Collect_Combine_I.TabIndex = 98
        Me.Collect_Combine_I.Tag = "4"
        Me.tTip.SetToolTip(Me.Collect_Combine_I, "Method to recognise items as the same product")
        '
        'Trail_KeepFor
        '
        Me.Trail_KeepFor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Trail_KeepFor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Trail_KeepFor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Trail_KeepFor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Trail_KeepFor.FormattingEnabled = True
        Me.Trail_KeepFor.Items.AddRange(New Object() {"3", "6", "9", "12", "18", "24", "36", "48", "60"})
        Me.Trail_KeepFor.Location = New System.Drawing.Point(174, 34)
        Me.Trail_KeepFor.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.Trail_KeepFor.Name = "Trail_KeepFor"
        Me.Trail_KeepFor.Size = New System.Drawing.Size(165, 24)
        Me.Trail_KeepFor.TabIndex = 121
        Me.Trail_KeepFor.Tag = "12"
        Me.tTip.SetToolTip(Me.Trail_KeepFor, "How long to keep status colours for selling channels")
        '
        'Shipping_Holidays
        '
        Me.Shipping_Holidays.AcceptsReturn = True
        Me.Shipping_Holidays.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Shipping_Holidays.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Shipping_Holidays.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Shipping_Holidays.Location = New System.Drawing.Point(174, 306)
        Me.Shipping_Holidays.Margin = New System.Windows.Forms.Padding(4)
        Me.Shipping_Holidays.Multiline = True
        Me.Shipping_Holidays.Name = "Shipping_Holidays"
        Me.tbRecords.SetRowSpan(Me.Shipping_Holidays, 3)
        Me.Shipping_Holidays.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Shipping_Holidays.Size = New System.Drawing.Size(162, 88)
        Me.Shipping_Holidays.TabIndex = 103
        Me.tTip.SetToolTip(Me.Shipping_Holidays, "Dates to exclude from next working day")
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Button1.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Button1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Button1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button1.Location = New System.Drawing.Point(174, 233)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 27)
        Me.Button1.TabIndex = 107
        Me.Button1.Text = "Edit"
        Me.tTip.SetToolTip(Me.Button1, "Edit templates  for import & export")
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label49.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label49.Location = New System.Drawing.Point(3, 233)
        Me.Label49.Margin = New System.Windows.Forms.Padding(3)
        Me.Label49.Name = "Label49"
        Me.Label49.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label49.Size = New System.Drawing.Size(164, 26)
        Me.Label49.TabIndex = 106
        Me.Label49.Text = "Import/export templates"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label49, "Edit templates  for import & export")
        '
        'Label58
        '
        Me.Label58.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label58.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label58.Location = New System.Drawing.Point(3, 75)
        Me.Label58.Margin = New System.Windows.Forms.Padding(3)
        Me.Label58.Name = "Label58"
        Me.Label58.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label58.Size = New System.Drawing.Size(164, 26)
        Me.Label58.TabIndex = 122
        Me.Label58.Text = "Express accounts"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.tTip.SetToolTip(Me.Label58, "Accounts registered on server")
        '
        'cbCreds
        '
        Me.tbAccounts.SetColumnSpan(Me.cbCreds, 2)
        Me.cbCreds.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbCreds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCreds.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbCreds.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbCreds.FormattingEnabled = True
        Me.cbCreds.Location = New System.Drawing.Point(173, 44)
        Me.cbCreds.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.cbCreds.Name = "cbCreds"
        Me.cbCreds.Size = New System.Drawing.Size(334, 24)
        Me.cbCreds.TabIndex = 119
        Me.tTip.SetToolTip(Me.cbCreds, "Credentials available to be used")
        '
        'btExUpdate
        '
        Me.btExUpdate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btExUpdate.Dock = System.Windows.Forms.DockStyle.Top
        Me.btExUpdate.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btExUpdate.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btExUpdate.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btExUpdate.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btExUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btExUpdate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btExUpdate.Image = CType(resources.GetObject("btExUpdate.Image"), System.Drawing.Image)
        Me.btExUpdate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btExUpdate.Location = New System.Drawing.Point(344, 203)
        Me.btExUpdate.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.btExUpdate.Name = "btExUpdate"
        Me.btExUpdate.Size = New System.Drawing.Size(161, 26)
        Me.btExUpdate.TabIndex = 132
        Me.btExUpdate.Text = "Update Server"
        Me.tTip.SetToolTip(Me.btExUpdate, "Update the settings to the server")
        Me.btExUpdate.UseVisualStyleBackColor = False
        '
        'btRefresh
        '
        Me.btRefresh.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btRefresh.Dock = System.Windows.Forms.DockStyle.Top
        Me.btRefresh.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btRefresh.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btRefresh.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btRefresh.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btRefresh.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btRefresh.Image = CType(resources.GetObject("btRefresh.Image"), System.Drawing.Image)
        Me.btRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btRefresh.Location = New System.Drawing.Point(514, 203)
        Me.btRefresh.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.btRefresh.Name = "btRefresh"
        Me.btRefresh.Size = New System.Drawing.Size(162, 26)
        Me.btRefresh.TabIndex = 131
        Me.btRefresh.Text = "Reload accounts"
        Me.tTip.SetToolTip(Me.btRefresh, "Reload account settings from server")
        Me.btRefresh.UseVisualStyleBackColor = False
        '
        'btExAdd
        '
        Me.btExAdd.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btExAdd.Dock = System.Windows.Forms.DockStyle.Top
        Me.btExAdd.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btExAdd.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btExAdd.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btExAdd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btExAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btExAdd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btExAdd.Image = CType(resources.GetObject("btExAdd.Image"), System.Drawing.Image)
        Me.btExAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btExAdd.Location = New System.Drawing.Point(514, 43)
        Me.btExAdd.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.btExAdd.Name = "btExAdd"
        Me.btExAdd.Size = New System.Drawing.Size(162, 26)
        Me.btExAdd.TabIndex = 120
        Me.btExAdd.Text = "Add to Express"
        Me.tTip.SetToolTip(Me.btExAdd, "Add  the selected account to Express")
        Me.btExAdd.UseVisualStyleBackColor = False
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label57.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label57.Location = New System.Drawing.Point(3, 43)
        Me.Label57.Margin = New System.Windows.Forms.Padding(3)
        Me.Label57.Name = "Label57"
        Me.Label57.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label57.Size = New System.Drawing.Size(164, 26)
        Me.Label57.TabIndex = 118
        Me.Label57.Text = "Available credentials"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label57, "Credentials available to be used")
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label55.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label55.Location = New System.Drawing.Point(3, 275)
        Me.Label55.Margin = New System.Windows.Forms.Padding(3)
        Me.Label55.Name = "Label55"
        Me.Label55.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label55.Size = New System.Drawing.Size(164, 26)
        Me.Label55.TabIndex = 116
        Me.Label55.Text = "Notify new downloads"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label55, "Show notification item when new records are available")
        '
        'OptionCheckbox2
        '
        Me.OptionCheckbox2.Appearance = System.Windows.Forms.Appearance.Button
        Me.OptionCheckbox2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.OptionCheckbox2.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OptionCheckbox2.Dock = System.Windows.Forms.DockStyle.Left
        Me.OptionCheckbox2.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.OptionCheckbox2.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.OptionCheckbox2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.OptionCheckbox2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.OptionCheckbox2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OptionCheckbox2.Image = CType(resources.GetObject("OptionCheckbox2.Image"), System.Drawing.Image)
        Me.OptionCheckbox2.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.OptionCheckbox2.Location = New System.Drawing.Point(173, 307)
        Me.OptionCheckbox2.Name = "OptionCheckbox2"
        Me.OptionCheckbox2.Size = New System.Drawing.Size(100, 26)
        Me.OptionCheckbox2.TabIndex = 115
        Me.OptionCheckbox2.Text = "No"
        Me.OptionCheckbox2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tTip.SetToolTip(Me.OptionCheckbox2, "Upload despatch details when marking shipped")
        Me.OptionCheckbox2.UseVisualStyleBackColor = False
        Me.OptionCheckbox2.UseYesNo = True
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label54.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label54.Location = New System.Drawing.Point(3, 307)
        Me.Label54.Margin = New System.Windows.Forms.Padding(3)
        Me.Label54.Name = "Label54"
        Me.Label54.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label54.Size = New System.Drawing.Size(164, 26)
        Me.Label54.TabIndex = 114
        Me.Label54.Text = "Despatch on mark shipped"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label54, "Upload despatch details when marking shipped")
        '
        'Express_Key
        '
        Me.Express_Key.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbExpress.SetColumnSpan(Me.Express_Key, 2)
        Me.Express_Key.Dock = System.Windows.Forms.DockStyle.Top
        Me.Express_Key.Enabled = False
        Me.Express_Key.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Express_Key.Location = New System.Drawing.Point(174, 70)
        Me.Express_Key.Margin = New System.Windows.Forms.Padding(4, 8, 4, 5)
        Me.Express_Key.Name = "Express_Key"
        Me.Express_Key.PasswordChar = Global.Microsoft.VisualBasic.ChrW(8226)
        Me.Express_Key.Size = New System.Drawing.Size(332, 16)
        Me.Express_Key.TabIndex = 111
        Me.tTip.SetToolTip(Me.Express_Key, "Express subscription key")
        '
        'Express_Serial
        '
        Me.Express_Serial.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbExpress.SetColumnSpan(Me.Express_Serial, 2)
        Me.Express_Serial.Dock = System.Windows.Forms.DockStyle.Top
        Me.Express_Serial.Enabled = False
        Me.Express_Serial.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Express_Serial.Location = New System.Drawing.Point(174, 38)
        Me.Express_Serial.Margin = New System.Windows.Forms.Padding(4, 8, 4, 5)
        Me.Express_Serial.Name = "Express_Serial"
        Me.Express_Serial.Size = New System.Drawing.Size(332, 16)
        Me.Express_Serial.TabIndex = 109
        Me.tTip.SetToolTip(Me.Express_Serial, "Standard VAT rate in sender's country")
        '
        'BtnExSubscribe
        '
        Me.BtnExSubscribe.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnExSubscribe.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtnExSubscribe.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnExSubscribe.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnExSubscribe.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnExSubscribe.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnExSubscribe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnExSubscribe.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnExSubscribe.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnExSubscribe.Location = New System.Drawing.Point(514, 33)
        Me.BtnExSubscribe.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.BtnExSubscribe.Name = "BtnExSubscribe"
        Me.BtnExSubscribe.Size = New System.Drawing.Size(162, 26)
        Me.BtnExSubscribe.TabIndex = 132
        Me.BtnExSubscribe.Text = "Change subscription"
        Me.tTip.SetToolTip(Me.BtnExSubscribe, "Create a subscription to  Express Collect")
        Me.BtnExSubscribe.UseVisualStyleBackColor = False
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label53.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label53.Location = New System.Drawing.Point(3, 65)
        Me.Label53.Margin = New System.Windows.Forms.Padding(3)
        Me.Label53.Name = "Label53"
        Me.Label53.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label53.Size = New System.Drawing.Size(164, 26)
        Me.Label53.TabIndex = 112
        Me.Label53.Text = "Key"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label53, "Express subscription key")
        Me.Label53.UseMnemonic = False
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label52.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label52.Location = New System.Drawing.Point(3, 33)
        Me.Label52.Margin = New System.Windows.Forms.Padding(3)
        Me.Label52.Name = "Label52"
        Me.Label52.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label52.Size = New System.Drawing.Size(164, 26)
        Me.Label52.TabIndex = 110
        Me.Label52.Text = "Serial number"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label52, "Express serial number")
        Me.Label52.UseMnemonic = False
        '
        'Sync_NetRoot
        '
        Me.Sync_NetRoot.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.OptSync.SetColumnSpan(Me.Sync_NetRoot, 2)
        Me.Sync_NetRoot.Dock = System.Windows.Forms.DockStyle.Top
        Me.Sync_NetRoot.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Sync_NetRoot.Location = New System.Drawing.Point(174, 102)
        Me.Sync_NetRoot.Margin = New System.Windows.Forms.Padding(4, 8, 4, 5)
        Me.Sync_NetRoot.Name = "Sync_NetRoot"
        Me.Sync_NetRoot.Size = New System.Drawing.Size(332, 16)
        Me.Sync_NetRoot.TabIndex = 119
        Me.tTip.SetToolTip(Me.Sync_NetRoot, "Folder used to sync records between PCs")
        '
        'btEdit
        '
        Me.btEdit.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btEdit.Dock = System.Windows.Forms.DockStyle.Top
        Me.btEdit.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btEdit.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btEdit.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btEdit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btEdit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btEdit.Location = New System.Drawing.Point(514, 65)
        Me.btEdit.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.btEdit.Name = "btEdit"
        Me.btEdit.Size = New System.Drawing.Size(162, 26)
        Me.btEdit.TabIndex = 136
        Me.btEdit.Text = "Edit PC names"
        Me.tTip.SetToolTip(Me.btEdit, "Edit the PC names of synced PCs")
        Me.btEdit.UseVisualStyleBackColor = False
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label63.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label63.Location = New System.Drawing.Point(3, 65)
        Me.Label63.Margin = New System.Windows.Forms.Padding(3)
        Me.Label63.Name = "Label63"
        Me.Label63.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label63.Size = New System.Drawing.Size(164, 26)
        Me.Label63.TabIndex = 135
        Me.Label63.Text = "PC Name"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label63, "Standard VAT rate in sender's country")
        Me.Label63.UseMnemonic = False
        '
        'Sync_Name
        '
        Me.Sync_Name.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Sync_Name.Dock = System.Windows.Forms.DockStyle.Top
        Me.Sync_Name.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Sync_Name.Location = New System.Drawing.Point(174, 70)
        Me.Sync_Name.Margin = New System.Windows.Forms.Padding(4, 8, 4, 5)
        Me.Sync_Name.Name = "Sync_Name"
        Me.Sync_Name.Size = New System.Drawing.Size(162, 16)
        Me.Sync_Name.TabIndex = 134
        Me.tTip.SetToolTip(Me.Sync_Name, "Standard VAT rate in sender's country")
        '
        'btBrowse
        '
        Me.btBrowse.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btBrowse.Dock = System.Windows.Forms.DockStyle.Top
        Me.btBrowse.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btBrowse.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btBrowse.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btBrowse.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btBrowse.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btBrowse.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btBrowse.Location = New System.Drawing.Point(514, 97)
        Me.btBrowse.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.btBrowse.Name = "btBrowse"
        Me.btBrowse.Size = New System.Drawing.Size(162, 26)
        Me.btBrowse.TabIndex = 133
        Me.btBrowse.Text = "Browse"
        Me.tTip.SetToolTip(Me.btBrowse, "Browse for sync folder")
        Me.btBrowse.UseVisualStyleBackColor = False
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label62.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label62.Location = New System.Drawing.Point(3, 97)
        Me.Label62.Margin = New System.Windows.Forms.Padding(3)
        Me.Label62.Name = "Label62"
        Me.Label62.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label62.Size = New System.Drawing.Size(164, 26)
        Me.Label62.TabIndex = 120
        Me.Label62.Text = "Sync folder"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label62, "Folder used to sync records between PCs")
        Me.Label62.UseMnemonic = False
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label61.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label61.Location = New System.Drawing.Point(3, 33)
        Me.Label61.Margin = New System.Windows.Forms.Padding(3)
        Me.Label61.Name = "Label61"
        Me.Label61.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label61.Size = New System.Drawing.Size(164, 26)
        Me.Label61.TabIndex = 118
        Me.Label61.Text = "Enable folder syncing"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label61, "Enable syncing records to other PCs")
        '
        'Sync_Enabled
        '
        Me.Sync_Enabled.Appearance = System.Windows.Forms.Appearance.Button
        Me.Sync_Enabled.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Sync_Enabled.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Sync_Enabled.Dock = System.Windows.Forms.DockStyle.Left
        Me.Sync_Enabled.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Sync_Enabled.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Sync_Enabled.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Sync_Enabled.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Sync_Enabled.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Sync_Enabled.Image = My.Resources.Resources.slider
        Me.Sync_Enabled.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Sync_Enabled.Location = New System.Drawing.Point(173, 33)
        Me.Sync_Enabled.Name = "Sync_Enabled"
        Me.Sync_Enabled.Size = New System.Drawing.Size(100, 26)
        Me.Sync_Enabled.TabIndex = 117
        Me.Sync_Enabled.Text = "No"
        Me.Sync_Enabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tTip.SetToolTip(Me.Sync_Enabled, "Enable syncing records to other PCs")
        Me.Sync_Enabled.UseVisualStyleBackColor = False
        Me.Sync_Enabled.UseYesNo = True
        '
        'List_Font
        '
        Me.List_Font.Dock = System.Windows.Forms.DockStyle.Left
        Me.List_Font.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.List_Font.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.List_Font.FormattingEnabled = True
        Me.List_Font.Items.AddRange(New Object() {"10pt Arial", "12pt Arial", "10pt Tahoma", "12pt Tahoma"})
        Me.List_Font.Location = New System.Drawing.Point(174, 98)
        Me.List_Font.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.List_Font.Name = "List_Font"
        Me.List_Font.Size = New System.Drawing.Size(100, 24)
        Me.List_Font.TabIndex = 147
        Me.List_Font.Tag = "10pt Arial"
        Me.List_Font.Text = "10pt Arial"
        Me.tTip.SetToolTip(Me.List_Font, "Soze and font to use for printed lists")
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label72.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label72.Location = New System.Drawing.Point(3, 97)
        Me.Label72.Margin = New System.Windows.Forms.Padding(3)
        Me.Label72.Name = "Label72"
        Me.Label72.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label72.Size = New System.Drawing.Size(165, 26)
        Me.Label72.TabIndex = 146
        Me.Label72.Text = "Font"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label72, "Soze and font to use for printed lists")
        Me.Label72.UseMnemonic = False
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label66.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label66.Location = New System.Drawing.Point(345, 97)
        Me.Label66.Margin = New System.Windows.Forms.Padding(3)
        Me.Label66.Name = "Label66"
        Me.Label66.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label66.Size = New System.Drawing.Size(165, 26)
        Me.Label66.TabIndex = 143
        Me.Label66.Text = "Print in groups of"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label66, "Print picking and packing lists with a page break between groups")
        Me.Label66.UseMnemonic = False
        '
        'Print__Extras_GroupQty
        '
        Me.Print__Extras_GroupQty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Print__Extras_GroupQty.Dock = System.Windows.Forms.DockStyle.Left
        Me.Print__Extras_GroupQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Print__Extras_GroupQty.Location = New System.Drawing.Point(517, 102)
        Me.Print__Extras_GroupQty.Margin = New System.Windows.Forms.Padding(4, 8, 4, 5)
        Me.Print__Extras_GroupQty.Name = "Print__Extras_GroupQty"
        Me.Print__Extras_GroupQty.Size = New System.Drawing.Size(98, 19)
        Me.Print__Extras_GroupQty.TabIndex = 142
        Me.Print__Extras_GroupQty.Tag = "0"
        Me.tTip.SetToolTip(Me.Print__Extras_GroupQty, "Print picking and packing lists with a page break between groups")
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label68.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label68.Location = New System.Drawing.Point(3, 65)
        Me.Label68.Margin = New System.Windows.Forms.Padding(3)
        Me.Label68.Name = "Label68"
        Me.Label68.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label68.Size = New System.Drawing.Size(165, 26)
        Me.Label68.TabIndex = 141
        Me.Label68.Text = "Top margin (mm)"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label68, "Top margin for all printed lists")
        Me.Label68.UseMnemonic = False
        '
        'List_MarginTop
        '
        Me.List_MarginTop.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.List_MarginTop.Dock = System.Windows.Forms.DockStyle.Left
        Me.List_MarginTop.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.List_MarginTop.Location = New System.Drawing.Point(175, 70)
        Me.List_MarginTop.Margin = New System.Windows.Forms.Padding(4, 8, 4, 5)
        Me.List_MarginTop.Name = "List_MarginTop"
        Me.List_MarginTop.Size = New System.Drawing.Size(98, 16)
        Me.List_MarginTop.TabIndex = 140
        Me.List_MarginTop.Text = "10"
        Me.tTip.SetToolTip(Me.List_MarginTop, "Top margin for all printed lists")
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label69.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label69.Location = New System.Drawing.Point(345, 65)
        Me.Label69.Margin = New System.Windows.Forms.Padding(3)
        Me.Label69.Name = "Label69"
        Me.Label69.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label69.Size = New System.Drawing.Size(165, 26)
        Me.Label69.TabIndex = 139
        Me.Label69.Text = "Bottom margin (mm)"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label69, "Bottom margin for all printed lists")
        Me.Label69.UseMnemonic = False
        '
        'List_MarginBottom
        '
        Me.List_MarginBottom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.List_MarginBottom.Dock = System.Windows.Forms.DockStyle.Left
        Me.List_MarginBottom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.List_MarginBottom.Location = New System.Drawing.Point(517, 70)
        Me.List_MarginBottom.Margin = New System.Windows.Forms.Padding(4, 8, 4, 5)
        Me.List_MarginBottom.Name = "List_MarginBottom"
        Me.List_MarginBottom.Size = New System.Drawing.Size(98, 16)
        Me.List_MarginBottom.TabIndex = 138
        Me.List_MarginBottom.Text = "10"
        Me.tTip.SetToolTip(Me.List_MarginBottom, "Bottom margin for all printed lists")
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label65.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label65.Location = New System.Drawing.Point(345, 33)
        Me.Label65.Margin = New System.Windows.Forms.Padding(3)
        Me.Label65.Name = "Label65"
        Me.Label65.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label65.Size = New System.Drawing.Size(165, 26)
        Me.Label65.TabIndex = 137
        Me.Label65.Text = "Right margin (mm)"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label65, "Right margin for all printed lists")
        Me.Label65.UseMnemonic = False
        '
        'List_MarginRight
        '
        Me.List_MarginRight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.List_MarginRight.Dock = System.Windows.Forms.DockStyle.Left
        Me.List_MarginRight.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.List_MarginRight.Location = New System.Drawing.Point(517, 38)
        Me.List_MarginRight.Margin = New System.Windows.Forms.Padding(4, 8, 4, 5)
        Me.List_MarginRight.Name = "List_MarginRight"
        Me.List_MarginRight.Size = New System.Drawing.Size(98, 16)
        Me.List_MarginRight.TabIndex = 136
        Me.List_MarginRight.Text = "10"
        Me.tTip.SetToolTip(Me.List_MarginRight, "Right margin for all printed lists")
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label64.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label64.Location = New System.Drawing.Point(3, 33)
        Me.Label64.Margin = New System.Windows.Forms.Padding(3)
        Me.Label64.Name = "Label64"
        Me.Label64.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label64.Size = New System.Drawing.Size(165, 26)
        Me.Label64.TabIndex = 135
        Me.Label64.Text = "Left margin (mm)"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label64, "Left margin for all printed lists")
        Me.Label64.UseMnemonic = False
        '
        'List_MarginLeft
        '
        Me.List_MarginLeft.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.List_MarginLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.List_MarginLeft.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.List_MarginLeft.Location = New System.Drawing.Point(175, 38)
        Me.List_MarginLeft.Margin = New System.Windows.Forms.Padding(4, 8, 4, 5)
        Me.List_MarginLeft.Name = "List_MarginLeft"
        Me.List_MarginLeft.Size = New System.Drawing.Size(98, 16)
        Me.List_MarginLeft.TabIndex = 134
        Me.List_MarginLeft.Text = "10"
        Me.tTip.SetToolTip(Me.List_MarginLeft, "Left margin for all printed lists")
        '
        'PackingList_Delivery
        '
        Me.PackingList_Delivery.Appearance = System.Windows.Forms.Appearance.Button
        Me.PackingList_Delivery.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_Delivery.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PackingList_Delivery.Dock = System.Windows.Forms.DockStyle.Left
        Me.PackingList_Delivery.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.PackingList_Delivery.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_Delivery.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_Delivery.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.PackingList_Delivery.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PackingList_Delivery.Image = CType(resources.GetObject("PackingList_Delivery.Image"), System.Drawing.Image)
        Me.PackingList_Delivery.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.PackingList_Delivery.Location = New System.Drawing.Point(174, 201)
        Me.PackingList_Delivery.Name = "PackingList_Delivery"
        Me.PackingList_Delivery.Size = New System.Drawing.Size(100, 26)
        Me.PackingList_Delivery.TabIndex = 148
        Me.PackingList_Delivery.Text = "No"
        Me.PackingList_Delivery.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tTip.SetToolTip(Me.PackingList_Delivery, "Show delivery address on packing list")
        Me.PackingList_Delivery.UseVisualStyleBackColor = False
        Me.PackingList_Delivery.UseYesNo = True
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label71.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label71.Location = New System.Drawing.Point(3, 201)
        Me.Label71.Margin = New System.Windows.Forms.Padding(3)
        Me.Label71.Name = "Label71"
        Me.Label71.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label71.Size = New System.Drawing.Size(165, 26)
        Me.Label71.TabIndex = 149
        Me.Label71.Text = "Delivery address"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label71, "Show delivery address on packing list")
        Me.Label71.UseMnemonic = False
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label75.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label75.Location = New System.Drawing.Point(345, 201)
        Me.Label75.Margin = New System.Windows.Forms.Padding(3)
        Me.Label75.Name = "Label75"
        Me.Label75.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label75.Size = New System.Drawing.Size(165, 26)
        Me.Label75.TabIndex = 151
        Me.Label75.Text = "Billing address"
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label75, "Show billing address on packing list")
        Me.Label75.UseMnemonic = False
        '
        'PackingList_Address
        '
        Me.PackingList_Address.Appearance = System.Windows.Forms.Appearance.Button
        Me.PackingList_Address.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_Address.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PackingList_Address.Dock = System.Windows.Forms.DockStyle.Left
        Me.PackingList_Address.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.PackingList_Address.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_Address.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_Address.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.PackingList_Address.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PackingList_Address.Image = CType(resources.GetObject("PackingList_Address.Image"), System.Drawing.Image)
        Me.PackingList_Address.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.PackingList_Address.Location = New System.Drawing.Point(516, 201)
        Me.PackingList_Address.Name = "PackingList_Address"
        Me.PackingList_Address.Size = New System.Drawing.Size(100, 26)
        Me.PackingList_Address.TabIndex = 150
        Me.PackingList_Address.Text = "No"
        Me.PackingList_Address.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tTip.SetToolTip(Me.PackingList_Address, "Show billing address on packing list")
        Me.PackingList_Address.UseVisualStyleBackColor = False
        Me.PackingList_Address.UseYesNo = True
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label76.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label76.Location = New System.Drawing.Point(3, 233)
        Me.Label76.Margin = New System.Windows.Forms.Padding(3)
        Me.Label76.Name = "Label76"
        Me.Label76.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label76.Size = New System.Drawing.Size(165, 26)
        Me.Label76.TabIndex = 155
        Me.Label76.Text = "Sales information"
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label76, "Show sales details on packing list")
        Me.Label76.UseMnemonic = False
        '
        'PackingList_Details
        '
        Me.PackingList_Details.Appearance = System.Windows.Forms.Appearance.Button
        Me.PackingList_Details.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_Details.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PackingList_Details.Dock = System.Windows.Forms.DockStyle.Left
        Me.PackingList_Details.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.PackingList_Details.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_Details.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_Details.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.PackingList_Details.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PackingList_Details.Image = CType(resources.GetObject("PackingList_Details.Image"), System.Drawing.Image)
        Me.PackingList_Details.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.PackingList_Details.Location = New System.Drawing.Point(174, 233)
        Me.PackingList_Details.Name = "PackingList_Details"
        Me.PackingList_Details.Size = New System.Drawing.Size(100, 26)
        Me.PackingList_Details.TabIndex = 154
        Me.PackingList_Details.Text = "No"
        Me.PackingList_Details.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tTip.SetToolTip(Me.PackingList_Details, "Show sales details on packing list")
        Me.PackingList_Details.UseVisualStyleBackColor = False
        Me.PackingList_Details.UseYesNo = True
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label77.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label77.Location = New System.Drawing.Point(345, 233)
        Me.Label77.Margin = New System.Windows.Forms.Padding(3)
        Me.Label77.Name = "Label77"
        Me.Label77.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label77.Size = New System.Drawing.Size(165, 26)
        Me.Label77.TabIndex = 153
        Me.Label77.Text = "Carrier information"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label77, "Show carrier details on packing list")
        Me.Label77.UseMnemonic = False
        '
        'PackingList_Carrier
        '
        Me.PackingList_Carrier.Appearance = System.Windows.Forms.Appearance.Button
        Me.PackingList_Carrier.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_Carrier.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PackingList_Carrier.Dock = System.Windows.Forms.DockStyle.Left
        Me.PackingList_Carrier.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.PackingList_Carrier.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_Carrier.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_Carrier.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.PackingList_Carrier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PackingList_Carrier.Image = CType(resources.GetObject("PackingList_Carrier.Image"), System.Drawing.Image)
        Me.PackingList_Carrier.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.PackingList_Carrier.Location = New System.Drawing.Point(516, 233)
        Me.PackingList_Carrier.Name = "PackingList_Carrier"
        Me.PackingList_Carrier.Size = New System.Drawing.Size(100, 26)
        Me.PackingList_Carrier.TabIndex = 152
        Me.PackingList_Carrier.Text = "No"
        Me.PackingList_Carrier.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tTip.SetToolTip(Me.PackingList_Carrier, "Show carrier details on packing list")
        Me.PackingList_Carrier.UseVisualStyleBackColor = False
        Me.PackingList_Carrier.UseYesNo = True
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label78.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label78.Location = New System.Drawing.Point(3, 265)
        Me.Label78.Margin = New System.Windows.Forms.Padding(3)
        Me.Label78.Name = "Label78"
        Me.Label78.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label78.Size = New System.Drawing.Size(165, 26)
        Me.Label78.TabIndex = 159
        Me.Label78.Text = "Sales value"
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label78, "Show sales value on printed packing list")
        Me.Label78.UseMnemonic = False
        '
        'PackingList_Metrics
        '
        Me.PackingList_Metrics.Appearance = System.Windows.Forms.Appearance.Button
        Me.PackingList_Metrics.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_Metrics.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PackingList_Metrics.Dock = System.Windows.Forms.DockStyle.Left
        Me.PackingList_Metrics.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.PackingList_Metrics.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_Metrics.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_Metrics.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.PackingList_Metrics.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PackingList_Metrics.Image = CType(resources.GetObject("PackingList_Metrics.Image"), System.Drawing.Image)
        Me.PackingList_Metrics.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.PackingList_Metrics.Location = New System.Drawing.Point(516, 265)
        Me.PackingList_Metrics.Name = "PackingList_Metrics"
        Me.PackingList_Metrics.Size = New System.Drawing.Size(100, 26)
        Me.PackingList_Metrics.TabIndex = 158
        Me.PackingList_Metrics.Text = "No"
        Me.PackingList_Metrics.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tTip.SetToolTip(Me.PackingList_Metrics, "Show size and weight information on packing list")
        Me.PackingList_Metrics.UseVisualStyleBackColor = False
        Me.PackingList_Metrics.UseYesNo = True
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label79.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label79.Location = New System.Drawing.Point(345, 265)
        Me.Label79.Margin = New System.Windows.Forms.Padding(3)
        Me.Label79.Name = "Label79"
        Me.Label79.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label79.Size = New System.Drawing.Size(165, 26)
        Me.Label79.TabIndex = 157
        Me.Label79.Text = "Size and weight"
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label79, "Show size and weight information on packing list")
        Me.Label79.UseMnemonic = False
        '
        'PackingList_SalesValue
        '
        Me.PackingList_SalesValue.Appearance = System.Windows.Forms.Appearance.Button
        Me.PackingList_SalesValue.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_SalesValue.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PackingList_SalesValue.Dock = System.Windows.Forms.DockStyle.Left
        Me.PackingList_SalesValue.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.PackingList_SalesValue.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_SalesValue.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_SalesValue.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.PackingList_SalesValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PackingList_SalesValue.Image = CType(resources.GetObject("PackingList_SalesValue.Image"), System.Drawing.Image)
        Me.PackingList_SalesValue.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.PackingList_SalesValue.Location = New System.Drawing.Point(174, 265)
        Me.PackingList_SalesValue.Name = "PackingList_SalesValue"
        Me.PackingList_SalesValue.Size = New System.Drawing.Size(100, 26)
        Me.PackingList_SalesValue.TabIndex = 156
        Me.PackingList_SalesValue.Text = "No"
        Me.PackingList_SalesValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tTip.SetToolTip(Me.PackingList_SalesValue, "Show sales value on printed packing list")
        Me.PackingList_SalesValue.UseVisualStyleBackColor = False
        Me.PackingList_SalesValue.UseYesNo = True
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label83.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label83.Location = New System.Drawing.Point(3, 297)
        Me.Label83.Margin = New System.Windows.Forms.Padding(3)
        Me.Label83.Name = "Label83"
        Me.Label83.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label83.Size = New System.Drawing.Size(165, 26)
        Me.Label83.TabIndex = 163
        Me.Label83.Text = "Invoice totals"
        Me.Label83.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label83, "Show invoice totals on printed packing list")
        Me.Label83.UseMnemonic = False
        '
        'PackingList_ItemCount
        '
        Me.PackingList_ItemCount.Appearance = System.Windows.Forms.Appearance.Button
        Me.PackingList_ItemCount.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_ItemCount.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PackingList_ItemCount.Dock = System.Windows.Forms.DockStyle.Left
        Me.PackingList_ItemCount.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.PackingList_ItemCount.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_ItemCount.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_ItemCount.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.PackingList_ItemCount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PackingList_ItemCount.Image = CType(resources.GetObject("PackingList_ItemCount.Image"), System.Drawing.Image)
        Me.PackingList_ItemCount.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.PackingList_ItemCount.Location = New System.Drawing.Point(516, 297)
        Me.PackingList_ItemCount.Name = "PackingList_ItemCount"
        Me.PackingList_ItemCount.Size = New System.Drawing.Size(100, 26)
        Me.PackingList_ItemCount.TabIndex = 162
        Me.PackingList_ItemCount.Text = "No"
        Me.PackingList_ItemCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tTip.SetToolTip(Me.PackingList_ItemCount, "Show item counts on packing list")
        Me.PackingList_ItemCount.UseVisualStyleBackColor = False
        Me.PackingList_ItemCount.UseYesNo = True
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label84.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label84.Location = New System.Drawing.Point(345, 297)
        Me.Label84.Margin = New System.Windows.Forms.Padding(3)
        Me.Label84.Name = "Label84"
        Me.Label84.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label84.Size = New System.Drawing.Size(165, 26)
        Me.Label84.TabIndex = 161
        Me.Label84.Text = "Item counts"
        Me.Label84.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label84, "Show item counts on packing list")
        Me.Label84.UseMnemonic = False
        '
        'PackingList_Totals
        '
        Me.PackingList_Totals.Appearance = System.Windows.Forms.Appearance.Button
        Me.PackingList_Totals.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_Totals.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PackingList_Totals.Dock = System.Windows.Forms.DockStyle.Left
        Me.PackingList_Totals.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.PackingList_Totals.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_Totals.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_Totals.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.PackingList_Totals.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PackingList_Totals.Image = CType(resources.GetObject("PackingList_Totals.Image"), System.Drawing.Image)
        Me.PackingList_Totals.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.PackingList_Totals.Location = New System.Drawing.Point(174, 297)
        Me.PackingList_Totals.Name = "PackingList_Totals"
        Me.PackingList_Totals.Size = New System.Drawing.Size(100, 26)
        Me.PackingList_Totals.TabIndex = 160
        Me.PackingList_Totals.Text = "No"
        Me.PackingList_Totals.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tTip.SetToolTip(Me.PackingList_Totals, "Show invoice totals on printed packing list")
        Me.PackingList_Totals.UseVisualStyleBackColor = False
        Me.PackingList_Totals.UseYesNo = True
        '
        'PackingList_Images
        '
        Me.PackingList_Images.Dock = System.Windows.Forms.DockStyle.Left
        Me.PackingList_Images.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PackingList_Images.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PackingList_Images.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PackingList_Images.FormattingEnabled = True
        Me.PackingList_Images.Items.AddRange(New Object() {"None", "10mm", "15mm", "20mm", "25mm", "30mm", "35mm", "40mm", "45mm", "50mm"})
        Me.PackingList_Images.Location = New System.Drawing.Point(174, 170)
        Me.PackingList_Images.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.PackingList_Images.Name = "PackingList_Images"
        Me.PackingList_Images.Size = New System.Drawing.Size(99, 24)
        Me.PackingList_Images.TabIndex = 164
        Me.tTip.SetToolTip(Me.PackingList_Images, "Size to print images")
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label85.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label85.Location = New System.Drawing.Point(3, 169)
        Me.Label85.Margin = New System.Windows.Forms.Padding(3)
        Me.Label85.Name = "Label85"
        Me.Label85.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label85.Size = New System.Drawing.Size(165, 26)
        Me.Label85.TabIndex = 165
        Me.Label85.Text = "Product images"
        Me.Label85.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label85, "Show product images on packing list")
        Me.Label85.UseMnemonic = False
        '
        'PickingList_Images
        '
        Me.PickingList_Images.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PickingList_Images.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PickingList_Images.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PickingList_Images.FormattingEnabled = True
        Me.PickingList_Images.Items.AddRange(New Object() {"None", "10mm", "15mm", "20mm", "25mm", "30mm", "35mm", "40mm", "45mm", "50mm"})
        Me.PickingList_Images.Location = New System.Drawing.Point(174, 370)
        Me.PickingList_Images.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.PickingList_Images.Name = "PickingList_Images"
        Me.PickingList_Images.Size = New System.Drawing.Size(99, 24)
        Me.PickingList_Images.TabIndex = 167
        Me.tTip.SetToolTip(Me.PickingList_Images, "Show product images on picking list")
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label87.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label87.Location = New System.Drawing.Point(3, 369)
        Me.Label87.Margin = New System.Windows.Forms.Padding(3)
        Me.Label87.Name = "Label87"
        Me.Label87.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label87.Size = New System.Drawing.Size(165, 26)
        Me.Label87.TabIndex = 168
        Me.Label87.Text = "Product images"
        Me.Label87.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    End Sub
End Class
