Imports GarteFen.Extensions
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SummaryDlg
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
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SummaryDlg))
        Me.Help = New System.Windows.Forms.HelpProvider()
        Me.tStrip = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.btRows = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnRowInsert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnRowAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnRowDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnRowUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnRowDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.textlabel = New System.Windows.Forms.ToolStripLabel()
        Me.cbType = New GarteFen.Extensions.TSComboBox()
        Me.lbPeriod = New System.Windows.Forms.ToolStripLabel()
        Me.cbPeriod = New GarteFen.Extensions.TSComboBox()
        Me.lbCurrency = New System.Windows.Forms.ToolStripLabel()
        Me.cbCurrency = New GarteFen.Extensions.TSComboBox()
        Me.lbText = New System.Windows.Forms.ToolStripLabel()
        Me.txFind = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.lbRows = New System.Windows.Forms.ToolStripLabel()
        Me.txRows = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.lbCaption = New System.Windows.Forms.ToolStripLabel()
        Me.txCaption = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.btOptions = New System.Windows.Forms.ToolStripButton()
        Me.btRefresh = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btQuick = New System.Windows.Forms.ToolStripButton()
        Me.btColour = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ColourDropDown = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnColourPicker = New GarteFen.PackingPartnerV3.TSColourPicker()
        Me.wbSum = New System.Windows.Forms.WebBrowser()
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tStrip.SuspendLayout()
        Me.ColourDropDown.SuspendLayout()
        Me.sStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'Help
        '
        Me.Help.HelpNamespace = "packing partner v3.chm"
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btRows, Me.textlabel, Me.cbType, Me.lbPeriod, Me.cbPeriod, Me.lbCurrency, Me.cbCurrency, Me.lbText, Me.txFind, Me.lbRows, Me.txRows, Me.lbCaption, Me.txCaption, Me.btOptions, Me.btRefresh, Me.ToolStripSeparator1, Me.btQuick, Me.btColour})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(2)
        Me.tStrip.Size = New System.Drawing.Size(944, 51)
        Me.tStrip.Stretch = True
        Me.tStrip.TabIndex = 19
        Me.tStrip.Text = "ToolStrip1"
        '
        'btRows
        '
        Me.btRows.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnRowInsert, Me.mnRowAdd, Me.mnRowDelete, Me.mnRowUp, Me.mnRowDown})
        Me.btRows.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btRows.Image = CType(resources.GetObject("btRows.Image"), System.Drawing.Image)
        Me.btRows.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btRows.Name = "btRows"
        Me.btRows.Size = New System.Drawing.Size(49, 44)
        Me.btRows.Text = "Rows"
        Me.btRows.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnRowInsert
        '
        Me.mnRowInsert.Image = CType(resources.GetObject("mnRowInsert.Image"), System.Drawing.Image)
        Me.mnRowInsert.Name = "mnRowInsert"
        Me.mnRowInsert.Size = New System.Drawing.Size(162, 22)
        Me.mnRowInsert.Text = "Insert row"
        '
        'mnRowAdd
        '
        Me.mnRowAdd.Image = CType(resources.GetObject("mnRowAdd.Image"), System.Drawing.Image)
        Me.mnRowAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnRowAdd.Name = "mnRowAdd"
        Me.mnRowAdd.Size = New System.Drawing.Size(162, 22)
        Me.mnRowAdd.Text = "Add row"
        Me.mnRowAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnRowDelete
        '
        Me.mnRowDelete.Enabled = False
        Me.mnRowDelete.Image = CType(resources.GetObject("mnRowDelete.Image"), System.Drawing.Image)
        Me.mnRowDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnRowDelete.Name = "mnRowDelete"
        Me.mnRowDelete.Size = New System.Drawing.Size(162, 22)
        Me.mnRowDelete.Text = "Delete row"
        Me.mnRowDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnRowUp
        '
        Me.mnRowUp.Enabled = False
        Me.mnRowUp.Image = CType(resources.GetObject("mnRowUp.Image"), System.Drawing.Image)
        Me.mnRowUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnRowUp.Name = "mnRowUp"
        Me.mnRowUp.Size = New System.Drawing.Size(162, 22)
        Me.mnRowUp.Text = "Move row up"
        Me.mnRowUp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.mnRowUp.ToolTipText = "Move Up"
        '
        'mnRowDown
        '
        Me.mnRowDown.Enabled = False
        Me.mnRowDown.Image = CType(resources.GetObject("mnRowDown.Image"), System.Drawing.Image)
        Me.mnRowDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnRowDown.Name = "mnRowDown"
        Me.mnRowDown.Size = New System.Drawing.Size(162, 22)
        Me.mnRowDown.Text = "Move row down"
        Me.mnRowDown.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.mnRowDown.ToolTipText = "Move Down"
        '
        'textlabel
        '
        Me.textlabel.Enabled = False
        Me.textlabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textlabel.Name = "textlabel"
        Me.textlabel.Size = New System.Drawing.Size(32, 44)
        Me.textlabel.Text = "Type"
        '
        'cbType
        '
        Me.cbType.AutoSize = False
        Me.cbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbType.Enabled = False
        Me.cbType.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbType.Name = "cbType"
        Me.cbType.SelectedIndex = -1
        Me.cbType.Size = New System.Drawing.Size(100, 26)
        Me.cbType.ToolTipText = "Type of row"
        '
        'lbPeriod
        '
        Me.lbPeriod.Enabled = False
        Me.lbPeriod.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPeriod.Name = "lbPeriod"
        Me.lbPeriod.Size = New System.Drawing.Size(42, 44)
        Me.lbPeriod.Text = "Period"
        '
        'cbPeriod
        '
        Me.cbPeriod.AutoSize = False
        Me.cbPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPeriod.Enabled = False
        Me.cbPeriod.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPeriod.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbPeriod.Name = "cbPeriod"
        Me.cbPeriod.SelectedIndex = -1
        Me.cbPeriod.Size = New System.Drawing.Size(160, 26)
        Me.cbPeriod.ToolTipText = "Period of row"
        '
        'lbCurrency
        '
        Me.lbCurrency.Enabled = False
        Me.lbCurrency.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbCurrency.Name = "lbCurrency"
        Me.lbCurrency.Size = New System.Drawing.Size(55, 44)
        Me.lbCurrency.Text = "Currency"
        '
        'cbCurrency
        '
        Me.cbCurrency.AutoSize = False
        Me.cbCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCurrency.Enabled = False
        Me.cbCurrency.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCurrency.Name = "cbCurrency"
        Me.cbCurrency.SelectedIndex = -1
        Me.cbCurrency.Size = New System.Drawing.Size(50, 26)
        Me.cbCurrency.ToolTipText = "Currency"
        '
        'lbText
        '
        Me.lbText.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lbText.Enabled = False
        Me.lbText.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbText.Image = CType(resources.GetObject("lbText.Image"), System.Drawing.Image)
        Me.lbText.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.lbText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.lbText.Name = "lbText"
        Me.lbText.Size = New System.Drawing.Size(31, 44)
        Me.lbText.Text = "Find"
        '
        'txFind
        '
        Me.txFind.AcceptsReturn = True
        Me.txFind.AcceptsTab = True
        Me.txFind.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txFind.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txFind.AutoSize = False
        Me.txFind.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txFind.ClearVisible = False
        Me.txFind.Delay = 700
        Me.txFind.Enabled = False
        Me.txFind.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txFind.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txFind.MinWidth = 100
        Me.txFind.Name = "txFind"
        Me.txFind.Padding = New System.Windows.Forms.Padding(4)
        Me.txFind.Prompt = Nothing
        Me.txFind.SelectOnFocus = True
        Me.txFind.Size = New System.Drawing.Size(100, 26)
        Me.txFind.ToolTipText = "Text to find"
        '
        'lbRows
        '
        Me.lbRows.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lbRows.Enabled = False
        Me.lbRows.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbRows.Image = CType(resources.GetObject("lbRows.Image"), System.Drawing.Image)
        Me.lbRows.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.lbRows.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.lbRows.Name = "lbRows"
        Me.lbRows.Size = New System.Drawing.Size(36, 44)
        Me.lbRows.Text = "Rows"
        Me.lbRows.Visible = False
        '
        'txRows
        '
        Me.txRows.AcceptsReturn = True
        Me.txRows.AcceptsTab = True
        Me.txRows.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txRows.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txRows.AutoSize = False
        Me.txRows.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txRows.ClearVisible = False
        Me.txRows.Delay = 700
        Me.txRows.Enabled = False
        Me.txRows.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txRows.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txRows.MinWidth = 100
        Me.txRows.Name = "txRows"
        Me.txRows.Padding = New System.Windows.Forms.Padding(4)
        Me.txRows.Prompt = Nothing
        Me.txRows.SelectOnFocus = True
        Me.txRows.Size = New System.Drawing.Size(100, 26)
        Me.txRows.ToolTipText = "rows (comma seperated)"
        Me.txRows.Visible = False
        '
        'lbCaption
        '
        Me.lbCaption.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lbCaption.Enabled = False
        Me.lbCaption.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbCaption.Image = CType(resources.GetObject("lbCaption.Image"), System.Drawing.Image)
        Me.lbCaption.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.lbCaption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.lbCaption.Name = "lbCaption"
        Me.lbCaption.Size = New System.Drawing.Size(49, 44)
        Me.lbCaption.Text = "Caption"
        Me.lbCaption.Visible = False
        '
        'txCaption
        '
        Me.txCaption.AcceptsReturn = True
        Me.txCaption.AcceptsTab = True
        Me.txCaption.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txCaption.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txCaption.AutoSize = False
        Me.txCaption.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txCaption.ClearVisible = False
        Me.txCaption.Delay = 700
        Me.txCaption.Enabled = False
        Me.txCaption.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txCaption.MinWidth = 100
        Me.txCaption.Name = "txCaption"
        Me.txCaption.Padding = New System.Windows.Forms.Padding(4)
        Me.txCaption.Prompt = Nothing
        Me.txCaption.SelectOnFocus = True
        Me.txCaption.Size = New System.Drawing.Size(100, 26)
        Me.txCaption.ToolTipText = "Quick caption"
        Me.txCaption.Visible = False
        '
        'btOptions
        '
        Me.btOptions.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btOptions.Image = CType(resources.GetObject("btOptions.Image"), System.Drawing.Image)
        Me.btOptions.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btOptions.Name = "btOptions"
        Me.btOptions.Size = New System.Drawing.Size(54, 44)
        Me.btOptions.Text = "Options"
        Me.btOptions.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btOptions.ToolTipText = "Summary options"
        '
        'btRefresh
        '
        Me.btRefresh.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btRefresh.Enabled = False
        Me.btRefresh.Image = CType(resources.GetObject("btRefresh.Image"), System.Drawing.Image)
        Me.btRefresh.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btRefresh.Name = "btRefresh"
        Me.btRefresh.Size = New System.Drawing.Size(51, 44)
        Me.btRefresh.Text = "Refresh"
        Me.btRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btRefresh.ToolTipText = "Refresh summary"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 47)
        '
        'btQuick
        '
        Me.btQuick.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btQuick.CheckOnClick = True
        Me.btQuick.Image = CType(resources.GetObject("btQuick.Image"), System.Drawing.Image)
        Me.btQuick.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btQuick.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btQuick.Name = "btQuick"
        Me.btQuick.Size = New System.Drawing.Size(43, 44)
        Me.btQuick.Text = "Quick"
        Me.btQuick.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btQuick.ToolTipText = "Show on quick summary"
        '
        'btColour
        '
        Me.btColour.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btColour.DropDown = Me.ColourDropDown
        Me.btColour.Image = CType(resources.GetObject("btColour.Image"), System.Drawing.Image)
        Me.btColour.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btColour.Name = "btColour"
        Me.btColour.Padding = New System.Windows.Forms.Padding(2, 1, 0, 0)
        Me.btColour.Size = New System.Drawing.Size(58, 44)
        Me.btColour.Text = "Colour"
        Me.btColour.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btColour.ToolTipText = "Row colour"
        '
        'ColourDropDown
        '
        Me.ColourDropDown.BackColor = System.Drawing.Color.White
        Me.ColourDropDown.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnColourPicker})
        Me.ColourDropDown.MaximumSize = New System.Drawing.Size(224, 0)
        Me.ColourDropDown.Name = "MenColor"
        Me.ColourDropDown.OwnerItem = Me.btColour
        Me.ColourDropDown.ShowImageMargin = False
        Me.ColourDropDown.Size = New System.Drawing.Size(224, 120)
        '
        'mnColourPicker
        '
        Me.mnColourPicker.BackColor = System.Drawing.Color.White
        Me.mnColourPicker.Colour = System.Drawing.Color.Empty
        Me.mnColourPicker.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnColourPicker.Margin = New System.Windows.Forms.Padding(0)
        Me.mnColourPicker.Name = "mnColourPicker"
        Me.mnColourPicker.Padding = New System.Windows.Forms.Padding(0, 0, 0, 12)
        Me.mnColourPicker.PastelColours = True
        Me.mnColourPicker.Size = New System.Drawing.Size(204, 116)
        '
        'wbSum
        '
        Me.wbSum.AllowWebBrowserDrop = False
        Me.wbSum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbSum.IsWebBrowserContextMenuEnabled = False
        Me.wbSum.Location = New System.Drawing.Point(0, 51)
        Me.wbSum.Margin = New System.Windows.Forms.Padding(2)
        Me.wbSum.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbSum.Name = "wbSum"
        Me.wbSum.ScriptErrorsSuppressed = True
        Me.wbSum.Size = New System.Drawing.Size(944, 462)
        Me.wbSum.TabIndex = 18
        Me.wbSum.WebBrowserShortcutsEnabled = False
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 513)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(944, 48)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 75
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(798, 43)
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnSave
        '
        Me.BtnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnSave.Image = CType(resources.GetObject("BtnSave.Image"), System.Drawing.Image)
        Me.BtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSave.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnSave.ShowDropDownArrow = False
        Me.BtnSave.Size = New System.Drawing.Size(56, 28)
        Me.BtnSave.Text = "Save"
        '
        'BtnCancel
        '
        Me.BtnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"), System.Drawing.Image)
        Me.BtnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnCancel.ShowDropDownArrow = False
        Me.BtnCancel.Size = New System.Drawing.Size(67, 28)
        Me.BtnCancel.Text = "Cancel"
        '
        'SummaryDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(944, 561)
        Me.Controls.Add(Me.wbSum)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.tStrip)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Help.SetHelpKeyword(Me, "Summary_Editor.html")
        Me.Help.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SummaryDlg"
        Me.Help.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Summary Editor"
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.ColourDropDown.ResumeLayout(False)
        Me.ColourDropDown.PerformLayout()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Help As System.Windows.Forms.HelpProvider
    Public WithEvents wbSum As System.Windows.Forms.WebBrowser
    Friend WithEvents textlabel As System.Windows.Forms.ToolStripLabel
    Public WithEvents lbRows As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lbPeriod As System.Windows.Forms.ToolStripLabel
    Public WithEvents lbText As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents lbCurrency As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btOptions As System.Windows.Forms.ToolStripButton
    Friend WithEvents btQuick As System.Windows.Forms.ToolStripButton
    Public WithEvents lbCaption As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btColour As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents cbType As Extensions.TSComboBox
    Public WithEvents txRows As PackingPartnerV3.TSInputBox
    Friend WithEvents cbPeriod As Extensions.TSComboBox
    Public WithEvents txFind As PackingPartnerV3.TSInputBox
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnSave As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripDropDownButton
    Public WithEvents cbCurrency As Extensions.TSComboBox
    Friend WithEvents btRows As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnRowAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnRowDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnRowUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnRowDown As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents txCaption As PackingPartnerV3.TSInputBox
    Friend WithEvents ColourDropDown As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnColourPicker As PackingPartnerV3.TSColourPicker
    Friend WithEvents mnRowInsert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tStrip As PackingPartnerV3.ToolStripEx
    Friend WithEvents sStrip As PackingPartnerV3.StatusStripEx
End Class
