Partial Class OptionsDlg
    Inherits GarteFen.HelpViewer.HForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OptionsDlg))
        Me.btCredentials.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btCredentials.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btCredentials.Location = New System.Drawing.Point(8, 73)
        Me.btCredentials.Name = "btCredentials"
        Me.btCredentials.Size = New System.Drawing.Size(100, 25)
        Me.btCredentials.TabIndex = 71
        Me.btCredentials.Text = "Credentials"
        Me.tTip.SetToolTip(Me.btCredentials, "Edit credentials registered on this PC")
        Me.btExUpdate.Enabled = False
        Me.btExUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btExUpdate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btExUpdate.Location = New System.Drawing.Point(588, 203)
        Me.btExUpdate.Name = "btExUpdate"
        Me.btExUpdate.Size = New System.Drawing.Size(100, 25)
        Me.btExUpdate.TabIndex = 77
        Me.btExUpdate.Text = "Update"
        Me.tTip.SetToolTip(Me.btExUpdate, "Update accounts on server")
        Me.btExDelete.Enabled = False
        Me.btExDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btExDelete.Image = CType(resources.GetObject("btExDelete.Image"), System.Drawing.Image)
        Me.btExDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btExDelete.Location = New System.Drawing.Point(666, 21)
        Me.btExDelete.Name = "btExDelete"
        Me.btExDelete.Size = New System.Drawing.Size(24, 23)
        Me.btExDelete.TabIndex = 75
        Me.tTip.SetToolTip(Me.btExDelete, "Delete account from Express Collect")
        Me.btRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btRefresh.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btRefresh.Location = New System.Drawing.Point(483, 203)
        Me.btRefresh.Name = "btRefresh"
        Me.btRefresh.Size = New System.Drawing.Size(99, 25)
        Me.btRefresh.TabIndex = 74
        Me.btRefresh.Text = "Refresh"
        Me.tTip.SetToolTip(Me.btRefresh, "Refresh accounts from server")
        Me.cbCreds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCreds.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbCreds.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbCreds.FormattingEnabled = True
        Me.cbCreds.Location = New System.Drawing.Point(8, 44)
        Me.cbCreds.Name = "cbCreds"
        Me.cbCreds.Size = New System.Drawing.Size(319, 23)
        Me.cbCreds.TabIndex = 72
        Me.tTip.SetToolTip(Me.cbCreds, "Credentials registered on this PC")
        Me.btExAddPC.Enabled = False
        Me.btExAddPC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btExAddPC.Image = CType(resources.GetObject("btExAddPC.Image"), System.Drawing.Image)
        Me.btExAddPC.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btExAddPC.Location = New System.Drawing.Point(337, 147)
        Me.btExAddPC.Name = "btExAddPC"
        Me.btExAddPC.Size = New System.Drawing.Size(24, 23)
        Me.btExAddPC.TabIndex = 67
        Me.tTip.SetToolTip(Me.btExAddPC, "Add account to downloaded")
        Me.btExRemove.Enabled = False
        Me.btExRemove.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btExRemove.Image = CType(resources.GetObject("btExRemove.Image"), System.Drawing.Image)
        Me.btExRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btExRemove.Location = New System.Drawing.Point(305, 99)
        Me.btExRemove.Name = "btExRemove"
        Me.btExRemove.Size = New System.Drawing.Size(24, 23)
        Me.btExRemove.TabIndex = 68
        Me.tTip.SetToolTip(Me.btExRemove, "Remove account from downloaded")
        Me.btExAdd.Enabled = False
        Me.btExAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btExAdd.Image = CType(resources.GetObject("btExAdd.Image"), System.Drawing.Image)
        Me.btExAdd.Location = New System.Drawing.Point(337, 43)
        Me.btExAdd.Name = "btExAdd"
        Me.btExAdd.Size = New System.Drawing.Size(24, 23)
        Me.btExAdd.TabIndex = 61
        Me.tTip.SetToolTip(Me.btExAdd, "Add account credentials to server")
        Me.lbExpress.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbExpress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbExpress.FormattingEnabled = True
        Me.lbExpress.IntegralHeight = False
        Me.lbExpress.Location = New System.Drawing.Point(369, 44)
        Me.lbExpress.Name = "lbExpress"
        Me.lbExpress.Size = New System.Drawing.Size(320, 153)
        Me.lbExpress.Sorted = True
        Me.lbExpress.TabIndex = 73
        Me.tTip.SetToolTip(Me.lbExpress, "Accounts registered on Express Collect")
        Me.Express_Collect.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Express_Collect.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Express_Collect.FormattingEnabled = True
        Me.Express_Collect.ItemHeight = 15
        Me.Express_Collect.Location = New System.Drawing.Point(7, 122)
        Me.Express_Collect.Name = "Express_Collect"
        Me.Express_Collect.Size = New System.Drawing.Size(321, 75)
        Me.Express_Collect.Sorted = True
        Me.Express_Collect.TabIndex = 69
        Me.tTip.SetToolTip(Me.Express_Collect, "Accounts downloaded to this PC")
        Me.btExSubscribe.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btExSubscribe.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btExSubscribe.Location = New System.Drawing.Point(589, 24)
        Me.btExSubscribe.Name = "btExSubscribe"
        Me.btExSubscribe.Size = New System.Drawing.Size(100, 25)
        Me.btExSubscribe.TabIndex = 72
        Me.btExSubscribe.Text = "Subscribe"
        Me.tTip.SetToolTip(Me.btExSubscribe, "Create or change subscription")
        Me.Express_Key.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Express_Key.Enabled = False
        Me.Express_Key.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Express_Key.Location = New System.Drawing.Point(370, 29)
        Me.Express_Key.Name = "Express_Key"
        Me.Express_Key.PasswordChar = Global.Microsoft.VisualBasic.ChrW(8226)
        Me.Express_Key.Size = New System.Drawing.Size(213, 15)
        Me.Express_Key.TabIndex = 55
        Me.tTip.SetToolTip(Me.Express_Key, "Express Collect access key")
        Me.Express_Serial.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Express_Serial.Enabled = False
        Me.Express_Serial.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Express_Serial.Location = New System.Drawing.Point(64, 29)
        Me.Express_Serial.Name = "Express_Serial"
        Me.Express_Serial.Size = New System.Drawing.Size(263, 15)
        Me.Express_Serial.TabIndex = 54
        Me.tTip.SetToolTip(Me.Express_Serial, "Express Collect serial number")
        Me.Sync_NetRoot.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Sync_NetRoot.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Sync_NetRoot.Location = New System.Drawing.Point(72, 59)
        Me.Sync_NetRoot.Name = "Sync_NetRoot"
        Me.Sync_NetRoot.Size = New System.Drawing.Size(510, 15)
        Me.Sync_NetRoot.TabIndex = 0
        Me.tTip.SetToolTip(Me.Sync_NetRoot, "Network folder to use for the sync server")
        Me.Sync_Name.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Sync_Name.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Sync_Name.Location = New System.Drawing.Point(433, 29)
        Me.Sync_Name.Name = "Sync_Name"
        Me.Sync_Name.Size = New System.Drawing.Size(150, 15)
        Me.Sync_Name.TabIndex = 2
        Me.tTip.SetToolTip(Me.Sync_Name, "Name to identify this PC")
        Me.pbPostal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbPostal.Location = New System.Drawing.Point(625, 25)
        Me.pbPostal.Name = "pbPostal"
        Me.pbPostal.Size = New System.Drawing.Size(64, 64)
        Me.pbPostal.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbPostal.TabIndex = 49
        Me.pbPostal.TabStop = False
        Me.tTip.SetToolTip(Me.pbPostal, "Image to show at top of page")
        Me.btPostal.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btPostal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btPostal.Location = New System.Drawing.Point(519, 27)
        Me.btPostal.Name = "btPostal"
        Me.btPostal.Size = New System.Drawing.Size(100, 25)
        Me.btPostal.TabIndex = 48
        Me.btPostal.Text = "Image"
        Me.tTip.SetToolTip(Me.btPostal, "Image to show at top of page")
        Me.PostRecord_Title.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PostRecord_Title.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PostRecord_Title.Location = New System.Drawing.Point(237, 27)
        Me.PostRecord_Title.Name = "PostRecord_Title"
        Me.PostRecord_Title.Size = New System.Drawing.Size(200, 15)
        Me.PostRecord_Title.TabIndex = 46
        Me.PostRecord_Title.Text = "POSTAL RECORD"
        Me.tTip.SetToolTip(Me.PostRecord_Title, "VAT rate as percentage")
        Me.Label45.AutoSize = True
        Me.Label45.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label45.Location = New System.Drawing.Point(204, 29)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(29, 15)
        Me.Label45.TabIndex = 47
        Me.Label45.Text = "Title"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label45, "Top print margin for picking, packing and post record")
        Me.PostRecord_SaleID.AutoSize = True
        Me.PostRecord_SaleID.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PostRecord_SaleID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PostRecord_SaleID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PostRecord_SaleID.Location = New System.Drawing.Point(59, 73)
        Me.PostRecord_SaleID.Name = "PostRecord_SaleID"
        Me.PostRecord_SaleID.Size = New System.Drawing.Size(87, 19)
        Me.PostRecord_SaleID.TabIndex = 3
        Me.PostRecord_SaleID.Text = "Show Sale ID"
        Me.tTip.SetToolTip(Me.PostRecord_SaleID, "Include Sale ID on postal record")
        Me.PostRecord_SaleID.UseVisualStyleBackColor = True
        Me.PostRecord_TrackNo.AutoSize = True
        Me.PostRecord_TrackNo.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PostRecord_TrackNo.Checked = True
        Me.PostRecord_TrackNo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PostRecord_TrackNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PostRecord_TrackNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PostRecord_TrackNo.Location = New System.Drawing.Point(37, 48)
        Me.PostRecord_TrackNo.Name = "PostRecord_TrackNo"
        Me.PostRecord_TrackNo.Size = New System.Drawing.Size(109, 19)
        Me.PostRecord_TrackNo.TabIndex = 5
        Me.PostRecord_TrackNo.Text = "Show Tracking No"
        Me.tTip.SetToolTip(Me.PostRecord_TrackNo, "Show tracking No as barcode")
        Me.PostRecord_TrackNo.UseVisualStyleBackColor = True
        Me.PostRecord_Barcodes.AutoSize = True
        Me.PostRecord_Barcodes.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PostRecord_Barcodes.Checked = True
        Me.PostRecord_Barcodes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PostRecord_Barcodes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PostRecord_Barcodes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PostRecord_Barcodes.Location = New System.Drawing.Point(31, 27)
        Me.PostRecord_Barcodes.Name = "PostRecord_Barcodes"
        Me.PostRecord_Barcodes.Size = New System.Drawing.Size(115, 19)
        Me.PostRecord_Barcodes.TabIndex = 0
        Me.PostRecord_Barcodes.Text = "Space for barcodes"
        Me.tTip.SetToolTip(Me.PostRecord_Barcodes, "Include space for barcode stickers")
        Me.PostRecord_Barcodes.UseVisualStyleBackColor = True
        Me.PickingList_CodeOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PickingList_CodeOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PickingList_CodeOrder.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PickingList_CodeOrder.FormattingEnabled = True
        Me.PickingList_CodeOrder.Items.AddRange(New Object() {"Loc SKU Code", "SKU Code Loc", "Code Loc SKU"})
        Me.PickingList_CodeOrder.Location = New System.Drawing.Point(607, 26)
        Me.PickingList_CodeOrder.Name = "PickingList_CodeOrder"
        Me.PickingList_CodeOrder.Size = New System.Drawing.Size(80, 23)
        Me.PickingList_CodeOrder.TabIndex = 53
        Me.PickingList_CodeOrder.Tag = "Loc SKU Code"
        Me.tTip.SetToolTip(Me.PickingList_CodeOrder, "Order of item codes")
        Me.PickingList_Images.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PickingList_Images.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PickingList_Images.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PickingList_Images.FormattingEnabled = True
        Me.PickingList_Images.Items.AddRange(New Object() {"None", "10mm", "15mm", "20mm", "25mm", "30mm", "35mm", "40mm", "45mm", "50mm"})
        Me.PickingList_Images.Location = New System.Drawing.Point(607, 53)
        Me.PickingList_Images.Name = "PickingList_Images"
        Me.PickingList_Images.Size = New System.Drawing.Size(80, 23)
        Me.PickingList_Images.TabIndex = 42
        Me.tTip.SetToolTip(Me.PickingList_Images, "Size to print images")
        Me.PickingList_Sort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PickingList_Sort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PickingList_Sort.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PickingList_Sort.FormattingEnabled = True
        Me.PickingList_Sort.Items.AddRange(New Object() {"Title", "SKU", "Code", "Location", "Quantity", "Value", "Script"})
        Me.PickingList_Sort.Location = New System.Drawing.Point(426, 54)
        Me.PickingList_Sort.Name = "PickingList_Sort"
        Me.PickingList_Sort.Size = New System.Drawing.Size(80, 23)
        Me.PickingList_Sort.TabIndex = 1
        Me.tTip.SetToolTip(Me.PickingList_Sort, "Field order to sort by")
        Me.PickingList_Group.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PickingList_Group.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PickingList_Group.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PickingList_Group.FormattingEnabled = True
        Me.PickingList_Group.Items.AddRange(New Object() {"Code", "Location", "Script", "SKU", "Title"})
        Me.PickingList_Group.Location = New System.Drawing.Point(426, 27)
        Me.PickingList_Group.Name = "PickingList_Group"
        Me.PickingList_Group.Size = New System.Drawing.Size(80, 23)
        Me.PickingList_Group.TabIndex = 0
        Me.tTip.SetToolTip(Me.PickingList_Group, "Field to group products by")
        Me.PickingList_Invert.AutoSize = True
        Me.PickingList_Invert.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PickingList_Invert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PickingList_Invert.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PickingList_Invert.Location = New System.Drawing.Point(433, 83)
        Me.PickingList_Invert.Name = "PickingList_Invert"
        Me.PickingList_Invert.Size = New System.Drawing.Size(73, 19)
        Me.PickingList_Invert.TabIndex = 55
        Me.PickingList_Invert.Text = "Invert sort"
        Me.tTip.SetToolTip(Me.PickingList_Invert, "Include item codes on the Picking List")
        Me.PickingList_Invert.UseVisualStyleBackColor = True
        Me.PickingList_Measures.AutoSize = True
        Me.PickingList_Measures.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PickingList_Measures.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PickingList_Measures.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PickingList_Measures.Location = New System.Drawing.Point(29, 49)
        Me.PickingList_Measures.Name = "PickingList_Measures"
        Me.PickingList_Measures.Size = New System.Drawing.Size(122, 19)
        Me.PickingList_Measures.TabIndex = 3
        Me.PickingList_Measures.Text = "Individual quantities"
        Me.tTip.SetToolTip(Me.PickingList_Measures, "Show quantities individually")
        Me.PickingList_Measures.UseVisualStyleBackColor = True
        Me.PickingList_ItemCount.AutoSize = True
        Me.PickingList_ItemCount.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PickingList_ItemCount.Checked = True
        Me.PickingList_ItemCount.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PickingList_ItemCount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PickingList_ItemCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PickingList_ItemCount.Location = New System.Drawing.Point(76, 27)
        Me.PickingList_ItemCount.Name = "PickingList_ItemCount"
        Me.PickingList_ItemCount.Size = New System.Drawing.Size(75, 19)
        Me.PickingList_ItemCount.TabIndex = 50
        Me.PickingList_ItemCount.Text = "Item count"
        Me.tTip.SetToolTip(Me.PickingList_ItemCount, "Show item count in footer")
        Me.PickingList_ItemCount.UseVisualStyleBackColor = True
        Me.PickingList_CodeTable.AutoSize = True
        Me.PickingList_CodeTable.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PickingList_CodeTable.Checked = True
        Me.PickingList_CodeTable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PickingList_CodeTable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PickingList_CodeTable.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PickingList_CodeTable.Location = New System.Drawing.Point(234, 49)
        Me.PickingList_CodeTable.Name = "PickingList_CodeTable"
        Me.PickingList_CodeTable.Size = New System.Drawing.Size(93, 19)
        Me.PickingList_CodeTable.TabIndex = 52
        Me.PickingList_CodeTable.Text = "Codes in table"
        Me.tTip.SetToolTip(Me.PickingList_CodeTable, "Show item codes in a table on the picking list")
        Me.PickingList_CodeTable.UseVisualStyleBackColor = True
        Me.PickingList_ItemCodes.AutoSize = True
        Me.PickingList_ItemCodes.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PickingList_ItemCodes.Checked = True
        Me.PickingList_ItemCodes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PickingList_ItemCodes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PickingList_ItemCodes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PickingList_ItemCodes.Location = New System.Drawing.Point(221, 26)
        Me.PickingList_ItemCodes.Name = "PickingList_ItemCodes"
        Me.PickingList_ItemCodes.Size = New System.Drawing.Size(105, 19)
        Me.PickingList_ItemCodes.TabIndex = 51
        Me.PickingList_ItemCodes.Text = "Show item codes"
        Me.tTip.SetToolTip(Me.PickingList_ItemCodes, "Include item codes on the picking List")
        Me.PickingList_ItemCodes.UseVisualStyleBackColor = True
        Me.PackingList_Carrier.AutoSize = True
        Me.PackingList_Carrier.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PackingList_Carrier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PackingList_Carrier.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PackingList_Carrier.Location = New System.Drawing.Point(38, 73)
        Me.PackingList_Carrier.Name = "PackingList_Carrier"
        Me.PackingList_Carrier.Size = New System.Drawing.Size(113, 19)
        Me.PackingList_Carrier.TabIndex = 56
        Me.PackingList_Carrier.Text = "Use carrier details"
        Me.tTip.SetToolTip(Me.PackingList_Carrier, "Show carrier details instead of shipping method")
        Me.PackingList_Carrier.UseVisualStyleBackColor = True
        Me.PackingList_Images.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PackingList_Images.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PackingList_Images.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PackingList_Images.FormattingEnabled = True
        Me.PackingList_Images.Items.AddRange(New Object() {"None", "10mm", "15mm", "20mm", "25mm", "30mm", "35mm", "40mm", "45mm", "50mm"})
        Me.PackingList_Images.Location = New System.Drawing.Point(607, 27)
        Me.PackingList_Images.Name = "PackingList_Images"
        Me.PackingList_Images.Size = New System.Drawing.Size(80, 23)
        Me.PackingList_Images.TabIndex = 44
        Me.tTip.SetToolTip(Me.PackingList_Images, "Size to print images")
        Me.PackingList_SalesValue.AutoSize = True
        Me.PackingList_SalesValue.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PackingList_SalesValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PackingList_SalesValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PackingList_SalesValue.Location = New System.Drawing.Point(428, 28)
        Me.PackingList_SalesValue.Name = "PackingList_SalesValue"
        Me.PackingList_SalesValue.Size = New System.Drawing.Size(78, 19)
        Me.PackingList_SalesValue.TabIndex = 46
        Me.PackingList_SalesValue.Text = "Sales value"
        Me.tTip.SetToolTip(Me.PackingList_SalesValue, "Show sales value in footer")
        Me.PackingList_SalesValue.UseVisualStyleBackColor = True
        Me.PackingList_Delivery.AutoSize = True
        Me.PackingList_Delivery.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PackingList_Delivery.Checked = True
        Me.PackingList_Delivery.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PackingList_Delivery.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PackingList_Delivery.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PackingList_Delivery.Location = New System.Drawing.Point(47, 27)
        Me.PackingList_Delivery.Name = "PackingList_Delivery"
        Me.PackingList_Delivery.Size = New System.Drawing.Size(104, 19)
        Me.PackingList_Delivery.TabIndex = 50
        Me.PackingList_Delivery.Text = "Delivery address"
        Me.tTip.SetToolTip(Me.PackingList_Delivery, "Include delivery address on packing list")
        Me.PackingList_Delivery.UseVisualStyleBackColor = True
        Me.PackingList_Totals.AutoSize = True
        Me.PackingList_Totals.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PackingList_Totals.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PackingList_Totals.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PackingList_Totals.Location = New System.Drawing.Point(599, 73)
        Me.PackingList_Totals.Name = "PackingList_Totals"
        Me.PackingList_Totals.Size = New System.Drawing.Size(88, 19)
        Me.PackingList_Totals.TabIndex = 2
        Me.PackingList_Totals.Text = "Invoice totals"
        Me.tTip.SetToolTip(Me.PackingList_Totals, "Include invoice totals on packing list")
        Me.PackingList_Totals.UseVisualStyleBackColor = True
        Me.PackingList_ItemCount.AutoSize = True
        Me.PackingList_ItemCount.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PackingList_ItemCount.Checked = True
        Me.PackingList_ItemCount.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PackingList_ItemCount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PackingList_ItemCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PackingList_ItemCount.Location = New System.Drawing.Point(431, 50)
        Me.PackingList_ItemCount.Name = "PackingList_ItemCount"
        Me.PackingList_ItemCount.Size = New System.Drawing.Size(75, 19)
        Me.PackingList_ItemCount.TabIndex = 49
        Me.PackingList_ItemCount.Text = "Item count"
        Me.tTip.SetToolTip(Me.PackingList_ItemCount, "Show item count in footer")
        Me.PackingList_ItemCount.UseVisualStyleBackColor = True
        Me.PackingList_Metrics.AutoSize = True
        Me.PackingList_Metrics.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PackingList_Metrics.Checked = True
        Me.PackingList_Metrics.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PackingList_Metrics.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PackingList_Metrics.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PackingList_Metrics.Location = New System.Drawing.Point(227, 50)
        Me.PackingList_Metrics.Name = "PackingList_Metrics"
        Me.PackingList_Metrics.Size = New System.Drawing.Size(100, 19)
        Me.PackingList_Metrics.TabIndex = 48
        Me.PackingList_Metrics.Text = "Size and weight"
        Me.tTip.SetToolTip(Me.PackingList_Metrics, "Include parcel size and weight on packing list")
        Me.PackingList_Metrics.UseVisualStyleBackColor = True
        Me.PackingList_Details.AutoSize = True
        Me.PackingList_Details.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PackingList_Details.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PackingList_Details.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PackingList_Details.Location = New System.Drawing.Point(242, 27)
        Me.PackingList_Details.Name = "PackingList_Details"
        Me.PackingList_Details.Size = New System.Drawing.Size(85, 19)
        Me.PackingList_Details.TabIndex = 1
        Me.PackingList_Details.Text = "Sales details"
        Me.tTip.SetToolTip(Me.PackingList_Details, "Include sales details on packing list")
        Me.PackingList_Details.UseVisualStyleBackColor = True
        Me.PackingList_Notes.AutoSize = True
        Me.PackingList_Notes.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PackingList_Notes.Checked = True
        Me.PackingList_Notes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PackingList_Notes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PackingList_Notes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PackingList_Notes.Location = New System.Drawing.Point(454, 73)
        Me.PackingList_Notes.Name = "PackingList_Notes"
        Me.PackingList_Notes.Size = New System.Drawing.Size(52, 19)
        Me.PackingList_Notes.TabIndex = 47
        Me.PackingList_Notes.Text = "Notes"
        Me.tTip.SetToolTip(Me.PackingList_Notes, "Include notes on packing list")
        Me.PackingList_Notes.UseVisualStyleBackColor = True
        Me.PackingList_Address.AutoSize = True
        Me.PackingList_Address.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PackingList_Address.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PackingList_Address.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PackingList_Address.Location = New System.Drawing.Point(57, 50)
        Me.PackingList_Address.Name = "PackingList_Address"
        Me.PackingList_Address.Size = New System.Drawing.Size(94, 19)
        Me.PackingList_Address.TabIndex = 0
        Me.PackingList_Address.Text = "Billing address"
        Me.tTip.SetToolTip(Me.PackingList_Address, "Include billing address on packing list")
        Me.PackingList_Address.UseVisualStyleBackColor = True
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(352, 29)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 15)
        Me.Label3.TabIndex = 49
        Me.Label3.Text = "Font"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label3, "Size and font name")
        Me.List_Font.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.List_Font.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.List_Font.FormattingEnabled = True
        Me.List_Font.Items.AddRange(New Object() {"10pt Arial", "12pt Arial", "10pt Tahoma", "12pt Tahoma"})
        Me.List_Font.Location = New System.Drawing.Point(383, 25)
        Me.List_Font.Name = "List_Font"
        Me.List_Font.Size = New System.Drawing.Size(123, 23)
        Me.List_Font.TabIndex = 48
        Me.List_Font.Tag = "10pt Arial"
        Me.List_Font.Text = "10pt Arial"
        Me.tTip.SetToolTip(Me.List_Font, "Size and font name")
        Me.Print__Extras_GroupQty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Print__Extras_GroupQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Print__Extras_GroupQty.Location = New System.Drawing.Point(130, 27)
        Me.Print__Extras_GroupQty.Name = "Print__Extras_GroupQty"
        Me.Print__Extras_GroupQty.Size = New System.Drawing.Size(38, 18)
        Me.Print__Extras_GroupQty.TabIndex = 3
        Me.Print__Extras_GroupQty.Tag = "0"
        Me.tTip.SetToolTip(Me.Print__Extras_GroupQty, "Print in groups (0) for none")
        Me.Label59.AutoSize = True
        Me.Label59.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label59.Location = New System.Drawing.Point(35, 29)
        Me.Label59.Margin = New System.Windows.Forms.Padding(0)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(90, 15)
        Me.Label59.TabIndex = 48
        Me.Label59.Text = "Print in groups of"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label59, "Print in numerical groups")
        Me.List_MarginLeft.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.List_MarginLeft.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.List_MarginLeft.Location = New System.Drawing.Point(33, 29)
        Me.List_MarginLeft.Name = "List_MarginLeft"
        Me.List_MarginLeft.Size = New System.Drawing.Size(25, 15)
        Me.List_MarginLeft.TabIndex = 0
        Me.List_MarginLeft.Text = "10"
        Me.tTip.SetToolTip(Me.List_MarginLeft, "Left print margin for picking, packing and post record")
        Me.List_MarginRight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.List_MarginRight.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.List_MarginRight.Location = New System.Drawing.Point(122, 29)
        Me.List_MarginRight.Name = "List_MarginRight"
        Me.List_MarginRight.Size = New System.Drawing.Size(25, 15)
        Me.List_MarginRight.TabIndex = 1
        Me.List_MarginRight.Text = "10"
        Me.tTip.SetToolTip(Me.List_MarginRight, "Right print margin for picking, packing and post record")
        Me.List_MarginTop.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.List_MarginTop.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.List_MarginTop.Location = New System.Drawing.Point(211, 29)
        Me.List_MarginTop.Name = "List_MarginTop"
        Me.List_MarginTop.Size = New System.Drawing.Size(25, 15)
        Me.List_MarginTop.TabIndex = 2
        Me.List_MarginTop.Text = "10"
        Me.tTip.SetToolTip(Me.List_MarginTop, "VAT rate as percentage")
        Me.List_MarginBottom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.List_MarginBottom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.List_MarginBottom.Location = New System.Drawing.Point(300, 29)
        Me.List_MarginBottom.Name = "List_MarginBottom"
        Me.List_MarginBottom.Size = New System.Drawing.Size(25, 15)
        Me.List_MarginBottom.TabIndex = 3
        Me.List_MarginBottom.Text = "10"
        Me.tTip.SetToolTip(Me.List_MarginBottom, "VAT rate as percentage")
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(255, 29)
        Me.Label17.Margin = New System.Windows.Forms.Padding(0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(42, 15)
        Me.Label17.TabIndex = 47
        Me.Label17.Text = "Bottom"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label17, "Bottom print margin for picking, packing and post record")
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(184, 29)
        Me.Label16.Margin = New System.Windows.Forms.Padding(0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(24, 15)
        Me.Label16.TabIndex = 45
        Me.Label16.Text = "Top"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label16, "Top print margin for picking, packing and post record")
        Me.btExcluded.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btExcluded.Location = New System.Drawing.Point(602, 122)
        Me.btExcluded.Name = "btExcluded"
        Me.btExcluded.Size = New System.Drawing.Size(86, 25)
        Me.btExcluded.TabIndex = 69
        Me.btExcluded.Text = "Excluded"
        Me.tTip.SetToolTip(Me.btExcluded, "Delete scheduled email")
        Me.btEditQueue.Enabled = False
        Me.btEditQueue.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btEditQueue.Location = New System.Drawing.Point(582, 26)
        Me.btEditQueue.Name = "btEditQueue"
        Me.btEditQueue.Size = New System.Drawing.Size(50, 25)
        Me.btEditQueue.TabIndex = 66
        Me.btEditQueue.Text = "Edit"
        Me.tTip.SetToolTip(Me.btEditQueue, "Edit scheduled email")
        Me.btNew.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btNew.Location = New System.Drawing.Point(145, 26)
        Me.btNew.Name = "btNew"
        Me.btNew.Size = New System.Drawing.Size(50, 25)
        Me.btNew.TabIndex = 59
        Me.btNew.Text = "New"
        Me.tTip.SetToolTip(Me.btNew, "Create new email template")
        Me.btAddQueue.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btAddQueue.Location = New System.Drawing.Point(526, 26)
        Me.btAddQueue.Name = "btAddQueue"
        Me.btAddQueue.Size = New System.Drawing.Size(50, 25)
        Me.btAddQueue.TabIndex = 67
        Me.btAddQueue.Text = "Add"
        Me.tTip.SetToolTip(Me.btAddQueue, "Add scheduled email")
        Me.Email_SendMax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Email_SendMax.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Email_SendMax.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_SendMax.FormattingEnabled = True
        Me.Email_SendMax.Items.AddRange(New Object() {"0", "10", "25", "50", "100", "150", "250", "500", "1000", "2000", "3000"})
        Me.Email_SendMax.Location = New System.Drawing.Point(8, 127)
        Me.Email_SendMax.Name = "Email_SendMax"
        Me.Email_SendMax.Size = New System.Drawing.Size(49, 23)
        Me.Email_SendMax.TabIndex = 62
        Me.Email_SendMax.Tag = "0"
        Me.tTip.SetToolTip(Me.Email_SendMax, "Number of emails to send per hour")
        Me.btDeleteQueue.Enabled = False
        Me.btDeleteQueue.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btDeleteQueue.Location = New System.Drawing.Point(638, 26)
        Me.btDeleteQueue.Name = "btDeleteQueue"
        Me.btDeleteQueue.Size = New System.Drawing.Size(50, 25)
        Me.btDeleteQueue.TabIndex = 65
        Me.btDeleteQueue.Text = "Delete"
        Me.tTip.SetToolTip(Me.btDeleteQueue, "Delete scheduled email")
        Me.btDelete.Enabled = False
        Me.btDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btDelete.Location = New System.Drawing.Point(257, 26)
        Me.btDelete.Name = "btDelete"
        Me.btDelete.Size = New System.Drawing.Size(50, 25)
        Me.btDelete.TabIndex = 6
        Me.btDelete.Text = "Delete"
        Me.tTip.SetToolTip(Me.btDelete, "Delete email template")
        Me.btOpen.Enabled = False
        Me.btOpen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btOpen.Location = New System.Drawing.Point(201, 26)
        Me.btOpen.Name = "btOpen"
        Me.btOpen.Size = New System.Drawing.Size(50, 25)
        Me.btOpen.TabIndex = 7
        Me.btOpen.Text = "Edit"
        Me.tTip.SetToolTip(Me.btOpen, "Edit email template")
        Me.btImport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btImport.Location = New System.Drawing.Point(89, 26)
        Me.btImport.Name = "btImport"
        Me.btImport.Size = New System.Drawing.Size(50, 25)
        Me.btImport.TabIndex = 5
        Me.btImport.Text = "Import"
        Me.tTip.SetToolTip(Me.btImport, "Import EML template")
        Me.Email_Weeks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Email_Weeks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Email_Weeks.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_Weeks.FormattingEnabled = True
        Me.Email_Weeks.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6"})
        Me.Email_Weeks.Location = New System.Drawing.Point(8, 154)
        Me.Email_Weeks.Name = "Email_Weeks"
        Me.Email_Weeks.Size = New System.Drawing.Size(49, 23)
        Me.Email_Weeks.TabIndex = 58
        Me.Email_Weeks.Tag = "1"
        Me.tTip.SetToolTip(Me.Email_Weeks, "Weeks to keep sent emails in history")
        Me.Email_Exclude.AutoSize = True
        Me.Email_Exclude.Checked = True
        Me.Email_Exclude.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Email_Exclude.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Email_Exclude.Location = New System.Drawing.Point(388, 125)
        Me.Email_Exclude.Name = "Email_Exclude"
        Me.Email_Exclude.Size = New System.Drawing.Size(202, 19)
        Me.Email_Exclude.TabIndex = 60
        Me.Email_Exclude.Text = "Exclude Amazon from all sent emails"
        Me.tTip.SetToolTip(Me.Email_Exclude, "Exclude Amazon as this breaks their rules")
        Me.Email_Exclude.UseVisualStyleBackColor = True
        Me.Email_Test.AutoSize = True
        Me.Email_Test.Checked = True
        Me.Email_Test.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Email_Test.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Email_Test.Location = New System.Drawing.Point(388, 150)
        Me.Email_Test.Name = "Email_Test"
        Me.Email_Test.Size = New System.Drawing.Size(227, 19)
        Me.Email_Test.TabIndex = 3
        Me.Email_Test.Text = "Test mode (send all to sender reply email)"
        Me.tTip.SetToolTip(Me.Email_Test, "Send all emails to reply email")
        Me.Email_Test.UseVisualStyleBackColor = True
        Me.btEmail.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btEmail.Location = New System.Drawing.Point(638, 22)
        Me.btEmail.Name = "btEmail"
        Me.btEmail.Size = New System.Drawing.Size(50, 25)
        Me.btEmail.TabIndex = 3
        Me.btEmail.Text = "Test"
        Me.tTip.SetToolTip(Me.btEmail, "Send test to reply email")
        Me.Email_From.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Email_From.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_From.Location = New System.Drawing.Point(265, 27)
        Me.Email_From.Name = "Email_From"
        Me.Email_From.Size = New System.Drawing.Size(150, 15)
        Me.Email_From.TabIndex = 1
        Me.tTip.SetToolTip(Me.Email_From, "Sender email")
        Me.Email_Reply.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Email_Reply.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_Reply.Location = New System.Drawing.Point(482, 27)
        Me.Email_Reply.Name = "Email_Reply"
        Me.Email_Reply.Size = New System.Drawing.Size(150, 15)
        Me.Email_Reply.TabIndex = 2
        Me.tTip.SetToolTip(Me.Email_Reply, "Reply email")
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(10, 27)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(36, 15)
        Me.Label35.TabIndex = 41
        Me.Label35.Text = "Name"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label35, "Sender name")
        Me.Email_Name.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Email_Name.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_Name.Location = New System.Drawing.Point(50, 27)
        Me.Email_Name.Name = "Email_Name"
        Me.Email_Name.Size = New System.Drawing.Size(150, 15)
        Me.Email_Name.TabIndex = 0
        Me.tTip.SetToolTip(Me.Email_Name, "Sender name")
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(444, 28)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(34, 15)
        Me.Label37.TabIndex = 47
        Me.Label37.Text = "Reply"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label37, "Reply email")
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(226, 28)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(31, 15)
        Me.Label36.TabIndex = 45
        Me.Label36.Text = "From"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label36, "Sender email")
        Me.Email_Username.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Email_Username.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_Username.Location = New System.Drawing.Point(265, 28)
        Me.Email_Username.Name = "Email_Username"
        Me.Email_Username.Size = New System.Drawing.Size(150, 15)
        Me.Email_Username.TabIndex = 1
        Me.tTip.SetToolTip(Me.Email_Username, "SMTP server username")
        Me.Email_Host.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Email_Host.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_Host.Location = New System.Drawing.Point(50, 27)
        Me.Email_Host.Name = "Email_Host"
        Me.Email_Host.Size = New System.Drawing.Size(150, 15)
        Me.Email_Host.TabIndex = 0
        Me.tTip.SetToolTip(Me.Email_Host, "SMTP host server")
        Me.Email_Port.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Email_Port.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_Port.Location = New System.Drawing.Point(668, 27)
        Me.Email_Port.Name = "Email_Port"
        Me.Email_Port.Size = New System.Drawing.Size(20, 15)
        Me.Email_Port.TabIndex = 3
        Me.Email_Port.Text = "25"
        Me.tTip.SetToolTip(Me.Email_Port, "Port to use")
        Me.Email_Password.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Email_Password.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_Password.Location = New System.Drawing.Point(480, 27)
        Me.Email_Password.Name = "Email_Password"
        Me.Email_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(8226)
        Me.Email_Password.Size = New System.Drawing.Size(150, 15)
        Me.Email_Password.TabIndex = 2
        Me.tTip.SetToolTip(Me.Email_Password, "SMTP server password")
        Me.Shipper_Rotate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Shipper_Rotate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Shipper_Rotate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Shipper_Rotate.FormattingEnabled = True
        Me.Shipper_Rotate.Items.AddRange(New Object() {"None", "Horizontal", "Vertical"})
        Me.Shipper_Rotate.Location = New System.Drawing.Point(104, 155)
        Me.Shipper_Rotate.Name = "Shipper_Rotate"
        Me.Shipper_Rotate.Size = New System.Drawing.Size(240, 23)
        Me.Shipper_Rotate.TabIndex = 79
        Me.Shipper_Rotate.Tag = "0"
        Me.tTip.SetToolTip(Me.Shipper_Rotate, "Number of emails to send per hour")
        Me.Shipper_ISO.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Shipper_ISO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Shipper_ISO.Location = New System.Drawing.Point(105, 132)
        Me.Shipper_ISO.Name = "Shipper_ISO"
        Me.Shipper_ISO.Size = New System.Drawing.Size(239, 15)
        Me.Shipper_ISO.TabIndex = 77
        Me.Shipper_ISO.Tag = "Vat Invoice"
        Me.tTip.SetToolTip(Me.Shipper_ISO, "SMTP host server")
        Me.Shipper_Phone.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Shipper_Phone.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Shipper_Phone.Location = New System.Drawing.Point(105, 106)
        Me.Shipper_Phone.Name = "Shipper_Phone"
        Me.Shipper_Phone.Size = New System.Drawing.Size(239, 15)
        Me.Shipper_Phone.TabIndex = 75
        Me.Shipper_Phone.Tag = "Vat Invoice"
        Me.tTip.SetToolTip(Me.Shipper_Phone, "SMTP host server")
        Me.Shipper_Email.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Shipper_Email.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Shipper_Email.Location = New System.Drawing.Point(105, 80)
        Me.Shipper_Email.Name = "Shipper_Email"
        Me.Shipper_Email.Size = New System.Drawing.Size(239, 15)
        Me.Shipper_Email.TabIndex = 73
        Me.Shipper_Email.Tag = "Vat Invoice"
        Me.tTip.SetToolTip(Me.Shipper_Email, "SMTP host server")
        Me.Shipper_Postcode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Shipper_Postcode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Shipper_Postcode.Location = New System.Drawing.Point(448, 158)
        Me.Shipper_Postcode.Name = "Shipper_Postcode"
        Me.Shipper_Postcode.Size = New System.Drawing.Size(239, 15)
        Me.Shipper_Postcode.TabIndex = 71
        Me.Shipper_Postcode.Tag = "Vat Invoice"
        Me.tTip.SetToolTip(Me.Shipper_Postcode, "SMTP host server")
        Me.Shipper_County.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Shipper_County.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Shipper_County.Location = New System.Drawing.Point(448, 132)
        Me.Shipper_County.Name = "Shipper_County"
        Me.Shipper_County.Size = New System.Drawing.Size(239, 15)
        Me.Shipper_County.TabIndex = 69
        Me.Shipper_County.Tag = "Vat Invoice"
        Me.tTip.SetToolTip(Me.Shipper_County, "SMTP host server")
        Me.Shipper_City.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Shipper_City.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Shipper_City.Location = New System.Drawing.Point(448, 106)
        Me.Shipper_City.Name = "Shipper_City"
        Me.Shipper_City.Size = New System.Drawing.Size(239, 15)
        Me.Shipper_City.TabIndex = 67
        Me.Shipper_City.Tag = "Vat Invoice"
        Me.tTip.SetToolTip(Me.Shipper_City, "SMTP host server")
        Me.Shipper_Address3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Shipper_Address3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Shipper_Address3.Location = New System.Drawing.Point(448, 80)
        Me.Shipper_Address3.Name = "Shipper_Address3"
        Me.Shipper_Address3.Size = New System.Drawing.Size(239, 15)
        Me.Shipper_Address3.TabIndex = 63
        Me.Shipper_Address3.Tag = "Vat Invoice"
        Me.tTip.SetToolTip(Me.Shipper_Address3, "SMTP host server")
        Me.Shipper_Address2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Shipper_Address2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Shipper_Address2.Location = New System.Drawing.Point(448, 54)
        Me.Shipper_Address2.Name = "Shipper_Address2"
        Me.Shipper_Address2.Size = New System.Drawing.Size(239, 15)
        Me.Shipper_Address2.TabIndex = 61
        Me.Shipper_Address2.Tag = "Vat Invoice"
        Me.tTip.SetToolTip(Me.Shipper_Address2, "SMTP host server")
        Me.Shipper_Address1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Shipper_Address1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Shipper_Address1.Location = New System.Drawing.Point(448, 28)
        Me.Shipper_Address1.Name = "Shipper_Address1"
        Me.Shipper_Address1.Size = New System.Drawing.Size(239, 15)
        Me.Shipper_Address1.TabIndex = 59
        Me.Shipper_Address1.Tag = "Vat Invoice"
        Me.tTip.SetToolTip(Me.Shipper_Address1, "SMTP host server")
        Me.Shipper_Name.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Shipper_Name.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Shipper_Name.Location = New System.Drawing.Point(105, 54)
        Me.Shipper_Name.Name = "Shipper_Name"
        Me.Shipper_Name.Size = New System.Drawing.Size(239, 15)
        Me.Shipper_Name.TabIndex = 59
        Me.Shipper_Name.Tag = "Vat Invoice"
        Me.tTip.SetToolTip(Me.Shipper_Name, "SMTP host server")
        Me.Shipper_Company.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Shipper_Company.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Shipper_Company.Location = New System.Drawing.Point(104, 28)
        Me.Shipper_Company.Name = "Shipper_Company"
        Me.Shipper_Company.Size = New System.Drawing.Size(239, 15)
        Me.Shipper_Company.TabIndex = 57
        Me.Shipper_Company.Tag = "Vat Invoice"
        Me.tTip.SetToolTip(Me.Shipper_Company, "SMTP host server")
        Me.btOpenPDF.Enabled = False
        Me.btOpenPDF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOpenPDF.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btOpenPDF.Location = New System.Drawing.Point(367, 336)
        Me.btOpenPDF.Name = "btOpenPDF"
        Me.btOpenPDF.Size = New System.Drawing.Size(70, 25)
        Me.btOpenPDF.TabIndex = 62
        Me.btOpenPDF.Text = "Open"
        Me.tTip.SetToolTip(Me.btOpenPDF, "Open Preview")
        Me.Invoice_VATNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Invoice_VATNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Invoice_VATNo.Location = New System.Drawing.Point(83, 312)
        Me.Invoice_VATNo.Name = "Invoice_VATNo"
        Me.Invoice_VATNo.Size = New System.Drawing.Size(275, 15)
        Me.Invoice_VATNo.TabIndex = 59
        Me.Invoice_VATNo.Tag = "Vat Invoice"
        Me.tTip.SetToolTip(Me.Invoice_VATNo, "SMTP host server")
        Me.Invoice_Footer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Invoice_Footer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Invoice_Footer.Location = New System.Drawing.Point(83, 284)
        Me.Invoice_Footer.Name = "Invoice_Footer"
        Me.Invoice_Footer.Size = New System.Drawing.Size(275, 15)
        Me.Invoice_Footer.TabIndex = 57
        Me.Invoice_Footer.Tag = "Thank you for your custom"
        Me.tTip.SetToolTip(Me.Invoice_Footer, "SMTP host server")
        Me.Invoice_Title.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Invoice_Title.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Invoice_Title.Location = New System.Drawing.Point(83, 257)
        Me.Invoice_Title.Name = "Invoice_Title"
        Me.Invoice_Title.Size = New System.Drawing.Size(275, 15)
        Me.Invoice_Title.TabIndex = 55
        Me.Invoice_Title.Tag = "Vat Invoice"
        Me.tTip.SetToolTip(Me.Invoice_Title, "SMTP host server")
        Me.btPreview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPreview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btPreview.Location = New System.Drawing.Point(367, 307)
        Me.btPreview.Name = "btPreview"
        Me.btPreview.Size = New System.Drawing.Size(70, 25)
        Me.btPreview.TabIndex = 54
        Me.btPreview.Text = "Preview"
        Me.tTip.SetToolTip(Me.btPreview, "Preview PDF invoice")
        Me.btLogo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btLogo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btLogo.Location = New System.Drawing.Point(364, 106)
        Me.btLogo.Name = "btLogo"
        Me.btLogo.Size = New System.Drawing.Size(70, 25)
        Me.btLogo.TabIndex = 51
        Me.btLogo.Text = "Browse"
        Me.tTip.SetToolTip(Me.btLogo, "Browse for company logo")
        Me.pbLogo.BackColor = System.Drawing.Color.Transparent
        Me.pbLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbLogo.Location = New System.Drawing.Point(81, 27)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(277, 104)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbLogo.TabIndex = 52
        Me.pbLogo.TabStop = False
        Me.tTip.SetToolTip(Me.pbLogo, "Image to show at top of page")
        Me.Invoice_Info.AcceptsReturn = True
        Me.Invoice_Info.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Invoice_Info.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Invoice_Info.Location = New System.Drawing.Point(82, 137)
        Me.Invoice_Info.Multiline = True
        Me.Invoice_Info.Name = "Invoice_Info"
        Me.Invoice_Info.Size = New System.Drawing.Size(275, 110)
        Me.Invoice_Info.TabIndex = 50
        Me.tTip.SetToolTip(Me.Invoice_Info, "Information to show on the top of the invoice")
        Me.btRepair.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btRepair.Location = New System.Drawing.Point(443, 27)
        Me.btRepair.Name = "btRepair"
        Me.btRepair.Size = New System.Drawing.Size(120, 25)
        Me.btRepair.TabIndex = 1
        Me.btRepair.Text = "Run"
        Me.tTip.SetToolTip(Me.btRepair, "Repairs")
        Me.btRestore.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btRestore.Location = New System.Drawing.Point(569, 53)
        Me.btRestore.Name = "btRestore"
        Me.btRestore.Size = New System.Drawing.Size(120, 25)
        Me.btRestore.TabIndex = 21
        Me.btRestore.Text = "Restore Files"
        Me.tTip.SetToolTip(Me.btRestore, "Open explorer at the data folder")
        Me.btOpenBackup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btOpenBackup.Location = New System.Drawing.Point(569, 24)
        Me.btOpenBackup.Name = "btOpenBackup"
        Me.btOpenBackup.Size = New System.Drawing.Size(120, 25)
        Me.btOpenBackup.TabIndex = 2
        Me.btOpenBackup.Text = "Open Folder"
        Me.tTip.SetToolTip(Me.btOpenBackup, "Open explorer at the data folder")
        Me.Backup_Folder.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Backup_Folder.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Backup_Folder.Location = New System.Drawing.Point(65, 29)
        Me.Backup_Folder.Name = "Backup_Folder"
        Me.Backup_Folder.Size = New System.Drawing.Size(372, 15)
        Me.Backup_Folder.TabIndex = 0
        Me.tTip.SetToolTip(Me.Backup_Folder, "Folder to use for data backup")
        Me.btBackup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btBackup.Location = New System.Drawing.Point(443, 24)
        Me.btBackup.Name = "btBackup"
        Me.btBackup.Size = New System.Drawing.Size(120, 25)
        Me.btBackup.TabIndex = 1
        Me.btBackup.Text = "Browse"
        Me.tTip.SetToolTip(Me.btBackup, "Browse for backup folder")
        Me.chCustom.AutoSize = True
        Me.chCustom.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chCustom.Checked = True
        Me.chCustom.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chCustom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chCustom.Location = New System.Drawing.Point(586, 93)
        Me.chCustom.Name = "chCustom"
        Me.chCustom.Size = New System.Drawing.Size(96, 19)
        Me.chCustom.TabIndex = 10
        Me.chCustom.Text = "Custom details"
        Me.chCustom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.chCustom, "Clear cached custom details")
        Me.chCustom.UseVisualStyleBackColor = True
        Me.btData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btData.Location = New System.Drawing.Point(65, 26)
        Me.btData.Name = "btData"
        Me.btData.Size = New System.Drawing.Size(120, 25)
        Me.btData.TabIndex = 2
        Me.btData.Text = "Data folder"
        Me.tTip.SetToolTip(Me.btData, "Open explorer at the data folder")
        Me.btFirst.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btFirst.Location = New System.Drawing.Point(191, 26)
        Me.btFirst.Name = "btFirst"
        Me.btFirst.Size = New System.Drawing.Size(120, 25)
        Me.btFirst.TabIndex = 4
        Me.btFirst.Text = "Amend first run"
        Me.tTip.SetToolTip(Me.btFirst, "Change serial number and PC identifier")
        Me.btRecent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btRecent.Location = New System.Drawing.Point(443, 27)
        Me.btRecent.Name = "btRecent"
        Me.btRecent.Size = New System.Drawing.Size(120, 25)
        Me.btRecent.TabIndex = 6
        Me.btRecent.Text = "Clear recent"
        Me.tTip.SetToolTip(Me.btRecent, "Clear recent records")
        Me.btViewHistory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btViewHistory.Location = New System.Drawing.Point(317, 27)
        Me.btViewHistory.Name = "btViewHistory"
        Me.btViewHistory.Size = New System.Drawing.Size(120, 25)
        Me.btViewHistory.TabIndex = 3
        Me.btViewHistory.Text = "View Logs"
        Me.tTip.SetToolTip(Me.btViewHistory, "View error logs")
        Me.btClearCache.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btClearCache.Location = New System.Drawing.Point(569, 27)
        Me.btClearCache.Name = "btClearCache"
        Me.btClearCache.Size = New System.Drawing.Size(120, 25)
        Me.btClearCache.TabIndex = 7
        Me.btClearCache.Text = "Clear cache"
        Me.tTip.SetToolTip(Me.btClearCache, "Clear cached data")
        Me.chProducts.AutoSize = True
        Me.chProducts.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chProducts.Checked = True
        Me.chProducts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chProducts.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chProducts.Location = New System.Drawing.Point(586, 56)
        Me.chProducts.Name = "chProducts"
        Me.chProducts.Size = New System.Drawing.Size(96, 19)
        Me.chProducts.TabIndex = 8
        Me.chProducts.Text = "Product details"
        Me.chProducts.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    End Sub
End Class
