Partial Class SettingsDlg
    Inherits HelpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsDlg))
        Me.BtnCliBrowse.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnCliBrowse.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtnCliBrowse.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnCliBrowse.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnCliBrowse.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnCliBrowse.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnCliBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnCliBrowse.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnCliBrowse.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnCliBrowse.Location = New System.Drawing.Point(543, 145)
        Me.BtnCliBrowse.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.BtnCliBrowse.Name = "BtnCliBrowse"
        Me.BtnCliBrowse.Size = New System.Drawing.Size(175, 29)
        Me.BtnCliBrowse.TabIndex = 149
        Me.BtnCliBrowse.Text = "Browse"
        Me.BtnCliBrowse.UseVisualStyleBackColor = False
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label49.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label49.Location = New System.Drawing.Point(3, 145)
        Me.Label49.Margin = New System.Windows.Forms.Padding(3)
        Me.Label49.Name = "Label49"
        Me.Label49.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label49.Size = New System.Drawing.Size(174, 30)
        Me.Label49.TabIndex = 148
        Me.Label49.Text = "Shared folder"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label49.UseMnemonic = False
        '
        'Client_NetworkPath_R
        '
        Me.Client_NetworkPath_R.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbPacking.SetColumnSpan(Me.Client_NetworkPath_R, 2)
        Me.Client_NetworkPath_R.Dock = System.Windows.Forms.DockStyle.Top
        Me.Client_NetworkPath_R.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Client_NetworkPath_R.Location = New System.Drawing.Point(185, 150)
        Me.Client_NetworkPath_R.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.Client_NetworkPath_R.Name = "Client_NetworkPath_R"
        Me.Client_NetworkPath_R.Size = New System.Drawing.Size(351, 18)
        Me.Client_NetworkPath_R.TabIndex = 147
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label53.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label53.Location = New System.Drawing.Point(3, 69)
        Me.Label53.Margin = New System.Windows.Forms.Padding(3)
        Me.Label53.Name = "Label53"
        Me.Label53.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label53.Size = New System.Drawing.Size(174, 30)
        Me.Label53.TabIndex = 152
        Me.Label53.Text = "Enable packing stations"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Client_Packing
        '
        Me.Client_Packing.Appearance = System.Windows.Forms.Appearance.Button
        Me.Client_Packing.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Client_Packing.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Client_Packing.Dock = System.Windows.Forms.DockStyle.Left
        Me.Client_Packing.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Client_Packing.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Client_Packing.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Client_Packing.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Client_Packing.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Client_Packing.Image = My.Resources.Resources.slider
        Me.Client_Packing.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Client_Packing.Location = New System.Drawing.Point(183, 68)
        Me.Client_Packing.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.Client_Packing.Name = "Client_Packing"
        Me.Client_Packing.Size = New System.Drawing.Size(102, 32)
        Me.Client_Packing.TabIndex = 151
        Me.Client_Packing.Text = "No"
        Me.Client_Packing.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Client_Packing.UseVisualStyleBackColor = False
        Me.Client_Packing.UseYesNo = True
        '
        'Label161
        '
        Me.Label161.AutoSize = True
        Me.Label161.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label161.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label161.Location = New System.Drawing.Point(3, 33)
        Me.Label161.Margin = New System.Windows.Forms.Padding(3)
        Me.Label161.Name = "Label161"
        Me.Label161.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label161.Size = New System.Drawing.Size(174, 30)
        Me.Label161.TabIndex = 154
        Me.Label161.Text = "Enable mobile picking"
        Me.Label161.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Client_Picking
        '
        Me.Client_Picking.Appearance = System.Windows.Forms.Appearance.Button
        Me.Client_Picking.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Client_Picking.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Client_Picking.Dock = System.Windows.Forms.DockStyle.Left
        Me.Client_Picking.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Client_Picking.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Client_Picking.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Client_Picking.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Client_Picking.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Client_Picking.Image = My.Resources.Resources.slider
        Me.Client_Picking.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Client_Picking.Location = New System.Drawing.Point(183, 32)
        Me.Client_Picking.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.Client_Picking.Name = "Client_Picking"
        Me.Client_Picking.Size = New System.Drawing.Size(102, 32)
        Me.Client_Picking.TabIndex = 153
        Me.Client_Picking.Text = "No"
        Me.Client_Picking.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Client_Picking.UseVisualStyleBackColor = False
        Me.Client_Picking.UseYesNo = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(363, 33)
        Me.Label21.Margin = New System.Windows.Forms.Padding(3)
        Me.Label21.Name = "Label21"
        Me.Label21.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label21.Size = New System.Drawing.Size(174, 30)
        Me.Label21.TabIndex = 156
        Me.Label21.Text = "Send when mark printed"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Client_OnPrinted
        '
        Me.Client_OnPrinted.Appearance = System.Windows.Forms.Appearance.Button
        Me.Client_OnPrinted.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Client_OnPrinted.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Client_OnPrinted.Checked = True
        Me.Client_OnPrinted.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Client_OnPrinted.Dock = System.Windows.Forms.DockStyle.Left
        Me.Client_OnPrinted.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Client_OnPrinted.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Client_OnPrinted.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Client_OnPrinted.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Client_OnPrinted.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Client_OnPrinted.Image = My.Resources.Resources.slider
        Me.Client_OnPrinted.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Client_OnPrinted.Location = New System.Drawing.Point(543, 32)
        Me.Client_OnPrinted.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.Client_OnPrinted.Name = "Client_OnPrinted"
        Me.Client_OnPrinted.Size = New System.Drawing.Size(102, 32)
        Me.Client_OnPrinted.TabIndex = 155
        Me.Client_OnPrinted.Text = "Yes"
        Me.Client_OnPrinted.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Client_OnPrinted.UseVisualStyleBackColor = False
        Me.Client_OnPrinted.UseYesNo = True
        '
        'System_ButtonLabel
        '
        Me.System_ButtonLabel.Appearance = System.Windows.Forms.Appearance.Button
        Me.System_ButtonLabel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.System_ButtonLabel.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.System_ButtonLabel.Checked = True
        Me.System_ButtonLabel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.System_ButtonLabel.Dock = System.Windows.Forms.DockStyle.Left
        Me.System_ButtonLabel.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.System_ButtonLabel.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.System_ButtonLabel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.System_ButtonLabel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.System_ButtonLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.System_ButtonLabel.Image = My.Resources.Resources.slider
        Me.System_ButtonLabel.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.System_ButtonLabel.Location = New System.Drawing.Point(183, 104)
        Me.System_ButtonLabel.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.System_ButtonLabel.Name = "System_ButtonLabel"
        Me.System_ButtonLabel.Size = New System.Drawing.Size(102, 32)
        Me.System_ButtonLabel.TabIndex = 199
        Me.System_ButtonLabel.Text = "Yes"
        Me.System_ButtonLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.System_ButtonLabel.UseVisualStyleBackColor = False
        Me.System_ButtonLabel.UseYesNo = True
        '
        'Label166
        '
        Me.Label166.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label166.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label166.Location = New System.Drawing.Point(3, 401)
        Me.Label166.Margin = New System.Windows.Forms.Padding(3)
        Me.Label166.Name = "Label166"
        Me.Label166.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label166.Size = New System.Drawing.Size(174, 30)
        Me.Label166.TabIndex = 160
        Me.Label166.Text = "Mobile picking settings"
        Me.Label166.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btPlay
        '
        Me.btPlay.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btPlay.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btPlay.Dock = System.Windows.Forms.DockStyle.Left
        Me.btPlay.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btPlay.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btPlay.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btPlay.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btPlay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPlay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btPlay.Location = New System.Drawing.Point(543, 105)
        Me.btPlay.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.btPlay.Name = "btPlay"
        Me.btPlay.Size = New System.Drawing.Size(102, 31)
        Me.btPlay.TabIndex = 207
        Me.btPlay.Text = "Play"
        Me.btPlay.UseVisualStyleBackColor = False
        '
        'ExtractMetrics
        '
        Me.ExtractMetrics.AutoSize = True
        Me.ExtractMetrics.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ExtractMetrics.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ExtractMetrics.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExtractMetrics.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.ExtractMetrics.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.ExtractMetrics.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.ExtractMetrics.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.ExtractMetrics.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ExtractMetrics.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ExtractMetrics.Location = New System.Drawing.Point(543, 441)
        Me.ExtractMetrics.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.ExtractMetrics.Name = "ExtractMetrics"
        Me.ExtractMetrics.Size = New System.Drawing.Size(175, 29)
        Me.ExtractMetrics.TabIndex = 146
        Me.ExtractMetrics.Text = "Extract parcel metrics"
        Me.ExtractMetrics.UseVisualStyleBackColor = False
        '
        'tbOptions
        '
        Me.tbOptions.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.tbOptions.Controls.Add(Me.tpBrowser)
        Me.tbOptions.Controls.Add(Me.tpCollect)
        Me.tbOptions.Controls.Add(Me.tpRecords)
        Me.tbOptions.Controls.Add(Me.tpPacking)
        Me.tbOptions.Controls.Add(Me.tpExpress)
        Me.tbOptions.Controls.Add(Me.tpStock)
        Me.tbOptions.Controls.Add(Me.tpSyncing)
        Me.tbOptions.Controls.Add(Me.tpPrinting)
        Me.tbOptions.Controls.Add(Me.tpEmail)
        Me.tbOptions.Controls.Add(Me.tpShipper)
        Me.tbOptions.Controls.Add(Me.tpInvoice)
        Me.tbOptions.Controls.Add(Me.tpFeatures)
        Me.tbOptions.Controls.Add(Me.tpSystem)
        Me.tbOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbOptions.ItemSize = New System.Drawing.Size(0, 12)
        Me.tbOptions.Location = New System.Drawing.Point(150, 0)
        Me.tbOptions.Margin = New System.Windows.Forms.Padding(0)
        Me.tbOptions.Name = "tbOptions"
        Me.tbOptions.Padding = New System.Drawing.Point(0, 0)
        Me.tbOptions.SelectedIndex = 0
        Me.tbOptions.Size = New System.Drawing.Size(754, 641)
        Me.tbOptions.TabIndex = 7
        '
        'tpBrowser
        '
        Me.tpBrowser.AutoScroll = True
        Me.tpBrowser.BackColor = System.Drawing.Color.White
        Me.tpBrowser.Controls.Add(Me.tbBrowser)
        Me.tpBrowser.Location = New System.Drawing.Point(4, 4)
        Me.tpBrowser.Margin = New System.Windows.Forms.Padding(0)
        Me.tpBrowser.Name = "tpBrowser"
        Me.tpBrowser.Padding = New System.Windows.Forms.Padding(5, 0, 20, 0)
        Me.tpBrowser.Size = New System.Drawing.Size(746, 621)
        Me.tpBrowser.TabIndex = 0
        Me.tpBrowser.Text = "Browse"
        '
        'tbBrowser
        '
        Me.tbBrowser.AutoMargins = True
        Me.tbBrowser.AutoSize = True
        Me.tbBrowser.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tbBrowser.BackColor = System.Drawing.Color.Transparent
        Me.tbBrowser.ColumnCount = 4
        Me.tbBrowser.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbBrowser.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbBrowser.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbBrowser.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbBrowser.Controls.Add(Me.Label8, 0, 7)
        Me.tbBrowser.Controls.Add(Me.BtnClearCache, 2, 7)
        Me.tbBrowser.Controls.Add(Me.Browser_GPU, 1, 3)
        Me.tbBrowser.Controls.Add(Me.Label73, 0, 3)
        Me.tbBrowser.Controls.Add(Me.BtnClearCookies, 1, 7)
        Me.tbBrowser.Controls.Add(Me.Browser_SearchUrl, 1, 1)
        Me.tbBrowser.Controls.Add(Me.Label7, 0, 6)
        Me.tbBrowser.Controls.Add(Me.Label1, 0, 2)
        Me.tbBrowser.Controls.Add(Me.Browser_Zoom, 1, 2)
        Me.tbBrowser.Controls.Add(Me.Label2, 0, 4)
        Me.tbBrowser.Controls.Add(Me.Label4, 0, 5)
        Me.tbBrowser.Controls.Add(Me.Label3, 0, 0)
        Me.tbBrowser.Controls.Add(Me.Label24, 0, 1)
        Me.tbBrowser.Controls.Add(Me.Label5, 2, 5)
        Me.tbBrowser.Controls.Add(Me.Queue_Select_I, 3, 5)
        Me.tbBrowser.Controls.Add(Me.Queue_Navigate, 1, 5)
        Me.tbBrowser.Controls.Add(Me.Label6, 2, 2)
        Me.tbBrowser.Controls.Add(Me.BtnEditAuto, 3, 2)
        Me.tbBrowser.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbBrowser.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tbBrowser.Location = New System.Drawing.Point(5, 0)
        Me.tbBrowser.Name = "tbBrowser"
        Me.tbBrowser.RowCount = 9
        Me.tbBrowser.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tbBrowser.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbBrowser.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbBrowser.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbBrowser.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbBrowser.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbBrowser.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbBrowser.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbBrowser.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbBrowser.Size = New System.Drawing.Size(721, 310)
        Me.tbBrowser.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(3, 257)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3)
        Me.Label8.Name = "Label8"
        Me.Label8.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label8.Size = New System.Drawing.Size(174, 30)
        Me.Label8.TabIndex = 96
        Me.Label8.Text = "Clear browser data"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label8.UseMnemonic = False
        '
        'BtnClearCache
        '
        Me.BtnClearCache.AutoSize = True
        Me.BtnClearCache.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnClearCache.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtnClearCache.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnClearCache.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnClearCache.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnClearCache.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnClearCache.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnClearCache.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnClearCache.Location = New System.Drawing.Point(363, 257)
        Me.BtnClearCache.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.BtnClearCache.Name = "BtnClearCache"
        Me.BtnClearCache.Size = New System.Drawing.Size(174, 29)
        Me.BtnClearCache.TabIndex = 95
        Me.BtnClearCache.Text = "Clear browser cache"
        Me.BtnClearCache.UseVisualStyleBackColor = False
        '
        'Browser_GPU
        '
        Me.Browser_GPU.Appearance = System.Windows.Forms.Appearance.Button
        Me.Browser_GPU.AutoSize = True
        Me.Browser_GPU.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Browser_GPU.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Browser_GPU.Dock = System.Windows.Forms.DockStyle.Left
        Me.Browser_GPU.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Browser_GPU.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Browser_GPU.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Browser_GPU.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Browser_GPU.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Browser_GPU.Image = My.Resources.Resources.slider
        Me.Browser_GPU.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Browser_GPU.Location = New System.Drawing.Point(183, 104)
        Me.Browser_GPU.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.Browser_GPU.MinimumSize = New System.Drawing.Size(100, 0)
        Me.Browser_GPU.Name = "Browser_GPU"
        Me.Browser_GPU.Size = New System.Drawing.Size(100, 32)
        Me.Browser_GPU.TabIndex = 91
        Me.Browser_GPU.Text = "No"
        Me.Browser_GPU.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Browser_GPU.UseVisualStyleBackColor = False
        Me.Browser_GPU.UseYesNo = True
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label73.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label73.Location = New System.Drawing.Point(3, 105)
        Me.Label73.Margin = New System.Windows.Forms.Padding(3)
        Me.Label73.Name = "Label73"
        Me.Label73.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label73.Size = New System.Drawing.Size(174, 30)
        Me.Label73.TabIndex = 90
        Me.Label73.Text = "Disable GPU"
        Me.Label73.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnClearCookies
        '
        Me.BtnClearCookies.AutoSize = True
        Me.BtnClearCookies.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnClearCookies.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtnClearCookies.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnClearCookies.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnClearCookies.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnClearCookies.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnClearCookies.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnClearCookies.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnClearCookies.Location = New System.Drawing.Point(183, 257)
        Me.BtnClearCookies.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.BtnClearCookies.Name = "BtnClearCookies"
        Me.BtnClearCookies.Size = New System.Drawing.Size(174, 29)
        Me.BtnClearCookies.TabIndex = 86
        Me.BtnClearCookies.Text = "Clear browser cookies"
        Me.BtnClearCookies.UseVisualStyleBackColor = False
        '
        'Browser_SearchUrl
        '
        Me.Browser_SearchUrl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbBrowser.SetColumnSpan(Me.Browser_SearchUrl, 3)
        Me.Browser_SearchUrl.Dock = System.Windows.Forms.DockStyle.Top
        Me.Browser_SearchUrl.ForeColor = System.Drawing.Color.Gray
        Me.Browser_SearchUrl.Location = New System.Drawing.Point(185, 38)
        Me.Browser_SearchUrl.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.Browser_SearchUrl.Name = "Browser_SearchUrl"
        Me.Browser_SearchUrl.Size = New System.Drawing.Size(532, 18)
        Me.Browser_SearchUrl.TabIndex = 82
        Me.Browser_SearchUrl.Text = "http://www.google.co.uk/search?q={1}"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.tbBrowser.SetColumnSpan(Me.Label7, 4)
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label7.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(3, 222)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3)
        Me.Label7.Name = "Label7"
        Me.Label7.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label7.Size = New System.Drawing.Size(715, 29)
        Me.Label7.TabIndex = 57
        Me.Label7.Text = "Cache "
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label7.UseMnemonic = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(3, 69)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label1.Size = New System.Drawing.Size(174, 30)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "Start zoom"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Browser_Zoom
        '
        Me.Browser_Zoom.BackColor = System.Drawing.Color.White
        Me.Browser_Zoom.Dock = System.Windows.Forms.DockStyle.Left
        Me.Browser_Zoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Browser_Zoom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Browser_Zoom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Browser_Zoom.FormattingEnabled = True
        Me.Browser_Zoom.Items.AddRange(New Object() {"100%", "110%", "120%", "130%", "140%", "150%"})
        Me.Browser_Zoom.Location = New System.Drawing.Point(184, 70)
        Me.Browser_Zoom.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.Browser_Zoom.Name = "Browser_Zoom"
        Me.Browser_Zoom.Size = New System.Drawing.Size(100, 25)
        Me.Browser_Zoom.TabIndex = 47
        Me.Browser_Zoom.Tag = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.tbBrowser.SetColumnSpan(Me.Label2, 4)
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(3, 146)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label2.Size = New System.Drawing.Size(715, 29)
        Me.Label2.TabIndex = 49
        Me.Label2.Text = "Queuing "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.UseMnemonic = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(3, 181)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label4.Size = New System.Drawing.Size(174, 30)
        Me.Label4.TabIndex = 48
        Me.Label4.Text = "Next page after queueing"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label4.UseMnemonic = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.tbBrowser.SetColumnSpan(Me.Label3, 4)
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(3, 3)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 2, 8, 4)
        Me.Label3.Size = New System.Drawing.Size(715, 23)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "General "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.UseMnemonic = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(3, 33)
        Me.Label24.Margin = New System.Windows.Forms.Padding(3)
        Me.Label24.Name = "Label24"
        Me.Label24.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label24.Size = New System.Drawing.Size(174, 30)
        Me.Label24.TabIndex = 42
        Me.Label24.Text = "Search Url"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(363, 181)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label5.Size = New System.Drawing.Size(174, 30)
        Me.Label5.TabIndex = 52
        Me.Label5.Text = "Queue on next page"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Queue_Select_I
        '
        Me.Queue_Select_I.BackColor = System.Drawing.Color.White
        Me.Queue_Select_I.Dock = System.Windows.Forms.DockStyle.Left
        Me.Queue_Select_I.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Queue_Select_I.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Queue_Select_I.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Queue_Select_I.FormattingEnabled = True
        Me.Queue_Select_I.Items.AddRange(New Object() {"None", "All", "Uncollected"})
        Me.Queue_Select_I.Location = New System.Drawing.Point(544, 182)
        Me.Queue_Select_I.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.Queue_Select_I.Name = "Queue_Select_I"
        Me.Queue_Select_I.Size = New System.Drawing.Size(100, 25)
        Me.Queue_Select_I.TabIndex = 53
        '
        'Queue_Navigate
        '
        Me.Queue_Navigate.Appearance = System.Windows.Forms.Appearance.Button
        Me.Queue_Navigate.AutoSize = True
        Me.Queue_Navigate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Queue_Navigate.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Queue_Navigate.Dock = System.Windows.Forms.DockStyle.Left
        Me.Queue_Navigate.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Queue_Navigate.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Queue_Navigate.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Queue_Navigate.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Queue_Navigate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Queue_Navigate.Image = My.Resources.Resources.slider
        Me.Queue_Navigate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Queue_Navigate.Location = New System.Drawing.Point(183, 180)
        Me.Queue_Navigate.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.Queue_Navigate.MinimumSize = New System.Drawing.Size(100, 0)
        Me.Queue_Navigate.Name = "Queue_Navigate"
        Me.Queue_Navigate.Size = New System.Drawing.Size(100, 32)
        Me.Queue_Navigate.TabIndex = 83
        Me.Queue_Navigate.Text = "No"
        Me.Queue_Navigate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Queue_Navigate.UseVisualStyleBackColor = False
        Me.Queue_Navigate.UseYesNo = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(363, 69)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3)
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label6.Size = New System.Drawing.Size(174, 30)
        Me.Label6.TabIndex = 56
        Me.Label6.Text = "Autofill login"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnEditAuto
        '
        Me.BtnEditAuto.AutoSize = True
        Me.BtnEditAuto.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnEditAuto.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtnEditAuto.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnEditAuto.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnEditAuto.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnEditAuto.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnEditAuto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnEditAuto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnEditAuto.Location = New System.Drawing.Point(543, 69)
        Me.BtnEditAuto.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.BtnEditAuto.Name = "BtnEditAuto"
        Me.BtnEditAuto.Size = New System.Drawing.Size(175, 29)
        Me.BtnEditAuto.TabIndex = 87
        Me.BtnEditAuto.Text = "Edit Autofill"
        Me.BtnEditAuto.UseVisualStyleBackColor = False
        '
        'tpCollect
        '
        Me.tpCollect.AutoScroll = True
        Me.tpCollect.BackColor = System.Drawing.Color.White
        Me.tpCollect.Controls.Add(Me.tbCollect)
        Me.tpCollect.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tpCollect.Location = New System.Drawing.Point(4, 4)
        Me.tpCollect.Margin = New System.Windows.Forms.Padding(0)
        Me.tpCollect.Name = "tpCollect"
        Me.tpCollect.Padding = New System.Windows.Forms.Padding(5, 0, 4, 0)
        Me.tpCollect.Size = New System.Drawing.Size(746, 621)
        Me.tpCollect.TabIndex = 1
        Me.tpCollect.Text = "Collect"
        '
        'tbCollect
        '
        Me.tbCollect.AutoMargins = True
        Me.tbCollect.AutoScrollMargin = New System.Drawing.Size(0, 200)
        Me.tbCollect.AutoSize = True
        Me.tbCollect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tbCollect.BackColor = System.Drawing.Color.Transparent
        Me.tbCollect.ColumnCount = 4
        Me.tbCollect.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbCollect.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbCollect.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbCollect.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbCollect.Controls.Add(Me.Label34, 2, 17)
        Me.tbCollect.Controls.Add(Me.Collect_BoxSize, 3, 4)
        Me.tbCollect.Controls.Add(Me.Label33, 0, 17)
        Me.tbCollect.Controls.Add(Me.Label32, 0, 14)
        Me.tbCollect.Controls.Add(Me.VAT_SameEEC, 3, 13)
        Me.tbCollect.Controls.Add(Me.Label31, 2, 13)
        Me.tbCollect.Controls.Add(Me.Label30, 2, 12)
        Me.tbCollect.Controls.Add(Me.LstVATNos, 1, 14)
        Me.tbCollect.Controls.Add(Me.Label27, 2, 14)
        Me.tbCollect.Controls.Add(Me.VAT_Channels, 1, 17)
        Me.tbCollect.Controls.Add(Me.VAT_UseFlat, 3, 11)
        Me.tbCollect.Controls.Add(Me.Label29, 2, 11)
        Me.tbCollect.Controls.Add(Me.Label28, 0, 12)
        Me.tbCollect.Controls.Add(Me.Label26, 0, 11)
        Me.tbCollect.Controls.Add(Me.TxtVATNo, 2, 15)
        Me.tbCollect.Controls.Add(Me.Label18, 0, 10)
        Me.tbCollect.Controls.Add(Me.btDown, 2, 9)
        Me.tbCollect.Controls.Add(Me.btUp, 2, 8)
        Me.tbCollect.Controls.Add(Me.Collect_Priority, 1, 8)
        Me.tbCollect.Controls.Add(Me.Label12, 0, 8)
        Me.tbCollect.Controls.Add(Me.Label11, 2, 6)
        Me.tbCollect.Controls.Add(Me.Collect_CombineAll, 3, 6)
        Me.tbCollect.Controls.Add(Me.VAT_FlatRate, 3, 12)
        Me.tbCollect.Controls.Add(Me.Label10, 2, 7)
        Me.tbCollect.Controls.Add(Me.Collect_Group, 3, 7)
        Me.tbCollect.Controls.Add(Me.VAT_ItemExc, 3, 17)
        Me.tbCollect.Controls.Add(Me.VAT_Reduced, 1, 12)
        Me.tbCollect.Controls.Add(Me.Label25, 2, 4)
        Me.tbCollect.Controls.Add(Me.VAT_Rate, 1, 11)
        Me.tbCollect.Controls.Add(Me.Label23, 2, 3)
        Me.tbCollect.Controls.Add(Me.Label13, 0, 2)
        Me.tbCollect.Controls.Add(Me.Label14, 0, 5)
        Me.tbCollect.Controls.Add(Me.Label15, 0, 6)
        Me.tbCollect.Controls.Add(Me.Label16, 0, 0)
        Me.tbCollect.Controls.Add(Me.Label17, 0, 1)
        Me.tbCollect.Controls.Add(Me.Records_SortInvert, 3, 3)
        Me.tbCollect.Controls.Add(Me.Label19, 0, 3)
        Me.tbCollect.Controls.Add(Me.Custom_KeepFor, 1, 2)
        Me.tbCollect.Controls.Add(Me.Records_SortName1, 1, 3)
        Me.tbCollect.Controls.Add(Me.Label22, 0, 4)
        Me.tbCollect.Controls.Add(Me.Records_SortName2, 1, 4)
        Me.tbCollect.Controls.Add(Me.Collect_Combine_I, 1, 6)
        Me.tbCollect.Controls.Add(Me.Trail_KeepFor, 1, 1)
        Me.tbCollect.Controls.Add(Me.Label20, 2, 1)
        Me.tbCollect.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbCollect.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tbCollect.Location = New System.Drawing.Point(5, 0)
        Me.tbCollect.Margin = New System.Windows.Forms.Padding(0, 0, 0, 64)
        Me.tbCollect.Name = "tbCollect"
        Me.tbCollect.RowCount = 20
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbCollect.Size = New System.Drawing.Size(725, 706)
        Me.tbCollect.TabIndex = 1
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label28.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label28.Location = New System.Drawing.Point(3, 437)
        Me.Label28.Margin = New System.Windows.Forms.Padding(3)
        Me.Label28.Name = "Label28"
        Me.Label28.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label28.Size = New System.Drawing.Size(175, 30)
        Me.Label28.TabIndex = 109
        Me.Label28.Text = "Reduced rate VAT (%)"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label28.UseMnemonic = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.tbCollect.SetColumnSpan(Me.Label18, 4)
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label18.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(3, 366)
        Me.Label18.Margin = New System.Windows.Forms.Padding(3)
        Me.Label18.Name = "Label18"
        Me.Label18.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label18.Size = New System.Drawing.Size(719, 29)
        Me.Label18.TabIndex = 107
        Me.Label18.Text = "VAT "
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label18.UseMnemonic = False
        '
        'VAT_Reduced
        '
        Me.VAT_Reduced.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.VAT_Reduced.Dock = System.Windows.Forms.DockStyle.Left
        Me.VAT_Reduced.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.VAT_Reduced.Location = New System.Drawing.Point(186, 442)
        Me.VAT_Reduced.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.VAT_Reduced.Name = "VAT_Reduced"
        Me.VAT_Reduced.Size = New System.Drawing.Size(98, 18)
        Me.VAT_Reduced.TabIndex = 1
        Me.VAT_Reduced.Text = "5"
        Me.VAT_Reduced.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.tbCollect.SetColumnSpan(Me.Label14, 4)
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label14.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(3, 182)
        Me.Label14.Margin = New System.Windows.Forms.Padding(3)
        Me.Label14.Name = "Label14"
        Me.Label14.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label14.Size = New System.Drawing.Size(719, 29)
        Me.Label14.TabIndex = 49
        Me.Label14.Text = "Sales to same address "
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label14.UseMnemonic = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.tbCollect.SetColumnSpan(Me.Label16, 4)
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label16.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(3, 3)
        Me.Label16.Margin = New System.Windows.Forms.Padding(3)
        Me.Label16.Name = "Label16"
        Me.Label16.Padding = New System.Windows.Forms.Padding(0, 2, 8, 4)
        Me.Label16.Size = New System.Drawing.Size(719, 23)
        Me.Label16.TabIndex = 50
        Me.Label16.Text = "Collecting "
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label16.UseMnemonic = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(365, 33)
        Me.Label20.Margin = New System.Windows.Forms.Padding(3)
        Me.Label20.Name = "Label20"
        Me.Label20.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.tbCollect.SetRowSpan(Me.Label20, 2)
        Me.Label20.Size = New System.Drawing.Size(175, 66)
        Me.Label20.TabIndex = 124
        Me.Label20.Text = "Months"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tpRecords
        '
        Me.tpRecords.AutoScroll = True
        Me.tpRecords.BackColor = System.Drawing.Color.White
        Me.tpRecords.Controls.Add(Me.tbRecords)
        Me.tpRecords.Location = New System.Drawing.Point(4, 4)
        Me.tpRecords.Margin = New System.Windows.Forms.Padding(0)
        Me.tpRecords.Name = "tpRecords"
        Me.tpRecords.Padding = New System.Windows.Forms.Padding(5, 0, 20, 0)
        Me.tpRecords.Size = New System.Drawing.Size(746, 621)
        Me.tpRecords.TabIndex = 2
        Me.tpRecords.Text = "Records"
        '
        'tbRecords
        '
        Me.tbRecords.AutoMargins = True
        Me.tbRecords.AutoSize = True
        Me.tbRecords.ColumnCount = 4
        Me.tbRecords.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbRecords.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbRecords.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbRecords.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbRecords.Controls.Add(Me.Label174, 2, 11)
        Me.tbRecords.Controls.Add(Me.Records_MatchSKU, 3, 11)
        Me.tbRecords.Controls.Add(Me.Label169, 0, 12)
        Me.tbRecords.Controls.Add(Me.Records_NoMetrics, 1, 12)
        Me.tbRecords.Controls.Add(Me.Label168, 2, 6)
        Me.tbRecords.Controls.Add(Me.Options_ClearSearch, 3, 6)
        Me.tbRecords.Controls.Add(Me.ExtractMetrics, 3, 12)
        Me.tbRecords.Controls.Add(Me.Label164, 0, 11)
        Me.tbRecords.Controls.Add(Me.Records_UseStored, 1, 11)
        Me.tbRecords.Controls.Add(Me.Label163, 0, 10)
        Me.tbRecords.Controls.Add(Me.Label48, 2, 8)
        Me.tbRecords.Controls.Add(Me.Label47, 0, 8)
        Me.tbRecords.Controls.Add(Me.Shipping_Holidays, 1, 8)
        Me.tbRecords.Controls.Add(Me.Label46, 0, 7)
        Me.tbRecords.Controls.Add(Me.Label45, 2, 5)
        Me.tbRecords.Controls.Add(Me.Records_Print64, 3, 5)
        Me.tbRecords.Controls.Add(Me.Label44, 0, 5)
        Me.tbRecords.Controls.Add(Me.Label43, 0, 6)
        Me.tbRecords.Controls.Add(Me.Records_ScanSelect, 1, 5)
        Me.tbRecords.Controls.Add(Me.Options_CompleteAfter, 1, 6)
        Me.tbRecords.Controls.Add(Me.Label42, 0, 4)
        Me.tbRecords.Controls.Add(Me.Label41, 2, 3)
        Me.tbRecords.Controls.Add(Me.Options_ShowFilter, 3, 3)
        Me.tbRecords.Controls.Add(Me.Label40, 0, 3)
        Me.tbRecords.Controls.Add(Me.Options_FastDisplay, 3, 2)
        Me.tbRecords.Controls.Add(Me.Label39, 2, 2)
        Me.tbRecords.Controls.Add(Me.Label38, 2, 1)
        Me.tbRecords.Controls.Add(Me.Label37, 0, 2)
        Me.tbRecords.Controls.Add(Me.Label36, 0, 1)
        Me.tbRecords.Controls.Add(Me.Options_AfterPrint, 1, 3)
        Me.tbRecords.Controls.Add(Me.Options_Billing, 3, 1)
        Me.tbRecords.Controls.Add(Me.Options_ChangeView, 1, 2)
        Me.tbRecords.Controls.Add(Me.Label35, 0, 0)
        Me.tbRecords.Controls.Add(Me.Options_KeepRecent, 1, 1)
        Me.tbRecords.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbRecords.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tbRecords.Location = New System.Drawing.Point(5, 0)
        Me.tbRecords.Margin = New System.Windows.Forms.Padding(0)
        Me.tbRecords.Name = "tbRecords"
        Me.tbRecords.RowCount = 14
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbRecords.Size = New System.Drawing.Size(721, 494)
        Me.tbRecords.TabIndex = 0
        '
        'Label174
        '
        Me.Label174.AutoSize = True
        Me.Label174.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label174.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label174.Location = New System.Drawing.Point(363, 405)
        Me.Label174.Margin = New System.Windows.Forms.Padding(3)
        Me.Label174.Name = "Label174"
        Me.Label174.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label174.Size = New System.Drawing.Size(174, 30)
        Me.Label174.TabIndex = 152
        Me.Label174.Text = "Match stored by SKU"
        Me.Label174.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Records_MatchSKU
        '
        Me.Records_MatchSKU.Appearance = System.Windows.Forms.Appearance.Button
        Me.Records_MatchSKU.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Records_MatchSKU.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Records_MatchSKU.Dock = System.Windows.Forms.DockStyle.Left
        Me.Records_MatchSKU.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Records_MatchSKU.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Records_MatchSKU.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Records_MatchSKU.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Records_MatchSKU.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Records_MatchSKU.Image = CType(resources.GetObject("Records_MatchSKU.Image"), System.Drawing.Image)
        Me.Records_MatchSKU.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Records_MatchSKU.Location = New System.Drawing.Point(543, 404)
        Me.Records_MatchSKU.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.Records_MatchSKU.Name = "Records_MatchSKU"
        Me.Records_MatchSKU.Size = New System.Drawing.Size(102, 32)
        Me.Records_MatchSKU.TabIndex = 151
        Me.Records_MatchSKU.Text = "No"
        Me.Records_MatchSKU.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Records_MatchSKU.UseVisualStyleBackColor = False
        Me.Records_MatchSKU.UseYesNo = True
        '
        'Label169
        '
        Me.Label169.AutoSize = True
        Me.Label169.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label169.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label169.Location = New System.Drawing.Point(3, 441)
        Me.Label169.Margin = New System.Windows.Forms.Padding(3)
        Me.Label169.Name = "Label169"
        Me.Label169.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label169.Size = New System.Drawing.Size(174, 30)
        Me.Label169.TabIndex = 150
        Me.Label169.Text = "Ignore channel metrics"
        Me.Label169.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Records_NoMetrics
        '
        Me.Records_NoMetrics.Appearance = System.Windows.Forms.Appearance.Button
        Me.Records_NoMetrics.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Records_NoMetrics.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Records_NoMetrics.Dock = System.Windows.Forms.DockStyle.Left
        Me.Records_NoMetrics.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Records_NoMetrics.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Records_NoMetrics.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Records_NoMetrics.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Records_NoMetrics.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Records_NoMetrics.Image = CType(resources.GetObject("Records_NoMetrics.Image"), System.Drawing.Image)
        Me.Records_NoMetrics.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Records_NoMetrics.Location = New System.Drawing.Point(183, 440)
        Me.Records_NoMetrics.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.Records_NoMetrics.Name = "Records_NoMetrics"
        Me.Records_NoMetrics.Size = New System.Drawing.Size(102, 32)
        Me.Records_NoMetrics.TabIndex = 149
        Me.Records_NoMetrics.Text = "No"
        Me.Records_NoMetrics.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Records_NoMetrics.UseVisualStyleBackColor = False
        Me.Records_NoMetrics.UseYesNo = True
        '
        'Label168
        '
        Me.Label168.AutoSize = True
        Me.Label168.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label168.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label168.Location = New System.Drawing.Point(363, 217)
        Me.Label168.Margin = New System.Windows.Forms.Padding(3)
        Me.Label168.Name = "Label168"
        Me.Label168.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label168.Size = New System.Drawing.Size(174, 30)
        Me.Label168.TabIndex = 148
        Me.Label168.Text = "Clear search on close"
        Me.Label168.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Options_ClearSearch
        '
        Me.Options_ClearSearch.Appearance = System.Windows.Forms.Appearance.Button
        Me.Options_ClearSearch.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Options_ClearSearch.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Options_ClearSearch.Checked = True
        Me.Options_ClearSearch.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Options_ClearSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.Options_ClearSearch.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Options_ClearSearch.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Options_ClearSearch.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Options_ClearSearch.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Options_ClearSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Options_ClearSearch.Image = CType(resources.GetObject("Options_ClearSearch.Image"), System.Drawing.Image)
        Me.Options_ClearSearch.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Options_ClearSearch.Location = New System.Drawing.Point(543, 216)
        Me.Options_ClearSearch.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.Options_ClearSearch.Name = "Options_ClearSearch"
        Me.Options_ClearSearch.Size = New System.Drawing.Size(102, 32)
        Me.Options_ClearSearch.TabIndex = 147
        Me.Options_ClearSearch.Text = "Yes"
        '
    End Sub

End Class
