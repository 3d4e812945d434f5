Imports MdiTabControl

Partial Class OptionsDlg
    Inherits GarteFen.HelpViewer.HForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        '
        'pnExAccounts
        '
        Me.pnExAccounts.Controls.Add(Me.Label56)
        Me.pnExAccounts.Controls.Add(Me.btExAddPC)
        Me.pnExAccounts.Controls.Add(Me.btExRemove)
        Me.pnExAccounts.Controls.Add(Me.Label57)
        Me.pnExAccounts.Controls.Add(Me.Label55)
        Me.pnExAccounts.Controls.Add(Me.btExAdd)
        Me.pnExAccounts.Controls.Add(Me.lbExpress)
        Me.pnExAccounts.Controls.Add(Me.Express_Collect)
        Me.pnExAccounts.Divider = True
        Me.pnExAccounts.Divider3D = True
        Me.pnExAccounts.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnExAccounts.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnExAccounts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.pnExAccounts.HelpText = "Help"
        Me.pnExAccounts.Image = Nothing
        Me.pnExAccounts.Location = New System.Drawing.Point(0, 60)
        Me.pnExAccounts.Margin = New System.Windows.Forms.Padding(4, 4, 4, 8)
        Me.pnExAccounts.Name = "pnExAccounts"
        Me.pnExAccounts.Padding = New System.Windows.Forms.Padding(4, 24, 4, 4)
        Me.pnExAccounts.ShowHelp = False
        Me.pnExAccounts.Size = New System.Drawing.Size(696, 235)
        Me.pnExAccounts.TabIndex = 2
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label56.Location = New System.Drawing.Point(7, 103)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(163, 15)
        Me.Label56.TabIndex = 70
        Me.Label56.Text = "Accounts downloaded to this PC"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label57.Location = New System.Drawing.Point(372, 26)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(226, 15)
        Me.Label57.TabIndex = 66
        Me.Label57.Text = "Accounts on server - click checkbox to enable"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label55.Location = New System.Drawing.Point(7, 25)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(155, 15)
        Me.Label55.TabIndex = 65
        Me.Label55.Text = "Account credentials on this PC"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnExSubs
        '
        Me.pnExSubs.AutoSize = True
        Me.pnExSubs.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnExSubs.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.pnExSubs.Caption = "Subscription"
        Me.pnExSubs.CaptionLeft = True
        Me.pnExSubs.CausesValidation = False
        Me.pnExSubs.Controls.Add(Me.btExSubscribe)
        Me.pnExSubs.Controls.Add(Me.Label47)
        Me.pnExSubs.Controls.Add(Me.Express_Key)
        Me.pnExSubs.Controls.Add(Me.Label54)
        Me.pnExSubs.Controls.Add(Me.Express_Serial)
        Me.pnExSubs.Divider = False
        Me.pnExSubs.Divider3D = False
        Me.pnExSubs.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnExSubs.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnExSubs.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnExSubs.HelpText = "Help"
        Me.pnExSubs.Image = Nothing
        Me.pnExSubs.Location = New System.Drawing.Point(0, 0)
        Me.pnExSubs.Margin = New System.Windows.Forms.Padding(4)
        Me.pnExSubs.Name = "pnExSubs"
        Me.pnExSubs.Padding = New System.Windows.Forms.Padding(4, 24, 4, 8)
        Me.pnExSubs.ShowHelp = False
        Me.pnExSubs.Size = New System.Drawing.Size(696, 60)
        Me.pnExSubs.TabIndex = 1
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label47.Location = New System.Drawing.Point(8, 29)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(52, 15)
        Me.Label47.TabIndex = 57
        Me.Label47.Text = "Serial No"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label54.Location = New System.Drawing.Point(338, 29)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(24, 15)
        Me.Label54.TabIndex = 56
        Me.Label54.Text = "Key"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tpSync
        '
        Me.tpSync.AutoScroll = True
        Me.tpSync.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tpSync.Controls.Add(Me.opSync)
        Me.tpSync.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tpSync.ImageKey = "Sync"
        Me.tpSync.Location = New System.Drawing.Point(4, 20)
        Me.tpSync.Name = "tpSync"
        Me.tpSync.Size = New System.Drawing.Size(696, 371)
        Me.tpSync.TabIndex = 4
        Me.tpSync.Text = "Sync"
        '
        'opSync
        '
        Me.opSync.AutoSize = True
        Me.opSync.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.opSync.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opSync.BackColor = System.Drawing.Color.Transparent
        Me.opSync.Caption = "Record Syncing"
        Me.opSync.CaptionLeft = True
        Me.opSync.CausesValidation = False
        Me.opSync.Controls.Add(Me.Sync_Enabled)
        Me.opSync.Controls.Add(Me.Sync_NetRoot)
        Me.opSync.Controls.Add(Me.Cloud_Enabled)
        Me.opSync.Controls.Add(Me.btBrowse)
        Me.opSync.Controls.Add(Me.Label1)
        Me.opSync.Controls.Add(Me.btEdit)
        Me.opSync.Controls.Add(Me.Label10)
        Me.opSync.Controls.Add(Me.Sync_Name)
        Me.opSync.Divider = False
        Me.opSync.Divider3D = False
        Me.opSync.Dock = System.Windows.Forms.DockStyle.Top
        Me.opSync.Enabled = False
        Me.opSync.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opSync.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.opSync.HelpText = "Help"
        Me.opSync.Image = Nothing
        Me.opSync.Location = New System.Drawing.Point(0, 0)
        Me.opSync.Margin = New System.Windows.Forms.Padding(4)
        Me.opSync.Name = "opSync"
        Me.opSync.Padding = New System.Windows.Forms.Padding(4, 24, 4, 8)
        Me.opSync.ShowHelp = False
        Me.opSync.Size = New System.Drawing.Size(696, 90)
        Me.opSync.TabIndex = 3
        '
        'Sync_Enabled
        '
        Me.Sync_Enabled.AutoSize = True
        Me.Sync_Enabled.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Sync_Enabled.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Sync_Enabled.Location = New System.Drawing.Point(73, 27)
        Me.Sync_Enabled.Name = "Sync_Enabled"
        Me.Sync_Enabled.Size = New System.Drawing.Size(126, 19)
        Me.Sync_Enabled.TabIndex = 0
        Me.Sync_Enabled.Text = "Enable folder syncing"
        Me.Sync_Enabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Sync_Enabled.UseVisualStyleBackColor = True
        '
        'Cloud_Enabled
        '
        Me.Cloud_Enabled.AutoSize = True
        Me.Cloud_Enabled.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cloud_Enabled.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Cloud_Enabled.Location = New System.Drawing.Point(226, 27)
        Me.Cloud_Enabled.Name = "Cloud_Enabled"
        Me.Cloud_Enabled.Size = New System.Drawing.Size(124, 19)
        Me.Cloud_Enabled.TabIndex = 3
        Me.Cloud_Enabled.Text = "Enable cloud syncing"
        Me.Cloud_Enabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Cloud_Enabled.UseVisualStyleBackColor = True
        Me.Cloud_Enabled.Visible = False
        '
        'btBrowse
        '
        Me.btBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btBrowse.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btBrowse.Location = New System.Drawing.Point(588, 54)
        Me.btBrowse.Name = "btBrowse"
        Me.btBrowse.Size = New System.Drawing.Size(100, 25)
        Me.btBrowse.TabIndex = 1
        Me.btBrowse.Text = "Browse"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(8, 59)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 15)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Sync Folder"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btEdit
        '
        Me.btEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btEdit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btEdit.Location = New System.Drawing.Point(588, 23)
        Me.btEdit.Name = "btEdit"
        Me.btEdit.Size = New System.Drawing.Size(100, 25)
        Me.btEdit.TabIndex = 17
        Me.btEdit.Text = "Edit Names"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(377, 29)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(52, 15)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "PC Name"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tpPrinting
        '
        Me.tpPrinting.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tpPrinting.Controls.Add(Me.opPostal)
        Me.tpPrinting.Controls.Add(Me.opPicking)
        Me.tpPrinting.Controls.Add(Me.opPacking)
        Me.tpPrinting.Controls.Add(Me.opMargins)
        Me.tpPrinting.ImageKey = "Print"
        Me.tpPrinting.Location = New System.Drawing.Point(4, 20)
        Me.tpPrinting.Name = "tpPrinting"
        Me.tpPrinting.Size = New System.Drawing.Size(696, 371)
        Me.tpPrinting.TabIndex = 1
        Me.tpPrinting.Text = "Printing"
        '
        'opPostal
        '
        Me.opPostal.AutoSize = True
        Me.opPostal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.opPostal.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opPostal.Caption = "Postal record"
        Me.opPostal.CaptionLeft = True
        Me.opPostal.CausesValidation = False
        Me.opPostal.Controls.Add(Me.pbPostal)
        Me.opPostal.Controls.Add(Me.btPostal)
        Me.opPostal.Controls.Add(Me.PostRecord_Title)
        Me.opPostal.Controls.Add(Me.Label45)
        Me.opPostal.Controls.Add(Me.PostRecord_SaleID)
        Me.opPostal.Controls.Add(Me.PostRecord_TrackNo)
        Me.opPostal.Controls.Add(Me.PostRecord_Barcodes)
        Me.opPostal.Divider = True
        Me.opPostal.Divider3D = False
        Me.opPostal.Dock = System.Windows.Forms.DockStyle.Top
        Me.opPostal.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opPostal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.opPostal.HelpText = "Help"
        Me.opPostal.Image = Nothing
        Me.opPostal.Location = New System.Drawing.Point(0, 275)
        Me.opPostal.Margin = New System.Windows.Forms.Padding(0, 12, 0, 0)
        Me.opPostal.Name = "opPostal"
        Me.opPostal.Padding = New System.Windows.Forms.Padding(4, 24, 4, 4)
        Me.opPostal.ShowHelp = False
        Me.opPostal.Size = New System.Drawing.Size(696, 99)
        Me.opPostal.TabIndex = 4
        '
        'opPicking
        '
        Me.opPicking.AutoSize = True
        Me.opPicking.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.opPicking.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opPicking.Caption = "Picking list"
        Me.opPicking.CaptionLeft = True
        Me.opPicking.CausesValidation = False
        Me.opPicking.Controls.Add(Me.PickingList_CodeOrder)
        Me.opPicking.Controls.Add(Me.PickingList_Images)
        Me.opPicking.Controls.Add(Me.PickingList_Sort)
        Me.opPicking.Controls.Add(Me.PickingList_Group)
        Me.opPicking.Controls.Add(Me.PickingList_Invert)
        Me.opPicking.Controls.Add(Me.Label46)
        Me.opPicking.Controls.Add(Me.Label18)
        Me.opPicking.Controls.Add(Me.PickingList_Measures)
        Me.opPicking.Controls.Add(Me.Label27)
        Me.opPicking.Controls.Add(Me.Label19)
        Me.opPicking.Controls.Add(Me.PickingList_ItemCount)
        Me.opPicking.Controls.Add(Me.PickingList_CodeTable)
        Me.opPicking.Controls.Add(Me.PickingList_ItemCodes)
        Me.opPicking.Divider = True
        Me.opPicking.Divider3D = False
        Me.opPicking.Dock = System.Windows.Forms.DockStyle.Top
        Me.opPicking.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opPicking.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.opPicking.HelpText = "Help"
        Me.opPicking.Image = Nothing
        Me.opPicking.Location = New System.Drawing.Point(0, 166)
        Me.opPicking.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.opPicking.Name = "opPicking"
        Me.opPicking.Padding = New System.Windows.Forms.Padding(4, 24, 4, 4)
        Me.opPicking.ShowHelp = False
        Me.opPicking.Size = New System.Drawing.Size(696, 109)
        Me.opPicking.TabIndex = 1
        '
        'Label46
        '
        Me.Label46.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label46.AutoSize = True
        Me.Label46.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label46.Location = New System.Drawing.Point(539, 30)
        Me.Label46.Margin = New System.Windows.Forms.Padding(0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(61, 15)
        Me.Label46.TabIndex = 54
        Me.Label46.Text = "Code order"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label46.UseMnemonic = False
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(368, 30)
        Me.Label18.Margin = New System.Windows.Forms.Padding(0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(51, 15)
        Me.Label18.TabIndex = 39
        Me.Label18.Text = "Group by"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label18.UseMnemonic = False
        '
        'Label27
        '
        Me.Label27.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label27.AutoSize = True
        Me.Label27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label27.Location = New System.Drawing.Point(561, 57)
        Me.Label27.Margin = New System.Windows.Forms.Padding(0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(42, 15)
        Me.Label27.TabIndex = 43
        Me.Label27.Text = "Images"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label27.UseMnemonic = False
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(380, 57)
        Me.Label19.Margin = New System.Windows.Forms.Padding(0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(41, 15)
        Me.Label19.TabIndex = 41
        Me.Label19.Text = "Sort by"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label19.UseMnemonic = False
        '
        'opPacking
        '
        Me.opPacking.AutoSize = True
        Me.opPacking.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.opPacking.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opPacking.Caption = "Packing list"
        Me.opPacking.CaptionLeft = True
        Me.opPacking.CausesValidation = False
        Me.opPacking.Controls.Add(Me.PackingList_CodeTable)
        Me.opPacking.Controls.Add(Me.PackingList_Carrier)
        Me.opPacking.Controls.Add(Me.PackingList_Images)
        Me.opPacking.Controls.Add(Me.Label28)
        Me.opPacking.Controls.Add(Me.PackingList_SalesValue)
        Me.opPacking.Controls.Add(Me.PackingList_Delivery)
        Me.opPacking.Controls.Add(Me.PackingList_Totals)
        Me.opPacking.Controls.Add(Me.PackingList_ItemCount)
        Me.opPacking.Controls.Add(Me.PackingList_Metrics)
        Me.opPacking.Controls.Add(Me.PackingList_Details)
        Me.opPacking.Controls.Add(Me.PackingList_Notes)
        Me.opPacking.Controls.Add(Me.PackingList_Address)
        Me.opPacking.Divider = True
        Me.opPacking.Divider3D = False
        Me.opPacking.Dock = System.Windows.Forms.DockStyle.Top
        Me.opPacking.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opPacking.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.opPacking.HelpText = "Help"
        Me.opPacking.Image = Nothing
        Me.opPacking.Location = New System.Drawing.Point(0, 67)
        Me.opPacking.Margin = New System.Windows.Forms.Padding(0, 12, 0, 0)
        Me.opPacking.Name = "opPacking"
        Me.opPacking.Padding = New System.Windows.Forms.Padding(4, 24, 4, 4)
        Me.opPacking.ShowHelp = False
        Me.opPacking.Size = New System.Drawing.Size(696, 99)
        Me.opPacking.TabIndex = 2
        '
        'Label28
        '
        Me.Label28.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label28.AutoSize = True
        Me.Label28.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label28.Location = New System.Drawing.Point(561, 30)
        Me.Label28.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(42, 15)
        Me.Label28.TabIndex = 45
        Me.Label28.Text = "Images"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label28.UseMnemonic = False
        '
        'opMargins
        '
        Me.opMargins.AutoSize = True
        Me.opMargins.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opMargins.Caption = "Printed lists"
        Me.opMargins.CaptionLeft = True
        Me.opMargins.CausesValidation = False
        Me.opMargins.Controls.Add(Me.Label3)
        Me.opMargins.Controls.Add(Me.List_Font)
        Me.opMargins.Controls.Add(Me.opGroups)
        Me.opMargins.Controls.Add(Me.List_MarginLeft)
        Me.opMargins.Controls.Add(Me.List_MarginRight)
        Me.opMargins.Controls.Add(Me.List_MarginTop)
        Me.opMargins.Controls.Add(Me.List_MarginBottom)
        Me.opMargins.Controls.Add(Me.Label12)
        Me.opMargins.Controls.Add(Me.Label17)
        Me.opMargins.Controls.Add(Me.Label16)
        Me.opMargins.Controls.Add(Me.Label15)
        Me.opMargins.Divider = False
        Me.opMargins.Divider3D = False
        Me.opMargins.Dock = System.Windows.Forms.DockStyle.Top
        Me.opMargins.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opMargins.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.opMargins.HelpText = "Help"
        Me.opMargins.Image = Nothing
        Me.opMargins.Location = New System.Drawing.Point(0, 0)
        Me.opMargins.Margin = New System.Windows.Forms.Padding(4)
        Me.opMargins.Name = "opMargins"
        Me.opMargins.Padding = New System.Windows.Forms.Padding(4, 24, 4, 4)
        Me.opMargins.ShowHelp = False
        Me.opMargins.Size = New System.Drawing.Size(696, 67)
        Me.opMargins.TabIndex = 0
        '
        'opGroups
        '
        Me.opGroups.AutoSize = True
        Me.opGroups.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opGroups.Caption = "Groups"
        Me.opGroups.CaptionLeft = True
        Me.opGroups.CausesValidation = False
        Me.opGroups.Controls.Add(Me.Print__Extras_GroupQty)
        Me.opGroups.Controls.Add(Me.Label59)
        Me.opGroups.Divider = False
        Me.opGroups.Divider3D = False
        Me.opGroups.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opGroups.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.opGroups.HelpText = "Help"
        Me.opGroups.Image = Nothing
        Me.opGroups.Location = New System.Drawing.Point(517, 0)
        Me.opGroups.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.opGroups.Name = "opGroups"
        Me.opGroups.Padding = New System.Windows.Forms.Padding(5, 30, 5, 5)
        Me.opGroups.ShowHelp = False
        Me.opGroups.Size = New System.Drawing.Size(180, 59)
        Me.opGroups.TabIndex = 5
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(5, 29)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(25, 15)
        Me.Label12.TabIndex = 41
        Me.Label12.Text = "Left"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(86, 29)
        Me.Label15.Margin = New System.Windows.Forms.Padding(0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(33, 15)
        Me.Label15.TabIndex = 43
        Me.Label15.Text = "Right"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tpEmail
        '
        Me.tpEmail.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tpEmail.Controls.Add(Me.opEmails)
        Me.tpEmail.Controls.Add(Me.opSender)
        Me.tpEmail.Controls.Add(Me.opSMTP)
        Me.tpEmail.ImageKey = "Email"
        Me.tpEmail.Location = New System.Drawing.Point(4, 20)
        Me.tpEmail.Name = "tpEmail"
        Me.tpEmail.Size = New System.Drawing.Size(696, 371)
        Me.tpEmail.TabIndex = 7
        Me.tpEmail.Text = "Email"
        '
        'opEmails
        '
        Me.opEmails.AutoSize = True
        Me.opEmails.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.opEmails.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opEmails.Caption = "Emails"
        Me.opEmails.CaptionLeft = True
        Me.opEmails.CausesValidation = False
        Me.opEmails.Controls.Add(Me.btExcluded)
        Me.opEmails.Controls.Add(Me.Label31)
        Me.opEmails.Controls.Add(Me.btEditQueue)
        Me.opEmails.Controls.Add(Me.btNew)
        Me.opEmails.Controls.Add(Me.Email_Schedule)
        Me.opEmails.Controls.Add(Me.Label34)
        Me.opEmails.Controls.Add(Me.Label38)
        Me.opEmails.Controls.Add(Me.EmailList)
        Me.opEmails.Controls.Add(Me.btAddQueue)
        Me.opEmails.Controls.Add(Me.Label60)
        Me.opEmails.Controls.Add(Me.Email_SendMax)
        Me.opEmails.Controls.Add(Me.btDeleteQueue)
        Me.opEmails.Controls.Add(Me.btDelete)
        Me.opEmails.Controls.Add(Me.btOpen)
        Me.opEmails.Controls.Add(Me.btImport)
        Me.opEmails.Controls.Add(Me.Email_Weeks)
        Me.opEmails.Controls.Add(Me.Email_Exclude)
        Me.opEmails.Controls.Add(Me.Label39)
        Me.opEmails.Controls.Add(Me.Email_Test)
        Me.opEmails.Divider = True
        Me.opEmails.Divider3D = False
        Me.opEmails.Dock = System.Windows.Forms.DockStyle.Top
        Me.opEmails.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opEmails.HelpText = "Help"
        Me.opEmails.Image = Nothing
        Me.opEmails.Location = New System.Drawing.Point(0, 144)
        Me.opEmails.Margin = New System.Windows.Forms.Padding(4)
        Me.opEmails.Name = "opEmails"
        Me.opEmails.Padding = New System.Windows.Forms.Padding(4, 24, 4, 8)
        Me.opEmails.ShowHelp = False
        Me.opEmails.Size = New System.Drawing.Size(696, 188)
        Me.opEmails.TabIndex = 3
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(293, -17)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(51, 15)
        Me.Label31.TabIndex = 64
        Me.Label31.Text = "Schedule"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label31.UseMnemonic = False
        '
        'Email_Schedule
        '
        Me.Email_Schedule.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Email_Schedule.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Email_Schedule.FormattingEnabled = True
        Me.Email_Schedule.ItemHeight = 15
        Me.Email_Schedule.Location = New System.Drawing.Point(388, 56)
        Me.Email_Schedule.Name = "Email_Schedule"
        Me.Email_Schedule.ScrollAlwaysVisible = True
        Me.Email_Schedule.Size = New System.Drawing.Size(300, 60)
        Me.Email_Schedule.Sorted = True
        Me.Email_Schedule.TabIndex = 63
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(385, 40)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(51, 15)
        Me.Label34.TabIndex = 68
        Me.Label34.Text = "Schedule"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label34.UseMnemonic = False
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(7, 32)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(57, 15)
        Me.Label38.TabIndex = 56
        Me.Label38.Text = "Templates"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label38.UseMnemonic = False
        '
        'EmailList
        '
        Me.EmailList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.EmailList.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.EmailList.FormattingEnabled = True
        Me.EmailList.ItemHeight = 15
        Me.EmailList.Location = New System.Drawing.Point(8, 56)
        Me.EmailList.Name = "EmailList"
        Me.EmailList.ScrollAlwaysVisible = True
        Me.EmailList.Size = New System.Drawing.Size(300, 60)
        Me.EmailList.Sorted = True
        Me.EmailList.TabIndex = 4
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(63, 134)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(182, 15)
        Me.Label60.TabIndex = 61
        Me.Label60.Text = "Max to send per hour (0 for no limit)"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(63, 160)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(137, 15)
        Me.Label39.TabIndex = 2
        Me.Label39.Text = "Weeks to keep sent emails"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'opSender
        '
        Me.opSender.AutoSize = True
        Me.opSender.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.opSender.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opSender.Caption = "Sender"
        Me.opSender.CaptionLeft = True
        Me.opSender.CausesValidation = False
        Me.opSender.Controls.Add(Me.btEmail)
        Me.opSender.Controls.Add(Me.Email_From)
        Me.opSender.Controls.Add(Me.Email_Reply)
        Me.opSender.Controls.Add(Me.Label35)
        Me.opSender.Controls.Add(Me.Email_Name)
        Me.opSender.Controls.Add(Me.Label37)
        Me.opSender.Controls.Add(Me.Label36)
        Me.opSender.Divider = True
        Me.opSender.Divider3D = False
        Me.opSender.Dock = System.Windows.Forms.DockStyle.Top
        Me.opSender.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opSender.HelpText = "Help"
        Me.opSender.Image = Nothing
        Me.opSender.Location = New System.Drawing.Point(0, 86)
        Me.opSender.Margin = New System.Windows.Forms.Padding(4)
        Me.opSender.Name = "opSender"
        Me.opSender.Padding = New System.Windows.Forms.Padding(4, 24, 4, 8)
        Me.opSender.ShowHelp = False
        Me.opSender.Size = New System.Drawing.Size(696, 58)
        Me.opSender.TabIndex = 2
        '
        'opSMTP
        '
        Me.opSMTP.AutoSize = True
        Me.opSMTP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.opSMTP.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opSMTP.Caption = "SMTP Server"
        Me.opSMTP.CaptionLeft = True
        Me.opSMTP.CausesValidation = False
        Me.opSMTP.Controls.Add(Me.Email_None)
        Me.opSMTP.Controls.Add(Me.Email_SSL)
        Me.opSMTP.Controls.Add(Me.Email_StartTLS)
        Me.opSMTP.Controls.Add(Me.Email_Username)
        Me.opSMTP.Controls.Add(Me.Label30)
        Me.opSMTP.Controls.Add(Me.Email_Host)
        Me.opSMTP.Controls.Add(Me.Label40)
        Me.opSMTP.Controls.Add(Me.Label33)
        Me.opSMTP.Controls.Add(Me.Email_Port)
        Me.opSMTP.Controls.Add(Me.Email_Password)
        Me.opSMTP.Controls.Add(Me.Label32)
        Me.opSMTP.Divider = False
        Me.opSMTP.Divider3D = False
        Me.opSMTP.Dock = System.Windows.Forms.DockStyle.Top
        Me.opSMTP.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opSMTP.HelpText = "Help"
        Me.opSMTP.Image = Nothing
        Me.opSMTP.Location = New System.Drawing.Point(0, 0)
        Me.opSMTP.Margin = New System.Windows.Forms.Padding(4)
        Me.opSMTP.Name = "opSMTP"
        Me.opSMTP.Padding = New System.Windows.Forms.Padding(4, 24, 4, 8)
        Me.opSMTP.ShowHelp = False
        Me.opSMTP.Size = New System.Drawing.Size(696, 86)
        Me.opSMTP.TabIndex = 1
        '
        'Email_None
        '
        Me.Email_None.AutoSize = True
        Me.Email_None.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Email_None.Checked = True
        Me.Email_None.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Email_None.Location = New System.Drawing.Point(535, 56)
        Me.Email_None.Name = "Email_None"
        Me.Email_None.Size = New System.Drawing.Size(79, 19)
        Me.Email_None.TabIndex = 53
        Me.Email_None.TabStop = True
        Me.Email_None.Text = "No security"
        Me.Email_None.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Email_None.UseVisualStyleBackColor = True
        '
        'Email_SSL
        '
        Me.Email_SSL.AutoSize = True
        Me.Email_SSL.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Email_SSL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Email_SSL.Location = New System.Drawing.Point(619, 56)
        Me.Email_SSL.Name = "Email_SSL"
        Me.Email_SSL.Size = New System.Drawing.Size(62, 19)
        Me.Email_SSL.TabIndex = 52
        Me.Email_SSL.Text = "SSL/TLS"
        Me.Email_SSL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Email_SSL.UseVisualStyleBackColor = True
        '
        'Email_StartTLS
        '
        Me.Email_StartTLS.AutoSize = True
        Me.Email_StartTLS.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Email_StartTLS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Email_StartTLS.Location = New System.Drawing.Point(462, 56)
        Me.Email_StartTLS.Name = "Email_StartTLS"
        Me.Email_StartTLS.Size = New System.Drawing.Size(65, 19)
        Me.Email_StartTLS.TabIndex = 51
        Me.Email_StartTLS.Text = "StartTLS"
        Me.Email_StartTLS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Email_StartTLS.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(15, 27)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(30, 15)
        Me.Label30.TabIndex = 41
        Me.Label30.Text = "Host"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(230, 28)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(30, 15)
        Me.Label40.TabIndex = 49
        Me.Label40.Text = "User"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(636, 28)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(27, 15)
        Me.Label33.TabIndex = 47
        Me.Label33.Text = "Port"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(444, 27)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(29, 15)
        Me.Label32.TabIndex = 45
        Me.Label32.Text = "Pass"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tpShipper
        '
        Me.tpShipper.Controls.Add(Me.PanelEx3)
        Me.tpShipper.Controls.Add(Me.PanelEx1)
        Me.tpShipper.Location = New System.Drawing.Point(4, 20)
        Me.tpShipper.Name = "tpShipper"
        Me.tpShipper.Size = New System.Drawing.Size(696, 371)
        Me.tpShipper.TabIndex = 12
        Me.tpShipper.Text = "Shipper"
        Me.tpShipper.UseVisualStyleBackColor = True
        '
        'PanelEx3
        '
        Me.PanelEx3.AutoSize = True
        Me.PanelEx3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelEx3.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.PanelEx3.Caption = "Customs"
        Me.PanelEx3.CaptionLeft = True
        Me.PanelEx3.CausesValidation = False
        Me.PanelEx3.Controls.Add(Me.LnkVATNos)
        Me.PanelEx3.Controls.Add(Me.Sender_Title)
        Me.PanelEx3.Controls.Add(Me.Label87)
        Me.PanelEx3.Controls.Add(Me.Sender_Signee)
        Me.PanelEx3.Controls.Add(Me.Label88)
        Me.PanelEx3.Controls.Add(Me.Sender_EORI)
        Me.PanelEx3.Controls.Add(Me.Label89)
        Me.PanelEx3.Controls.Add(Me.Sender_VAT)
        Me.PanelEx3.Controls.Add(Me.Label90)
        Me.PanelEx3.Controls.Add(Me.BtnSigClear)
        Me.PanelEx3.Controls.Add(Me.BtnSigBrowse)
        Me.PanelEx3.Controls.Add(Me.pnImage)
        Me.PanelEx3.Controls.Add(Me.Label91)
        Me.PanelEx3.Controls.Add(Me.Sender_Phone)
        Me.PanelEx3.Controls.Add(Me.Label76)
        Me.PanelEx3.Controls.Add(Me.Sender_Country)
        Me.PanelEx3.Controls.Add(Me.Label84)
        Me.PanelEx3.Controls.Add(Me.Sender_Postcode)
        Me.PanelEx3.Controls.Add(Me.Label85)
        Me.PanelEx3.Controls.Add(Me.Label86)
        Me.PanelEx3.Controls.Add(Me.Sender_Address)
        Me.PanelEx3.Divider = True
        Me.PanelEx3.Divider3D = False
        Me.PanelEx3.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelEx3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelEx3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.PanelEx3.HelpText = "Help"
        Me.PanelEx3.Image = Nothing
        Me.PanelEx3.Location = New System.Drawing.Point(0, 189)
        Me.PanelEx3.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelEx3.Name = "PanelEx3"
        Me.PanelEx3.Padding = New System.Windows.Forms.Padding(4, 24, 4, 8)
        Me.PanelEx3.ShowHelp = False
        Me.PanelEx3.Size = New System.Drawing.Size(696, 190)
        Me.PanelEx3.TabIndex = 5
        '
        'LnkVATNos
        '
        Me.LnkVATNos.AutoSize = True
        Me.LnkVATNos.Location = New System.Drawing.Point(446, 167)
        Me.LnkVATNos.Name = "LnkVATNos"
        Me.LnkVATNos.Size = New System.Drawing.Size(163, 15)
        Me.LnkVATNos.TabIndex = 6
        Me.LnkVATNos.TabStop = True
        Me.LnkVATNos.Text = "VAT numbers for other countries"
        '
        'Sender_Title
        '
        Me.Sender_Title.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Sender_Title.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Sender_Title.Location = New System.Drawing.Point(449, 92)
        Me.Sender_Title.Name = "Sender_Title"
        Me.Sender_Title.Size = New System.Drawing.Size(239, 15)
        Me.Sender_Title.TabIndex = 122
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label87.Location = New System.Drawing.Point(366, 92)
        Me.Label87.Margin = New System.Windows.Forms.Padding(0)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(65, 15)
        Me.Label87.TabIndex = 123
        Me.Label87.Text = "Signee Title"
        Me.Label87.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Sender_Signee
        '
        Me.Sender_Signee.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Sender_Signee.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Sender_Signee.Location = New System.Drawing.Point(449, 67)
        Me.Sender_Signee.Name = "Sender_Signee"
        Me.Sender_Signee.Size = New System.Drawing.Size(239, 15)
        Me.Sender_Signee.TabIndex = 120
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label88.Location = New System.Drawing.Point(366, 67)
        Me.Label88.Margin = New System.Windows.Forms.Padding(0)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(72, 15)
        Me.Label88.TabIndex = 121
        Me.Label88.Text = "Signee Name"
        Me.Label88.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Sender_EORI
        '
        Me.Sender_EORI.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Sender_EORI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Sender_EORI.Location = New System.Drawing.Point(449, 144)
        Me.Sender_EORI.Name = "Sender_EORI"
        Me.Sender_EORI.Size = New System.Drawing.Size(239, 15)
        Me.Sender_EORI.TabIndex = 118
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label89.Location = New System.Drawing.Point(365, 144)
        Me.Label89.Margin = New System.Windows.Forms.Padding(0)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(73, 15)
        Me.Label89.TabIndex = 119
        Me.Label89.Text = "EORI Number"
        Me.Label89.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Sender_VAT
        '
        Me.Sender_VAT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Sender_VAT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Sender_VAT.Location = New System.Drawing.Point(449, 118)
        Me.Sender_VAT.Name = "Sender_VAT"
        Me.Sender_VAT.Size = New System.Drawing.Size(239, 15)
        Me.Sender_VAT.TabIndex = 116
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label90.Location = New System.Drawing.Point(366, 118)
        Me.Label90.Margin = New System.Windows.Forms.Padding(0)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(67, 15)
        Me.Label90.TabIndex = 117
        Me.Label90.Text = "VAT Number"
        Me.Label90.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnSigClear
        '
        Me.BtnSigClear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnSigClear.Location = New System.Drawing.Point(620, 37)
        Me.BtnSigClear.Name = "BtnSigClear"
        Me.BtnSigClear.Size = New System.Drawing.Size(67, 24)
        Me.BtnSigClear.TabIndex = 113
        Me.BtnSigClear.Text = "Clear"
        '
        'BtnSigBrowse
        '
        Me.BtnSigBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSigBrowse.Location = New System.Drawing.Point(620, 7)
        Me.BtnSigBrowse.Name = "BtnSigBrowse"
        Me.BtnSigBrowse.Size = New System.Drawing.Size(67, 24)
        Me.BtnSigBrowse.TabIndex = 112
        Me.BtnSigBrowse.Text = "Browse"
        '
        'pnImage
        '
        Me.pnImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pnImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnImage.Location = New System.Drawing.Point(448, 7)
        Me.pnImage.Name = "pnImage"
        Me.pnImage.Size = New System.Drawing.Size(166, 54)
        Me.pnImage.TabIndex = 114
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(366, 24)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(54, 15)
        Me.Label91.TabIndex = 115
        Me.Label91.Text = "Signature"
        '
        'Sender_Phone
        '
        Me.Sender_Phone.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Sender_Phone.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Sender_Phone.Location = New System.Drawing.Point(104, 144)
        Me.Sender_Phone.Name = "Sender_Phone"
        Me.Sender_Phone.Size = New System.Drawing.Size(239, 15)
        Me.Sender_Phone.TabIndex = 110
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label76.Location = New System.Drawing.Point(8, 143)
        Me.Label76.Margin = New System.Windows.Forms.Padding(0)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(57, 15)
        Me.Label76.TabIndex = 111
        Me.Label76.Text = "Telephone"
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Sender_Country
        '
        Me.Sender_Country.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Sender_Country.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Sender_Country.Location = New System.Drawing.Point(104, 118)
        Me.Sender_Country.Name = "Sender_Country"
        Me.Sender_Country.Size = New System.Drawing.Size(239, 15)
        Me.Sender_Country.TabIndex = 108
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label84.Location = New System.Drawing.Point(8, 117)
        Me.Label84.Margin = New System.Windows.Forms.Padding(0)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(45, 15)
        Me.Label84.TabIndex = 109
        Me.Label84.Text = "Country"
        Me.Label84.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Sender_Postcode
        '
        Me.Sender_Postcode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Sender_Postcode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Sender_Postcode.Location = New System.Drawing.Point(105, 92)
        Me.Sender_Postcode.Name = "Sender_Postcode"
        Me.Sender_Postcode.Size = New System.Drawing.Size(239, 15)
        Me.Sender_Postcode.TabIndex = 106
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label85.Location = New System.Drawing.Point(8, 91)
        Me.Label85.Margin = New System.Windows.Forms.Padding(0)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(51, 15)
        Me.Label85.TabIndex = 107
        Me.Label85.Text = "Postcode"
        Me.Label85.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label86.Location = New System.Drawing.Point(8, 27)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(90, 15)
        Me.Label86.TabIndex = 105
        Me.Label86.Text = "Name & Address"
        Me.Label86.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label86.UseMnemonic = False
        '
        'Sender_Address
        '
        Me.Sender_Address.AcceptsReturn = True
        Me.Sender_Address.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Sender_Address.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Sender_Address.Location = New System.Drawing.Point(105, 27)
        Me.Sender_Address.Multiline = True
        Me.Sender_Address.Name = "Sender_Address"
        Me.Sender_Address.Size = New System.Drawing.Size(238, 55)
        Me.Sender_Address.TabIndex = 104
        '
        'PanelEx1
        '
        Me.PanelEx1.AutoSize = True
        Me.PanelEx1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelEx1.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.PanelEx1.Caption = "Shipper"
        Me.PanelEx1.CaptionLeft = True
        Me.PanelEx1.CausesValidation = False
        Me.PanelEx1.Controls.Add(Me.Label83)
        Me.PanelEx1.Controls.Add(Me.Shipper_Rotate)
        Me.PanelEx1.Controls.Add(Me.Shipper_ISO)
        Me.PanelEx1.Controls.Add(Me.Label82)
        Me.PanelEx1.Controls.Add(Me.Shipper_Phone)
        Me.PanelEx1.Controls.Add(Me.Label81)
        Me.PanelEx1.Controls.Add(Me.Shipper_Email)
        Me.PanelEx1.Controls.Add(Me.Label80)
        Me.PanelEx1.Controls.Add(Me.Shipper_Postcode)
        Me.PanelEx1.Controls.Add(Me.Label79)
        Me.PanelEx1.Controls.Add(Me.Shipper_County)
        Me.PanelEx1.Controls.Add(Me.Label78)
        Me.PanelEx1.Controls.Add(Me.Shipper_City)
        Me.PanelEx1.Controls.Add(Me.Label77)
        Me.PanelEx1.Controls.Add(Me.Shipper_Address3)
        Me.PanelEx1.Controls.Add(Me.Label75)
        Me.PanelEx1.Controls.Add(Me.Shipper_Address2)
        Me.PanelEx1.Controls.Add(Me.Label53)
        Me.PanelEx1.Controls.Add(Me.Shipper_Address1)
        Me.PanelEx1.Controls.Add(Me.Label51)
        Me.PanelEx1.Controls.Add(Me.Shipper_Name)
        Me.PanelEx1.Controls.Add(Me.Label50)
        Me.PanelEx1.Controls.Add(Me.Shipper_Company)
        Me.PanelEx1.Controls.Add(Me.Label49)
        Me.PanelEx1.Divider = True
        Me.PanelEx1.Divider3D = False
        Me.PanelEx1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelEx1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelEx1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.PanelEx1.HelpText = "Help"
        Me.PanelEx1.Image = Nothing
        Me.PanelEx1.Location = New System.Drawing.Point(0, 0)
        Me.PanelEx1.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelEx1.Name = "PanelEx1"
        Me.PanelEx1.Padding = New System.Windows.Forms.Padding(4, 24, 4, 8)
        Me.PanelEx1.ShowHelp = False
        Me.PanelEx1.Size = New System.Drawing.Size(696, 189)
        Me.PanelEx1.TabIndex = 4
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(8, 157)
        Me.Label83.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(90, 15)
        Me.Label83.TabIndex = 80
        Me.Label83.Text = "Label orientation"
        Me.Label83.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(8, 131)
        Me.Label82.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(65, 15)
    End Sub
End Class
