Partial Class SettingsDlg
  Inherits HelpForm

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponentPart2()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsDlg))
    Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.Label15.AutoSize = True
    Me.Label15.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label15.Location = New System.Drawing.Point(3, 217)
    Me.Label15.Margin = New System.Windows.Forms.Padding(3)
    Me.Label15.Name = "Label15"
    Me.Label15.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label15.Size = New System.Drawing.Size(175, 30)
    Me.Label15.TabIndex = 48
    Me.Label15.Text = "Combine items by"
    Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.Label15.UseMnemonic = False
    '
    'Label17
    '
    Me.Label17.AutoSize = True
    Me.Label17.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label17.Location = New System.Drawing.Point(3, 33)
    Me.Label17.Margin = New System.Windows.Forms.Padding(3)
    Me.Label17.Name = "Label17"
    Me.Label17.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label17.Size = New System.Drawing.Size(175, 30)
    Me.Label17.TabIndex = 42
    Me.Label17.Text = "Keep status  colour for"
    Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'Records_SortInvert
    '
    Me.Records_SortInvert.Appearance = System.Windows.Forms.Appearance.Button
    Me.Records_SortInvert.BackColor = System.Drawing.Color.WhiteSmoke
    Me.Records_SortInvert.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.Records_SortInvert.Dock = System.Windows.Forms.DockStyle.Left
    Me.Records_SortInvert.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
    Me.Records_SortInvert.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
    Me.Records_SortInvert.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
    Me.Records_SortInvert.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
    Me.Records_SortInvert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Records_SortInvert.Image = CType(resources.GetObject("Records_SortInvert.Image"), System.Drawing.Image)
    Me.Records_SortInvert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Records_SortInvert.Location = New System.Drawing.Point(546, 104)
    Me.Records_SortInvert.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
    Me.Records_SortInvert.Name = "Records_SortInvert"
    Me.Records_SortInvert.Size = New System.Drawing.Size(102, 32)
    Me.Records_SortInvert.TabIndex = 83
    Me.Records_SortInvert.Text = "No"
    Me.Records_SortInvert.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.Records_SortInvert.UseVisualStyleBackColor = False
    Me.Records_SortInvert.UseYesNo = True
    '
    'Label19
    '
    Me.Label19.AutoSize = True
    Me.Label19.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label19.Location = New System.Drawing.Point(3, 105)
    Me.Label19.Margin = New System.Windows.Forms.Padding(3)
    Me.Label19.Name = "Label19"
    Me.Label19.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label19.Size = New System.Drawing.Size(175, 30)
    Me.Label19.TabIndex = 56
    Me.Label19.Text = "Sort collected records by"
    Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'Custom_KeepFor
    '
    Me.Custom_KeepFor.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Custom_KeepFor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.Custom_KeepFor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Custom_KeepFor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Custom_KeepFor.FormattingEnabled = True
    Me.Custom_KeepFor.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6"})
    Me.Custom_KeepFor.Location = New System.Drawing.Point(185, 70)
    Me.Custom_KeepFor.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
    Me.Custom_KeepFor.Name = "Custom_KeepFor"
    Me.Custom_KeepFor.Size = New System.Drawing.Size(174, 25)
    Me.Custom_KeepFor.TabIndex = 91
    Me.Custom_KeepFor.Tag = "3"
    '
    'Records_SortName1
    '
    Me.Records_SortName1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Records_SortName1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.Records_SortName1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Records_SortName1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Records_SortName1.FormattingEnabled = True
    Me.Records_SortName1.Location = New System.Drawing.Point(185, 106)
    Me.Records_SortName1.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
    Me.Records_SortName1.Name = "Records_SortName1"
    Me.Records_SortName1.Size = New System.Drawing.Size(174, 25)
    Me.Records_SortName1.TabIndex = 92
    '
    'Label22
    '
    Me.Label22.AutoSize = True
    Me.Label22.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label22.Location = New System.Drawing.Point(3, 141)
    Me.Label22.Margin = New System.Windows.Forms.Padding(3)
    Me.Label22.Name = "Label22"
    Me.Label22.Size = New System.Drawing.Size(175, 30)
    Me.Label22.TabIndex = 93
    Me.Label22.Text = "Then by"
    Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'Records_SortName2
    '
    Me.Records_SortName2.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Records_SortName2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.Records_SortName2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Records_SortName2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Records_SortName2.FormattingEnabled = True
    Me.Records_SortName2.Location = New System.Drawing.Point(185, 142)
    Me.Records_SortName2.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
    Me.Records_SortName2.Name = "Records_SortName2"
    Me.Records_SortName2.Size = New System.Drawing.Size(174, 25)
    Me.Records_SortName2.TabIndex = 94
    '
    'Collect_Combine_I
    '
    Me.Collect_Combine_I.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Collect_Combine_I.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.Collect_Combine_I.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Collect_Combine_I.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Collect_Combine_I.FormattingEnabled = True
    Me.Collect_Combine_I.Items.AddRange(New Object() {"None", "Code", "Location", "SKU", "Title", "Script"})
    Me.Collect_Combine_I.Location = New System.Drawing.Point(185, 218)
    Me.Collect_Combine_I.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
    Me.Collect_Combine_I.Name = "Collect_Combine_I"
    Me.Collect_Combine_I.Size = New System.Drawing.Size(174, 25)
    Me.Collect_Combine_I.TabIndex = 98
    Me.Collect_Combine_I.Tag = "4"
    '
    'Trail_KeepFor
    '
    Me.Trail_KeepFor.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Trail_KeepFor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.Trail_KeepFor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Trail_KeepFor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Trail_KeepFor.FormattingEnabled = True
    Me.Trail_KeepFor.Items.AddRange(New Object() {"3", "6", "9", "12", "18", "24", "36", "48", "60"})
    Me.Trail_KeepFor.Location = New System.Drawing.Point(185, 34)
    Me.Trail_KeepFor.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
    Me.Trail_KeepFor.Name = "Trail_KeepFor"
    Me.Trail_KeepFor.Size = New System.Drawing.Size(174, 25)
    Me.Trail_KeepFor.TabIndex = 121
    Me.Trail_KeepFor.Tag = "12"
    '
    'Shipping_Holidays
    '
    Me.Shipping_Holidays.AcceptsReturn = True
    Me.Shipping_Holidays.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.Shipping_Holidays.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Shipping_Holidays.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Shipping_Holidays.Location = New System.Drawing.Point(184, 294)
    Me.Shipping_Holidays.Margin = New System.Windows.Forms.Padding(4)
    Me.Shipping_Holidays.Multiline = True
    Me.Shipping_Holidays.Name = "Shipping_Holidays"
    Me.tbRecords.SetRowSpan(Me.Shipping_Holidays, 2)
    Me.Shipping_Holidays.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.Shipping_Holidays.Size = New System.Drawing.Size(172, 64)
    Me.Shipping_Holidays.TabIndex = 103
    '
    'Label58
    '
    Me.Label58.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label58.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label58.Location = New System.Drawing.Point(3, 79)
    Me.Label58.Margin = New System.Windows.Forms.Padding(3)
    Me.Label58.Name = "Label58"
    Me.Label58.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label58.Size = New System.Drawing.Size(174, 30)
    Me.Label58.TabIndex = 122
    Me.Label58.Text = "Express accounts"
    Me.Label58.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'cbExCreds
    '
    Me.tbAccounts.SetColumnSpan(Me.cbExCreds, 2)
    Me.cbExCreds.Dock = System.Windows.Forms.DockStyle.Top
    Me.cbExCreds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cbExCreds.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cbExCreds.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.cbExCreds.FormattingEnabled = True
    Me.cbExCreds.Location = New System.Drawing.Point(184, 44)
    Me.cbExCreds.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
    Me.cbExCreds.Name = "cbExCreds"
    Me.cbExCreds.Size = New System.Drawing.Size(353, 25)
    Me.cbExCreds.TabIndex = 119
    '
    'btExUpdate
    '
    Me.btExUpdate.AutoSize = True
    Me.btExUpdate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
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
    Me.btExUpdate.Location = New System.Drawing.Point(363, 223)
    Me.btExUpdate.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
    Me.btExUpdate.Name = "btExUpdate"
    Me.btExUpdate.Size = New System.Drawing.Size(174, 29)
    Me.btExUpdate.TabIndex = 132
    Me.btExUpdate.Text = "Update Server"
    Me.btExUpdate.UseVisualStyleBackColor = False
    '
    'btExReload
    '
    Me.btExReload.AutoSize = True
    Me.btExReload.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.btExReload.BackColor = System.Drawing.Color.WhiteSmoke
    Me.btExReload.Dock = System.Windows.Forms.DockStyle.Top
    Me.btExReload.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
    Me.btExReload.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
    Me.btExReload.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
    Me.btExReload.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
    Me.btExReload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btExReload.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.btExReload.Image = CType(resources.GetObject("btExReload.Image"), System.Drawing.Image)
    Me.btExReload.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btExReload.Location = New System.Drawing.Point(543, 223)
    Me.btExReload.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
    Me.btExReload.Name = "btExReload"
    Me.btExReload.Size = New System.Drawing.Size(175, 29)
    Me.btExReload.TabIndex = 131
    Me.btExReload.Text = "Reload accounts"
    Me.btExReload.UseVisualStyleBackColor = False
    '
    'btExAdd
    '
    Me.btExAdd.AutoSize = True
    Me.btExAdd.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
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
    Me.btExAdd.Location = New System.Drawing.Point(543, 43)
    Me.btExAdd.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
    Me.btExAdd.Name = "btExAdd"
    Me.btExAdd.Size = New System.Drawing.Size(175, 29)
    Me.btExAdd.TabIndex = 120
    Me.btExAdd.Text = "Add to Express"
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
    Me.Label57.Size = New System.Drawing.Size(174, 30)
    Me.Label57.TabIndex = 118
    Me.Label57.Text = "Available accounts"
    Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'Label55
    '
    Me.Label55.AutoSize = True
    Me.Label55.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label55.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label55.Location = New System.Drawing.Point(3, 299)
    Me.Label55.Margin = New System.Windows.Forms.Padding(3)
    Me.Label55.Name = "Label55"
    Me.Label55.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label55.Size = New System.Drawing.Size(174, 30)
    Me.Label55.TabIndex = 116
    Me.Label55.Text = "Notify new downloads"
    Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'Express_Upload
    '
    Me.Express_Upload.Appearance = System.Windows.Forms.Appearance.Button
    Me.Express_Upload.BackColor = System.Drawing.Color.WhiteSmoke
    Me.Express_Upload.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.Express_Upload.Dock = System.Windows.Forms.DockStyle.Left
    Me.Express_Upload.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
    Me.Express_Upload.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
    Me.Express_Upload.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
    Me.Express_Upload.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
    Me.Express_Upload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Express_Upload.Image = CType(resources.GetObject("Express_Upload.Image"), System.Drawing.Image)
    Me.Express_Upload.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
    Me.Express_Upload.Location = New System.Drawing.Point(183, 334)
    Me.Express_Upload.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
    Me.Express_Upload.Name = "Express_Upload"
    Me.Express_Upload.Size = New System.Drawing.Size(102, 32)
    Me.Express_Upload.TabIndex = 115
    Me.Express_Upload.Text = "No"
    Me.Express_Upload.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.Express_Upload.UseVisualStyleBackColor = False
    Me.Express_Upload.UseYesNo = True
    '
    'Label54
    '
    Me.Label54.AutoSize = True
    Me.Label54.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label54.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label54.Location = New System.Drawing.Point(3, 335)
    Me.Label54.Margin = New System.Windows.Forms.Padding(3)
    Me.Label54.Name = "Label54"
    Me.Label54.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label54.Size = New System.Drawing.Size(174, 30)
    Me.Label54.TabIndex = 114
    Me.Label54.Text = "Despatch when shipped"
    Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'BtnExSubscribe
    '
    Me.BtnExSubscribe.AutoSize = True
    Me.BtnExSubscribe.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.BtnExSubscribe.BackColor = System.Drawing.Color.WhiteSmoke
    Me.BtnExSubscribe.Dock = System.Windows.Forms.DockStyle.Top
    Me.BtnExSubscribe.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
    Me.BtnExSubscribe.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
    Me.BtnExSubscribe.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
    Me.BtnExSubscribe.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
    Me.BtnExSubscribe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.BtnExSubscribe.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.BtnExSubscribe.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.BtnExSubscribe.Location = New System.Drawing.Point(543, 69)
    Me.BtnExSubscribe.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
    Me.BtnExSubscribe.Name = "BtnExSubscribe"
    Me.BtnExSubscribe.Size = New System.Drawing.Size(175, 29)
    Me.BtnExSubscribe.TabIndex = 132
    Me.BtnExSubscribe.Text = "Change subscription"
    Me.BtnExSubscribe.UseVisualStyleBackColor = False
    '
    'Sync_NetRoot
    '
    Me.Sync_NetRoot.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.tbSyncing.SetColumnSpan(Me.Sync_NetRoot, 2)
    Me.Sync_NetRoot.Dock = System.Windows.Forms.DockStyle.Top
    Me.Sync_NetRoot.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Sync_NetRoot.Location = New System.Drawing.Point(185, 146)
    Me.Sync_NetRoot.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
    Me.Sync_NetRoot.Name = "Sync_NetRoot"
    Me.Sync_NetRoot.Size = New System.Drawing.Size(351, 18)
    Me.Sync_NetRoot.TabIndex = 119
    '
    'Label63
    '
    Me.Label63.AutoSize = True
    Me.Label63.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label63.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label63.Location = New System.Drawing.Point(3, 69)
    Me.Label63.Margin = New System.Windows.Forms.Padding(3)
    Me.Label63.Name = "Label63"
    Me.Label63.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label63.Size = New System.Drawing.Size(174, 30)
    Me.Label63.TabIndex = 135
    Me.Label63.Text = "PC Name"
    Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.Label63.UseMnemonic = False
    '
    'Sync_Name
    '
    Me.Sync_Name.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.Sync_Name.Dock = System.Windows.Forms.DockStyle.Top
    Me.Sync_Name.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Sync_Name.Location = New System.Drawing.Point(185, 74)
    Me.Sync_Name.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
    Me.Sync_Name.Name = "Sync_Name"
    Me.Sync_Name.Size = New System.Drawing.Size(171, 18)
    Me.Sync_Name.TabIndex = 134
    '
    'btBrowse
    '
    Me.btBrowse.AutoSize = True
    Me.btBrowse.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.btBrowse.BackColor = System.Drawing.Color.WhiteSmoke
    Me.btBrowse.Dock = System.Windows.Forms.DockStyle.Top
    Me.btBrowse.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
    Me.btBrowse.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
    Me.btBrowse.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
    Me.btBrowse.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
    Me.btBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btBrowse.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.btBrowse.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btBrowse.Location = New System.Drawing.Point(543, 141)
    Me.btBrowse.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
    Me.btBrowse.Name = "btBrowse"
    Me.btBrowse.Size = New System.Drawing.Size(175, 29)
    Me.btBrowse.TabIndex = 133
    Me.btBrowse.Text = "Browse"
    Me.btBrowse.UseVisualStyleBackColor = False
    '
    'Label62
    '
    Me.Label62.AutoSize = True
    Me.Label62.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label62.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label62.Location = New System.Drawing.Point(3, 141)
    Me.Label62.Margin = New System.Windows.Forms.Padding(3)
    Me.Label62.Name = "Label62"
    Me.Label62.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label62.Size = New System.Drawing.Size(174, 30)
    Me.Label62.TabIndex = 120
    Me.Label62.Text = "Sync folder"
    Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
    Me.Label61.Size = New System.Drawing.Size(174, 30)
    Me.Label61.TabIndex = 118
    Me.Label61.Text = "Enable folder syncing"
    Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
    Me.Sync_Enabled.Location = New System.Drawing.Point(183, 32)
    Me.Sync_Enabled.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
    Me.Sync_Enabled.Name = "Sync_Enabled"
    Me.Sync_Enabled.Size = New System.Drawing.Size(102, 32)
    Me.Sync_Enabled.TabIndex = 117
    Me.Sync_Enabled.Text = "No"
    Me.Sync_Enabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
    Me.List_Font.Location = New System.Drawing.Point(185, 182)
    Me.List_Font.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
    Me.List_Font.Name = "List_Font"
    Me.List_Font.Size = New System.Drawing.Size(98, 25)
    Me.List_Font.TabIndex = 147
    Me.List_Font.Tag = "10pt Arial"
    Me.List_Font.Text = "10pt Arial"
    '
    'Label72
    '
    Me.Label72.AutoSize = True
    Me.Label72.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label72.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label72.Location = New System.Drawing.Point(3, 181)
    Me.Label72.Margin = New System.Windows.Forms.Padding(3)
    Me.Label72.Name = "Label72"
    Me.Label72.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label72.Size = New System.Drawing.Size(175, 30)
    Me.Label72.TabIndex = 146
    Me.Label72.Text = "Font"
    Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.Label72.UseMnemonic = False
    '
    'Label66
    '
    Me.Label66.AutoSize = True
    Me.Label66.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label66.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label66.Location = New System.Drawing.Point(365, 181)
    Me.Label66.Margin = New System.Windows.Forms.Padding(3)
    Me.Label66.Name = "Label66"
    Me.Label66.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label66.Size = New System.Drawing.Size(175, 30)
    Me.Label66.TabIndex = 143
    Me.Label66.Text = "Print in groups of"
    Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.Label66.UseMnemonic = False
    '
    'Print__Extras_GroupQty
    '
    Me.Print__Extras_GroupQty.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.Print__Extras_GroupQty.Dock = System.Windows.Forms.DockStyle.Left
    Me.Print__Extras_GroupQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Print__Extras_GroupQty.Location = New System.Drawing.Point(548, 186)
    Me.Print__Extras_GroupQty.Margin = New System.Windows.Forms.Padding(5, 8, 5, 5)
    Me.Print__Extras_GroupQty.Name = "Print__Extras_GroupQty"
    Me.Print__Extras_GroupQty.Size = New System.Drawing.Size(96, 21)
    Me.Print__Extras_GroupQty.TabIndex = 142
    Me.Print__Extras_GroupQty.Tag = "0"
    '
    'Label68
    '
    Me.Label68.AutoSize = True
    Me.Label68.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label68.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label68.Location = New System.Drawing.Point(3, 145)
    Me.Label68.Margin = New System.Windows.Forms.Padding(3)
    Me.Label68.Name = "Label68"
    Me.Label68.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label68.Size = New System.Drawing.Size(175, 30)
    Me.Label68.TabIndex = 141
    Me.Label68.Text = "Top margin (mm)"
    Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.Label68.UseMnemonic = False
    '
    'List_MarginTop
    '
    Me.List_MarginTop.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.List_MarginTop.Dock = System.Windows.Forms.DockStyle.Left
    Me.List_MarginTop.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.List_MarginTop.Location = New System.Drawing.Point(186, 150)
    Me.List_MarginTop.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
    Me.List_MarginTop.Name = "List_MarginTop"
    Me.List_MarginTop.Size = New System.Drawing.Size(96, 18)
    Me.List_MarginTop.TabIndex = 140
    Me.List_MarginTop.Text = "10"
    '
    'Label69
    '
    Me.Label69.AutoSize = True
    Me.Label69.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label69.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label69.Location = New System.Drawing.Point(365, 145)
    Me.Label69.Margin = New System.Windows.Forms.Padding(3)
    Me.Label69.Name = "Label69"
    Me.Label69.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label69.Size = New System.Drawing.Size(175, 30)
    Me.Label69.TabIndex = 139
    Me.Label69.Text = "Bottom margin (mm)"
    Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.Label69.UseMnemonic = False
    '
    'List_MarginBottom
    '
    Me.List_MarginBottom.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.List_MarginBottom.Dock = System.Windows.Forms.DockStyle.Left
    Me.List_MarginBottom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.List_MarginBottom.Location = New System.Drawing.Point(548, 150)
    Me.List_MarginBottom.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
    Me.List_MarginBottom.Name = "List_MarginBottom"
    Me.List_MarginBottom.Size = New System.Drawing.Size(96, 18)
    Me.List_MarginBottom.TabIndex = 138
    Me.List_MarginBottom.Text = "10"
    '
    'Label65
    '
    Me.Label65.AutoSize = True
    Me.Label65.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label65.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label65.Location = New System.Drawing.Point(365, 109)
    Me.Label65.Margin = New System.Windows.Forms.Padding(3)
    Me.Label65.Name = "Label65"
    Me.Label65.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label65.Size = New System.Drawing.Size(175, 30)
    Me.Label65.TabIndex = 137
    Me.Label65.Text = "Right margin (mm)"
    Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.Label65.UseMnemonic = False
    '
    'List_MarginRight
    '
    Me.List_MarginRight.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.List_MarginRight.Dock = System.Windows.Forms.DockStyle.Left
    Me.List_MarginRight.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.List_MarginRight.Location = New System.Drawing.Point(548, 114)
    Me.List_MarginRight.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
    Me.List_MarginRight.Name = "List_MarginRight"
    Me.List_MarginRight.Size = New System.Drawing.Size(96, 18)
    Me.List_MarginRight.TabIndex = 136
    Me.List_MarginRight.Text = "10"
    '
    'Label64
    '
    Me.Label64.AutoSize = True
    Me.Label64.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label64.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label64.Location = New System.Drawing.Point(3, 109)
    Me.Label64.Margin = New System.Windows.Forms.Padding(3)
    Me.Label64.Name = "Label64"
    Me.Label64.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label64.Size = New System.Drawing.Size(175, 30)
    Me.Label64.TabIndex = 135
    Me.Label64.Text = "Left margin (mm)"
    Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.Label64.UseMnemonic = False
    '
    'List_MarginLeft
    '
    Me.List_MarginLeft.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.List_MarginLeft.Dock = System.Windows.Forms.DockStyle.Left
    Me.List_MarginLeft.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.List_MarginLeft.Location = New System.Drawing.Point(186, 114)
    Me.List_MarginLeft.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
    Me.List_MarginLeft.Name = "List_MarginLeft"
    Me.List_MarginLeft.Size = New System.Drawing.Size(96, 18)
    Me.List_MarginLeft.TabIndex = 134
    Me.List_MarginLeft.Text = "10"
    '
    'PackingList_Delivery
    '
    Me.PackingList_Delivery.Appearance = System.Windows.Forms.Appearance.Button
    Me.PackingList_Delivery.BackColor = System.Drawing.Color.WhiteSmoke
    Me.PackingList_Delivery.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.PackingList_Delivery.Checked = True
    Me.PackingList_Delivery.CheckState = System.Windows.Forms.CheckState.Checked
    Me.PackingList_Delivery.Dock = System.Windows.Forms.DockStyle.Left
    Me.PackingList_Delivery.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
    Me.PackingList_Delivery.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
    Me.PackingList_Delivery.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
    Me.PackingList_Delivery.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
    Me.PackingList_Delivery.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.PackingList_Delivery.Image = CType(resources.GetObject("PackingList_Delivery.Image"), System.Drawing.Image)
    Me.PackingList_Delivery.ImageAlign = System.Drawing.ContentAlignment.BottomRight
    Me.PackingList_Delivery.Location = New System.Drawing.Point(184, 292)
    Me.PackingList_Delivery.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
    Me.PackingList_Delivery.Name = "PackingList_Delivery"
    Me.PackingList_Delivery.Size = New System.Drawing.Size(100, 32)
    Me.PackingList_Delivery.TabIndex = 148
    Me.PackingList_Delivery.Text = "Yes"
    Me.PackingList_Delivery.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.PackingList_Delivery.UseVisualStyleBackColor = False
    Me.PackingList_Delivery.UseYesNo = True
    '
    'Label71
    '
    Me.Label71.AutoSize = True
    Me.Label71.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label71.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label71.Location = New System.Drawing.Point(3, 293)
    Me.Label71.Margin = New System.Windows.Forms.Padding(3)
    Me.Label71.Name = "Label71"
    Me.Label71.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label71.Size = New System.Drawing.Size(175, 30)
    Me.Label71.TabIndex = 149
    Me.Label71.Text = "Delivery address"
    Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.Label71.UseMnemonic = False
    '
    'Label75
    '
    Me.Label75.AutoSize = True
    Me.Label75.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label75.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label75.Location = New System.Drawing.Point(365, 293)
    Me.Label75.Margin = New System.Windows.Forms.Padding(3)
    Me.Label75.Name = "Label75"
    Me.Label75.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label75.Size = New System.Drawing.Size(175, 30)
    Me.Label75.TabIndex = 151
    Me.Label75.Text = "Billing address"
    Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
    Me.PackingList_Address.Location = New System.Drawing.Point(546, 292)
    Me.PackingList_Address.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
    Me.PackingList_Address.Name = "PackingList_Address"
    Me.PackingList_Address.Size = New System.Drawing.Size(100, 32)
    Me.PackingList_Address.TabIndex = 150
    Me.PackingList_Address.Text = "No"
    Me.PackingList_Address.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.PackingList_Address.UseVisualStyleBackColor = False
    Me.PackingList_Address.UseYesNo = True
    '
    'Label76
    '
    Me.Label76.AutoSize = True
    Me.Label76.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label76.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label76.Location = New System.Drawing.Point(3, 329)
    Me.Label76.Margin = New System.Windows.Forms.Padding(3)
    Me.Label76.Name = "Label76"
    Me.Label76.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label76.Size = New System.Drawing.Size(175, 30)
    Me.Label76.TabIndex = 155
    Me.Label76.Text = "Sales information"
    Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
    Me.PackingList_Details.Location = New System.Drawing.Point(184, 328)
    Me.PackingList_Details.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
    Me.PackingList_Details.Name = "PackingList_Details"
    Me.PackingList_Details.Size = New System.Drawing.Size(100, 32)
    Me.PackingList_Details.TabIndex = 154
    Me.PackingList_Details.Text = "No"
    Me.PackingList_Details.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.PackingList_Details.UseVisualStyleBackColor = False
    Me.PackingList_Details.UseYesNo = True
    '
    'Label77
    '
    Me.Label77.AutoSize = True
    Me.Label77.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label77.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label77.Location = New System.Drawing.Point(365, 329)
    Me.Label77.Margin = New System.Windows.Forms.Padding(3)
    Me.Label77.Name = "Label77"
    Me.Label77.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label77.Size = New System.Drawing.Size(175, 30)
    Me.Label77.TabIndex = 153
    Me.Label77.Text = "Carrier information"
    Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.Label77.UseMnemonic = False
    '
    'PackingList_Carrier
    '
    Me.PackingList_Carrier.Appearance = System.Windows.Forms.Appearance.Button
    Me.PackingList_Carrier.BackColor = System.Drawing.Color.WhiteSmoke
    Me.PackingList_Carrier.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.PackingList_Carrier.Checked = True
    Me.PackingList_Carrier.CheckState = System.Windows.Forms.CheckState.Checked
    Me.PackingList_Carrier.Dock = System.Windows.Forms.DockStyle.Left
    Me.PackingList_Carrier.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
    Me.PackingList_Carrier.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
    Me.PackingList_Carrier.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
    Me.PackingList_Carrier.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
    Me.PackingList_Carrier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.PackingList_Carrier.Image = CType(resources.GetObject("PackingList_Carrier.Image"), System.Drawing.Image)
    Me.PackingList_Carrier.ImageAlign = System.Drawing.ContentAlignment.BottomRight
    Me.PackingList_Carrier.Location = New System.Drawing.Point(546, 328)
    Me.PackingList_Carrier.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
    Me.PackingList_Carrier.Name = "PackingList_Carrier"
    Me.PackingList_Carrier.Size = New System.Drawing.Size(100, 32)
    Me.PackingList_Carrier.TabIndex = 152
    Me.PackingList_Carrier.Text = "Yes"
    Me.PackingList_Carrier.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.PackingList_Carrier.UseVisualStyleBackColor = False
    Me.PackingList_Carrier.UseYesNo = True
    '
    'Label78
    '
    Me.Label78.AutoSize = True
    Me.Label78.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label78.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label78.Location = New System.Drawing.Point(3, 401)
    Me.Label78.Margin = New System.Windows.Forms.Padding(3)
    Me.Label78.Name = "Label78"
    Me.Label78.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label78.Size = New System.Drawing.Size(175, 30)
    Me.Label78.TabIndex = 159
    Me.Label78.Text = "Sales value"
    Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.Label78.UseMnemonic = False
    '
    'PackingList_Metrics
    '
    Me.PackingList_Metrics.Appearance = System.Windows.Forms.Appearance.Button
    Me.PackingList_Metrics.BackColor = System.Drawing.Color.WhiteSmoke
    Me.PackingList_Metrics.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.PackingList_Metrics.Checked = True
    Me.PackingList_Metrics.CheckState = System.Windows.Forms.CheckState.Checked
    Me.PackingList_Metrics.Dock = System.Windows.Forms.DockStyle.Left
    Me.PackingList_Metrics.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
    Me.PackingList_Metrics.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
    Me.PackingList_Metrics.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
    Me.PackingList_Metrics.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
    Me.PackingList_Metrics.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.PackingList_Metrics.Image = CType(resources.GetObject("PackingList_Metrics.Image"), System.Drawing.Image)
    Me.PackingList_Metrics.ImageAlign = System.Drawing.ContentAlignment.BottomRight
    Me.PackingList_Metrics.Location = New System.Drawing.Point(546, 400)
    Me.PackingList_Metrics.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
    Me.PackingList_Metrics.Name = "PackingList_Metrics"
    Me.PackingList_Metrics.Size = New System.Drawing.Size(100, 32)
    Me.PackingList_Metrics.TabIndex = 158
    Me.PackingList_Metrics.Text = "Yes"
    Me.PackingList_Metrics.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.PackingList_Metrics.UseVisualStyleBackColor = False
    Me.PackingList_Metrics.UseYesNo = True
    '
    'Label79
    '
    Me.Label79.AutoSize = True
    Me.Label79.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label79.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label79.Location = New System.Drawing.Point(365, 401)
    Me.Label79.Margin = New System.Windows.Forms.Padding(3)
    Me.Label79.Name = "Label79"
    Me.Label79.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label79.Size = New System.Drawing.Size(175, 30)
    Me.Label79.TabIndex = 157
    Me.Label79.Text = "Size and weight"
    Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
    Me.PackingList_SalesValue.Location = New System.Drawing.Point(184, 400)
    Me.PackingList_SalesValue.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
    Me.PackingList_SalesValue.Name = "PackingList_SalesValue"
    Me.PackingList_SalesValue.Size = New System.Drawing.Size(100, 32)
    Me.PackingList_SalesValue.TabIndex = 156
    Me.PackingList_SalesValue.Text = "No"
    Me.PackingList_SalesValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.PackingList_SalesValue.UseVisualStyleBackColor = False
    Me.PackingList_SalesValue.UseYesNo = True
    '
    'Label83
    '
    Me.Label83.AutoSize = True
    Me.Label83.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label83.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label83.Location = New System.Drawing.Point(3, 437)
    Me.Label83.Margin = New System.Windows.Forms.Padding(3)
    Me.Label83.Name = "Label83"
    Me.Label83.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label83.Size = New System.Drawing.Size(175, 30)
    Me.Label83.TabIndex = 163
    Me.Label83.Text = "Invoice totals"
    Me.Label83.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
    Me.PackingList_ItemCount.Location = New System.Drawing.Point(546, 436)
    Me.PackingList_ItemCount.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
    Me.PackingList_ItemCount.Name = "PackingList_ItemCount"
    Me.PackingList_ItemCount.Size = New System.Drawing.Size(100, 32)
    Me.PackingList_ItemCount.TabIndex = 162
    Me.PackingList_ItemCount.Text = "No"
    Me.PackingList_ItemCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.PackingList_ItemCount.UseVisualStyleBackColor = False
    Me.PackingList_ItemCount.UseYesNo = True
    '
    'Label84
    '
    Me.Label84.AutoSize = True
    Me.Label84.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label84.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label84.Location = New System.Drawing.Point(365, 437)
    Me.Label84.Margin = New System.Windows.Forms.Padding(3)
    Me.Label84.Name = "Label84"
    Me.Label84.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label84.Size = New System.Drawing.Size(175, 30)
    Me.Label84.TabIndex = 161
    Me.Label84.Text = "Item counts"
    Me.Label84.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
    Me.PackingList_Totals.Location = New System.Drawing.Point(184, 436)
    Me.PackingList_Totals.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
    Me.PackingList_Totals.Name = "PackingList_Totals"
    Me.PackingList_Totals.Size = New System.Drawing.Size(100, 32)
    Me.PackingList_Totals.TabIndex = 160
    Me.PackingList_Totals.Text = "No"
    Me.PackingList_Totals.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
    Me.PackingList_Images.Location = New System.Drawing.Point(185, 258)
    Me.PackingList_Images.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
    Me.PackingList_Images.Name = "PackingList_Images"
    Me.PackingList_Images.Size = New System.Drawing.Size(98, 25)
    Me.PackingList_Images.TabIndex = 164
    '
    'Label85
    '
    Me.Label85.AutoSize = True
    Me.Label85.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label85.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label85.Location = New System.Drawing.Point(3, 257)
    Me.Label85.Margin = New System.Windows.Forms.Padding(3)
    Me.Label85.Name = "Label85"
    Me.Label85.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label85.Size = New System.Drawing.Size(175, 30)
    Me.Label85.TabIndex = 165
    Me.Label85.Text = "Product images"
    Me.Label85.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.Label85.UseMnemonic = False
    '
    'PickingList_Images
    '
    Me.PickingList_Images.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.PickingList_Images.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.PickingList_Images.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.PickingList_Images.FormattingEnabled = True
    Me.PickingList_Images.Items.AddRange(New Object() {"None", "10mm", "15mm", "20mm", "25mm", "30mm", "35mm", "40mm", "45mm", "50mm"})
    Me.PickingList_Images.Location = New System.Drawing.Point(185, 514)
    Me.PickingList_Images.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
    Me.PickingList_Images.Name = "PickingList_Images"
    Me.PickingList_Images.Size = New System.Drawing.Size(98, 25)
    Me.PickingList_Images.TabIndex = 167
    '
    'Label87
    '
    Me.Label87.AutoSize = True
    Me.Label87.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label87.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label87.Location = New System.Drawing.Point(3, 513)
    Me.Label87.Margin = New System.Windows.Forms.Padding(3)
    Me.Label87.Name = "Label87"
    Me.Label87.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label87.Size = New System.Drawing.Size(175, 30)
    Me.Label87.TabIndex = 168
    Me.Label87.Text = "Product images"
    Me.Label87.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.Label87.UseMnemonic = False
    '
    'PickingList_CodeOrder
    '
    Me.PickingList_CodeOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.PickingList_CodeOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.PickingList_CodeOrder.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.PickingList_CodeOrder.FormattingEnabled = True
    Me.PickingList_CodeOrder.Items.AddRange(New Object() {"Loc SKU Code", "SKU Code Loc", "Code Loc SKU"})
    Me.PickingList_CodeOrder.Location = New System.Drawing.Point(547, 586)
    Me.PickingList_CodeOrder.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
    Me.PickingList_CodeOrder.Name = "PickingList_CodeOrder"
    Me.PickingList_CodeOrder.Size = New System.Drawing.Size(98, 25)
    Me.PickingList_CodeOrder.TabIndex = 169
    Me.PickingList_CodeOrder.Tag = "Loc SKU Code"
    '
    'Label88
    '
    Me.Label88.AutoSize = True
    Me.Label88.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label88.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label88.Location = New System.Drawing.Point(365, 585)
    Me.Label88.Margin = New System.Windows.Forms.Padding(3)
    Me.Label88.Name = "Label88"
    Me.Label88.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label88.Size = New System.Drawing.Size(175, 30)
    Me.Label88.TabIndex = 170
    Me.Label88.Text = "Item code order"
    Me.Label88.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.Label88.UseMnemonic = False
    '
    'PickingList_Group
    '
    Me.PickingList_Group.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.PickingList_Group.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.PickingList_Group.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.PickingList_Group.FormattingEnabled = True
    Me.PickingList_Group.Items.AddRange(New Object() {"Code", "Location", "Script", "SKU", "Title"})
    Me.PickingList_Group.Location = New System.Drawing.Point(547, 514)
    Me.PickingList_Group.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
    Me.PickingList_Group.Name = "PickingList_Group"
    Me.PickingList_Group.Size = New System.Drawing.Size(98, 25)
    Me.PickingList_Group.TabIndex = 171
    '
    'PickingList_Sort
    '
    Me.PickingList_Sort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.PickingList_Sort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.PickingList_Sort.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.PickingList_Sort.FormattingEnabled = True
    Me.PickingList_Sort.Items.AddRange(New Object() {"Title", "SKU", "Code", "Location", "Quantity", "Value", "Script"})
    Me.PickingList_Sort.Location = New System.Drawing.Point(185, 550)
    Me.PickingList_Sort.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
    Me.PickingList_Sort.Name = "PickingList_Sort"
    Me.PickingList_Sort.Size = New System.Drawing.Size(98, 25)
    Me.PickingList_Sort.TabIndex = 172
    '
    'Label89
    '
    Me.Label89.AutoSize = True
    Me.Label89.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label89.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label89.Location = New System.Drawing.Point(365, 513)
    Me.Label89.Margin = New System.Windows.Forms.Padding(3)
    Me.Label89.Name = "Label89"
    Me.Label89.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label89.Size = New System.Drawing.Size(175, 30)
    Me.Label89.TabIndex = 173
    Me.Label89.Text = "Group products by"
    Me.Label89.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.Label89.UseMnemonic = False
    '
    'Label90
    '
    Me.Label90.AutoSize = True
    Me.Label90.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label90.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label90.Location = New System.Drawing.Point(3, 549)
    Me.Label90.Margin = New System.Windows.Forms.Padding(3)
    Me.Label90.Name = "Label90"
    Me.Label90.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label90.Size = New System.Drawing.Size(175, 30)
    Me.Label90.TabIndex = 174
    Me.Label90.Text = "Sort products by"
    Me.Label90.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.Label90.UseMnemonic = False
    '
    'Label91
    '
    Me.Label91.AutoSize = True
    Me.Label91.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label91.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label91.Location = New System.Drawing.Point(365, 621)
    Me.Label91.Margin = New System.Windows.Forms.Padding(3)
    Me.Label91.Name = "Label91"
    Me.Label91.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label91.Size = New System.Drawing.Size(175, 30)
    Me.Label91.TabIndex = 176
    Me.Label91.Text = "Item counts"
    Me.Label91.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.Label91.UseMnemonic = False
    '
    'PickingList_ItemCount
    '
    Me.PickingList_ItemCount.Appearance = System.Windows.Forms.Appearance.Button
    Me.PickingList_ItemCount.BackColor = System.Drawing.Color.WhiteSmoke
    Me.PickingList_ItemCount.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.PickingList_ItemCount.Dock = System.Windows.Forms.DockStyle.Left
    Me.PickingList_ItemCount.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
    Me.PickingList_ItemCount.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
    Me.PickingList_ItemCount.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
    Me.PickingList_ItemCount.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
    Me.PickingList_ItemCount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.PickingList_ItemCount.Image = CType(resources.GetObject("PickingList_ItemCount.Image"), System.Drawing.Image)
    Me.PickingList_ItemCount.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
    Me.PickingList_ItemCount.Location = New System.Drawing.Point(546, 620)
    Me.PickingList_ItemCount.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
    Me.PickingList_ItemCount.Name = "PickingList_ItemCount"
    Me.PickingList_ItemCount.Size = New System.Drawing.Size(100, 32)
    Me.PickingList_ItemCount.TabIndex = 175
    Me.PickingList_ItemCount.Text = "No"
    Me.PickingList_ItemCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.PickingList_ItemCount.UseVisualStyleBackColor = False
    Me.PickingList_ItemCount.UseYesNo = True
    '
    'Label92
    '
    Me.Label92.AutoSize = True
    Me.Label92.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label92.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label92.Location = New System.Drawing.Point(365, 549)
    Me.Label92.Margin = New System.Windows.Forms.Padding(3)
    Me.Label92.Name = "Label92"
    Me.Label92.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    Me.Label92.Size = New System.Drawing.Size(175, 30)
    Me.Label92.TabIndex = 178
    Me.Label92.Text = "Invert sort order"
    Me.Label92.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.Label92.UseMnemonic = False
  End Sub
End Class
