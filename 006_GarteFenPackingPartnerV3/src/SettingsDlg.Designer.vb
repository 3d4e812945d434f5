Partial Class SettingsDlg
    Inherits HelpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(SettingsDlg))
        Me.TabBar = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.BrowserBtn = New System.Windows.Forms.ToolStripButton()
        Me.CollectBtn = New System.Windows.Forms.ToolStripButton()
        Me.RecordsBtn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ExpressBtn = New System.Windows.Forms.ToolStripButton()
        Me.StockBtn = New System.Windows.Forms.ToolStripButton()
        Me.SyncBtn = New System.Windows.Forms.ToolStripButton()
        Me.PrintBtn = New System.Windows.Forms.ToolStripButton()
        Me.EmailBtn = New System.Windows.Forms.ToolStripButton()
        Me.SenderBtn = New System.Windows.Forms.ToolStripButton()
        Me.InvoiceBtn = New System.Windows.Forms.ToolStripButton()
        Me.SettingsBtn = New System.Windows.Forms.ToolStripButton()
        Me.SystemBtn = New System.Windows.Forms.ToolStripButton()
        Me.btHelp = New System.Windows.Forms.ToolStripButton()
        Me.LstVATNos = New System.Windows.Forms.ListBox()
        Me.VAT_Channels = New System.Windows.Forms.TextBox()
        Me.Collect_Priority = New System.Windows.Forms.ListBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Collect_BoxSize = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.VAT_SameEEC = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.VAT_UseFlat = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TxtVATNo = New System.Windows.Forms.TextBox()
        Me.btDown = New System.Windows.Forms.Button()
        Me.btUp = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Collect_CombineAll = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.VAT_FlatRate = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Collect_Group = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.VAT_ItemExc = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.VAT_Rate = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Records_SortInvert = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Custom_KeepFor = New System.Windows.Forms.ComboBox()
        Me.Records_SortName1 = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Records_SortName2 = New System.Windows.Forms.ComboBox()
        Me.Collect_Combine_I = New System.Windows.Forms.ComboBox()
        Me.Trail_KeepFor = New System.Windows.Forms.ComboBox()
        Me.Shipping_Holidays = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.cbExCreds = New System.Windows.Forms.ComboBox()
        Me.btExUpdate = New System.Windows.Forms.Button()
        Me.btExReload = New System.Windows.Forms.Button()
        Me.btExAdd = New System.Windows.Forms.Button()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Express_Upload = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.BtnExSubscribe = New System.Windows.Forms.Button()
        Me.Sync_NetRoot = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Sync_Name = New System.Windows.Forms.TextBox()
        Me.btBrowse = New System.Windows.Forms.Button()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Sync_Enabled = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.List_Font = New System.Windows.Forms.ComboBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Print__Extras_GroupQty = New System.Windows.Forms.NumericUpDown()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.List_MarginTop = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.List_MarginBottom = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.List_MarginRight = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.List_MarginLeft = New System.Windows.Forms.TextBox()
        Me.PackingList_Delivery = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.PackingList_Address = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.PackingList_Details = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.PackingList_Carrier = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.PackingList_Metrics = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.PackingList_SalesValue = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.PackingList_ItemCount = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.PackingList_Totals = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.PackingList_Images = New System.Windows.Forms.ComboBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.PickingList_Images = New System.Windows.Forms.ComboBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.PickingList_CodeOrder = New System.Windows.Forms.ComboBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.PickingList_Group = New System.Windows.Forms.ComboBox()
        Me.PickingList_Sort = New System.Windows.Forms.ComboBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.PickingList_ItemCount = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.PickingList_Invert = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.PickingList_CodeTable = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.PickingList_ItemCodes = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.PickingList_Measures = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.PostRecord_Barcodes = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.PostRecord_TrackNo = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.PostRecord_Title = New System.Windows.Forms.TextBox()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.pbPostal = New System.Windows.Forms.PictureBox()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Email_Host = New System.Windows.Forms.TextBox()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Email_Protocol = New System.Windows.Forms.ComboBox()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Email_Username = New System.Windows.Forms.TextBox()
        Me.Email_Password = New System.Windows.Forms.TextBox()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.tbEmail = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.Email_Port = New System.Windows.Forms.ComboBox()
        Me.Label170 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Email_Test = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Email_Exclude = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Email_SendMax = New System.Windows.Forms.ComboBox()
        Me.Email_Weeks = New System.Windows.Forms.ComboBox()
        Me.BtnDeleteQueue = New System.Windows.Forms.Button()
        Me.BtnEditQueue = New System.Windows.Forms.Button()
        Me.BtnAddQueue = New System.Windows.Forms.Button()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Email_Schedule = New System.Windows.Forms.ListBox()
        Me.BtnImport = New System.Windows.Forms.Button()
        Me.BtnDelete = New System.Windows.Forms.Button()
        Me.BtnOpen = New System.Windows.Forms.Button()
        Me.BtnNew = New System.Windows.Forms.Button()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.EmailList = New System.Windows.Forms.ListBox()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.btEmail = New System.Windows.Forms.Button()
        Me.Email_Reply = New System.Windows.Forms.TextBox()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Email_From = New System.Windows.Forms.TextBox()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Email_Name = New System.Windows.Forms.TextBox()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Shipper_Company = New System.Windows.Forms.TextBox()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Shipper_Name = New System.Windows.Forms.TextBox()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Shipper_Email = New System.Windows.Forms.TextBox()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Shipper_Phone = New System.Windows.Forms.TextBox()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Shipper_ISO = New System.Windows.Forms.TextBox()
        Me.Shipper_Rotate = New System.Windows.Forms.ComboBox()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.Shipper_Address3 = New System.Windows.Forms.TextBox()
        Me.Shipper_Address1 = New System.Windows.Forms.TextBox()
        Me.Shipper_Address2 = New System.Windows.Forms.TextBox()
        Me.Shipper_County = New System.Windows.Forms.TextBox()
        Me.Shipper_City = New System.Windows.Forms.TextBox()
        Me.Shipper_Postcode = New System.Windows.Forms.TextBox()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Sender_Address = New System.Windows.Forms.TextBox()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.Sender_Postcode = New System.Windows.Forms.TextBox()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.pnImage = New System.Windows.Forms.Panel()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.Sender_Phone = New System.Windows.Forms.TextBox()
        Me.BtnSigClear = New System.Windows.Forms.Button()
        Me.BtnSigBrowse = New System.Windows.Forms.Button()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.Sender_VATNo = New System.Windows.Forms.TextBox()
        Me.Label138 = New System.Windows.Forms.Label()
        Me.Sender_EORI = New System.Windows.Forms.TextBox()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.Sender_Signee = New System.Windows.Forms.TextBox()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.Sender_Title = New System.Windows.Forms.TextBox()
        Me.BtnVATNos = New System.Windows.Forms.Button()
        Me.Sender_Country = New System.Windows.Forms.ComboBox()
        Me.Label143 = New System.Windows.Forms.Label()
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.btLogo = New System.Windows.Forms.Button()
        Me.Invoice_VATNo = New System.Windows.Forms.TextBox()
        Me.Invoice_Footer = New System.Windows.Forms.TextBox()
        Me.Invoice_Title = New System.Windows.Forms.TextBox()
        Me.btOpenPDF = New System.Windows.Forms.Button()
        Me.btPreview = New System.Windows.Forms.Button()
        Me.Label147 = New System.Windows.Forms.Label()
        Me.Invoice_Info = New System.Windows.Forms.TextBox()
        Me.btViewLogs = New System.Windows.Forms.Button()
        Me.btAmendFirst = New System.Windows.Forms.Button()
        Me.BtnClearCustom = New System.Windows.Forms.Button()
        Me.BtnClearDetails = New System.Windows.Forms.Button()
        Me.BtnClearRecent = New System.Windows.Forms.Button()
        Me.Label152 = New System.Windows.Forms.Label()
        Me.Backup_Folder = New System.Windows.Forms.TextBox()
        Me.BtnBackup = New System.Windows.Forms.Button()
        Me.BtnRestoreBackup = New System.Windows.Forms.Button()
        Me.Options_UseHover = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.btDataFolder = New System.Windows.Forms.Button()
        Me.BtnClearImages = New System.Windows.Forms.Button()
        Me.BtnOpenBackup = New System.Windows.Forms.Button()
        Me.BtnRepair = New System.Windows.Forms.Button()
        Me.BtnExCredentials = New System.Windows.Forms.Button()
        Me.btViewTraffic = New System.Windows.Forms.Button()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Options_EnhanceQuantity = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Options_EnhancePercent = New System.Windows.Forms.ComboBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.PackingList_CodeTable = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.BtnCliCredentials = New System.Windows.Forms.Button()
        Me.Label156 = New System.Windows.Forms.Label()
        Me.BtnCliAdd = New System.Windows.Forms.Button()
        Me.cbCliCreds = New System.Windows.Forms.ComboBox()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.BtnCliBrowse = New System.Windows.Forms.Button()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Client_NetworkPath_R = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Client_Packing = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label161 = New System.Windows.Forms.Label()
        Me.Client_Picking = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Client_OnPrinted = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.System_ButtonLabel = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label166 = New System.Windows.Forms.Label()
        Me.btPlay = New System.Windows.Forms.Button()
        Me.ExtractMetrics = New System.Windows.Forms.Button()
        Me.tbOptions = New GarteFen.PackingPartnerV3.OptionTabControl()
        Me.tpBrowser = New System.Windows.Forms.TabPage()
        Me.tbBrowser = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.BtnClearCache = New System.Windows.Forms.Button()
        Me.Browser_GPU = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.BtnClearCookies = New System.Windows.Forms.Button()
        Me.Browser_SearchUrl = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Browser_Zoom = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Queue_Select_I = New System.Windows.Forms.ComboBox()
        Me.Queue_Navigate = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.BtnEditAuto = New System.Windows.Forms.Button()
        Me.tpCollect = New System.Windows.Forms.TabPage()
        Me.tbCollect = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.VAT_Reduced = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.tpRecords = New System.Windows.Forms.TabPage()
        Me.tbRecords = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.Label174 = New System.Windows.Forms.Label()
        Me.Records_MatchSKU = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label169 = New System.Windows.Forms.Label()
        Me.Records_NoMetrics = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label168 = New System.Windows.Forms.Label()
        Me.Options_ClearSearch = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label164 = New System.Windows.Forms.Label()
        Me.Records_UseStored = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label163 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Records_Print64 = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Records_ScanSelect = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Options_CompleteAfter = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Options_ShowFilter = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Options_FastDisplay = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Options_AfterPrint = New System.Windows.Forms.ComboBox()
        Me.Options_Billing = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Options_ChangeView = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Options_KeepRecent = New System.Windows.Forms.ComboBox()
        Me.tpPacking = New System.Windows.Forms.TabPage()
        Me.tbPacking = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.Label173 = New System.Windows.Forms.Label()
        Me.Client_OnPacked = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.BtnSendPicking = New System.Windows.Forms.Button()
        Me.SciMobile = New GarteFen.PackingPartnerV3.SciPanel()
        Me.Label165 = New System.Windows.Forms.Label()
        Me.Label155 = New System.Windows.Forms.Label()
        Me.BtnSendPacking = New System.Windows.Forms.Button()
        Me.Label158 = New System.Windows.Forms.Label()
        Me.SciClient = New GarteFen.PackingPartnerV3.SciPanel()
        Me.tpExpress = New System.Windows.Forms.TabPage()
        Me.tbImport = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.btExImport = New System.Windows.Forms.Button()
        Me.tbAccounts = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.btExExport = New System.Windows.Forms.Button()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Express_Notify = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.TblExpress = New GarteFen.PackingPartnerV3.HTMLTable()
        Me.tbSubscription = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.lbExpressStatus = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.tpStock = New System.Windows.Forms.TabPage()
        Me.OptionLayout1 = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.btTestToken = New System.Windows.Forms.Button()
        Me.btOpenUpload = New System.Windows.Forms.Button()
        Me.Label180 = New System.Windows.Forms.Label()
        Me.TrueSKU_APIToken = New System.Windows.Forms.TextBox()
        Me.Label181 = New System.Windows.Forms.Label()
        Me.TrueSKU_Active = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label182 = New System.Windows.Forms.Label()
        Me.tpSyncing = New System.Windows.Forms.TabPage()
        Me.tbSyncing = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.btOpenSync = New System.Windows.Forms.Button()
        Me.Label172 = New System.Windows.Forms.Label()
        Me.Label171 = New System.Windows.Forms.Label()
        Me.System_Ident = New System.Windows.Forms.ComboBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.tpPrinting = New System.Windows.Forms.TabPage()
        Me.tbPrinting = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.Label175 = New System.Windows.Forms.Label()
        Me.PackingList_Notes = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.btPostal = New System.Windows.Forms.Button()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.tpEmail = New System.Windows.Forms.TabPage()
        Me.tpShipper = New System.Windows.Forms.TabPage()
        Me.tbShipper = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.Sender_IOSSTax = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.tpInvoice = New System.Windows.Forms.TabPage()
        Me.tbInvoice = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.Label146 = New System.Windows.Forms.Label()
        Me.pbPreview = New System.Windows.Forms.PictureBox()
        Me.Label141 = New System.Windows.Forms.Label()
        Me.Label142 = New System.Windows.Forms.Label()
        Me.Label145 = New System.Windows.Forms.Label()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.tpFeatures = New System.Windows.Forms.TabPage()
        Me.Setts = New GarteFen.PackingPartnerV3.HTMLOptions()
        Me.tbFeatures = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.Label151 = New System.Windows.Forms.Label()
        Me.txFilter = New GarteFen.PackingPartnerV3.InputBox(Me.components)
        Me.tpSystem = New System.Windows.Forms.TabPage()
        Me.tbSysOptions = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.cbRepair = New System.Windows.Forms.ComboBox()
        Me.Label154 = New System.Windows.Forms.Label()
        Me.tbSystem = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.Label176 = New System.Windows.Forms.Label()
        Me.System_TabsAtTop = New GarteFen.PackingPartnerV3.OptionCheckBox()
        Me.System_NotifySound = New System.Windows.Forms.ComboBox()
        Me.Label167 = New System.Windows.Forms.Label()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.System_ButtonSize = New System.Windows.Forms.ComboBox()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.System_FontSize = New System.Windows.Forms.ComboBox()
        Me.Label159 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label150 = New System.Windows.Forms.Label()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.Label148 = New System.Windows.Forms.Label()
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnShortcut = New System.Windows.Forms.MenuStrip()
        Me.mnShowOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabBar.SuspendLayout()
        CType(Me.Print__Extras_GroupQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPostal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbEmail.SuspendLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbOptions.SuspendLayout()
        Me.tpBrowser.SuspendLayout()
        Me.tbBrowser.SuspendLayout()
        Me.tpCollect.SuspendLayout()
        Me.tbCollect.SuspendLayout()
        Me.tpRecords.SuspendLayout()
        Me.tbRecords.SuspendLayout()
        Me.tpPacking.SuspendLayout()
        Me.tbPacking.SuspendLayout()
        Me.tpExpress.SuspendLayout()
        Me.tbImport.SuspendLayout()
        Me.tbAccounts.SuspendLayout()
        Me.tbSubscription.SuspendLayout()
        Me.tpStock.SuspendLayout()
        Me.OptionLayout1.SuspendLayout()
        Me.tpSyncing.SuspendLayout()
        Me.tbSyncing.SuspendLayout()
        Me.tpPrinting.SuspendLayout()
        Me.tbPrinting.SuspendLayout()
        Me.tpEmail.SuspendLayout()
        Me.tpShipper.SuspendLayout()
        Me.tbShipper.SuspendLayout()
        Me.tpInvoice.SuspendLayout()
        Me.tbInvoice.SuspendLayout()
        CType(Me.pbPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpFeatures.SuspendLayout()
        Me.tbFeatures.SuspendLayout()
        Me.tpSystem.SuspendLayout()
        Me.tbSysOptions.SuspendLayout()
        Me.tbSystem.SuspendLayout()
        Me.sStrip.SuspendLayout()
        Me.mnShortcut.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabBar
        '
        Me.TabBar.AutoSize = False
        Me.TabBar.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabBar.Dock = System.Windows.Forms.DockStyle.Left
        Me.TabBar.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TabBar.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.TabBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrowserBtn, Me.CollectBtn, Me.RecordsBtn, Me.ToolStripButton1, Me.ExpressBtn, Me.StockBtn, Me.SyncBtn, Me.PrintBtn, Me.EmailBtn, Me.SenderBtn, Me.InvoiceBtn, Me.SettingsBtn, Me.SystemBtn, Me.btHelp})
        Me.TabBar.Location = New System.Drawing.Point(0, 0)
        Me.TabBar.Name = "TabBar"
        Me.TabBar.Padding = New System.Windows.Forms.Padding(4, 2, 0, 2)
        Me.TabBar.Size = New System.Drawing.Size(150, 681)
        Me.TabBar.TabIndex = 6
        Me.TabBar.Text = "Options"
        '
        'BrowserBtn
        '
        Me.BrowserBtn.Checked = True
        Me.BrowserBtn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BrowserBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BrowserBtn.Image = CType(resources.GetObject("BrowserBtn.Image"), System.Drawing.Image)
        Me.BrowserBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BrowserBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BrowserBtn.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.BrowserBtn.MergeIndex = 0
        Me.BrowserBtn.Name = "BrowserBtn"
        Me.BrowserBtn.Padding = New System.Windows.Forms.Padding(2)
        Me.BrowserBtn.Size = New System.Drawing.Size(145, 32)
        Me.BrowserBtn.Text = "Browser"
        Me.BrowserBtn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CollectBtn
        '
        Me.CollectBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CollectBtn.Image = CType(resources.GetObject("CollectBtn.Image"), System.Drawing.Image)
        Me.CollectBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CollectBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CollectBtn.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.CollectBtn.MergeIndex = 1
        Me.CollectBtn.Name = "CollectBtn"
        Me.CollectBtn.Padding = New System.Windows.Forms.Padding(2)
        Me.CollectBtn.Size = New System.Drawing.Size(145, 32)
        Me.CollectBtn.Text = "Collect"
        Me.CollectBtn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RecordsBtn
        '
        Me.RecordsBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RecordsBtn.Image = CType(resources.GetObject("RecordsBtn.Image"), System.Drawing.Image)
        Me.RecordsBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RecordsBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RecordsBtn.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.RecordsBtn.MergeIndex = 2
        Me.RecordsBtn.Name = "RecordsBtn"
        Me.RecordsBtn.Padding = New System.Windows.Forms.Padding(2)
        Me.RecordsBtn.Size = New System.Drawing.Size(145, 32)
        Me.RecordsBtn.Text = "Records"
        Me.RecordsBtn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.ToolStripButton1.MergeIndex = 3
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Padding = New System.Windows.Forms.Padding(2)
        Me.ToolStripButton1.Size = New System.Drawing.Size(145, 32)
        Me.ToolStripButton1.Text = "Packing"
        Me.ToolStripButton1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ExpressBtn
        '
        Me.ExpressBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ExpressBtn.Image = CType(resources.GetObject("ExpressBtn.Image"), System.Drawing.Image)
        Me.ExpressBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ExpressBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExpressBtn.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.ExpressBtn.MergeIndex = 4
        Me.ExpressBtn.Name = "ExpressBtn"
        Me.ExpressBtn.Padding = New System.Windows.Forms.Padding(2)
        Me.ExpressBtn.Size = New System.Drawing.Size(145, 32)
        Me.ExpressBtn.Text = "Express"
        Me.ExpressBtn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StockBtn
        '
        Me.StockBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.StockBtn.Image = CType(resources.GetObject("StockBtn.Image"), System.Drawing.Image)
        Me.StockBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.StockBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StockBtn.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.StockBtn.MergeIndex = 5
        Me.StockBtn.Name = "StockBtn"
        Me.StockBtn.Padding = New System.Windows.Forms.Padding(2)
        Me.StockBtn.Size = New System.Drawing.Size(145, 32)
        Me.StockBtn.Text = "TrueSKU"
        Me.StockBtn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SyncBtn
        '
        Me.SyncBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SyncBtn.Image = CType(resources.GetObject("SyncBtn.Image"), System.Drawing.Image)
        Me.SyncBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SyncBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SyncBtn.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.SyncBtn.MergeIndex = 6
        Me.SyncBtn.Name = "SyncBtn"
        Me.SyncBtn.Padding = New System.Windows.Forms.Padding(2)
        Me.SyncBtn.Size = New System.Drawing.Size(145, 32)
        Me.SyncBtn.Text = "Syncing"
        Me.SyncBtn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PrintBtn
        '
        Me.PrintBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PrintBtn.Image = CType(resources.GetObject("PrintBtn.Image"), System.Drawing.Image)
        Me.PrintBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PrintBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintBtn.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.PrintBtn.MergeIndex = 7
        Me.PrintBtn.Name = "PrintBtn"
        Me.PrintBtn.Padding = New System.Windows.Forms.Padding(2)
        Me.PrintBtn.Size = New System.Drawing.Size(145, 32)
        Me.PrintBtn.Text = "Printing"
        Me.PrintBtn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EmailBtn
        '
        Me.EmailBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.EmailBtn.Image = CType(resources.GetObject("EmailBtn.Image"), System.Drawing.Image)
        Me.EmailBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.EmailBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EmailBtn.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.EmailBtn.MergeIndex = 8
        Me.EmailBtn.Name = "EmailBtn"
        Me.EmailBtn.Padding = New System.Windows.Forms.Padding(2)
        Me.EmailBtn.Size = New System.Drawing.Size(145, 32)
        Me.EmailBtn.Text = "Email"
        Me.EmailBtn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SenderBtn
        '
        Me.SenderBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SenderBtn.Image = CType(resources.GetObject("SenderBtn.Image"), System.Drawing.Image)
        Me.SenderBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SenderBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SenderBtn.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.SenderBtn.MergeIndex = 9
        Me.SenderBtn.Name = "SenderBtn"
        Me.SenderBtn.Padding = New System.Windows.Forms.Padding(2)
        Me.SenderBtn.Size = New System.Drawing.Size(145, 32)
        Me.SenderBtn.Text = "Shipper"
        Me.SenderBtn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'InvoiceBtn
        '
        Me.InvoiceBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.InvoiceBtn.Image = CType(resources.GetObject("InvoiceBtn.Image"), System.Drawing.Image)
        Me.InvoiceBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InvoiceBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.InvoiceBtn.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.InvoiceBtn.MergeIndex = 10
        Me.InvoiceBtn.Name = "InvoiceBtn"
        Me.InvoiceBtn.Padding = New System.Windows.Forms.Padding(2)
        Me.InvoiceBtn.Size = New System.Drawing.Size(145, 32)
        Me.InvoiceBtn.Text = "Invoice"
        Me.InvoiceBtn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SettingsBtn
        '
        Me.SettingsBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SettingsBtn.Image = CType(resources.GetObject("SettingsBtn.Image"), System.Drawing.Image)
        Me.SettingsBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SettingsBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SettingsBtn.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.SettingsBtn.MergeIndex = 11
        Me.SettingsBtn.Name = "SettingsBtn"
        Me.SettingsBtn.Padding = New System.Windows.Forms.Padding(2)
        Me.SettingsBtn.Size = New System.Drawing.Size(145, 32)
        Me.SettingsBtn.Text = "Features"
        Me.SettingsBtn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SystemBtn
        '
        Me.SystemBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SystemBtn.Image = CType(resources.GetObject("SystemBtn.Image"), System.Drawing.Image)
        Me.SystemBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SystemBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SystemBtn.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.SystemBtn.MergeIndex = 12
        Me.SystemBtn.Name = "SystemBtn"
        Me.SystemBtn.Padding = New System.Windows.Forms.Padding(2)
        Me.SystemBtn.Size = New System.Drawing.Size(145, 32)
        Me.SystemBtn.Text = "System"
        Me.SystemBtn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btHelp
        '
        Me.btHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btHelp.Image = CType(resources.GetObject("btHelp.Image"), System.Drawing.Image)
        Me.btHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btHelp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btHelp.Margin = New System.Windows.Forms.Padding(0)
        Me.btHelp.Name = "btHelp"
        Me.btHelp.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btHelp.Padding = New System.Windows.Forms.Padding(5)
        Me.btHelp.Size = New System.Drawing.Size(145, 38)
        Me.btHelp.Text = "Help"
        Me.btHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btHelp.ToolTipText = "Settings Help"
        '
        'LstVATNos
        '
        Me.LstVATNos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LstVATNos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstVATNos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LstVATNos.FormattingEnabled = True
        Me.LstVATNos.IntegralHeight = False
        Me.LstVATNos.ItemHeight = 17
        Me.LstVATNos.Location = New System.Drawing.Point(184, 509)
        Me.LstVATNos.Name = "LstVATNos"
        Me.tbCollect.SetRowSpan(Me.LstVATNos, 3)
        Me.LstVATNos.Size = New System.Drawing.Size(175, 102)
        Me.LstVATNos.TabIndex = 61
        Me.LstVATNos.Tag = ""
        '
        'VAT_Channels
        '
        Me.VAT_Channels.AcceptsReturn = True
        Me.VAT_Channels.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.VAT_Channels.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.VAT_Channels.Location = New System.Drawing.Point(185, 618)
        Me.VAT_Channels.Margin = New System.Windows.Forms.Padding(4)
        Me.VAT_Channels.Multiline = True
        Me.VAT_Channels.Name = "VAT_Channels"
        Me.tbCollect.SetRowSpan(Me.VAT_Channels, 2)
        Me.VAT_Channels.Size = New System.Drawing.Size(163, 56)
        Me.VAT_Channels.TabIndex = 5
        '
        'Collect_Priority
        '
        Me.Collect_Priority.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Collect_Priority.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Collect_Priority.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Collect_Priority.FormattingEnabled = True
        Me.Collect_Priority.IntegralHeight = False
        Me.Collect_Priority.ItemHeight = 17
        Me.Collect_Priority.Location = New System.Drawing.Point(184, 289)
        Me.Collect_Priority.Name = "Collect_Priority"
        Me.tbCollect.SetRowSpan(Me.Collect_Priority, 2)
        Me.Collect_Priority.Size = New System.Drawing.Size(175, 66)
        Me.Collect_Priority.TabIndex = 104
        Me.Collect_Priority.Tag = ""
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label34.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label34.Location = New System.Drawing.Point(365, 617)
        Me.Label34.Margin = New System.Windows.Forms.Padding(3)
        Me.Label34.Name = "Label34"
        Me.Label34.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label34.Size = New System.Drawing.Size(175, 30)
        Me.Label34.TabIndex = 120
        Me.Label34.Text = "All channels are Exc VAT"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label34.UseMnemonic = False
        '
        'Collect_BoxSize
        '
        Me.Collect_BoxSize.Appearance = System.Windows.Forms.Appearance.Button
        Me.Collect_BoxSize.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Collect_BoxSize.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Collect_BoxSize.Dock = System.Windows.Forms.DockStyle.Left
        Me.Collect_BoxSize.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Collect_BoxSize.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Collect_BoxSize.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Collect_BoxSize.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Collect_BoxSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Collect_BoxSize.Image = CType(resources.GetObject("Collect_BoxSize.Image"), System.Drawing.Image)
        Me.Collect_BoxSize.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Collect_BoxSize.Location = New System.Drawing.Point(546, 140)
        Me.Collect_BoxSize.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.Collect_BoxSize.Name = "Collect_BoxSize"
        Me.Collect_BoxSize.Size = New System.Drawing.Size(102, 32)
        Me.Collect_BoxSize.TabIndex = 119
        Me.Collect_BoxSize.Text = "No"
        Me.Collect_BoxSize.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Collect_BoxSize.UseVisualStyleBackColor = False
        Me.Collect_BoxSize.UseYesNo = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label33.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label33.Location = New System.Drawing.Point(3, 617)
        Me.Label33.Margin = New System.Windows.Forms.Padding(3)
        Me.Label33.Name = "Label33"
        Me.Label33.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label33.Size = New System.Drawing.Size(175, 30)
        Me.Label33.TabIndex = 118
        Me.Label33.Text = "Exc VAT channel names"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label33.UseMnemonic = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label32.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label32.Location = New System.Drawing.Point(3, 509)
        Me.Label32.Margin = New System.Windows.Forms.Padding(3)
        Me.Label32.Name = "Label32"
        Me.Label32.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label32.Size = New System.Drawing.Size(175, 30)
        Me.Label32.TabIndex = 117
        Me.Label32.Text = "Registered VAT countries"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label32.UseMnemonic = False
        '
        'VAT_SameEEC
        '
        Me.VAT_SameEEC.Appearance = System.Windows.Forms.Appearance.Button
        Me.VAT_SameEEC.BackColor = System.Drawing.Color.WhiteSmoke
        Me.VAT_SameEEC.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.VAT_SameEEC.Dock = System.Windows.Forms.DockStyle.Left
        Me.VAT_SameEEC.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.VAT_SameEEC.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.VAT_SameEEC.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.VAT_SameEEC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.VAT_SameEEC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.VAT_SameEEC.Image = CType(resources.GetObject("VAT_SameEEC.Image"), System.Drawing.Image)
        Me.VAT_SameEEC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.VAT_SameEEC.Location = New System.Drawing.Point(546, 472)
        Me.VAT_SameEEC.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.VAT_SameEEC.Name = "VAT_SameEEC"
        Me.VAT_SameEEC.Size = New System.Drawing.Size(102, 32)
        Me.VAT_SameEEC.TabIndex = 116
        Me.VAT_SameEEC.Text = "No"
        Me.VAT_SameEEC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.VAT_SameEEC.UseVisualStyleBackColor = False
        Me.VAT_SameEEC.UseYesNo = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label31.Location = New System.Drawing.Point(365, 473)
        Me.Label31.Margin = New System.Windows.Forms.Padding(3)
        Me.Label31.Name = "Label31"
        Me.Label31.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label31.Size = New System.Drawing.Size(175, 30)
        Me.Label31.TabIndex = 115
        Me.Label31.Text = "Use same total for non VAT"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label31.UseMnemonic = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label30.Location = New System.Drawing.Point(365, 437)
        Me.Label30.Margin = New System.Windows.Forms.Padding(3)
        Me.Label30.Name = "Label30"
        Me.Label30.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label30.Size = New System.Drawing.Size(175, 30)
        Me.Label30.TabIndex = 114
        Me.Label30.Text = "Flat rate VAT (%)"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label30.UseMnemonic = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label27.Location = New System.Drawing.Point(365, 509)
        Me.Label27.Margin = New System.Windows.Forms.Padding(3)
        Me.Label27.Name = "Label27"
        Me.Label27.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label27.Size = New System.Drawing.Size(175, 30)
        Me.Label27.TabIndex = 112
        Me.Label27.Text = "VAT No for selected row"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label27.UseMnemonic = False
        '
        'VAT_UseFlat
        '
        Me.VAT_UseFlat.Appearance = System.Windows.Forms.Appearance.Button
        Me.VAT_UseFlat.BackColor = System.Drawing.Color.WhiteSmoke
        Me.VAT_UseFlat.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.VAT_UseFlat.Dock = System.Windows.Forms.DockStyle.Left
        Me.VAT_UseFlat.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.VAT_UseFlat.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.VAT_UseFlat.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.VAT_UseFlat.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.VAT_UseFlat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.VAT_UseFlat.Image = CType(resources.GetObject("VAT_UseFlat.Image"), System.Drawing.Image)
        Me.VAT_UseFlat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.VAT_UseFlat.Location = New System.Drawing.Point(546, 400)
        Me.VAT_UseFlat.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.VAT_UseFlat.Name = "VAT_UseFlat"
        Me.VAT_UseFlat.Size = New System.Drawing.Size(102, 32)
        Me.VAT_UseFlat.TabIndex = 111
        Me.VAT_UseFlat.Text = "No"
        Me.VAT_UseFlat.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.VAT_UseFlat.UseVisualStyleBackColor = False
        Me.VAT_UseFlat.UseYesNo = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label29.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label29.Location = New System.Drawing.Point(365, 401)
        Me.Label29.Margin = New System.Windows.Forms.Padding(3)
        Me.Label29.Name = "Label29"
        Me.Label29.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label29.Size = New System.Drawing.Size(175, 30)
        Me.Label29.TabIndex = 110
        Me.Label29.Text = "Use flat rate VAT"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label29.UseMnemonic = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label26.Location = New System.Drawing.Point(3, 401)
        Me.Label26.Margin = New System.Windows.Forms.Padding(3)
        Me.Label26.Name = "Label26"
        Me.Label26.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label26.Size = New System.Drawing.Size(175, 30)
        Me.Label26.TabIndex = 108
        Me.Label26.Text = "Standard rate VAT (%)"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label26.UseMnemonic = False
        '
        'TxtVATNo
        '
        Me.TxtVATNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtVATNo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtVATNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtVATNo.Location = New System.Drawing.Point(367, 550)
        Me.TxtVATNo.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.TxtVATNo.Name = "TxtVATNo"
        Me.TxtVATNo.Size = New System.Drawing.Size(172, 18)
        Me.TxtVATNo.TabIndex = 59
        '
        'btDown
        '
        Me.btDown.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btDown.Dock = System.Windows.Forms.DockStyle.Left
        Me.btDown.Enabled = False
        Me.btDown.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btDown.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btDown.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btDown.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btDown.Location = New System.Drawing.Point(365, 325)
        Me.btDown.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.btDown.Name = "btDown"
        Me.btDown.Size = New System.Drawing.Size(102, 31)
        Me.btDown.TabIndex = 106
        Me.btDown.Text = "Move down"
        Me.btDown.UseVisualStyleBackColor = False
        '
        'btUp
        '
        Me.btUp.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btUp.Dock = System.Windows.Forms.DockStyle.Left
        Me.btUp.Enabled = False
        Me.btUp.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btUp.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btUp.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btUp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btUp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btUp.Location = New System.Drawing.Point(365, 289)
        Me.btUp.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.btUp.Name = "btUp"
        Me.btUp.Size = New System.Drawing.Size(102, 31)
        Me.btUp.TabIndex = 105
        Me.btUp.Text = "Move up"
        Me.btUp.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(3, 289)
        Me.Label12.Margin = New System.Windows.Forms.Padding(3)
        Me.Label12.Name = "Label12"
        Me.Label12.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label12.Size = New System.Drawing.Size(175, 30)
        Me.Label12.TabIndex = 103
        Me.Label12.Text = "Shipping method priority"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label12.UseMnemonic = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(365, 217)
        Me.Label11.Margin = New System.Windows.Forms.Padding(3)
        Me.Label11.Name = "Label11"
        Me.Label11.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label11.Size = New System.Drawing.Size(175, 30)
        Me.Label11.TabIndex = 102
        Me.Label11.Text = "Across all channels"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label11.UseMnemonic = False
        '
        'Collect_CombineAll
        '
        Me.Collect_CombineAll.Appearance = System.Windows.Forms.Appearance.Button
        Me.Collect_CombineAll.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Collect_CombineAll.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Collect_CombineAll.Dock = System.Windows.Forms.DockStyle.Left
        Me.Collect_CombineAll.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Collect_CombineAll.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Collect_CombineAll.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Collect_CombineAll.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Collect_CombineAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Collect_CombineAll.Image = CType(resources.GetObject("Collect_CombineAll.Image"), System.Drawing.Image)
        Me.Collect_CombineAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Collect_CombineAll.Location = New System.Drawing.Point(546, 216)
        Me.Collect_CombineAll.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.Collect_CombineAll.Name = "Collect_CombineAll"
        Me.Collect_CombineAll.Size = New System.Drawing.Size(102, 32)
        Me.Collect_CombineAll.TabIndex = 101
        Me.Collect_CombineAll.Text = "No"
        Me.Collect_CombineAll.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Collect_CombineAll.UseVisualStyleBackColor = False
        Me.Collect_CombineAll.UseYesNo = True
        '
        'VAT_FlatRate
        '
        Me.VAT_FlatRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.VAT_FlatRate.Dock = System.Windows.Forms.DockStyle.Left
        Me.VAT_FlatRate.Enabled = False
        Me.VAT_FlatRate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.VAT_FlatRate.Location = New System.Drawing.Point(548, 442)
        Me.VAT_FlatRate.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.VAT_FlatRate.Name = "VAT_FlatRate"
        Me.VAT_FlatRate.Size = New System.Drawing.Size(98, 18)
        Me.VAT_FlatRate.TabIndex = 2
        Me.VAT_FlatRate.Text = "0"
        Me.VAT_FlatRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(365, 253)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3)
        Me.Label10.Name = "Label10"
        Me.Label10.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label10.Size = New System.Drawing.Size(175, 30)
        Me.Label10.TabIndex = 100
        Me.Label10.Text = "Group by same address"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label10.UseMnemonic = False
        '
        'Collect_Group
        '
        Me.Collect_Group.Appearance = System.Windows.Forms.Appearance.Button
        Me.Collect_Group.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Collect_Group.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Collect_Group.Dock = System.Windows.Forms.DockStyle.Left
        Me.Collect_Group.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Collect_Group.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Collect_Group.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Collect_Group.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.Collect_Group.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Collect_Group.Image = CType(resources.GetObject("Collect_Group.Image"), System.Drawing.Image)
        Me.Collect_Group.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Collect_Group.Location = New System.Drawing.Point(546, 252)
        Me.Collect_Group.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.Collect_Group.Name = "Collect_Group"
        Me.Collect_Group.Size = New System.Drawing.Size(102, 32)
        Me.Collect_Group.TabIndex = 99
        Me.Collect_Group.Text = "No"
        Me.Collect_Group.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Collect_Group.UseVisualStyleBackColor = False
        Me.Collect_Group.UseYesNo = True
        '
        'VAT_ItemExc
        '
        Me.VAT_ItemExc.Appearance = System.Windows.Forms.Appearance.Button
        Me.VAT_ItemExc.BackColor = System.Drawing.Color.WhiteSmoke
        Me.VAT_ItemExc.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.VAT_ItemExc.Dock = System.Windows.Forms.DockStyle.Left
        Me.VAT_ItemExc.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.VAT_ItemExc.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.VAT_ItemExc.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.VAT_ItemExc.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.VAT_ItemExc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.VAT_ItemExc.Image = CType(resources.GetObject("VAT_ItemExc.Image"), System.Drawing.Image)
        Me.VAT_ItemExc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.VAT_ItemExc.Location = New System.Drawing.Point(546, 616)
        Me.VAT_ItemExc.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.VAT_ItemExc.Name = "VAT_ItemExc"
        Me.VAT_ItemExc.Size = New System.Drawing.Size(100, 32)
        Me.VAT_ItemExc.TabIndex = 97
        Me.VAT_ItemExc.Text = "No"
        Me.VAT_ItemExc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.VAT_ItemExc.UseVisualStyleBackColor = False
        Me.VAT_ItemExc.UseYesNo = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label25.Location = New System.Drawing.Point(365, 141)
        Me.Label25.Margin = New System.Windows.Forms.Padding(3)
        Me.Label25.Name = "Label25"
        Me.Label25.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label25.Size = New System.Drawing.Size(175, 30)
        Me.Label25.TabIndex = 96
        Me.Label25.Text = "Accurate carrier metrics"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VAT_Rate
        '
        Me.VAT_Rate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.VAT_Rate.Dock = System.Windows.Forms.DockStyle.Left
        Me.VAT_Rate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.VAT_Rate.Location = New System.Drawing.Point(186, 406)
        Me.VAT_Rate.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.VAT_Rate.Name = "VAT_Rate"
        Me.VAT_Rate.Size = New System.Drawing.Size(98, 18)
        Me.VAT_Rate.TabIndex = 0
        Me.VAT_Rate.Text = "20"
        Me.VAT_Rate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(365, 105)
        Me.Label23.Margin = New System.Windows.Forms.Padding(3)
        Me.Label23.Name = "Label23"
        Me.Label23.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label23.Size = New System.Drawing.Size(175, 30)
        Me.Label23.TabIndex = 95
        Me.Label23.Text = "Invert sort order"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(3, 69)
        Me.Label13.Margin = New System.Windows.Forms.Padding(3)
        Me.Label13.Name = "Label13"
        Me.Label13.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label13.Size = New System.Drawing.Size(175, 30)
        Me.Label13.TabIndex = 46
        Me.Label13.Text = "Delete custom after"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
        InitializeComponentPart8()
    End Sub
End Class
