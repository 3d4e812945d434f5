Partial Class OptionsDlg
    Inherits GarteFen.HelpViewer.HForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container
        tTip = New ToolTip(components)
        Browser_FooterRight = New TextBox
        Browser_FooterMiddle = New TextBox
        Browser_FooterLeft = New TextBox
        Browser_HeaderRight = New TextBox
        Browser_HeaderMiddle = New TextBox
        Browser_HeaderLeft = New TextBox
        Browser_MarginLeft = New TextBox
        Browser_MarginRight = New TextBox
        Browser_MarginTop = New TextBox
        Browser_MarginBottom = New TextBox
        btClearCEFCache = New Button
        btClearUrls = New Button
        btClearCEFCookies = New Button
        Queue_Navigate = New CheckBox
        Browser_Zoom = New ComboBox
        Browser_Roots = New CheckBox
        Browser_FormatHTML = New CheckBox
        Browser_SearchUrl = New TextBox
        btClearPass = New Button
        LstVATNos = New ListBox
        TxtVATNo = New TextBox
        VAT_SameEEC = New CheckBox
        VAT_Channels = New TextBox
        VAT_Rate = New TextBox
        VAT_Reduced = New TextBox
        VAT_FlatRate = New TextBox
        VAT_UseFlat = New CheckBox
        VAT_ItemExc = New CheckBox
        Collect_CombineAll = New CheckBox
        Collect_Combine_I = New ComboBox
        Collect_Group = New CheckBox
        Collect_Priority = New ListBox
        Collect_BoxSize = New CheckBox
        Custom_KeepFor = New ComboBox
        Trail_KeepFor = New ComboBox
        Sorting_Sort2_I = New ComboBox
        Sorting_Sort1_I = New ComboBox
        Sorting_Invert = New CheckBox
        Label92 = New Label
        Shipping_Holidays = New TextBox
        Options_CompleteAfter = New CheckBox
        btXMLExport = New Button
        btImportXML = New Button
        btImportCSV = New Button
        btCSVExport = New Button
        Options_ChangeView = New ComboBox
        Label44 = New Label
        Options_AfterPrint = New ComboBox
        Label43 = New Label
        btEditFilters = New Button
        Options_ShowFilter = New CheckBox
        Label42 = New Label
        Options_KeepRecent = New ComboBox
        Options_Billing = New CheckBox
        Options_FastDisplay = New CheckBox
        Express_Upload = New CheckBox
        btExExport = New Button
        btExImport = New Button
        Express_Notify = New CheckBox
        btCredentials = New Button
        btExUpdate = New Button
        btExDelete = New Button
        btRefresh = New Button
        cbCreds = New ComboBox
        btExAddPC = New Button
        btExRemove = New Button
        btExAdd = New Button
        lbExpress = New CheckedListBox
        Express_Collect = New ListBox
        btExSubscribe = New Button
        Express_Key = New TextBox
        Express_Serial = New TextBox
        Sync_NetRoot = New TextBox
        Sync_Name = New TextBox
        pbPostal = New PictureBox
        btPostal = New Button
        PostRecord_Title = New TextBox
        Label45 = New Label
        PostRecord_SaleID = New CheckBox
        PostRecord_TrackNo = New CheckBox
        PostRecord_Barcodes = New CheckBox
        PickingList_CodeOrder = New ComboBox
        PickingList_Images = New ComboBox
        PickingList_Sort = New ComboBox
        PickingList_Group = New ComboBox
        PickingList_Invert = New CheckBox
        PickingList_Measures = New CheckBox
        PickingList_ItemCount = New CheckBox
        PickingList_CodeTable = New CheckBox
        PickingList_ItemCodes = New CheckBox
        PackingList_Carrier = New CheckBox
        PackingList_Images = New ComboBox
        PackingList_SalesValue = New CheckBox
        PackingList_Delivery = New CheckBox
        PackingList_Totals = New CheckBox
        PackingList_ItemCount = New CheckBox
        PackingList_Metrics = New CheckBox
        PackingList_Details = New CheckBox
        PackingList_Notes = New CheckBox
        PackingList_Address = New CheckBox
        Label3 = New Label
        List_Font = New ComboBox
        Print__Extras_GroupQty = New NumericUpDown
        Label59 = New Label
        List_MarginLeft = New TextBox
        List_MarginRight = New TextBox
        List_MarginTop = New TextBox
        List_MarginBottom = New TextBox
        Label17 = New Label
        Label16 = New Label
        btExcluded = New Button
        btEditQueue = New Button
        btNew = New Button
        btAddQueue = New Button
        Email_SendMax = New ComboBox
        btDeleteQueue = New Button
        btDelete = New Button
        btOpen = New Button
        btImport = New Button
        Email_Weeks = New ComboBox
        Email_Exclude = New CheckBox
        Email_Test = New CheckBox
        btEmail = New Button
        Email_From = New TextBox
        Email_Reply = New TextBox
        Label35 = New Label
        Email_Name = New TextBox
        Label37 = New Label
        Label36 = New Label
        Email_Username = New TextBox
        Email_Host = New TextBox
        Email_Port = New TextBox
        Email_Password = New TextBox
        Shipper_Rotate = New ComboBox
        Shipper_ISO = New TextBox
        Shipper_Phone = New TextBox
        Shipper_Email = New TextBox
        Shipper_Postcode = New TextBox
        Shipper_County = New TextBox
        Shipper_City = New TextBox
        Shipper_Address3 = New TextBox
        Shipper_Address2 = New TextBox
        Shipper_Address1 = New TextBox
        Shipper_Name = New TextBox
        Shipper_Company = New TextBox
        btOpenPDF = New Button
        Invoice_VATNo = New TextBox
        Invoice_Footer = New TextBox
        Invoice_Title = New TextBox
        btPreview = New Button
        btLogo = New Button
        pbLogo = New PictureBox
        Invoice_Info = New TextBox
        btRepair = New Button
        btRestore = New Button
        btOpenBackup = New Button
        Backup_Folder = New TextBox
        btBackup = New Button
        chCustom = New CheckBox
        btData = New Button
        btFirst = New Button
        btRecent = New Button
        btViewHistory = New Button
        btClearCache = New Button
        chProducts = New CheckBox
        chImages = New CheckBox
        BtnViewTraffic = New Button
        PackingList_CodeTable = New CheckBox
        Options_SortArchive = New CheckBox
        llHelp = New LinkLabel
        TabBar = New ToolStrip
        BrowserBtn = New ToolStripButton
        CollectBtn = New ToolStripButton
        RecordsBtn = New ToolStripButton
        ExpressBtn = New ToolStripButton
        SyncBtn = New ToolStripButton
        PrintBtn = New ToolStripButton
        EmailBtn = New ToolStripButton
        SenderBtn = New ToolStripButton
        InvoiceBtn = New ToolStripButton
        SettingsBtn = New ToolStripButton
        SystemBtn = New ToolStripButton
        tlButtons = New TableLayoutPanel
        btSave = New Button
        btCancel = New Button
        tbOptions = New OptionTabControl
        tpBrowse = New TabPage
        PanelEx2 = New Extensions.PanelEx
        Label69 = New Label
        Label68 = New Label
        Label65 = New Label
        Label66 = New Label
        Label67 = New Label
        Label64 = New Label
        Label63 = New Label
        Label6 = New Label
        Label5 = New Label
        Label14 = New Label
        Label58 = New Label
        Label61 = New Label
        Label62 = New Label
        cpCache = New Extensions.PanelEx
        cpQueue = New Extensions.PanelEx
        Label2 = New Label
        Queue_Select_I = New ComboBox
        opGeneral = New Extensions.PanelEx
        Label4 = New Label
        Label24 = New Label
        tpCollect = New TabPage
        opVAT = New Extensions.PanelEx
        Label94 = New Label
        Label9 = New Label
        Label52 = New Label
        lbRate = New Label
        Label25 = New Label
        Label26 = New Label
        Label21 = New Label
        Label22 = New Label
        opCombine = New Extensions.PanelEx
        Label29 = New Label
        btDown = New Button
        btUp = New Button
        Label13 = New Label
        opCollect = New Extensions.PanelEx
        Label23 = New Label
        Label11 = New Label
        Label8 = New Label
        Label7 = New Label
        tpRecords = New TabPage
        PanelEx4 = New Extensions.PanelEx
        Label93 = New Label
        pnImpExp = New Extensions.PanelEx
        Records_Print64 = New CheckBox
        Records_ScanSelect = New CheckBox
        Options_UploadCollected = New CheckBox
        CtlPanel2 = New Extensions.PanelEx
        tpExpress = New TabPage
        lbExUser = New Label
        pnExAccounts = New Extensions.PanelEx
        Label56 = New Label
        Label57 = New Label
        Label55 = New Label
        pnExSubs = New Extensions.PanelEx
        Label47 = New Label
        Label54 = New Label
        tpSync = New TabPage
        opSync = New Extensions.PanelEx
        Sync_Enabled = New CheckBox
        Cloud_Enabled = New CheckBox
        btBrowse = New Button
        Label1 = New Label
        btEdit = New Button
        Label10 = New Label
        tpPrinting = New TabPage
        opPostal = New Extensions.PanelEx
        opPicking = New Extensions.PanelEx
        Label46 = New Label
        Label18 = New Label
        Label27 = New Label
        Label19 = New Label
        opPacking = New Extensions.PanelEx
        Label28 = New Label
        opMargins = New Extensions.PanelEx
        opGroups = New Extensions.PanelEx
        Label12 = New Label
        Label15 = New Label
        tpEmail = New TabPage
        opEmails = New Extensions.PanelEx
        Label31 = New Label
        Email_Schedule = New ListBox
        Label34 = New Label
        Label38 = New Label
        EmailList = New ListBox
        Label60 = New Label
        Label39 = New Label
        opSender = New Extensions.PanelEx
        opSMTP = New Extensions.PanelEx
        Email_None = New RadioButton
        Email_SSL = New RadioButton
        Email_StartTLS = New RadioButton
        Label30 = New Label
        Label40 = New Label
        Label33 = New Label
        Label32 = New Label
        tpShipper = New TabPage
        PanelEx3 = New Extensions.PanelEx
        LnkVATNos = New LinkLabel
        Sender_Title = New TextBox
        Label87 = New Label
        Sender_Signee = New TextBox
        Label88 = New Label
        Sender_EORI = New TextBox
        Label89 = New Label
        Sender_VAT = New TextBox
        Label90 = New Label
        BtnSigClear = New Button
        BtnSigBrowse = New Button
        pnImage = New Panel
        Label91 = New Label
        Sender_Phone = New TextBox
        Label76 = New Label
        Sender_Country = New TextBox
        Label84 = New Label
        Sender_Postcode = New TextBox
        Label85 = New Label
        Label86 = New Label
        Sender_Address = New TextBox
        PanelEx1 = New Extensions.PanelEx
        Label83 = New Label
        Label82 = New Label
        Label81 = New Label
        Label80 = New Label
        Label79 = New Label
        Label78 = New Label
        Label77 = New Label
        Label75 = New Label
        Label53 = New Label
        Label51 = New Label
        Label50 = New Label
        Label49 = New Label
        tpInvoice = New TabPage
        opInvoices = New Extensions.PanelEx
        pbPreview = New PictureBox
        Label74 = New Label
        Label73 = New Label
        Label71 = New Label
        Label70 = New Label
        Label72 = New Label
        tpSettings = New TabPage
        opSettings = New Extensions.PanelEx
        lbCover = New Label
        Setts = New Settings
        tsFilter = New ToolStrip
        btInvert = New ToolStripButton
        btClear = New ToolStripButton
        txFilter = New Extensions.TSTextBox(components)
        ToolStripLabel1 = New ToolStripLabel
        tpSystem = New TabPage

        opSystem = New Extensions.PanelEx
        cbRepair = New ComboBox
        opBackup = New Extensions.PanelEx
        Label20 = New Label
        Label41 = New Label
        opManagement = New Extensions.PanelEx
        Options_UseHover = New CheckBox
        CType(pbPostal, ComponentModel.ISupportInitialize).BeginInit()
        CType(Print__Extras_GroupQty, ComponentModel.ISupportInitialize).BeginInit()
        CType(pbLogo, ComponentModel.ISupportInitialize).BeginInit()
        TabBar.SuspendLayout()
        tlButtons.SuspendLayout()
        tbOptions.SuspendLayout()
        tpBrowse.SuspendLayout()
        PanelEx2.SuspendLayout()
        cpCache.SuspendLayout()
        cpQueue.SuspendLayout()
        opGeneral.SuspendLayout()
        tpCollect.SuspendLayout()
        opVAT.SuspendLayout()
        opCombine.SuspendLayout()
        opCollect.SuspendLayout()
        tpRecords.SuspendLayout()
        PanelEx4.SuspendLayout()
        pnImpExp.SuspendLayout()
        CtlPanel2.SuspendLayout()
        tpExpress.SuspendLayout()
        pnExAccounts.SuspendLayout()
        pnExSubs.SuspendLayout()
        tpSync.SuspendLayout()
        opSync.SuspendLayout()
        tpPrinting.SuspendLayout()
        opPostal.SuspendLayout()
        opPicking.SuspendLayout()
        opPacking.SuspendLayout()
        opMargins.SuspendLayout()
        opGroups.SuspendLayout()
        tpEmail.SuspendLayout()
        opEmails.SuspendLayout()
        opSender.SuspendLayout()
        opSMTP.SuspendLayout()
        tpShipper.SuspendLayout()
        PanelEx3.SuspendLayout()
        PanelEx1.SuspendLayout()
        tpInvoice.SuspendLayout()
        opInvoices.SuspendLayout()
        CType(pbPreview, ComponentModel.ISupportInitialize).BeginInit()
        tpSettings.SuspendLayout()
        opSettings.SuspendLayout()
        tsFilter.SuspendLayout()
        tpSystem.SuspendLayout()
        opSystem.SuspendLayout()
        opBackup.SuspendLayout()
        opManagement.SuspendLayout()
        SuspendLayout()
        '
        'tTip
        '
        '
        'Browser_FooterRight
        '
        Browser_FooterRight.BorderStyle = BorderStyle.None
        Browser_FooterRight.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Browser_FooterRight.Location = New Point(567, 58)
        Browser_FooterRight.Name = "Browser_FooterRight"
        Browser_FooterRight.Size = New Size(120, 15)
        Browser_FooterRight.TabIndex = 59
        tTip.SetToolTip(Browser_FooterRight, "Right print margin for picking, packing and post record")
        '
        'Browser_FooterMiddle
        '
        Browser_FooterMiddle.BorderStyle = BorderStyle.None
        Browser_FooterMiddle.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Browser_FooterMiddle.Location = New Point(392, 58)
        Browser_FooterMiddle.Name = "Browser_FooterMiddle"
        Browser_FooterMiddle.Size = New Size(120, 15)
        Browser_FooterMiddle.TabIndex = 57
        tTip.SetToolTip(Browser_FooterMiddle, "Right print margin for picking, packing and post record")
        '
        'Browser_FooterLeft
        '
        Browser_FooterLeft.BorderStyle = BorderStyle.None
        Browser_FooterLeft.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Browser_FooterLeft.Location = New Point(217, 58)
        Browser_FooterLeft.Name = "Browser_FooterLeft"
        Browser_FooterLeft.Size = New Size(120, 15)
        Browser_FooterLeft.TabIndex = 55
        tTip.SetToolTip(Browser_FooterLeft, "Right print margin for picking, packing and post record")
        '
        'Browser_HeaderRight
        '
        Browser_HeaderRight.BorderStyle = BorderStyle.None
        Browser_HeaderRight.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Browser_HeaderRight.Location = New Point(567, 31)
        Browser_HeaderRight.Name = "Browser_HeaderRight"
        Browser_HeaderRight.Size = New Size(120, 15)
        Browser_HeaderRight.TabIndex = 53
        tTip.SetToolTip(Browser_HeaderRight, "Right print margin for picking, packing and post record")
        '
        'Browser_HeaderMiddle
        '
        Browser_HeaderMiddle.BorderStyle = BorderStyle.None
        Browser_HeaderMiddle.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Browser_HeaderMiddle.Location = New Point(392, 31)
        Browser_HeaderMiddle.Name = "Browser_HeaderMiddle"
        Browser_HeaderMiddle.Size = New Size(120, 15)
        Browser_HeaderMiddle.TabIndex = 50
        tTip.SetToolTip(Browser_HeaderMiddle, "Right print margin for picking, packing and post record")
        '
        'Browser_HeaderLeft
        '
        Browser_HeaderLeft.BorderStyle = BorderStyle.None
        Browser_HeaderLeft.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Browser_HeaderLeft.Location = New Point(217, 31)
        Browser_HeaderLeft.Name = "Browser_HeaderLeft"
        Browser_HeaderLeft.Size = New Size(120, 15)
        Browser_HeaderLeft.TabIndex = 48
        tTip.SetToolTip(Browser_HeaderLeft, "Right print margin for picking, packing and post record")
        '
        'Browser_MarginLeft
        '
        Browser_MarginLeft.BorderStyle = BorderStyle.None
        Browser_MarginLeft.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Browser_MarginLeft.Location = New Point(36, 31)
        Browser_MarginLeft.Name = "Browser_MarginLeft"
        Browser_MarginLeft.Size = New Size(25, 15)
        Browser_MarginLeft.TabIndex = 0
        Browser_MarginLeft.Text = "10"
        tTip.SetToolTip(Browser_MarginLeft, "Left print margin for picking, packing and post record")
        '
        'Browser_MarginRight
        '
        Browser_MarginRight.BorderStyle = BorderStyle.None
        Browser_MarginRight.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Browser_MarginRight.Location = New Point(119, 31)
        Browser_MarginRight.Name = "Browser_MarginRight"
        Browser_MarginRight.Size = New Size(25, 15)
        Browser_MarginRight.TabIndex = 1
        Browser_MarginRight.Text = "10"
        tTip.SetToolTip(Browser_MarginRight, "Right print margin for picking, packing and post record")
        '
        'Browser_MarginTop
        '
        Browser_MarginTop.BorderStyle = BorderStyle.None
        Browser_MarginTop.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Browser_MarginTop.Location = New Point(36, 58)
        Browser_MarginTop.Name = "Browser_MarginTop"
        Browser_MarginTop.Size = New Size(25, 15)
        Browser_MarginTop.TabIndex = 2
        Browser_MarginTop.Text = "10"
        tTip.SetToolTip(Browser_MarginTop, "VAT rate as percentage")
        '
        'Browser_MarginBottom
        '
        Browser_MarginBottom.BorderStyle = BorderStyle.None
        Browser_MarginBottom.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Browser_MarginBottom.Location = New Point(119, 58)
        Browser_MarginBottom.Name = "Browser_MarginBottom"
        Browser_MarginBottom.Size = New Size(25, 15)
        Browser_MarginBottom.TabIndex = 3
        Browser_MarginBottom.Text = "10"
        tTip.SetToolTip(Browser_MarginBottom, "VAT rate as percentage")
        '
        'btClearCEFCache
        '
        btClearCEFCache.FlatStyle = FlatStyle.Flat
        btClearCEFCache.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        btClearCEFCache.Location = New Point(72, 62)
        btClearCEFCache.Name = "btClearCEFCache"
        btClearCEFCache.Size = New Size(120, 25)
        btClearCEFCache.TabIndex = 47
        btClearCEFCache.Text = "Clear History"
        tTip.SetToolTip(btClearCEFCache, "Clear browser history")
        '
        'btClearUrls
        '
        btClearUrls.FlatStyle = FlatStyle.Flat
        btClearUrls.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        btClearUrls.Location = New Point(217, 27)
        btClearUrls.Name = "btClearUrls"
        btClearUrls.Size = New Size(120, 25)
        btClearUrls.TabIndex = 45
        btClearUrls.Text = "Clear address URLs"
        tTip.SetToolTip(btClearUrls, "Clear auto complete from address bar")
        '
        'btClearCEFCookies
        '
        btClearCEFCookies.FlatStyle = FlatStyle.Flat
        btClearCEFCookies.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        btClearCEFCookies.Location = New Point(72, 28)
        btClearCEFCookies.Name = "btClearCEFCookies"
        btClearCEFCookies.Size = New Size(120, 25)
        btClearCEFCookies.TabIndex = 46
        btClearCEFCookies.Text = "Clear Cookies"
        tTip.SetToolTip(btClearCEFCookies, "Clear browser cookies")
        '
        'Queue_Navigate
        '
        Queue_Navigate.AutoSize = True
        Queue_Navigate.CheckAlign = ContentAlignment.MiddleRight
        Queue_Navigate.Checked = True
        Queue_Navigate.CheckState = CheckState.Checked
        Queue_Navigate.FlatStyle = FlatStyle.Flat
        Queue_Navigate.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Queue_Navigate.Location = New Point(46, 27)
        Queue_Navigate.Name = "Queue_Navigate"
        Queue_Navigate.Size = New Size(132, 19)
        Queue_Navigate.TabIndex = 0
        Queue_Navigate.Text = "Next page after queue"
        tTip.SetToolTip(Queue_Navigate, "Navigate to next page after clicking continue")
        Queue_Navigate.UseVisualStyleBackColor = True
        '
        'Browser_Zoom
        '
        Browser_Zoom.FlatStyle = FlatStyle.Flat
        Browser_Zoom.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Browser_Zoom.FormattingEnabled = True
        Browser_Zoom.Items.AddRange(New Object() {"100%", "110%", "120%", "130%", "140%", "150%"})
        Browser_Zoom.Location = New Point(72, 56)
        Browser_Zoom.Name = "Browser_Zoom"
        Browser_Zoom.Size = New Size(72, 23)
        Browser_Zoom.TabIndex = 46
        Browser_Zoom.Tag = ""
        Browser_Zoom.Text = "100%"
        tTip.SetToolTip(Browser_Zoom, "First field to sort by when collected")
        '
        'Browser_Roots
        '
        Browser_Roots.AutoSize = True
        Browser_Roots.CheckAlign = ContentAlignment.MiddleRight
        Browser_Roots.FlatStyle = FlatStyle.Flat
        Browser_Roots.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Browser_Roots.Location = New Point(277, 57)
        Browser_Roots.Name = "Browser_Roots"
        Browser_Roots.Padding = New Padding(3, 0, 3, 0)
        Browser_Roots.Size = New Size(136, 19)
        Browser_Roots.TabIndex = 45
        Browser_Roots.Text = "Allow root certificates"
        tTip.SetToolTip(Browser_Roots, "Colour HTML tags in the source view")
        Browser_Roots.UseVisualStyleBackColor = True
        '
        'Browser_FormatHTML
        '
        Browser_FormatHTML.AutoSize = True
        Browser_FormatHTML.CheckAlign = ContentAlignment.MiddleRight
        Browser_FormatHTML.Checked = True
        Browser_FormatHTML.CheckState = CheckState.Checked
        Browser_FormatHTML.FlatStyle = FlatStyle.Flat
        Browser_FormatHTML.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Browser_FormatHTML.Location = New Point(150, 57)
        Browser_FormatHTML.Name = "Browser_FormatHTML"
        Browser_FormatHTML.Padding = New Padding(3, 0, 3, 0)
        Browser_FormatHTML.Size = New Size(121, 19)
        Browser_FormatHTML.TabIndex = 1
        Browser_FormatHTML.Text = "Colour html source"
        tTip.SetToolTip(Browser_FormatHTML, "Colour HTML tags in the source view")
        Browser_FormatHTML.UseVisualStyleBackColor = True
        '
        'Browser_SearchUrl
        '
        Browser_SearchUrl.BorderStyle = BorderStyle.None
        Browser_SearchUrl.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Browser_SearchUrl.Location = New Point(72, 27)
        Browser_SearchUrl.Name = "Browser_SearchUrl"
        Browser_SearchUrl.Size = New Size(487, 15)
        Browser_SearchUrl.TabIndex = 40
        Browser_SearchUrl.Text = "http://www.google.co.uk/search?q={1}"
        tTip.SetToolTip(Browser_SearchUrl, "Url with {1} where search terms goes")
        '
        'btClearPass
        '
        btClearPass.FlatStyle = FlatStyle.Flat
        btClearPass.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        btClearPass.Location = New Point(565, 22)
        btClearPass.Name = "btClearPass"
        btClearPass.Size = New Size(120, 25)
        btClearPass.TabIndex = 44
        btClearPass.Text = "Edit autofill"
        tTip.SetToolTip(btClearPass, "Edit auto-complete text for web pages")
        '
        'LstVATNos
        '
        LstVATNos.BorderStyle = BorderStyle.None
        LstVATNos.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        LstVATNos.FormattingEnabled = True
        LstVATNos.ItemHeight = 15
        LstVATNos.Location = New Point(212, 27)
        LstVATNos.Name = "LstVATNos"
        LstVATNos.Size = New Size(237, 75)
        LstVATNos.TabIndex = 61
        LstVATNos.Tag = ""
        tTip.SetToolTip(LstVATNos, "VAT numbers for export countries")
        '
        'TxtVATNo
        '
        TxtVATNo.BorderStyle = BorderStyle.None
        TxtVATNo.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        TxtVATNo.Location = New Point(300, 108)
        TxtVATNo.Name = "TxtVATNo"
        TxtVATNo.Size = New Size(148, 15)
        TxtVATNo.TabIndex = 59
        tTip.SetToolTip(TxtVATNo, "VAT number for country")
        '
        'VAT_SameEEC
        '
        VAT_SameEEC.AutoSize = True
        VAT_SameEEC.CheckAlign = ContentAlignment.MiddleRight
        VAT_SameEEC.Checked = True
        VAT_SameEEC.CheckState = CheckState.Checked
        VAT_SameEEC.FlatStyle = FlatStyle.Popup
        VAT_SameEEC.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        VAT_SameEEC.Location = New Point(14, 104)
        VAT_SameEEC.Name = "VAT_SameEEC"
        VAT_SameEEC.Size = New Size(135, 19)
        VAT_SameEEC.TabIndex = 4
        VAT_SameEEC.Text = "Same total for non VAT"
        tTip.SetToolTip(VAT_SameEEC, "Zero VAT but keep total for exported sales")
        VAT_SameEEC.UseVisualStyleBackColor = True
        '
        'VAT_Channels
        '
        VAT_Channels.AcceptsReturn = True
        VAT_Channels.BorderStyle = BorderStyle.None
        VAT_Channels.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        VAT_Channels.Location = New Point(498, 27)
        VAT_Channels.Multiline = True
        VAT_Channels.Name = "VAT_Channels"
        VAT_Channels.Size = New Size(190, 75)
        VAT_Channels.TabIndex = 5
        tTip.SetToolTip(VAT_Channels, "Channels that list prices excluding VAT")
        '
        'VAT_Rate
        '
        VAT_Rate.BorderStyle = BorderStyle.None
        VAT_Rate.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        VAT_Rate.Location = New Point(124, 27)
        VAT_Rate.Name = "VAT_Rate"
        VAT_Rate.Size = New Size(24, 15)
        VAT_Rate.TabIndex = 0
        VAT_Rate.Text = "20"
        VAT_Rate.TextAlign = HorizontalAlignment.Right
        tTip.SetToolTip(VAT_Rate, "VAT rate as percentage")
        '
        'VAT_Reduced
        '
        VAT_Reduced.BorderStyle = BorderStyle.None
        VAT_Reduced.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        VAT_Reduced.Location = New Point(124, 54)
        VAT_Reduced.Name = "VAT_Reduced"
        VAT_Reduced.Size = New Size(24, 15)
        VAT_Reduced.TabIndex = 1
        VAT_Reduced.Text = "5"
        VAT_Reduced.TextAlign = HorizontalAlignment.Right
        tTip.SetToolTip(VAT_Reduced, "VAT rate as percentage")
        '
        'VAT_FlatRate
        '
        VAT_FlatRate.BorderStyle = BorderStyle.None
        VAT_FlatRate.Enabled = False
        VAT_FlatRate.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        VAT_FlatRate.Location = New Point(124, 81)
        VAT_FlatRate.Name = "VAT_FlatRate"
        VAT_FlatRate.Size = New Size(24, 15)
        VAT_FlatRate.TabIndex = 2
        VAT_FlatRate.Text = "0"
        VAT_FlatRate.TextAlign = HorizontalAlignment.Right
        tTip.SetToolTip(VAT_FlatRate, "VAT rate you pay as percentage")
        '
        'VAT_UseFlat
        '
        VAT_UseFlat.AutoSize = True
        VAT_UseFlat.CheckAlign = ContentAlignment.MiddleRight
        VAT_UseFlat.FlatStyle = FlatStyle.Popup
        VAT_UseFlat.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        VAT_UseFlat.Location = New Point(25, 79)
        VAT_UseFlat.Name = "VAT_UseFlat"
        VAT_UseFlat.Size = New Size(85, 19)
        VAT_UseFlat.TabIndex = 2
        VAT_UseFlat.Text = "Use flat rate"
        tTip.SetToolTip(VAT_UseFlat, "I pay flat rate VAT")
        VAT_UseFlat.UseVisualStyleBackColor = True
        '
        'VAT_ItemExc
        '
        VAT_ItemExc.AutoSize = True
        VAT_ItemExc.CheckAlign = ContentAlignment.MiddleRight
        VAT_ItemExc.FlatStyle = FlatStyle.Popup
        VAT_ItemExc.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        VAT_ItemExc.Location = New Point(550, 108)
        VAT_ItemExc.Name = "VAT_ItemExc"
        VAT_ItemExc.Size = New Size(139, 19)
        VAT_ItemExc.TabIndex = 6
        VAT_ItemExc.Text = "All channels are Ex. VAT"
        tTip.SetToolTip(VAT_ItemExc, "All items are listed exclusive of VAT")
        VAT_ItemExc.UseVisualStyleBackColor = True
        '
        'Collect_CombineAll
        '
        Collect_CombineAll.AutoSize = True
        Collect_CombineAll.CheckAlign = ContentAlignment.MiddleRight
        Collect_CombineAll.FlatStyle = FlatStyle.Flat
        Collect_CombineAll.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Collect_CombineAll.Location = New Point(223, 45)
        Collect_CombineAll.Name = "Collect_CombineAll"
        Collect_CombineAll.Size = New Size(127, 19)
        Collect_CombineAll.TabIndex = 2
        Collect_CombineAll.Text = "Combine all channels"
        Collect_CombineAll.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Collect_CombineAll, "Combine across different selling channels")
        Collect_CombineAll.UseVisualStyleBackColor = True
        '
        'Collect_Combine_I
        '
        Collect_Combine_I.DropDownStyle = ComboBoxStyle.DropDownList
        Collect_Combine_I.FlatStyle = FlatStyle.Flat
        Collect_Combine_I.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Collect_Combine_I.FormattingEnabled = True
        Collect_Combine_I.Items.AddRange(New Object() {"None", "Code", "Location", "SKU", "Title", "Script"})
        Collect_Combine_I.Location = New Point(120, 29)
        Collect_Combine_I.Name = "Collect_Combine_I"
        Collect_Combine_I.Size = New Size(50, 23)
        Collect_Combine_I.TabIndex = 0
        Collect_Combine_I.Tag = "4"
        tTip.SetToolTip(Collect_Combine_I, "Field to use when combining")
        '
        'Collect_Group
        '
        Collect_Group.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Right), AnchorStyles)
        Collect_Group.AutoSize = True
        Collect_Group.CheckAlign = ContentAlignment.MiddleRight
        Collect_Group.FlatStyle = FlatStyle.Popup
        Collect_Group.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Collect_Group.Location = New Point(268, 25)
        Collect_Group.Name = "Collect_Group"
        Collect_Group.Size = New Size(82, 19)
        Collect_Group.TabIndex = 1
        Collect_Group.Text = "Group sales"
        Collect_Group.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Collect_Group, "Group sales to the same buyer (turns off combining)")
        Collect_Group.UseVisualStyleBackColor = True
        '
        'Collect_Priority
        '
        Collect_Priority.BorderStyle = BorderStyle.None
        Collect_Priority.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Collect_Priority.FormattingEnabled = True
        Collect_Priority.ItemHeight = 15
        Collect_Priority.Location = New Point(498, 27)
        Collect_Priority.Name = "Collect_Priority"
        Collect_Priority.Size = New Size(160, 45)
        Collect_Priority.TabIndex = 3
        Collect_Priority.Tag = ""
        tTip.SetToolTip(Collect_Priority, "Shipping preference when records are combined")
        '
        'Collect_BoxSize
        '
        Collect_BoxSize.AutoSize = True
        Collect_BoxSize.CheckAlign = ContentAlignment.MiddleRight
        Collect_BoxSize.FlatStyle = FlatStyle.Flat
        Collect_BoxSize.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Collect_BoxSize.Location = New Point(527, 56)
        Collect_BoxSize.Name = "Collect_BoxSize"
        Collect_BoxSize.Size = New Size(161, 19)
        Collect_BoxSize.TabIndex = 5
        Collect_BoxSize.Text = "Use accurate carrier metrics"
        Collect_BoxSize.TextAlign = ContentAlignment.MiddleCenter
        tTip.SetToolTip(Collect_BoxSize, "Use more accurate method to create carrier dimensions")
        Collect_BoxSize.UseVisualStyleBackColor = True
        '
        'Custom_KeepFor
        '
        Custom_KeepFor.DropDownStyle = ComboBoxStyle.DropDownList
        Custom_KeepFor.FlatStyle = FlatStyle.Flat
        Custom_KeepFor.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Custom_KeepFor.FormattingEnabled = True
        Custom_KeepFor.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6"})
        Custom_KeepFor.Location = New Point(138, 55)
        Custom_KeepFor.Name = "Custom_KeepFor"
        Custom_KeepFor.Size = New Size(50, 23)
        Custom_KeepFor.TabIndex = 4
        Custom_KeepFor.Tag = "3"
        tTip.SetToolTip(Custom_KeepFor, "Number of months to keep the coloured box information")
        '
        'Trail_KeepFor
        '
        Trail_KeepFor.DropDownStyle = ComboBoxStyle.DropDownList
        Trail_KeepFor.FlatStyle = FlatStyle.Flat
        Trail_KeepFor.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Trail_KeepFor.FormattingEnabled = True
        Trail_KeepFor.Items.AddRange(New Object() {"3", "6", "9", "12", "18", "24", "36", "48", "60"})
        Trail_KeepFor.Location = New Point(138, 26)
        Trail_KeepFor.Name = "Trail_KeepFor"
        Trail_KeepFor.Size = New Size(50, 23)
        Trail_KeepFor.TabIndex = 0
        Trail_KeepFor.Tag = "12"
        tTip.SetToolTip(Trail_KeepFor, "Number of months to keep the coloured box information")
        '
        'Sorting_Sort2_I
        '
        Sorting_Sort2_I.DropDownStyle = ComboBoxStyle.DropDownList
        Sorting_Sort2_I.FlatStyle = FlatStyle.Flat
        Sorting_Sort2_I.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Sorting_Sort2_I.FormattingEnabled = True
        Sorting_Sort2_I.Location = New Point(470, 26)
        Sorting_Sort2_I.Name = "Sorting_Sort2_I"
        Sorting_Sort2_I.Size = New Size(100, 23)
        Sorting_Sort2_I.TabIndex = 2
        tTip.SetToolTip(Sorting_Sort2_I, "Second field to sort by when collected")
        '
        'Sorting_Sort1_I
        '
        Sorting_Sort1_I.DropDownStyle = ComboBoxStyle.DropDownList
        Sorting_Sort1_I.FlatStyle = FlatStyle.Flat
        Sorting_Sort1_I.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Sorting_Sort1_I.FormattingEnabled = True
        Sorting_Sort1_I.Location = New Point(282, 26)
        Sorting_Sort1_I.Name = "Sorting_Sort1_I"
        Sorting_Sort1_I.Size = New Size(100, 23)
        Sorting_Sort1_I.TabIndex = 1
        tTip.SetToolTip(Sorting_Sort1_I, "First field to sort by when collected")
        '
        'Sorting_Invert
        '
        Sorting_Invert.AutoSize = True
        Sorting_Invert.CheckAlign = ContentAlignment.MiddleRight
        Sorting_Invert.FlatStyle = FlatStyle.Flat
        Sorting_Invert.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Sorting_Invert.Location = New Point(586, 27)
        Sorting_Invert.Name = "Sorting_Invert"
        Sorting_Invert.Size = New Size(102, 19)
        Sorting_Invert.TabIndex = 3
        Sorting_Invert.Text = "Invert sort order"
        Sorting_Invert.TextAlign = ContentAlignment.MiddleCenter
        tTip.SetToolTip(Sorting_Invert, "Invert sort order")
        Sorting_Invert.UseVisualStyleBackColor = True
        '
        'Label92
        '
        Label92.AutoSize = True
        Label92.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label92.Location = New Point(72, 27)
        Label92.Margin = New Padding(3, 0, 0, 0)
        Label92.Name = "Label92"
        Label92.Size = New Size(49, 15)
        Label92.TabIndex = 76
        Label92.Text = "Holidays"
        Label92.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label92, "Dates to exclude from next working day")
        '
        'Shipping_Holidays
        '
        Shipping_Holidays.AcceptsReturn = True
        Shipping_Holidays.BorderStyle = BorderStyle.None
        Shipping_Holidays.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Shipping_Holidays.Location = New Point(124, 27)
        Shipping_Holidays.Multiline = True
        Shipping_Holidays.Name = "Shipping_Holidays"
        Shipping_Holidays.ScrollBars = ScrollBars.Vertical
        Shipping_Holidays.Size = New Size(117, 67)
        Shipping_Holidays.TabIndex = 73
        tTip.SetToolTip(Shipping_Holidays, "Dates to exclude from next working day")
        '
        'Options_CompleteAfter
        '
        Options_CompleteAfter.AutoSize = True
        Options_CompleteAfter.FlatStyle = FlatStyle.Flat
        Options_CompleteAfter.Location = New Point(8, 51)
        Options_CompleteAfter.Name = "Options_CompleteAfter"
        Options_CompleteAfter.Size = New Size(208, 19)
        Options_CompleteAfter.TabIndex = 83
        Options_CompleteAfter.Text = "Mark complete when marking shipped"
        Options_CompleteAfter.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Options_CompleteAfter, "Mark sales complete when marking shipped")
        Options_CompleteAfter.UseVisualStyleBackColor = True
        '
        'btXMLExport
        '
        btXMLExport.FlatStyle = FlatStyle.Flat
        btXMLExport.Location = New Point(583, 51)
        btXMLExport.Name = "btXMLExport"
        btXMLExport.Size = New Size(100, 25)
        btXMLExport.TabIndex = 18
        btXMLExport.Text = "Edit XML Export"
        tTip.SetToolTip(btXMLExport, "Edit XML Export Template")
        '
        'btImportXML
        '
        btImportXML.FlatStyle = FlatStyle.Flat
        btImportXML.Location = New Point(478, 20)
        btImportXML.Name = "btImportXML"
        btImportXML.Size = New Size(100, 25)
        btImportXML.TabIndex = 16
        btImportXML.Text = "Edit XML Import"
        tTip.SetToolTip(btImportXML, "Edit XML Import Template")
        '
        'btImportCSV
        '
        btImportCSV.FlatStyle = FlatStyle.Flat
        btImportCSV.Location = New Point(583, 20)
        btImportCSV.Name = "btImportCSV"
        btImportCSV.Size = New Size(100, 25)
        btImportCSV.TabIndex = 15
        btImportCSV.Text = "Edit CSV Import"
        tTip.SetToolTip(btImportCSV, "Edit CSV Import Template")
        '
        'btCSVExport
        '
        btCSVExport.FlatStyle = FlatStyle.Flat
        btCSVExport.Location = New Point(478, 51)
        btCSVExport.Name = "btCSVExport"
        btCSVExport.Size = New Size(100, 25)
        btCSVExport.TabIndex = 17
        btCSVExport.Text = "Edit CSV Export"
        tTip.SetToolTip(btCSVExport, "Edit CSV Export Template")
        '
        'Options_ChangeView
        '
        Options_ChangeView.DropDownStyle = ComboBoxStyle.DropDownList
        Options_ChangeView.FlatStyle = FlatStyle.Flat
        Options_ChangeView.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Options_ChangeView.FormattingEnabled = True
        Options_ChangeView.Items.AddRange(New Object() {"Always", "Ask", "Never"})
        Options_ChangeView.Location = New Point(338, 27)
        Options_ChangeView.Name = "Options_ChangeView"
        Options_ChangeView.Size = New Size(100, 23)
        Options_ChangeView.TabIndex = 11
        Options_ChangeView.Tag = "Ask"
        tTip.SetToolTip(Options_ChangeView, "Change view when there are no records to show")
        '
        'Label44
        '
        Label44.AutoSize = True
        Label44.Location = New Point(236, 30)
        Label44.Margin = New Padding(3, 0, 0, 0)
        Label44.Name = "Label44"
        Label44.Size = New Size(93, 15)
        Label44.TabIndex = 10
        Label44.Text = "Auto change view"
        Label44.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label44, "Change view when there are no records to show")
        '
        'Options_AfterPrint
        '
        Options_AfterPrint.DropDownStyle = ComboBoxStyle.DropDownList
        Options_AfterPrint.FlatStyle = FlatStyle.Flat
        Options_AfterPrint.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Options_AfterPrint.FormattingEnabled = True
        Options_AfterPrint.Items.AddRange(New Object() {"Ask", "Printed", "Shipped"})
        Options_AfterPrint.Location = New Point(583, 27)
        Options_AfterPrint.Name = "Options_AfterPrint"
        Options_AfterPrint.Size = New Size(100, 23)
        Options_AfterPrint.TabIndex = 8
        Options_AfterPrint.Tag = "Printed"
        tTip.SetToolTip(Options_AfterPrint, "Dialog to display after records are printed")
        '
        'Label43
        '
        Label43.AutoSize = True
        Label43.Location = New Point(487, 30)
        Label43.Margin = New Padding(3, 0, 0, 0)
        Label43.Name = "Label43"
        Label43.Size = New Size(91, 15)
        Label43.TabIndex = 7
        Label43.Text = "Dialog after print"
        Label43.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label43, "Dialog to display after records are printed")
        '
        'btEditFilters
        '
        btEditFilters.FlatStyle = FlatStyle.Popup
        btEditFilters.Location = New Point(583, 56)
        btEditFilters.Name = "btEditFilters"
        btEditFilters.Size = New Size(100, 25)
        btEditFilters.TabIndex = 13
        btEditFilters.Text = "Edit Filters"
        tTip.SetToolTip(btEditFilters, "Edit filters for records tab")
        '
        'Options_ShowFilter
        '
        Options_ShowFilter.AutoSize = True
        Options_ShowFilter.CheckAlign = ContentAlignment.MiddleRight
        Options_ShowFilter.Checked = True
        Options_ShowFilter.CheckState = CheckState.Checked
        Options_ShowFilter.FlatStyle = FlatStyle.Flat
        Options_ShowFilter.Location = New Point(567, 87)
        Options_ShowFilter.Name = "Options_ShowFilter"
        Options_ShowFilter.Size = New Size(116, 19)
        Options_ShowFilter.TabIndex = 14
        Options_ShowFilter.Text = "Highlight filter text"
        tTip.SetToolTip(Options_ShowFilter, "Higlight filter text")
        Options_ShowFilter.UseVisualStyleBackColor = True
        '
        'Label42
        '
        Label42.AutoSize = True
        Label42.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Label42.Location = New Point(28, 30)
        Label42.Margin = New Padding(3, 0, 0, 0)
        Label42.Name = "Label42"
        Label42.Size = New Size(104, 15)
        Label42.TabIndex = 5
        Label42.Text = "Days to keep recent"
        Label42.TextAlign = ContentAlignment.MiddleRight
        tTip.SetToolTip(Label42, "Number of records on each page")
        '
        'Options_KeepRecent
        '
        Options_KeepRecent.DropDownStyle = ComboBoxStyle.DropDownList
        Options_KeepRecent.FlatStyle = FlatStyle.Flat
        Options_KeepRecent.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Options_KeepRecent.FormattingEnabled = True
        Options_KeepRecent.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7"})
        Options_KeepRecent.Location = New Point(139, 27)
        Options_KeepRecent.Name = "Options_KeepRecent"
        Options_KeepRecent.Size = New Size(50, 23)
        Options_KeepRecent.TabIndex = 6
        Options_KeepRecent.Tag = "2"
        tTip.SetToolTip(Options_KeepRecent, "Number of days to keep recent records")
        '
        'Options_Billing
        '
        Options_Billing.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Right), AnchorStyles)
        Options_Billing.AutoSize = True
        Options_Billing.CheckAlign = ContentAlignment.MiddleRight
        Options_Billing.FlatStyle = FlatStyle.Flat
        Options_Billing.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Options_Billing.Location = New Point(25, 56)
        Options_Billing.Name = "Options_Billing"
        Options_Billing.Size = New Size(123, 19)
        Options_Billing.TabIndex = 9
        Options_Billing.Text = "Show billing address"
        tTip.SetToolTip(Options_Billing, "Display billing address")
        Options_Billing.UseVisualStyleBackColor = True
        '
        'Options_FastDisplay
        '
        Options_FastDisplay.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Right), AnchorStyles)
        Options_FastDisplay.AutoSize = True
        Options_FastDisplay.CheckAlign = ContentAlignment.MiddleRight
        Options_FastDisplay.FlatStyle = FlatStyle.Flat
        Options_FastDisplay.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Options_FastDisplay.Location = New Point(45, 81)
        Options_FastDisplay.Name = "Options_FastDisplay"
        Options_FastDisplay.Size = New Size(103, 19)
        Options_FastDisplay.TabIndex = 12
        Options_FastDisplay.Text = "Compact display"
        tTip.SetToolTip(Options_FastDisplay, "Compact product display")
        Options_FastDisplay.UseVisualStyleBackColor = True
        '
        'Express_Upload
        '
        Express_Upload.AutoSize = True
        Express_Upload.FlatStyle = FlatStyle.Flat
        Express_Upload.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Express_Upload.Location = New Point(143, 203)
        Express_Upload.Name = "Express_Upload"
        Express_Upload.Size = New Size(176, 19)
        Express_Upload.TabIndex = 81
        Express_Upload.Text = "Auto despatch on mark shipped"
        tTip.SetToolTip(Express_Upload, "Auto despatch on express when marking shipped")
        Express_Upload.UseVisualStyleBackColor = True
        '
        'btExExport
        '
        btExExport.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Right), AnchorStyles)
        btExExport.Enabled = False
        btExExport.FlatStyle = FlatStyle.Popup
        btExExport.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        btExExport.Location = New Point(588, 295)
        btExExport.Name = "btExExport"
        btExExport.Size = New Size(100, 25)
        btExExport.TabIndex = 81
        btExExport.Text = "Export"
        tTip.SetToolTip(btExExport, "Export Express Collect Settings")
        '
        'btExImport
        '
        btExImport.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Right), AnchorStyles)
        btExImport.FlatStyle = FlatStyle.Popup
        btExImport.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        btExImport.Location = New Point(483, 295)
        btExImport.Name = "btExImport"
        btExImport.Size = New Size(100, 25)
        btExImport.TabIndex = 80
        btExImport.Text = "Import"
        tTip.SetToolTip(btExImport, "Import Express Collect Settings")
        '
        'Express_Notify
        '
        Express_Notify.AutoSize = True
        Express_Notify.Checked = True
        Express_Notify.CheckState = CheckState.Checked
        Express_Notify.FlatStyle = FlatStyle.Flat
        Express_Notify.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Express_Notify.Location = New Point(7, 203)
        Express_Notify.Name = "Express_Notify"
        Express_Notify.Size = New Size(130, 19)
        Express_Notify.TabIndex = 80
        Express_Notify.Text = "Notify new downloads"
        tTip.SetToolTip(Express_Notify, "Show a notification when new sales are downloaded")
        Express_Notify.UseVisualStyleBackColor = True
        ' 
        ' Part 2 - Initialize controls
        ' 
        InitializeComponentPart2()
        ' 
        ' Part 3 - Initialize controls
        ' 
        InitializeComponentPart3()
        ' 
        ' Part 4 - Initialize controls
        ' 
        InitializeComponentPart4()
        ' 
        ' Part 5 - Initialize controls
        ' 
        InitializeComponentPart5()

    End Sub

End Class
