Partial Class Options2Dlg
    Inherits HForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Options2Dlg))
        Me.BtnRepair.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnRepair.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtnRepair.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnRepair.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnRepair.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnRepair.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnRepair.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRepair.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnRepair.Location = New System.Drawing.Point(514, 43)
        Me.BtnRepair.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.BtnRepair.Name = "BtnRepair"
        Me.BtnRepair.Size = New System.Drawing.Size(162, 27)
        Me.BtnRepair.TabIndex = 187
        Me.BtnRepair.Text = "Run"
        Me.tTip.SetToolTip(Me.BtnRepair, "Run system option")
        Me.BtnRepair.UseVisualStyleBackColor = False
        '
        'BtnExCredentials
        '
        Me.BtnExCredentials.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnExCredentials.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtnExCredentials.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnExCredentials.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnExCredentials.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnExCredentials.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnExCredentials.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnExCredentials.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnExCredentials.Location = New System.Drawing.Point(4, 203)
        Me.BtnExCredentials.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.BtnExCredentials.Name = "BtnExCredentials"
        Me.BtnExCredentials.Size = New System.Drawing.Size(161, 26)
        Me.BtnExCredentials.TabIndex = 145
        Me.BtnExCredentials.Text = "Edit credentials"
        Me.tTip.SetToolTip(Me.BtnExCredentials, "Open the credentials dialog")
        Me.BtnExCredentials.UseVisualStyleBackColor = False
        '
        'tbOptions
        '
        Me.tbOptions.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.tbOptions.Controls.Add(Me.tpBrowse)
        Me.tbOptions.Controls.Add(Me.tpCollect)
        Me.tbOptions.Controls.Add(Me.tpRecords)
        Me.tbOptions.Controls.Add(Me.tpExpress)
        Me.tbOptions.Controls.Add(Me.tpSync)
        Me.tbOptions.Controls.Add(Me.tpPrinting)
        Me.tbOptions.Controls.Add(Me.tpEmail)
        Me.tbOptions.Controls.Add(Me.tpShipping)
        Me.tbOptions.Controls.Add(Me.tpInvoice)
        Me.tbOptions.Controls.Add(Me.tpSettings)
        Me.tbOptions.Controls.Add(Me.tpSystem)
        Me.tbOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbOptions.ItemSize = New System.Drawing.Size(0, 12)
        Me.tbOptions.Location = New System.Drawing.Point(150, 0)
        Me.tbOptions.Margin = New System.Windows.Forms.Padding(0)
        Me.tbOptions.Name = "tbOptions"
        Me.tbOptions.Padding = New System.Drawing.Point(0, 0)
        Me.tbOptions.SelectedIndex = 0
        Me.tbOptions.Size = New System.Drawing.Size(714, 525)
        Me.tbOptions.TabIndex = 7
        '
        'tpBrowse
        '
        Me.tpBrowse.AutoScroll = True
        Me.tpBrowse.BackColor = System.Drawing.Color.White
        Me.tpBrowse.Controls.Add(Me.tbBrowse)
        Me.tpBrowse.Location = New System.Drawing.Point(4, 4)
        Me.tpBrowse.Margin = New System.Windows.Forms.Padding(0)
        Me.tpBrowse.Name = "tpBrowse"
        Me.tpBrowse.Padding = New System.Windows.Forms.Padding(5, 0, 20, 0)
        Me.tpBrowse.Size = New System.Drawing.Size(706, 505)
        Me.tpBrowse.TabIndex = 0
        Me.tpBrowse.Text = "Browse"
        '
        'tbBrowse
        '
        Me.tbBrowse.AutoSize = True
        Me.tbBrowse.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tbBrowse.BackColor = System.Drawing.Color.Transparent
        Me.tbBrowse.ColumnCount = 4
        Me.tbBrowse.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbBrowse.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbBrowse.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbBrowse.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbBrowse.Controls.Add(Me.BtnClearCookies, 3, 10)
        Me.tbBrowse.Controls.Add(Me.Browser_SearchUrl, 1, 1)
        Me.tbBrowse.Controls.Add(Me.Label9, 0, 7)
        Me.tbBrowse.Controls.Add(Me.Label8, 0, 6)
        Me.tbBrowse.Controls.Add(Me.Label7, 0, 5)
        Me.tbBrowse.Controls.Add(Me.Label1, 0, 2)
        Me.tbBrowse.Controls.Add(Me.Browser_Zoom, 1, 2)
        Me.tbBrowse.Controls.Add(Me.Label2, 0, 3)
        Me.tbBrowse.Controls.Add(Me.Label4, 0, 4)
        Me.tbBrowse.Controls.Add(Me.Label3, 0, 0)
        Me.tbBrowse.Controls.Add(Me.Label24, 0, 1)
        Me.tbBrowse.Controls.Add(Me.Label5, 2, 4)
        Me.tbBrowse.Controls.Add(Me.Queue_Select_I, 3, 4)
        Me.tbBrowse.Controls.Add(Me.Queue_Navigate, 1, 4)
        Me.tbBrowse.Controls.Add(Me.BtnHostSelect, 3, 7)
        Me.tbBrowse.Controls.Add(Me.BtnHostClear, 3, 8)
        Me.tbBrowse.Controls.Add(Me.Label6, 2, 2)
        Me.tbBrowse.Controls.Add(Me.BtnEditAuto, 3, 2)
        Me.tbBrowse.Controls.Add(Me.TxtHostFilter, 1, 6)
        Me.tbBrowse.Controls.Add(Me.TblDomains, 1, 7)
        Me.tbBrowse.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbBrowse.Location = New System.Drawing.Point(5, 0)
        Me.tbBrowse.Name = "tbBrowse"
        Me.tbBrowse.RowCount = 11
        Me.tbBrowse.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbBrowse.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbBrowse.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbBrowse.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbBrowse.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbBrowse.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbBrowse.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbBrowse.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbBrowse.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbBrowse.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbBrowse.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbBrowse.Size = New System.Drawing.Size(681, 368)
        Me.tbBrowse.TabIndex = 0
        '
        'BtnClearCookies
        '
        Me.BtnClearCookies.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnClearCookies.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtnClearCookies.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnClearCookies.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnClearCookies.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnClearCookies.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnClearCookies.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnClearCookies.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnClearCookies.Location = New System.Drawing.Point(514, 339)
        Me.BtnClearCookies.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.BtnClearCookies.Name = "BtnClearCookies"
        Me.BtnClearCookies.Size = New System.Drawing.Size(162, 27)
        Me.BtnClearCookies.TabIndex = 86
        Me.BtnClearCookies.Text = "Clear Cookies"
        Me.BtnClearCookies.UseVisualStyleBackColor = False
        '
        'Browser_SearchUrl
        '
        Me.Browser_SearchUrl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbBrowse.SetColumnSpan(Me.Browser_SearchUrl, 3)
        Me.Browser_SearchUrl.Dock = System.Windows.Forms.DockStyle.Top
        Me.Browser_SearchUrl.Location = New System.Drawing.Point(174, 40)
        Me.Browser_SearchUrl.Margin = New System.Windows.Forms.Padding(4, 8, 4, 5)
        Me.Browser_SearchUrl.Name = "Browser_SearchUrl"
        Me.Browser_SearchUrl.Size = New System.Drawing.Size(503, 16)
        Me.Browser_SearchUrl.TabIndex = 82
        Me.Browser_SearchUrl.Text = "http://www.google.co.uk/search?q={1}"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(3, 243)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3)
        Me.Label9.Name = "Label9"
        Me.Label9.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label9.Size = New System.Drawing.Size(164, 26)
        Me.Label9.TabIndex = 76
        Me.Label9.Text = "Domains"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label9.UseMnemonic = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(3, 211)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3)
        Me.Label8.Name = "Label8"
        Me.Label8.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label8.Size = New System.Drawing.Size(164, 26)
        Me.Label8.TabIndex = 59
        Me.Label8.Text = "Filter domains"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label8.UseMnemonic = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.tbBrowse.SetColumnSpan(Me.Label7, 4)
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label7.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(0, 179)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label7.Size = New System.Drawing.Size(681, 29)
        Me.Label7.TabIndex = 57
        Me.Label7.Text = "Cache"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label7.UseMnemonic = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(3, 67)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label1.Size = New System.Drawing.Size(164, 26)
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
        Me.Browser_Zoom.Location = New System.Drawing.Point(173, 68)
        Me.Browser_Zoom.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.Browser_Zoom.Name = "Browser_Zoom"
        Me.Browser_Zoom.Size = New System.Drawing.Size(96, 24)
        Me.Browser_Zoom.TabIndex = 47
        Me.Browser_Zoom.Tag = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.tbBrowse.SetColumnSpan(Me.Label2, 4)
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(0, 107)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label2.Size = New System.Drawing.Size(681, 29)
        Me.Label2.TabIndex = 49
        Me.Label2.Text = "Queuing"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.UseMnemonic = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(3, 139)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label4.Size = New System.Drawing.Size(164, 26)
        Me.Label4.TabIndex = 48
        Me.Label4.Text = "Next page after queueing"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label4.UseMnemonic = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.tbBrowse.SetColumnSpan(Me.Label3, 4)
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label3.Size = New System.Drawing.Size(681, 29)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "General"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.UseMnemonic = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(3, 35)
        Me.Label24.Margin = New System.Windows.Forms.Padding(3)
        Me.Label24.Name = "Label24"
        Me.Label24.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label24.Size = New System.Drawing.Size(164, 26)
        Me.Label24.TabIndex = 42
        Me.Label24.Text = "Search Url"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(343, 139)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label5.Size = New System.Drawing.Size(164, 26)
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
        Me.Queue_Select_I.Items.AddRange(New Object() {"None", "All", "Uncollected", "Special"})
        Me.Queue_Select_I.Location = New System.Drawing.Point(513, 140)
        Me.Queue_Select_I.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.Queue_Select_I.Name = "Queue_Select_I"
        Me.Queue_Select_I.Size = New System.Drawing.Size(100, 24)
        Me.Queue_Select_I.TabIndex = 53
        '
        'Queue_Navigate
        '
        Me.Queue_Navigate.Appearance = System.Windows.Forms.Appearance.Button
        Me.Queue_Navigate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Queue_Navigate.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Queue_Navigate.Dock = System.Windows.Forms.DockStyle.Left
        Me.Queue_Navigate.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Queue_Navigate.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Queue_Navigate.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Queue_Navigate.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Queue_Navigate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Queue_Navigate.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.slider
        Me.Queue_Navigate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Queue_Navigate.Location = New System.Drawing.Point(172, 139)
        Me.Queue_Navigate.Margin = New System.Windows.Forms.Padding(2, 3, 3, 3)
        Me.Queue_Navigate.Name = "Queue_Navigate"
        Me.Queue_Navigate.Size = New System.Drawing.Size(100, 26)
        Me.Queue_Navigate.TabIndex = 83
        Me.Queue_Navigate.Text = "No"
        Me.Queue_Navigate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Queue_Navigate.UseVisualStyleBackColor = False
        Me.Queue_Navigate.UseYesNo = True
        '
        'BtnHostSelect
        '
        Me.BtnHostSelect.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnHostSelect.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtnHostSelect.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnHostSelect.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnHostSelect.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnHostSelect.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnHostSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHostSelect.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnHostSelect.Location = New System.Drawing.Point(514, 243)
        Me.BtnHostSelect.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.BtnHostSelect.Name = "BtnHostSelect"
        Me.BtnHostSelect.Size = New System.Drawing.Size(162, 27)
        Me.BtnHostSelect.TabIndex = 84
        Me.BtnHostSelect.Text = "Select All"
        Me.BtnHostSelect.UseVisualStyleBackColor = False
        '
        'BtnHostClear
        '
        Me.BtnHostClear.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnHostClear.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtnHostClear.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnHostClear.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnHostClear.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnHostClear.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnHostClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHostClear.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnHostClear.Location = New System.Drawing.Point(514, 275)
        Me.BtnHostClear.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.BtnHostClear.Name = "BtnHostClear"
        Me.BtnHostClear.Size = New System.Drawing.Size(162, 27)
        Me.BtnHostClear.TabIndex = 85
        Me.BtnHostClear.Text = "Select None"
        Me.BtnHostClear.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(343, 67)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3)
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label6.Size = New System.Drawing.Size(164, 26)
        Me.Label6.TabIndex = 56
        Me.Label6.Text = "Autofill logins"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnEditAuto
        '
        Me.BtnEditAuto.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnEditAuto.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtnEditAuto.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnEditAuto.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnEditAuto.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnEditAuto.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnEditAuto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnEditAuto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnEditAuto.Location = New System.Drawing.Point(514, 67)
        Me.BtnEditAuto.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.BtnEditAuto.Name = "BtnEditAuto"
        Me.BtnEditAuto.Size = New System.Drawing.Size(162, 27)
        Me.BtnEditAuto.TabIndex = 87
        Me.BtnEditAuto.Text = "Edit "
        Me.BtnEditAuto.UseVisualStyleBackColor = False
        '
        'TxtHostFilter
        '
        Me.TxtHostFilter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbBrowse.SetColumnSpan(Me.TxtHostFilter, 2)
        Me.TxtHostFilter.Delay = 700
        Me.TxtHostFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtHostFilter.ForeColor = System.Drawing.Color.Gray
        Me.TxtHostFilter.Location = New System.Drawing.Point(174, 216)
        Me.TxtHostFilter.Margin = New System.Windows.Forms.Padding(4, 8, 4, 5)
        Me.TxtHostFilter.Name = "TxtHostFilter"
        Me.TxtHostFilter.Prompt = Nothing
        Me.TxtHostFilter.Size = New System.Drawing.Size(332, 16)
        Me.TxtHostFilter.TabIndex = 88
        '
        'TblDomains
        '
        Me.TblDomains.CheckBoxes = True
        Me.tbBrowse.SetColumnSpan(Me.TblDomains, 2)
        Me.TblDomains.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TblDomains.Highlight = True
        Me.TblDomains.Location = New System.Drawing.Point(173, 243)
        Me.TblDomains.Name = "TblDomains"
        Me.tbBrowse.SetRowSpan(Me.TblDomains, 4)
        Me.TblDomains.SelectedIndex = -1
        Me.TblDomains.Size = New System.Drawing.Size(334, 122)
        Me.TblDomains.Styles = Nothing
        Me.TblDomains.TabIndex = 89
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
        Me.tpCollect.Size = New System.Drawing.Size(706, 505)
        Me.tpCollect.TabIndex = 1
        Me.tpCollect.Text = "Collect"
        '
        'tbCollect
        '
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
        Me.tbCollect.Controls.Add(Me.Sorting_Invert, 3, 3)
        Me.tbCollect.Controls.Add(Me.Label19, 0, 3)
        Me.tbCollect.Controls.Add(Me.Custom_KeepFor, 1, 2)
        Me.tbCollect.Controls.Add(Me.Sorting_Sort1_I, 1, 3)
        Me.tbCollect.Controls.Add(Me.Label22, 0, 4)
        Me.tbCollect.Controls.Add(Me.Sorting_Sort2_I, 1, 4)
        Me.tbCollect.Controls.Add(Me.Collect_Combine_I, 1, 6)
        Me.tbCollect.Controls.Add(Me.Trail_KeepFor, 1, 1)
        Me.tbCollect.Controls.Add(Me.Label20, 2, 1)
        Me.tbCollect.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbCollect.Location = New System.Drawing.Point(5, 0)
        Me.tbCollect.Margin = New System.Windows.Forms.Padding(0, 0, 0, 64)
        Me.tbCollect.Name = "tbCollect"
        Me.tbCollect.RowCount = 20
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbCollect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbCollect.Size = New System.Drawing.Size(685, 654)
        Me.tbCollect.TabIndex = 1
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label28.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label28.Location = New System.Drawing.Point(3, 401)
        Me.Label28.Margin = New System.Windows.Forms.Padding(3)
        Me.Label28.Name = "Label28"
        Me.Label28.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label28.Size = New System.Drawing.Size(165, 26)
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
        Me.Label18.Location = New System.Drawing.Point(0, 337)
        Me.Label18.Margin = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label18.Size = New System.Drawing.Size(685, 29)
        Me.Label18.TabIndex = 107
        Me.Label18.Text = "VAT"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label18.UseMnemonic = False
        '
        'VAT_Reduced
        '
        Me.VAT_Reduced.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.VAT_Reduced.Dock = System.Windows.Forms.DockStyle.Left
        Me.VAT_Reduced.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.VAT_Reduced.Location = New System.Drawing.Point(175, 406)
        Me.VAT_Reduced.Margin = New System.Windows.Forms.Padding(4, 8, 4, 5)
        Me.VAT_Reduced.Name = "VAT_Reduced"
        Me.VAT_Reduced.Size = New System.Drawing.Size(96, 16)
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
        Me.Label14.Location = New System.Drawing.Point(0, 169)
        Me.Label14.Margin = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label14.Size = New System.Drawing.Size(685, 29)
        Me.Label14.TabIndex = 49
        Me.Label14.Text = "Sales to same address"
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
        Me.Label16.Location = New System.Drawing.Point(0, 0)
        Me.Label16.Margin = New System.Windows.Forms.Padding(0)
        Me.Label16.Name = "Label16"
        Me.Label16.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label16.Size = New System.Drawing.Size(685, 29)
        Me.Label16.TabIndex = 50
        Me.Label16.Text = "Collecting"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label16.UseMnemonic = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(345, 33)
        Me.Label20.Margin = New System.Windows.Forms.Padding(3)
        Me.Label20.Name = "Label20"
        Me.Label20.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.tbCollect.SetRowSpan(Me.Label20, 2)
        Me.Label20.Size = New System.Drawing.Size(165, 58)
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
        Me.tpRecords.Size = New System.Drawing.Size(706, 505)
        Me.tpRecords.TabIndex = 2
        Me.tpRecords.Text = "Records"
        '
        'tbRecords
        '
        Me.tbRecords.AutoSize = True
        Me.tbRecords.ColumnCount = 4
        Me.tbRecords.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbRecords.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbRecords.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbRecords.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbRecords.Controls.Add(Me.Button1, 1, 7)
        Me.tbRecords.Controls.Add(Me.Label49, 0, 7)
        Me.tbRecords.Controls.Add(Me.Label48, 2, 9)
        Me.tbRecords.Controls.Add(Me.Label47, 0, 9)
        Me.tbRecords.Controls.Add(Me.Shipping_Holidays, 1, 9)
        Me.tbRecords.Controls.Add(Me.Label46, 0, 8)
        Me.tbRecords.Controls.Add(Me.Label45, 2, 6)
        Me.tbRecords.Controls.Add(Me.Records_Print64, 3, 6)
        Me.tbRecords.Controls.Add(Me.Label44, 0, 6)
        Me.tbRecords.Controls.Add(Me.Label43, 2, 5)
        Me.tbRecords.Controls.Add(Me.Label21, 0, 5)
        Me.tbRecords.Controls.Add(Me.Records_ScanSelect, 1, 6)
        Me.tbRecords.Controls.Add(Me.Options_CompleteAfter, 3, 5)
        Me.tbRecords.Controls.Add(Me.Options_UploadCollected, 1, 5)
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
        Me.tbRecords.Location = New System.Drawing.Point(5, 0)
        Me.tbRecords.Margin = New System.Windows.Forms.Padding(0)
        Me.tbRecords.Name = "tbRecords"
        Me.tbRecords.RowCount = 13
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbRecords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbRecords.Size = New System.Drawing.Size(681, 430)
        Me.tbRecords.TabIndex = 0
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.tbRecords.SetColumnSpan(Me.Label48, 2)
        Me.Label48.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label48.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label48.Location = New System.Drawing.Point(343, 305)
        Me.Label48.Margin = New System.Windows.Forms.Padding(3)
        Me.Label48.Name = "Label48"
        Me.Label48.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label48.Size = New System.Drawing.Size(335, 26)
        Me.Label48.TabIndex = 105
        Me.Label48.Text = "1 per line in format dd-mm-yyyy"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label47.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label47.Location = New System.Drawing.Point(3, 305)
        Me.Label47.Margin = New System.Windows.Forms.Padding(3)
        Me.Label47.Name = "Label47"
        Me.Label47.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label47.Size = New System.Drawing.Size(164, 26)
        Me.Label47.TabIndex = 104
        Me.Label47.Text = "Holiday dates"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.tbRecords.SetColumnSpan(Me.Label46, 4)
        Me.Label46.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label46.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label46.Location = New System.Drawing.Point(0, 273)
        Me.Label46.Margin = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label46.Size = New System.Drawing.Size(681, 29)
        Me.Label46.TabIndex = 102
        Me.Label46.Text = "Shipping dates"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label46.UseMnemonic = False
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label45.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label45.Location = New System.Drawing.Point(343, 201)
        Me.Label45.Margin = New System.Windows.Forms.Padding(3)
        Me.Label45.Name = "Label45"
        Me.Label45.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label45.Size = New System.Drawing.Size(164, 26)
        Me.Label45.TabIndex = 101
        Me.Label45.Text = "Print 6x4 customs invoice"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Records_Print64
        '
        Me.Records_Print64.Appearance = System.Windows.Forms.Appearance.Button
        Me.Records_Print64.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Records_Print64.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Records_Print64.Dock = System.Windows.Forms.DockStyle.Left
        Me.Records_Print64.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Records_Print64.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Records_Print64.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Records_Print64.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Records_Print64.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Records_Print64.Image = CType(resources.GetObject("Records_Print64.Image"), System.Drawing.Image)
        Me.Records_Print64.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Records_Print64.Location = New System.Drawing.Point(513, 201)
        Me.Records_Print64.Name = "Records_Print64"
        Me.Records_Print64.Size = New System.Drawing.Size(100, 26)
        Me.Records_Print64.TabIndex = 100
        Me.Records_Print64.Text = "No"
        Me.Records_Print64.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Records_Print64.UseVisualStyleBackColor = False
        Me.Records_Print64.UseYesNo = True
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label44.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label44.Location = New System.Drawing.Point(3, 201)
        Me.Label44.Margin = New System.Windows.Forms.Padding(3)
        Me.Label44.Name = "Label44"
        Me.Label44.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label44.Size = New System.Drawing.Size(164, 26)
        Me.Label44.TabIndex = 99
        Me.Label44.Text = "Enter selects filtered records"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label43.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label43.Location = New System.Drawing.Point(343, 169)
        Me.Label43.Margin = New System.Windows.Forms.Padding(3)
        Me.Label43.Name = "Label43"
        Me.Label43.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label43.Size = New System.Drawing.Size(164, 26)
        Me.Label43.TabIndex = 98
        Me.Label43.Text = "Complete when shipped"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(3, 169)
        Me.Label21.Margin = New System.Windows.Forms.Padding(3)
        Me.Label21.Name = "Label21"
        Me.Label21.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label21.Size = New System.Drawing.Size(164, 26)
        Me.Label21.TabIndex = 97
        Me.Label21.Text = "Carrier labels in collected"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Records_ScanSelect
        '
        Me.Records_ScanSelect.Appearance = System.Windows.Forms.Appearance.Button
        Me.Records_ScanSelect.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Records_ScanSelect.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Records_ScanSelect.Dock = System.Windows.Forms.DockStyle.Left
        Me.Records_ScanSelect.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Records_ScanSelect.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Records_ScanSelect.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Records_ScanSelect.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Records_ScanSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Records_ScanSelect.Image = CType(resources.GetObject("Records_ScanSelect.Image"), System.Drawing.Image)
        Me.Records_ScanSelect.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Records_ScanSelect.Location = New System.Drawing.Point(173, 201)
        Me.Records_ScanSelect.Name = "Records_ScanSelect"
        Me.Records_ScanSelect.Size = New System.Drawing.Size(100, 26)
        Me.Records_ScanSelect.TabIndex = 96
        Me.Records_ScanSelect.Text = "No"
        Me.Records_ScanSelect.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Records_ScanSelect.UseVisualStyleBackColor = False
        Me.Records_ScanSelect.UseYesNo = True
        '
        'Options_CompleteAfter
        '
        Me.Options_CompleteAfter.Appearance = System.Windows.Forms.Appearance.Button
        Me.Options_CompleteAfter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Options_CompleteAfter.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Options_CompleteAfter.Dock = System.Windows.Forms.DockStyle.Left
        Me.Options_CompleteAfter.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Options_CompleteAfter.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Options_CompleteAfter.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Options_CompleteAfter.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Options_CompleteAfter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Options_CompleteAfter.Image = CType(resources.GetObject("Options_CompleteAfter.Image"), System.Drawing.Image)
        Me.Options_CompleteAfter.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Options_CompleteAfter.Location = New System.Drawing.Point(513, 169)
        Me.Options_CompleteAfter.Name = "Options_CompleteAfter"
        Me.Options_CompleteAfter.Size = New System.Drawing.Size(100, 26)
        Me.Options_CompleteAfter.TabIndex = 95
        Me.Options_CompleteAfter.Text = "No"
        Me.Options_CompleteAfter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Options_CompleteAfter.UseVisualStyleBackColor = False
        Me.Options_CompleteAfter.UseYesNo = True
        '
        'Options_UploadCollected
        '
        Me.Options_UploadCollected.Appearance = System.Windows.Forms.Appearance.Button
        Me.Options_UploadCollected.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Options_UploadCollected.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Options_UploadCollected.Dock = System.Windows.Forms.DockStyle.Left
        Me.Options_UploadCollected.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Options_UploadCollected.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Options_UploadCollected.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Options_UploadCollected.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Options_UploadCollected.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Options_UploadCollected.Image = CType(resources.GetObject("Options_UploadCollected.Image"), System.Drawing.Image)
        Me.Options_UploadCollected.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Options_UploadCollected.Location = New System.Drawing.Point(173, 169)
        Me.Options_UploadCollected.Name = "Options_UploadCollected"
        Me.Options_UploadCollected.Size = New System.Drawing.Size(100, 26)
        Me.Options_UploadCollected.TabIndex = 94
        Me.Options_UploadCollected.Text = "No"
        Me.Options_UploadCollected.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Options_UploadCollected.UseVisualStyleBackColor = False
        Me.Options_UploadCollected.UseYesNo = True
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.tbRecords.SetColumnSpan(Me.Label42, 4)
        Me.Label42.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label42.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label42.Location = New System.Drawing.Point(0, 137)
        Me.Label42.Margin = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.Label42.Name = "Label42"
        Me.Label42.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label42.Size = New System.Drawing.Size(681, 29)
        Me.Label42.TabIndex = 93
        Me.Label42.Text = "Options"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label42.UseMnemonic = False
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label41.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label41.Location = New System.Drawing.Point(343, 97)
        Me.Label41.Margin = New System.Windows.Forms.Padding(3)
        Me.Label41.Name = "Label41"
        Me.Label41.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label41.Size = New System.Drawing.Size(164, 26)
        Me.Label41.TabIndex = 92
        Me.Label41.Text = "Highlight filtered text"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Options_ShowFilter
        '
        Me.Options_ShowFilter.Appearance = System.Windows.Forms.Appearance.Button
        Me.Options_ShowFilter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Options_ShowFilter.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Options_ShowFilter.Dock = System.Windows.Forms.DockStyle.Left
        Me.Options_ShowFilter.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Options_ShowFilter.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Options_ShowFilter.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Options_ShowFilter.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Options_ShowFilter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Options_ShowFilter.Image = CType(resources.GetObject("Options_ShowFilter.Image"), System.Drawing.Image)
        Me.Options_ShowFilter.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Options_ShowFilter.Location = New System.Drawing.Point(513, 97)
        Me.Options_ShowFilter.Name = "Options_ShowFilter"
        Me.Options_ShowFilter.Size = New System.Drawing.Size(100, 26)
        Me.Options_ShowFilter.TabIndex = 91
        Me.Options_ShowFilter.Text = "No"
        Me.Options_ShowFilter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Options_ShowFilter.UseVisualStyleBackColor = False
        Me.Options_ShowFilter.UseYesNo = True
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label40.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label40.Location = New System.Drawing.Point(3, 97)
        Me.Label40.Margin = New System.Windows.Forms.Padding(3)
        Me.Label40.Name = "Label40"
        Me.Label40.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label40.Size = New System.Drawing.Size(164, 26)
        Me.Label40.TabIndex = 90
        Me.Label40.Text = "Dialog after print"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Options_FastDisplay
        '
        Me.Options_FastDisplay.Appearance = System.Windows.Forms.Appearance.Button
        Me.Options_FastDisplay.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Options_FastDisplay.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Options_FastDisplay.Dock = System.Windows.Forms.DockStyle.Left
        Me.Options_FastDisplay.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Options_FastDisplay.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Options_FastDisplay.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Options_FastDisplay.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Options_FastDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Options_FastDisplay.Image = CType(resources.GetObject("Options_FastDisplay.Image"), System.Drawing.Image)
        Me.Options_FastDisplay.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Options_FastDisplay.Location = New System.Drawing.Point(513, 65)
        Me.Options_FastDisplay.Name = "Options_FastDisplay"
        Me.Options_FastDisplay.Size = New System.Drawing.Size(100, 26)
        Me.Options_FastDisplay.TabIndex = 89
        Me.Options_FastDisplay.Text = "No"
        Me.Options_FastDisplay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Options_FastDisplay.UseVisualStyleBackColor = False
        Me.Options_FastDisplay.UseYesNo = True
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label39.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label39.Location = New System.Drawing.Point(343, 65)
        Me.Label39.Margin = New System.Windows.Forms.Padding(3)
        Me.Label39.Name = "Label39"
        Me.Label39.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label39.Size = New System.Drawing.Size(164, 26)
        Me.Label39.TabIndex = 88
        Me.Label39.Text = "Compact record display"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label38.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label38.Location = New System.Drawing.Point(343, 33)
        Me.Label38.Margin = New System.Windows.Forms.Padding(3)
        Me.Label38.Name = "Label38"
        Me.Label38.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label38.Size = New System.Drawing.Size(164, 26)
        Me.Label38.TabIndex = 87
        Me.Label38.Text = "Show billing address"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label37.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label37.Location = New System.Drawing.Point(3, 65)
        Me.Label37.Margin = New System.Windows.Forms.Padding(3)
        Me.Label37.Name = "Label37"
        Me.Label37.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label37.Size = New System.Drawing.Size(164, 26)
        Me.Label37.TabIndex = 86
        Me.Label37.Text = "Auto change record view"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label36.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label36.Location = New System.Drawing.Point(3, 33)
    End Sub
End Class
