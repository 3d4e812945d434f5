<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DemandLabelDlg
    Inherits GarteFen.PackingPartnerV3.HelpForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DemandLabelDlg))
        Me.cMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlHeader = New System.Windows.Forms.TableLayoutPanel()
        Me.hl9 = New System.Windows.Forms.Label()
        Me.hl8 = New System.Windows.Forms.Label()
        Me.hl6 = New System.Windows.Forms.Label()
        Me.hl5 = New System.Windows.Forms.Label()
        Me.hl4 = New System.Windows.Forms.Label()
        Me.hl7 = New System.Windows.Forms.Label()
        Me.hl2 = New System.Windows.Forms.Label()
        Me.hl1 = New System.Windows.Forms.Label()
        Me.cbAll = New System.Windows.Forms.CheckBox()
        Me.hl3 = New System.Windows.Forms.Label()
        Me.tTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tStrip = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.TxtFilter = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.btFilters = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnInvert = New System.Windows.Forms.ToolStripButton()
        Me.SepSend = New System.Windows.Forms.ToolStripSeparator()
        Me.LblSend = New System.Windows.Forms.ToolStripLabel()
        Me.BoxSend = New GarteFen.Extensions.TSComboBox()
        Me.SepSize = New System.Windows.Forms.ToolStripSeparator()
        Me.LblH = New System.Windows.Forms.ToolStripLabel()
        Me.TxtH = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.LblW = New System.Windows.Forms.ToolStripLabel()
        Me.TxtW = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.LblD = New System.Windows.Forms.ToolStripLabel()
        Me.TxtD = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.LblMM = New System.Windows.Forms.ToolStripLabel()
        Me.BtnSize = New System.Windows.Forms.ToolStripButton()
        Me.SepWeight = New System.Windows.Forms.ToolStripSeparator()
        Me.TxtKg = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.LblKg = New System.Windows.Forms.ToolStripLabel()
        Me.BtnWeight = New System.Windows.Forms.ToolStripButton()
        Me.BtnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.BtnIssues = New System.Windows.Forms.ToolStripButton()
        Me.BtnFailed = New System.Windows.Forms.ToolStripButton()
        Me.Help = New System.Windows.Forms.HelpProvider()
        Me.wbView = New System.Windows.Forms.WebBrowser()
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.LblMessage = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblCaption = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.cMenu.SuspendLayout
        Me.tlHeader.SuspendLayout
        Me.tStrip.SuspendLayout
        Me.sStrip.SuspendLayout
        Me.SuspendLayout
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
        'tlHeader
        '
        Me.tlHeader.AutoSize = true
        Me.tlHeader.BackColor = System.Drawing.Color.Gainsboro
        Me.tlHeader.ColumnCount = 11
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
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
        Me.tlHeader.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tlHeader.Location = New System.Drawing.Point(2, 53)
        Me.tlHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.tlHeader.Name = "tlHeader"
        Me.tlHeader.RowCount = 1
        Me.tlHeader.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.tlHeader.Size = New System.Drawing.Size(960, 28)
        Me.tlHeader.TabIndex = 16
        '
        'hl9
        '
        Me.hl9.AutoSize = true
        Me.hl9.BackColor = System.Drawing.Color.Transparent
        Me.hl9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl9.Location = New System.Drawing.Point(543, 0)
        Me.hl9.Name = "hl9"
        Me.hl9.Size = New System.Drawing.Size(54, 28)
        Me.hl9.TabIndex = 9
        Me.hl9.Text = "Label9"
        Me.hl9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl9.UseMnemonic = false
        Me.hl9.Visible = false
        '
        'hl8
        '
        Me.hl8.AutoSize = true
        Me.hl8.BackColor = System.Drawing.Color.Transparent
        Me.hl8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl8.Location = New System.Drawing.Point(483, 0)
        Me.hl8.Name = "hl8"
        Me.hl8.Size = New System.Drawing.Size(54, 28)
        Me.hl8.TabIndex = 8
        Me.hl8.Text = "Label8"
        Me.hl8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl8.UseMnemonic = false
        Me.hl8.Visible = false
        '
        'hl6
        '
        Me.hl6.AutoSize = true
        Me.hl6.BackColor = System.Drawing.Color.Transparent
        Me.hl6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl6.Location = New System.Drawing.Point(363, 0)
        Me.hl6.Name = "hl6"
        Me.hl6.Size = New System.Drawing.Size(54, 28)
        Me.hl6.TabIndex = 7
        Me.hl6.Text = "Label6"
        Me.hl6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl6.UseMnemonic = false
        Me.hl6.Visible = false
        '
        'hl5
        '
        Me.hl5.AutoSize = true
        Me.hl5.BackColor = System.Drawing.Color.Transparent
        Me.hl5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl5.Location = New System.Drawing.Point(303, 0)
        Me.hl5.Name = "hl5"
        Me.hl5.Size = New System.Drawing.Size(54, 28)
        Me.hl5.TabIndex = 6
        Me.hl5.Text = "Label5"
        Me.hl5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl5.UseMnemonic = false
        Me.hl5.Visible = false
        '
        'hl4
        '
        Me.hl4.AutoSize = true
        Me.hl4.BackColor = System.Drawing.Color.Transparent
        Me.hl4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl4.Location = New System.Drawing.Point(243, 0)
        Me.hl4.Name = "hl4"
        Me.hl4.Size = New System.Drawing.Size(54, 28)
        Me.hl4.TabIndex = 5
        Me.hl4.Text = "Label4"
        Me.hl4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl4.UseMnemonic = false
        Me.hl4.Visible = false
        '
        'hl7
        '
        Me.hl7.AutoSize = true
        Me.hl7.BackColor = System.Drawing.Color.Transparent
        Me.hl7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl7.Location = New System.Drawing.Point(423, 0)
        Me.hl7.Name = "hl7"
        Me.hl7.Size = New System.Drawing.Size(54, 28)
        Me.hl7.TabIndex = 3
        Me.hl7.Text = "Label7"
        Me.hl7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl7.UseMnemonic = false
        Me.hl7.Visible = false
        '
        'hl2
        '
        Me.hl2.AutoSize = true
        Me.hl2.BackColor = System.Drawing.Color.Transparent
        Me.hl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl2.Location = New System.Drawing.Point(123, 0)
        Me.hl2.Name = "hl2"
        Me.hl2.Size = New System.Drawing.Size(54, 28)
        Me.hl2.TabIndex = 2
        Me.hl2.Text = "Label2"
        Me.hl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl2.UseMnemonic = false
        Me.hl2.Visible = false
        '
        'hl1
        '
        Me.hl1.AutoSize = true
        Me.hl1.BackColor = System.Drawing.Color.Transparent
        Me.hl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl1.Location = New System.Drawing.Point(63, 0)
        Me.hl1.Name = "hl1"
        Me.hl1.Size = New System.Drawing.Size(54, 28)
        Me.hl1.TabIndex = 1
        Me.hl1.Text = "Label1"
        Me.hl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl1.UseMnemonic = false
        Me.hl1.Visible = false
        '
        'cbAll
        '
        Me.cbAll.BackColor = System.Drawing.Color.Transparent
        Me.cbAll.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cbAll.Checked = true
        Me.cbAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbAll.Location = New System.Drawing.Point(0, 0)
        Me.cbAll.Margin = New System.Windows.Forms.Padding(0)
        Me.cbAll.Name = "cbAll"
        Me.cbAll.Size = New System.Drawing.Size(60, 28)
        Me.cbAll.TabIndex = 0
        Me.cbAll.TabStop = false
        Me.tTip.SetToolTip(Me.cbAll, "Shift+click to invert")
        Me.cbAll.UseVisualStyleBackColor = false
        '
        'hl3
        '
        Me.hl3.AutoSize = true
        Me.hl3.BackColor = System.Drawing.Color.Transparent
        Me.hl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl3.Location = New System.Drawing.Point(183, 0)
        Me.hl3.Name = "hl3"
        Me.hl3.Size = New System.Drawing.Size(54, 28)
        Me.hl3.TabIndex = 4
        Me.hl3.Text = "Label3"
        Me.hl3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl3.Visible = false
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.CanOverflow = false
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.Help.SetHelpNavigator(Me.tStrip, System.Windows.Forms.HelpNavigator.Topic)
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TxtFilter, Me.btFilters, Me.BtnInvert, Me.SepSend, Me.LblSend, Me.BoxSend, Me.SepSize, Me.LblH, Me.TxtH, Me.LblW, Me.TxtW, Me.LblD, Me.TxtD, Me.LblMM, Me.BtnSize, Me.SepWeight, Me.TxtKg, Me.LblKg, Me.BtnWeight, Me.BtnRefresh, Me.BtnIssues, Me.BtnFailed})
        Me.tStrip.Location = New System.Drawing.Point(2, 2)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(2)
        Me.Help.SetShowHelp(Me.tStrip, true)
        Me.tStrip.Size = New System.Drawing.Size(960, 51)
        Me.tStrip.TabIndex = 14
        Me.tStrip.TabStop = true
        '
        'TxtFilter
        '
        Me.TxtFilter.AcceptsReturn = true
        Me.TxtFilter.AcceptsTab = true
        Me.TxtFilter.AutoSize = false
        Me.TxtFilter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtFilter.CausesValidation = false
        Me.TxtFilter.ClearVisible = true
        Me.TxtFilter.Delay = 700
        Me.TxtFilter.Font = New System.Drawing.Font("Segoe UI", 9!)
        Me.TxtFilter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32,System.Byte),Integer), CType(CType(32,System.Byte),Integer), CType(CType(64,System.Byte),Integer))
        Me.TxtFilter.HideSelection = false
        Me.TxtFilter.Margin = New System.Windows.Forms.Padding(0)
        Me.TxtFilter.MinWidth = 120
        Me.TxtFilter.Name = "TxtFilter"
        Me.TxtFilter.Padding = New System.Windows.Forms.Padding(4)
        Me.TxtFilter.Prompt = "Filter rows"
        Me.TxtFilter.SelectOnFocus = true
        Me.TxtFilter.Size = New System.Drawing.Size(150, 26)
        '
        'btFilters
        '
        Me.btFilters.Image = CType(resources.GetObject("btFilters.Image"),System.Drawing.Image)
        Me.btFilters.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btFilters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFilters.Name = "btFilters"
        Me.btFilters.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btFilters.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.btFilters.Size = New System.Drawing.Size(48, 44)
        Me.btFilters.Text = "Filter"
        Me.btFilters.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btFilters.ToolTipText = "Filters"
        '
        'BtnInvert
        '
        Me.BtnInvert.CheckOnClick = true
        Me.BtnInvert.Image = CType(resources.GetObject("BtnInvert.Image"),System.Drawing.Image)
        Me.BtnInvert.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnInvert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnInvert.Name = "BtnInvert"
        Me.BtnInvert.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.BtnInvert.Size = New System.Drawing.Size(41, 44)
        Me.BtnInvert.Text = "Invert"
        Me.BtnInvert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'SepSend
        '
        Me.SepSend.Name = "SepSend"
        Me.SepSend.Size = New System.Drawing.Size(6, 47)
        Me.SepSend.Visible = false
        '
        'LblSend
        '
        Me.LblSend.Name = "LblSend"
        Me.LblSend.Size = New System.Drawing.Size(33, 44)
        Me.LblSend.Text = "Send"
        Me.LblSend.Visible = false
        '
        'BoxSend
        '
        Me.BoxSend.AutoSize = false
        Me.BoxSend.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BoxSend.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.BoxSend.Margin = New System.Windows.Forms.Padding(0)
        Me.BoxSend.Name = "BoxSend"
        Me.BoxSend.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.BoxSend.SelectedIndex = -1
        Me.BoxSend.Size = New System.Drawing.Size(80, 26)
        Me.BoxSend.Visible = false
        '
        'SepSize
        '
        Me.SepSize.Name = "SepSize"
        Me.SepSize.Size = New System.Drawing.Size(6, 47)
        Me.SepSize.Visible = false
        '
        'LblH
        '
        Me.LblH.Name = "LblH"
        Me.LblH.Size = New System.Drawing.Size(16, 44)
        Me.LblH.Text = "H"
        Me.LblH.Visible = false
        '
        'TxtH
        '
        Me.TxtH.AcceptsReturn = true
        Me.TxtH.AcceptsTab = true
        Me.TxtH.AutoSize = false
        Me.TxtH.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtH.ClearVisible = false
        Me.TxtH.Delay = 700
        Me.TxtH.Font = New System.Drawing.Font("Segoe UI", 9!)
        Me.TxtH.ForeColor = System.Drawing.Color.Gray
        Me.TxtH.Margin = New System.Windows.Forms.Padding(0)
        Me.TxtH.MinWidth = 40
        Me.TxtH.Name = "TxtH"
        Me.TxtH.Padding = New System.Windows.Forms.Padding(4)
        Me.TxtH.Prompt = Nothing
        Me.TxtH.SelectOnFocus = true
        Me.TxtH.Size = New System.Drawing.Size(40, 26)
        Me.TxtH.Visible = false
        '
        'LblW
        '
        Me.LblW.Margin = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.LblW.Name = "LblW"
        Me.LblW.Size = New System.Drawing.Size(18, 46)
        Me.LblW.Text = "W"
        Me.LblW.Visible = false
        '
        'TxtW
        '
        Me.TxtW.AcceptsReturn = true
        Me.TxtW.AcceptsTab = true
        Me.TxtW.AutoSize = false
        Me.TxtW.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtW.ClearVisible = false
        Me.TxtW.Delay = 700
        Me.TxtW.Font = New System.Drawing.Font("Segoe UI", 9!)
        Me.TxtW.ForeColor = System.Drawing.Color.Gray
        Me.TxtW.Margin = New System.Windows.Forms.Padding(0)
        Me.TxtW.MinWidth = 40
        Me.TxtW.Name = "TxtW"
        Me.TxtW.Padding = New System.Windows.Forms.Padding(4)
        Me.TxtW.Prompt = Nothing
        Me.TxtW.SelectOnFocus = true
        Me.TxtW.Size = New System.Drawing.Size(40, 26)
        Me.TxtW.Visible = false
        '
        'LblD
        '
        Me.LblD.Margin = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.LblD.Name = "LblD"
        Me.LblD.Size = New System.Drawing.Size(15, 46)
        Me.LblD.Text = "D"
        Me.LblD.Visible = false
        '
        'TxtD
        '
        Me.TxtD.AcceptsReturn = true
        Me.TxtD.AcceptsTab = true
        Me.TxtD.AutoSize = false
        Me.TxtD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtD.ClearVisible = false
        Me.TxtD.Delay = 700
        Me.TxtD.Font = New System.Drawing.Font("Segoe UI", 9!)
        Me.TxtD.ForeColor = System.Drawing.Color.Gray
        Me.TxtD.Margin = New System.Windows.Forms.Padding(0)
        Me.TxtD.MinWidth = 40
        Me.TxtD.Name = "TxtD"
        Me.TxtD.Padding = New System.Windows.Forms.Padding(4)
        Me.TxtD.Prompt = Nothing
        Me.TxtD.SelectOnFocus = true
        Me.TxtD.Size = New System.Drawing.Size(40, 26)
        Me.TxtD.Visible = false
        '
        'LblMM
        '
        Me.LblMM.Margin = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.LblMM.Name = "LblMM"
        Me.LblMM.Size = New System.Drawing.Size(27, 46)
        Me.LblMM.Text = "mm"
        Me.LblMM.Visible = false
        '
        'BtnSize
        '
        Me.BtnSize.Image = CType(resources.GetObject("BtnSize.Image"),System.Drawing.Image)
        Me.BtnSize.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnSize.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSize.Name = "BtnSize"
        Me.BtnSize.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.BtnSize.Size = New System.Drawing.Size(51, 44)
        Me.BtnSize.Text = "Change"
        Me.BtnSize.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnSize.ToolTipText = "Change Size"
        Me.BtnSize.Visible = false
        '
        'SepWeight
        '
        Me.SepWeight.Name = "SepWeight"
        Me.SepWeight.Size = New System.Drawing.Size(6, 47)
        Me.SepWeight.Visible = false
        '
        'TxtKg
        '
        Me.TxtKg.AcceptsReturn = true
        Me.TxtKg.AcceptsTab = true
        Me.TxtKg.AutoSize = false
        Me.TxtKg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtKg.ClearVisible = false
        Me.TxtKg.Delay = 700
        Me.TxtKg.Font = New System.Drawing.Font("Segoe UI", 9!)
        Me.TxtKg.ForeColor = System.Drawing.Color.Gray
        Me.TxtKg.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.TxtKg.MinWidth = 40
        Me.TxtKg.Name = "TxtKg"
        Me.TxtKg.Padding = New System.Windows.Forms.Padding(4)
        Me.TxtKg.Prompt = Nothing
        Me.TxtKg.SelectOnFocus = true
        Me.TxtKg.Size = New System.Drawing.Size(40, 26)
        Me.TxtKg.Visible = false
        '
        'LblKg
        '
        Me.LblKg.Margin = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.LblKg.Name = "LblKg"
        Me.LblKg.Size = New System.Drawing.Size(21, 46)
        Me.LblKg.Text = "Kg"
        Me.LblKg.Visible = false
        '
        'BtnWeight
        '
        Me.BtnWeight.Image = CType(resources.GetObject("BtnWeight.Image"),System.Drawing.Image)
        Me.BtnWeight.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnWeight.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnWeight.Name = "BtnWeight"
        Me.BtnWeight.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.BtnWeight.Size = New System.Drawing.Size(51, 44)
        Me.BtnWeight.Text = "Change"
        Me.BtnWeight.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnWeight.ToolTipText = "Change Weight"
        Me.BtnWeight.Visible = false
        '
        'BtnRefresh
        '
        Me.BtnRefresh.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnRefresh.Image = CType(resources.GetObject("BtnRefresh.Image"),System.Drawing.Image)
        Me.BtnRefresh.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.BtnRefresh.Size = New System.Drawing.Size(50, 44)
        Me.BtnRefresh.Text = "Refresh"
        Me.BtnRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnRefresh.ToolTipText = "Refresh list"
        Me.BtnRefresh.Visible = false
        '
        'BtnIssues
        '
        Me.BtnIssues.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnIssues.CheckOnClick = true
        Me.BtnIssues.Enabled = false
        Me.BtnIssues.Image = CType(resources.GetObject("BtnIssues.Image"),System.Drawing.Image)
        Me.BtnIssues.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnIssues.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnIssues.Name = "BtnIssues"
        Me.BtnIssues.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.BtnIssues.Size = New System.Drawing.Size(42, 44)
        Me.BtnIssues.Text = "Issues"
        Me.BtnIssues.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnIssues.ToolTipText = "Show issues"
        Me.BtnIssues.Visible = false
        '
        'BtnFailed
        '
        Me.BtnFailed.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnFailed.CheckOnClick = true
        Me.BtnFailed.Enabled = false
        Me.BtnFailed.Image = My.Resources.Resources.label_error
        Me.BtnFailed.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnFailed.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnFailed.Name = "BtnFailed"
        Me.BtnFailed.Size = New System.Drawing.Size(42, 44)
        Me.BtnFailed.Text = "Failed"
        Me.BtnFailed.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnFailed.ToolTipText = "Show failed"
        Me.BtnFailed.Visible = false
        '
        'Help
        '
        Me.Help.HelpNamespace = "packing partner v3.chm"
        '
        'wbView
        '
        Me.wbView.AllowNavigation = false
        Me.wbView.AllowWebBrowserDrop = false
        Me.wbView.ContextMenuStrip = Me.cMenu
        Me.wbView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Help.SetHelpNavigator(Me.wbView, System.Windows.Forms.HelpNavigator.Topic)
        Me.wbView.IsWebBrowserContextMenuEnabled = false
        Me.wbView.Location = New System.Drawing.Point(2, 81)
        Me.wbView.MinimumSize = New System.Drawing.Size(20, 23)
        Me.wbView.Name = "wbView"
        Me.wbView.ScriptErrorsSuppressed = true
        Me.Help.SetShowHelp(Me.wbView, true)
        Me.wbView.Size = New System.Drawing.Size(960, 432)
        Me.wbView.TabIndex = 15
        Me.wbView.TabStop = false
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.GripMargin = New System.Windows.Forms.Padding(0)
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblMessage, Me.LblCaption, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(2, 513)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(960, 48)
        Me.sStrip.SizingGrip = false
        Me.sStrip.TabIndex = 20
        '
        'LblMessage
        '
        Me.LblMessage.Name = "LblMessage"
        Me.LblMessage.Size = New System.Drawing.Size(726, 43)
        Me.LblMessage.Spring = true
        Me.LblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblCaption
        '
        Me.LblCaption.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.LblCaption.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.LblCaption.Name = "LblCaption"
        Me.LblCaption.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.LblCaption.Size = New System.Drawing.Size(68, 28)
        Me.LblCaption.Text = "Caption"
        '
        'BtnSave
        '
        Me.BtnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnSave.Image = CType(resources.GetObject("BtnSave.Image"),System.Drawing.Image)
        Me.BtnSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSave.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnSave.ShowDropDownArrow = false
        Me.BtnSave.Size = New System.Drawing.Size(73, 28)
        Me.BtnSave.Text = "Confirm"
        Me.BtnSave.ToolTipText = "Confirm"
        '
        'BtnCancel
        '
        Me.BtnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"),System.Drawing.Image)
        Me.BtnCancel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnCancel.ShowDropDownArrow = false
        Me.BtnCancel.Size = New System.Drawing.Size(66, 28)
        Me.BtnCancel.Text = "Cancel"
        '
        'DemandLabelDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(964, 561)
        Me.Controls.Add(Me.wbView)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.tlHeader)
        Me.Controls.Add(Me.tStrip)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32,System.Byte),Integer), CType(CType(32,System.Byte),Integer), CType(CType(64,System.Byte),Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "DemandLabelDlg"
        Me.Padding = New System.Windows.Forms.Padding(2, 2, 2, 0)
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create On Demand Labels"
        Me.cMenu.ResumeLayout(false)
        Me.tlHeader.ResumeLayout(false)
        Me.tlHeader.PerformLayout
        Me.tStrip.ResumeLayout(false)
        Me.tStrip.PerformLayout
        Me.sStrip.ResumeLayout(false)
        Me.sStrip.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub

    Public WithEvents cMenu As ContextMenuStrip
    Public WithEvents cmCut As ToolStripMenuItem
    Public WithEvents cmCopy As ToolStripMenuItem
    Public WithEvents cmPaste As ToolStripMenuItem
    Public WithEvents wbView As WebBrowser
    Public WithEvents Help As HelpProvider
    Public WithEvents tlHeader As TableLayoutPanel
    Public WithEvents hl9 As Label
    Public WithEvents hl8 As Label
    Public WithEvents hl6 As Label
    Public WithEvents hl5 As Label
    Public WithEvents hl4 As Label
    Public WithEvents hl7 As Label
    Public WithEvents hl2 As Label
    Public WithEvents hl1 As Label
    Public WithEvents cbAll As CheckBox
    Public WithEvents tTip As ToolTip
    Public WithEvents hl3 As Label
    Public WithEvents TxtFilter As TSInputBox
    Friend WithEvents btFilters As System.Windows.Forms.ToolStripDropDownButton
    Public WithEvents BtnInvert As System.Windows.Forms.ToolStripButton
    Public WithEvents BtnFailed As ToolStripButton
    Friend WithEvents SepSend As ToolStripSeparator
    Public WithEvents BtnIssues As ToolStripButton
    Public WithEvents LblSend As System.Windows.Forms.ToolStripLabel
    Friend WithEvents SepSize As ToolStripSeparator
    Friend WithEvents LblH As ToolStripLabel
    Friend WithEvents LblW As ToolStripLabel
    Friend WithEvents LblD As ToolStripLabel
    Friend WithEvents BtnSize As ToolStripButton
    Friend WithEvents LblKg As ToolStripLabel
    Friend WithEvents BtnWeight As ToolStripButton
    Friend WithEvents LblMM As ToolStripLabel
    Friend WithEvents SepWeight As ToolStripSeparator
    Public WithEvents BtnRefresh As ToolStripButton
    Friend WithEvents TxtH As TSInputBox
    Friend WithEvents TxtW As TSInputBox
    Friend WithEvents TxtD As TSInputBox
    Friend WithEvents TxtKg As TSInputBox
    Friend WithEvents BoxSend As GarteFen.Extensions.TSComboBox
    Friend WithEvents LblMessage As ToolStripStatusLabel
    Friend WithEvents BtnSave As ToolStripDropDownButton
    Friend WithEvents BtnCancel As ToolStripDropDownButton
    Friend WithEvents LblCaption As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents tStrip As ToolStripEx
    Friend WithEvents sStrip As StatusStripEx

End Class
