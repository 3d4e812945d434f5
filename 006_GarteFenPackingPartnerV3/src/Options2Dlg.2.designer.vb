Partial Class Options2Dlg
    Inherits HForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Options2Dlg))
        Me.tTip.SetToolTip(Me.Label87, "Show product images on picking list")
        Me.Label87.UseMnemonic = False
        '
        'PickingList_CodeOrder
        '
        Me.PickingList_CodeOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PickingList_CodeOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PickingList_CodeOrder.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PickingList_CodeOrder.FormattingEnabled = True
        Me.PickingList_CodeOrder.Items.AddRange(New Object() {"Loc SKU Code", "SKU Code Loc", "Code Loc SKU"})
        Me.PickingList_CodeOrder.Location = New System.Drawing.Point(174, 466)
        Me.PickingList_CodeOrder.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.PickingList_CodeOrder.Name = "PickingList_CodeOrder"
        Me.PickingList_CodeOrder.Size = New System.Drawing.Size(99, 24)
        Me.PickingList_CodeOrder.TabIndex = 169
        Me.PickingList_CodeOrder.Tag = "Loc SKU Code"
        Me.tTip.SetToolTip(Me.PickingList_CodeOrder, "Order of code fields on picking list")
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label88.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label88.Location = New System.Drawing.Point(3, 465)
        Me.Label88.Margin = New System.Windows.Forms.Padding(3)
        Me.Label88.Name = "Label88"
        Me.Label88.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label88.Size = New System.Drawing.Size(165, 26)
        Me.Label88.TabIndex = 170
        Me.Label88.Text = "Item code order"
        Me.Label88.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label88, "Order of code fields on picking list")
        Me.Label88.UseMnemonic = False
        '
        'PickingList_Group
        '
        Me.PickingList_Group.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PickingList_Group.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PickingList_Group.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PickingList_Group.FormattingEnabled = True
        Me.PickingList_Group.Items.AddRange(New Object() {"Code", "Location", "Script", "SKU", "Title"})
        Me.PickingList_Group.Location = New System.Drawing.Point(516, 370)
        Me.PickingList_Group.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.PickingList_Group.Name = "PickingList_Group"
        Me.PickingList_Group.Size = New System.Drawing.Size(99, 24)
        Me.PickingList_Group.TabIndex = 171
        Me.tTip.SetToolTip(Me.PickingList_Group, "Field to group products by on picking list")
        '
        'PickingList_Sort
        '
        Me.PickingList_Sort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PickingList_Sort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PickingList_Sort.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PickingList_Sort.FormattingEnabled = True
        Me.PickingList_Sort.Items.AddRange(New Object() {"Title", "SKU", "Code", "Location", "Quantity", "Value", "Script"})
        Me.PickingList_Sort.Location = New System.Drawing.Point(174, 402)
        Me.PickingList_Sort.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.PickingList_Sort.Name = "PickingList_Sort"
        Me.PickingList_Sort.Size = New System.Drawing.Size(99, 24)
        Me.PickingList_Sort.TabIndex = 172
        Me.tTip.SetToolTip(Me.PickingList_Sort, "Field order to sort by")
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label89.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label89.Location = New System.Drawing.Point(345, 369)
        Me.Label89.Margin = New System.Windows.Forms.Padding(3)
        Me.Label89.Name = "Label89"
        Me.Label89.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label89.Size = New System.Drawing.Size(165, 26)
        Me.Label89.TabIndex = 173
        Me.Label89.Text = "Group products by"
        Me.Label89.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label89, "Field to group products by on picking list")
        Me.Label89.UseMnemonic = False
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label90.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label90.Location = New System.Drawing.Point(3, 401)
        Me.Label90.Margin = New System.Windows.Forms.Padding(3)
        Me.Label90.Name = "Label90"
        Me.Label90.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label90.Size = New System.Drawing.Size(165, 26)
        Me.Label90.TabIndex = 174
        Me.Label90.Text = "Sort products by"
        Me.Label90.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label90, "Field to sort products by on picking list")
        Me.Label90.UseMnemonic = False
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label91.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label91.Location = New System.Drawing.Point(3, 497)
        Me.Label91.Margin = New System.Windows.Forms.Padding(3)
        Me.Label91.Name = "Label91"
        Me.Label91.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label91.Size = New System.Drawing.Size(165, 26)
        Me.Label91.TabIndex = 176
        Me.Label91.Text = "Show item counts"
        Me.Label91.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label91, "Show item counts on printed picking list")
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
        Me.PickingList_ItemCount.Location = New System.Drawing.Point(174, 497)
        Me.PickingList_ItemCount.Name = "PickingList_ItemCount"
        Me.PickingList_ItemCount.Size = New System.Drawing.Size(100, 26)
        Me.PickingList_ItemCount.TabIndex = 175
        Me.PickingList_ItemCount.Text = "No"
        Me.PickingList_ItemCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tTip.SetToolTip(Me.PickingList_ItemCount, "Show item counts on printed picking list")
        Me.PickingList_ItemCount.UseVisualStyleBackColor = False
        Me.PickingList_ItemCount.UseYesNo = True
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label92.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label92.Location = New System.Drawing.Point(345, 401)
        Me.Label92.Margin = New System.Windows.Forms.Padding(3)
        Me.Label92.Name = "Label92"
        Me.Label92.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label92.Size = New System.Drawing.Size(165, 26)
        Me.Label92.TabIndex = 178
        Me.Label92.Text = "Invert sort order"
        Me.Label92.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label92, "Sort items from Z-A on the printed picking list")
        Me.Label92.UseMnemonic = False
        '
        'PickingList_Invert
        '
        Me.PickingList_Invert.Appearance = System.Windows.Forms.Appearance.Button
        Me.PickingList_Invert.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_Invert.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PickingList_Invert.Dock = System.Windows.Forms.DockStyle.Left
        Me.PickingList_Invert.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.PickingList_Invert.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_Invert.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_Invert.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.PickingList_Invert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PickingList_Invert.Image = CType(resources.GetObject("PickingList_Invert.Image"), System.Drawing.Image)
        Me.PickingList_Invert.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.PickingList_Invert.Location = New System.Drawing.Point(516, 401)
        Me.PickingList_Invert.Name = "PickingList_Invert"
        Me.PickingList_Invert.Size = New System.Drawing.Size(100, 26)
        Me.PickingList_Invert.TabIndex = 177
        Me.PickingList_Invert.Text = "No"
        Me.PickingList_Invert.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tTip.SetToolTip(Me.PickingList_Invert, "Show invoice totals on printed packing list")
        Me.PickingList_Invert.UseVisualStyleBackColor = False
        Me.PickingList_Invert.UseYesNo = True
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label93.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label93.Location = New System.Drawing.Point(345, 465)
        Me.Label93.Margin = New System.Windows.Forms.Padding(3)
        Me.Label93.Name = "Label93"
        Me.Label93.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label93.Size = New System.Drawing.Size(165, 26)
        Me.Label93.TabIndex = 180
        Me.Label93.Text = "Show codes in table"
        Me.Label93.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label93, "Show product codes in table on printed picking list")
        Me.Label93.UseMnemonic = False
        '
        'PickingList_CodeTable
        '
        Me.PickingList_CodeTable.Appearance = System.Windows.Forms.Appearance.Button
        Me.PickingList_CodeTable.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_CodeTable.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PickingList_CodeTable.Dock = System.Windows.Forms.DockStyle.Left
        Me.PickingList_CodeTable.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.PickingList_CodeTable.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_CodeTable.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_CodeTable.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.PickingList_CodeTable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PickingList_CodeTable.Image = CType(resources.GetObject("PickingList_CodeTable.Image"), System.Drawing.Image)
        Me.PickingList_CodeTable.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.PickingList_CodeTable.Location = New System.Drawing.Point(516, 465)
        Me.PickingList_CodeTable.Name = "PickingList_CodeTable"
        Me.PickingList_CodeTable.Size = New System.Drawing.Size(100, 26)
        Me.PickingList_CodeTable.TabIndex = 179
        Me.PickingList_CodeTable.Text = "No"
        Me.PickingList_CodeTable.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tTip.SetToolTip(Me.PickingList_CodeTable, "Show product codes in cells on printed picking list")
        Me.PickingList_CodeTable.UseVisualStyleBackColor = False
        Me.PickingList_CodeTable.UseYesNo = True
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label94.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label94.Location = New System.Drawing.Point(3, 433)
        Me.Label94.Margin = New System.Windows.Forms.Padding(3)
        Me.Label94.Name = "Label94"
        Me.Label94.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label94.Size = New System.Drawing.Size(165, 26)
        Me.Label94.TabIndex = 182
        Me.Label94.Text = "Show item codes"
        Me.Label94.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label94, "Show item codes on printed picking list")
        Me.Label94.UseMnemonic = False
        '
        'PickingList_ItemCodes
        '
        Me.PickingList_ItemCodes.Appearance = System.Windows.Forms.Appearance.Button
        Me.PickingList_ItemCodes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_ItemCodes.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PickingList_ItemCodes.Dock = System.Windows.Forms.DockStyle.Left
        Me.PickingList_ItemCodes.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.PickingList_ItemCodes.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_ItemCodes.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_ItemCodes.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.PickingList_ItemCodes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PickingList_ItemCodes.Image = CType(resources.GetObject("PickingList_ItemCodes.Image"), System.Drawing.Image)
        Me.PickingList_ItemCodes.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.PickingList_ItemCodes.Location = New System.Drawing.Point(174, 433)
        Me.PickingList_ItemCodes.Name = "PickingList_ItemCodes"
        Me.PickingList_ItemCodes.Size = New System.Drawing.Size(100, 26)
        Me.PickingList_ItemCodes.TabIndex = 181
        Me.PickingList_ItemCodes.Text = "No"
        Me.PickingList_ItemCodes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tTip.SetToolTip(Me.PickingList_ItemCodes, "Show item codes on printed picking list")
        Me.PickingList_ItemCodes.UseVisualStyleBackColor = False
        Me.PickingList_ItemCodes.UseYesNo = True
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label95.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label95.Location = New System.Drawing.Point(345, 497)
        Me.Label95.Margin = New System.Windows.Forms.Padding(3)
        Me.Label95.Name = "Label95"
        Me.Label95.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label95.Size = New System.Drawing.Size(165, 26)
        Me.Label95.TabIndex = 184
        Me.Label95.Text = "Show item measurements"
        Me.Label95.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label95, "Show indivudual item measurements on printed picking list")
        Me.Label95.UseMnemonic = False
        '
        'PickingList_Measures
        '
        Me.PickingList_Measures.Appearance = System.Windows.Forms.Appearance.Button
        Me.PickingList_Measures.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_Measures.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PickingList_Measures.Dock = System.Windows.Forms.DockStyle.Left
        Me.PickingList_Measures.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.PickingList_Measures.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_Measures.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.PickingList_Measures.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.PickingList_Measures.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PickingList_Measures.Image = CType(resources.GetObject("PickingList_Measures.Image"), System.Drawing.Image)
        Me.PickingList_Measures.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.PickingList_Measures.Location = New System.Drawing.Point(516, 497)
        Me.PickingList_Measures.Name = "PickingList_Measures"
        Me.PickingList_Measures.Size = New System.Drawing.Size(100, 26)
        Me.PickingList_Measures.TabIndex = 183
        Me.PickingList_Measures.Text = "No"
        Me.PickingList_Measures.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tTip.SetToolTip(Me.PickingList_Measures, "Show indivudual item measurements on printed picking list")
        Me.PickingList_Measures.UseVisualStyleBackColor = False
        Me.PickingList_Measures.UseYesNo = True
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label97.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label97.Location = New System.Drawing.Point(3, 601)
        Me.Label97.Margin = New System.Windows.Forms.Padding(3)
        Me.Label97.Name = "Label97"
        Me.Label97.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label97.Size = New System.Drawing.Size(165, 26)
        Me.Label97.TabIndex = 187
        Me.Label97.Text = "Space for barcodes"
        Me.Label97.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label97, "Leave space on print for adding tracking barcode")
        Me.Label97.UseMnemonic = False
        '
        'PostRecord_Barcodes
        '
        Me.PostRecord_Barcodes.Appearance = System.Windows.Forms.Appearance.Button
        Me.PostRecord_Barcodes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PostRecord_Barcodes.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PostRecord_Barcodes.Dock = System.Windows.Forms.DockStyle.Left
        Me.PostRecord_Barcodes.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.PostRecord_Barcodes.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.PostRecord_Barcodes.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.PostRecord_Barcodes.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.PostRecord_Barcodes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PostRecord_Barcodes.Image = CType(resources.GetObject("PostRecord_Barcodes.Image"), System.Drawing.Image)
        Me.PostRecord_Barcodes.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.PostRecord_Barcodes.Location = New System.Drawing.Point(174, 601)
        Me.PostRecord_Barcodes.Name = "PostRecord_Barcodes"
        Me.PostRecord_Barcodes.Size = New System.Drawing.Size(100, 26)
        Me.PostRecord_Barcodes.TabIndex = 186
        Me.PostRecord_Barcodes.Text = "No"
        Me.PostRecord_Barcodes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tTip.SetToolTip(Me.PostRecord_Barcodes, "Leave space on print for adding tracking barcode")
        Me.PostRecord_Barcodes.UseVisualStyleBackColor = False
        Me.PostRecord_Barcodes.UseYesNo = True
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label98.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label98.Location = New System.Drawing.Point(3, 633)
        Me.Label98.Margin = New System.Windows.Forms.Padding(3)
        Me.Label98.Name = "Label98"
        Me.Label98.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label98.Size = New System.Drawing.Size(165, 26)
        Me.Label98.TabIndex = 189
        Me.Label98.Text = "Print tracking numbers"
        Me.Label98.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label98, "Print imported tracking numbers")
        Me.Label98.UseMnemonic = False
        '
        'PostRecord_TrackNo
        '
        Me.PostRecord_TrackNo.Appearance = System.Windows.Forms.Appearance.Button
        Me.PostRecord_TrackNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PostRecord_TrackNo.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PostRecord_TrackNo.Dock = System.Windows.Forms.DockStyle.Left
        Me.PostRecord_TrackNo.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.PostRecord_TrackNo.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.PostRecord_TrackNo.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.PostRecord_TrackNo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.PostRecord_TrackNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PostRecord_TrackNo.Image = CType(resources.GetObject("PostRecord_TrackNo.Image"), System.Drawing.Image)
        Me.PostRecord_TrackNo.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.PostRecord_TrackNo.Location = New System.Drawing.Point(174, 633)
        Me.PostRecord_TrackNo.Name = "PostRecord_TrackNo"
        Me.PostRecord_TrackNo.Size = New System.Drawing.Size(100, 26)
        Me.PostRecord_TrackNo.TabIndex = 188
        Me.PostRecord_TrackNo.Text = "No"
        Me.PostRecord_TrackNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tTip.SetToolTip(Me.PostRecord_TrackNo, "Print imported tracking numbers")
        Me.PostRecord_TrackNo.UseVisualStyleBackColor = False
        Me.PostRecord_TrackNo.UseYesNo = True
        '
        'PostRecord_Title
        '
        Me.PostRecord_Title.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PostRecord_Title.Dock = System.Windows.Forms.DockStyle.Top
        Me.PostRecord_Title.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PostRecord_Title.Location = New System.Drawing.Point(175, 574)
        Me.PostRecord_Title.Margin = New System.Windows.Forms.Padding(4, 8, 4, 5)
        Me.PostRecord_Title.Name = "PostRecord_Title"
        Me.PostRecord_Title.Size = New System.Drawing.Size(163, 16)
        Me.PostRecord_Title.TabIndex = 190
        Me.PostRecord_Title.Text = "POSTAL RECORD"
        Me.tTip.SetToolTip(Me.PostRecord_Title, "Title to show at the top of the print")
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label99.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label99.Location = New System.Drawing.Point(3, 569)
        Me.Label99.Margin = New System.Windows.Forms.Padding(3)
        Me.Label99.Name = "Label99"
        Me.Label99.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label99.Size = New System.Drawing.Size(165, 26)
        Me.Label99.TabIndex = 191
        Me.Label99.Text = "Title on top of page"
        Me.Label99.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label99, "Title to show at the top of the print")
        Me.Label99.UseMnemonic = False
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label100.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label100.Location = New System.Drawing.Point(345, 569)
        Me.Label100.Margin = New System.Windows.Forms.Padding(3)
        Me.Label100.Name = "Label100"
        Me.Label100.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label100.Size = New System.Drawing.Size(165, 26)
        Me.Label100.TabIndex = 192
        Me.Label100.Text = "Image on top of page"
        Me.Label100.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label100, "Image to show at the top of the print")
        Me.Label100.UseMnemonic = False
        '
        'pbPostal
        '
        Me.pbPostal.Dock = System.Windows.Forms.DockStyle.Left
        Me.pbPostal.Location = New System.Drawing.Point(517, 566)
        Me.pbPostal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.pbPostal.Name = "pbPostal"
        Me.OptPrint.SetRowSpan(Me.pbPostal, 3)
        Me.pbPostal.Size = New System.Drawing.Size(98, 96)
        Me.pbPostal.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbPostal.TabIndex = 193
        Me.pbPostal.TabStop = False
        Me.tTip.SetToolTip(Me.pbPostal, "Image to show at top of page")
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label101.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label101.Location = New System.Drawing.Point(3, 65)
        Me.Label101.Margin = New System.Windows.Forms.Padding(3)
        Me.Label101.Name = "Label101"
        Me.Label101.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label101.Size = New System.Drawing.Size(165, 26)
        Me.Label101.TabIndex = 135
        Me.Label101.Text = "Username"
        Me.Label101.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label101, "Login username")
        Me.Label101.UseMnemonic = False
        '
        'Email_Host
        '
        Me.Email_Host.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Email_Host.Dock = System.Windows.Forms.DockStyle.Top
        Me.Email_Host.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_Host.Location = New System.Drawing.Point(175, 38)
        Me.Email_Host.Margin = New System.Windows.Forms.Padding(4, 8, 4, 5)
        Me.Email_Host.Name = "Email_Host"
        Me.Email_Host.Size = New System.Drawing.Size(163, 16)
        Me.Email_Host.TabIndex = 134
        Me.tTip.SetToolTip(Me.Email_Host, "Email host name")
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label103.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label103.Location = New System.Drawing.Point(3, 33)
        Me.Label103.Margin = New System.Windows.Forms.Padding(3)
        Me.Label103.Name = "Label103"
        Me.Label103.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label103.Size = New System.Drawing.Size(165, 26)
        Me.Label103.TabIndex = 118
        Me.Label103.Text = "Host"
        Me.Label103.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label103, "Email host name")
        '
        'Email_Protocol
        '
        Me.Email_Protocol.Dock = System.Windows.Forms.DockStyle.Left
        Me.Email_Protocol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Email_Protocol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Email_Protocol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_Protocol.FormattingEnabled = True
        Me.Email_Protocol.Items.AddRange(New Object() {"None", "Start TLS", "SSL/TLS"})
        Me.Email_Protocol.Location = New System.Drawing.Point(516, 34)
        Me.Email_Protocol.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.Email_Protocol.Name = "Email_Protocol"
        Me.Email_Protocol.Size = New System.Drawing.Size(100, 24)
        Me.Email_Protocol.TabIndex = 136
        Me.Email_Protocol.Tag = "2"
        Me.tTip.SetToolTip(Me.Email_Protocol, "Security protocol")
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label102.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label102.Location = New System.Drawing.Point(345, 33)
        Me.Label102.Margin = New System.Windows.Forms.Padding(3)
        Me.Label102.Name = "Label102"
        Me.Label102.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label102.Size = New System.Drawing.Size(165, 26)
        Me.Label102.TabIndex = 137
        Me.Label102.Text = "Security protocol"
        Me.Label102.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label102, "Security protocol")
        Me.Label102.UseMnemonic = False
        '
        'Email_Username
        '
        Me.Email_Username.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Email_Username.Dock = System.Windows.Forms.DockStyle.Top
        Me.Email_Username.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_Username.Location = New System.Drawing.Point(175, 70)
        Me.Email_Username.Margin = New System.Windows.Forms.Padding(4, 8, 4, 5)
        Me.Email_Username.Name = "Email_Username"
        Me.Email_Username.Size = New System.Drawing.Size(163, 16)
        Me.Email_Username.TabIndex = 138
        Me.tTip.SetToolTip(Me.Email_Username, "Login username")
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBox1.Location = New System.Drawing.Point(517, 70)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4, 8, 4, 5)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(164, 16)
        Me.TextBox1.TabIndex = 140
        Me.tTip.SetToolTip(Me.TextBox1, "Login password")
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label105.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label105.Location = New System.Drawing.Point(345, 65)
        Me.Label105.Margin = New System.Windows.Forms.Padding(3)
        Me.Label105.Name = "Label105"
        Me.Label105.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label105.Size = New System.Drawing.Size(165, 26)
        Me.Label105.TabIndex = 139
        Me.Label105.Text = "Password"
        Me.Label105.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label105, "Login password")
        Me.Label105.UseMnemonic = False
        '
        'OptEmails
        '
        Me.OptEmails.AutoSize = True
        Me.OptEmails.ColumnCount = 4
        Me.OptEmails.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptEmails.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptEmails.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptEmails.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptEmails.Controls.Add(Me.Label117, 2, 12)
        Me.OptEmails.Controls.Add(Me.Email_Test, 3, 12)
        Me.OptEmails.Controls.Add(Me.Label116, 0, 12)
        Me.OptEmails.Controls.Add(Me.Email_Exclude, 1, 12)
        Me.OptEmails.Controls.Add(Me.Label115, 0, 13)
        Me.OptEmails.Controls.Add(Me.Label114, 2, 11)
        Me.OptEmails.Controls.Add(Me.Label113, 0, 11)
        Me.OptEmails.Controls.Add(Me.Email_SendMax, 1, 11)
        Me.OptEmails.Controls.Add(Me.Email_Weeks, 3, 11)
        Me.OptEmails.Controls.Add(Me.BtnDeleteQueue, 3, 16)
        Me.OptEmails.Controls.Add(Me.BtnEditQueue, 3, 15)
        Me.OptEmails.Controls.Add(Me.BtnAddQueue, 3, 14)
        Me.OptEmails.Controls.Add(Me.Label112, 0, 14)
        Me.OptEmails.Controls.Add(Me.Email_Schedule, 1, 14)
        Me.OptEmails.Controls.Add(Me.BtnImport, 3, 10)
        Me.OptEmails.Controls.Add(Me.BtnDelete, 3, 9)
        Me.OptEmails.Controls.Add(Me.BtnOpen, 3, 8)
        Me.OptEmails.Controls.Add(Me.BtnNew, 3, 7)
        Me.OptEmails.Controls.Add(Me.Label111, 0, 7)
        Me.OptEmails.Controls.Add(Me.EmailList, 1, 7)
        Me.OptEmails.Controls.Add(Me.Label110, 0, 6)
        Me.OptEmails.Controls.Add(Me.btEmail, 3, 5)
        Me.OptEmails.Controls.Add(Me.TextBox2, 1, 5)
        Me.OptEmails.Controls.Add(Me.Label109, 0, 5)
        Me.OptEmails.Controls.Add(Me.Email_From, 3, 4)
        Me.OptEmails.Controls.Add(Me.Label108, 2, 4)
        Me.OptEmails.Controls.Add(Me.Email_Name, 1, 4)
        Me.OptEmails.Controls.Add(Me.Label107, 0, 4)
        Me.OptEmails.Controls.Add(Me.Label106, 0, 3)
        Me.OptEmails.Controls.Add(Me.TextBox1, 3, 2)
        Me.OptEmails.Controls.Add(Me.Label105, 2, 2)
        Me.OptEmails.Controls.Add(Me.Email_Username, 1, 2)
        Me.OptEmails.Controls.Add(Me.Label102, 2, 1)
        Me.OptEmails.Controls.Add(Me.Email_Protocol, 3, 1)
        Me.OptEmails.Controls.Add(Me.Label101, 0, 2)
        Me.OptEmails.Controls.Add(Me.Email_Host, 1, 1)
        Me.OptEmails.Controls.Add(Me.Label103, 0, 1)
        Me.OptEmails.Controls.Add(Me.Label104, 0, 0)
        Me.OptEmails.Dock = System.Windows.Forms.DockStyle.Top
        Me.OptEmails.Location = New System.Drawing.Point(5, 0)
        Me.OptEmails.Name = "OptEmails"
        Me.OptEmails.RowCount = 18
        Me.OptEmails.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.OptEmails.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptEmails.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptEmails.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.OptEmails.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptEmails.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptEmails.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.OptEmails.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptEmails.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptEmails.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptEmails.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptEmails.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptEmails.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptEmails.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.OptEmails.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptEmails.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptEmails.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptEmails.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptEmails.Size = New System.Drawing.Size(685, 598)
        Me.OptEmails.TabIndex = 1
        Me.tTip.SetToolTip(Me.OptEmails, "Sender name")
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label117.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label117.Location = New System.Drawing.Point(345, 401)
        Me.Label117.Margin = New System.Windows.Forms.Padding(3)
        Me.Label117.Name = "Label117"
        Me.Label117.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label117.Size = New System.Drawing.Size(165, 26)
        Me.Label117.TabIndex = 186
        Me.Label117.Text = "Send in test mode"
        Me.Label117.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label117, "All emails are sent to the ReplyTo email")
        Me.Label117.UseMnemonic = False
        '
        'Email_Test
        '
        Me.Email_Test.Appearance = System.Windows.Forms.Appearance.Button
        Me.Email_Test.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Email_Test.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Email_Test.Dock = System.Windows.Forms.DockStyle.Left
        Me.Email_Test.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Email_Test.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Email_Test.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Email_Test.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Email_Test.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Email_Test.Image = CType(resources.GetObject("Email_Test.Image"), System.Drawing.Image)
        Me.Email_Test.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Email_Test.Location = New System.Drawing.Point(516, 401)
        Me.Email_Test.Name = "Email_Test"
        Me.Email_Test.Size = New System.Drawing.Size(100, 26)
        Me.Email_Test.TabIndex = 185
        Me.Email_Test.Text = "No"
        Me.Email_Test.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tTip.SetToolTip(Me.Email_Test, "All emails are sent to the ReplyTo email")
        Me.Email_Test.UseVisualStyleBackColor = False
        Me.Email_Test.UseYesNo = True
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label116.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label116.Location = New System.Drawing.Point(3, 401)
        Me.Label116.Margin = New System.Windows.Forms.Padding(3)
        Me.Label116.Name = "Label116"
        Me.Label116.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label116.Size = New System.Drawing.Size(165, 26)
        Me.Label116.TabIndex = 184
        Me.Label116.Text = "Exclude Amazon emails"
        Me.Label116.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label116, "Don't send to amazon email addresses")
        Me.Label116.UseMnemonic = False
        '
        'Email_Exclude
        '
        Me.Email_Exclude.Appearance = System.Windows.Forms.Appearance.Button
        Me.Email_Exclude.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Email_Exclude.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Email_Exclude.Dock = System.Windows.Forms.DockStyle.Left
        Me.Email_Exclude.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Email_Exclude.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Email_Exclude.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Email_Exclude.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Email_Exclude.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Email_Exclude.Image = CType(resources.GetObject("Email_Exclude.Image"), System.Drawing.Image)
        Me.Email_Exclude.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Email_Exclude.Location = New System.Drawing.Point(174, 401)
        Me.Email_Exclude.Name = "Email_Exclude"
        Me.Email_Exclude.Size = New System.Drawing.Size(100, 26)
        Me.Email_Exclude.TabIndex = 183
        Me.Email_Exclude.Text = "No"
        Me.Email_Exclude.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tTip.SetToolTip(Me.Email_Exclude, "Don't send to amazon email addresses")
        Me.Email_Exclude.UseVisualStyleBackColor = False
        Me.Email_Exclude.UseYesNo = True
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.BackColor = System.Drawing.Color.Transparent
        Me.OptEmails.SetColumnSpan(Me.Label115, 4)
        Me.Label115.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label115.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label115.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label115.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label115.Location = New System.Drawing.Point(0, 441)
        Me.Label115.Margin = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.Label115.Name = "Label115"
        Me.Label115.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label115.Size = New System.Drawing.Size(685, 29)
        Me.Label115.TabIndex = 165
        Me.Label115.Text = "Scheduling"
        Me.Label115.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label115.UseMnemonic = False
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label114.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label114.Location = New System.Drawing.Point(345, 369)
        Me.Label114.Margin = New System.Windows.Forms.Padding(3)
        Me.Label114.Name = "Label114"
        Me.Label114.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label114.Size = New System.Drawing.Size(165, 26)
        Me.Label114.TabIndex = 164
        Me.Label114.Text = "Weeks to keep sent emails"
        Me.Label114.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label114, "Weeks to keep sent email before deleting")
        Me.Label114.UseMnemonic = False
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label113.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label113.Location = New System.Drawing.Point(3, 369)
        Me.Label113.Margin = New System.Windows.Forms.Padding(3)
        Me.Label113.Name = "Label113"
        Me.Label113.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label113.Size = New System.Drawing.Size(165, 26)
        Me.Label113.TabIndex = 163
        Me.Label113.Text = "Max to send per hour"
        Me.Label113.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label113, "Maximum emails to send per hour")
        Me.Label113.UseMnemonic = False
        '
        'Email_SendMax
        '
        Me.Email_SendMax.Dock = System.Windows.Forms.DockStyle.Left
        Me.Email_SendMax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Email_SendMax.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Email_SendMax.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_SendMax.FormattingEnabled = True
        Me.Email_SendMax.Items.AddRange(New Object() {"0", "10", "25", "50", "100", "150", "250", "500", "1000", "2000", "3000"})
        Me.Email_SendMax.Location = New System.Drawing.Point(174, 370)
        Me.Email_SendMax.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.Email_SendMax.Name = "Email_SendMax"
        Me.Email_SendMax.Size = New System.Drawing.Size(100, 24)
        Me.Email_SendMax.TabIndex = 162
        Me.Email_SendMax.Tag = "0"
        Me.tTip.SetToolTip(Me.Email_SendMax, "Maximum emails to send per hour")
        '
        'Email_Weeks
        '
        Me.Email_Weeks.Dock = System.Windows.Forms.DockStyle.Left
        Me.Email_Weeks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Email_Weeks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Email_Weeks.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_Weeks.FormattingEnabled = True
        Me.Email_Weeks.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6"})
        Me.Email_Weeks.Location = New System.Drawing.Point(516, 370)
        Me.Email_Weeks.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.Email_Weeks.Name = "Email_Weeks"
        Me.Email_Weeks.Size = New System.Drawing.Size(100, 24)
        Me.Email_Weeks.TabIndex = 161
        Me.Email_Weeks.Tag = "1"
        Me.tTip.SetToolTip(Me.Email_Weeks, "Weeks to keep sent email before deleting")
        '
        'BtnDeleteQueue
        '
        Me.BtnDeleteQueue.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnDeleteQueue.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnDeleteQueue.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnDeleteQueue.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnDeleteQueue.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnDeleteQueue.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnDeleteQueue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnDeleteQueue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnDeleteQueue.Location = New System.Drawing.Point(517, 537)
        Me.BtnDeleteQueue.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.BtnDeleteQueue.Name = "BtnDeleteQueue"
        Me.BtnDeleteQueue.Size = New System.Drawing.Size(98, 27)
        Me.BtnDeleteQueue.TabIndex = 160
        Me.BtnDeleteQueue.Text = "Delete"
        Me.tTip.SetToolTip(Me.BtnDeleteQueue, "Send test email to ReplyTo address")
        Me.BtnDeleteQueue.UseVisualStyleBackColor = False
        '
        'BtnEditQueue
        '
        Me.BtnEditQueue.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnEditQueue.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnEditQueue.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnEditQueue.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnEditQueue.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnEditQueue.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnEditQueue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnEditQueue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnEditQueue.Location = New System.Drawing.Point(517, 505)
        Me.BtnEditQueue.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.BtnEditQueue.Name = "BtnEditQueue"
        Me.BtnEditQueue.Size = New System.Drawing.Size(98, 27)
        Me.BtnEditQueue.TabIndex = 159
        Me.BtnEditQueue.Text = "Edit"
        Me.tTip.SetToolTip(Me.BtnEditQueue, "Edit email template")
        Me.BtnEditQueue.UseVisualStyleBackColor = False
        '
        'BtnAddQueue
        '
        Me.BtnAddQueue.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnAddQueue.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnAddQueue.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnAddQueue.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnAddQueue.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnAddQueue.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnAddQueue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnAddQueue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnAddQueue.Location = New System.Drawing.Point(517, 473)
        Me.BtnAddQueue.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.BtnAddQueue.Name = "BtnAddQueue"
        Me.BtnAddQueue.Size = New System.Drawing.Size(98, 27)
        Me.BtnAddQueue.TabIndex = 158
        Me.BtnAddQueue.Text = "Add"
        Me.tTip.SetToolTip(Me.BtnAddQueue, "Add email template")
        Me.BtnAddQueue.UseVisualStyleBackColor = False
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label112.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label112.Location = New System.Drawing.Point(3, 473)
        Me.Label112.Margin = New System.Windows.Forms.Padding(3)
        Me.Label112.Name = "Label112"
        Me.Label112.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label112.Size = New System.Drawing.Size(165, 26)
        Me.Label112.TabIndex = 157
        Me.Label112.Text = "Schedules"
        Me.Label112.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label112, "Schedule email sending")
        Me.Label112.UseMnemonic = False
        '
        'Email_Schedule
        '
        Me.Email_Schedule.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.OptEmails.SetColumnSpan(Me.Email_Schedule, 2)
        Me.Email_Schedule.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Email_Schedule.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_Schedule.FormattingEnabled = True
        Me.Email_Schedule.IntegralHeight = False
        Me.Email_Schedule.ItemHeight = 16
        Me.Email_Schedule.Location = New System.Drawing.Point(174, 473)
        Me.Email_Schedule.Name = "Email_Schedule"
        Me.OptEmails.SetRowSpan(Me.Email_Schedule, 3)
        Me.Email_Schedule.ScrollAlwaysVisible = True
        Me.Email_Schedule.Size = New System.Drawing.Size(336, 90)
        Me.Email_Schedule.Sorted = True
        Me.Email_Schedule.TabIndex = 156
        '
        'BtnImport
        '
        Me.BtnImport.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnImport.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnImport.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnImport.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnImport.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnImport.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnImport.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnImport.Location = New System.Drawing.Point(517, 337)
        Me.BtnImport.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.BtnImport.Name = "BtnImport"
        Me.BtnImport.Size = New System.Drawing.Size(98, 27)
        Me.BtnImport.TabIndex = 155
        Me.BtnImport.Text = "Import"
        Me.tTip.SetToolTip(Me.BtnImport, "Send test email to ReplyTo address")
        Me.BtnImport.UseVisualStyleBackColor = False
        '
        'BtnDelete
        '
        Me.BtnDelete.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnDelete.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnDelete.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnDelete.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnDelete.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnDelete.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnDelete.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnDelete.Location = New System.Drawing.Point(517, 305)
        Me.BtnDelete.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.BtnDelete.Name = "BtnDelete"
        Me.BtnDelete.Size = New System.Drawing.Size(98, 27)
        Me.BtnDelete.TabIndex = 154
        Me.BtnDelete.Text = "Delete"
        Me.tTip.SetToolTip(Me.BtnDelete, "Send test email to ReplyTo address")
        Me.BtnDelete.UseVisualStyleBackColor = False
        '
        'BtnOpen
        '
        Me.BtnOpen.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnOpen.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnOpen.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnOpen.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnOpen.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnOpen.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnOpen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnOpen.Location = New System.Drawing.Point(517, 273)
        Me.BtnOpen.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.BtnOpen.Name = "BtnOpen"
        Me.BtnOpen.Size = New System.Drawing.Size(98, 27)
        Me.BtnOpen.TabIndex = 153
        Me.BtnOpen.Text = "Edit"
        Me.tTip.SetToolTip(Me.BtnOpen, "Edit email template")
        Me.BtnOpen.UseVisualStyleBackColor = False
        '
        'BtnNew
        '
        Me.BtnNew.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnNew.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnNew.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnNew.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnNew.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnNew.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnNew.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnNew.Location = New System.Drawing.Point(517, 241)
        Me.BtnNew.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.BtnNew.Name = "BtnNew"
        Me.BtnNew.Size = New System.Drawing.Size(98, 27)
        Me.BtnNew.TabIndex = 152
        Me.BtnNew.Text = "New"
        Me.tTip.SetToolTip(Me.BtnNew, "Add email template")
        Me.BtnNew.UseVisualStyleBackColor = False
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label111.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label111.Location = New System.Drawing.Point(3, 241)
        Me.Label111.Margin = New System.Windows.Forms.Padding(3)
        Me.Label111.Name = "Label111"
        Me.Label111.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label111.Size = New System.Drawing.Size(165, 26)
        Me.Label111.TabIndex = 151
        Me.Label111.Text = "Templates"
        Me.Label111.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label111, "Email templates")
        Me.Label111.UseMnemonic = False
        '
        'EmailList
        '
        Me.EmailList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.OptEmails.SetColumnSpan(Me.EmailList, 2)
        Me.EmailList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EmailList.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.EmailList.FormattingEnabled = True
        Me.EmailList.IntegralHeight = False
        Me.EmailList.ItemHeight = 16
        Me.EmailList.Location = New System.Drawing.Point(174, 241)
        Me.EmailList.Name = "EmailList"
        Me.OptEmails.SetRowSpan(Me.EmailList, 3)
        Me.EmailList.ScrollAlwaysVisible = True
        Me.EmailList.Size = New System.Drawing.Size(336, 90)
        Me.EmailList.Sorted = True
        Me.EmailList.TabIndex = 150
        Me.tTip.SetToolTip(Me.EmailList, "Email templates")
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.BackColor = System.Drawing.Color.Transparent
        Me.OptEmails.SetColumnSpan(Me.Label110, 4)
        Me.Label110.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label110.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label110.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label110.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label110.Location = New System.Drawing.Point(0, 209)
        Me.Label110.Margin = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.Label110.Name = "Label110"
        Me.Label110.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label110.Size = New System.Drawing.Size(685, 29)
        Me.Label110.TabIndex = 149
        Me.Label110.Text = "Sending"
        Me.Label110.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label110.UseMnemonic = False
        '
        'btEmail
        '
        Me.btEmail.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btEmail.Dock = System.Windows.Forms.DockStyle.Left
        Me.btEmail.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btEmail.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btEmail.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btEmail.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btEmail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btEmail.Location = New System.Drawing.Point(517, 169)
        Me.btEmail.Margin = New System.Windows.Forms.Padding(4, 3, 5, 2)
        Me.btEmail.Name = "btEmail"
        Me.btEmail.Size = New System.Drawing.Size(98, 27)
        Me.btEmail.TabIndex = 148
        Me.btEmail.Text = "Send Test Email"
        Me.tTip.SetToolTip(Me.btEmail, "Send test email to ReplyTo address")
        Me.btEmail.UseVisualStyleBackColor = False
        '
        'TextBox2
        '
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBox2.Location = New System.Drawing.Point(175, 174)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(4, 8, 4, 5)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(163, 16)
        Me.TextBox2.TabIndex = 147
        Me.tTip.SetToolTip(Me.TextBox2, "ReplyTo email address")
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label109.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label109.Location = New System.Drawing.Point(3, 169)
        Me.Label109.Margin = New System.Windows.Forms.Padding(3)
        Me.Label109.Name = "Label109"
        Me.Label109.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label109.Size = New System.Drawing.Size(165, 26)
        Me.Label109.TabIndex = 146
        Me.Label109.Text = "Reply To"
        Me.Label109.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tTip.SetToolTip(Me.Label109, "ReplyTo email address")
        Me.Label109.UseMnemonic = False
        '
        'Email_From
        '
        Me.Email_From.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Email_From.Dock = System.Windows.Forms.DockStyle.Top
        Me.Email_From.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_From.Location = New System.Drawing.Point(517, 142)
        Me.Email_From.Margin = New System.Windows.Forms.Padding(4, 8, 4, 5)
        Me.Email_From.Name = "Email_From"
        Me.Email_From.Size = New System.Drawing.Size(164, 16)
        Me.Email_From.TabIndex = 145
        Me.tTip.SetToolTip(Me.Email_From, "From email")
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label108.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label108.Location = New System.Drawing.Point(345, 137)
        Me.Label108.Margin = New System.Windows.Forms.Padding(3)
        Me.Label108.Name = "Label108"
        Me.Label108.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
    End Sub

End Class
