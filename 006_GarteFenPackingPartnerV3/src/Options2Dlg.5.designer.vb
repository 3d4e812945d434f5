Partial Class Options2Dlg
    Inherits HForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Options2Dlg))
        Me.Label36.Margin = New System.Windows.Forms.Padding(3)
        Me.Label36.Name = "Label36"
        Me.Label36.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label36.Size = New System.Drawing.Size(164, 26)
        Me.Label36.TabIndex = 84
        Me.Label36.Text = "Days to keep recent records"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Options_AfterPrint
        '
        Me.Options_AfterPrint.Dock = System.Windows.Forms.DockStyle.Left
        Me.Options_AfterPrint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Options_AfterPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Options_AfterPrint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Options_AfterPrint.FormattingEnabled = True
        Me.Options_AfterPrint.Items.AddRange(New Object() {"Ask", "Printed", "Shipped"})
        Me.Options_AfterPrint.Location = New System.Drawing.Point(173, 98)
        Me.Options_AfterPrint.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.Options_AfterPrint.Name = "Options_AfterPrint"
        Me.Options_AfterPrint.Size = New System.Drawing.Size(100, 24)
        Me.Options_AfterPrint.TabIndex = 8
        Me.Options_AfterPrint.Tag = "Printed"
        '
        'Options_Billing
        '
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
        Me.Options_Billing.Location = New System.Drawing.Point(513, 33)
        Me.Options_Billing.Name = "Options_Billing"
        Me.Options_Billing.Size = New System.Drawing.Size(100, 26)
        Me.Options_Billing.TabIndex = 85
        Me.Options_Billing.Text = "No"
        Me.Options_Billing.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Options_Billing.UseVisualStyleBackColor = False
        Me.Options_Billing.UseYesNo = True
        '
        'Options_ChangeView
        '
        Me.Options_ChangeView.Dock = System.Windows.Forms.DockStyle.Left
        Me.Options_ChangeView.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Options_ChangeView.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Options_ChangeView.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Options_ChangeView.FormattingEnabled = True
        Me.Options_ChangeView.Items.AddRange(New Object() {"Always", "Ask", "Never"})
        Me.Options_ChangeView.Location = New System.Drawing.Point(173, 66)
        Me.Options_ChangeView.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.Options_ChangeView.Name = "Options_ChangeView"
        Me.Options_ChangeView.Size = New System.Drawing.Size(100, 24)
        Me.Options_ChangeView.TabIndex = 11
        Me.Options_ChangeView.Tag = "Ask"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.tbRecords.SetColumnSpan(Me.Label35, 4)
        Me.Label35.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label35.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label35.Location = New System.Drawing.Point(0, 0)
        Me.Label35.Margin = New System.Windows.Forms.Padding(0)
        Me.Label35.Name = "Label35"
        Me.Label35.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label35.Size = New System.Drawing.Size(681, 29)
        Me.Label35.TabIndex = 50
        Me.Label35.Text = "Display"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label35.UseMnemonic = False
        '
        'Options_KeepRecent
        '
        Me.Options_KeepRecent.Dock = System.Windows.Forms.DockStyle.Left
        Me.Options_KeepRecent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Options_KeepRecent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Options_KeepRecent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Options_KeepRecent.FormattingEnabled = True
        Me.Options_KeepRecent.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7"})
        Me.Options_KeepRecent.Location = New System.Drawing.Point(173, 34)
        Me.Options_KeepRecent.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.Options_KeepRecent.Name = "Options_KeepRecent"
        Me.Options_KeepRecent.Size = New System.Drawing.Size(100, 24)
        Me.Options_KeepRecent.TabIndex = 6
        Me.Options_KeepRecent.Tag = "2"
        '
        'tpExpress
        '
        Me.tpExpress.AutoScroll = True
        Me.tpExpress.BackColor = System.Drawing.Color.White
        Me.tpExpress.Controls.Add(Me.OptionLayout1)
        Me.tpExpress.Controls.Add(Me.tbAccounts)
        Me.tpExpress.Controls.Add(Me.tbExpress)
        Me.tpExpress.Location = New System.Drawing.Point(4, 4)
        Me.tpExpress.Margin = New System.Windows.Forms.Padding(0)
        Me.tpExpress.Name = "tpExpress"
        Me.tpExpress.Padding = New System.Windows.Forms.Padding(5, 0, 20, 64)
        Me.tpExpress.Size = New System.Drawing.Size(706, 505)
        Me.tpExpress.TabIndex = 3
        Me.tpExpress.Text = "Express"
        '
        'OptionLayout1
        '
        Me.OptionLayout1.AutoSize = True
        Me.OptionLayout1.ColumnCount = 4
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout1.Controls.Add(Me.btExImport, 3, 0)
        Me.OptionLayout1.Dock = System.Windows.Forms.DockStyle.Top
        Me.OptionLayout1.Location = New System.Drawing.Point(5, 462)
        Me.OptionLayout1.Name = "OptionLayout1"
        Me.OptionLayout1.RowCount = 1
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout1.Size = New System.Drawing.Size(681, 32)
        Me.OptionLayout1.TabIndex = 2
        '
        'btExImport
        '
        Me.btExImport.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btExImport.Dock = System.Windows.Forms.DockStyle.Top
        Me.btExImport.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btExImport.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btExImport.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btExImport.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btExImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btExImport.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btExImport.Location = New System.Drawing.Point(514, 3)
        Me.btExImport.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.btExImport.Name = "btExImport"
        Me.btExImport.Size = New System.Drawing.Size(162, 26)
        Me.btExImport.TabIndex = 131
        Me.btExImport.Text = "Import Express settings"
        Me.btExImport.UseVisualStyleBackColor = False
        '
        'tbAccounts
        '
        Me.tbAccounts.AutoSize = True
        Me.tbAccounts.ColumnCount = 4
        Me.tbAccounts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbAccounts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbAccounts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbAccounts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbAccounts.Controls.Add(Me.BtnExCredentials, 0, 6)
        Me.tbAccounts.Controls.Add(Me.Label59, 0, 7)
        Me.tbAccounts.Controls.Add(Me.btExExport, 3, 9)
        Me.tbAccounts.Controls.Add(Me.btExUpdate, 2, 6)
        Me.tbAccounts.Controls.Add(Me.btRefresh, 3, 6)
        Me.tbAccounts.Controls.Add(Me.Label58, 0, 2)
        Me.tbAccounts.Controls.Add(Me.btExAdd, 3, 1)
        Me.tbAccounts.Controls.Add(Me.cbCreds, 1, 1)
        Me.tbAccounts.Controls.Add(Me.Label57, 0, 1)
        Me.tbAccounts.Controls.Add(Me.Label56, 0, 0)
        Me.tbAccounts.Controls.Add(Me.Label55, 0, 8)
        Me.tbAccounts.Controls.Add(Me.OptionCheckbox2, 1, 9)
        Me.tbAccounts.Controls.Add(Me.Label54, 0, 9)
        Me.tbAccounts.Controls.Add(Me.OptionCheckbox1, 1, 8)
        Me.tbAccounts.Controls.Add(Me.TblExpress, 1, 2)
        Me.tbAccounts.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbAccounts.Location = New System.Drawing.Point(5, 126)
        Me.tbAccounts.Name = "tbAccounts"
        Me.tbAccounts.RowCount = 10
        Me.tbAccounts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbAccounts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbAccounts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbAccounts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbAccounts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbAccounts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbAccounts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbAccounts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbAccounts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbAccounts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbAccounts.Size = New System.Drawing.Size(681, 336)
        Me.tbAccounts.TabIndex = 1
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.tbAccounts.SetColumnSpan(Me.Label59, 4)
        Me.Label59.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label59.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label59.Location = New System.Drawing.Point(0, 243)
        Me.Label59.Margin = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.Label59.Name = "Label59"
        Me.Label59.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label59.Size = New System.Drawing.Size(681, 29)
        Me.Label59.TabIndex = 143
        Me.Label59.Text = "Options"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label59.UseMnemonic = False
        '
        'btExExport
        '
        Me.btExExport.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btExExport.Dock = System.Windows.Forms.DockStyle.Top
        Me.btExExport.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btExExport.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btExExport.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btExExport.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btExExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btExExport.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btExExport.Location = New System.Drawing.Point(514, 307)
        Me.btExExport.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.btExExport.Name = "btExExport"
        Me.btExExport.Size = New System.Drawing.Size(162, 26)
        Me.btExExport.TabIndex = 133
        Me.btExExport.Text = "Export Express settings"
        Me.btExExport.UseVisualStyleBackColor = False
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.tbAccounts.SetColumnSpan(Me.Label56, 4)
        Me.Label56.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label56.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label56.Location = New System.Drawing.Point(0, 11)
        Me.Label56.Margin = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.Label56.Name = "Label56"
        Me.Label56.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label56.Size = New System.Drawing.Size(681, 29)
        Me.Label56.TabIndex = 117
        Me.Label56.Text = "Express accounts"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label56.UseMnemonic = False
        '
        'OptionCheckbox1
        '
        Me.OptionCheckbox1.Appearance = System.Windows.Forms.Appearance.Button
        Me.OptionCheckbox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.OptionCheckbox1.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OptionCheckbox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.OptionCheckbox1.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.OptionCheckbox1.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.OptionCheckbox1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.OptionCheckbox1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.OptionCheckbox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OptionCheckbox1.Image = CType(resources.GetObject("OptionCheckbox1.Image"), System.Drawing.Image)
        Me.OptionCheckbox1.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.OptionCheckbox1.Location = New System.Drawing.Point(173, 275)
        Me.OptionCheckbox1.Name = "OptionCheckbox1"
        Me.OptionCheckbox1.Size = New System.Drawing.Size(100, 26)
        Me.OptionCheckbox1.TabIndex = 113
        Me.OptionCheckbox1.Text = "No"
        Me.OptionCheckbox1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OptionCheckbox1.UseVisualStyleBackColor = False
        Me.OptionCheckbox1.UseYesNo = True
        '
        'TblExpress
        '
        Me.TblExpress.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbAccounts.SetColumnSpan(Me.TblExpress, 3)
        Me.TblExpress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TblExpress.Location = New System.Drawing.Point(173, 76)
        Me.TblExpress.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TblExpress.Name = "TblExpress"
        Me.tbAccounts.SetRowSpan(Me.TblExpress, 4)
        Me.TblExpress.Size = New System.Drawing.Size(505, 120)
        Me.TblExpress.TabIndex = 144
        '
        'tbExpress
        '
        Me.tbExpress.AutoSize = True
        Me.tbExpress.ColumnCount = 4
        Me.tbExpress.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbExpress.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbExpress.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbExpress.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbExpress.Controls.Add(Me.Label50, 0, 3)
        Me.tbExpress.Controls.Add(Me.lbStatus, 1, 3)
        Me.tbExpress.Controls.Add(Me.BtnExSubscribe, 3, 1)
        Me.tbExpress.Controls.Add(Me.Label53, 0, 2)
        Me.tbExpress.Controls.Add(Me.Express_Key, 1, 2)
        Me.tbExpress.Controls.Add(Me.Label52, 0, 1)
        Me.tbExpress.Controls.Add(Me.Express_Serial, 1, 1)
        Me.tbExpress.Controls.Add(Me.Label60, 0, 0)
        Me.tbExpress.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbExpress.Location = New System.Drawing.Point(5, 0)
        Me.tbExpress.Name = "tbExpress"
        Me.tbExpress.RowCount = 4
        Me.tbExpress.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tbExpress.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbExpress.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbExpress.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbExpress.Size = New System.Drawing.Size(681, 126)
        Me.tbExpress.TabIndex = 0
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label50.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label50.Location = New System.Drawing.Point(3, 97)
        Me.Label50.Margin = New System.Windows.Forms.Padding(3)
        Me.Label50.Name = "Label50"
        Me.Label50.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label50.Size = New System.Drawing.Size(164, 26)
        Me.Label50.TabIndex = 136
        Me.Label50.Text = "Status"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label50.UseMnemonic = False
        '
        'lbStatus
        '
        Me.lbStatus.AutoSize = True
        Me.tbExpress.SetColumnSpan(Me.lbStatus, 3)
        Me.lbStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbStatus.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbStatus.Location = New System.Drawing.Point(173, 97)
        Me.lbStatus.Margin = New System.Windows.Forms.Padding(3)
        Me.lbStatus.Name = "lbStatus"
        Me.lbStatus.Size = New System.Drawing.Size(505, 26)
        Me.lbStatus.TabIndex = 135
        Me.lbStatus.Text = "Status"
        Me.lbStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbStatus.UseMnemonic = False
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.BackColor = System.Drawing.Color.Transparent
        Me.tbExpress.SetColumnSpan(Me.Label60, 4)
        Me.Label60.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label60.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label60.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label60.Location = New System.Drawing.Point(0, 0)
        Me.Label60.Margin = New System.Windows.Forms.Padding(0)
        Me.Label60.Name = "Label60"
        Me.Label60.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label60.Size = New System.Drawing.Size(681, 29)
        Me.Label60.TabIndex = 51
        Me.Label60.Text = "Subscription"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label60.UseMnemonic = False
        '
        'tpSync
        '
        Me.tpSync.BackColor = System.Drawing.Color.White
        Me.tpSync.Controls.Add(Me.OptSync)
        Me.tpSync.Location = New System.Drawing.Point(4, 4)
        Me.tpSync.Margin = New System.Windows.Forms.Padding(0)
        Me.tpSync.Name = "tpSync"
        Me.tpSync.Padding = New System.Windows.Forms.Padding(5, 0, 20, 0)
        Me.tpSync.Size = New System.Drawing.Size(706, 505)
        Me.tpSync.TabIndex = 4
        Me.tpSync.Text = "Syncing"
        '
        'OptSync
        '
        Me.OptSync.AutoSize = True
        Me.OptSync.ColumnCount = 4
        Me.OptSync.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptSync.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptSync.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptSync.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptSync.Controls.Add(Me.btEdit, 3, 2)
        Me.OptSync.Controls.Add(Me.Label63, 0, 2)
        Me.OptSync.Controls.Add(Me.Sync_Name, 1, 2)
        Me.OptSync.Controls.Add(Me.btBrowse, 3, 3)
        Me.OptSync.Controls.Add(Me.Label62, 0, 3)
        Me.OptSync.Controls.Add(Me.Sync_NetRoot, 1, 3)
        Me.OptSync.Controls.Add(Me.Label61, 0, 1)
        Me.OptSync.Controls.Add(Me.Sync_Enabled, 1, 1)
        Me.OptSync.Controls.Add(Me.Label51, 0, 0)
        Me.OptSync.Dock = System.Windows.Forms.DockStyle.Top
        Me.OptSync.Location = New System.Drawing.Point(5, 0)
        Me.OptSync.Name = "OptSync"
        Me.OptSync.RowCount = 4
        Me.OptSync.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.OptSync.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptSync.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptSync.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptSync.Size = New System.Drawing.Size(681, 126)
        Me.OptSync.TabIndex = 0
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.OptSync.SetColumnSpan(Me.Label51, 4)
        Me.Label51.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label51.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label51.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label51.Location = New System.Drawing.Point(0, 0)
        Me.Label51.Margin = New System.Windows.Forms.Padding(0)
        Me.Label51.Name = "Label51"
        Me.Label51.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label51.Size = New System.Drawing.Size(681, 29)
        Me.Label51.TabIndex = 52
        Me.Label51.Text = "Record syncing"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label51.UseMnemonic = False
        '
        'tpPrinting
        '
        Me.tpPrinting.AutoScroll = True
        Me.tpPrinting.BackColor = System.Drawing.Color.White
        Me.tpPrinting.Controls.Add(Me.OptPrint)
        Me.tpPrinting.Location = New System.Drawing.Point(4, 4)
        Me.tpPrinting.Margin = New System.Windows.Forms.Padding(0)
        Me.tpPrinting.Name = "tpPrinting"
        Me.tpPrinting.Padding = New System.Windows.Forms.Padding(5, 0, 4, 0)
        Me.tpPrinting.Size = New System.Drawing.Size(706, 505)
        Me.tpPrinting.TabIndex = 5
        Me.tpPrinting.Text = "Printing"
        '
        'OptPrint
        '
        Me.OptPrint.AutoSize = True
        Me.OptPrint.ColumnCount = 4
        Me.OptPrint.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptPrint.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptPrint.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptPrint.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptPrint.Controls.Add(Me.btPostal, 3, 20)
        Me.OptPrint.Controls.Add(Me.pbPostal, 3, 17)
        Me.OptPrint.Controls.Add(Me.Label100, 2, 17)
        Me.OptPrint.Controls.Add(Me.Label99, 0, 17)
        Me.OptPrint.Controls.Add(Me.PostRecord_Title, 1, 17)
        Me.OptPrint.Controls.Add(Me.Label98, 0, 19)
        Me.OptPrint.Controls.Add(Me.PostRecord_TrackNo, 1, 19)
        Me.OptPrint.Controls.Add(Me.Label97, 0, 18)
        Me.OptPrint.Controls.Add(Me.PostRecord_Barcodes, 1, 18)
        Me.OptPrint.Controls.Add(Me.Label96, 0, 16)
        Me.OptPrint.Controls.Add(Me.Label95, 2, 15)
        Me.OptPrint.Controls.Add(Me.PickingList_Measures, 3, 15)
        Me.OptPrint.Controls.Add(Me.Label94, 0, 13)
        Me.OptPrint.Controls.Add(Me.PickingList_ItemCodes, 1, 13)
        Me.OptPrint.Controls.Add(Me.Label93, 2, 14)
        Me.OptPrint.Controls.Add(Me.PickingList_CodeTable, 3, 14)
        Me.OptPrint.Controls.Add(Me.Label92, 2, 12)
        Me.OptPrint.Controls.Add(Me.PickingList_Invert, 3, 12)
        Me.OptPrint.Controls.Add(Me.Label91, 0, 15)
        Me.OptPrint.Controls.Add(Me.PickingList_ItemCount, 1, 15)
        Me.OptPrint.Controls.Add(Me.Label90, 0, 12)
        Me.OptPrint.Controls.Add(Me.Label89, 2, 11)
        Me.OptPrint.Controls.Add(Me.PickingList_Sort, 1, 12)
        Me.OptPrint.Controls.Add(Me.PickingList_Group, 3, 11)
        Me.OptPrint.Controls.Add(Me.Label88, 0, 14)
        Me.OptPrint.Controls.Add(Me.PickingList_CodeOrder, 1, 14)
        Me.OptPrint.Controls.Add(Me.Label87, 0, 11)
        Me.OptPrint.Controls.Add(Me.PickingList_Images, 1, 11)
        Me.OptPrint.Controls.Add(Me.Label86, 0, 10)
        Me.OptPrint.Controls.Add(Me.Label85, 0, 5)
        Me.OptPrint.Controls.Add(Me.PackingList_Images, 1, 5)
        Me.OptPrint.Controls.Add(Me.Label83, 0, 9)
        Me.OptPrint.Controls.Add(Me.PackingList_ItemCount, 3, 9)
        Me.OptPrint.Controls.Add(Me.Label84, 2, 9)
        Me.OptPrint.Controls.Add(Me.PackingList_Totals, 1, 9)
        Me.OptPrint.Controls.Add(Me.Label78, 0, 8)
        Me.OptPrint.Controls.Add(Me.PackingList_Metrics, 3, 8)
        Me.OptPrint.Controls.Add(Me.Label79, 2, 8)
        Me.OptPrint.Controls.Add(Me.PackingList_SalesValue, 1, 8)
        Me.OptPrint.Controls.Add(Me.Label76, 0, 7)
        Me.OptPrint.Controls.Add(Me.PackingList_Details, 1, 7)
        Me.OptPrint.Controls.Add(Me.Label77, 2, 7)
        Me.OptPrint.Controls.Add(Me.PackingList_Carrier, 3, 7)
        Me.OptPrint.Controls.Add(Me.Label75, 2, 6)
        Me.OptPrint.Controls.Add(Me.PackingList_Address, 3, 6)
        Me.OptPrint.Controls.Add(Me.Label71, 0, 6)
        Me.OptPrint.Controls.Add(Me.PackingList_Delivery, 1, 6)
        Me.OptPrint.Controls.Add(Me.List_Font, 1, 3)
        Me.OptPrint.Controls.Add(Me.Label72, 0, 3)
        Me.OptPrint.Controls.Add(Me.Label70, 0, 4)
        Me.OptPrint.Controls.Add(Me.Label66, 2, 3)
        Me.OptPrint.Controls.Add(Me.Print__Extras_GroupQty, 3, 3)
        Me.OptPrint.Controls.Add(Me.Label68, 0, 2)
        Me.OptPrint.Controls.Add(Me.List_MarginTop, 1, 2)
        Me.OptPrint.Controls.Add(Me.Label69, 2, 2)
        Me.OptPrint.Controls.Add(Me.List_MarginBottom, 3, 2)
        Me.OptPrint.Controls.Add(Me.Label65, 2, 1)
        Me.OptPrint.Controls.Add(Me.List_MarginRight, 3, 1)
        Me.OptPrint.Controls.Add(Me.Label64, 0, 1)
        Me.OptPrint.Controls.Add(Me.List_MarginLeft, 1, 1)
        Me.OptPrint.Controls.Add(Me.Label67, 0, 0)
        Me.OptPrint.Dock = System.Windows.Forms.DockStyle.Top
        Me.OptPrint.Location = New System.Drawing.Point(5, 0)
        Me.OptPrint.Name = "OptPrint"
        Me.OptPrint.RowCount = 22
        Me.OptPrint.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.OptPrint.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptPrint.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptPrint.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptPrint.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.OptPrint.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptPrint.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptPrint.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptPrint.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptPrint.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptPrint.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.OptPrint.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptPrint.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptPrint.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptPrint.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptPrint.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptPrint.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.OptPrint.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptPrint.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptPrint.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptPrint.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptPrint.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptPrint.Size = New System.Drawing.Size(685, 726)
        Me.OptPrint.TabIndex = 1
        '
        'btPostal
        '
        Me.btPostal.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btPostal.Dock = System.Windows.Forms.DockStyle.Left
        Me.btPostal.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btPostal.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btPostal.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btPostal.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btPostal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPostal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btPostal.Location = New System.Drawing.Point(517, 665)
        Me.btPostal.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.btPostal.Name = "btPostal"
        Me.btPostal.Size = New System.Drawing.Size(98, 27)
        Me.btPostal.TabIndex = 194
        Me.btPostal.Text = "Browse..."
        Me.btPostal.UseVisualStyleBackColor = False
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.BackColor = System.Drawing.Color.Transparent
        Me.OptPrint.SetColumnSpan(Me.Label96, 4)
        Me.Label96.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label96.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label96.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label96.Location = New System.Drawing.Point(0, 537)
        Me.Label96.Margin = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.Label96.Name = "Label96"
        Me.Label96.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label96.Size = New System.Drawing.Size(685, 29)
        Me.Label96.TabIndex = 185
        Me.Label96.Text = "Postal record printing"
        Me.Label96.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label96.UseMnemonic = False
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.OptPrint.SetColumnSpan(Me.Label86, 4)
        Me.Label86.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label86.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label86.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label86.Location = New System.Drawing.Point(0, 337)
        Me.Label86.Margin = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.Label86.Name = "Label86"
        Me.Label86.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label86.Size = New System.Drawing.Size(685, 29)
        Me.Label86.TabIndex = 166
        Me.Label86.Text = "Picking list printing"
        Me.Label86.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label86.UseMnemonic = False
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.BackColor = System.Drawing.Color.Transparent
        Me.OptPrint.SetColumnSpan(Me.Label70, 4)
        Me.Label70.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label70.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label70.Location = New System.Drawing.Point(0, 137)
        Me.Label70.Margin = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.Label70.Name = "Label70"
        Me.Label70.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label70.Size = New System.Drawing.Size(685, 29)
        Me.Label70.TabIndex = 144
        Me.Label70.Text = "Packing list printing"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label70.UseMnemonic = False
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.BackColor = System.Drawing.Color.Transparent
        Me.OptPrint.SetColumnSpan(Me.Label67, 4)
        Me.Label67.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label67.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label67.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label67.Location = New System.Drawing.Point(0, 0)
        Me.Label67.Margin = New System.Windows.Forms.Padding(0)
        Me.Label67.Name = "Label67"
        Me.Label67.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label67.Size = New System.Drawing.Size(685, 29)
        Me.Label67.TabIndex = 52
        Me.Label67.Text = "Printed lists"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label67.UseMnemonic = False
        '
        'tpEmail
        '
        Me.tpEmail.AutoScroll = True
        Me.tpEmail.BackColor = System.Drawing.Color.White
        Me.tpEmail.Controls.Add(Me.OptEmails)
        Me.tpEmail.Location = New System.Drawing.Point(4, 4)
        Me.tpEmail.Name = "tpEmail"
        Me.tpEmail.Padding = New System.Windows.Forms.Padding(5, 0, 4, 0)
        Me.tpEmail.Size = New System.Drawing.Size(706, 505)
        Me.tpEmail.TabIndex = 6
        Me.tpEmail.Text = "Email"
        '
        'tpShipping
        '
        Me.tpShipping.AutoScroll = True
        Me.tpShipping.BackColor = System.Drawing.Color.White
        Me.tpShipping.Controls.Add(Me.OptionLayout5)
        Me.tpShipping.Location = New System.Drawing.Point(4, 4)
        Me.tpShipping.Margin = New System.Windows.Forms.Padding(0)
        Me.tpShipping.Name = "tpShipping"
        Me.tpShipping.Padding = New System.Windows.Forms.Padding(5, 0, 20, 0)
        Me.tpShipping.Size = New System.Drawing.Size(706, 505)
        Me.tpShipping.TabIndex = 7
        Me.tpShipping.Text = "Shipper"
        '
        'OptionLayout5
        '
        Me.OptionLayout5.AutoSize = True
        Me.OptionLayout5.ColumnCount = 4
        Me.OptionLayout5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout5.Controls.Add(Me.Sender_Country, 1, 11)
        Me.OptionLayout5.Controls.Add(Me.BtnVATNos, 3, 14)
        Me.OptionLayout5.Controls.Add(Me.Label140, 2, 13)
        Me.OptionLayout5.Controls.Add(Me.Sender_Title, 3, 13)
        Me.OptionLayout5.Controls.Add(Me.Label139, 2, 12)
        Me.OptionLayout5.Controls.Add(Me.Sender_Signee, 3, 12)
        Me.OptionLayout5.Controls.Add(Me.Label138, 0, 14)
        Me.OptionLayout5.Controls.Add(Me.Sender_EORI, 1, 14)
        Me.OptionLayout5.Controls.Add(Me.Label137, 0, 13)
        Me.OptionLayout5.Controls.Add(Me.Sender_VAT, 1, 13)
        Me.OptionLayout5.Controls.Add(Me.BtnSigClear, 3, 10)
        Me.OptionLayout5.Controls.Add(Me.BtnSigBrowse, 3, 11)
        Me.OptionLayout5.Controls.Add(Me.Label136, 0, 12)
        Me.OptionLayout5.Controls.Add(Me.Sender_Phone, 1, 12)
        Me.OptionLayout5.Controls.Add(Me.Label135, 2, 8)
        Me.OptionLayout5.Controls.Add(Me.pnImage, 3, 8)
        Me.OptionLayout5.Controls.Add(Me.Label134, 0, 11)
        Me.OptionLayout5.Controls.Add(Me.Label133, 0, 10)
        Me.OptionLayout5.Controls.Add(Me.Sender_Postcode, 1, 10)
        Me.OptionLayout5.Controls.Add(Me.Label132, 0, 8)
        Me.OptionLayout5.Controls.Add(Me.Sender_Address, 1, 8)
        Me.OptionLayout5.Controls.Add(Me.Label126, 2, 4)
        Me.OptionLayout5.Controls.Add(Me.Label127, 2, 2)
        Me.OptionLayout5.Controls.Add(Me.Label128, 2, 1)
        Me.OptionLayout5.Controls.Add(Me.Label129, 2, 5)
        Me.OptionLayout5.Controls.Add(Me.Label130, 2, 3)
        Me.OptionLayout5.Controls.Add(Me.Label131, 2, 6)
        Me.OptionLayout5.Controls.Add(Me.Shipper_Postcode, 3, 6)
        Me.OptionLayout5.Controls.Add(Me.Shipper_Address3, 3, 3)
        Me.OptionLayout5.Controls.Add(Me.Shipper_Address1, 3, 1)
        Me.OptionLayout5.Controls.Add(Me.Shipper_Address2, 3, 2)
        Me.OptionLayout5.Controls.Add(Me.Shipper_County, 3, 5)
        Me.OptionLayout5.Controls.Add(Me.Shipper_City, 3, 4)
        Me.OptionLayout5.Controls.Add(Me.Label125, 0, 7)
        Me.OptionLayout5.Controls.Add(Me.Label124, 0, 6)
        Me.OptionLayout5.Controls.Add(Me.Shipper_Rotate, 1, 6)
        Me.OptionLayout5.Controls.Add(Me.Label123, 0, 5)
        Me.OptionLayout5.Controls.Add(Me.Shipper_ISO, 1, 5)
        Me.OptionLayout5.Controls.Add(Me.Label122, 0, 4)
        Me.OptionLayout5.Controls.Add(Me.Shipper_Phone, 1, 4)
        Me.OptionLayout5.Controls.Add(Me.Label120, 0, 3)
        Me.OptionLayout5.Controls.Add(Me.Shipper_Email, 1, 3)
        Me.OptionLayout5.Controls.Add(Me.Label119, 0, 2)
        Me.OptionLayout5.Controls.Add(Me.Shipper_Name, 1, 2)
        Me.OptionLayout5.Controls.Add(Me.Label118, 0, 1)
        Me.OptionLayout5.Controls.Add(Me.Shipper_Company, 1, 1)
        Me.OptionLayout5.Controls.Add(Me.Label121, 0, 0)
        Me.OptionLayout5.Dock = System.Windows.Forms.DockStyle.Top
        Me.OptionLayout5.Location = New System.Drawing.Point(5, 0)
        Me.OptionLayout5.Name = "OptionLayout5"
        Me.OptionLayout5.RowCount = 15
        Me.OptionLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.OptionLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.OptionLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout5.Size = New System.Drawing.Size(681, 486)
        Me.OptionLayout5.TabIndex = 0
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.BackColor = System.Drawing.Color.Transparent
        Me.OptionLayout5.SetColumnSpan(Me.Label125, 4)
        Me.Label125.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label125.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label125.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label125.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label125.Location = New System.Drawing.Point(0, 233)
        Me.Label125.Margin = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.Label125.Name = "Label125"
        Me.Label125.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label125.Size = New System.Drawing.Size(681, 29)
        Me.Label125.TabIndex = 146
        Me.Label125.Text = "Customs details"
        Me.Label125.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label125.UseMnemonic = False
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.BackColor = System.Drawing.Color.Transparent
        Me.OptionLayout5.SetColumnSpan(Me.Label121, 4)
        Me.Label121.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label121.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label121.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label121.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label121.Location = New System.Drawing.Point(0, 0)
        Me.Label121.Margin = New System.Windows.Forms.Padding(0)
        Me.Label121.Name = "Label121"
        Me.Label121.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label121.Size = New System.Drawing.Size(681, 29)
        Me.Label121.TabIndex = 52
        Me.Label121.Text = "Shipper details"
        Me.Label121.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label121.UseMnemonic = False
        '
        'tpInvoice
        '
        Me.tpInvoice.BackColor = System.Drawing.Color.White
        Me.tpInvoice.Controls.Add(Me.OptionLayout6)
        Me.tpInvoice.Location = New System.Drawing.Point(4, 4)
        Me.tpInvoice.Margin = New System.Windows.Forms.Padding(0)
        Me.tpInvoice.Name = "tpInvoice"
        Me.tpInvoice.Padding = New System.Windows.Forms.Padding(5, 0, 20, 0)
        Me.tpInvoice.Size = New System.Drawing.Size(706, 505)
        Me.tpInvoice.TabIndex = 8
        Me.tpInvoice.Text = "Invoice"
        '
        'OptionLayout6
        '
        Me.OptionLayout6.AutoSize = True
        Me.OptionLayout6.ColumnCount = 4
        Me.OptionLayout6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout6.Controls.Add(Me.Invoice_Info, 0, 5)
        Me.OptionLayout6.Controls.Add(Me.Label147, 0, 4)
        Me.OptionLayout6.Controls.Add(Me.btPreview, 1, 13)
        Me.OptionLayout6.Controls.Add(Me.btOpenPDF, 1, 14)
        Me.OptionLayout6.Controls.Add(Me.Label146, 2, 4)
        Me.OptionLayout6.Controls.Add(Me.pbPreview, 2, 5)
        Me.OptionLayout6.Controls.Add(Me.Invoice_VATNo, 0, 12)
        Me.OptionLayout6.Controls.Add(Me.Label141, 0, 11)
        Me.OptionLayout6.Controls.Add(Me.Invoice_Footer, 0, 10)
        Me.OptionLayout6.Controls.Add(Me.Label142, 0, 9)
        Me.OptionLayout6.Controls.Add(Me.Invoice_Title, 0, 8)
        Me.OptionLayout6.Controls.Add(Me.Label145, 0, 7)
        Me.OptionLayout6.Controls.Add(Me.btLogo, 2, 2)
        Me.OptionLayout6.Controls.Add(Me.pbLogo, 0, 2)
        Me.OptionLayout6.Controls.Add(Me.Label143, 0, 1)
        Me.OptionLayout6.Controls.Add(Me.Label144, 0, 0)
        Me.OptionLayout6.Dock = System.Windows.Forms.DockStyle.Top
        Me.OptionLayout6.Location = New System.Drawing.Point(5, 0)
        Me.OptionLayout6.Name = "OptionLayout6"
        Me.OptionLayout6.RowCount = 15
        Me.OptionLayout6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.OptionLayout6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.OptionLayout6.Size = New System.Drawing.Size(681, 478)
        Me.OptionLayout6.TabIndex = 1
        '
        'Label146
        '
        Me.Label146.AutoSize = True
        Me.Label146.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label146.Location = New System.Drawing.Point(410, 130)
        Me.Label146.Margin = New System.Windows.Forms.Padding(70, 4, 3, 0)
        Me.Label146.Name = "Label146"
        Me.Label146.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label146.Size = New System.Drawing.Size(97, 28)
        Me.Label146.TabIndex = 188
        Me.Label146.Text = "Preview"
        Me.Label146.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbPreview
        '
        Me.pbPreview.BackColor = System.Drawing.Color.White
        Me.pbPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.OptionLayout6.SetColumnSpan(Me.pbPreview, 2)
        Me.pbPreview.Dock = System.Windows.Forms.DockStyle.Left
        Me.pbPreview.Location = New System.Drawing.Point(410, 162)
        Me.pbPreview.Margin = New System.Windows.Forms.Padding(70, 4, 4, 4)
        Me.pbPreview.Name = "pbPreview"
        Me.OptionLayout6.SetRowSpan(Me.pbPreview, 10)
        Me.pbPreview.Size = New System.Drawing.Size(220, 312)
        Me.pbPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbPreview.TabIndex = 187
        Me.pbPreview.TabStop = False
        '
        'Label141
        '
        Me.Label141.AutoSize = True
        Me.Label141.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label141.Location = New System.Drawing.Point(3, 354)
        Me.Label141.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.Label141.Name = "Label141"
        Me.Label141.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label141.Size = New System.Drawing.Size(164, 28)
        Me.Label141.TabIndex = 186
        Me.Label141.Text = "VAT number"
        Me.Label141.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label142.Location = New System.Drawing.Point(3, 290)
        Me.Label142.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.Label142.Name = "Label142"
        Me.Label142.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label142.Size = New System.Drawing.Size(164, 28)
        Me.Label142.TabIndex = 184
        Me.Label142.Text = "Footer text"
        Me.Label142.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label145.Location = New System.Drawing.Point(3, 226)
        Me.Label145.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.Label145.Name = "Label145"
        Me.Label145.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label145.Size = New System.Drawing.Size(164, 28)
        Me.Label145.TabIndex = 182
        Me.Label145.Text = "Invoice title"
        Me.Label145.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.BackColor = System.Drawing.Color.Transparent
        Me.OptionLayout6.SetColumnSpan(Me.Label144, 4)
        Me.Label144.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label144.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label144.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label144.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label144.Location = New System.Drawing.Point(0, 0)
        Me.Label144.Margin = New System.Windows.Forms.Padding(0)
        Me.Label144.Name = "Label144"
        Me.Label144.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label144.Size = New System.Drawing.Size(681, 29)
        Me.Label144.TabIndex = 52
        Me.Label144.Text = "PDF Invoice settings"
        Me.Label144.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label144.UseMnemonic = False
        '
        'tpSettings
        '
        Me.tpSettings.BackColor = System.Drawing.Color.White
        Me.tpSettings.Controls.Add(Me.Setts)
        Me.tpSettings.Controls.Add(Me.OptionLayout7)
        Me.tpSettings.Location = New System.Drawing.Point(4, 4)
        Me.tpSettings.Name = "tpSettings"
        Me.tpSettings.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.tpSettings.Size = New System.Drawing.Size(706, 505)
        Me.tpSettings.TabIndex = 9
        Me.tpSettings.Text = "Settings"
        '
        'Setts
        '
        Me.Setts.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Setts.Border = False
        Me.Setts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Setts.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Setts.Location = New System.Drawing.Point(5, 30)
        Me.Setts.Name = "Setts"
        Me.Setts.Size = New System.Drawing.Size(701, 475)
        Me.Setts.TabIndex = 123
        '
        'OptionLayout7
        '
        Me.OptionLayout7.AutoSize = True
        Me.OptionLayout7.ColumnCount = 4
        Me.OptionLayout7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout7.Controls.Add(Me.Label151, 0, 0)
        Me.OptionLayout7.Controls.Add(Me.txFilter, 3, 0)
        Me.OptionLayout7.Dock = System.Windows.Forms.DockStyle.Top
        Me.OptionLayout7.Location = New System.Drawing.Point(5, 0)
        Me.OptionLayout7.Name = "OptionLayout7"
        Me.OptionLayout7.RowCount = 1
        Me.OptionLayout7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.OptionLayout7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.OptionLayout7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.OptionLayout7.Size = New System.Drawing.Size(701, 30)
        Me.OptionLayout7.TabIndex = 1
        '
        'Label151
        '
        Me.Label151.AutoSize = True
        Me.Label151.BackColor = System.Drawing.Color.Transparent
        Me.OptionLayout7.SetColumnSpan(Me.Label151, 3)
        Me.Label151.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label151.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label151.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label151.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label151.Location = New System.Drawing.Point(0, 0)
        Me.Label151.Margin = New System.Windows.Forms.Padding(0)
        Me.Label151.Name = "Label151"
        Me.Label151.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label151.Size = New System.Drawing.Size(525, 29)
        Me.Label151.TabIndex = 52
        Me.Label151.Text = "Feature Settings"
        Me.Label151.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label151.UseMnemonic = False
        '
        'txFilter
        '
        Me.txFilter.BackColor = System.Drawing.Color.White
        Me.txFilter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txFilter.Delay = 700
        Me.txFilter.Dock = System.Windows.Forms.DockStyle.Top
        Me.txFilter.ForeColor = System.Drawing.Color.Gray
        Me.txFilter.Location = New System.Drawing.Point(529, 8)
        Me.txFilter.Margin = New System.Windows.Forms.Padding(4, 8, 16, 5)
    End Sub
End Class
