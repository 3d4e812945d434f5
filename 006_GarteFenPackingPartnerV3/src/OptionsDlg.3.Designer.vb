Partial Class OptionsDlg
    Inherits GarteFen.HelpViewer.HForm
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OptionsDlg))
        Me.tTip.SetToolTip(Me.chProducts, "Clear cached product details")
        Me.chProducts.UseVisualStyleBackColor = True
        Me.chImages.AutoSize = True
        Me.chImages.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chImages.Checked = True
        Me.chImages.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chImages.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chImages.Location = New System.Drawing.Point(584, 75)
        Me.chImages.Name = "chImages"
        Me.chImages.Size = New System.Drawing.Size(98, 19)
        Me.chImages.TabIndex = 9
        Me.chImages.Text = "Product images"
        Me.chImages.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.chImages, "Clear cached product images")
        Me.chImages.UseVisualStyleBackColor = True
        Me.BtnViewTraffic.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnViewTraffic.Location = New System.Drawing.Point(65, 57)
        Me.BtnViewTraffic.Name = "BtnViewTraffic"
        Me.BtnViewTraffic.Size = New System.Drawing.Size(120, 25)
        Me.BtnViewTraffic.TabIndex = 11
        Me.BtnViewTraffic.Text = "View API Traffic"
        Me.tTip.SetToolTip(Me.BtnViewTraffic, "View error logs")
        Me.PackingList_CodeTable.AutoSize = True
        Me.PackingList_CodeTable.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PackingList_CodeTable.Checked = True
        Me.PackingList_CodeTable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PackingList_CodeTable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PackingList_CodeTable.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PackingList_CodeTable.Location = New System.Drawing.Point(234, 73)
        Me.PackingList_CodeTable.Name = "PackingList_CodeTable"
        Me.PackingList_CodeTable.Size = New System.Drawing.Size(93, 19)
        Me.PackingList_CodeTable.TabIndex = 57
        Me.PackingList_CodeTable.Text = "Codes in table"
        Me.tTip.SetToolTip(Me.PackingList_CodeTable, "Show items in a table on the packing list")
        Me.PackingList_CodeTable.UseVisualStyleBackColor = True
        Me.Options_SortArchive.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Options_SortArchive.AutoSize = True
        Me.Options_SortArchive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Options_SortArchive.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Options_SortArchive.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Options_SortArchive.Location = New System.Drawing.Point(229, 56)
        Me.Options_SortArchive.Name = "Options_SortArchive"
        Me.Options_SortArchive.Size = New System.Drawing.Size(120, 19)
        Me.Options_SortArchive.TabIndex = 15
        Me.Options_SortArchive.Text = "Sort archive records"
        Me.tTip.SetToolTip(Me.Options_SortArchive, "Allow sorting of archive records")
        Me.Options_SortArchive.UseVisualStyleBackColor = True
        Me.llHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llHelp.AutoSize = True
        Me.llHelp.Location = New System.Drawing.Point(672, 9)
        Me.llHelp.Name = "llHelp"
        Me.llHelp.Size = New System.Drawing.Size(30, 15)
        Me.llHelp.TabIndex = 4
        Me.llHelp.TabStop = True
        Me.llHelp.Text = "Help"
        Me.llHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TabBar.BackColor = System.Drawing.Color.Transparent
        Me.TabBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TabBar.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.TabBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrowserBtn, Me.CollectBtn, Me.RecordsBtn, Me.ExpressBtn, Me.SyncBtn, Me.PrintBtn, Me.EmailBtn, Me.SenderBtn, Me.InvoiceBtn, Me.SettingsBtn, Me.SystemBtn})
        Me.TabBar.Location = New System.Drawing.Point(0, 0)
        Me.TabBar.Name = "TabBar"
        Me.TabBar.Padding = New System.Windows.Forms.Padding(2)
        Me.TabBar.Size = New System.Drawing.Size(704, 55)
        Me.TabBar.TabIndex = 5
        Me.TabBar.Text = "System"
        Me.BrowserBtn.Checked = True
        Me.BrowserBtn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BrowserBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BrowserBtn.Image = CType(resources.GetObject("BrowserBtn.Image"), System.Drawing.Image)
        Me.BrowserBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BrowserBtn.Margin = New System.Windows.Forms.Padding(0, 1, -1, 2)
        Me.BrowserBtn.MergeIndex = 0
        Me.BrowserBtn.Name = "BrowserBtn"
        Me.BrowserBtn.Padding = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.BrowserBtn.Size = New System.Drawing.Size(62, 48)
        Me.BrowserBtn.Text = "Browser"
        Me.BrowserBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CollectBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CollectBtn.Image = CType(resources.GetObject("CollectBtn.Image"), System.Drawing.Image)
        Me.CollectBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CollectBtn.Margin = New System.Windows.Forms.Padding(0, 1, -1, 2)
        Me.CollectBtn.MergeIndex = 1
        Me.CollectBtn.Name = "CollectBtn"
        Me.CollectBtn.Padding = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.CollectBtn.Size = New System.Drawing.Size(56, 48)
        Me.CollectBtn.Text = "Collect"
        Me.CollectBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RecordsBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RecordsBtn.Image = CType(resources.GetObject("RecordsBtn.Image"), System.Drawing.Image)
        Me.RecordsBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RecordsBtn.Margin = New System.Windows.Forms.Padding(0, 1, -1, 2)
        Me.RecordsBtn.MergeIndex = 2
        Me.RecordsBtn.Name = "RecordsBtn"
        Me.RecordsBtn.Padding = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.RecordsBtn.Size = New System.Drawing.Size(62, 48)
        Me.RecordsBtn.Text = "Records"
        Me.RecordsBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ExpressBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ExpressBtn.Image = CType(resources.GetObject("ExpressBtn.Image"), System.Drawing.Image)
        Me.ExpressBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExpressBtn.Margin = New System.Windows.Forms.Padding(0, 1, -1, 2)
        Me.ExpressBtn.MergeIndex = 3
        Me.ExpressBtn.Name = "ExpressBtn"
        Me.ExpressBtn.Padding = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.ExpressBtn.Size = New System.Drawing.Size(59, 48)
        Me.ExpressBtn.Text = "Express"
        Me.ExpressBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SyncBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SyncBtn.Image = CType(resources.GetObject("SyncBtn.Image"), System.Drawing.Image)
        Me.SyncBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SyncBtn.Margin = New System.Windows.Forms.Padding(0, 1, -1, 2)
        Me.SyncBtn.MergeIndex = 4
        Me.SyncBtn.Name = "SyncBtn"
        Me.SyncBtn.Padding = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.SyncBtn.Size = New System.Drawing.Size(62, 48)
        Me.SyncBtn.Text = "Syncing"
        Me.SyncBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PrintBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PrintBtn.Image = CType(resources.GetObject("PrintBtn.Image"), System.Drawing.Image)
        Me.PrintBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintBtn.Margin = New System.Windows.Forms.Padding(0, 1, -1, 2)
        Me.PrintBtn.MergeIndex = 5
        Me.PrintBtn.Name = "PrintBtn"
        Me.PrintBtn.Padding = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.PrintBtn.Size = New System.Drawing.Size(62, 48)
        Me.PrintBtn.Text = "Printing"
        Me.PrintBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EmailBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.EmailBtn.Image = CType(resources.GetObject("EmailBtn.Image"), System.Drawing.Image)
        Me.EmailBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EmailBtn.Margin = New System.Windows.Forms.Padding(0, 1, -1, 2)
        Me.EmailBtn.MergeIndex = 6
        Me.EmailBtn.Name = "EmailBtn"
        Me.EmailBtn.Padding = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.EmailBtn.Size = New System.Drawing.Size(48, 48)
        Me.EmailBtn.Text = "Email"
        Me.EmailBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SenderBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SenderBtn.Image = CType(resources.GetObject("SenderBtn.Image"), System.Drawing.Image)
        Me.SenderBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SenderBtn.Margin = New System.Windows.Forms.Padding(0, 1, -1, 2)
        Me.SenderBtn.MergeIndex = 7
        Me.SenderBtn.Name = "SenderBtn"
        Me.SenderBtn.Padding = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.SenderBtn.Size = New System.Drawing.Size(60, 48)
        Me.SenderBtn.Text = "Shipper"
        Me.SenderBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.InvoiceBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.InvoiceBtn.Image = CType(resources.GetObject("InvoiceBtn.Image"), System.Drawing.Image)
        Me.InvoiceBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.InvoiceBtn.Margin = New System.Windows.Forms.Padding(0, 1, -1, 2)
        Me.InvoiceBtn.MergeIndex = 8
        Me.InvoiceBtn.Name = "InvoiceBtn"
        Me.InvoiceBtn.Padding = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.InvoiceBtn.Size = New System.Drawing.Size(58, 48)
        Me.InvoiceBtn.Text = "Invoice"
        Me.InvoiceBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SettingsBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SettingsBtn.Image = CType(resources.GetObject("SettingsBtn.Image"), System.Drawing.Image)
        Me.SettingsBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SettingsBtn.Margin = New System.Windows.Forms.Padding(0, 1, -1, 2)
        Me.SettingsBtn.MergeIndex = 9
        Me.SettingsBtn.Name = "SettingsBtn"
        Me.SettingsBtn.Padding = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.SettingsBtn.Size = New System.Drawing.Size(62, 48)
        Me.SettingsBtn.Text = "Settings"
        Me.SettingsBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SystemBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SystemBtn.Image = CType(resources.GetObject("SystemBtn.Image"), System.Drawing.Image)
        Me.SystemBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SystemBtn.Margin = New System.Windows.Forms.Padding(0, 1, -1, 2)
        Me.SystemBtn.MergeIndex = 10
        Me.SystemBtn.Name = "SystemBtn"
        Me.SystemBtn.Padding = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.SystemBtn.Size = New System.Drawing.Size(57, 48)
        Me.SystemBtn.Text = "System"
        Me.SystemBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tlButtons.AutoSize = True
        Me.tlButtons.BackColor = System.Drawing.Color.Transparent
        Me.tlButtons.ColumnCount = 4
        Me.tlButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlButtons.Controls.Add(Me.btSave, 2, 0)
        Me.tlButtons.Controls.Add(Me.btCancel, 3, 0)
        Me.tlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tlButtons.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.tlButtons.Location = New System.Drawing.Point(0, 450)
        Me.tlButtons.Margin = New System.Windows.Forms.Padding(0)
        Me.tlButtons.Name = "tlButtons"
        Me.tlButtons.Padding = New System.Windows.Forms.Padding(10, 4, 8, 10)
        Me.tlButtons.RowCount = 1
        Me.tlButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlButtons.Size = New System.Drawing.Size(704, 45)
        Me.tlButtons.TabIndex = 3
        Me.btSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btSave.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSave.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btSave.Location = New System.Drawing.Point(557, 7)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(65, 25)
        Me.btSave.TabIndex = 0
        Me.btSave.Text = "Save"
        Me.btCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btCancel.Location = New System.Drawing.Point(628, 7)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(65, 25)
        Me.btCancel.TabIndex = 1
        Me.btCancel.Text = "Cancel"
        Me.tbOptions.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        ' Mono's TabPage.ImageKey reads the control's image list (.NET ignores a key without one).
        Me.tbOptions.ImageList = New System.Windows.Forms.ImageList()
        Me.tbOptions.Controls.Add(Me.tpBrowse)
        Me.tbOptions.Controls.Add(Me.tpCollect)
        Me.tbOptions.Controls.Add(Me.tpRecords)
        Me.tbOptions.Controls.Add(Me.tpExpress)
        Me.tbOptions.Controls.Add(Me.tpSync)
        Me.tbOptions.Controls.Add(Me.tpPrinting)
        Me.tbOptions.Controls.Add(Me.tpEmail)
        Me.tbOptions.Controls.Add(Me.tpShipper)
        Me.tbOptions.Controls.Add(Me.tpInvoice)
        Me.tbOptions.Controls.Add(Me.tpSettings)
        Me.tbOptions.Controls.Add(Me.tpSystem)
        Me.tbOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbOptions.ItemSize = New System.Drawing.Size(20, 16)
        Me.tbOptions.Location = New System.Drawing.Point(0, 55)
        Me.tbOptions.Margin = New System.Windows.Forms.Padding(0)
        Me.tbOptions.Name = "tbOptions"
        Me.tbOptions.Padding = New System.Drawing.Point(0, 0)
        Me.tbOptions.SelectedIndex = 0
        Me.tbOptions.Size = New System.Drawing.Size(704, 395)
        Me.tbOptions.TabIndex = 0
        Me.tpBrowse.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tpBrowse.Controls.Add(Me.PanelEx2)
        Me.tpBrowse.Controls.Add(Me.cpCache)
        Me.tpBrowse.Controls.Add(Me.cpQueue)
        Me.tpBrowse.Controls.Add(Me.opGeneral)
        Me.tpBrowse.ImageKey = "Browse"
        Me.tpBrowse.Location = New System.Drawing.Point(4, 20)
        Me.tpBrowse.Margin = New System.Windows.Forms.Padding(0)
        Me.tpBrowse.Name = "tpBrowse"
        Me.tpBrowse.Size = New System.Drawing.Size(696, 371)
        Me.tpBrowse.TabIndex = 2
        Me.tpBrowse.Text = "Browse"
        Me.PanelEx2.AutoSize = True
        Me.PanelEx2.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.PanelEx2.Caption = "Print margins (mm)"
        Me.PanelEx2.CaptionLeft = True
        Me.PanelEx2.CausesValidation = False
        Me.PanelEx2.Controls.Add(Me.Label69)
        Me.PanelEx2.Controls.Add(Me.Label68)
        Me.PanelEx2.Controls.Add(Me.Browser_FooterRight)
        Me.PanelEx2.Controls.Add(Me.Label65)
        Me.PanelEx2.Controls.Add(Me.Browser_FooterMiddle)
        Me.PanelEx2.Controls.Add(Me.Label66)
        Me.PanelEx2.Controls.Add(Me.Browser_FooterLeft)
        Me.PanelEx2.Controls.Add(Me.Label67)
        Me.PanelEx2.Controls.Add(Me.Browser_HeaderRight)
        Me.PanelEx2.Controls.Add(Me.Label64)
        Me.PanelEx2.Controls.Add(Me.Label63)
        Me.PanelEx2.Controls.Add(Me.Browser_HeaderMiddle)
        Me.PanelEx2.Controls.Add(Me.Label6)
        Me.PanelEx2.Controls.Add(Me.Browser_HeaderLeft)
        Me.PanelEx2.Controls.Add(Me.Label5)
        Me.PanelEx2.Controls.Add(Me.Browser_MarginLeft)
        Me.PanelEx2.Controls.Add(Me.Browser_MarginRight)
        Me.PanelEx2.Controls.Add(Me.Browser_MarginTop)
        Me.PanelEx2.Controls.Add(Me.Browser_MarginBottom)
        Me.PanelEx2.Controls.Add(Me.Label14)
        Me.PanelEx2.Controls.Add(Me.Label58)
        Me.PanelEx2.Controls.Add(Me.Label61)
        Me.PanelEx2.Controls.Add(Me.Label62)
        Me.PanelEx2.Divider = True
        Me.PanelEx2.Divider3D = False
        Me.PanelEx2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelEx2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelEx2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PanelEx2.HelpText = "Help"
        Me.PanelEx2.Image = Nothing
        Me.PanelEx2.Location = New System.Drawing.Point(0, 249)
        Me.PanelEx2.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelEx2.Name = "PanelEx2"
        Me.PanelEx2.Padding = New System.Windows.Forms.Padding(4, 24, 4, 4)
        Me.PanelEx2.ShowHelp = False
        Me.PanelEx2.Size = New System.Drawing.Size(696, 80)
        Me.PanelEx2.TabIndex = 48
        Me.PanelEx2.Visible = False
        Me.Label69.AutoSize = True
        Me.Label69.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label69.Location = New System.Drawing.Point(522, 8)
        Me.Label69.Margin = New System.Windows.Forms.Padding(0)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(56, 15)
        Me.Label69.TabIndex = 62
        Me.Label69.Text = "Right title"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label68.AutoSize = True
        Me.Label68.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label68.Location = New System.Drawing.Point(347, 8)
        Me.Label68.Margin = New System.Windows.Forms.Padding(0)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(64, 15)
        Me.Label68.TabIndex = 61
        Me.Label68.Text = "Middle title"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label65.AutoSize = True
        Me.Label65.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label65.Location = New System.Drawing.Point(527, 58)
        Me.Label65.Margin = New System.Windows.Forms.Padding(0)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(38, 15)
        Me.Label65.TabIndex = 60
        Me.Label65.Text = "Footer"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label66.AutoSize = True
        Me.Label66.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label66.Location = New System.Drawing.Point(351, 58)
        Me.Label66.Margin = New System.Windows.Forms.Padding(0)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(38, 15)
        Me.Label66.TabIndex = 58
        Me.Label66.Text = "Footer"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label67.AutoSize = True
        Me.Label67.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label67.Location = New System.Drawing.Point(176, 58)
        Me.Label67.Margin = New System.Windows.Forms.Padding(0)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(38, 15)
        Me.Label67.TabIndex = 56
        Me.Label67.Text = "Footer"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label64.AutoSize = True
        Me.Label64.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label64.Location = New System.Drawing.Point(522, 31)
        Me.Label64.Margin = New System.Windows.Forms.Padding(0)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(43, 15)
        Me.Label64.TabIndex = 54
        Me.Label64.Text = "Header"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label63.AutoSize = True
        Me.Label63.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label63.Location = New System.Drawing.Point(172, 8)
        Me.Label63.Margin = New System.Windows.Forms.Padding(0)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(48, 15)
        Me.Label63.TabIndex = 52
        Me.Label63.Text = "Left title"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(346, 31)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 15)
        Me.Label6.TabIndex = 51
        Me.Label6.Text = "Header"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(171, 31)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 15)
        Me.Label5.TabIndex = 49
        Me.Label5.Text = "Header"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(8, 31)
        Me.Label14.Margin = New System.Windows.Forms.Padding(0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(25, 15)
        Me.Label14.TabIndex = 41
        Me.Label14.Text = "Left"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label58.AutoSize = True
        Me.Label58.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label58.Location = New System.Drawing.Point(72, 58)
        Me.Label58.Margin = New System.Windows.Forms.Padding(0)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(42, 15)
        Me.Label58.TabIndex = 47
        Me.Label58.Text = "Bottom"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label61.AutoSize = True
        Me.Label61.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label61.Location = New System.Drawing.Point(8, 58)
        Me.Label61.Margin = New System.Windows.Forms.Padding(0)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(24, 15)
        Me.Label61.TabIndex = 45
        Me.Label61.Text = "Top"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label62.AutoSize = True
        Me.Label62.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label62.Location = New System.Drawing.Point(83, 31)
        Me.Label62.Margin = New System.Windows.Forms.Padding(0)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(33, 15)
        Me.Label62.TabIndex = 43
        Me.Label62.Text = "Right"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cpCache.AutoSize = True
        Me.cpCache.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.cpCache.Caption = "Cache"
        Me.cpCache.CaptionLeft = True
        Me.cpCache.CausesValidation = False
        Me.cpCache.Controls.Add(Me.btClearCEFCache)
        Me.cpCache.Controls.Add(Me.btClearUrls)
        Me.cpCache.Controls.Add(Me.btClearCEFCookies)
        Me.cpCache.Divider = True
        Me.cpCache.Divider3D = False
        Me.cpCache.Dock = System.Windows.Forms.DockStyle.Top
        Me.cpCache.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpCache.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cpCache.HelpText = "Help"
        Me.cpCache.Image = Nothing
        Me.cpCache.Location = New System.Drawing.Point(0, 151)
        Me.cpCache.Margin = New System.Windows.Forms.Padding(4)
        Me.cpCache.Name = "cpCache"
        Me.cpCache.Padding = New System.Windows.Forms.Padding(4, 24, 4, 8)
        Me.cpCache.ShowHelp = False
        Me.cpCache.Size = New System.Drawing.Size(696, 98)
        Me.cpCache.TabIndex = 49
        Me.cpQueue.AutoSize = True
        Me.cpQueue.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.cpQueue.BackColor = System.Drawing.Color.Transparent
        Me.cpQueue.Caption = "Queuing"
        Me.cpQueue.CaptionLeft = True
        Me.cpQueue.CausesValidation = False
        Me.cpQueue.Controls.Add(Me.Label2)
        Me.cpQueue.Controls.Add(Me.Queue_Select_I)
        Me.cpQueue.Controls.Add(Me.Queue_Navigate)
        Me.cpQueue.Divider = True
        Me.cpQueue.Divider3D = False
        Me.cpQueue.Dock = System.Windows.Forms.DockStyle.Top
        Me.cpQueue.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpQueue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cpQueue.HelpText = "Help"
        Me.cpQueue.Image = Nothing
        Me.cpQueue.Location = New System.Drawing.Point(0, 90)
        Me.cpQueue.Margin = New System.Windows.Forms.Padding(4)
        Me.cpQueue.Name = "cpQueue"
        Me.cpQueue.Padding = New System.Windows.Forms.Padding(4, 24, 4, 8)
        Me.cpQueue.ShowHelp = False
        Me.cpQueue.Size = New System.Drawing.Size(696, 61)
        Me.cpQueue.TabIndex = 0
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(365, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 15)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "Queue on next page"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Queue_Select_I.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Queue_Select_I.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Queue_Select_I.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Queue_Select_I.FormattingEnabled = True
        Me.Queue_Select_I.Items.AddRange(New Object() {"None", "All", "Uncollected", "Special"})
        Me.Queue_Select_I.Location = New System.Drawing.Point(484, 27)
        Me.Queue_Select_I.Name = "Queue_Select_I"
        Me.Queue_Select_I.Size = New System.Drawing.Size(200, 23)
        Me.Queue_Select_I.TabIndex = 3
        Me.opGeneral.AutoSize = True
        Me.opGeneral.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opGeneral.BackColor = System.Drawing.Color.Transparent
        Me.opGeneral.Caption = "General"
        Me.opGeneral.CaptionLeft = True
        Me.opGeneral.CausesValidation = False
        Me.opGeneral.Controls.Add(Me.Browser_Zoom)
        Me.opGeneral.Controls.Add(Me.Label4)
        Me.opGeneral.Controls.Add(Me.Browser_Roots)
        Me.opGeneral.Controls.Add(Me.Browser_FormatHTML)
        Me.opGeneral.Controls.Add(Me.Browser_SearchUrl)
        Me.opGeneral.Controls.Add(Me.Label24)
        Me.opGeneral.Controls.Add(Me.btClearPass)
        Me.opGeneral.Divider = False
        Me.opGeneral.Divider3D = True
        Me.opGeneral.Dock = System.Windows.Forms.DockStyle.Top
        Me.opGeneral.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opGeneral.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.opGeneral.HelpText = "Help"
        Me.opGeneral.Image = Nothing
        Me.opGeneral.Location = New System.Drawing.Point(0, 0)
        Me.opGeneral.Margin = New System.Windows.Forms.Padding(4)
        Me.opGeneral.Name = "opGeneral"
        Me.opGeneral.Padding = New System.Windows.Forms.Padding(4, 24, 4, 8)
        Me.opGeneral.ShowHelp = False
        Me.opGeneral.Size = New System.Drawing.Size(696, 90)
        Me.opGeneral.TabIndex = 1
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(6, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 15)
        Me.Label4.TabIndex = 47
        Me.Label4.Text = "Start zoom"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label4.UseMnemonic = False
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(8, 27)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(58, 15)
        Me.Label24.TabIndex = 41
        Me.Label24.Text = "Search Url"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tpCollect.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tpCollect.Controls.Add(Me.opVAT)
        Me.tpCollect.Controls.Add(Me.opCombine)
        Me.tpCollect.Controls.Add(Me.opCollect)
        Me.tpCollect.ImageKey = "collect"
        Me.tpCollect.Location = New System.Drawing.Point(4, 20)
        Me.tpCollect.Name = "tpCollect"
        Me.tpCollect.Size = New System.Drawing.Size(696, 371)
        Me.tpCollect.TabIndex = 6
        Me.tpCollect.Text = "Collect"
        Me.opVAT.AutoSize = True
        Me.opVAT.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opVAT.BackColor = System.Drawing.Color.Transparent
        Me.opVAT.Caption = "VAT"
        Me.opVAT.CaptionLeft = True
        Me.opVAT.CausesValidation = False
        Me.opVAT.Controls.Add(Me.LstVATNos)
        Me.opVAT.Controls.Add(Me.Label94)
        Me.opVAT.Controls.Add(Me.TxtVATNo)
        Me.opVAT.Controls.Add(Me.Label9)
        Me.opVAT.Controls.Add(Me.VAT_SameEEC)
        Me.opVAT.Controls.Add(Me.VAT_Channels)
        Me.opVAT.Controls.Add(Me.Label52)
        Me.opVAT.Controls.Add(Me.lbRate)
        Me.opVAT.Controls.Add(Me.VAT_Rate)
        Me.opVAT.Controls.Add(Me.VAT_Reduced)
        Me.opVAT.Controls.Add(Me.Label25)
        Me.opVAT.Controls.Add(Me.Label26)
        Me.opVAT.Controls.Add(Me.VAT_FlatRate)
        Me.opVAT.Controls.Add(Me.VAT_UseFlat)
        Me.opVAT.Controls.Add(Me.Label21)
        Me.opVAT.Controls.Add(Me.Label22)
        Me.opVAT.Controls.Add(Me.VAT_ItemExc)
        Me.opVAT.Divider = True
        Me.opVAT.Divider3D = False
        Me.opVAT.Dock = System.Windows.Forms.DockStyle.Top
        Me.opVAT.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opVAT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.opVAT.HelpText = "Help"
        Me.opVAT.Image = Nothing
        Me.opVAT.Location = New System.Drawing.Point(0, 172)
        Me.opVAT.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.opVAT.Name = "opVAT"
        Me.opVAT.Padding = New System.Windows.Forms.Padding(4, 24, 4, 8)
        Me.opVAT.ShowHelp = False
        Me.opVAT.Size = New System.Drawing.Size(696, 138)
        Me.opVAT.TabIndex = 3
        Me.Label94.AutoSize = True
        Me.Label94.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label94.Location = New System.Drawing.Point(209, 108)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(67, 15)
        Me.Label94.TabIndex = 60
        Me.Label94.Text = "VAT Number"
        Me.Label94.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(209, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(108, 15)
        Me.Label9.TabIndex = 58
        Me.Label9.Text = "Registered countries"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label9.UseMnemonic = False
        Me.Label52.AutoSize = True
        Me.Label52.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label52.Location = New System.Drawing.Point(495, 9)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(87, 15)
        Me.Label52.TabIndex = 56
        Me.Label52.Text = "Ex. VAT channels"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label52.UseMnemonic = False
        Me.lbRate.AutoSize = True
        Me.lbRate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbRate.Location = New System.Drawing.Point(22, 27)
        Me.lbRate.Name = "lbRate"
        Me.lbRate.Size = New System.Drawing.Size(77, 15)
        Me.lbRate.TabIndex = 0
        Me.lbRate.Text = "Standard Rate"
        Me.lbRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label25.Location = New System.Drawing.Point(24, 54)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(75, 15)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "Reduced Rate"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(152, 53)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(16, 15)
        Me.Label26.TabIndex = 48
        Me.Label26.Text = "%"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(152, 26)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(16, 15)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "%"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(152, 82)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(16, 15)
        Me.Label22.TabIndex = 45
        Me.Label22.Text = "%"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.opCombine.AutoSize = True
        Me.opCombine.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opCombine.BackColor = System.Drawing.Color.Transparent
        Me.opCombine.Caption = "Sales to same buyer"
        Me.opCombine.CaptionLeft = True
        Me.opCombine.CausesValidation = False
        Me.opCombine.Controls.Add(Me.Collect_CombineAll)
        Me.opCombine.Controls.Add(Me.Collect_Combine_I)
        Me.opCombine.Controls.Add(Me.Label29)
        Me.opCombine.Controls.Add(Me.btDown)
        Me.opCombine.Controls.Add(Me.btUp)
        Me.opCombine.Controls.Add(Me.Label13)
        Me.opCombine.Controls.Add(Me.Collect_Group)
        Me.opCombine.Controls.Add(Me.Collect_Priority)
        Me.opCombine.Divider = True
        Me.opCombine.Divider3D = False
        Me.opCombine.Dock = System.Windows.Forms.DockStyle.Top
        Me.opCombine.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opCombine.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.opCombine.HelpText = "Help"
        Me.opCombine.Image = Nothing
        Me.opCombine.Location = New System.Drawing.Point(0, 89)
        Me.opCombine.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.opCombine.Name = "opCombine"
        Me.opCombine.Padding = New System.Windows.Forms.Padding(4, 24, 4, 8)
        Me.opCombine.ShowHelp = False
        Me.opCombine.Size = New System.Drawing.Size(696, 83)
        Me.opCombine.TabIndex = 1
        Me.Label29.AutoSize = True
        Me.Label29.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label29.Location = New System.Drawing.Point(4, 32)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(109, 15)
        Me.Label29.TabIndex = 56
        Me.Label29.Text = "Combine items using"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btDown.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btDown.Image = CType(resources.GetObject("btDown.Image"), System.Drawing.Image)
        Me.btDown.Location = New System.Drawing.Point(664, 49)
        Me.btDown.Name = "btDown"
        Me.btDown.Size = New System.Drawing.Size(24, 23)
        Me.btDown.TabIndex = 5
        Me.btUp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btUp.Image = CType(resources.GetObject("btUp.Image"), System.Drawing.Image)
        Me.btUp.Location = New System.Drawing.Point(664, 27)
        Me.btUp.Name = "btUp"
        Me.btUp.Size = New System.Drawing.Size(24, 23)
        Me.btUp.TabIndex = 4
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(405, 29)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(87, 15)
        Me.Label13.TabIndex = 55
        Me.Label13.Text = "Shipping priority"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label13.UseMnemonic = False
        Me.opCollect.AutoSize = True
        Me.opCollect.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opCollect.BackColor = System.Drawing.Color.Transparent
        Me.opCollect.Caption = "Collect"
        Me.opCollect.CaptionLeft = True
        Me.opCollect.CausesValidation = False
        Me.opCollect.Controls.Add(Me.Collect_BoxSize)
        Me.opCollect.Controls.Add(Me.Custom_KeepFor)
        Me.opCollect.Controls.Add(Me.Label23)
        Me.opCollect.Controls.Add(Me.Trail_KeepFor)
        Me.opCollect.Controls.Add(Me.Label11)
        Me.opCollect.Controls.Add(Me.Sorting_Sort2_I)
        Me.opCollect.Controls.Add(Me.Label8)
        Me.opCollect.Controls.Add(Me.Sorting_Sort1_I)
        Me.opCollect.Controls.Add(Me.Sorting_Invert)
        Me.opCollect.Controls.Add(Me.Label7)
        Me.opCollect.Divider = False
        Me.opCollect.Divider3D = False
        Me.opCollect.Dock = System.Windows.Forms.DockStyle.Top
        Me.opCollect.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opCollect.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.opCollect.HelpText = "Help"
        Me.opCollect.Image = Nothing
        Me.opCollect.Location = New System.Drawing.Point(0, 0)
        Me.opCollect.Margin = New System.Windows.Forms.Padding(4)
        Me.opCollect.Name = "opCollect"
        Me.opCollect.Padding = New System.Windows.Forms.Padding(4, 24, 4, 8)
        Me.opCollect.ShowHelp = False
        Me.opCollect.Size = New System.Drawing.Size(696, 89)
        Me.opCollect.TabIndex = 0
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(11, 58)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(121, 15)
        Me.Label23.TabIndex = 41
        Me.Label23.Text = "Months to keep custom" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(24, 29)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(106, 15)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Months to keep trail"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(388, 29)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 15)
        Me.Label8.TabIndex = 38
        Me.Label8.Text = "2nd sort order"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label8.UseMnemonic = False
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(203, 29)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 15)
        Me.Label7.TabIndex = 37
        Me.Label7.Text = "1st sort order"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label7.UseMnemonic = False
        Me.tpRecords.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tpRecords.Controls.Add(Me.PanelEx4)
        Me.tpRecords.Controls.Add(Me.pnImpExp)
        Me.tpRecords.Controls.Add(Me.CtlPanel2)
        Me.tpRecords.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tpRecords.ImageKey = "Records"
        Me.tpRecords.Location = New System.Drawing.Point(4, 20)
        Me.tpRecords.Margin = New System.Windows.Forms.Padding(0)
        Me.tpRecords.Name = "tpRecords"
        Me.tpRecords.Size = New System.Drawing.Size(696, 371)
        Me.tpRecords.TabIndex = 8
        Me.tpRecords.Text = "Records"
        Me.PanelEx4.AutoSize = True
        Me.PanelEx4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelEx4.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.PanelEx4.Caption = "Shipping dates"
        Me.PanelEx4.CaptionLeft = True
        Me.PanelEx4.CausesValidation = False
        Me.PanelEx4.Controls.Add(Me.Label92)
        Me.PanelEx4.Controls.Add(Me.Label93)
        Me.PanelEx4.Controls.Add(Me.Shipping_Holidays)
        Me.PanelEx4.Divider = True
        Me.PanelEx4.Divider3D = False
        Me.PanelEx4.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelEx4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelEx4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PanelEx4.HelpText = "Help"
        Me.PanelEx4.Image = Nothing
        Me.PanelEx4.Location = New System.Drawing.Point(0, 200)
        Me.PanelEx4.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelEx4.Name = "PanelEx4"
        Me.PanelEx4.Padding = New System.Windows.Forms.Padding(4, 24, 4, 8)
        Me.PanelEx4.ShowHelp = False
        Me.PanelEx4.Size = New System.Drawing.Size(696, 105)
        Me.PanelEx4.TabIndex = 7
        Me.Label93.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label93.Location = New System.Drawing.Point(8, 44)
        Me.Label93.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(113, 43)
        Me.Label93.TabIndex = 75
        Me.Label93.Text = "1 per line in format dd-mm-yyyy"
        Me.Label93.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pnImpExp.AutoSize = True
        Me.pnImpExp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnImpExp.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.pnImpExp.BackColor = System.Drawing.Color.Transparent
        Me.pnImpExp.Caption = "Options"
        Me.pnImpExp.CaptionLeft = True
        Me.pnImpExp.CausesValidation = False
        Me.pnImpExp.Controls.Add(Me.Records_Print64)
        Me.pnImpExp.Controls.Add(Me.Records_ScanSelect)
        Me.pnImpExp.Controls.Add(Me.Options_CompleteAfter)
        Me.pnImpExp.Controls.Add(Me.btXMLExport)
        Me.pnImpExp.Controls.Add(Me.btImportXML)
        Me.pnImpExp.Controls.Add(Me.Options_UploadCollected)
        Me.pnImpExp.Controls.Add(Me.btImportCSV)
        Me.pnImpExp.Controls.Add(Me.btCSVExport)
        Me.pnImpExp.Divider = True
        Me.pnImpExp.Divider3D = True
        Me.pnImpExp.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnImpExp.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnImpExp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnImpExp.HelpText = "Help"
        Me.pnImpExp.Image = Nothing
        Me.pnImpExp.Location = New System.Drawing.Point(0, 117)
        Me.pnImpExp.Margin = New System.Windows.Forms.Padding(4)
        Me.pnImpExp.Name = "pnImpExp"
        Me.pnImpExp.Padding = New System.Windows.Forms.Padding(4, 24, 4, 4)
        Me.pnImpExp.ShowHelp = False
        Me.pnImpExp.Size = New System.Drawing.Size(696, 83)
        Me.pnImpExp.TabIndex = 6
        Me.Records_Print64.AutoSize = True
        Me.Records_Print64.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Records_Print64.Location = New System.Drawing.Point(246, 51)
        Me.Records_Print64.Name = "Records_Print64"
        Me.Records_Print64.Size = New System.Drawing.Size(148, 19)
        Me.Records_Print64.TabIndex = 20
        Me.Records_Print64.Text = "Print 6x4 Customs Invoice"
        Me.Records_Print64.UseVisualStyleBackColor = True
        Me.Records_ScanSelect.AutoSize = True
        Me.Records_ScanSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Records_ScanSelect.Location = New System.Drawing.Point(246, 26)
        Me.Records_ScanSelect.Name = "Records_ScanSelect"
        Me.Records_ScanSelect.Size = New System.Drawing.Size(221, 19)
        Me.Records_ScanSelect.TabIndex = 19
        Me.Records_ScanSelect.Text = "Enter in filter box selects filtered records"
        Me.Records_ScanSelect.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Records_ScanSelect.UseVisualStyleBackColor = True
        Me.Options_UploadCollected.AutoSize = True
        Me.Options_UploadCollected.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Options_UploadCollected.Location = New System.Drawing.Point(8, 27)
        Me.Options_UploadCollected.Name = "Options_UploadCollected"
        Me.Options_UploadCollected.Size = New System.Drawing.Size(232, 19)
        Me.Options_UploadCollected.TabIndex = 19
        Me.Options_UploadCollected.Text = "Only use collected status records for labels"
        Me.Options_UploadCollected.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Options_UploadCollected.UseVisualStyleBackColor = True
        Me.CtlPanel2.AutoSize = True
        Me.CtlPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlPanel2.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.CtlPanel2.Caption = "Display"
        Me.CtlPanel2.CaptionLeft = True
        Me.CtlPanel2.CausesValidation = False
        Me.CtlPanel2.Controls.Add(Me.Options_SortArchive)
        Me.CtlPanel2.Controls.Add(Me.Options_ChangeView)
        Me.CtlPanel2.Controls.Add(Me.Label44)
        Me.CtlPanel2.Controls.Add(Me.Options_AfterPrint)
        Me.CtlPanel2.Controls.Add(Me.Label43)
        Me.CtlPanel2.Controls.Add(Me.btEditFilters)
        Me.CtlPanel2.Controls.Add(Me.Options_ShowFilter)
        Me.CtlPanel2.Controls.Add(Me.Label42)
        Me.CtlPanel2.Controls.Add(Me.Options_KeepRecent)
        Me.CtlPanel2.Controls.Add(Me.Options_Billing)
        Me.CtlPanel2.Controls.Add(Me.Options_FastDisplay)
        Me.CtlPanel2.Divider = False
        Me.CtlPanel2.Divider3D = True
        Me.CtlPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlPanel2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtlPanel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CtlPanel2.HelpText = "Help"
        Me.CtlPanel2.Image = Nothing
        Me.CtlPanel2.Location = New System.Drawing.Point(0, 0)
        Me.CtlPanel2.Margin = New System.Windows.Forms.Padding(4)
        Me.CtlPanel2.Name = "CtlPanel2"
        Me.CtlPanel2.Padding = New System.Windows.Forms.Padding(4, 24, 4, 8)
        Me.CtlPanel2.ShowHelp = False
        Me.CtlPanel2.Size = New System.Drawing.Size(696, 117)
        Me.CtlPanel2.TabIndex = 5
        Me.tpExpress.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tpExpress.Controls.Add(Me.lbExUser)
        Me.tpExpress.Controls.Add(Me.pnExAccounts)
        Me.tpExpress.Controls.Add(Me.pnExSubs)
        Me.tpExpress.Controls.Add(Me.btExImport)
        Me.tpExpress.Controls.Add(Me.btExExport)
        Me.tpExpress.ImageIndex = 9
        Me.tpExpress.Location = New System.Drawing.Point(4, 20)
        Me.tpExpress.Name = "tpExpress"
        Me.tpExpress.Size = New System.Drawing.Size(696, 371)
        Me.tpExpress.TabIndex = 10
        Me.tpExpress.Text = "Express"
        Me.lbExUser.AutoSize = True
        Me.lbExUser.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbExUser.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lbExUser.Location = New System.Drawing.Point(0, 295)
        Me.lbExUser.Name = "lbExUser"
        Me.lbExUser.Size = New System.Drawing.Size(195, 15)
        Me.lbExUser.TabIndex = 76
        Me.lbExUser.Text = "Express Collect is not active on this PC"
        Me.lbExUser.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.pnExAccounts.AutoSize = True
        Me.pnExAccounts.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnExAccounts.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.pnExAccounts.Caption = "Accounts"
        Me.pnExAccounts.CaptionLeft = True
        Me.pnExAccounts.CausesValidation = False
        Me.pnExAccounts.Controls.Add(Me.Express_Upload)
        Me.pnExAccounts.Controls.Add(Me.Express_Notify)
        Me.pnExAccounts.Controls.Add(Me.btCredentials)
        Me.pnExAccounts.Controls.Add(Me.btExUpdate)
        Me.pnExAccounts.Controls.Add(Me.btExDelete)
        Me.pnExAccounts.Controls.Add(Me.btRefresh)
        Me.pnExAccounts.Controls.Add(Me.cbCreds)
    End Sub
End Class
