Partial Class SettingsDlg
    Inherits HelpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsDlg))
        '
        'Label180
        '
        Me.Label180.Text = "API token"
        Me.Label180.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label180.UseMnemonic = False
        '
        'TrueSKU_APIToken
        '
        Me.TrueSKU_APIToken.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.OptionLayout1.SetColumnSpan(Me.TrueSKU_APIToken, 2)
        Me.TrueSKU_APIToken.Dock = System.Windows.Forms.DockStyle.Top
        Me.TrueSKU_APIToken.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TrueSKU_APIToken.Location = New System.Drawing.Point(185, 38)
        Me.TrueSKU_APIToken.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.TrueSKU_APIToken.Name = "TrueSKU_APIToken"
        Me.TrueSKU_APIToken.Size = New System.Drawing.Size(351, 18)
        Me.TrueSKU_APIToken.TabIndex = 119
        '
        'Label181
        '
        Me.Label181.AutoSize = True
        Me.Label181.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label181.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label181.Location = New System.Drawing.Point(3, 69)
        Me.Label181.Margin = New System.Windows.Forms.Padding(3)
        Me.Label181.Name = "Label181"
        Me.Label181.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label181.Size = New System.Drawing.Size(174, 30)
        Me.Label181.TabIndex = 118
        Me.Label181.Text = "Enable upload"
        Me.Label181.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TrueSKU_Active
        '
        Me.TrueSKU_Active.Appearance = System.Windows.Forms.Appearance.Button
        Me.TrueSKU_Active.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TrueSKU_Active.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TrueSKU_Active.Dock = System.Windows.Forms.DockStyle.Left
        Me.TrueSKU_Active.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.TrueSKU_Active.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.TrueSKU_Active.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.TrueSKU_Active.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.TrueSKU_Active.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TrueSKU_Active.Image = My.Resources.Resources.slider
        Me.TrueSKU_Active.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.TrueSKU_Active.Location = New System.Drawing.Point(183, 68)
        Me.TrueSKU_Active.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.TrueSKU_Active.Name = "TrueSKU_Active"
        Me.TrueSKU_Active.Size = New System.Drawing.Size(102, 32)
        Me.TrueSKU_Active.TabIndex = 117
        Me.TrueSKU_Active.Text = "No"
        Me.TrueSKU_Active.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TrueSKU_Active.UseVisualStyleBackColor = False
        Me.TrueSKU_Active.UseYesNo = True
        '
        'Label182
        '
        Me.Label182.AutoSize = True
        Me.Label182.BackColor = System.Drawing.Color.Transparent
        Me.OptionLayout1.SetColumnSpan(Me.Label182, 4)
        Me.Label182.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label182.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label182.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label182.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label182.Location = New System.Drawing.Point(3, 3)
        Me.Label182.Margin = New System.Windows.Forms.Padding(3)
        Me.Label182.Name = "Label182"
        Me.Label182.Padding = New System.Windows.Forms.Padding(0, 2, 8, 4)
        Me.Label182.Size = New System.Drawing.Size(715, 23)
        Me.Label182.TabIndex = 52
        Me.Label182.Text = "Integration "
        Me.Label182.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label182.UseMnemonic = False
        '
        'tpSyncing
        '
        Me.tpSyncing.BackColor = System.Drawing.Color.White
        Me.tpSyncing.Controls.Add(Me.tbSyncing)
        Me.tpSyncing.Location = New System.Drawing.Point(4, 4)
        Me.tpSyncing.Margin = New System.Windows.Forms.Padding(0)
        Me.tpSyncing.Name = "tpSyncing"
        Me.tpSyncing.Padding = New System.Windows.Forms.Padding(5, 0, 20, 0)
        Me.tpSyncing.Size = New System.Drawing.Size(746, 621)
        Me.tpSyncing.TabIndex = 4
        Me.tpSyncing.Text = "Syncing"
        '
        'tbSyncing
        '
        Me.tbSyncing.AutoMargins = True
        Me.tbSyncing.AutoSize = True
        Me.tbSyncing.ColumnCount = 4
        Me.tbSyncing.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbSyncing.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbSyncing.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbSyncing.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbSyncing.Controls.Add(Me.btOpenSync, 3, 5)
        Me.tbSyncing.Controls.Add(Me.Label172, 1, 3)
        Me.tbSyncing.Controls.Add(Me.Label171, 2, 2)
        Me.tbSyncing.Controls.Add(Me.System_Ident, 3, 2)
        Me.tbSyncing.Controls.Add(Me.Label63, 0, 2)
        Me.tbSyncing.Controls.Add(Me.Sync_Name, 1, 2)
        Me.tbSyncing.Controls.Add(Me.btBrowse, 3, 4)
        Me.tbSyncing.Controls.Add(Me.Label62, 0, 4)
        Me.tbSyncing.Controls.Add(Me.Sync_NetRoot, 1, 4)
        Me.tbSyncing.Controls.Add(Me.Label61, 0, 1)
        Me.tbSyncing.Controls.Add(Me.Sync_Enabled, 1, 1)
        Me.tbSyncing.Controls.Add(Me.Label51, 0, 0)
        Me.tbSyncing.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbSyncing.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tbSyncing.Location = New System.Drawing.Point(5, 0)
        Me.tbSyncing.Name = "tbSyncing"
        Me.tbSyncing.RowCount = 7
        Me.tbSyncing.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tbSyncing.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbSyncing.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbSyncing.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbSyncing.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbSyncing.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbSyncing.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbSyncing.Size = New System.Drawing.Size(721, 230)
        Me.tbSyncing.TabIndex = 0
        '
        'btOpenSync
        '
        Me.btOpenSync.AutoSize = True
        Me.btOpenSync.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btOpenSync.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btOpenSync.Dock = System.Windows.Forms.DockStyle.Top
        Me.btOpenSync.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btOpenSync.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btOpenSync.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btOpenSync.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btOpenSync.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOpenSync.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btOpenSync.Location = New System.Drawing.Point(543, 177)
        Me.btOpenSync.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.btOpenSync.Name = "btOpenSync"
        Me.btOpenSync.Size = New System.Drawing.Size(175, 29)
        Me.btOpenSync.TabIndex = 182
        Me.btOpenSync.Text = "Open sync folder"
        Me.btOpenSync.UseVisualStyleBackColor = False
        '
        'Label172
        '
        Me.Label172.AutoSize = True
        Me.tbSyncing.SetColumnSpan(Me.Label172, 2)
        Me.Label172.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label172.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label172.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label172.Location = New System.Drawing.Point(183, 105)
        Me.Label172.Margin = New System.Windows.Forms.Padding(3)
        Me.Label172.Name = "Label172"
        Me.Label172.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label172.Size = New System.Drawing.Size(354, 30)
        Me.Label172.TabIndex = 139
        Me.Label172.Text = "PC name and identifier must be unique on each PC"
        Me.Label172.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label172.UseMnemonic = False
        '
        'Label171
        '
        Me.Label171.AutoSize = True
        Me.Label171.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label171.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label171.Location = New System.Drawing.Point(363, 69)
        Me.Label171.Margin = New System.Windows.Forms.Padding(3)
        Me.Label171.Name = "Label171"
        Me.Label171.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label171.Size = New System.Drawing.Size(174, 30)
        Me.Label171.TabIndex = 138
        Me.Label171.Text = "PC Identifier"
        Me.Label171.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'System_Ident
        '
        Me.System_Ident.BackColor = System.Drawing.Color.White
        Me.System_Ident.Dock = System.Windows.Forms.DockStyle.Left
        Me.System_Ident.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.System_Ident.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.System_Ident.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.System_Ident.FormattingEnabled = True
        Me.System_Ident.Items.AddRange(New Object() {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z"})
        Me.System_Ident.Location = New System.Drawing.Point(544, 70)
        Me.System_Ident.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.System_Ident.Name = "System_Ident"
        Me.System_Ident.Size = New System.Drawing.Size(100, 25)
        Me.System_Ident.TabIndex = 137
        Me.System_Ident.Tag = ""
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.tbSyncing.SetColumnSpan(Me.Label51, 4)
        Me.Label51.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label51.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label51.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label51.Location = New System.Drawing.Point(3, 3)
        Me.Label51.Margin = New System.Windows.Forms.Padding(3)
        Me.Label51.Name = "Label51"
        Me.Label51.Padding = New System.Windows.Forms.Padding(0, 2, 8, 4)
        Me.Label51.Size = New System.Drawing.Size(715, 23)
        Me.Label51.TabIndex = 52
        Me.Label51.Text = "Record syncing "
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label51.UseMnemonic = False
        '
        'tpPrinting
        '
        Me.tpPrinting.AutoScroll = True
        Me.tpPrinting.BackColor = System.Drawing.Color.White
        Me.tpPrinting.Controls.Add(Me.tbPrinting)
        Me.tpPrinting.Location = New System.Drawing.Point(4, 4)
        Me.tpPrinting.Margin = New System.Windows.Forms.Padding(0)
        Me.tpPrinting.Name = "tpPrinting"
        Me.tpPrinting.Padding = New System.Windows.Forms.Padding(5, 0, 4, 0)
        Me.tpPrinting.Size = New System.Drawing.Size(746, 621)
        Me.tpPrinting.TabIndex = 5
        Me.tpPrinting.Text = "Printing"
        '
        'tbPrinting
        '
        Me.tbPrinting.AutoMargins = True
        Me.tbPrinting.AutoSize = True
        Me.tbPrinting.ColumnCount = 4
        Me.tbPrinting.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbPrinting.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbPrinting.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbPrinting.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbPrinting.Controls.Add(Me.Label175, 2, 10)
        Me.tbPrinting.Controls.Add(Me.PackingList_Notes, 2, 10)
        Me.tbPrinting.Controls.Add(Me.Label52, 0, 10)
        Me.tbPrinting.Controls.Add(Me.PackingList_CodeTable, 1, 10)
        Me.tbPrinting.Controls.Add(Me.Options_EnhancePercent, 3, 1)
        Me.tbPrinting.Controls.Add(Me.Label82, 2, 1)
        Me.tbPrinting.Controls.Add(Me.Options_EnhanceQuantity, 1, 1)
        Me.tbPrinting.Controls.Add(Me.Label81, 0, 1)
        Me.tbPrinting.Controls.Add(Me.Label80, 0, 0)
        Me.tbPrinting.Controls.Add(Me.btPostal, 3, 23)
        Me.tbPrinting.Controls.Add(Me.pbPostal, 3, 20)
        Me.tbPrinting.Controls.Add(Me.Label100, 2, 20)
        Me.tbPrinting.Controls.Add(Me.Label99, 0, 20)
        Me.tbPrinting.Controls.Add(Me.PostRecord_Title, 1, 20)
        Me.tbPrinting.Controls.Add(Me.Label98, 0, 22)
        Me.tbPrinting.Controls.Add(Me.PostRecord_TrackNo, 1, 22)
        Me.tbPrinting.Controls.Add(Me.Label97, 0, 21)
        Me.tbPrinting.Controls.Add(Me.PostRecord_Barcodes, 1, 21)
        Me.tbPrinting.Controls.Add(Me.Label96, 0, 19)
        Me.tbPrinting.Controls.Add(Me.Label95, 0, 18)
        Me.tbPrinting.Controls.Add(Me.PickingList_Measures, 1, 18)
        Me.tbPrinting.Controls.Add(Me.Label94, 0, 16)
        Me.tbPrinting.Controls.Add(Me.PickingList_ItemCodes, 1, 16)
        Me.tbPrinting.Controls.Add(Me.Label93, 0, 17)
        Me.tbPrinting.Controls.Add(Me.PickingList_CodeTable, 1, 17)
        Me.tbPrinting.Controls.Add(Me.Label92, 2, 15)
        Me.tbPrinting.Controls.Add(Me.PickingList_Invert, 3, 15)
        Me.tbPrinting.Controls.Add(Me.Label91, 2, 17)
        Me.tbPrinting.Controls.Add(Me.PickingList_ItemCount, 3, 17)
        Me.tbPrinting.Controls.Add(Me.Label90, 0, 15)
        Me.tbPrinting.Controls.Add(Me.Label89, 2, 14)
        Me.tbPrinting.Controls.Add(Me.PickingList_Sort, 1, 15)
        Me.tbPrinting.Controls.Add(Me.PickingList_Group, 3, 14)
        Me.tbPrinting.Controls.Add(Me.Label88, 2, 16)
        Me.tbPrinting.Controls.Add(Me.PickingList_CodeOrder, 3, 16)
        Me.tbPrinting.Controls.Add(Me.Label87, 0, 14)
        Me.tbPrinting.Controls.Add(Me.PickingList_Images, 1, 14)
        Me.tbPrinting.Controls.Add(Me.Label86, 0, 13)
        Me.tbPrinting.Controls.Add(Me.Label85, 0, 7)
        Me.tbPrinting.Controls.Add(Me.PackingList_Images, 1, 7)
        Me.tbPrinting.Controls.Add(Me.Label83, 0, 12)
        Me.tbPrinting.Controls.Add(Me.PackingList_ItemCount, 3, 12)
        Me.tbPrinting.Controls.Add(Me.Label84, 2, 12)
        Me.tbPrinting.Controls.Add(Me.PackingList_Totals, 1, 12)
        Me.tbPrinting.Controls.Add(Me.Label78, 0, 11)
        Me.tbPrinting.Controls.Add(Me.PackingList_Metrics, 3, 11)
        Me.tbPrinting.Controls.Add(Me.Label79, 2, 11)
        Me.tbPrinting.Controls.Add(Me.PackingList_SalesValue, 1, 11)
        Me.tbPrinting.Controls.Add(Me.Label76, 0, 9)
        Me.tbPrinting.Controls.Add(Me.PackingList_Details, 1, 9)
        Me.tbPrinting.Controls.Add(Me.Label77, 2, 9)
        Me.tbPrinting.Controls.Add(Me.PackingList_Carrier, 3, 9)
        Me.tbPrinting.Controls.Add(Me.Label75, 2, 8)
        Me.tbPrinting.Controls.Add(Me.PackingList_Address, 3, 8)
        Me.tbPrinting.Controls.Add(Me.Label71, 0, 8)
        Me.tbPrinting.Controls.Add(Me.PackingList_Delivery, 1, 8)
        Me.tbPrinting.Controls.Add(Me.List_Font, 1, 5)
        Me.tbPrinting.Controls.Add(Me.Label72, 0, 5)
        Me.tbPrinting.Controls.Add(Me.Label70, 0, 6)
        Me.tbPrinting.Controls.Add(Me.Label66, 2, 5)
        Me.tbPrinting.Controls.Add(Me.Print__Extras_GroupQty, 3, 5)
        Me.tbPrinting.Controls.Add(Me.Label68, 0, 4)
        Me.tbPrinting.Controls.Add(Me.List_MarginTop, 1, 4)
        Me.tbPrinting.Controls.Add(Me.Label69, 2, 4)
        Me.tbPrinting.Controls.Add(Me.List_MarginBottom, 3, 4)
        Me.tbPrinting.Controls.Add(Me.Label65, 2, 3)
        Me.tbPrinting.Controls.Add(Me.List_MarginRight, 3, 3)
        Me.tbPrinting.Controls.Add(Me.Label64, 0, 3)
        Me.tbPrinting.Controls.Add(Me.List_MarginLeft, 1, 3)
        Me.tbPrinting.Controls.Add(Me.Label67, 0, 2)
        Me.tbPrinting.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbPrinting.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tbPrinting.Location = New System.Drawing.Point(5, 0)
        Me.tbPrinting.Name = "tbPrinting"
        Me.tbPrinting.RowCount = 25
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbPrinting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbPrinting.Size = New System.Drawing.Size(725, 894)
        Me.tbPrinting.TabIndex = 1
        '
        'Label175
        '
        Me.Label175.AutoSize = True
        Me.Label175.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label175.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label175.Location = New System.Drawing.Point(365, 365)
        Me.Label175.Margin = New System.Windows.Forms.Padding(3)
        Me.Label175.Name = "Label175"
        Me.Label175.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label175.Size = New System.Drawing.Size(175, 30)
        Me.Label175.TabIndex = 203
        Me.Label175.Text = "Record notes"
        Me.Label175.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label175.UseMnemonic = False
        '
        'PackingList_Notes
        '
        Me.PackingList_Notes.Appearance = System.Windows.Forms.Appearance.Button
        Me.PackingList_Notes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_Notes.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PackingList_Notes.Checked = True
        Me.PackingList_Notes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PackingList_Notes.Dock = System.Windows.Forms.DockStyle.Left
        Me.PackingList_Notes.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.PackingList_Notes.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_Notes.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.PackingList_Notes.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.PackingList_Notes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PackingList_Notes.Image = CType(resources.GetObject("PackingList_Notes.Image"), System.Drawing.Image)
        Me.PackingList_Notes.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.PackingList_Notes.Location = New System.Drawing.Point(546, 364)
        Me.PackingList_Notes.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.PackingList_Notes.Name = "PackingList_Notes"
        Me.PackingList_Notes.Size = New System.Drawing.Size(100, 32)
        Me.PackingList_Notes.TabIndex = 202
        Me.PackingList_Notes.Text = "Yes"
        Me.PackingList_Notes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PackingList_Notes.UseVisualStyleBackColor = False
        Me.PackingList_Notes.UseYesNo = True
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.BackColor = System.Drawing.Color.Transparent
        Me.tbPrinting.SetColumnSpan(Me.Label80, 4)
        Me.Label80.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label80.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label80.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label80.Location = New System.Drawing.Point(3, 3)
        Me.Label80.Margin = New System.Windows.Forms.Padding(3)
        Me.Label80.Name = "Label80"
        Me.Label80.Padding = New System.Windows.Forms.Padding(0, 2, 8, 4)
        Me.Label80.Size = New System.Drawing.Size(719, 23)
        Me.Label80.TabIndex = 195
        Me.Label80.Text = "General printing "
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label80.UseMnemonic = False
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
        Me.btPostal.Location = New System.Drawing.Point(546, 841)
        Me.btPostal.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.btPostal.Name = "btPostal"
        Me.btPostal.Size = New System.Drawing.Size(98, 31)
        Me.btPostal.TabIndex = 194
        Me.btPostal.Text = "Browse..."
        Me.btPostal.UseVisualStyleBackColor = False
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.BackColor = System.Drawing.Color.Transparent
        Me.tbPrinting.SetColumnSpan(Me.Label96, 4)
        Me.Label96.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label96.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label96.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label96.Location = New System.Drawing.Point(3, 698)
        Me.Label96.Margin = New System.Windows.Forms.Padding(3)
        Me.Label96.Name = "Label96"
        Me.Label96.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label96.Size = New System.Drawing.Size(719, 29)
        Me.Label96.TabIndex = 185
        Me.Label96.Text = "Postal record "
        Me.Label96.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label96.UseMnemonic = False
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.tbPrinting.SetColumnSpan(Me.Label86, 4)
        Me.Label86.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label86.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label86.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label86.Location = New System.Drawing.Point(3, 478)
        Me.Label86.Margin = New System.Windows.Forms.Padding(3)
        Me.Label86.Name = "Label86"
        Me.Label86.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label86.Size = New System.Drawing.Size(719, 29)
        Me.Label86.TabIndex = 166
        Me.Label86.Text = "Picking list "
        Me.Label86.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label86.UseMnemonic = False
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.BackColor = System.Drawing.Color.Transparent
        Me.tbPrinting.SetColumnSpan(Me.Label70, 4)
        Me.Label70.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label70.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label70.Location = New System.Drawing.Point(3, 222)
        Me.Label70.Margin = New System.Windows.Forms.Padding(3)
        Me.Label70.Name = "Label70"
        Me.Label70.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label70.Size = New System.Drawing.Size(719, 29)
        Me.Label70.TabIndex = 144
        Me.Label70.Text = "Packing list "
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label70.UseMnemonic = False
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.BackColor = System.Drawing.Color.Transparent
        Me.tbPrinting.SetColumnSpan(Me.Label67, 4)
        Me.Label67.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label67.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label67.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label67.Location = New System.Drawing.Point(3, 74)
        Me.Label67.Margin = New System.Windows.Forms.Padding(3)
        Me.Label67.Name = "Label67"
        Me.Label67.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label67.Size = New System.Drawing.Size(719, 29)
        Me.Label67.TabIndex = 52
        Me.Label67.Text = "Printed lists "
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label67.UseMnemonic = False
        '
        'tpEmail
        '
        Me.tpEmail.AutoScroll = True
        Me.tpEmail.BackColor = System.Drawing.Color.White
        Me.tpEmail.Controls.Add(Me.tbEmail)
        Me.tpEmail.Location = New System.Drawing.Point(4, 4)
        Me.tpEmail.Name = "tpEmail"
        Me.tpEmail.Padding = New System.Windows.Forms.Padding(5, 0, 4, 0)
        Me.tpEmail.Size = New System.Drawing.Size(746, 621)
        Me.tpEmail.TabIndex = 6
        Me.tpEmail.Text = "Email"
        '
        'tpShipper
        '
        Me.tpShipper.AutoScroll = True
        Me.tpShipper.BackColor = System.Drawing.Color.White
        Me.tpShipper.Controls.Add(Me.tbShipper)
        Me.tpShipper.Location = New System.Drawing.Point(4, 4)
        Me.tpShipper.Margin = New System.Windows.Forms.Padding(0)
        Me.tpShipper.Name = "tpShipper"
        Me.tpShipper.Padding = New System.Windows.Forms.Padding(5, 0, 20, 0)
        Me.tpShipper.Size = New System.Drawing.Size(746, 621)
        Me.tpShipper.TabIndex = 7
        Me.tpShipper.Text = "Shipper"
        '
        'tbShipper
        '
        Me.tbShipper.AutoMargins = True
        Me.tbShipper.AutoSize = True
        Me.tbShipper.ColumnCount = 4
        Me.tbShipper.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbShipper.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbShipper.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbShipper.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbShipper.Controls.Add(Me.Sender_IOSSTax, 1, 15)
        Me.tbShipper.Controls.Add(Me.Label74, 0, 15)
        Me.tbShipper.Controls.Add(Me.Sender_Country, 1, 11)
        Me.tbShipper.Controls.Add(Me.BtnVATNos, 3, 14)
        Me.tbShipper.Controls.Add(Me.Label140, 2, 13)
        Me.tbShipper.Controls.Add(Me.Sender_Title, 3, 13)
        Me.tbShipper.Controls.Add(Me.Label139, 2, 12)
        Me.tbShipper.Controls.Add(Me.Sender_Signee, 3, 12)
        Me.tbShipper.Controls.Add(Me.Label138, 0, 14)
        Me.tbShipper.Controls.Add(Me.Sender_EORI, 1, 14)
        Me.tbShipper.Controls.Add(Me.Label137, 0, 13)
        Me.tbShipper.Controls.Add(Me.Sender_VATNo, 1, 13)
        Me.tbShipper.Controls.Add(Me.BtnSigClear, 3, 10)
        Me.tbShipper.Controls.Add(Me.BtnSigBrowse, 3, 11)
        Me.tbShipper.Controls.Add(Me.Label136, 0, 12)
        Me.tbShipper.Controls.Add(Me.Sender_Phone, 1, 12)
        Me.tbShipper.Controls.Add(Me.Label135, 2, 8)
        Me.tbShipper.Controls.Add(Me.pnImage, 3, 8)
        Me.tbShipper.Controls.Add(Me.Label134, 0, 11)
        Me.tbShipper.Controls.Add(Me.Label133, 0, 10)
        Me.tbShipper.Controls.Add(Me.Sender_Postcode, 1, 10)
        Me.tbShipper.Controls.Add(Me.Label132, 0, 8)
        Me.tbShipper.Controls.Add(Me.Sender_Address, 1, 8)
        Me.tbShipper.Controls.Add(Me.Label126, 2, 4)
        Me.tbShipper.Controls.Add(Me.Label127, 2, 2)
        Me.tbShipper.Controls.Add(Me.Label128, 2, 1)
        Me.tbShipper.Controls.Add(Me.Label129, 2, 5)
        Me.tbShipper.Controls.Add(Me.Label130, 2, 3)
        Me.tbShipper.Controls.Add(Me.Label131, 2, 6)
        Me.tbShipper.Controls.Add(Me.Shipper_Postcode, 3, 6)
        Me.tbShipper.Controls.Add(Me.Shipper_Address3, 3, 3)
        Me.tbShipper.Controls.Add(Me.Shipper_Address1, 3, 1)
        Me.tbShipper.Controls.Add(Me.Shipper_Address2, 3, 2)
        Me.tbShipper.Controls.Add(Me.Shipper_County, 3, 5)
        Me.tbShipper.Controls.Add(Me.Shipper_City, 3, 4)
        Me.tbShipper.Controls.Add(Me.Label125, 0, 7)
        Me.tbShipper.Controls.Add(Me.Label124, 0, 6)
        Me.tbShipper.Controls.Add(Me.Shipper_Rotate, 1, 6)
        Me.tbShipper.Controls.Add(Me.Label123, 0, 5)
        Me.tbShipper.Controls.Add(Me.Shipper_ISO, 1, 5)
        Me.tbShipper.Controls.Add(Me.Label122, 0, 4)
        Me.tbShipper.Controls.Add(Me.Shipper_Phone, 1, 4)
        Me.tbShipper.Controls.Add(Me.Label120, 0, 3)
        Me.tbShipper.Controls.Add(Me.Shipper_Email, 1, 3)
        Me.tbShipper.Controls.Add(Me.Label119, 0, 2)
        Me.tbShipper.Controls.Add(Me.Shipper_Name, 1, 2)
        Me.tbShipper.Controls.Add(Me.Label118, 0, 1)
        Me.tbShipper.Controls.Add(Me.Shipper_Company, 1, 1)
        Me.tbShipper.Controls.Add(Me.Label121, 0, 0)
        Me.tbShipper.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbShipper.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tbShipper.Location = New System.Drawing.Point(5, 0)
        Me.tbShipper.Name = "tbShipper"
        Me.tbShipper.RowCount = 17
        Me.tbShipper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tbShipper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbShipper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbShipper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbShipper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbShipper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbShipper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbShipper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbShipper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbShipper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbShipper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbShipper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbShipper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbShipper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbShipper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbShipper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tbShipper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbShipper.Size = New System.Drawing.Size(721, 589)
        Me.tbShipper.TabIndex = 0
        '
        'Sender_IOSSTax
        '
        Me.Sender_IOSSTax.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Sender_IOSSTax.Dock = System.Windows.Forms.DockStyle.Top
        Me.Sender_IOSSTax.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Sender_IOSSTax.Location = New System.Drawing.Point(185, 546)
        Me.Sender_IOSSTax.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.Sender_IOSSTax.Name = "Sender_IOSSTax"
        Me.Sender_IOSSTax.Size = New System.Drawing.Size(171, 18)
        Me.Sender_IOSSTax.TabIndex = 182
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label74.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label74.Location = New System.Drawing.Point(3, 541)
        Me.Label74.Margin = New System.Windows.Forms.Padding(3)
        Me.Label74.Name = "Label74"
        Me.Label74.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label74.Size = New System.Drawing.Size(174, 25)
        Me.Label74.TabIndex = 181
        Me.Label74.Text = "Customs duty cost"
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label74.UseMnemonic = False
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.BackColor = System.Drawing.Color.Transparent
        Me.tbShipper.SetColumnSpan(Me.Label125, 4)
        Me.Label125.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label125.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label125.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label125.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label125.Location = New System.Drawing.Point(3, 254)
        Me.Label125.Margin = New System.Windows.Forms.Padding(3)
        Me.Label125.Name = "Label125"
        Me.Label125.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label125.Size = New System.Drawing.Size(715, 29)
        Me.Label125.TabIndex = 146
        Me.Label125.Text = "Customs details "
        Me.Label125.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label125.UseMnemonic = False
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.BackColor = System.Drawing.Color.Transparent
        Me.tbShipper.SetColumnSpan(Me.Label121, 4)
        Me.Label121.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label121.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label121.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label121.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label121.Location = New System.Drawing.Point(3, 3)
        Me.Label121.Margin = New System.Windows.Forms.Padding(3)
        Me.Label121.Name = "Label121"
        Me.Label121.Padding = New System.Windows.Forms.Padding(0, 2, 8, 4)
        Me.Label121.Size = New System.Drawing.Size(715, 23)
        Me.Label121.TabIndex = 52
        Me.Label121.Text = "Shipper details "
        Me.Label121.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label121.UseMnemonic = False
        '
        'tpInvoice
        '
        Me.tpInvoice.AutoScroll = True
        Me.tpInvoice.BackColor = System.Drawing.Color.White
        Me.tpInvoice.Controls.Add(Me.tbInvoice)
        Me.tpInvoice.Location = New System.Drawing.Point(4, 4)
        Me.tpInvoice.Margin = New System.Windows.Forms.Padding(0)
        Me.tpInvoice.Name = "tpInvoice"
        Me.tpInvoice.Padding = New System.Windows.Forms.Padding(5, 0, 20, 0)
        Me.tpInvoice.Size = New System.Drawing.Size(746, 621)
        Me.tpInvoice.TabIndex = 8
        Me.tpInvoice.Text = "Invoice"
        '
        'tbInvoice
        '
        Me.tbInvoice.AutoMargins = True
        Me.tbInvoice.AutoSize = True
        Me.tbInvoice.ColumnCount = 4
        Me.tbInvoice.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbInvoice.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbInvoice.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbInvoice.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbInvoice.Controls.Add(Me.Invoice_Info, 0, 5)
        Me.tbInvoice.Controls.Add(Me.Label147, 0, 4)
        Me.tbInvoice.Controls.Add(Me.btPreview, 2, 14)
        Me.tbInvoice.Controls.Add(Me.btOpenPDF, 3, 14)
        Me.tbInvoice.Controls.Add(Me.Label146, 2, 4)
        Me.tbInvoice.Controls.Add(Me.pbPreview, 2, 5)
        Me.tbInvoice.Controls.Add(Me.Invoice_VATNo, 0, 12)
        Me.tbInvoice.Controls.Add(Me.Label141, 0, 11)
        Me.tbInvoice.Controls.Add(Me.Invoice_Footer, 0, 10)
        Me.tbInvoice.Controls.Add(Me.Label142, 0, 9)
        Me.tbInvoice.Controls.Add(Me.Invoice_Title, 0, 8)
        Me.tbInvoice.Controls.Add(Me.Label145, 0, 7)
        Me.tbInvoice.Controls.Add(Me.btLogo, 2, 2)
        Me.tbInvoice.Controls.Add(Me.pbLogo, 0, 2)
        Me.tbInvoice.Controls.Add(Me.Label143, 0, 1)
        Me.tbInvoice.Controls.Add(Me.Label144, 0, 0)
        Me.tbInvoice.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbInvoice.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tbInvoice.Location = New System.Drawing.Point(5, 0)
        Me.tbInvoice.Name = "tbInvoice"
        Me.tbInvoice.RowCount = 16
        Me.tbInvoice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tbInvoice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbInvoice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbInvoice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbInvoice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbInvoice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbInvoice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbInvoice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbInvoice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbInvoice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbInvoice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbInvoice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbInvoice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbInvoice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbInvoice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbInvoice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbInvoice.Size = New System.Drawing.Size(721, 554)
        Me.tbInvoice.TabIndex = 1
        '
        'Label146
        '
        Me.Label146.AutoSize = True
        Me.Label146.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label146.Location = New System.Drawing.Point(363, 141)
        Me.Label146.Margin = New System.Windows.Forms.Padding(3)
        Me.Label146.Name = "Label146"
        Me.Label146.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label146.Size = New System.Drawing.Size(62, 30)
        Me.Label146.TabIndex = 188
        Me.Label146.Text = "Preview"
        Me.Label146.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbPreview
        '
        Me.pbPreview.BackColor = System.Drawing.Color.White
        Me.pbPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tbInvoice.SetColumnSpan(Me.pbPreview, 2)
        Me.pbPreview.Dock = System.Windows.Forms.DockStyle.Top
        Me.pbPreview.Location = New System.Drawing.Point(363, 177)
        Me.pbPreview.Name = "pbPreview"
        Me.tbInvoice.SetRowSpan(Me.pbPreview, 9)
        Me.pbPreview.Size = New System.Drawing.Size(355, 318)
        Me.pbPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbPreview.TabIndex = 187
        Me.pbPreview.TabStop = False
        '
        'Label141
        '
        Me.Label141.AutoSize = True
        Me.Label141.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label141.Location = New System.Drawing.Point(3, 393)
        Me.Label141.Margin = New System.Windows.Forms.Padding(3)
        Me.Label141.Name = "Label141"
        Me.Label141.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label141.Size = New System.Drawing.Size(88, 30)
        Me.Label141.TabIndex = 186
        Me.Label141.Text = "VAT number"
        Me.Label141.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label142.Location = New System.Drawing.Point(3, 321)
        Me.Label142.Margin = New System.Windows.Forms.Padding(3)
        Me.Label142.Name = "Label142"
        Me.Label142.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label142.Size = New System.Drawing.Size(81, 30)
        Me.Label142.TabIndex = 184
        Me.Label142.Text = "Footer text"
        Me.Label142.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label145.Location = New System.Drawing.Point(3, 249)
        Me.Label145.Margin = New System.Windows.Forms.Padding(3)
        Me.Label145.Name = "Label145"
        Me.Label145.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label145.Size = New System.Drawing.Size(83, 30)
        Me.Label145.TabIndex = 182
        Me.Label145.Text = "Invoice title"
        Me.Label145.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.BackColor = System.Drawing.Color.Transparent
        Me.tbInvoice.SetColumnSpan(Me.Label144, 4)
        Me.Label144.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label144.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label144.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label144.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label144.Location = New System.Drawing.Point(3, 3)
        Me.Label144.Margin = New System.Windows.Forms.Padding(3)
        Me.Label144.Name = "Label144"
        Me.Label144.Padding = New System.Windows.Forms.Padding(0, 2, 8, 4)
        Me.Label144.Size = New System.Drawing.Size(715, 23)
        Me.Label144.TabIndex = 52
        Me.Label144.Text = "PDF invoice settings "
        Me.Label144.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label144.UseMnemonic = False
        '
        'tpFeatures
        '
        Me.tpFeatures.BackColor = System.Drawing.Color.White
        Me.tpFeatures.Controls.Add(Me.Setts)
        Me.tpFeatures.Controls.Add(Me.tbFeatures)
        Me.tpFeatures.Location = New System.Drawing.Point(4, 4)
        Me.tpFeatures.Name = "tpFeatures"
        Me.tpFeatures.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.tpFeatures.Size = New System.Drawing.Size(746, 621)
        Me.tpFeatures.TabIndex = 9
        Me.tpFeatures.Text = "Features"
        '
        'Setts
        '
        Me.Setts.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Setts.Border = False
        Me.Setts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Setts.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Setts.Location = New System.Drawing.Point(5, 30)
        Me.Setts.Name = "Setts"
        Me.Setts.Size = New System.Drawing.Size(741, 591)
        Me.Setts.TabIndex = 123
        '
        'tbFeatures
        '
        Me.tbFeatures.AutoMargins = False
        Me.tbFeatures.AutoSize = True
        Me.tbFeatures.ColumnCount = 4
        Me.tbFeatures.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbFeatures.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbFeatures.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbFeatures.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbFeatures.Controls.Add(Me.Label151, 0, 0)
        Me.tbFeatures.Controls.Add(Me.txFilter, 3, 0)
        Me.tbFeatures.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbFeatures.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tbFeatures.Location = New System.Drawing.Point(5, 0)
        Me.tbFeatures.Name = "tbFeatures"
        Me.tbFeatures.RowCount = 1
        Me.tbFeatures.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tbFeatures.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbFeatures.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbFeatures.Size = New System.Drawing.Size(741, 30)
        Me.tbFeatures.TabIndex = 1
        '
        'Label151
        '
        Me.Label151.AutoSize = True
        Me.Label151.BackColor = System.Drawing.Color.Transparent
        Me.tbFeatures.SetColumnSpan(Me.Label151, 3)
        Me.Label151.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label151.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label151.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label151.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label151.Location = New System.Drawing.Point(3, 3)
        Me.Label151.Margin = New System.Windows.Forms.Padding(3)
        Me.Label151.Name = "Label151"
        Me.Label151.Padding = New System.Windows.Forms.Padding(0, 2, 8, 4)
        Me.Label151.Size = New System.Drawing.Size(549, 23)
        Me.Label151.TabIndex = 52
        Me.Label151.Text = "Feature Settings "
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
        Me.txFilter.Location = New System.Drawing.Point(557, 6)
        Me.txFilter.Margin = New System.Windows.Forms.Padding(2, 6, 16, 2)
        Me.txFilter.Name = "txFilter"
        Me.txFilter.Prompt = Nothing
        Me.txFilter.Size = New System.Drawing.Size(168, 18)
        Me.txFilter.TabIndex = 121
        Me.txFilter.Text = "Filter features"
        Me.txFilter.WordWrap = False
        '
        'tpSystem
        '
        Me.tpSystem.BackColor = System.Drawing.Color.White
        Me.tpSystem.Controls.Add(Me.tbSysOptions)
        Me.tpSystem.Controls.Add(Me.tbSystem)
        Me.tpSystem.Location = New System.Drawing.Point(4, 4)
        Me.tpSystem.Name = "tpSystem"
        Me.tpSystem.Padding = New System.Windows.Forms.Padding(5, 0, 20, 0)
        Me.tpSystem.Size = New System.Drawing.Size(746, 621)
        Me.tpSystem.TabIndex = 10
        Me.tpSystem.Text = "System"
        '
        'tbSysOptions
        '
        Me.tbSysOptions.AutoMargins = True
        Me.tbSysOptions.AutoSize = True
        Me.tbSysOptions.ColumnCount = 4
        Me.tbSysOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbSysOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbSysOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbSysOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbSysOptions.Controls.Add(Me.BtnRepair, 3, 1)
        Me.tbSysOptions.Controls.Add(Me.cbRepair, 1, 1)
        Me.tbSysOptions.Controls.Add(Me.Label154, 0, 0)
        Me.tbSysOptions.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbSysOptions.Location = New System.Drawing.Point(5, 458)
        Me.tbSysOptions.Name = "tbSysOptions"
        Me.tbSysOptions.RowCount = 3
        Me.tbSysOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbSysOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbSysOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbSysOptions.Size = New System.Drawing.Size(721, 96)
        Me.tbSysOptions.TabIndex = 2
        Me.tbSysOptions.Visible = False
        '
        'cbRepair
        '
        Me.tbSysOptions.SetColumnSpan(Me.cbRepair, 2)
        Me.cbRepair.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbRepair.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRepair.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbRepair.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbRepair.FormattingEnabled = True
        Me.cbRepair.Items.AddRange(New Object() {"Attach orphan labels to selected", "Create channel update", "Create Express despatch", "Edit settings.ini", "Recover archive records", "Recover current records", "Recover express records", "Recover previous records", "Remove corrupt in records", "Remove duplicates in archive", "Set Next Packing Status Time", "Stock queue from records"})
        Me.cbRepair.Location = New System.Drawing.Point(184, 44)
        Me.cbRepair.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.cbRepair.Name = "cbRepair"
        Me.cbRepair.Size = New System.Drawing.Size(353, 25)
        Me.cbRepair.Sorted = True
        Me.cbRepair.TabIndex = 53
        '
        'Label154
        '
        Me.Label154.AutoSize = True
        Me.Label154.BackColor = System.Drawing.Color.Transparent
        Me.tbSysOptions.SetColumnSpan(Me.Label154, 4)
        Me.Label154.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label154.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label154.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label154.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label154.Location = New System.Drawing.Point(3, 8)
        Me.Label154.Margin = New System.Windows.Forms.Padding(3)
        Me.Label154.Name = "Label154"
        Me.Label154.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label154.Size = New System.Drawing.Size(715, 29)
        Me.Label154.TabIndex = 52
        Me.Label154.Text = "System Options "
        Me.Label154.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label154.UseMnemonic = False
        '
        'tbSystem
        '
        Me.tbSystem.AutoMargins = False
        Me.tbSystem.AutoSize = True
        Me.tbSystem.ColumnCount = 4
        Me.tbSystem.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbSystem.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbSystem.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbSystem.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbSystem.Controls.Add(Me.Label176, 0, 4)
        Me.tbSystem.Controls.Add(Me.System_TabsAtTop, 1, 4)
        Me.tbSystem.Controls.Add(Me.btPlay, 3, 3)
        Me.tbSystem.Controls.Add(Me.System_NotifySound, 3, 2)
        Me.tbSystem.Controls.Add(Me.Label167, 2, 2)
        Me.tbSystem.Controls.Add(Me.Label162, 0, 2)
        Me.tbSystem.Controls.Add(Me.System_ButtonSize, 1, 2)
        Me.tbSystem.Controls.Add(Me.Label160, 0, 1)
        Me.tbSystem.Controls.Add(Me.System_FontSize, 1, 1)
        Me.tbSystem.Controls.Add(Me.Label159, 0, 3)
        Me.tbSystem.Controls.Add(Me.System_ButtonLabel, 1, 3)
        Me.tbSystem.Controls.Add(Me.Label9, 0, 0)
        Me.tbSystem.Controls.Add(Me.btViewTraffic, 1, 6)
    End Sub

End Class
