Partial Class OptionsDlg
    Inherits HelpViewer.HForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OptionsDlg))
        Me.Label82.TabIndex = 78
        Me.Label82.Text = "ISO Country"
        Me.Label82.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(8, 105)
        Me.Label81.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(78, 15)
        Me.Label81.TabIndex = 76
        Me.Label81.Text = "Contact phone"
        Me.Label81.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(8, 79)
        Me.Label80.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(75, 15)
        Me.Label80.TabIndex = 74
        Me.Label80.Text = "Contact email"
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(366, 158)
        Me.Label79.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(51, 15)
        Me.Label79.TabIndex = 72
        Me.Label79.Text = "Postcode"
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(366, 132)
        Me.Label78.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(41, 15)
        Me.Label78.TabIndex = 70
        Me.Label78.Text = "County"
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(365, 106)
        Me.Label77.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(26, 15)
        Me.Label77.TabIndex = 68
        Me.Label77.Text = "City"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(366, 80)
        Me.Label75.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(76, 15)
        Me.Label75.TabIndex = 64
        Me.Label75.Text = "Address line 3"
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(365, 54)
        Me.Label53.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(76, 15)
        Me.Label53.TabIndex = 62
        Me.Label53.Text = "Address line 2"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(366, 28)
        Me.Label51.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(76, 15)
        Me.Label51.TabIndex = 60
        Me.Label51.Text = "Address line 1"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(8, 53)
        Me.Label50.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(75, 15)
        Me.Label50.TabIndex = 60
        Me.Label50.Text = "Contact name"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(8, 27)
        Me.Label49.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(82, 15)
        Me.Label49.TabIndex = 58
        Me.Label49.Text = "Company name"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tpInvoice
        '
        Me.tpInvoice.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tpInvoice.Controls.Add(Me.opInvoices)
        Me.tpInvoice.Location = New System.Drawing.Point(4, 20)
        Me.tpInvoice.Name = "tpInvoice"
        Me.tpInvoice.Size = New System.Drawing.Size(696, 371)
        Me.tpInvoice.TabIndex = 11
        Me.tpInvoice.Text = "Invoice"
        '
        'opInvoices
        '
        Me.opInvoices.AutoSize = True
        Me.opInvoices.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.opInvoices.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opInvoices.BackColor = System.Drawing.Color.WhiteSmoke
        Me.opInvoices.Caption = "PDF Invoice"
        Me.opInvoices.CaptionLeft = True
        Me.opInvoices.CausesValidation = False
        Me.opInvoices.Controls.Add(Me.btOpenPDF)
        Me.opInvoices.Controls.Add(Me.pbPreview)
        Me.opInvoices.Controls.Add(Me.Invoice_VATNo)
        Me.opInvoices.Controls.Add(Me.Label74)
        Me.opInvoices.Controls.Add(Me.Invoice_Footer)
        Me.opInvoices.Controls.Add(Me.Label73)
        Me.opInvoices.Controls.Add(Me.Invoice_Title)
        Me.opInvoices.Controls.Add(Me.btPreview)
        Me.opInvoices.Controls.Add(Me.btLogo)
        Me.opInvoices.Controls.Add(Me.Label71)
        Me.opInvoices.Controls.Add(Me.pbLogo)
        Me.opInvoices.Controls.Add(Me.Invoice_Info)
        Me.opInvoices.Controls.Add(Me.Label70)
        Me.opInvoices.Controls.Add(Me.Label72)
        Me.opInvoices.Divider = False
        Me.opInvoices.Divider3D = False
        Me.opInvoices.Dock = System.Windows.Forms.DockStyle.Top
        Me.opInvoices.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opInvoices.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.opInvoices.HelpText = "Help"
        Me.opInvoices.Image = Nothing
        Me.opInvoices.Location = New System.Drawing.Point(0, 0)
        Me.opInvoices.Margin = New System.Windows.Forms.Padding(4)
        Me.opInvoices.Name = "opInvoices"
        Me.opInvoices.Padding = New System.Windows.Forms.Padding(4, 24, 4, 8)
        Me.opInvoices.ShowHelp = False
        Me.opInvoices.Size = New System.Drawing.Size(696, 372)
        Me.opInvoices.TabIndex = 4
        '
        'pbPreview
        '
        Me.pbPreview.BackColor = System.Drawing.Color.White
        Me.pbPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pbPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbPreview.Location = New System.Drawing.Point(443, 13)
        Me.pbPreview.Name = "pbPreview"
        Me.pbPreview.Size = New System.Drawing.Size(246, 348)
        Me.pbPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbPreview.TabIndex = 61
        Me.pbPreview.TabStop = False
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(12, 312)
        Me.Label74.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(65, 15)
        Me.Label74.TabIndex = 60
        Me.Label74.Text = "VAT number"
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(17, 284)
        Me.Label73.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(60, 15)
        Me.Label73.TabIndex = 58
        Me.Label73.Text = "Footer text"
        Me.Label73.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label71.Location = New System.Drawing.Point(11, 27)
        Me.Label71.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(67, 15)
        Me.Label71.TabIndex = 53
        Me.Label71.Text = "Header logo"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label70.Location = New System.Drawing.Point(2, 137)
        Me.Label70.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(77, 15)
        Me.Label70.TabIndex = 16
        Me.Label70.Text = "Sender details"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(13, 257)
        Me.Label72.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(64, 15)
        Me.Label72.TabIndex = 56
        Me.Label72.Text = "Invoice title"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tpSettings
        '
        Me.tpSettings.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tpSettings.Controls.Add(Me.opSettings)
        Me.tpSettings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.tpSettings.ImageKey = "Settings"
        Me.tpSettings.Location = New System.Drawing.Point(4, 20)
        Me.tpSettings.Name = "tpSettings"
        Me.tpSettings.Size = New System.Drawing.Size(696, 371)
        Me.tpSettings.TabIndex = 3
        Me.tpSettings.Text = "Settings"
        '
        'opSettings
        '
        Me.opSettings.AutoSize = True
        Me.opSettings.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.opSettings.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opSettings.BackColor = System.Drawing.Color.WhiteSmoke
        Me.opSettings.Caption = "Feature Settings"
        Me.opSettings.CaptionLeft = True
        Me.opSettings.CausesValidation = False
        Me.opSettings.Controls.Add(Me.lbCover)
        Me.opSettings.Controls.Add(Me.Setts)
        Me.opSettings.Controls.Add(Me.tsFilter)
        Me.opSettings.Divider = False
        Me.opSettings.Divider3D = False
        Me.opSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.opSettings.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opSettings.HelpText = "Help"
        Me.opSettings.Image = Nothing
        Me.opSettings.Location = New System.Drawing.Point(0, 0)
        Me.opSettings.Margin = New System.Windows.Forms.Padding(4)
        Me.opSettings.Name = "opSettings"
        Me.opSettings.Padding = New System.Windows.Forms.Padding(4, 1, 4, 4)
        Me.opSettings.ShowHelp = False
        Me.opSettings.Size = New System.Drawing.Size(696, 371)
        Me.opSettings.TabIndex = 0
        '
        'lbCover
        '
        Me.lbCover.Location = New System.Drawing.Point(0, 335)
        Me.lbCover.Name = "lbCover"
        Me.lbCover.Size = New System.Drawing.Size(664, 0)
        Me.lbCover.TabIndex = 35
        '
        'Setts
        '
        Me.Setts.Border = True
        Me.Setts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Setts.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Setts.Location = New System.Drawing.Point(4, 36)
        Me.Setts.Name = "Setts"
        Me.Setts.Size = New System.Drawing.Size(688, 331)
        Me.Setts.TabIndex = 34
        '
        'tsFilter
        '
        Me.tsFilter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsFilter.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsFilter.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btInvert, Me.btClear, Me.txFilter, Me.ToolStripLabel1})
        Me.tsFilter.Location = New System.Drawing.Point(4, 1)
        Me.tsFilter.Name = "tsFilter"
        Me.tsFilter.Padding = New System.Windows.Forms.Padding(2, 6, 0, 6)
        Me.tsFilter.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tsFilter.Size = New System.Drawing.Size(688, 35)
        Me.tsFilter.TabIndex = 33
        '
        'btInvert
        '
        Me.btInvert.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btInvert.CheckOnClick = True
        Me.btInvert.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btInvert.Image = CType(resources.GetObject("btInvert.Image"), System.Drawing.Image)
        Me.btInvert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btInvert.Margin = New System.Windows.Forms.Padding(-4, 1, 0, 2)
        Me.btInvert.Name = "btInvert"
        Me.btInvert.Size = New System.Drawing.Size(23, 20)
        Me.btInvert.Text = "Invert filter"
        '
        'btClear
        '
        Me.btClear.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btClear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btClear.Image = CType(resources.GetObject("btClear.Image"), System.Drawing.Image)
        Me.btClear.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btClear.Name = "btClear"
        Me.btClear.Size = New System.Drawing.Size(23, 20)
        Me.btClear.Text = "Clear filter"
        '
        'txFilter
        '
        Me.txFilter.AcceptsReturn = True
        Me.txFilter.AcceptsTab = True
        Me.txFilter.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.txFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txFilter.Delay = 700
        Me.txFilter.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txFilter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txFilter.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.txFilter.Name = "txFilter"
        Me.txFilter.Prompt = Nothing
        Me.txFilter.Size = New System.Drawing.Size(175, 23)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(34, 20)
        Me.ToolStripLabel1.Text = "Filter"
        '
        'tpSystem
        '
        Me.tpSystem.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tpSystem.Controls.Add(Me.opSystem)
        Me.tpSystem.Controls.Add(Me.opBackup)
        Me.tpSystem.Controls.Add(Me.opManagement)
        Me.tpSystem.ImageKey = "System"
        Me.tpSystem.Location = New System.Drawing.Point(4, 20)
        Me.tpSystem.Name = "tpSystem"
        Me.tpSystem.Size = New System.Drawing.Size(696, 371)
        Me.tpSystem.TabIndex = 5
        Me.tpSystem.Text = "System"
        '
        'opSystem
        '
        Me.opSystem.AutoSize = True
        Me.opSystem.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.opSystem.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opSystem.Caption = "System options"
        Me.opSystem.CaptionLeft = True
        Me.opSystem.CausesValidation = False
        Me.opSystem.Controls.Add(Me.cbRepair)
        Me.opSystem.Controls.Add(Me.btRepair)
        Me.opSystem.Divider = True
        Me.opSystem.Divider3D = False
        Me.opSystem.Dock = System.Windows.Forms.DockStyle.Top
        Me.opSystem.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opSystem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.opSystem.HelpText = "Help"
        Me.opSystem.Image = Nothing
        Me.opSystem.Location = New System.Drawing.Point(0, 212)
        Me.opSystem.Margin = New System.Windows.Forms.Padding(4)
        Me.opSystem.Name = "opSystem"
        Me.opSystem.Padding = New System.Windows.Forms.Padding(4, 24, 4, 8)
        Me.opSystem.ShowHelp = False
        Me.opSystem.Size = New System.Drawing.Size(696, 63)
        Me.opSystem.TabIndex = 3
        Me.opSystem.Visible = False
        '
        'cbRepair
        '
        Me.cbRepair.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRepair.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbRepair.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbRepair.FormattingEnabled = True
        Me.cbRepair.Items.AddRange(New Object() {"Apply script to records", "Create Amazon despatch file", "Create channel update", "Create Express despatch", "Edit settings.ini", "Migrate Click & Drop to API", "Reattach orphan carrier labels", "Recover archive records", "Recover current records", "Recover express records", "Remove corrupt in archive", "Remove duplicates in archive", "Remove repeats in archive"})
        Me.cbRepair.Location = New System.Drawing.Point(65, 27)
        Me.cbRepair.Name = "cbRepair"
        Me.cbRepair.Size = New System.Drawing.Size(372, 23)
        Me.cbRepair.Sorted = True
        Me.cbRepair.TabIndex = 0
        '
        'opBackup
        '
        Me.opBackup.AutoSize = True
        Me.opBackup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.opBackup.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opBackup.Caption = "Backup"
        Me.opBackup.CaptionLeft = True
        Me.opBackup.CausesValidation = False
        Me.opBackup.Controls.Add(Me.btRestore)
        Me.opBackup.Controls.Add(Me.btOpenBackup)
        Me.opBackup.Controls.Add(Me.Backup_Folder)
        Me.opBackup.Controls.Add(Me.Label20)
        Me.opBackup.Controls.Add(Me.btBackup)
        Me.opBackup.Controls.Add(Me.Label41)
        Me.opBackup.Divider = True
        Me.opBackup.Divider3D = False
        Me.opBackup.Dock = System.Windows.Forms.DockStyle.Top
        Me.opBackup.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opBackup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.opBackup.HelpText = "Help"
        Me.opBackup.Image = Nothing
        Me.opBackup.Location = New System.Drawing.Point(0, 123)
        Me.opBackup.Margin = New System.Windows.Forms.Padding(4)
        Me.opBackup.Name = "opBackup"
        Me.opBackup.Padding = New System.Windows.Forms.Padding(4, 24, 4, 8)
        Me.opBackup.ShowHelp = False
        Me.opBackup.Size = New System.Drawing.Size(696, 89)
        Me.opBackup.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(22, 32)
        Me.Label20.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(37, 15)
        Me.Label20.TabIndex = 19
        Me.Label20.Text = "Folder"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(62, 55)
        Me.Label41.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(281, 15)
        Me.Label41.TabIndex = 20
        Me.Label41.Text = "Backup data is copied to this folder silently once an hour"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'opManagement
        '
        Me.opManagement.AutoSize = True
        Me.opManagement.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.opManagement.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opManagement.Caption = "Management"
        Me.opManagement.CaptionLeft = True
        Me.opManagement.CausesValidation = False
        Me.opManagement.Controls.Add(Me.BtnViewTraffic)
        Me.opManagement.Controls.Add(Me.Options_UseHover)
        Me.opManagement.Controls.Add(Me.chCustom)
        Me.opManagement.Controls.Add(Me.btData)
        Me.opManagement.Controls.Add(Me.btFirst)
        Me.opManagement.Controls.Add(Me.btRecent)
        Me.opManagement.Controls.Add(Me.btViewHistory)
        Me.opManagement.Controls.Add(Me.btClearCache)
        Me.opManagement.Controls.Add(Me.chProducts)
        Me.opManagement.Controls.Add(Me.chImages)
        Me.opManagement.Divider = False
        Me.opManagement.Divider3D = False
        Me.opManagement.Dock = System.Windows.Forms.DockStyle.Top
        Me.opManagement.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opManagement.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.opManagement.HelpText = "Help"
        Me.opManagement.Image = Nothing
        Me.opManagement.Location = New System.Drawing.Point(0, 0)
        Me.opManagement.Margin = New System.Windows.Forms.Padding(4)
        Me.opManagement.Name = "opManagement"
        Me.opManagement.Padding = New System.Windows.Forms.Padding(4, 24, 4, 8)
        Me.opManagement.ShowHelp = False
        Me.opManagement.Size = New System.Drawing.Size(696, 123)
        Me.opManagement.TabIndex = 0
        '
        'Options_UseHover
        '
        Me.Options_UseHover.AutoSize = True
        Me.Options_UseHover.Checked = True
        Me.Options_UseHover.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Options_UseHover.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Options_UseHover.Location = New System.Drawing.Point(65, 93)
        Me.Options_UseHover.Name = "Options_UseHover"
        Me.Options_UseHover.Size = New System.Drawing.Size(127, 19)
        Me.Options_UseHover.TabIndex = 9
        Me.Options_UseHover.Tag = ""
        Me.Options_UseHover.Text = "Hover to open menus"
        Me.Options_UseHover.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Options_UseHover.UseVisualStyleBackColor = True
        '
        'OptionsDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(704, 495)
        Me.Controls.Add(Me.tbOptions)
        Me.Controls.Add(Me.tlButtons)
        Me.Controls.Add(Me.llHelp)
        Me.Controls.Add(Me.TabBar)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OptionsDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Packing Partner Options"
        CType(Me.pbPostal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Print__Extras_GroupQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabBar.ResumeLayout(False)
        Me.TabBar.PerformLayout()
        Me.tlButtons.ResumeLayout(False)
        Me.tbOptions.ResumeLayout(False)
        Me.tpBrowse.ResumeLayout(False)
        Me.tpBrowse.PerformLayout()
        Me.PanelEx2.ResumeLayout(False)
        Me.PanelEx2.PerformLayout()
        Me.cpCache.ResumeLayout(False)
        Me.cpCache.PerformLayout()
        Me.cpQueue.ResumeLayout(False)
        Me.cpQueue.PerformLayout()
        Me.opGeneral.ResumeLayout(False)
        Me.opGeneral.PerformLayout()
        Me.tpCollect.ResumeLayout(False)
        Me.tpCollect.PerformLayout()
        Me.opVAT.ResumeLayout(False)
        Me.opVAT.PerformLayout()
        Me.opCombine.ResumeLayout(False)
        Me.opCombine.PerformLayout()
        Me.opCollect.ResumeLayout(False)
        Me.opCollect.PerformLayout()
        Me.tpRecords.ResumeLayout(False)
        Me.tpRecords.PerformLayout()
        Me.PanelEx4.ResumeLayout(False)
        Me.PanelEx4.PerformLayout()
        Me.pnImpExp.ResumeLayout(False)
        Me.pnImpExp.PerformLayout()
        Me.CtlPanel2.ResumeLayout(False)
        Me.CtlPanel2.PerformLayout()
        Me.tpExpress.ResumeLayout(False)
        Me.tpExpress.PerformLayout()
        Me.pnExAccounts.ResumeLayout(False)
        Me.pnExAccounts.PerformLayout()
        Me.pnExSubs.ResumeLayout(False)
        Me.pnExSubs.PerformLayout()
        Me.tpSync.ResumeLayout(False)
        Me.tpSync.PerformLayout()
        Me.opSync.ResumeLayout(False)
        Me.opSync.PerformLayout()
        Me.tpPrinting.ResumeLayout(False)
        Me.tpPrinting.PerformLayout()
        Me.opPostal.ResumeLayout(False)
        Me.opPostal.PerformLayout()
        Me.opPicking.ResumeLayout(False)
        Me.opPicking.PerformLayout()
        Me.opPacking.ResumeLayout(False)
        Me.opPacking.PerformLayout()
        Me.opMargins.ResumeLayout(False)
        Me.opMargins.PerformLayout()
        Me.opGroups.ResumeLayout(False)
        Me.opGroups.PerformLayout()
        Me.tpEmail.ResumeLayout(False)
        Me.tpEmail.PerformLayout()
        Me.opEmails.ResumeLayout(False)
        Me.opEmails.PerformLayout()
        Me.opSender.ResumeLayout(False)
        Me.opSender.PerformLayout()
        Me.opSMTP.ResumeLayout(False)
        Me.opSMTP.PerformLayout()
        Me.tpShipper.ResumeLayout(False)
        Me.tpShipper.PerformLayout()
        Me.PanelEx3.ResumeLayout(False)
        Me.PanelEx3.PerformLayout()
        Me.PanelEx1.ResumeLayout(False)
        Me.PanelEx1.PerformLayout()
        Me.tpInvoice.ResumeLayout(False)
        Me.tpInvoice.PerformLayout()
        Me.opInvoices.ResumeLayout(False)
        Me.opInvoices.PerformLayout()
        CType(Me.pbPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpSettings.ResumeLayout(False)
        Me.tpSettings.PerformLayout()
        Me.opSettings.ResumeLayout(False)
        Me.opSettings.PerformLayout()
        Me.tsFilter.ResumeLayout(False)
        Me.tsFilter.PerformLayout()
        Me.tpSystem.ResumeLayout(False)
        Me.tpSystem.PerformLayout()
        Me.opSystem.ResumeLayout(False)
        Me.opSystem.PerformLayout()
        Me.opBackup.ResumeLayout(False)
        Me.opBackup.PerformLayout()
        Me.opManagement.ResumeLayout(False)
        Me.opManagement.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
