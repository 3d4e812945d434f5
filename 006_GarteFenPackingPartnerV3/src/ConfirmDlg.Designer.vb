<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfirmDlg
    Inherits HelpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConfirmDlg))
		Me.tTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.cbAll = New System.Windows.Forms.CheckBox()
		Me.wbView = New System.Windows.Forms.WebBrowser()
		Me.cMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.cmCut = New System.Windows.Forms.ToolStripMenuItem()
		Me.cmCopy = New System.Windows.Forms.ToolStripMenuItem()
		Me.cmPaste = New System.Windows.Forms.ToolStripMenuItem()
		Me.tStrip = New GarteFen.PackingPartnerV3.ToolStripEx()
		Me.TxtFilter = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
		Me.btFilters = New System.Windows.Forms.ToolStripDropDownButton()
		Me.BtnInvert = New System.Windows.Forms.ToolStripButton()
		Me.SepPrint = New System.Windows.Forms.ToolStripSeparator()
		Me.BtnPrint = New System.Windows.Forms.ToolStripButton()
		Me.lbSearch = New System.Windows.Forms.ToolStripLabel()
		Me.txSearch = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
		Me.spTracking = New System.Windows.Forms.ToolStripSeparator()
		Me.lbFind = New System.Windows.Forms.ToolStripLabel()
		Me.txFind = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
		Me.lbTracking = New System.Windows.Forms.ToolStripLabel()
		Me.txTracking = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
		Me.BtnScan = New System.Windows.Forms.ToolStripButton()
		Me.BtnIds = New System.Windows.Forms.ToolStripButton()
		Me.BtnTracking = New System.Windows.Forms.ToolStripButton()
		Me.btHelp = New System.Windows.Forms.ToolStripLabel()
		Me.BtnPaste = New System.Windows.Forms.ToolStripButton()
		Me.BtnDelete = New System.Windows.Forms.ToolStripButton()
		Me.lbSend = New System.Windows.Forms.ToolStripLabel()
		Me.BoxSend = New GarteFen.Extensions.TSComboBox()
		Me.lbNote = New System.Windows.Forms.ToolStripLabel()
		Me.TxtNote = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
		Me.lbDate = New System.Windows.Forms.ToolStripLabel()
		Me.BoxDate = New GarteFen.Extensions.TSComboBox()
		Me.chOpt1 = New System.Windows.Forms.CheckBox()
		Me.chOpt2 = New System.Windows.Forms.CheckBox()
		Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
		Me.LblMessage = New System.Windows.Forms.ToolStripStatusLabel()
		Me.LblCaption = New System.Windows.Forms.ToolStripStatusLabel()
		Me.BtnRetry = New System.Windows.Forms.ToolStripDropDownButton()
		Me.BtnConfirm = New System.Windows.Forms.ToolStripDropDownButton()
		Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
		Me.tlHeader = New System.Windows.Forms.TableLayoutPanel()
		Me.hl9 = New System.Windows.Forms.Label()
		Me.hl8 = New System.Windows.Forms.Label()
		Me.hl6 = New System.Windows.Forms.Label()
		Me.hl5 = New System.Windows.Forms.Label()
		Me.hl4 = New System.Windows.Forms.Label()
		Me.hl7 = New System.Windows.Forms.Label()
		Me.hl2 = New System.Windows.Forms.Label()
		Me.hl1 = New System.Windows.Forms.Label()
		Me.hl3 = New System.Windows.Forms.Label()
		Me.cMenu.SuspendLayout()
		Me.tStrip.SuspendLayout()
		Me.sStrip.SuspendLayout()
		Me.tlHeader.SuspendLayout()
		Me.SuspendLayout()
		'
		'cbAll
		'
		Me.cbAll.AutoSize = True
		Me.cbAll.BackColor = System.Drawing.Color.Transparent
		Me.cbAll.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cbAll.Checked = True
		Me.cbAll.CheckState = System.Windows.Forms.CheckState.Checked
		Me.cbAll.Dock = System.Windows.Forms.DockStyle.Fill
		Me.cbAll.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cbAll.Location = New System.Drawing.Point(5, 5)
		Me.cbAll.Margin = New System.Windows.Forms.Padding(0)
		Me.cbAll.Name = "cbAll"
		Me.cbAll.Size = New System.Drawing.Size(60, 15)
		Me.cbAll.TabIndex = 0
		Me.cbAll.TabStop = False
		Me.tTip.SetToolTip(Me.cbAll, "Shift+click to invert")
		Me.cbAll.UseVisualStyleBackColor = False
		'
		'wbView
		'
		Me.wbView.AllowNavigation = False
		Me.wbView.AllowWebBrowserDrop = False
		Me.wbView.ContextMenuStrip = Me.cMenu
		Me.wbView.Dock = System.Windows.Forms.DockStyle.Fill
		Me.wbView.IsWebBrowserContextMenuEnabled = False
		Me.wbView.Location = New System.Drawing.Point(2, 71)
		Me.wbView.MinimumSize = New System.Drawing.Size(20, 20)
		Me.wbView.Name = "wbView"
		Me.wbView.ScriptErrorsSuppressed = True
		Me.wbView.Size = New System.Drawing.Size(940, 440)
		Me.wbView.TabIndex = 1
		Me.wbView.TabStop = False
		Me.wbView.WebBrowserShortcutsEnabled = False
		'
		'cMenu
		'
		Me.cMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmCut, Me.cmCopy, Me.cmPaste})
		Me.cMenu.Name = "cMenu"
		Me.cMenu.Size = New System.Drawing.Size(107, 82)
		'
		'cmCut
		'
		Me.cmCut.Image = My.Resources.Resources.cut
		Me.cmCut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmCut.Name = "cmCut"
		Me.cmCut.Size = New System.Drawing.Size(106, 26)
		Me.cmCut.Text = "Cut"
		'
		'cmCopy
		'
		Me.cmCopy.Image = My.Resources.Resources.copy
		Me.cmCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmCopy.Name = "cmCopy"
		Me.cmCopy.Size = New System.Drawing.Size(106, 26)
		Me.cmCopy.Text = "Copy"
		'
		'cmPaste
		'
		Me.cmPaste.Image = My.Resources.Resources.paste
		Me.cmPaste.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.cmPaste.Name = "cmPaste"
		Me.cmPaste.Size = New System.Drawing.Size(106, 26)
		Me.cmPaste.Text = "Paste"
		'
		'tStrip
		'
		Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
		Me.tStrip.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.tStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
		Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TxtFilter, Me.btFilters, Me.BtnInvert, Me.SepPrint, Me.BtnPrint, Me.lbSearch, Me.txSearch, Me.spTracking, Me.lbFind, Me.txFind, Me.lbTracking, Me.txTracking, Me.BtnScan, Me.BtnIds, Me.BtnTracking, Me.btHelp, Me.BtnPaste, Me.BtnDelete, Me.lbSend, Me.BoxSend, Me.lbNote, Me.TxtNote, Me.lbDate, Me.BoxDate})
		Me.tStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
		Me.tStrip.Location = New System.Drawing.Point(2, 2)
		Me.tStrip.Name = "tStrip"
		Me.tStrip.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
		Me.tStrip.Size = New System.Drawing.Size(940, 44)
		Me.tStrip.TabIndex = 0
		Me.tStrip.TabStop = True
		'
		'TxtFilter
		'
		Me.TxtFilter.AcceptsReturn = True
		Me.TxtFilter.AcceptsTab = True
		Me.TxtFilter.AutoSize = False
		Me.TxtFilter.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.TxtFilter.CausesValidation = False
		Me.TxtFilter.ClearVisible = True
		Me.TxtFilter.Delay = 700
		Me.TxtFilter.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TxtFilter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.TxtFilter.HideSelection = False
		Me.TxtFilter.Margin = New System.Windows.Forms.Padding(0)
		Me.TxtFilter.MinWidth = 150
		Me.TxtFilter.Name = "TxtFilter"
		Me.TxtFilter.Padding = New System.Windows.Forms.Padding(4)
		Me.TxtFilter.Prompt = "Filter rows"
		Me.TxtFilter.SelectOnFocus = True
		Me.TxtFilter.Size = New System.Drawing.Size(150, 26)
		'
		'btFilters
		'
		Me.btFilters.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btFilters.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.btFilters.Image = CType(resources.GetObject("btFilters.Image"), System.Drawing.Image)
		Me.btFilters.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.btFilters.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.btFilters.Margin = New System.Windows.Forms.Padding(0)
		Me.btFilters.Name = "btFilters"
		Me.btFilters.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
		Me.btFilters.Size = New System.Drawing.Size(48, 47)
		Me.btFilters.Text = "Filter"
		Me.btFilters.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.btFilters.ToolTipText = "Filters"
		Me.btFilters.Visible = False
		'
		'BtnInvert
		'
		Me.BtnInvert.CheckOnClick = True
		Me.BtnInvert.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BtnInvert.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.BtnInvert.Image = CType(resources.GetObject("BtnInvert.Image"), System.Drawing.Image)
		Me.BtnInvert.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.BtnInvert.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.BtnInvert.Margin = New System.Windows.Forms.Padding(0)
		Me.BtnInvert.Name = "BtnInvert"
		Me.BtnInvert.Size = New System.Drawing.Size(41, 44)
		Me.BtnInvert.Text = "Invert"
		Me.BtnInvert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'SepPrint
		'
		Me.SepPrint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.SepPrint.Name = "SepPrint"
		Me.SepPrint.Size = New System.Drawing.Size(6, 47)
		Me.SepPrint.Visible = False
		'
		'BtnPrint
		'
		Me.BtnPrint.CheckOnClick = True
		Me.BtnPrint.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BtnPrint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.BtnPrint.Image = CType(resources.GetObject("BtnPrint.Image"), System.Drawing.Image)
		Me.BtnPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.BtnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.BtnPrint.Margin = New System.Windows.Forms.Padding(0)
		Me.BtnPrint.Name = "BtnPrint"
		Me.BtnPrint.Size = New System.Drawing.Size(36, 47)
		Me.BtnPrint.Text = "Print"
		Me.BtnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.BtnPrint.ToolTipText = "Print"
		Me.BtnPrint.Visible = False
		'
		'lbSearch
		'
		Me.lbSearch.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lbSearch.Name = "lbSearch"
		Me.lbSearch.Size = New System.Drawing.Size(30, 44)
		Me.lbSearch.Text = "Find"
		Me.lbSearch.Visible = False
		'
		'txSearch
		'
		Me.txSearch.AcceptsReturn = True
		Me.txSearch.AcceptsTab = True
		Me.txSearch.AutoSize = False
		Me.txSearch.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txSearch.ClearVisible = False
		Me.txSearch.Delay = 700
		Me.txSearch.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.txSearch.MinWidth = 120
		Me.txSearch.Name = "txSearch"
		Me.txSearch.Padding = New System.Windows.Forms.Padding(4)
		Me.txSearch.Prompt = Nothing
		Me.txSearch.SelectOnFocus = True
		Me.txSearch.Size = New System.Drawing.Size(120, 26)
		Me.txSearch.Visible = False
		'
		'spTracking
		'
		Me.spTracking.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.spTracking.Name = "spTracking"
		Me.spTracking.Size = New System.Drawing.Size(6, 47)
		Me.spTracking.Visible = False
		'
		'lbFind
		'
		Me.lbFind.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbFind.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lbFind.Name = "lbFind"
		Me.lbFind.Size = New System.Drawing.Size(18, 44)
		Me.lbFind.Text = "ID"
		Me.lbFind.Visible = False
		'
		'txFind
		'
		Me.txFind.AcceptsReturn = True
		Me.txFind.AcceptsTab = True
		Me.txFind.AutoSize = False
		Me.txFind.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txFind.ClearVisible = False
		Me.txFind.Delay = 700
		Me.txFind.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txFind.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.txFind.MinWidth = 120
		Me.txFind.Name = "txFind"
		Me.txFind.Padding = New System.Windows.Forms.Padding(4)
		Me.txFind.Prompt = Nothing
		Me.txFind.SelectOnFocus = True
		Me.txFind.Size = New System.Drawing.Size(120, 26)
		Me.txFind.Visible = False
		'
		'lbTracking
		'
		Me.lbTracking.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbTracking.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lbTracking.Name = "lbTracking"
		Me.lbTracking.Size = New System.Drawing.Size(51, 44)
		Me.lbTracking.Text = "Tracking"
		Me.lbTracking.Visible = False
		'
		'txTracking
		'
		Me.txTracking.AcceptsReturn = True
		Me.txTracking.AcceptsTab = True
		Me.txTracking.AutoSize = False
		Me.txTracking.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txTracking.ClearVisible = False
		Me.txTracking.Delay = 700
		Me.txTracking.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txTracking.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.txTracking.MinWidth = 120
		Me.txTracking.Name = "txTracking"
		Me.txTracking.Padding = New System.Windows.Forms.Padding(4)
		Me.txTracking.Prompt = Nothing
		Me.txTracking.SelectOnFocus = True
		Me.txTracking.Size = New System.Drawing.Size(120, 26)
		Me.txTracking.Visible = False
		'
		'BtnScan
		'
		Me.BtnScan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.BtnScan.Enabled = False
		Me.BtnScan.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BtnScan.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.BtnScan.Image = CType(resources.GetObject("BtnScan.Image"), System.Drawing.Image)
		Me.BtnScan.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.BtnScan.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.BtnScan.Margin = New System.Windows.Forms.Padding(0)
		Me.BtnScan.Name = "BtnScan"
		Me.BtnScan.Size = New System.Drawing.Size(24, 47)
		Me.BtnScan.Text = "Mark"
		Me.BtnScan.Visible = False
		'
		'BtnIds
		'
		Me.BtnIds.CheckOnClick = True
		Me.BtnIds.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BtnIds.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.BtnIds.Image = CType(resources.GetObject("BtnIds.Image"), System.Drawing.Image)
		Me.BtnIds.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.BtnIds.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.BtnIds.Margin = New System.Windows.Forms.Padding(0)
		Me.BtnIds.Name = "BtnIds"
		Me.BtnIds.Size = New System.Drawing.Size(74, 47)
		Me.BtnIds.Text = "No Tracking"
		Me.BtnIds.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.BtnIds.Visible = False
		'
		'BtnTracking
		'
		Me.BtnTracking.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BtnTracking.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.BtnTracking.Image = CType(resources.GetObject("BtnTracking.Image"), System.Drawing.Image)
		Me.BtnTracking.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.BtnTracking.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.BtnTracking.Margin = New System.Windows.Forms.Padding(0)
		Me.BtnTracking.Name = "BtnTracking"
		Me.BtnTracking.Size = New System.Drawing.Size(93, 47)
		Me.BtnTracking.Text = "Import Tracking"
		Me.BtnTracking.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.BtnTracking.Visible = False
		'
		'btHelp
		'
		Me.btHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.btHelp.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.btHelp.IsLink = True
		Me.btHelp.Name = "btHelp"
		Me.btHelp.Size = New System.Drawing.Size(32, 41)
		Me.btHelp.Text = "Help"
		'
		'BtnPaste
		'
		Me.BtnPaste.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BtnPaste.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.BtnPaste.Image = CType(resources.GetObject("BtnPaste.Image"), System.Drawing.Image)
		Me.BtnPaste.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.BtnPaste.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.BtnPaste.Name = "BtnPaste"
		Me.BtnPaste.Size = New System.Drawing.Size(86, 44)
		Me.BtnPaste.Text = "Paste Tracking"
		Me.BtnPaste.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.BtnPaste.Visible = False
		'
		'BtnDelete
		'
		Me.BtnDelete.Enabled = False
		Me.BtnDelete.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BtnDelete.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.BtnDelete.Image = CType(resources.GetObject("BtnDelete.Image"), System.Drawing.Image)
		Me.BtnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.BtnDelete.Name = "BtnDelete"
		Me.BtnDelete.Size = New System.Drawing.Size(91, 44)
		Me.BtnDelete.Text = "Delete Selected"
		Me.BtnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.BtnDelete.Visible = False
		'
		'lbSend
		'
		Me.lbSend.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.lbSend.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbSend.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lbSend.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.lbSend.Name = "lbSend"
		Me.lbSend.Size = New System.Drawing.Size(48, 41)
		Me.lbSend.Text = "Send To"
		Me.lbSend.Visible = False
		'
		'BoxSend
		'
		Me.BoxSend.AutoSize = False
		Me.BoxSend.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.BoxSend.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BoxSend.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.BoxSend.Margin = New System.Windows.Forms.Padding(0)
		Me.BoxSend.Name = "BoxSend"
		Me.BoxSend.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.BoxSend.SelectedIndex = -1
		Me.BoxSend.Size = New System.Drawing.Size(120, 26)
		Me.BoxSend.Visible = False
		'
		'lbNote
		'
		Me.lbNote.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbNote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lbNote.Name = "lbNote"
		Me.lbNote.Size = New System.Drawing.Size(33, 41)
		Me.lbNote.Text = "Note"
		Me.lbNote.Visible = False
		'
		'TxtNote
		'
		Me.TxtNote.AcceptsReturn = True
		Me.TxtNote.AcceptsTab = True
		Me.TxtNote.AutoSize = False
		Me.TxtNote.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.TxtNote.ClearVisible = False
		Me.TxtNote.Delay = 700
		Me.TxtNote.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TxtNote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.TxtNote.MinWidth = 100
		Me.TxtNote.Name = "TxtNote"
		Me.TxtNote.Padding = New System.Windows.Forms.Padding(4)
		Me.TxtNote.Prompt = Nothing
		Me.TxtNote.SelectOnFocus = True
		Me.TxtNote.Size = New System.Drawing.Size(104, 26)
		Me.TxtNote.Visible = False
		'
		'lbDate
		'
		Me.lbDate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lbDate.Name = "lbDate"
		Me.lbDate.Size = New System.Drawing.Size(60, 41)
		Me.lbDate.Text = "Send Date"
		Me.lbDate.Visible = False
		'
		'BoxDate
		'
		Me.BoxDate.AutoSize = False
		Me.BoxDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.BoxDate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BoxDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.BoxDate.Margin = New System.Windows.Forms.Padding(0)
		Me.BoxDate.Name = "BoxDate"
		Me.BoxDate.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.BoxDate.SelectedIndex = -1
		Me.BoxDate.Size = New System.Drawing.Size(120, 26)
		Me.BoxDate.Visible = False
		'
		'chOpt1
		'
		Me.chOpt1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.chOpt1.AutoSize = True
		Me.chOpt1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chOpt1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chOpt1.Location = New System.Drawing.Point(5, 521)
		Me.chOpt1.Name = "chOpt1"
		Me.chOpt1.Size = New System.Drawing.Size(25, 13)
		Me.chOpt1.TabIndex = 70
		Me.chOpt1.UseVisualStyleBackColor = True
		Me.chOpt1.Visible = False
		'
		'chOpt2
		'
		Me.chOpt2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.chOpt2.AutoSize = True
		Me.chOpt2.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chOpt2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chOpt2.Location = New System.Drawing.Point(5, 543)
		Me.chOpt2.Name = "chOpt2"
		Me.chOpt2.Size = New System.Drawing.Size(25, 13)
		Me.chOpt2.TabIndex = 71
		Me.chOpt2.UseVisualStyleBackColor = True
		Me.chOpt2.Visible = False
		'
		'sStrip
		'
		Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
		Me.sStrip.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblMessage, Me.LblCaption, Me.BtnRetry, Me.BtnConfirm, Me.BtnCancel})
		Me.sStrip.Location = New System.Drawing.Point(2, 511)
		Me.sStrip.Name = "sStrip"
		Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
		Me.sStrip.Size = New System.Drawing.Size(940, 48)
		Me.sStrip.Stretch = False
		Me.sStrip.TabIndex = 16
		Me.sStrip.Text = "Confirm"
		'
		'LblMessage
		'
		Me.LblMessage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.LblMessage.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LblMessage.Margin = New System.Windows.Forms.Padding(30, 5, 0, 5)
		Me.LblMessage.Name = "LblMessage"
		Me.LblMessage.Size = New System.Drawing.Size(748, 38)
		Me.LblMessage.Spring = True
		'
		'LblCaption
		'
		Me.LblCaption.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.LblCaption.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LblCaption.Name = "LblCaption"
		Me.LblCaption.Size = New System.Drawing.Size(0, 43)
		'
		'BtnRetry
		'
		Me.BtnRetry.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.BtnRetry.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.BtnRetry.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BtnRetry.Image = CType(resources.GetObject("BtnRetry.Image"), System.Drawing.Image)
		Me.BtnRetry.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.BtnRetry.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
		Me.BtnRetry.Name = "BtnRetry"
		Me.BtnRetry.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
		Me.BtnRetry.ShowDropDownArrow = False
		Me.BtnRetry.Size = New System.Drawing.Size(58, 28)
		Me.BtnRetry.Text = "Retry"
		Me.BtnRetry.Visible = False
		'
		'BtnConfirm
		'
		Me.BtnConfirm.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.BtnConfirm.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.BtnConfirm.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BtnConfirm.Image = CType(resources.GetObject("BtnConfirm.Image"), System.Drawing.Image)
		Me.BtnConfirm.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.BtnConfirm.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
		Me.BtnConfirm.Name = "BtnConfirm"
		Me.BtnConfirm.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
		Me.BtnConfirm.ShowDropDownArrow = False
		Me.BtnConfirm.Size = New System.Drawing.Size(73, 28)
		Me.BtnConfirm.Text = "Confirm"
		'
		'BtnCancel
		'
		Me.BtnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.BtnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.BtnCancel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"), System.Drawing.Image)
		Me.BtnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.BtnCancel.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
		Me.BtnCancel.Name = "BtnCancel"
		Me.BtnCancel.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
		Me.BtnCancel.ShowDropDownArrow = False
		Me.BtnCancel.Size = New System.Drawing.Size(66, 28)
		Me.BtnCancel.Text = "Cancel"
		'
		'tlHeader
		'
		Me.tlHeader.AutoSize = True
		Me.tlHeader.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.tlHeader.BackColor = System.Drawing.Color.Gainsboro
		Me.tlHeader.ColumnCount = 11
		Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
		Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
		Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
		Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
		Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
		Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
		Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
		Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
		Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
		Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
		Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.tlHeader.Controls.Add(Me.hl9, 9, 0)
		Me.tlHeader.Controls.Add(Me.hl8, 8, 0)
		Me.tlHeader.Controls.Add(Me.hl6, 6, 0)
		Me.tlHeader.Controls.Add(Me.hl5, 5, 0)
		Me.tlHeader.Controls.Add(Me.hl4, 4, 0)
		Me.tlHeader.Controls.Add(Me.hl7, 7, 0)
		Me.tlHeader.Controls.Add(Me.hl2, 2, 0)
		Me.tlHeader.Controls.Add(Me.hl1, 1, 0)
		Me.tlHeader.Controls.Add(Me.cbAll, 0, 0)
		Me.tlHeader.Controls.Add(Me.hl3, 3, 0)
		Me.tlHeader.Dock = System.Windows.Forms.DockStyle.Top
		Me.tlHeader.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tlHeader.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
		Me.tlHeader.Location = New System.Drawing.Point(2, 46)
		Me.tlHeader.Margin = New System.Windows.Forms.Padding(0)
		Me.tlHeader.Name = "tlHeader"
		Me.tlHeader.Padding = New System.Windows.Forms.Padding(5)
		Me.tlHeader.RowCount = 1
		Me.tlHeader.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tlHeader.Size = New System.Drawing.Size(940, 25)
		Me.tlHeader.TabIndex = 11
		'
		'hl9
		'
		Me.hl9.AutoSize = True
		Me.hl9.BackColor = System.Drawing.Color.Transparent
		Me.hl9.Dock = System.Windows.Forms.DockStyle.Fill
		Me.hl9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.hl9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.hl9.Location = New System.Drawing.Point(548, 5)
		Me.hl9.Name = "hl9"
		Me.hl9.Size = New System.Drawing.Size(54, 15)
		Me.hl9.TabIndex = 9
		Me.hl9.Text = "Label9"
		Me.hl9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.hl9.UseMnemonic = False
		Me.hl9.Visible = False
		'
		'hl8
		'
		Me.hl8.AutoSize = True
		Me.hl8.BackColor = System.Drawing.Color.Transparent
		Me.hl8.Dock = System.Windows.Forms.DockStyle.Fill
		Me.hl8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.hl8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.hl8.Location = New System.Drawing.Point(488, 5)
		Me.hl8.Name = "hl8"
		Me.hl8.Size = New System.Drawing.Size(54, 15)
		Me.hl8.TabIndex = 8
		Me.hl8.Text = "Label8"
		Me.hl8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.hl8.UseMnemonic = False
		Me.hl8.Visible = False
		'
		'hl6
		'
		Me.hl6.AutoSize = True
		Me.hl6.BackColor = System.Drawing.Color.Transparent
		Me.hl6.Dock = System.Windows.Forms.DockStyle.Fill
		Me.hl6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.hl6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.hl6.Location = New System.Drawing.Point(368, 5)
		Me.hl6.Name = "hl6"
		Me.hl6.Size = New System.Drawing.Size(54, 15)
		Me.hl6.TabIndex = 7
		Me.hl6.Text = "Label6"
		Me.hl6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.hl6.UseMnemonic = False
		Me.hl6.Visible = False
		'
		'hl5
		'
		Me.hl5.AutoSize = True
		Me.hl5.BackColor = System.Drawing.Color.Transparent
		Me.hl5.Dock = System.Windows.Forms.DockStyle.Fill
		Me.hl5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.hl5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.hl5.Location = New System.Drawing.Point(308, 5)
		Me.hl5.Name = "hl5"
		Me.hl5.Size = New System.Drawing.Size(54, 15)
		Me.hl5.TabIndex = 6
		Me.hl5.Text = "Label5"
		Me.hl5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.hl5.UseMnemonic = False
		Me.hl5.Visible = False
		'
		'hl4
		'
		Me.hl4.AutoSize = True
		Me.hl4.BackColor = System.Drawing.Color.Transparent
		Me.hl4.Dock = System.Windows.Forms.DockStyle.Fill
		Me.hl4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.hl4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.hl4.Location = New System.Drawing.Point(248, 5)
		Me.hl4.Name = "hl4"
		Me.hl4.Size = New System.Drawing.Size(54, 15)
		Me.hl4.TabIndex = 5
		Me.hl4.Text = "Label4"
		Me.hl4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.hl4.UseMnemonic = False
		Me.hl4.Visible = False
		'
		'hl7
		'
		Me.hl7.AutoSize = True
		Me.hl7.BackColor = System.Drawing.Color.Transparent
		Me.hl7.Dock = System.Windows.Forms.DockStyle.Fill
		Me.hl7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.hl7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.hl7.Location = New System.Drawing.Point(428, 5)
		Me.hl7.Name = "hl7"
		Me.hl7.Size = New System.Drawing.Size(54, 15)
		Me.hl7.TabIndex = 3
		Me.hl7.Text = "Label7"
		Me.hl7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.hl7.UseMnemonic = False
		Me.hl7.Visible = False
		'
		'hl2
		'
		Me.hl2.AutoSize = True
		Me.hl2.BackColor = System.Drawing.Color.Transparent
		Me.hl2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.hl2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.hl2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.hl2.Location = New System.Drawing.Point(128, 5)
		Me.hl2.Name = "hl2"
		Me.hl2.Size = New System.Drawing.Size(54, 15)
		Me.hl2.TabIndex = 2
		Me.hl2.Text = "Label2"
		Me.hl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.hl2.UseMnemonic = False
		Me.hl2.Visible = False
		'
		'hl1
		'
		Me.hl1.AutoSize = True
		Me.hl1.BackColor = System.Drawing.Color.Transparent
		Me.hl1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.hl1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.hl1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.hl1.Location = New System.Drawing.Point(68, 5)
		Me.hl1.Name = "hl1"
		Me.hl1.Size = New System.Drawing.Size(54, 15)
		Me.hl1.TabIndex = 1
		Me.hl1.Text = "Label1"
		Me.hl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.hl1.UseMnemonic = False
		Me.hl1.Visible = False
		'
		'hl3
		'
		Me.hl3.AutoSize = True
		Me.hl3.BackColor = System.Drawing.Color.Transparent
		Me.hl3.Dock = System.Windows.Forms.DockStyle.Fill
		Me.hl3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.hl3.Location = New System.Drawing.Point(188, 5)
		Me.hl3.Name = "hl3"
		Me.hl3.Size = New System.Drawing.Size(54, 15)
		Me.hl3.TabIndex = 4
		Me.hl3.Text = "Label3"
		Me.hl3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.hl3.Visible = False
		'
		'ConfirmDlg
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.Color.WhiteSmoke
		Me.ClientSize = New System.Drawing.Size(944, 561)
		Me.Controls.Add(Me.chOpt1)
		Me.Controls.Add(Me.chOpt2)
		Me.Controls.Add(Me.wbView)
		Me.Controls.Add(Me.sStrip)
		Me.Controls.Add(Me.tlHeader)
		Me.Controls.Add(Me.tStrip)
		Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "ConfirmDlg"
		Me.Padding = New System.Windows.Forms.Padding(2)
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Confirm Action"
		Me.cMenu.ResumeLayout(False)
		Me.tStrip.ResumeLayout(False)
		Me.tStrip.PerformLayout()
		Me.sStrip.ResumeLayout(False)
		Me.sStrip.PerformLayout()
		Me.tlHeader.ResumeLayout(False)
		Me.tlHeader.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

	Public WithEvents tlHeader As TableLayoutPanel
	Public WithEvents hl7 As Label
	Public WithEvents hl2 As Label
	Public WithEvents hl1 As Label
	Public WithEvents cbAll As CheckBox
	Public WithEvents hl3 As Label
	Public WithEvents hl6 As Label
	Public WithEvents hl5 As Label
	Public WithEvents hl4 As Label
	Public WithEvents hl8 As Label
	Public WithEvents tTip As ToolTip
	Public WithEvents hl9 As Label
	Public WithEvents spTracking As ToolStripSeparator
	Public WithEvents lbTracking As ToolStripLabel
	Public WithEvents BtnTracking As ToolStripButton
	Public WithEvents btHelp As ToolStripLabel
	Public WithEvents lbFind As ToolStripLabel
	Public WithEvents cMenu As ContextMenuStrip
	Public WithEvents cmCut As ToolStripMenuItem
	Public WithEvents cmCopy As ToolStripMenuItem
	Public WithEvents cmPaste As ToolStripMenuItem
	Public WithEvents lbSend As ToolStripLabel
	Public WithEvents BtnPaste As ToolStripButton
	Public WithEvents lbNote As ToolStripLabel
	Public WithEvents wbView As WebBrowser
	Public WithEvents BtnDelete As ToolStripButton
	Public WithEvents TxtFilter As TSInputBox
	Public WithEvents txSearch As TSInputBox
	Public WithEvents lbSearch As ToolStripLabel
	Public WithEvents BtnScan As ToolStripButton
	Public WithEvents BtnIds As ToolStripButton
	Public WithEvents BtnInvert As ToolStripButton
	Public WithEvents lbDate As ToolStripLabel
    Friend WithEvents SepPrint As ToolStripSeparator
    Public WithEvents BtnPrint As ToolStripButton
    Friend WithEvents btFilters As ToolStripDropDownButton
    Public WithEvents txFind As TSInputBox
    Public WithEvents txTracking As TSInputBox
    Public WithEvents TxtNote As TSInputBox
	Public WithEvents BoxSend As GarteFen.Extensions.TSComboBox
	Public WithEvents BoxDate As GarteFen.Extensions.TSComboBox
    Friend WithEvents LblMessage As ToolStripStatusLabel
    Friend WithEvents LblCaption As ToolStripStatusLabel
    Public WithEvents chOpt2 As CheckBox
    Public WithEvents chOpt1 As CheckBox
    Public WithEvents tStrip As ToolStripEx
    Friend WithEvents sStrip As StatusStripEx
    Public WithEvents BtnRetry As ToolStripDropDownButton
    Public WithEvents BtnConfirm As ToolStripDropDownButton
    Public WithEvents BtnCancel As ToolStripDropDownButton
End Class
