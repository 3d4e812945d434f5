Partial Class IScriptFrm
    Inherits HForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IScriptFrm))
        Me.Test = New System.Windows.Forms.ToolStripButton()
        Me.btTest = New System.Windows.Forms.ToolStripButton()
        Me.cbSelect = New System.Windows.Forms.ToolStripComboBox()
        Me.sBar = New System.Windows.Forms.StatusStrip()
        Me.lbStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbColumn = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbLine = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.msBreak = New System.Windows.Forms.MenuStrip()
        Me.mnStep = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCont = New System.Windows.Forms.ToolStripMenuItem()
        Me.tSave = New System.Windows.Forms.Timer(Me.components)
        Me.pnDash = New System.Windows.Forms.Panel()
        Me.SciEdit = New ScintillaEdit()
        Me.tsDash = New System.Windows.Forms.ToolStrip()
        Me.btSaveDash = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.btCutDash = New System.Windows.Forms.ToolStripButton()
        Me.btCopyDash = New System.Windows.Forms.ToolStripButton()
        Me.btPasteDash = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.btUndoDash = New System.Windows.Forms.ToolStripButton()
        Me.btRedoDash = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnWrapDash = New System.Windows.Forms.ToolStripButton()
        Me.BtnFormatDash = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnFontDash = New System.Windows.Forms.ToolStripButton()
        Me.btHelpDash = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.pnScript = New System.Windows.Forms.SplitContainer()
        Me.PnMain = New System.Windows.Forms.Panel()
        Me.MainEdit = New GarteFen.PackingPartnerV3.ScriptEdit()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.btSave = New System.Windows.Forms.ToolStripButton()
        Me.btImport = New System.Windows.Forms.ToolStripButton()
        Me.btExport = New System.Windows.Forms.ToolStripButton()
        Me.btHistory = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btSnippet = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btImage = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btSort = New System.Windows.Forms.ToolStripButton()
        Me.btComment = New System.Windows.Forms.ToolStripButton()
        Me.btUnComment = New System.Windows.Forms.ToolStripButton()
        Me.btFont = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.btCut = New System.Windows.Forms.ToolStripButton()
        Me.btCopy = New System.Windows.Forms.ToolStripButton()
        Me.btPaste = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btUndo = New System.Windows.Forms.ToolStripButton()
        Me.btRedo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btRun = New System.Windows.Forms.ToolStripButton()
        Me.btPause = New System.Windows.Forms.ToolStripButton()
        Me.btLive = New System.Windows.Forms.ToolStripButton()
        Me.btHelpScript = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btView = New System.Windows.Forms.ToolStripDropDownButton()
        Me.pnLib = New System.Windows.Forms.Panel()
        Me.LibEdit = New GarteFen.PackingPartnerV3.ScriptEdit()
        Me.tsLib = New System.Windows.Forms.ToolStrip()
        Me.btLibSave = New System.Windows.Forms.ToolStripButton()
        Me.btLibNew = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.btLibCmt = New System.Windows.Forms.ToolStripButton()
        Me.btLibUnCmt = New System.Windows.Forms.ToolStripButton()
        Me.btLibFont = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.btLibCut = New System.Windows.Forms.ToolStripButton()
        Me.btLibCopy = New System.Windows.Forms.ToolStripButton()
        Me.btLibPaste = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.btLibUndo = New System.Windows.Forms.ToolStripButton()
        Me.btLibRedo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton18 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tcDebug = New FlatTabControl.FlatTabControl()
        Me.tpErrors = New System.Windows.Forms.TabPage()
        Me.lvErrors = New System.Windows.Forms.ListView()
        Me.chError = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chFile = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chLIne = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tpBreak = New System.Windows.Forms.TabPage()
        Me.spDebug = New System.Windows.Forms.Splitter()
        Me.lvWatch = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DebugEdit = New ScintillaEdit()
        Me.tDebug = New System.Windows.Forms.ToolStrip()
        Me.txWatch = New GarteFen.Extensions.TSTextBox(Me.components)
        Me.btWrap = New System.Windows.Forms.ToolStripButton()
        Me.btClear = New System.Windows.Forms.ToolStripButton()
        Me.MarkupBtn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.btAdd = New System.Windows.Forms.ToolStripButton()
        Me.btEdit = New System.Windows.Forms.ToolStripButton()
        Me.btRemove = New System.Windows.Forms.ToolStripButton()
        Me.btRemoveAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.btStep = New System.Windows.Forms.ToolStripButton()
        Me.btNext = New System.Windows.Forms.ToolStripButton()
        Me.btCont = New System.Windows.Forms.ToolStripButton()
        Me.lbBreak = New System.Windows.Forms.ToolStripLabel()
        Me.tpObject = New System.Windows.Forms.TabPage()
        Me.ObjTree = New GarteFen.PackingPartnerV3.ObjectTree()
        Me.tObject = New System.Windows.Forms.ToolStrip()
        Me.txObject = New GarteFen.Extensions.TSTextBox(Me.components)
        Me.ObjectBtn = New System.Windows.Forms.ToolStripButton()
        Me.tpLog = New System.Windows.Forms.TabPage()
        Me.LogEdit = New ScintillaEdit()
        Me.tLog = New System.Windows.Forms.ToolStrip()
        Me.txLogFind = New GarteFen.Extensions.TSTextBox(Me.components)
        Me.btLogWrap = New System.Windows.Forms.ToolStripButton()
        Me.btLogClear = New System.Windows.Forms.ToolStripButton()
        Me.sBar.SuspendLayout()
        Me.msBreak.SuspendLayout()
        Me.pnDash.SuspendLayout()
        Me.tsDash.SuspendLayout()
        CType(Me.pnScript, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnScript.Panel1.SuspendLayout()
        Me.pnScript.Panel2.SuspendLayout()
        Me.pnScript.SuspendLayout()
        Me.PnMain.SuspendLayout()
        Me.tsMain.SuspendLayout()
        Me.pnLib.SuspendLayout()
        Me.tsLib.SuspendLayout()
        Me.tcDebug.SuspendLayout()
        Me.tpErrors.SuspendLayout()
        Me.tpBreak.SuspendLayout()
        Me.tDebug.SuspendLayout()
        Me.tpObject.SuspendLayout()
        Me.tObject.SuspendLayout()
        Me.tpLog.SuspendLayout()
        Me.tLog.SuspendLayout()
        Me.SuspendLayout()
        '
        'Test
        '
        Me.Test.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Test.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Test.Name = "Test"
        Me.Test.Size = New System.Drawing.Size(23, 22)
        Me.Test.Text = "ToolStripButton1"
        '
        'btTest
        '
        Me.btTest.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btTest.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btTest.Name = "btTest"
        Me.btTest.Size = New System.Drawing.Size(23, 22)
        Me.btTest.Text = "ToolStripButton1"
        '
        'cbSelect
        '
        Me.cbSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbSelect.Items.AddRange(New Object() {"BeforeCollect", "DataCollected", "PageLoaded", "PageNavigated", "RecordCollected"})
        Me.cbSelect.Name = "cbSelect"
        Me.cbSelect.Size = New System.Drawing.Size(121, 24)
        Me.cbSelect.Sorted = True
        '
        'sBar
        '
        Me.sBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbStatus, Me.lbColumn, Me.lbLine})
        Me.sBar.Location = New System.Drawing.Point(0, 539)
        Me.sBar.Name = "sBar"
        Me.sBar.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.sBar.Size = New System.Drawing.Size(784, 22)
        Me.sBar.TabIndex = 15
        Me.sBar.Text = "StatusStrip1"
        '
        'lbStatus
        '
        Me.lbStatus.Name = "lbStatus"
        Me.lbStatus.Size = New System.Drawing.Size(992, 17)
        Me.lbStatus.Spring = True
        Me.lbStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbColumn
        '
        Me.lbColumn.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.lbColumn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lbColumn.Name = "lbColumn"
        Me.lbColumn.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.lbColumn.Size = New System.Drawing.Size(11, 17)
        Me.lbColumn.Text = " "
        '
        'lbLine
        '
        Me.lbLine.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.lbLine.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lbLine.Name = "lbLine"
        Me.lbLine.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.lbLine.Size = New System.Drawing.Size(11, 17)
        Me.lbLine.Text = " "
        '
        'tTip
        '
        Me.tTip.AutomaticDelay = 250
        Me.tTip.AutoPopDelay = 5000
        Me.tTip.BackColor = System.Drawing.Color.Gold
        Me.tTip.InitialDelay = 250
        Me.tTip.ReshowDelay = 250
        Me.tTip.ShowAlways = True
        Me.tTip.UseAnimation = False
        Me.tTip.UseFading = False
        '
        'msBreak
        '
        Me.msBreak.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnStep, Me.mnNext, Me.mnCont})
        Me.msBreak.Location = New System.Drawing.Point(0, 0)
        Me.msBreak.Name = "msBreak"
        Me.msBreak.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.msBreak.Size = New System.Drawing.Size(1031, 26)
        Me.msBreak.TabIndex = 16
        Me.msBreak.Text = "MenuStrip1"
        Me.msBreak.Visible = False
        '
        'mnStep
        '
        Me.mnStep.Name = "mnStep"
        Me.mnStep.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnStep.Size = New System.Drawing.Size(43, 22)
        Me.mnStep.Text = "Step"
        '
        'mnNext
        '
        Me.mnNext.Name = "mnNext"
        Me.mnNext.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F8), System.Windows.Forms.Keys)
        Me.mnNext.Size = New System.Drawing.Size(45, 22)
        Me.mnNext.Text = "Next"
        '
        'mnCont
        '
        Me.mnCont.Name = "mnCont"
        Me.mnCont.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnCont.Size = New System.Drawing.Size(45, 22)
        Me.mnCont.Text = "Cont"
        '
        'tSave
        '
        Me.tSave.Interval = 300000
        Me.tSave.Tag = "5 Minutes"
        '
        'pnDash
        '
        Me.pnDash.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnDash.Controls.Add(Me.SciEdit)
        Me.pnDash.Controls.Add(Me.tsDash)
        Me.pnDash.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnDash.Location = New System.Drawing.Point(0, 0)
        Me.pnDash.Name = "pnDash"
        Me.pnDash.Size = New System.Drawing.Size(784, 539)
        Me.pnDash.TabIndex = 17
        '
        'SciEdit
        '
        Me.SciEdit.AutoCMaxHeight = 9
        Me.SciEdit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SciEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SciEdit.FontQuality = ScintillaNET.FontQuality.LcdOptimized
        Me.SciEdit.Lexer = ScintillaNET.Lexer.Html
        Me.SciEdit.Location = New System.Drawing.Point(0, 47)
        Me.SciEdit.Name = "SciEdit"
        Me.SciEdit.ScrollWidth = 1
        Me.SciEdit.Size = New System.Drawing.Size(784, 492)
        Me.SciEdit.TabIndex = 15
        Me.SciEdit.TabWidth = 2
        Me.SciEdit.UseTabs = True
        Me.SciEdit.WordWrap = False
        '
        'tsDash
        '
        Me.tsDash.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsDash.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsDash.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsDash.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btSaveDash, Me.ToolStripSeparator12, Me.btCutDash, Me.btCopyDash, Me.btPasteDash, Me.ToolStripSeparator13, Me.btUndoDash, Me.btRedoDash, Me.ToolStripSeparator14, Me.BtnWrapDash, Me.BtnFormatDash, Me.ToolStripSeparator9, Me.BtnFontDash, Me.btHelpDash, Me.ToolStripSeparator16})
        Me.tsDash.Location = New System.Drawing.Point(0, 0)
        Me.tsDash.Name = "tsDash"
        Me.tsDash.Padding = New System.Windows.Forms.Padding(0, 1, 2, 3)
        Me.tsDash.Size = New System.Drawing.Size(784, 47)
        Me.tsDash.TabIndex = 14
        '
        'btSaveDash
        '
        Me.btSaveDash.BackColor = System.Drawing.Color.Transparent
        Me.btSaveDash.Image = CType(resources.GetObject("btSaveDash.Image"), System.Drawing.Image)
        Me.btSaveDash.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSaveDash.Name = "btSaveDash"
        Me.btSaveDash.Size = New System.Drawing.Size(36, 40)
        Me.btSaveDash.Text = "Save"
        Me.btSaveDash.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btSaveDash.ToolTipText = "Save script"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 43)
        '
        'btCutDash
        '
        Me.btCutDash.BackColor = System.Drawing.Color.Transparent
        Me.btCutDash.Image = CType(resources.GetObject("btCutDash.Image"), System.Drawing.Image)
        Me.btCutDash.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btCutDash.Name = "btCutDash"
        Me.btCutDash.Size = New System.Drawing.Size(30, 40)
        Me.btCutDash.Text = "Cut"
        Me.btCutDash.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btCopyDash
        '
        Me.btCopyDash.BackColor = System.Drawing.Color.Transparent
        Me.btCopyDash.Image = CType(resources.GetObject("btCopyDash.Image"), System.Drawing.Image)
        Me.btCopyDash.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btCopyDash.Name = "btCopyDash"
        Me.btCopyDash.Size = New System.Drawing.Size(39, 40)
        Me.btCopyDash.Text = "Copy"
        Me.btCopyDash.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btPasteDash
        '
        Me.btPasteDash.BackColor = System.Drawing.Color.Transparent
        Me.btPasteDash.Image = CType(resources.GetObject("btPasteDash.Image"), System.Drawing.Image)
        Me.btPasteDash.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPasteDash.Name = "btPasteDash"
        Me.btPasteDash.Size = New System.Drawing.Size(40, 40)
        Me.btPasteDash.Text = "Paste"
        Me.btPasteDash.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 43)
        '
        'btUndoDash
        '
        Me.btUndoDash.BackColor = System.Drawing.Color.Transparent
        Me.btUndoDash.Enabled = False
        Me.btUndoDash.Image = CType(resources.GetObject("btUndoDash.Image"), System.Drawing.Image)
        Me.btUndoDash.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btUndoDash.Name = "btUndoDash"
        Me.btUndoDash.Size = New System.Drawing.Size(41, 40)
        Me.btUndoDash.Text = "Undo"
        Me.btUndoDash.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btRedoDash
        '
        Me.btRedoDash.BackColor = System.Drawing.Color.Transparent
        Me.btRedoDash.Enabled = False
        Me.btRedoDash.Image = CType(resources.GetObject("btRedoDash.Image"), System.Drawing.Image)
        Me.btRedoDash.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btRedoDash.Name = "btRedoDash"
        Me.btRedoDash.Size = New System.Drawing.Size(39, 40)
        Me.btRedoDash.Text = "Redo"
        Me.btRedoDash.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 43)
        '
        'BtnWrapDash
        '
        Me.BtnWrapDash.BackColor = System.Drawing.Color.Transparent
        Me.BtnWrapDash.CheckOnClick = True
        Me.BtnWrapDash.Image = CType(resources.GetObject("BtnWrapDash.Image"), System.Drawing.Image)
        Me.BtnWrapDash.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnWrapDash.Name = "BtnWrapDash"
        Me.BtnWrapDash.Size = New System.Drawing.Size(40, 40)
        Me.BtnWrapDash.Text = "Wrap"
        Me.BtnWrapDash.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnWrapDash.ToolTipText = "Wrap text"
        '
        'BtnFormatDash
        '
        Me.BtnFormatDash.BackColor = System.Drawing.Color.Transparent
        Me.BtnFormatDash.Image = CType(resources.GetObject("BtnFormatDash.Image"), System.Drawing.Image)
        Me.BtnFormatDash.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnFormatDash.Name = "BtnFormatDash"
        Me.BtnFormatDash.Size = New System.Drawing.Size(49, 40)
        Me.BtnFormatDash.Text = "Format"
        Me.BtnFormatDash.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnFormatDash.ToolTipText = "Format HTML"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 43)
        '
        'BtnFontDash
        '
        Me.BtnFontDash.BackColor = System.Drawing.Color.Transparent
        Me.BtnFontDash.Image = CType(resources.GetObject("BtnFontDash.Image"), System.Drawing.Image)
        Me.BtnFontDash.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnFontDash.Name = "BtnFontDash"
        Me.BtnFontDash.Size = New System.Drawing.Size(36, 40)
        Me.BtnFontDash.Text = "Font"
        Me.BtnFontDash.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnFontDash.ToolTipText = "Change Font"
        '
        'btHelpDash
        '
        Me.btHelpDash.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btHelpDash.Image = My.Resources.Resources.Help
        Me.btHelpDash.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btHelpDash.Name = "btHelpDash"
        Me.btHelpDash.Size = New System.Drawing.Size(37, 40)
        Me.btHelpDash.Text = "Help"
        Me.btHelpDash.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 43)
        '
        'pnScript
        '
        Me.pnScript.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnScript.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnScript.Location = New System.Drawing.Point(0, 0)
        Me.pnScript.Name = "pnScript"
        Me.pnScript.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'pnScript.Panel1
        '
        Me.pnScript.Panel1.Controls.Add(Me.PnMain)
        Me.pnScript.Panel1.Controls.Add(Me.pnLib)
        '
        'pnScript.Panel2
        '
        Me.pnScript.Panel2.Controls.Add(Me.tcDebug)
        Me.pnScript.Size = New System.Drawing.Size(784, 561)
        Me.pnScript.SplitterDistance = 414
        Me.pnScript.SplitterWidth = 1
        Me.pnScript.TabIndex = 14
        '
        'PnMain
        '
        Me.PnMain.Controls.Add(Me.MainEdit)
        Me.PnMain.Controls.Add(Me.tsMain)
        Me.PnMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnMain.Location = New System.Drawing.Point(0, 0)
        Me.PnMain.Name = "PnMain"
        Me.PnMain.Size = New System.Drawing.Size(784, 414)
        Me.PnMain.TabIndex = 16
        '
        'MainEdit
        '
        Me.MainEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainEdit.Location = New System.Drawing.Point(0, 50)
        Me.MainEdit.Name = "MainEdit"
        Me.MainEdit.Size = New System.Drawing.Size(784, 364)
        Me.MainEdit.TabIndex = 14
        '
        'tsMain
        '
        Me.tsMain.AllowDrop = True
        Me.tsMain.AutoSize = False
        Me.tsMain.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btSave, Me.btImport, Me.btExport, Me.btHistory, Me.ToolStripSeparator6, Me.btSnippet, Me.btImage, Me.ToolStripSeparator4, Me.btSort, Me.btComment, Me.btUnComment, Me.btFont, Me.ToolStripSeparator11, Me.btCut, Me.btCopy, Me.btPaste, Me.ToolStripSeparator2, Me.btUndo, Me.btRedo, Me.ToolStripSeparator3, Me.btRun, Me.btPause, Me.btLive, Me.btHelpScript, Me.ToolStripSeparator1, Me.btView})
        Me.tsMain.Location = New System.Drawing.Point(0, 0)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Padding = New System.Windows.Forms.Padding(0, 1, 2, 3)
        Me.tsMain.Size = New System.Drawing.Size(784, 50)
        Me.tsMain.TabIndex = 13
        '
        'btSave
        '
        Me.btSave.BackColor = System.Drawing.Color.Transparent
        Me.btSave.Image = CType(resources.GetObject("btSave.Image"), System.Drawing.Image)
        Me.btSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(36, 43)
        Me.btSave.Text = "Save"
        Me.btSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btSave.ToolTipText = "Save script"
        '
        'btImport
        '
        Me.btImport.BackColor = System.Drawing.Color.Transparent
        Me.btImport.Image = CType(resources.GetObject("btImport.Image"), System.Drawing.Image)
        Me.btImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btImport.Name = "btImport"
        Me.btImport.Size = New System.Drawing.Size(47, 43)
        Me.btImport.Text = "Import"
        Me.btImport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btImport.ToolTipText = "Import Script"
        '
        'btExport
        '
        Me.btExport.BackColor = System.Drawing.Color.Transparent
        Me.btExport.Image = CType(resources.GetObject("btExport.Image"), System.Drawing.Image)
        Me.btExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btExport.Name = "btExport"
        Me.btExport.Size = New System.Drawing.Size(46, 43)
        Me.btExport.Text = "Export"
        Me.btExport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btExport.ToolTipText = "Export script"
        '
        'btHistory
        '
        Me.btHistory.BackColor = System.Drawing.Color.Transparent
        Me.btHistory.Image = CType(resources.GetObject("btHistory.Image"), System.Drawing.Image)
        Me.btHistory.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btHistory.Name = "btHistory"
        Me.btHistory.Size = New System.Drawing.Size(50, 43)
        Me.btHistory.Text = "History"
        Me.btHistory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btHistory.ToolTipText = "Export script"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 46)
        '
        'btSnippet
        '
        Me.btSnippet.BackColor = System.Drawing.Color.Transparent
        Me.btSnippet.Image = CType(resources.GetObject("btSnippet.Image"), System.Drawing.Image)
        Me.btSnippet.Name = "btSnippet"
        Me.btSnippet.Size = New System.Drawing.Size(48, 43)
        Me.btSnippet.Text = "Code"
        Me.btSnippet.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btImage
        '
        Me.btImage.BackColor = System.Drawing.Color.Transparent
        Me.btImage.Image = CType(resources.GetObject("btImage.Image"), System.Drawing.Image)
        Me.btImage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btImage.Name = "btImage"
        Me.btImage.Size = New System.Drawing.Size(53, 43)
        Me.btImage.Text = "Image"
        Me.btImage.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btImage.ToolTipText = "Add Image"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 46)
        '
        'btSort
        '
        Me.btSort.BackColor = System.Drawing.Color.Transparent
        Me.btSort.Image = CType(resources.GetObject("btSort.Image"), System.Drawing.Image)
        Me.btSort.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSort.Name = "btSort"
        Me.btSort.Size = New System.Drawing.Size(33, 43)
        Me.btSort.Text = "Sort"
        Me.btSort.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btComment
        '
        Me.btComment.BackColor = System.Drawing.Color.Transparent
        Me.btComment.Image = CType(resources.GetObject("btComment.Image"), System.Drawing.Image)
        Me.btComment.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btComment.Name = "btComment"
        Me.btComment.Size = New System.Drawing.Size(33, 43)
        Me.btComment.Text = "Cmt"
        Me.btComment.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btComment.ToolTipText = "Comment selected lines"
        '
        'btUnComment
        '
        Me.btUnComment.BackColor = System.Drawing.Color.Transparent
        Me.btUnComment.Image = CType(resources.GetObject("btUnComment.Image"), System.Drawing.Image)
        Me.btUnComment.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btUnComment.Name = "btUnComment"
        Me.btUnComment.Size = New System.Drawing.Size(48, 43)
        Me.btUnComment.Text = "UnCmt"
        Me.btUnComment.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btUnComment.ToolTipText = "Uncomment selected lines"
        '
        'btFont
        '
        Me.btFont.BackColor = System.Drawing.Color.Transparent
        Me.btFont.Image = CType(resources.GetObject("btFont.Image"), System.Drawing.Image)
        Me.btFont.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFont.Name = "btFont"
        Me.btFont.Size = New System.Drawing.Size(36, 43)
        Me.btFont.Text = "Font"
        Me.btFont.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btFont.ToolTipText = "Change Font"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 46)
        '
        'btCut
        '
        Me.btCut.BackColor = System.Drawing.Color.Transparent
        Me.btCut.Image = CType(resources.GetObject("btCut.Image"), System.Drawing.Image)
        Me.btCut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btCut.Name = "btCut"
        Me.btCut.Size = New System.Drawing.Size(30, 43)
        Me.btCut.Text = "Cut"
        Me.btCut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btCopy
        '
        Me.btCopy.BackColor = System.Drawing.Color.Transparent
        Me.btCopy.Image = CType(resources.GetObject("btCopy.Image"), System.Drawing.Image)
        Me.btCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btCopy.Name = "btCopy"
        Me.btCopy.Size = New System.Drawing.Size(39, 43)
        Me.btCopy.Text = "Copy"
        Me.btCopy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btPaste
        '
        Me.btPaste.BackColor = System.Drawing.Color.Transparent
        Me.btPaste.Image = CType(resources.GetObject("btPaste.Image"), System.Drawing.Image)
        Me.btPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPaste.Name = "btPaste"
        Me.btPaste.Size = New System.Drawing.Size(40, 43)
        Me.btPaste.Text = "Paste"
        Me.btPaste.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 46)
        '
        'btUndo
        '
        Me.btUndo.BackColor = System.Drawing.Color.Transparent
        Me.btUndo.Enabled = False
        Me.btUndo.Image = CType(resources.GetObject("btUndo.Image"), System.Drawing.Image)
        Me.btUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btUndo.Name = "btUndo"
        Me.btUndo.Size = New System.Drawing.Size(41, 43)
        Me.btUndo.Text = "Undo"
        Me.btUndo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btRedo
        '
        Me.btRedo.BackColor = System.Drawing.Color.Transparent
        Me.btRedo.Enabled = False
        Me.btRedo.Image = CType(resources.GetObject("btRedo.Image"), System.Drawing.Image)
        Me.btRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btRedo.Name = "btRedo"
        Me.btRedo.Size = New System.Drawing.Size(39, 43)
        Me.btRedo.Text = "Redo"
        Me.btRedo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 46)
        '
        'btRun
        '
        Me.btRun.BackColor = System.Drawing.Color.Transparent
        Me.btRun.Image = CType(resources.GetObject("btRun.Image"), System.Drawing.Image)
        Me.btRun.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btRun.Name = "btRun"
        Me.btRun.Size = New System.Drawing.Size(33, 43)
        Me.btRun.Text = "Run"
        Me.btRun.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btRun.ToolTipText = "Run script"
        '
        'btPause
        '
        Me.btPause.BackColor = System.Drawing.Color.Transparent
        Me.btPause.CheckOnClick = True
        Me.btPause.Image = CType(resources.GetObject("btPause.Image"), System.Drawing.Image)
        Me.btPause.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPause.Name = "btPause"
        Me.btPause.Size = New System.Drawing.Size(43, 43)
        Me.btPause.Text = "Pause"
        Me.btPause.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btPause.ToolTipText = "Pause scripting"
        '
        'btLive
        '
        Me.btLive.BackColor = System.Drawing.Color.Transparent
        Me.btLive.CheckOnClick = True
        Me.btLive.Image = CType(resources.GetObject("btLive.Image"), System.Drawing.Image)
        Me.btLive.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btLive.Name = "btLive"
        Me.btLive.Size = New System.Drawing.Size(32, 43)
        Me.btLive.Text = "Test"
        Me.btLive.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btLive.ToolTipText = "Test Mode"
        '
        'btHelpScript
        '
        Me.btHelpScript.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btHelpScript.Image = My.Resources.Resources.Help
        Me.btHelpScript.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btHelpScript.Name = "btHelpScript"
        Me.btHelpScript.Size = New System.Drawing.Size(37, 43)
        Me.btHelpScript.Text = "Help"
        Me.btHelpScript.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 46)
        '
        'btView
        '
        Me.btView.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btView.Image = CType(resources.GetObject("btView.Image"), System.Drawing.Image)
        Me.btView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btView.Name = "btView"
        Me.btView.Size = New System.Drawing.Size(41, 43)
        Me.btView.Text = "Edit"
        Me.btView.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'pnLib
        '
        Me.pnLib.Controls.Add(Me.LibEdit)
        Me.pnLib.Controls.Add(Me.tsLib)
        Me.pnLib.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnLib.Location = New System.Drawing.Point(0, 0)
        Me.pnLib.Name = "pnLib"
        Me.pnLib.Size = New System.Drawing.Size(784, 414)
        Me.pnLib.TabIndex = 15
        '
        'LibEdit
        '
        Me.LibEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LibEdit.Location = New System.Drawing.Point(0, 47)
        Me.LibEdit.Name = "LibEdit"
        Me.LibEdit.Size = New System.Drawing.Size(784, 367)
        Me.LibEdit.TabIndex = 16
        '
        'tsLib
        '
        Me.tsLib.AllowDrop = True
        Me.tsLib.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsLib.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsLib.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsLib.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btLibSave, Me.btLibNew, Me.ToolStripSeparator15, Me.ToolStripButton5, Me.btLibCmt, Me.btLibUnCmt, Me.btLibFont, Me.ToolStripSeparator17, Me.btLibCut, Me.btLibCopy, Me.btLibPaste, Me.ToolStripSeparator18, Me.btLibUndo, Me.btLibRedo, Me.ToolStripButton18, Me.ToolStripSeparator20, Me.ToolStripSeparator5})
        Me.tsLib.Location = New System.Drawing.Point(0, 0)
        Me.tsLib.Name = "tsLib"
        Me.tsLib.Padding = New System.Windows.Forms.Padding(0, 1, 2, 3)
        Me.tsLib.Size = New System.Drawing.Size(784, 47)
        Me.tsLib.TabIndex = 15
        '
        'btLibSave
        '
        Me.btLibSave.BackColor = System.Drawing.Color.Transparent
        Me.btLibSave.Image = CType(resources.GetObject("btLibSave.Image"), System.Drawing.Image)
        Me.btLibSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btLibSave.Name = "btLibSave"
        Me.btLibSave.Size = New System.Drawing.Size(36, 40)
        Me.btLibSave.Text = "Save"
        Me.btLibSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btLibSave.ToolTipText = "Save include script"
        '
        'btLibNew
        '
        Me.btLibNew.BackColor = System.Drawing.Color.Transparent
        Me.btLibNew.Image = CType(resources.GetObject("btLibNew.Image"), System.Drawing.Image)
        Me.btLibNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btLibNew.Name = "btLibNew"
        Me.btLibNew.Size = New System.Drawing.Size(36, 40)
        Me.btLibNew.Text = "New"
        Me.btLibNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btLibNew.ToolTipText = "New Include File"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 43)
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(33, 40)
        Me.ToolStripButton5.Text = "Sort"
        Me.ToolStripButton5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btLibCmt
        '
        Me.btLibCmt.BackColor = System.Drawing.Color.Transparent
        Me.btLibCmt.Image = CType(resources.GetObject("btLibCmt.Image"), System.Drawing.Image)
        Me.btLibCmt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btLibCmt.Name = "btLibCmt"
        Me.btLibCmt.Size = New System.Drawing.Size(33, 40)
        Me.btLibCmt.Text = "Cmt"
        Me.btLibCmt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btLibCmt.ToolTipText = "Comment selected lines"
        '
        'btLibUnCmt
        '
        Me.btLibUnCmt.BackColor = System.Drawing.Color.Transparent
        Me.btLibUnCmt.Image = CType(resources.GetObject("btLibUnCmt.Image"), System.Drawing.Image)
        Me.btLibUnCmt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btLibUnCmt.Name = "btLibUnCmt"
        Me.btLibUnCmt.Size = New System.Drawing.Size(48, 40)
        Me.btLibUnCmt.Text = "UnCmt"
        Me.btLibUnCmt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btLibUnCmt.ToolTipText = "Uncomment selected lines"
        '
        'btLibFont
        '
        Me.btLibFont.BackColor = System.Drawing.Color.Transparent
        Me.btLibFont.Image = CType(resources.GetObject("btLibFont.Image"), System.Drawing.Image)
        Me.btLibFont.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btLibFont.Name = "btLibFont"
        Me.btLibFont.Size = New System.Drawing.Size(36, 40)
        Me.btLibFont.Text = "Font"
        Me.btLibFont.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btLibFont.ToolTipText = "Change Font"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(6, 43)
        '
        'btLibCut
        '
        Me.btLibCut.BackColor = System.Drawing.Color.Transparent
        Me.btLibCut.Image = CType(resources.GetObject("btLibCut.Image"), System.Drawing.Image)
        Me.btLibCut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btLibCut.Name = "btLibCut"
        Me.btLibCut.Size = New System.Drawing.Size(30, 40)
        Me.btLibCut.Text = "Cut"
        Me.btLibCut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btLibCopy
        '
        Me.btLibCopy.BackColor = System.Drawing.Color.Transparent
        Me.btLibCopy.Image = CType(resources.GetObject("btLibCopy.Image"), System.Drawing.Image)
        Me.btLibCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btLibCopy.Name = "btLibCopy"
        Me.btLibCopy.Size = New System.Drawing.Size(39, 40)
        Me.btLibCopy.Text = "Copy"
        Me.btLibCopy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btLibPaste
        '
        Me.btLibPaste.BackColor = System.Drawing.Color.Transparent
        Me.btLibPaste.Image = CType(resources.GetObject("btLibPaste.Image"), System.Drawing.Image)
        Me.btLibPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btLibPaste.Name = "btLibPaste"
        Me.btLibPaste.Size = New System.Drawing.Size(40, 40)
        Me.btLibPaste.Text = "Paste"
        Me.btLibPaste.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(6, 43)
        '
        'btLibUndo
        '
        Me.btLibUndo.BackColor = System.Drawing.Color.Transparent
        Me.btLibUndo.Enabled = False
        Me.btLibUndo.Image = CType(resources.GetObject("btLibUndo.Image"), System.Drawing.Image)
        Me.btLibUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btLibUndo.Name = "btLibUndo"
        Me.btLibUndo.Size = New System.Drawing.Size(41, 40)
        Me.btLibUndo.Text = "Undo"
        Me.btLibUndo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btLibRedo
        '
        Me.btLibRedo.BackColor = System.Drawing.Color.Transparent
        Me.btLibRedo.Enabled = False
        Me.btLibRedo.Image = CType(resources.GetObject("btLibRedo.Image"), System.Drawing.Image)
        Me.btLibRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btLibRedo.Name = "btLibRedo"
        Me.btLibRedo.Size = New System.Drawing.Size(39, 40)
        Me.btLibRedo.Text = "Redo"
        Me.btLibRedo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton18
        '
        Me.ToolStripButton18.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton18.Image = My.Resources.Resources.Help
        Me.ToolStripButton18.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton18.Name = "ToolStripButton18"
        Me.ToolStripButton18.Size = New System.Drawing.Size(37, 40)
        Me.ToolStripButton18.Text = "Help"
        Me.ToolStripButton18.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(6, 43)
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 43)
        '
        'tcDebug
        '
        Me.tcDebug.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.tcDebug.Controls.Add(Me.tpErrors)
        Me.tcDebug.Controls.Add(Me.tpBreak)
        Me.tcDebug.Controls.Add(Me.tpObject)
        Me.tcDebug.Controls.Add(Me.tpLog)
        Me.tcDebug.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcDebug.FormColor = System.Drawing.Color.WhiteSmoke
        Me.tcDebug.ItemSize = New System.Drawing.Size(62, 20)
        Me.tcDebug.Location = New System.Drawing.Point(0, 0)
        Me.tcDebug.Margin = New System.Windows.Forms.Padding(0)
        Me.tcDebug.Name = "tcDebug"
        Me.tcDebug.Padding = New System.Drawing.Point(16, 2)
        Me.tcDebug.SelectedIndex = 0
        Me.tcDebug.Size = New System.Drawing.Size(784, 146)
        Me.tcDebug.TabIndex = 2
        '
        'tpErrors
        '
        Me.tpErrors.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tpErrors.Controls.Add(Me.lvErrors)
        Me.tpErrors.Location = New System.Drawing.Point(4, 4)
        Me.tpErrors.Margin = New System.Windows.Forms.Padding(0)
        Me.tpErrors.Name = "tpErrors"
        Me.tpErrors.Size = New System.Drawing.Size(776, 118)
        Me.tpErrors.TabIndex = 0
        Me.tpErrors.Text = "Errors"
        '
        'lvErrors
        '
        Me.lvErrors.Alignment = System.Windows.Forms.ListViewAlignment.[Default]
        Me.lvErrors.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lvErrors.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvErrors.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chError, Me.chNumber, Me.chFile, Me.chLIne, Me.chType})
        Me.lvErrors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvErrors.FullRowSelect = True
        Me.lvErrors.GridLines = True
        Me.lvErrors.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvErrors.HideSelection = False
        Me.lvErrors.Location = New System.Drawing.Point(0, 0)
        Me.lvErrors.MultiSelect = False
        Me.lvErrors.Name = "lvErrors"
        Me.lvErrors.ShowGroups = False
        Me.lvErrors.Size = New System.Drawing.Size(776, 118)
        Me.lvErrors.TabIndex = 1
        Me.lvErrors.UseCompatibleStateImageBehavior = False
        Me.lvErrors.View = System.Windows.Forms.View.Details
        '
        'chError
        '
        Me.chError.Text = "Error Description"
        Me.chError.Width = 400
        '
        'chNumber
        '
        Me.chNumber.Text = "Number"
        Me.chNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chFile
        '
        Me.chFile.Text = "File"
        Me.chFile.Width = 100
        '
        'chLIne
        '
        Me.chLIne.Text = "Line"
        Me.chLIne.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.chLIne.Width = 50
        '
        'chType
        '
        Me.chType.Text = "Type"
        Me.chType.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.chType.Width = 71
        '
        'tpBreak
        '
        Me.tpBreak.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tpBreak.Controls.Add(Me.spDebug)
        Me.tpBreak.Controls.Add(Me.lvWatch)
        Me.tpBreak.Controls.Add(Me.DebugEdit)
        Me.tpBreak.Controls.Add(Me.tDebug)
        Me.tpBreak.Location = New System.Drawing.Point(4, 4)
        Me.tpBreak.Margin = New System.Windows.Forms.Padding(0)
        Me.tpBreak.Name = "tpBreak"
        Me.tpBreak.Size = New System.Drawing.Size(776, 118)
        Me.tpBreak.TabIndex = 1
        Me.tpBreak.Text = "Debug"
        '
        'spDebug
        '
        Me.spDebug.BackColor = System.Drawing.Color.Silver
        Me.spDebug.Location = New System.Drawing.Point(451, 25)
        Me.spDebug.Name = "spDebug"
        Me.spDebug.Size = New System.Drawing.Size(3, 93)
        Me.spDebug.TabIndex = 5
        Me.spDebug.TabStop = False
        '
        'lvWatch
        '
        Me.lvWatch.Alignment = System.Windows.Forms.ListViewAlignment.[Default]
        Me.lvWatch.BackColor = System.Drawing.SystemColors.Window
        Me.lvWatch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvWatch.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvWatch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvWatch.FullRowSelect = True
        Me.lvWatch.GridLines = True
        Me.lvWatch.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvWatch.HideSelection = False
        Me.lvWatch.Location = New System.Drawing.Point(451, 25)
        Me.lvWatch.Margin = New System.Windows.Forms.Padding(0)
        Me.lvWatch.MultiSelect = False
        Me.lvWatch.Name = "lvWatch"
        Me.lvWatch.ShowGroups = False
        Me.lvWatch.Size = New System.Drawing.Size(325, 93)
        Me.lvWatch.TabIndex = 4
        Me.lvWatch.UseCompatibleStateImageBehavior = False
        Me.lvWatch.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Expression"
        Me.ColumnHeader1.Width = 133
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Value"
        Me.ColumnHeader2.Width = 300
        '
        'DebugEdit
        '
        Me.DebugEdit.AutoCMaxHeight = 9
        Me.DebugEdit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DebugEdit.Dock = System.Windows.Forms.DockStyle.Left
        Me.DebugEdit.Font = New System.Drawing.Font("Consolas", 10.0!)
        Me.DebugEdit.Lexer = ScintillaNET.Lexer.Null
        Me.DebugEdit.Location = New System.Drawing.Point(0, 25)
        Me.DebugEdit.Margin = New System.Windows.Forms.Padding(0)
        Me.DebugEdit.Margins.Capacity = 0
        Me.DebugEdit.Margins.Left = 0
        Me.DebugEdit.Name = "DebugEdit"
        Me.DebugEdit.ScrollWidth = 100
        Me.DebugEdit.Size = New System.Drawing.Size(451, 93)
        Me.DebugEdit.TabIndex = 0
        Me.DebugEdit.TabWidth = 2
        Me.DebugEdit.WordWrap = False
        '
        'tDebug
        '
        Me.tDebug.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tDebug.CanOverflow = False
        Me.tDebug.GripMargin = New System.Windows.Forms.Padding(0)
        Me.tDebug.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tDebug.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txWatch, Me.btWrap, Me.btClear, Me.MarkupBtn, Me.ToolStripSeparator8, Me.btAdd, Me.btEdit, Me.btRemove, Me.btRemoveAll, Me.ToolStripSeparator7, Me.btStep, Me.btNext, Me.btCont, Me.lbBreak})
        Me.tDebug.Location = New System.Drawing.Point(0, 0)
        Me.tDebug.Name = "tDebug"
        Me.tDebug.Padding = New System.Windows.Forms.Padding(0)
        Me.tDebug.Size = New System.Drawing.Size(776, 25)
        Me.tDebug.TabIndex = 1
        '
        'txWatch
        '
        Me.txWatch.AcceptsReturn = True
        Me.txWatch.AcceptsTab = True
        Me.txWatch.AutoSize = False
        Me.txWatch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txWatch.ClearVisible = False
        Me.txWatch.Delay = 700
        Me.txWatch.ForeColor = System.Drawing.Color.Gray
        Me.txWatch.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.txWatch.Name = "txWatch"
        Me.txWatch.Padding = New System.Windows.Forms.Padding(4)
        Me.txWatch.Prompt = "Evaluate "
        Me.txWatch.Size = New System.Drawing.Size(93, 23)
        Me.txWatch.ToolTipText = "Evaluate"
        '
        'btWrap
        '
        Me.btWrap.CheckOnClick = True
        Me.btWrap.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btWrap.Image = CType(resources.GetObject("btWrap.Image"), System.Drawing.Image)
        Me.btWrap.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btWrap.Margin = New System.Windows.Forms.Padding(0)
        Me.btWrap.Name = "btWrap"
        Me.btWrap.Size = New System.Drawing.Size(23, 25)
        Me.btWrap.Text = "Wrap"
        '
        'btClear
        '
        Me.btClear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btClear.Image = CType(resources.GetObject("btClear.Image"), System.Drawing.Image)
        Me.btClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btClear.Margin = New System.Windows.Forms.Padding(0)
        Me.btClear.Name = "btClear"
        Me.btClear.Size = New System.Drawing.Size(23, 25)
        Me.btClear.Text = "Clear"
        '
        'MarkupBtn
        '
        Me.MarkupBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MarkupBtn.Image = CType(resources.GetObject("MarkupBtn.Image"), System.Drawing.Image)
        Me.MarkupBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MarkupBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.MarkupBtn.Name = "MarkupBtn"
        Me.MarkupBtn.Size = New System.Drawing.Size(23, 25)
        Me.MarkupBtn.Text = "Syntax View"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'btAdd
        '
        Me.btAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btAdd.Image = CType(resources.GetObject("btAdd.Image"), System.Drawing.Image)
        Me.btAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btAdd.Margin = New System.Windows.Forms.Padding(0)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(23, 25)
        Me.btAdd.Text = "Add Watch"
        '
        'btEdit
        '
        Me.btEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btEdit.Enabled = False
        Me.btEdit.Image = CType(resources.GetObject("btEdit.Image"), System.Drawing.Image)
        Me.btEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btEdit.Margin = New System.Windows.Forms.Padding(0)
        Me.btEdit.Name = "btEdit"
        Me.btEdit.Size = New System.Drawing.Size(23, 25)
        Me.btEdit.Text = "Edit Watch"
        '
        'btRemove
        '
        Me.btRemove.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btRemove.Enabled = False
        Me.btRemove.Image = CType(resources.GetObject("btRemove.Image"), System.Drawing.Image)
        Me.btRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btRemove.Margin = New System.Windows.Forms.Padding(0)
        Me.btRemove.Name = "btRemove"
        Me.btRemove.Size = New System.Drawing.Size(23, 25)
        Me.btRemove.Text = "Remove Watch"
        '
        'btRemoveAll
        '
        Me.btRemoveAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btRemoveAll.Enabled = False
        Me.btRemoveAll.Image = CType(resources.GetObject("btRemoveAll.Image"), System.Drawing.Image)
        Me.btRemoveAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btRemoveAll.Margin = New System.Windows.Forms.Padding(0)
        Me.btRemoveAll.Name = "btRemoveAll"
        Me.btRemoveAll.Size = New System.Drawing.Size(23, 25)
        Me.btRemoveAll.Text = "Remove All"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'btStep
        '
        Me.btStep.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btStep.Enabled = False
        Me.btStep.Image = CType(resources.GetObject("btStep.Image"), System.Drawing.Image)
        Me.btStep.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btStep.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btStep.Margin = New System.Windows.Forms.Padding(0)
        Me.btStep.Name = "btStep"
        Me.btStep.Size = New System.Drawing.Size(23, 25)
        Me.btStep.Text = "Step"
        Me.btStep.ToolTipText = "Step (F8)"
        '
        'btNext
        '
        Me.btNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btNext.Enabled = False
        Me.btNext.Image = CType(resources.GetObject("btNext.Image"), System.Drawing.Image)
        Me.btNext.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btNext.Margin = New System.Windows.Forms.Padding(0)
        Me.btNext.Name = "btNext"
        Me.btNext.Size = New System.Drawing.Size(23, 25)
        Me.btNext.Text = "Next Breakpoint"
        Me.btNext.ToolTipText = "Next Breakpoint (Shift+F8)"
        '
        'btCont
        '
        Me.btCont.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btCont.Enabled = False
        Me.btCont.Image = CType(resources.GetObject("btCont.Image"), System.Drawing.Image)
        Me.btCont.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btCont.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btCont.Margin = New System.Windows.Forms.Padding(0)
        Me.btCont.Name = "btCont"
        Me.btCont.Size = New System.Drawing.Size(23, 25)
        Me.btCont.Text = "Continue"
        Me.btCont.ToolTipText = "Continue (F5)"
        '
        'lbBreak
        '
        Me.lbBreak.Name = "lbBreak"
        Me.lbBreak.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.lbBreak.Size = New System.Drawing.Size(4, 22)
        '
        'tpObject
        '
        Me.tpObject.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tpObject.Controls.Add(Me.ObjTree)
        Me.tpObject.Controls.Add(Me.tObject)
        Me.tpObject.Location = New System.Drawing.Point(4, 4)
        Me.tpObject.Margin = New System.Windows.Forms.Padding(0)
        Me.tpObject.Name = "tpObject"
        Me.tpObject.Size = New System.Drawing.Size(1023, 129)
        Me.tpObject.TabIndex = 2
        Me.tpObject.Text = "Inspect"
        '
        'ObjTree
        '
        Me.ObjTree.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ObjTree.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ObjTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ObjTree.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.ObjTree.FullRowSelect = True
        Me.ObjTree.Indent = 16
        Me.ObjTree.LineColor = System.Drawing.Color.DimGray
        Me.ObjTree.Location = New System.Drawing.Point(0, 25)
        Me.ObjTree.Methods = True
        Me.ObjTree.Name = "ObjTree"
        Me.ObjTree.PathSeparator = "."
        Me.ObjTree.ShowLines = False
        Me.ObjTree.Size = New System.Drawing.Size(1023, 104)
        Me.ObjTree.TabIndex = 1
        '
        'tObject
        '
        Me.tObject.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tObject.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tObject.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txObject, Me.ObjectBtn})
        Me.tObject.Location = New System.Drawing.Point(0, 0)
        Me.tObject.Name = "tObject"
        Me.tObject.Size = New System.Drawing.Size(1023, 25)
        Me.tObject.TabIndex = 0
        '
        'txObject
        '
        Me.txObject.AcceptsReturn = True
        Me.txObject.AcceptsTab = True
        Me.txObject.AutoSize = False
        Me.txObject.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txObject.ClearVisible = False
        Me.txObject.Delay = 700
        Me.txObject.ForeColor = System.Drawing.Color.Gray
        Me.txObject.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.txObject.Name = "txObject"
        Me.txObject.Padding = New System.Windows.Forms.Padding(4)
        Me.txObject.Prompt = "Evaluate "
        Me.txObject.Size = New System.Drawing.Size(93, 23)
        Me.txObject.ToolTipText = "Evaluate"
        '
        'ObjectBtn
        '
        Me.ObjectBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ObjectBtn.Image = CType(resources.GetObject("ObjectBtn.Image"), System.Drawing.Image)
        Me.ObjectBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ObjectBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.ObjectBtn.Name = "ObjectBtn"
        Me.ObjectBtn.Size = New System.Drawing.Size(23, 25)
        Me.ObjectBtn.Text = "Syntax View"
        Me.ObjectBtn.ToolTipText = "Object View"
        '
        'tpLog
        '
        Me.tpLog.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tpLog.Controls.Add(Me.LogEdit)
        Me.tpLog.Controls.Add(Me.tLog)
        Me.tpLog.Location = New System.Drawing.Point(4, 4)
        Me.tpLog.Name = "tpLog"
        Me.tpLog.Size = New System.Drawing.Size(1023, 129)
        Me.tpLog.TabIndex = 3
        Me.tpLog.Text = "Logging"
        '
        'LogEdit
        '
        Me.LogEdit.AutoCMaxHeight = 9
        Me.LogEdit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LogEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LogEdit.Lexer = ScintillaNET.Lexer.Python
        Me.LogEdit.Location = New System.Drawing.Point(0, 25)
        Me.LogEdit.Margins.Capacity = 0
        Me.LogEdit.Margins.Left = 0
        Me.LogEdit.Margins.Right = 0
        Me.LogEdit.Name = "LogEdit"
        Me.LogEdit.ReadOnly = True
        Me.LogEdit.ScrollWidth = 100
        Me.LogEdit.Size = New System.Drawing.Size(1023, 104)
        Me.LogEdit.TabIndex = 0
        Me.LogEdit.TabWidth = 2
        Me.LogEdit.WordWrap = False
        '
        'tLog
        '
        Me.tLog.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tLog.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tLog.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txLogFind, Me.btLogWrap, Me.btLogClear})
        Me.tLog.Location = New System.Drawing.Point(0, 0)
        Me.tLog.Name = "tLog"
        Me.tLog.Size = New System.Drawing.Size(1023, 25)
        Me.tLog.TabIndex = 1
        '
        'txLogFind
        '
        Me.txLogFind.AcceptsReturn = True
        Me.txLogFind.AcceptsTab = True
        Me.txLogFind.AutoSize = False
        Me.txLogFind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txLogFind.ClearVisible = False
        Me.txLogFind.Delay = 700
        Me.txLogFind.ForeColor = System.Drawing.Color.Gray
        Me.txLogFind.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.txLogFind.Name = "txLogFind"
        Me.txLogFind.Padding = New System.Windows.Forms.Padding(4)
        Me.txLogFind.Prompt = "Find "
        Me.txLogFind.Size = New System.Drawing.Size(93, 23)
        Me.txLogFind.ToolTipText = "Find"
        '
        'btLogWrap
        '
        Me.btLogWrap.CheckOnClick = True
        Me.btLogWrap.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btLogWrap.Image = CType(resources.GetObject("btLogWrap.Image"), System.Drawing.Image)
        Me.btLogWrap.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btLogWrap.Margin = New System.Windows.Forms.Padding(0)
        Me.btLogWrap.Name = "btLogWrap"
        Me.btLogWrap.Size = New System.Drawing.Size(23, 25)
        Me.btLogWrap.Text = "Wrap"
        '
        'btLogClear
        '
        Me.btLogClear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btLogClear.Image = CType(resources.GetObject("btLogClear.Image"), System.Drawing.Image)
        Me.btLogClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btLogClear.Margin = New System.Windows.Forms.Padding(0)
        Me.btLogClear.Name = "btLogClear"
        Me.btLogClear.Size = New System.Drawing.Size(23, 25)
        Me.btLogClear.Text = "Clear"
        '
        'IScriptFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.pnDash)
        Me.Controls.Add(Me.sBar)
        Me.Controls.Add(Me.pnScript)
        Me.Controls.Add(Me.msBreak)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.msBreak
        Me.Name = "IScriptFrm"
        Me.Tag = "menu"
        Me.Text = "Packing Partner Script Editor"
        Me.sBar.ResumeLayout(False)
        Me.sBar.PerformLayout()
        Me.msBreak.ResumeLayout(False)
        Me.msBreak.PerformLayout()
        Me.pnDash.ResumeLayout(False)
        Me.pnDash.PerformLayout()
        Me.tsDash.ResumeLayout(False)
        Me.tsDash.PerformLayout()
        Me.pnScript.Panel1.ResumeLayout(False)
        Me.pnScript.Panel2.ResumeLayout(False)
        CType(Me.pnScript, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnScript.ResumeLayout(False)
        Me.PnMain.ResumeLayout(False)
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.pnLib.ResumeLayout(False)
        Me.pnLib.PerformLayout()
        Me.tsLib.ResumeLayout(False)
        Me.tsLib.PerformLayout()
        Me.tcDebug.ResumeLayout(False)
        Me.tpErrors.ResumeLayout(False)
        Me.tpBreak.ResumeLayout(False)
        Me.tpBreak.PerformLayout()
        Me.tDebug.ResumeLayout(False)
        Me.tDebug.PerformLayout()
        Me.tpObject.ResumeLayout(False)
        Me.tpObject.PerformLayout()
        Me.tObject.ResumeLayout(False)
        Me.tObject.PerformLayout()
        Me.tpLog.ResumeLayout(False)
        Me.tpLog.PerformLayout()
        Me.tLog.ResumeLayout(False)
        Me.tLog.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
