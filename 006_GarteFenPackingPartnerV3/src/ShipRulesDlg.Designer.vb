Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShipRulesDlg
    Inherits HelpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New Container()
        Dim resources As ComponentResourceManager = New ComponentResourceManager(GetType(ShipRulesDlg))
        ToolTip = New ToolTip(components)
        cbField1 = New ComboBox()
        cbMode = New ComboBox()
        cbTest1 = New ComboBox()
        TxNote = New TextBox()
        txText1 = New ComboBox()
        cmClip = New ContextMenuStrip(components)
        cmCut = New ToolStripMenuItem()
        cmCopy = New ToolStripMenuItem()
        cmPaste = New ToolStripMenuItem()
        TStrip = New ToolStripEx()
        ToolStripLabel1 = New ToolStripLabel()
        FilterBox = New TSInputBox(components)
        ToolStripSeparator1 = New ToolStripSeparator()
        AboveBtn = New ToolStripButton()
        BelowBtn = New ToolStripButton()
        DuplicateBtn = New ToolStripButton()
        RemoveBtn = New ToolStripButton()
        ToolStripSeparator2 = New ToolStripSeparator()
        UpBtn = New ToolStripButton()
        DownBtn = New ToolStripButton()
        LblHelp = New ToolStripLabel()
        ToolStripSeparator3 = New ToolStripSeparator()
        ShowBtn = New ToolStripButton()
        MatchBtn = New ToolStripButton()
        opCompare = New Extensions.PanelEx()
        Label4 = New Label()
        Label1 = New Label()
        lb1 = New Label()
        Label2 = New Label()
        Label3 = New Label()
        LineList = New HTMLList()
        lbError = New Label()
        btRuleDown = New Button()
        btRuleUp = New Button()
        btInsert = New Button()
        btDelete = New Button()
        Label9 = New Label()
        Ctl = New CarrierPicker()
        RuleList = New HTMLList()
        SStrip = New StatusStripEx()
        LblMessage = New ToolStripStatusLabel()
        LblCaption = New ToolStripStatusLabel()
        BtnImport = New ToolStripDropDownButton()
        BtnExport = New ToolStripDropDownButton()
        BtnSave = New ToolStripDropDownButton()
        BtnCancel = New ToolStripDropDownButton()
        cmClip.SuspendLayout()
        TStrip.SuspendLayout()
        opCompare.SuspendLayout()
        SStrip.SuspendLayout()
        SuspendLayout()
        '
        'cbField1
        '
        cbField1.DropDownStyle = ComboBoxStyle.DropDownList
        cbField1.DropDownWidth = 120
        cbField1.FlatStyle = FlatStyle.Flat
        cbField1.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        cbField1.FormattingEnabled = True
        cbField1.Location = New Point(65, 67)
        cbField1.Name = "cbField1"
        cbField1.Size = New Size(150, 23)
        cbField1.Sorted = True
        cbField1.TabIndex = 1
        ToolTip.SetToolTip(cbField1, "Field to compare")
        '
        'cbMode
        '
        cbMode.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        cbMode.DropDownStyle = ComboBoxStyle.DropDownList
        cbMode.DropDownWidth = 36
        cbMode.FlatStyle = FlatStyle.Flat
        cbMode.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        cbMode.FormattingEnabled = True
        cbMode.Items.AddRange(New Object() {"NONE", "AND", "OR"})
        cbMode.Location = New Point(726, 68)
        cbMode.Name = "cbMode"
        cbMode.Size = New Size(60, 23)
        cbMode.TabIndex = 3
        ToolTip.SetToolTip(cbMode, "Mode for two comparisons")
        '
        'cbTest1
        '
        cbTest1.DropDownStyle = ComboBoxStyle.DropDownList
        cbTest1.DropDownWidth = 120
        cbTest1.FlatStyle = FlatStyle.Flat
        cbTest1.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        cbTest1.FormattingEnabled = True
        cbTest1.Location = New Point(272, 68)
        cbTest1.Name = "cbTest1"
        cbTest1.Size = New Size(150, 23)
        cbTest1.TabIndex = 2
        ToolTip.SetToolTip(cbTest1, "Test to perform")
        '
        'TxNote
        '
        TxNote.BorderStyle = BorderStyle.None
        TxNote.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        TxNote.Location = New Point(66, 37)
        TxNote.Name = "TxNote"
        TxNote.Size = New Size(602, 15)
        TxNote.TabIndex = 0
        ToolTip.SetToolTip(TxNote, "Value to test")
        '
        'txText1
        '
        txText1.DropDownWidth = 120
        txText1.FlatStyle = FlatStyle.Flat
        txText1.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        txText1.FormattingEnabled = True
        txText1.Location = New Point(479, 69)
        txText1.Name = "txText1"
        txText1.Size = New Size(189, 23)
        txText1.Sorted = True
        txText1.TabIndex = 0
        ToolTip.SetToolTip(txText1, "Field to compare")
        '
        'cmClip
        '
        cmClip.Items.AddRange(New ToolStripItem() {cmCut, cmCopy, cmPaste})
        cmClip.Name = "cmClip"
        cmClip.Size = New Size(103, 70)
        '
        'cmCut
        '
        cmCut.Image = CType(resources.GetObject("cmCut.Image"), Image)
        cmCut.Name = "cmCut"
        cmCut.Size = New Size(102, 22)
        cmCut.Text = "Cut"
        '
        'cmCopy
        '
        cmCopy.Image = CType(resources.GetObject("cmCopy.Image"), Image)
        cmCopy.Name = "cmCopy"
        cmCopy.Size = New Size(102, 22)
        cmCopy.Text = "Copy"
        '
        'cmPaste
        '
        cmPaste.Image = CType(resources.GetObject("cmPaste.Image"), Image)
        cmPaste.Name = "cmPaste"
        cmPaste.Size = New Size(102, 22)
        cmPaste.Text = "Paste"
        '
        'TStrip
        '
        TStrip.BackColor = Color.WhiteSmoke
        TStrip.GripStyle = ToolStripGripStyle.Hidden
        TStrip.Items.AddRange(New ToolStripItem() {ToolStripLabel1, FilterBox, ToolStripSeparator1, AboveBtn, BelowBtn, DuplicateBtn, RemoveBtn, ToolStripSeparator2, UpBtn, DownBtn, LblHelp, ToolStripSeparator3, ShowBtn, MatchBtn})
        TStrip.Location = New Point(0, 0)
        TStrip.Name = "TStrip"
        TStrip.Padding = New Padding(4)
        TStrip.Size = New Size(804, 34)
        TStrip.TabIndex = 0
        TStrip.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        ToolStripLabel1.Name = "ToolStripLabel1"
        ToolStripLabel1.Size = New Size(33, 23)
        ToolStripLabel1.Text = "Filter"
        '
        'FilterBox
        '
        FilterBox.AcceptsReturn = True
        FilterBox.AcceptsTab = True
        FilterBox.AutoSize = False
        FilterBox.BackColor = Color.White
        FilterBox.BorderStyle = BorderStyle.None
        FilterBox.ClearVisible = True
        FilterBox.Delay = 700
        FilterBox.Font = New Font("Segoe UI", 9.0!)
        FilterBox.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        FilterBox.MinWidth = 150
        FilterBox.Name = "FilterBox"
        FilterBox.Padding = New Padding(4)
        FilterBox.Prompt = Nothing
        FilterBox.SelectOnFocus = True
        FilterBox.Size = New Size(150, 26)
        '
        'ToolStripSeparator1
        '
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New Size(6, 26)
        '
        'AboveBtn
        '
        AboveBtn.DisplayStyle = ToolStripItemDisplayStyle.Text
        AboveBtn.Enabled = False
        AboveBtn.Image = CType(resources.GetObject("AboveBtn.Image"), Image)
        AboveBtn.ImageTransparentColor = Color.Magenta
        AboveBtn.Name = "AboveBtn"
        AboveBtn.Size = New Size(68, 23)
        AboveBtn.Text = "Add above"
        AboveBtn.ToolTipText = "Add new rule above"
        '
        'BelowBtn
        '
        BelowBtn.DisplayStyle = ToolStripItemDisplayStyle.Text
        BelowBtn.Enabled = False
        BelowBtn.Image = CType(resources.GetObject("BelowBtn.Image"), Image)
        BelowBtn.ImageTransparentColor = Color.Magenta
        BelowBtn.Name = "BelowBtn"
        BelowBtn.Size = New Size(68, 23)
        BelowBtn.Text = "Add below"
        BelowBtn.ToolTipText = "Add new rule below"
        '
        'DuplicateBtn
        '
        DuplicateBtn.DisplayStyle = ToolStripItemDisplayStyle.Text
        DuplicateBtn.Enabled = False
        DuplicateBtn.Image = CType(resources.GetObject("DuplicateBtn.Image"), Image)
        DuplicateBtn.ImageTransparentColor = Color.Magenta
        DuplicateBtn.Name = "DuplicateBtn"
        DuplicateBtn.Size = New Size(61, 23)
        DuplicateBtn.Text = "Duplicate"
        DuplicateBtn.ToolTipText = "Duplicate selected rule"
        '
        'RemoveBtn
        '
        RemoveBtn.DisplayStyle = ToolStripItemDisplayStyle.Text
        RemoveBtn.Enabled = False
        RemoveBtn.Image = CType(resources.GetObject("RemoveBtn.Image"), Image)
        RemoveBtn.ImageTransparentColor = Color.Magenta
        RemoveBtn.Name = "RemoveBtn"
        RemoveBtn.Size = New Size(53, 23)
        RemoveBtn.Text = "Remove"
        RemoveBtn.ToolTipText = "Remove selected rule"
        '
        'ToolStripSeparator2
        '
        ToolStripSeparator2.Name = "ToolStripSeparator2"
        ToolStripSeparator2.Size = New Size(6, 26)
        '
        'UpBtn
        '
        UpBtn.DisplayStyle = ToolStripItemDisplayStyle.Image
        UpBtn.Enabled = False
        UpBtn.Image = CType(resources.GetObject("UpBtn.Image"), Image)
        UpBtn.ImageScaling = ToolStripItemImageScaling.None
        UpBtn.ImageTransparentColor = Color.Magenta
        UpBtn.Name = "UpBtn"
        UpBtn.Size = New Size(23, 23)
        UpBtn.Text = "Move up"
        '
        'DownBtn
        '
        DownBtn.DisplayStyle = ToolStripItemDisplayStyle.Image
        DownBtn.Enabled = False
        DownBtn.Image = CType(resources.GetObject("DownBtn.Image"), Image)
        DownBtn.ImageScaling = ToolStripItemImageScaling.None
        DownBtn.ImageTransparentColor = Color.Magenta
        DownBtn.Name = "DownBtn"
        DownBtn.Size = New Size(23, 23)
        DownBtn.Text = "Move down"
        '
        'LblHelp
        '
        LblHelp.Alignment = ToolStripItemAlignment.Right
        LblHelp.IsLink = True
        LblHelp.Name = "LblHelp"
        LblHelp.Size = New Size(32, 23)
        LblHelp.Text = "Help"
        '
        'ToolStripSeparator3
        '
        ToolStripSeparator3.Alignment = ToolStripItemAlignment.Right
        ToolStripSeparator3.Name = "ToolStripSeparator3"
        ToolStripSeparator3.Size = New Size(6, 26)
        '
        'ShowBtn
        '
        ShowBtn.Alignment = ToolStripItemAlignment.Right
        ShowBtn.DisplayStyle = ToolStripItemDisplayStyle.Text
        ShowBtn.Image = CType(resources.GetObject("ShowBtn.Image"), Image)
        ShowBtn.ImageTransparentColor = Color.Magenta
        ShowBtn.Name = "ShowBtn"
        ShowBtn.Size = New Size(74, 23)
        ShowBtn.Text = "Tick records"
        ShowBtn.ToolTipText = "Tick matching records for rule"
        '
        'MatchBtn
        '
        MatchBtn.Alignment = ToolStripItemAlignment.Right
        MatchBtn.DisplayStyle = ToolStripItemDisplayStyle.Text
        MatchBtn.Image = CType(resources.GetObject("MatchBtn.Image"), Image)
        MatchBtn.ImageTransparentColor = Color.Magenta
        MatchBtn.Name = "MatchBtn"
        MatchBtn.Size = New Size(76, 23)
        MatchBtn.Text = "Show match"
        MatchBtn.ToolTipText = "Show rule for active record"
        '
        'opCompare
        '
        opCompare.AccessibleRole = AccessibleRole.Pane
        opCompare.AutoSize = True
        opCompare.AutoSizeMode = AutoSizeMode.GrowAndShrink
        opCompare.AutoValidate = AutoValidate.Disable
        opCompare.BackColor = Color.WhiteSmoke
        opCompare.Caption = "Rule"
        opCompare.CaptionLeft = True
        opCompare.CausesValidation = False
        opCompare.Controls.Add(cbTest1)
        opCompare.Controls.Add(cbField1)
        opCompare.Controls.Add(Label4)
        opCompare.Controls.Add(Label1)
        opCompare.Controls.Add(lb1)
        opCompare.Controls.Add(Label2)
        opCompare.Controls.Add(Label3)
        opCompare.Controls.Add(TxNote)
        opCompare.Controls.Add(LineList)
        opCompare.Controls.Add(lbError)
        opCompare.Controls.Add(btRuleDown)
        opCompare.Controls.Add(btRuleUp)
        opCompare.Controls.Add(btInsert)
        opCompare.Controls.Add(btDelete)
        opCompare.Controls.Add(cbMode)
        opCompare.Controls.Add(txText1)
        opCompare.Controls.Add(Label9)
        opCompare.Divider = False
        opCompare.Divider3D = False
        opCompare.Dock = DockStyle.Bottom
        opCompare.Font = New Font("Segoe UI", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        opCompare.HelpText = "Help"
        opCompare.Image = Nothing
        opCompare.Location = New Point(0, 226)
        opCompare.Margin = New Padding(4, 12, 4, 4)
        opCompare.Name = "opCompare"
        opCompare.Padding = New Padding(4, 24, 4, 4)
        opCompare.ShowHelp = False
        opCompare.Size = New Size(804, 189)
        opCompare.TabIndex = 1
        opCompare.TabStop = False
        '
        'Label4
        '
        Label4.Location = New Point(-22, 32)
        Label4.Margin = New Padding(0, 0, 5, 0)
        Label4.Name = "Label4"
        Label4.Size = New Size(80, 25)
        Label4.TabIndex = 76
        Label4.Text = "Title"
        Label4.TextAlign = ContentAlignment.MiddleRight
        '
        'Label1
        '
        Label1.Location = New Point(-23, 67)
        Label1.Margin = New Padding(0, 0, 5, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(80, 25)
        Label1.TabIndex = 56
        Label1.Text = "Field"
        Label1.TextAlign = ContentAlignment.MiddleRight
        '
        'lb1
        '
        lb1.Location = New Point(391, 67)
        lb1.Margin = New Padding(0, 0, 5, 0)
        lb1.Name = "lb1"
        lb1.Size = New Size(80, 25)
        lb1.TabIndex = 59
        lb1.Text = "Value"
        lb1.TextAlign = ContentAlignment.MiddleRight
        '
        'Label2
        '
        Label2.Location = New Point(184, 67)
        Label2.Margin = New Padding(0, 0, 5, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(80, 25)
        Label2.TabIndex = 58
        Label2.Text = "Test"
        Label2.TextAlign = ContentAlignment.MiddleRight
        '
        'Label3
        '
        Label3.Location = New Point(-21, 104)
        Label3.Name = "Label3"
        Label3.Size = New Size(80, 25)
        Label3.TabIndex = 69
        Label3.Text = "Lines"
        Label3.TextAlign = ContentAlignment.MiddleRight
        '
        'LineList
        '
        LineList.BackColor = SystemColors.Window
        LineList.CheckBoxes = False
        LineList.Highlight = True
        LineList.Location = New Point(65, 104)
        LineList.Name = "LineList"
        LineList.SelectedIndex = -1
        LineList.Size = New Size(603, 78)
        LineList.Styles = Nothing
        LineList.TabIndex = 4
        '
        'lbError
        '
        lbError.AutoSize = True
        lbError.ForeColor = Color.Green
        lbError.Location = New Point(62, 7)
        lbError.Name = "lbError"
        lbError.Size = New Size(33, 15)
        lbError.TabIndex = 57
        lbError.Text = "None"
        lbError.TextAlign = ContentAlignment.MiddleRight
        '
        'btRuleDown
        '
        btRuleDown.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btRuleDown.Enabled = False
        btRuleDown.FlatAppearance.BorderColor = Color.Gainsboro
        btRuleDown.FlatStyle = FlatStyle.Flat
        btRuleDown.Image = CType(resources.GetObject("btRuleDown.Image"), Image)
        btRuleDown.Location = New Point(674, 138)
        btRuleDown.Name = "btRuleDown"
        btRuleDown.Size = New Size(28, 28)
        btRuleDown.TabIndex = 6
        '
        'btRuleUp
        '
        btRuleUp.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btRuleUp.Enabled = False
        btRuleUp.FlatAppearance.BorderColor = Color.Gainsboro
        btRuleUp.FlatStyle = FlatStyle.Flat
        btRuleUp.Image = CType(resources.GetObject("btRuleUp.Image"), Image)
        btRuleUp.Location = New Point(674, 104)
        btRuleUp.Name = "btRuleUp"
        btRuleUp.Size = New Size(28, 28)
        btRuleUp.TabIndex = 5
        '
        'btInsert
        '
        btInsert.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btInsert.AutoSize = True
        btInsert.FlatAppearance.BorderColor = Color.Gainsboro
        btInsert.FlatStyle = FlatStyle.Flat
        btInsert.Location = New Point(726, 104)
        btInsert.Name = "btInsert"
        btInsert.Size = New Size(60, 28)
        btInsert.TabIndex = 1
        btInsert.Text = "Insert"
        '
        'btDelete
        '
        btDelete.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btDelete.AutoSize = True
        btDelete.Enabled = False
        btDelete.FlatAppearance.BorderColor = Color.Gainsboro
        btDelete.FlatStyle = FlatStyle.Flat
        btDelete.Location = New Point(726, 138)
        btDelete.Name = "btDelete"
        btDelete.Size = New Size(60, 28)
        btDelete.TabIndex = 7
        btDelete.Text = "Delete"
        '
        'Label9
        '
        Label9.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Label9.Location = New Point(638, 67)
        Label9.Margin = New Padding(0, 0, 5, 0)
        Label9.Name = "Label9"
        Label9.Size = New Size(80, 25)
        Label9.TabIndex = 68
        Label9.Text = "Mode"
        Label9.TextAlign = ContentAlignment.MiddleRight
        '
        'Ctl
        '
        Ctl.AutoSize = True
        Ctl.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Ctl.BackColor = Color.WhiteSmoke
        Ctl.Dock = DockStyle.Bottom
        Ctl.Font = New Font("Segoe UI", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Ctl.Location = New Point(0, 415)
        Ctl.MinimumSize = New Size(795, 0)
        Ctl.Name = "Ctl"
        Ctl.Padding = New Padding(0, 0, 10, 2)
        Ctl.Size = New Size(804, 202)
        Ctl.TabIndex = 2
        '
        'RuleList
        '
        RuleList.AutoSizeMode = AutoSizeMode.GrowAndShrink
        RuleList.BackColor = SystemColors.Window
        RuleList.CheckBoxes = False
        RuleList.Dock = DockStyle.Fill
        RuleList.ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        RuleList.Highlight = True
        RuleList.Location = New Point(0, 34)
        RuleList.Margin = New Padding(0)
        RuleList.Name = "RuleList"
        RuleList.Padding = New Padding(4, 0, 0, 0)
        RuleList.SelectedIndex = -1
        RuleList.Size = New Size(804, 192)
        RuleList.Styles = Nothing
        RuleList.TabIndex = 6
        '
        'SStrip
        '
        SStrip.BackColor = Color.WhiteSmoke
        SStrip.Items.AddRange(New ToolStripItem() {LblMessage, LblCaption, BtnImport, BtnExport, BtnSave, BtnCancel})
        SStrip.Location = New Point(0, 617)
        SStrip.Name = "SStrip"
        SStrip.RenderMode = ToolStripRenderMode.ManagerRenderMode
        SStrip.Size = New Size(804, 44)
        SStrip.SizingGrip = False
        SStrip.TabIndex = 17
        '
        'LblMessage
        '
        LblMessage.DisplayStyle = ToolStripItemDisplayStyle.Text
        LblMessage.Margin = New Padding(30, 3, 0, 2)
        LblMessage.Name = "LblMessage"
        LblMessage.Size = New Size(555, 39)
        LblMessage.Spring = True
        '
        'LblCaption
        '
        LblCaption.DisplayStyle = ToolStripItemDisplayStyle.Text
        LblCaption.Name = "LblCaption"
        LblCaption.Size = New Size(0, 39)
        '
        'BtnImport
        '
        BtnImport.Alignment = ToolStripItemAlignment.Right
        BtnImport.DisplayStyle = ToolStripItemDisplayStyle.Text
        BtnImport.Image = CType(resources.GetObject("BtnImport.Image"), Image)
        BtnImport.ImageTransparentColor = Color.Magenta
        BtnImport.Margin = New Padding(2, 10, 2, 10)
        BtnImport.Name = "BtnImport"
        BtnImport.Padding = New Padding(2)
        BtnImport.ShowDropDownArrow = False
        BtnImport.Size = New Size(50, 24)
        BtnImport.Text = "Import"
        '
        'BtnExport
        '
        BtnExport.Alignment = ToolStripItemAlignment.Right
        BtnExport.DisplayStyle = ToolStripItemDisplayStyle.Text
        BtnExport.Image = CType(resources.GetObject("BtnExport.Image"), Image)
        BtnExport.ImageTransparentColor = Color.Magenta
        BtnExport.Margin = New Padding(2, 10, 2, 10)
        BtnExport.Name = "BtnExport"
        BtnExport.Padding = New Padding(2)
        BtnExport.ShowDropDownArrow = False
        BtnExport.Size = New Size(49, 24)
        BtnExport.Text = "Export"
        '
        'BtnSave
        '
        BtnSave.Alignment = ToolStripItemAlignment.Right
        BtnSave.DisplayStyle = ToolStripItemDisplayStyle.Text
        BtnSave.Image = CType(resources.GetObject("BtnSave.Image"), Image)
        BtnSave.ImageTransparentColor = Color.Magenta
        BtnSave.Margin = New Padding(2, 10, 2, 10)
        BtnSave.Name = "BtnSave"
        BtnSave.Padding = New Padding(2)
        BtnSave.ShowDropDownArrow = False
        BtnSave.Size = New Size(39, 24)
        BtnSave.Text = "Save"
        '
        'BtnCancel
        '
        BtnCancel.Alignment = ToolStripItemAlignment.Right
        BtnCancel.DisplayStyle = ToolStripItemDisplayStyle.Text
        BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"), Image)
        BtnCancel.ImageTransparentColor = Color.Magenta
        BtnCancel.Margin = New Padding(2, 10, 2, 10)
        BtnCancel.Name = "BtnCancel"
        BtnCancel.Padding = New Padding(2)
        BtnCancel.ShowDropDownArrow = False
        BtnCancel.Size = New Size(50, 24)
        BtnCancel.Text = "Cancel"
        '
        'ShipRulesDlg
        '
        AutoScaleMode = AutoScaleMode.None
        ClientSize = New Size(804, 661)
        Controls.Add(RuleList)
        Controls.Add(opCompare)
        Controls.Add(Ctl)
        Controls.Add(SStrip)
        Controls.Add(TStrip)
        ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        HelpPath = ""
        HelpTopic = "Dialogs.Shipping_Rules.html"
        MaximizeBox = False
        MinimizeBox = False
        Name = "ShipRulesDlg"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.Manual
        Text = "Shipping Rules"
        cmClip.ResumeLayout(False)
        TStrip.ResumeLayout(False)
        TStrip.PerformLayout()
        opCompare.ResumeLayout(False)
        opCompare.PerformLayout()
        SStrip.ResumeLayout(False)
        SStrip.PerformLayout()
        ResumeLayout(False)
        PerformLayout()

    End Sub
    Friend WithEvents opCompare As Extensions.PanelEx
    Friend WithEvents lb1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents cbTest1 As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cbField1 As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents cbMode As ComboBox
    Friend WithEvents ToolTip As ToolTip
    Friend WithEvents Ctl As CarrierPicker
    Friend WithEvents cmClip As ContextMenuStrip
    Friend WithEvents cmCut As ToolStripMenuItem
    Friend WithEvents cmCopy As ToolStripMenuItem
    Friend WithEvents cmPaste As ToolStripMenuItem
    Friend WithEvents Label3 As Label
    Friend WithEvents btRuleDown As Button
    Friend WithEvents btRuleUp As Button
    Friend WithEvents btDelete As Button
    Friend WithEvents btInsert As Button
    Friend WithEvents lbError As Label
    Friend WithEvents LineList As HTMLList
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents FilterBox As TSInputBox
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents AboveBtn As ToolStripButton
    Friend WithEvents DuplicateBtn As ToolStripButton
    Friend WithEvents RemoveBtn As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents UpBtn As ToolStripButton
    Friend WithEvents DownBtn As ToolStripButton
    Friend WithEvents BelowBtn As ToolStripButton
    Friend WithEvents TxNote As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents RuleList As HTMLList
    Friend WithEvents MatchBtn As ToolStripButton
    Friend WithEvents ShowBtn As ToolStripButton
    Friend WithEvents LblMessage As ToolStripStatusLabel
    Friend WithEvents LblCaption As ToolStripStatusLabel
    Friend WithEvents BtnImport As ToolStripDropDownButton
    Friend WithEvents BtnExport As ToolStripDropDownButton
    Friend WithEvents BtnSave As ToolStripDropDownButton
    Friend WithEvents BtnCancel As ToolStripDropDownButton
    Friend WithEvents txText1 As ComboBox
    Friend WithEvents LblHelp As ToolStripLabel
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents TStrip As ToolStripEx
    Friend WithEvents SStrip As StatusStripEx
End Class
