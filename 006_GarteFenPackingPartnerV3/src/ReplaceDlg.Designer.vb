<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReplaceDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReplaceDlg))
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmClip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.btBrowse = New System.Windows.Forms.Button()
        Me.btClear = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.LblMessage = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblCaption = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.opDetails = New GarteFen.Extensions.PanelEx()
        Me.pnImage = New System.Windows.Forms.Panel()
        Me.txCSS = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txReplace = New System.Windows.Forms.TextBox()
        Me.BtPaste = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.opCompare = New GarteFen.Extensions.PanelEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbTest1 = New System.Windows.Forms.ComboBox()
        Me.cbTest2 = New System.Windows.Forms.ComboBox()
        Me.cbField1 = New System.Windows.Forms.ComboBox()
        Me.cbField2 = New System.Windows.Forms.ComboBox()
        Me.txText1 = New System.Windows.Forms.TextBox()
        Me.txText2 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbMode = New System.Windows.Forms.ComboBox()
        Me.TStrip = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.FilterBox = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboveBtn = New System.Windows.Forms.ToolStripButton()
        Me.BelowBtn = New System.Windows.Forms.ToolStripButton()
        Me.DuplicateBtn = New System.Windows.Forms.ToolStripButton()
        Me.RemoveBtn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.UpBtn = New System.Windows.Forms.ToolStripButton()
        Me.DownBtn = New System.Windows.Forms.ToolStripButton()
        Me.RuleList = New GarteFen.PackingPartnerV3.HTMLList()
        Me.cmClip.SuspendLayout()
        Me.SStrip.SuspendLayout()
        Me.opDetails.SuspendLayout()
        Me.opCompare.SuspendLayout()
        Me.TStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(637, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 15)
        Me.Label9.TabIndex = 68
        Me.Label9.Text = "Mode"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(439, 59)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(36, 15)
        Me.Label8.TabIndex = 65
        Me.Label8.Text = "Text 2"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmClip
        '
        Me.cmClip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmCut, Me.cmCopy, Me.cmPaste})
        Me.cmClip.Name = "cmClip"
        Me.cmClip.Size = New System.Drawing.Size(103, 70)
        '
        'cmCut
        '
        Me.cmCut.Image = CType(resources.GetObject("cmCut.Image"), System.Drawing.Image)
        Me.cmCut.Name = "cmCut"
        Me.cmCut.Size = New System.Drawing.Size(102, 22)
        Me.cmCut.Text = "Cut"
        '
        'cmCopy
        '
        Me.cmCopy.Image = CType(resources.GetObject("cmCopy.Image"), System.Drawing.Image)
        Me.cmCopy.Name = "cmCopy"
        Me.cmCopy.Size = New System.Drawing.Size(102, 22)
        Me.cmCopy.Text = "Copy"
        '
        'cmPaste
        '
        Me.cmPaste.Image = CType(resources.GetObject("cmPaste.Image"), System.Drawing.Image)
        Me.cmPaste.Name = "cmPaste"
        Me.cmPaste.Size = New System.Drawing.Size(102, 22)
        Me.cmPaste.Text = "Paste"
        '
        'btBrowse
        '
        Me.btBrowse.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btBrowse.Location = New System.Drawing.Point(622, 49)
        Me.btBrowse.Name = "btBrowse"
        Me.btBrowse.Size = New System.Drawing.Size(70, 24)
        Me.btBrowse.TabIndex = 1
        Me.btBrowse.Text = "Insert"
        '
        'btClear
        '
        Me.btClear.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btClear.Location = New System.Drawing.Point(622, 78)
        Me.btClear.Name = "btClear"
        Me.btClear.Size = New System.Drawing.Size(70, 24)
        Me.btClear.TabIndex = 2
        Me.btClear.Text = "Clear"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(292, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 15)
        Me.Label4.TabIndex = 57
        Me.Label4.Text = "Image"
        '
        'SStrip
        '
        Me.SStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblMessage, Me.LblCaption, Me.BtnSave, Me.BtnCancel})
        Me.SStrip.Location = New System.Drawing.Point(0, 417)
        Me.SStrip.Name = "SStrip"
        Me.SStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.SStrip.Size = New System.Drawing.Size(704, 44)
        Me.SStrip.SizingGrip = False
        Me.SStrip.TabIndex = 64
        '
        'LblMessage
        '
        Me.LblMessage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.LblMessage.Margin = New System.Windows.Forms.Padding(30, 3, 0, 2)
        Me.LblMessage.Name = "LblMessage"
        Me.LblMessage.Size = New System.Drawing.Size(562, 39)
        Me.LblMessage.Spring = True
        '
        'LblCaption
        '
        Me.LblCaption.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.LblCaption.Name = "LblCaption"
        Me.LblCaption.Size = New System.Drawing.Size(0, 39)
        '
        'BtnSave
        '
        Me.BtnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnSave.Image = CType(resources.GetObject("BtnSave.Image"), System.Drawing.Image)
        Me.BtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSave.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnSave.ShowDropDownArrow = False
        Me.BtnSave.Size = New System.Drawing.Size(39, 24)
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
        Me.BtnCancel.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnCancel.ShowDropDownArrow = False
        Me.BtnCancel.Size = New System.Drawing.Size(50, 24)
        Me.BtnCancel.Text = "Cancel"
        '
        'opDetails
        '
        Me.opDetails.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.opDetails.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opDetails.BackColor = System.Drawing.Color.WhiteSmoke
        Me.opDetails.Caption = "Insert"
        Me.opDetails.CaptionLeft = True
        Me.opDetails.CausesValidation = False
        Me.opDetails.Controls.Add(Me.pnImage)
        Me.opDetails.Controls.Add(Me.txCSS)
        Me.opDetails.Controls.Add(Me.Label10)
        Me.opDetails.Controls.Add(Me.txReplace)
        Me.opDetails.Controls.Add(Me.BtPaste)
        Me.opDetails.Controls.Add(Me.btBrowse)
        Me.opDetails.Controls.Add(Me.btClear)
        Me.opDetails.Controls.Add(Me.Label4)
        Me.opDetails.Controls.Add(Me.Label7)
        Me.opDetails.Divider = True
        Me.opDetails.Divider3D = False
        Me.opDetails.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.opDetails.Enabled = False
        Me.opDetails.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opDetails.HelpText = "Help"
        Me.opDetails.Image = Nothing
        Me.opDetails.Location = New System.Drawing.Point(0, 313)
        Me.opDetails.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.opDetails.Name = "opDetails"
        Me.opDetails.Padding = New System.Windows.Forms.Padding(4, 24, 4, 4)
        Me.opDetails.ShowHelp = False
        Me.opDetails.Size = New System.Drawing.Size(704, 104)
        Me.opDetails.TabIndex = 2
        '
        'pnImage
        '
        Me.pnImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pnImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnImage.Location = New System.Drawing.Point(335, 19)
        Me.pnImage.Name = "pnImage"
        Me.pnImage.Size = New System.Drawing.Size(281, 83)
        Me.pnImage.TabIndex = 0
        '
        'txCSS
        '
        Me.txCSS.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txCSS.Location = New System.Drawing.Point(45, 82)
        Me.txCSS.Name = "txCSS"
        Me.txCSS.Size = New System.Drawing.Size(224, 15)
        Me.txCSS.TabIndex = 64
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(11, 82)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(31, 15)
        Me.Label10.TabIndex = 65
        Me.Label10.Text = "Style"
        '
        'txReplace
        '
        Me.txReplace.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txReplace.Location = New System.Drawing.Point(45, 24)
        Me.txReplace.Multiline = True
        Me.txReplace.Name = "txReplace"
        Me.txReplace.Size = New System.Drawing.Size(224, 49)
        Me.txReplace.TabIndex = 0
        '
        'BtPaste
        '
        Me.BtPaste.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtPaste.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtPaste.Location = New System.Drawing.Point(622, 19)
        Me.BtPaste.Name = "BtPaste"
        Me.BtPaste.Size = New System.Drawing.Size(70, 24)
        Me.BtPaste.TabIndex = 71
        Me.BtPaste.Text = "Paste"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(27, 15)
        Me.Label7.TabIndex = 62
        Me.Label7.Text = "Text"
        '
        'opCompare
        '
        Me.opCompare.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.opCompare.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opCompare.BackColor = System.Drawing.Color.WhiteSmoke
        Me.opCompare.Caption = "Compare"
        Me.opCompare.CaptionLeft = True
        Me.opCompare.CausesValidation = False
        Me.opCompare.Controls.Add(Me.Label5)
        Me.opCompare.Controls.Add(Me.Label1)
        Me.opCompare.Controls.Add(Me.Label9)
        Me.opCompare.Controls.Add(Me.cbTest1)
        Me.opCompare.Controls.Add(Me.cbTest2)
        Me.opCompare.Controls.Add(Me.cbField1)
        Me.opCompare.Controls.Add(Me.cbField2)
        Me.opCompare.Controls.Add(Me.txText1)
        Me.opCompare.Controls.Add(Me.txText2)
        Me.opCompare.Controls.Add(Me.Label6)
        Me.opCompare.Controls.Add(Me.Label2)
        Me.opCompare.Controls.Add(Me.Label3)
        Me.opCompare.Controls.Add(Me.Label8)
        Me.opCompare.Controls.Add(Me.cbMode)
        Me.opCompare.Divider = False
        Me.opCompare.Divider3D = False
        Me.opCompare.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.opCompare.Enabled = False
        Me.opCompare.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opCompare.HelpText = "Help"
        Me.opCompare.Image = Nothing
        Me.opCompare.Location = New System.Drawing.Point(0, 227)
        Me.opCompare.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.opCompare.Name = "opCompare"
        Me.opCompare.Padding = New System.Windows.Forms.Padding(4, 24, 4, 4)
        Me.opCompare.ShowHelp = False
        Me.opCompare.Size = New System.Drawing.Size(704, 86)
        Me.opCompare.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 59)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 15)
        Me.Label5.TabIndex = 62
        Me.Label5.Text = "Field 2"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 15)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "Field 1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbTest1
        '
        Me.cbTest1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTest1.DropDownWidth = 120
        Me.cbTest1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbTest1.FormattingEnabled = True
        Me.cbTest1.Location = New System.Drawing.Point(266, 27)
        Me.cbTest1.Name = "cbTest1"
        Me.cbTest1.Size = New System.Drawing.Size(150, 23)
        Me.cbTest1.TabIndex = 1
        '
        'cbTest2
        '
        Me.cbTest2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTest2.DropDownWidth = 120
        Me.cbTest2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbTest2.FormattingEnabled = True
        Me.cbTest2.Location = New System.Drawing.Point(266, 56)
        Me.cbTest2.Name = "cbTest2"
        Me.cbTest2.Size = New System.Drawing.Size(150, 23)
        Me.cbTest2.TabIndex = 5
        '
        'cbField1
        '
        Me.cbField1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbField1.DropDownWidth = 120
        Me.cbField1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbField1.FormattingEnabled = True
        Me.cbField1.Location = New System.Drawing.Point(51, 27)
        Me.cbField1.Name = "cbField1"
        Me.cbField1.Size = New System.Drawing.Size(150, 23)
        Me.cbField1.Sorted = True
        Me.cbField1.TabIndex = 0
        '
        'cbField2
        '
        Me.cbField2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbField2.DropDownWidth = 120
        Me.cbField2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbField2.FormattingEnabled = True
        Me.cbField2.Location = New System.Drawing.Point(51, 56)
        Me.cbField2.Name = "cbField2"
        Me.cbField2.Size = New System.Drawing.Size(150, 23)
        Me.cbField2.Sorted = True
        Me.cbField2.TabIndex = 4
        '
        'txText1
        '
        Me.txText1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txText1.Location = New System.Drawing.Point(481, 30)
        Me.txText1.Name = "txText1"
        Me.txText1.Size = New System.Drawing.Size(150, 15)
        Me.txText1.TabIndex = 2
        '
        'txText2
        '
        Me.txText2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txText2.Location = New System.Drawing.Point(481, 59)
        Me.txText2.Name = "txText2"
        Me.txText2.Size = New System.Drawing.Size(150, 15)
        Me.txText2.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(224, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 15)
        Me.Label6.TabIndex = 64
        Me.Label6.Text = "Test 2"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(224, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 15)
        Me.Label2.TabIndex = 58
        Me.Label2.Text = "Test 1"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(439, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 15)
        Me.Label3.TabIndex = 59
        Me.Label3.Text = "Text 1"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbMode
        '
        Me.cbMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMode.DropDownWidth = 36
        Me.cbMode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbMode.FormattingEnabled = True
        Me.cbMode.Items.AddRange(New Object() {"NONE", "AND", "OR"})
        Me.cbMode.Location = New System.Drawing.Point(640, 41)
        Me.cbMode.Name = "cbMode"
        Me.cbMode.Size = New System.Drawing.Size(52, 23)
        Me.cbMode.TabIndex = 3
        '
        'TStrip
        '
        Me.TStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FilterBox, Me.ToolStripSeparator1, Me.AboveBtn, Me.BelowBtn, Me.DuplicateBtn, Me.RemoveBtn, Me.ToolStripSeparator2, Me.UpBtn, Me.DownBtn})
        Me.TStrip.Location = New System.Drawing.Point(0, 0)
        Me.TStrip.Name = "TStrip"
        Me.TStrip.Padding = New System.Windows.Forms.Padding(4)
        Me.TStrip.Size = New System.Drawing.Size(704, 34)
        Me.TStrip.TabIndex = 69
        Me.TStrip.Text = "ToolStrip1"
        '
        'FilterBox
        '
        Me.FilterBox.AcceptsReturn = True
        Me.FilterBox.AcceptsTab = True
        Me.FilterBox.AutoSize = False
        Me.FilterBox.BackColor = System.Drawing.Color.White
        Me.FilterBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.FilterBox.ClearVisible = True
        Me.FilterBox.Delay = 700
        Me.FilterBox.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FilterBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FilterBox.MinWidth = 100
        Me.FilterBox.Name = "FilterBox"
        Me.FilterBox.Padding = New System.Windows.Forms.Padding(4)
        Me.FilterBox.Prompt = "Filter rules"
        Me.FilterBox.SelectOnFocus = True
        Me.FilterBox.Size = New System.Drawing.Size(150, 26)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 26)
        '
        'AboveBtn
        '
        Me.AboveBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.AboveBtn.Enabled = False
        Me.AboveBtn.Image = CType(resources.GetObject("AboveBtn.Image"), System.Drawing.Image)
        Me.AboveBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AboveBtn.Name = "AboveBtn"
        Me.AboveBtn.Size = New System.Drawing.Size(68, 23)
        Me.AboveBtn.Text = "Add above"
        Me.AboveBtn.ToolTipText = "Add new rule above"
        '
        'BelowBtn
        '
        Me.BelowBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BelowBtn.Enabled = False
        Me.BelowBtn.Image = CType(resources.GetObject("BelowBtn.Image"), System.Drawing.Image)
        Me.BelowBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BelowBtn.Name = "BelowBtn"
        Me.BelowBtn.Size = New System.Drawing.Size(68, 23)
        Me.BelowBtn.Text = "Add below"
        Me.BelowBtn.ToolTipText = "Add new rule below"
        '
        'DuplicateBtn
        '
        Me.DuplicateBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.DuplicateBtn.Enabled = False
        Me.DuplicateBtn.Image = CType(resources.GetObject("DuplicateBtn.Image"), System.Drawing.Image)
        Me.DuplicateBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DuplicateBtn.Name = "DuplicateBtn"
        Me.DuplicateBtn.Size = New System.Drawing.Size(61, 23)
        Me.DuplicateBtn.Text = "Duplicate"
        Me.DuplicateBtn.ToolTipText = "Duplicate selected rule"
        '
        'RemoveBtn
        '
        Me.RemoveBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.RemoveBtn.Enabled = False
        Me.RemoveBtn.Image = CType(resources.GetObject("RemoveBtn.Image"), System.Drawing.Image)
        Me.RemoveBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RemoveBtn.Name = "RemoveBtn"
        Me.RemoveBtn.Size = New System.Drawing.Size(53, 23)
        Me.RemoveBtn.Text = "Remove"
        Me.RemoveBtn.ToolTipText = "Remove selected rule"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 26)
        '
        'UpBtn
        '
        Me.UpBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UpBtn.Enabled = False
        Me.UpBtn.Image = CType(resources.GetObject("UpBtn.Image"), System.Drawing.Image)
        Me.UpBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.UpBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UpBtn.Name = "UpBtn"
        Me.UpBtn.Size = New System.Drawing.Size(23, 23)
        Me.UpBtn.Text = "Move up"
        '
        'DownBtn
        '
        Me.DownBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DownBtn.Enabled = False
        Me.DownBtn.Image = CType(resources.GetObject("DownBtn.Image"), System.Drawing.Image)
        Me.DownBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DownBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DownBtn.Name = "DownBtn"
        Me.DownBtn.Size = New System.Drawing.Size(23, 23)
        Me.DownBtn.Text = "Move down"
        '
        'RuleList
        '
        Me.RuleList.CheckBoxes = False
        Me.RuleList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RuleList.Highlight = True
        Me.RuleList.Location = New System.Drawing.Point(0, 34)
        Me.RuleList.Name = "RuleList"
        Me.RuleList.SelectedIndex = -1
        Me.RuleList.Size = New System.Drawing.Size(704, 193)
        Me.RuleList.Styles = Nothing
        Me.RuleList.TabIndex = 70
        '
        'ReplaceDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(704, 461)
        Me.Controls.Add(Me.RuleList)
        Me.Controls.Add(Me.opCompare)
        Me.Controls.Add(Me.opDetails)
        Me.Controls.Add(Me.TStrip)
        Me.Controls.Add(Me.SStrip)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 0)
        Me.Name = "ReplaceDlg"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Replaceable Rules"
        Me.cmClip.ResumeLayout(False)
        Me.SStrip.ResumeLayout(False)
        Me.SStrip.PerformLayout()
        Me.opDetails.ResumeLayout(False)
        Me.opDetails.PerformLayout()
        Me.opCompare.ResumeLayout(False)
        Me.opCompare.PerformLayout()
        Me.TStrip.ResumeLayout(False)
        Me.TStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents opCompare As GarteFen.Extensions.PanelEx
    Friend WithEvents txText1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbTest1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbField1 As System.Windows.Forms.ComboBox
    Friend WithEvents opDetails As GarteFen.Extensions.PanelEx
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txReplace As System.Windows.Forms.TextBox
    Friend WithEvents btBrowse As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbField2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbTest2 As System.Windows.Forms.ComboBox
    Friend WithEvents txText2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents pnImage As System.Windows.Forms.Panel
    Friend WithEvents btClear As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cbMode As System.Windows.Forms.ComboBox
    Friend WithEvents cmClip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txCSS As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents LblMessage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblCaption As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnSave As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents FilterBox As GarteFen.PackingPartnerV3.TSInputBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboveBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents BelowBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents DuplicateBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents RemoveBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UpBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents DownBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents RuleList As GarteFen.PackingPartnerV3.HTMLList
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BtPaste As System.Windows.Forms.Button
    Friend WithEvents SStrip As GarteFen.PackingPartnerV3.StatusStripEx
    Friend WithEvents TStrip As GarteFen.PackingPartnerV3.ToolStripEx
End Class
