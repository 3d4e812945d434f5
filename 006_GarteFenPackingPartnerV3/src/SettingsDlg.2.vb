Partial Friend Class SettingsDlg
    Inherits HelpForm


#Region "InitializeComponent"

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsDlg))
        Me.Options_ClearSearch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Options_ClearSearch.UseVisualStyleBackColor = False
        Me.Options_ClearSearch.UseYesNo = True
        Me.Label164.AutoSize = True
        Me.Label164.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label164.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label164.Location = New System.Drawing.Point(3, 405)
        Me.Label164.Margin = New System.Windows.Forms.Padding(3)
        Me.Label164.Name = "Label164"
        Me.Label164.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label164.Size = New System.Drawing.Size(174, 30)
        Me.Label164.TabIndex = 108
        Me.Label164.Text = "Use stored metrics"
        Me.Label164.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Records_UseStored.Appearance = System.Windows.Forms.Appearance.Button
        Me.Records_UseStored.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Records_UseStored.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Records_UseStored.Dock = System.Windows.Forms.DockStyle.Left
        Me.Records_UseStored.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Records_UseStored.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Records_UseStored.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Records_UseStored.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Records_UseStored.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Records_UseStored.Image = CType(resources.GetObject("Records_UseStored.Image"), System.Drawing.Image)
        Me.Records_UseStored.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Records_UseStored.Location = New System.Drawing.Point(183, 404)
        Me.Records_UseStored.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.Records_UseStored.Name = "Records_UseStored"
        Me.Records_UseStored.Size = New System.Drawing.Size(102, 32)
        Me.Records_UseStored.TabIndex = 107
        Me.Records_UseStored.Text = "No"
        Me.Records_UseStored.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Records_UseStored.UseVisualStyleBackColor = False
        Me.Records_UseStored.UseYesNo = True
        Me.Label163.AutoSize = True
        Me.Label163.BackColor = System.Drawing.Color.Transparent
        Me.tbRecords.SetColumnSpan(Me.Label163, 4)
        Me.Label163.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label163.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label163.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label163.Location = New System.Drawing.Point(3, 370)
        Me.Label163.Margin = New System.Windows.Forms.Padding(3)
        Me.Label163.Name = "Label163"
        Me.Label163.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label163.Size = New System.Drawing.Size(715, 29)
        Me.Label163.TabIndex = 106
        Me.Label163.Text = "Stored parcel metrics "
        Me.Label163.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label163.UseMnemonic = False
        Me.Label48.AutoSize = True
        Me.tbRecords.SetColumnSpan(Me.Label48, 2)
        Me.Label48.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label48.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label48.Location = New System.Drawing.Point(363, 293)
        Me.Label48.Margin = New System.Windows.Forms.Padding(3)
        Me.Label48.Name = "Label48"
        Me.Label48.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label48.Size = New System.Drawing.Size(355, 30)
        Me.Label48.TabIndex = 105
        Me.Label48.Text = "1 per line in format dd-mm-yyyy"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label47.AutoSize = True
        Me.Label47.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label47.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label47.Location = New System.Drawing.Point(3, 293)
        Me.Label47.Margin = New System.Windows.Forms.Padding(3)
        Me.Label47.Name = "Label47"
        Me.Label47.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label47.Size = New System.Drawing.Size(174, 30)
        Me.Label47.TabIndex = 104
        Me.Label47.Text = "Holiday dates"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.tbRecords.SetColumnSpan(Me.Label46, 4)
        Me.Label46.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label46.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label46.Location = New System.Drawing.Point(3, 258)
        Me.Label46.Margin = New System.Windows.Forms.Padding(3)
        Me.Label46.Name = "Label46"
        Me.Label46.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label46.Size = New System.Drawing.Size(715, 29)
        Me.Label46.TabIndex = 102
        Me.Label46.Text = "Shipping dates "
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label46.UseMnemonic = False
        Me.Label45.AutoSize = True
        Me.Label45.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label45.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label45.Location = New System.Drawing.Point(363, 181)
        Me.Label45.Margin = New System.Windows.Forms.Padding(3)
        Me.Label45.Name = "Label45"
        Me.Label45.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label45.Size = New System.Drawing.Size(174, 30)
        Me.Label45.TabIndex = 101
        Me.Label45.Text = "Print 6x4 customs invoice"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.Records_Print64.Location = New System.Drawing.Point(543, 180)
        Me.Records_Print64.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.Records_Print64.Name = "Records_Print64"
        Me.Records_Print64.Size = New System.Drawing.Size(102, 32)
        Me.Records_Print64.TabIndex = 100
        Me.Records_Print64.Text = "No"
        Me.Records_Print64.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Records_Print64.UseVisualStyleBackColor = False
        Me.Records_Print64.UseYesNo = True
        Me.Label44.AutoSize = True
        Me.Label44.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label44.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label44.Location = New System.Drawing.Point(3, 181)
        Me.Label44.Margin = New System.Windows.Forms.Padding(3)
        Me.Label44.Name = "Label44"
        Me.Label44.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label44.Size = New System.Drawing.Size(174, 30)
        Me.Label44.TabIndex = 99
        Me.Label44.Text = "Enter to select filtered"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label43.AutoSize = True
        Me.Label43.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label43.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label43.Location = New System.Drawing.Point(3, 217)
        Me.Label43.Margin = New System.Windows.Forms.Padding(3)
        Me.Label43.Name = "Label43"
        Me.Label43.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label43.Size = New System.Drawing.Size(174, 30)
        Me.Label43.TabIndex = 98
        Me.Label43.Text = "Complete when shipped"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.Records_ScanSelect.Location = New System.Drawing.Point(183, 180)
        Me.Records_ScanSelect.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.Records_ScanSelect.Name = "Records_ScanSelect"
        Me.Records_ScanSelect.Size = New System.Drawing.Size(102, 32)
        Me.Records_ScanSelect.TabIndex = 96
        Me.Records_ScanSelect.Text = "No"
        Me.Records_ScanSelect.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Records_ScanSelect.UseVisualStyleBackColor = False
        Me.Records_ScanSelect.UseYesNo = True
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
        Me.Options_CompleteAfter.Location = New System.Drawing.Point(183, 216)
        Me.Options_CompleteAfter.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.Options_CompleteAfter.Name = "Options_CompleteAfter"
        Me.Options_CompleteAfter.Size = New System.Drawing.Size(102, 32)
        Me.Options_CompleteAfter.TabIndex = 95
        Me.Options_CompleteAfter.Text = "No"
        Me.Options_CompleteAfter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Options_CompleteAfter.UseVisualStyleBackColor = False
        Me.Options_CompleteAfter.UseYesNo = True
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.tbRecords.SetColumnSpan(Me.Label42, 4)
        Me.Label42.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label42.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label42.Location = New System.Drawing.Point(3, 146)
        Me.Label42.Margin = New System.Windows.Forms.Padding(3)
        Me.Label42.Name = "Label42"
        Me.Label42.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label42.Size = New System.Drawing.Size(715, 29)
        Me.Label42.TabIndex = 93
        Me.Label42.Text = "Options "
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label42.UseMnemonic = False
        Me.Label41.AutoSize = True
        Me.Label41.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label41.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label41.Location = New System.Drawing.Point(363, 105)
        Me.Label41.Margin = New System.Windows.Forms.Padding(3)
        Me.Label41.Name = "Label41"
        Me.Label41.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label41.Size = New System.Drawing.Size(174, 30)
        Me.Label41.TabIndex = 92
        Me.Label41.Text = "Highlight filtered text"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.Options_ShowFilter.Location = New System.Drawing.Point(543, 104)
        Me.Options_ShowFilter.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.Options_ShowFilter.Name = "Options_ShowFilter"
        Me.Options_ShowFilter.Size = New System.Drawing.Size(102, 32)
        Me.Options_ShowFilter.TabIndex = 91
        Me.Options_ShowFilter.Text = "No"
        Me.Options_ShowFilter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Options_ShowFilter.UseVisualStyleBackColor = False
        Me.Options_ShowFilter.UseYesNo = True
        Me.Label40.AutoSize = True
        Me.Label40.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label40.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label40.Location = New System.Drawing.Point(3, 105)
        Me.Label40.Margin = New System.Windows.Forms.Padding(3)
        Me.Label40.Name = "Label40"
        Me.Label40.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label40.Size = New System.Drawing.Size(174, 30)
        Me.Label40.TabIndex = 90
        Me.Label40.Text = "Dialog after print"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.Options_FastDisplay.Location = New System.Drawing.Point(543, 68)
        Me.Options_FastDisplay.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.Options_FastDisplay.Name = "Options_FastDisplay"
        Me.Options_FastDisplay.Size = New System.Drawing.Size(102, 32)
        Me.Options_FastDisplay.TabIndex = 89
        Me.Options_FastDisplay.Text = "No"
        Me.Options_FastDisplay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Options_FastDisplay.UseVisualStyleBackColor = False
        Me.Options_FastDisplay.UseYesNo = True
        Me.Label39.AutoSize = True
        Me.Label39.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label39.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label39.Location = New System.Drawing.Point(363, 69)
        Me.Label39.Margin = New System.Windows.Forms.Padding(3)
        Me.Label39.Name = "Label39"
        Me.Label39.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label39.Size = New System.Drawing.Size(174, 30)
        Me.Label39.TabIndex = 88
        Me.Label39.Text = "Compact record display"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label38.AutoSize = True
        Me.Label38.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label38.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label38.Location = New System.Drawing.Point(363, 33)
        Me.Label38.Margin = New System.Windows.Forms.Padding(3)
        Me.Label38.Name = "Label38"
        Me.Label38.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label38.Size = New System.Drawing.Size(174, 30)
        Me.Label38.TabIndex = 87
        Me.Label38.Text = "Show billing address"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label37.AutoSize = True
        Me.Label37.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label37.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label37.Location = New System.Drawing.Point(3, 69)
        Me.Label37.Margin = New System.Windows.Forms.Padding(3)
        Me.Label37.Name = "Label37"
        Me.Label37.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label37.Size = New System.Drawing.Size(174, 30)
        Me.Label37.TabIndex = 86
        Me.Label37.Text = "Auto change record view"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label36.AutoSize = True
        Me.Label36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label36.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label36.Location = New System.Drawing.Point(3, 33)
        Me.Label36.Margin = New System.Windows.Forms.Padding(3)
        Me.Label36.Name = "Label36"
        Me.Label36.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label36.Size = New System.Drawing.Size(174, 30)
        Me.Label36.TabIndex = 84
        Me.Label36.Text = "Days to keep current"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Options_AfterPrint.Dock = System.Windows.Forms.DockStyle.Left
        Me.Options_AfterPrint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Options_AfterPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Options_AfterPrint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Options_AfterPrint.FormattingEnabled = True
        Me.Options_AfterPrint.Items.AddRange(New Object() {"Ask", "Printed", "Shipped"})
        Me.Options_AfterPrint.Location = New System.Drawing.Point(184, 106)
        Me.Options_AfterPrint.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.Options_AfterPrint.Name = "Options_AfterPrint"
        Me.Options_AfterPrint.Size = New System.Drawing.Size(100, 25)
        Me.Options_AfterPrint.TabIndex = 8
        Me.Options_AfterPrint.Tag = "Printed"
        Me.Options_Billing.Appearance = System.Windows.Forms.Appearance.Button
        Me.Options_Billing.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Options_Billing.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Options_Billing.Dock = System.Windows.Forms.DockStyle.Left
        Me.Options_Billing.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Options_Billing.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Options_Billing.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Options_Billing.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Options_Billing.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Options_Billing.Image = CType(resources.GetObject("Options_Billing.Image"), System.Drawing.Image)
        Me.Options_Billing.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Options_Billing.Location = New System.Drawing.Point(543, 32)
        Me.Options_Billing.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.Options_Billing.Name = "Options_Billing"
        Me.Options_Billing.Size = New System.Drawing.Size(102, 32)
        Me.Options_Billing.TabIndex = 85
        Me.Options_Billing.Text = "No"
        Me.Options_Billing.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Options_Billing.UseVisualStyleBackColor = False
        Me.Options_Billing.UseYesNo = True
        Me.Options_ChangeView.Dock = System.Windows.Forms.DockStyle.Left
        Me.Options_ChangeView.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Options_ChangeView.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Options_ChangeView.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Options_ChangeView.FormattingEnabled = True
        Me.Options_ChangeView.Items.AddRange(New Object() {"Always", "Ask", "Never"})
        Me.Options_ChangeView.Location = New System.Drawing.Point(184, 70)
        Me.Options_ChangeView.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.Options_ChangeView.Name = "Options_ChangeView"
        Me.Options_ChangeView.Size = New System.Drawing.Size(100, 25)
        Me.Options_ChangeView.TabIndex = 11
        Me.Options_ChangeView.Tag = "Ask"
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.tbRecords.SetColumnSpan(Me.Label35, 4)
        Me.Label35.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label35.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label35.Location = New System.Drawing.Point(3, 3)
        Me.Label35.Margin = New System.Windows.Forms.Padding(3)
        Me.Label35.Name = "Label35"
        Me.Label35.Padding = New System.Windows.Forms.Padding(0, 2, 8, 4)
        Me.Label35.Size = New System.Drawing.Size(715, 23)
        Me.Label35.TabIndex = 50
        Me.Label35.Text = "Display "
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label35.UseMnemonic = False
        Me.Options_KeepRecent.Dock = System.Windows.Forms.DockStyle.Left
        Me.Options_KeepRecent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Options_KeepRecent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Options_KeepRecent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Options_KeepRecent.FormattingEnabled = True
        Me.Options_KeepRecent.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7"})
        Me.Options_KeepRecent.Location = New System.Drawing.Point(184, 34)
        Me.Options_KeepRecent.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.Options_KeepRecent.Name = "Options_KeepRecent"
        Me.Options_KeepRecent.Size = New System.Drawing.Size(100, 25)
        Me.Options_KeepRecent.TabIndex = 6
        Me.Options_KeepRecent.Tag = "2"
        Me.tpPacking.Controls.Add(Me.tbPacking)
        Me.tpPacking.Location = New System.Drawing.Point(4, 4)
        Me.tpPacking.Name = "tpPacking"
        Me.tpPacking.Padding = New System.Windows.Forms.Padding(5, 0, 20, 0)
        Me.tpPacking.Size = New System.Drawing.Size(746, 621)
        Me.tpPacking.TabIndex = 11
        Me.tpPacking.Text = "Packing"
        Me.tpPacking.UseVisualStyleBackColor = True
        Me.tbPacking.AutoMargins = True
        Me.tbPacking.AutoSize = True
        Me.tbPacking.ColumnCount = 4
        Me.tbPacking.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbPacking.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbPacking.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbPacking.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbPacking.Controls.Add(Me.Label173, 2, 2)
        Me.tbPacking.Controls.Add(Me.Client_OnPacked, 3, 2)
        Me.tbPacking.Controls.Add(Me.Label166, 0, 11)
        Me.tbPacking.Controls.Add(Me.BtnSendPicking, 3, 14)
        Me.tbPacking.Controls.Add(Me.SciMobile, 1, 11)
        Me.tbPacking.Controls.Add(Me.Label165, 0, 10)
        Me.tbPacking.Controls.Add(Me.Label21, 2, 1)
        Me.tbPacking.Controls.Add(Me.Client_OnPrinted, 3, 1)
        Me.tbPacking.Controls.Add(Me.Label161, 0, 1)
        Me.tbPacking.Controls.Add(Me.Client_Picking, 1, 1)
        Me.tbPacking.Controls.Add(Me.Label53, 0, 2)
        Me.tbPacking.Controls.Add(Me.Client_Packing, 1, 2)
        Me.tbPacking.Controls.Add(Me.Label155, 0, 0)
        Me.tbPacking.Controls.Add(Me.BtnCliBrowse, 3, 4)
        Me.tbPacking.Controls.Add(Me.Label49, 0, 4)
        Me.tbPacking.Controls.Add(Me.Client_NetworkPath_R, 1, 4)
        Me.tbPacking.Controls.Add(Me.BtnCliCredentials, 0, 8)
        Me.tbPacking.Controls.Add(Me.BtnSendPacking, 3, 9)
        Me.tbPacking.Controls.Add(Me.Label156, 0, 6)
        Me.tbPacking.Controls.Add(Me.BtnCliAdd, 3, 5)
        Me.tbPacking.Controls.Add(Me.cbCliCreds, 1, 5)
        Me.tbPacking.Controls.Add(Me.Label157, 0, 5)
        Me.tbPacking.Controls.Add(Me.Label158, 0, 3)
        Me.tbPacking.Controls.Add(Me.SciClient, 1, 6)
        Me.tbPacking.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbPacking.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tbPacking.Location = New System.Drawing.Point(5, 0)
        Me.tbPacking.Name = "tbPacking"
        Me.tbPacking.RowCount = 16
        Me.tbPacking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tbPacking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPacking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPacking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbPacking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPacking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPacking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPacking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPacking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPacking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPacking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbPacking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPacking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPacking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPacking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPacking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbPacking.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbPacking.Size = New System.Drawing.Size(721, 562)
        Me.tbPacking.TabIndex = 2
        Me.Label173.AutoSize = True
        Me.Label173.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label173.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label173.Location = New System.Drawing.Point(363, 69)
        Me.Label173.Margin = New System.Windows.Forms.Padding(3)
        Me.Label173.Name = "Label173"
        Me.Label173.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label173.Size = New System.Drawing.Size(174, 30)
        Me.Label173.TabIndex = 162
        Me.Label173.Text = "Mark shipped when packed"
        Me.Label173.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Client_OnPacked.Appearance = System.Windows.Forms.Appearance.Button
        Me.Client_OnPacked.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Client_OnPacked.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Client_OnPacked.Checked = True
        Me.Client_OnPacked.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Client_OnPacked.Dock = System.Windows.Forms.DockStyle.Left
        Me.Client_OnPacked.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Client_OnPacked.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Client_OnPacked.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Client_OnPacked.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Client_OnPacked.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Client_OnPacked.Image = My.Resources.Resources.slider
        Me.Client_OnPacked.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Client_OnPacked.Location = New System.Drawing.Point(543, 68)
        Me.Client_OnPacked.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.Client_OnPacked.Name = "Client_OnPacked"
        Me.Client_OnPacked.Size = New System.Drawing.Size(102, 32)
        Me.Client_OnPacked.TabIndex = 161
        Me.Client_OnPacked.Text = "Yes"
        Me.Client_OnPacked.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Client_OnPacked.UseVisualStyleBackColor = False
        Me.Client_OnPacked.UseYesNo = True
        Me.BtnSendPicking.AutoSize = True
        Me.BtnSendPicking.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnSendPicking.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnSendPicking.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtnSendPicking.Enabled = False
        Me.BtnSendPicking.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnSendPicking.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnSendPicking.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnSendPicking.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnSendPicking.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSendPicking.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnSendPicking.Location = New System.Drawing.Point(543, 509)
        Me.BtnSendPicking.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.BtnSendPicking.Name = "BtnSendPicking"
        Me.BtnSendPicking.Size = New System.Drawing.Size(175, 29)
        Me.BtnSendPicking.TabIndex = 159
        Me.BtnSendPicking.Text = "Send to mobile picking"
        Me.BtnSendPicking.UseVisualStyleBackColor = False
        Me.SciMobile.BackColor = System.Drawing.Color.Transparent
        Me.tbPacking.SetColumnSpan(Me.SciMobile, 3)
        Me.SciMobile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SciMobile.Location = New System.Drawing.Point(183, 401)
        Me.SciMobile.Name = "SciMobile"
        Me.tbPacking.SetRowSpan(Me.SciMobile, 3)
        Me.SciMobile.Size = New System.Drawing.Size(535, 102)
        Me.SciMobile.TabIndex = 158
        Me.Label165.AutoSize = True
        Me.Label165.BackColor = System.Drawing.Color.Transparent
        Me.tbPacking.SetColumnSpan(Me.Label165, 4)
        Me.Label165.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label165.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label165.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label165.Location = New System.Drawing.Point(3, 366)
        Me.Label165.Margin = New System.Windows.Forms.Padding(3)
        Me.Label165.Name = "Label165"
        Me.Label165.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label165.Size = New System.Drawing.Size(715, 29)
        Me.Label165.TabIndex = 157
        Me.Label165.Text = "Mobile picking "
        Me.Label165.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label165.UseMnemonic = False
        Me.Label155.AutoSize = True
        Me.Label155.BackColor = System.Drawing.Color.Transparent
        Me.tbPacking.SetColumnSpan(Me.Label155, 4)
        Me.Label155.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label155.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label155.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label155.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label155.Location = New System.Drawing.Point(3, 3)
        Me.Label155.Margin = New System.Windows.Forms.Padding(3)
        Me.Label155.Name = "Label155"
        Me.Label155.Padding = New System.Windows.Forms.Padding(0, 2, 8, 4)
        Me.Label155.Size = New System.Drawing.Size(715, 23)
        Me.Label155.TabIndex = 150
        Me.Label155.Text = "Options "
        Me.Label155.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label155.UseMnemonic = False
        Me.BtnSendPacking.AutoSize = True
        Me.BtnSendPacking.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnSendPacking.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnSendPacking.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtnSendPacking.Enabled = False
        Me.BtnSendPacking.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnSendPacking.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnSendPacking.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnSendPacking.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnSendPacking.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSendPacking.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnSendPacking.Location = New System.Drawing.Point(543, 325)
        Me.BtnSendPacking.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.BtnSendPacking.Name = "BtnSendPacking"
        Me.BtnSendPacking.Size = New System.Drawing.Size(175, 29)
        Me.BtnSendPacking.TabIndex = 133
        Me.BtnSendPacking.Text = "Send to packing stations"
        Me.BtnSendPacking.UseVisualStyleBackColor = False
        Me.Label158.AutoSize = True
        Me.Label158.BackColor = System.Drawing.Color.Transparent
        Me.tbPacking.SetColumnSpan(Me.Label158, 4)
        Me.Label158.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label158.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label158.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label158.Location = New System.Drawing.Point(3, 110)
        Me.Label158.Margin = New System.Windows.Forms.Padding(3)
        Me.Label158.Name = "Label158"
        Me.Label158.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label158.Size = New System.Drawing.Size(715, 29)
        Me.Label158.TabIndex = 117
        Me.Label158.Text = "Packing station "
        Me.Label158.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label158.UseMnemonic = False
        Me.SciClient.BackColor = System.Drawing.Color.Transparent
        Me.tbPacking.SetColumnSpan(Me.SciClient, 3)
        Me.SciClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SciClient.Location = New System.Drawing.Point(183, 217)
        Me.SciClient.Name = "SciClient"
        Me.tbPacking.SetRowSpan(Me.SciClient, 3)
        Me.SciClient.Size = New System.Drawing.Size(535, 102)
        Me.SciClient.TabIndex = 146
        Me.tpExpress.AutoScroll = True
        Me.tpExpress.BackColor = System.Drawing.Color.White
        Me.tpExpress.Controls.Add(Me.tbImport)
        Me.tpExpress.Controls.Add(Me.tbAccounts)
        Me.tpExpress.Controls.Add(Me.tbSubscription)
        Me.tpExpress.Location = New System.Drawing.Point(4, 4)
        Me.tpExpress.Margin = New System.Windows.Forms.Padding(0)
        Me.tpExpress.Name = "tpExpress"
        Me.tpExpress.Padding = New System.Windows.Forms.Padding(5, 0, 20, 64)
        Me.tpExpress.Size = New System.Drawing.Size(746, 621)
        Me.tpExpress.TabIndex = 3
        Me.tpExpress.Text = "Express"
        Me.tbImport.AutoMargins = True
        Me.tbImport.AutoSize = True
        Me.tbImport.ColumnCount = 4
        Me.tbImport.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbImport.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbImport.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbImport.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbImport.Controls.Add(Me.btExImport, 3, 0)
        Me.tbImport.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbImport.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tbImport.Location = New System.Drawing.Point(5, 470)
        Me.tbImport.Name = "tbImport"
        Me.tbImport.RowCount = 2
        Me.tbImport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbImport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbImport.Size = New System.Drawing.Size(721, 56)
        Me.tbImport.TabIndex = 2
        Me.btExImport.AutoSize = True
        Me.btExImport.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btExImport.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btExImport.Dock = System.Windows.Forms.DockStyle.Top
        Me.btExImport.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btExImport.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btExImport.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btExImport.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btExImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btExImport.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btExImport.Location = New System.Drawing.Point(543, 3)
        Me.btExImport.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.btExImport.Name = "btExImport"
        Me.btExImport.Size = New System.Drawing.Size(175, 29)
        Me.btExImport.TabIndex = 131
        Me.btExImport.Text = "Import Express settings"
        Me.btExImport.UseVisualStyleBackColor = False
        Me.tbAccounts.AutoMargins = True
        Me.tbAccounts.AutoSize = True
        Me.tbAccounts.ColumnCount = 4
        Me.tbAccounts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbAccounts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbAccounts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbAccounts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbAccounts.Controls.Add(Me.BtnExCredentials, 0, 5)
        Me.tbAccounts.Controls.Add(Me.Label59, 0, 7)
        Me.tbAccounts.Controls.Add(Me.btExExport, 3, 9)
        Me.tbAccounts.Controls.Add(Me.btExUpdate, 2, 6)
        Me.tbAccounts.Controls.Add(Me.btExReload, 3, 6)
        Me.tbAccounts.Controls.Add(Me.Label58, 0, 2)
        Me.tbAccounts.Controls.Add(Me.btExAdd, 3, 1)
        Me.tbAccounts.Controls.Add(Me.cbExCreds, 1, 1)
        Me.tbAccounts.Controls.Add(Me.Label57, 0, 1)
        Me.tbAccounts.Controls.Add(Me.Label56, 0, 0)
        Me.tbAccounts.Controls.Add(Me.Label55, 0, 8)
        Me.tbAccounts.Controls.Add(Me.Express_Upload, 1, 9)
        Me.tbAccounts.Controls.Add(Me.Label54, 0, 9)
        Me.tbAccounts.Controls.Add(Me.Express_Notify, 1, 8)
        Me.tbAccounts.Controls.Add(Me.TblExpress, 1, 2)
        Me.tbAccounts.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbAccounts.Location = New System.Drawing.Point(5, 102)
        Me.tbAccounts.Name = "tbAccounts"
        Me.tbAccounts.RowCount = 10
        Me.tbAccounts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbAccounts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbAccounts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbAccounts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbAccounts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbAccounts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbAccounts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbAccounts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbAccounts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbAccounts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbAccounts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbAccounts.Size = New System.Drawing.Size(721, 368)
        Me.tbAccounts.TabIndex = 1
        Me.Label59.AutoSize = True
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.tbAccounts.SetColumnSpan(Me.Label59, 4)
        Me.Label59.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label59.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label59.Location = New System.Drawing.Point(3, 264)
        Me.Label59.Margin = New System.Windows.Forms.Padding(3)
        Me.Label59.Name = "Label59"
        Me.Label59.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label59.Size = New System.Drawing.Size(715, 29)
        Me.Label59.TabIndex = 143
        Me.Label59.Text = "Options "
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label59.UseMnemonic = False
        Me.btExExport.AutoSize = True
        Me.btExExport.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btExExport.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btExExport.Dock = System.Windows.Forms.DockStyle.Top
        Me.btExExport.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btExExport.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btExExport.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btExExport.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btExExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btExExport.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btExExport.Location = New System.Drawing.Point(543, 335)
        Me.btExExport.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.btExExport.Name = "btExExport"
        Me.btExExport.Size = New System.Drawing.Size(175, 29)
        Me.btExExport.TabIndex = 133
        Me.btExExport.Text = "Export Express settings"
        Me.btExExport.UseVisualStyleBackColor = False
        Me.Label56.AutoSize = True
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.tbAccounts.SetColumnSpan(Me.Label56, 4)
        Me.Label56.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label56.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label56.Location = New System.Drawing.Point(3, 8)
        Me.Label56.Margin = New System.Windows.Forms.Padding(3)
        Me.Label56.Name = "Label56"
        Me.Label56.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label56.Size = New System.Drawing.Size(715, 29)
        Me.Label56.TabIndex = 117
        Me.Label56.Text = "Express accounts "
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label56.UseMnemonic = False
        Me.Express_Notify.Appearance = System.Windows.Forms.Appearance.Button
        Me.Express_Notify.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Express_Notify.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Express_Notify.Dock = System.Windows.Forms.DockStyle.Left
        Me.Express_Notify.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Express_Notify.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Express_Notify.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Express_Notify.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Express_Notify.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Express_Notify.Image = CType(resources.GetObject("Express_Notify.Image"), System.Drawing.Image)
        Me.Express_Notify.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Express_Notify.Location = New System.Drawing.Point(183, 298)
        Me.Express_Notify.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.Express_Notify.Name = "Express_Notify"
        Me.Express_Notify.Size = New System.Drawing.Size(102, 32)
        Me.Express_Notify.TabIndex = 113
        Me.Express_Notify.Text = "No"
        Me.Express_Notify.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Express_Notify.UseVisualStyleBackColor = False
        Me.Express_Notify.UseYesNo = True
        Me.TblExpress.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbAccounts.SetColumnSpan(Me.TblExpress, 3)
        Me.TblExpress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TblExpress.Location = New System.Drawing.Point(183, 79)
        Me.TblExpress.Name = "TblExpress"
        Me.tbAccounts.SetRowSpan(Me.TblExpress, 4)
        Me.TblExpress.Size = New System.Drawing.Size(535, 138)
        Me.TblExpress.TabIndex = 144
        Me.tbSubscription.AutoMargins = True
        Me.tbSubscription.AutoSize = True
        Me.tbSubscription.ColumnCount = 4
        Me.tbSubscription.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbSubscription.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbSubscription.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbSubscription.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbSubscription.Controls.Add(Me.Label50, 0, 1)
        Me.tbSubscription.Controls.Add(Me.lbExpressStatus, 1, 1)
        Me.tbSubscription.Controls.Add(Me.BtnExSubscribe, 3, 2)
        Me.tbSubscription.Controls.Add(Me.Label60, 0, 0)
        Me.tbSubscription.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbSubscription.Location = New System.Drawing.Point(5, 0)
        Me.tbSubscription.Name = "tbSubscription"
        Me.tbSubscription.RowCount = 3
        Me.tbSubscription.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tbSubscription.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbSubscription.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbSubscription.Size = New System.Drawing.Size(721, 102)
        Me.tbSubscription.TabIndex = 0
        Me.Label50.AutoSize = True
        Me.Label50.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label50.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label50.Location = New System.Drawing.Point(3, 33)
        Me.Label50.Margin = New System.Windows.Forms.Padding(3)
        Me.Label50.Name = "Label50"
        Me.Label50.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label50.Size = New System.Drawing.Size(174, 30)
        Me.Label50.TabIndex = 136
        Me.Label50.Text = "Status"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label50.UseMnemonic = False
        Me.lbExpressStatus.AutoSize = True
        Me.tbSubscription.SetColumnSpan(Me.lbExpressStatus, 3)
        Me.lbExpressStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbExpressStatus.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbExpressStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbExpressStatus.Location = New System.Drawing.Point(183, 33)
        Me.lbExpressStatus.Margin = New System.Windows.Forms.Padding(3)
        Me.lbExpressStatus.Name = "lbExpressStatus"
        Me.lbExpressStatus.Size = New System.Drawing.Size(535, 30)
        Me.lbExpressStatus.TabIndex = 135
        Me.lbExpressStatus.Text = "Express Status"
        Me.lbExpressStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbExpressStatus.UseMnemonic = False
        Me.Label60.AutoSize = True
        Me.Label60.BackColor = System.Drawing.Color.Transparent
        Me.tbSubscription.SetColumnSpan(Me.Label60, 4)
        Me.Label60.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label60.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label60.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label60.Location = New System.Drawing.Point(3, 3)
        Me.Label60.Margin = New System.Windows.Forms.Padding(3)
        Me.Label60.Name = "Label60"
        Me.Label60.Padding = New System.Windows.Forms.Padding(0, 2, 8, 4)
        Me.Label60.Size = New System.Drawing.Size(715, 23)
        Me.Label60.TabIndex = 51
        Me.Label60.Text = "Subscription "
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label60.UseMnemonic = False
        Me.tpStock.Controls.Add(Me.OptionLayout1)
        Me.tpStock.Location = New System.Drawing.Point(4, 4)
        Me.tpStock.Name = "tpStock"
        Me.tpStock.Padding = New System.Windows.Forms.Padding(5, 0, 20, 0)
        Me.tpStock.Size = New System.Drawing.Size(746, 621)
        Me.tpStock.TabIndex = 12
        Me.tpStock.Text = "TrueSKU"
        Me.tpStock.UseVisualStyleBackColor = True
        Me.OptionLayout1.AutoMargins = True
        Me.OptionLayout1.AutoSize = True
        Me.OptionLayout1.ColumnCount = 4
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout1.Controls.Add(Me.btTestToken, 3, 1)
        Me.OptionLayout1.Controls.Add(Me.btOpenUpload, 3, 2)
        Me.OptionLayout1.Controls.Add(Me.Label180, 0, 1)
        Me.OptionLayout1.Controls.Add(Me.TrueSKU_APIToken, 1, 1)
        Me.OptionLayout1.Controls.Add(Me.Label181, 0, 2)
        Me.OptionLayout1.Controls.Add(Me.TrueSKU_Active, 1, 2)
        Me.OptionLayout1.Controls.Add(Me.Label182, 0, 0)
        Me.OptionLayout1.Dock = System.Windows.Forms.DockStyle.Top
        Me.OptionLayout1.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.OptionLayout1.Location = New System.Drawing.Point(5, 0)
        Me.OptionLayout1.Name = "OptionLayout1"
        Me.OptionLayout1.RowCount = 5
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.OptionLayout1.Size = New System.Drawing.Size(721, 158)
        Me.OptionLayout1.TabIndex = 1
        Me.btTestToken.AutoSize = True
        Me.btTestToken.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btTestToken.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btTestToken.Dock = System.Windows.Forms.DockStyle.Top
        Me.btTestToken.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btTestToken.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btTestToken.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btTestToken.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btTestToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btTestToken.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btTestToken.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btTestToken.Location = New System.Drawing.Point(543, 33)
        Me.btTestToken.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.btTestToken.Name = "btTestToken"
        Me.btTestToken.Size = New System.Drawing.Size(175, 29)
        Me.btTestToken.TabIndex = 134
        Me.btTestToken.Text = "Test token"
        Me.btTestToken.UseVisualStyleBackColor = False
        Me.btOpenUpload.AutoSize = True
        Me.btOpenUpload.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btOpenUpload.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btOpenUpload.Dock = System.Windows.Forms.DockStyle.Top
        Me.btOpenUpload.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btOpenUpload.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btOpenUpload.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btOpenUpload.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btOpenUpload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOpenUpload.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btOpenUpload.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOpenUpload.Location = New System.Drawing.Point(543, 69)
        Me.btOpenUpload.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.btOpenUpload.Name = "btOpenUpload"
        Me.btOpenUpload.Size = New System.Drawing.Size(175, 29)
        Me.btOpenUpload.TabIndex = 133
        Me.btOpenUpload.Text = "Open upload folder"
        Me.btOpenUpload.UseVisualStyleBackColor = False
        Me.Label180.AutoSize = True
        Me.Label180.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label180.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label180.Location = New System.Drawing.Point(3, 33)
        Me.Label180.Margin = New System.Windows.Forms.Padding(3)
        Me.Label180.Name = "Label180"
        Me.Label180.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label180.Size = New System.Drawing.Size(174, 30)
        Me.Label180.TabIndex = 120
    End Sub

#End Region

End Class
