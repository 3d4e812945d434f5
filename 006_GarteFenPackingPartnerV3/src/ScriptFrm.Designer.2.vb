' The view of ScriptFrm: the controls its code names, joined as the code uses them (PnlScript with
' the script editors, search bar, toolbar and debug panel; PnlDash with the dashboard editor).
' Plain layout with text buttons; the code sets the images it needs.
Partial Class ScriptFrm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TxtSearchHT = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnOver = New System.Windows.Forms.ToolStripButton()
        Me.BtnOut = New System.Windows.Forms.ToolStripButton()
        Me.MenSetNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenToCursor = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.btHelp = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnScriptHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnAPIReference = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSDebug = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.TSSearchVB = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.TSSearchHT = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.MenJump = New GarteFen.Extensions.TSComboBox()
        Me.MenJumpHT = New GarteFen.Extensions.TSComboBox()
        Me.MenClearConsole = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnReplace = New System.Windows.Forms.ToolStripButton()
        Me.BtnNext = New System.Windows.Forms.ToolStripButton()
        Me.BtnReplaceAll = New System.Windows.Forms.ToolStripButton()
        Me.BtnWord = New System.Windows.Forms.ToolStripButton()
        Me.BtnPrev = New System.Windows.Forms.ToolStripButton()
        Me.LVErrors = New System.Windows.Forms.ListView()
        Me.chError = New System.Windows.Forms.ColumnHeader()
        Me.chNumber = New System.Windows.Forms.ColumnHeader()
        Me.chFile = New System.Windows.Forms.ColumnHeader()
        Me.chLIne = New System.Windows.Forms.ColumnHeader()
        Me.chType = New System.Windows.Forms.ColumnHeader()
        Me.SciLib = New GarteFen.PackingPartnerV3.ScintillaEdit()
        Me.BtnDisable = New System.Windows.Forms.ToolStripButton()
        Me.LblBreak = New System.Windows.Forms.ToolStripLabel()
        Me.BtnStop = New System.Windows.Forms.ToolStripButton()
        Me.tEnable = New System.Windows.Forms.Timer(Me.components)
        Me.CtxActive = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenCutActive = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenCopyActive = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenPasteActive = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenGotoActive = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenInspect = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenInspectConsole = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnInspect = New System.Windows.Forms.ToolStripButton()
        Me.SciOutput = New GarteFen.PackingPartnerV3.ScintillaEdit()
        Me.BtnOutput = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenWrapConsole = New System.Windows.Forms.ToolStripMenuItem()
        Me.LblStatus = New System.Windows.Forms.ToolStripLabel()
        Me.MenFilename = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenLineUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenLineDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenDuplicate = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnClear = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.TxtReplace = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.TxtSearch = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.MenuShortcuts = New System.Windows.Forms.MenuStrip()
        Me.MenShortcuts = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenErrorTab = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenConsoleTab = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenOutputTab = New System.Windows.Forms.ToolStripMenuItem()
        Me.btAssets = New System.Windows.Forms.ToolStripButton()
        Me.MenBuild = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtHistoryHT = New System.Windows.Forms.ToolStripButton()
        Me.BtnReplaceAllHT = New System.Windows.Forms.ToolStripButton()
        Me.BtnReplaceHT = New System.Windows.Forms.ToolStripButton()
        Me.TxtReplaceHT = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.BtnWordHT = New System.Windows.Forms.ToolStripButton()
        Me.BtnPrevHT = New System.Windows.Forms.ToolStripButton()
        Me.BtnNextHT = New System.Windows.Forms.ToolStripButton()
        Me.PnlDash = New System.Windows.Forms.Panel()
        Me.SciDash = New GarteFen.PackingPartnerV3.ScintillaEdit()
        Me.btSaveHT = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.btCutHT = New System.Windows.Forms.ToolStripButton()
        Me.btCopyHT = New System.Windows.Forms.ToolStripButton()
        Me.btPasteHT = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.btUndoHT = New System.Windows.Forms.ToolStripButton()
        Me.btRedoHT = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnWrapHT = New System.Windows.Forms.ToolStripButton()
        Me.BtnFormatHT = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnFontHT = New System.Windows.Forms.ToolStripButton()
        Me.btHelpHT = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.PnlScript = New System.Windows.Forms.Panel()
        Me.btSave = New System.Windows.Forms.ToolStripButton()
        Me.btImport = New System.Windows.Forms.ToolStripButton()
        Me.btExport = New System.Windows.Forms.ToolStripButton()
        Me.btHistory = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btSnippet = New System.Windows.Forms.ToolStripDropDownButton()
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
        Me.btBuild = New System.Windows.Forms.ToolStripButton()
        Me.btPause = New System.Windows.Forms.ToolStripButton()
        Me.btLive = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btView = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SciMain = New GarteFen.PackingPartnerV3.ScintillaEdit()
        Me.SplDebug = New System.Windows.Forms.Splitter()
        Me.PnlDebug = New System.Windows.Forms.Panel()
        Me.BtnErrors = New System.Windows.Forms.ToolStripButton()
        Me.BtnConsole = New System.Windows.Forms.ToolStripButton()
        Me.SciConsole = New GarteFen.PackingPartnerV3.ScintillaEdit()
        Me.BtnContinue = New System.Windows.Forms.ToolStripButton()
        Me.BtnStep = New System.Windows.Forms.ToolStripButton()
        Me.CtxConsole = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenCutConsole = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenCopyConsole = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenPasteConsole = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSDash = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.TSMain = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.PnlScript.SuspendLayout()
        Me.PnlDash.SuspendLayout()
        Me.PnlDebug.SuspendLayout()
        Me.TSMain.SuspendLayout()
        Me.TSDash.SuspendLayout()
        Me.TSDebug.SuspendLayout()
        Me.TSSearchVB.SuspendLayout()
        Me.TSSearchHT.SuspendLayout()
        Me.CtxActive.SuspendLayout()
        Me.CtxConsole.SuspendLayout()
        Me.MenuShortcuts.SuspendLayout()
        Me.SuspendLayout()
        '
        'PnlScript
        '
        Me.PnlScript.Controls.Add(Me.SciMain)
        Me.PnlScript.Controls.Add(Me.SciLib)
        Me.PnlScript.Controls.Add(Me.SplDebug)
        Me.PnlScript.Controls.Add(Me.PnlDebug)
        Me.PnlScript.Controls.Add(Me.TSSearchVB)
        Me.PnlScript.Controls.Add(Me.TSMain)
        Me.PnlScript.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlScript.Name = "PnlScript"
        '
        'PnlDash
        '
        Me.PnlDash.Controls.Add(Me.SciDash)
        Me.PnlDash.Controls.Add(Me.TSSearchHT)
        Me.PnlDash.Controls.Add(Me.TSDash)
        Me.PnlDash.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlDash.Name = "PnlDash"
        '
        'PnlDebug
        '
        Me.PnlDebug.Controls.Add(Me.LVErrors)
        Me.PnlDebug.Controls.Add(Me.SciOutput)
        Me.PnlDebug.Controls.Add(Me.SciConsole)
        Me.PnlDebug.Controls.Add(Me.TSDebug)
        Me.PnlDebug.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlDebug.Name = "PnlDebug"
        Me.PnlDebug.Size = New System.Drawing.Size(1000, 200)
        '
        'SplDebug
        '
        Me.SplDebug.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.SplDebug.Name = "SplDebug"
        '
        'SciMain
        '
        Me.SciMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SciMain.Lexer = ScintillaNET.Lexer.Vb
        Me.SciMain.Name = "SciMain"
        Me.SciMain.ShowMargin = True
        Me.SciMain.ShowNumbers = True
        '
        'SciLib
        '
        Me.SciLib.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SciLib.Lexer = ScintillaNET.Lexer.Vb
        Me.SciLib.Name = "SciLib"
        Me.SciLib.ShowMargin = True
        Me.SciLib.ShowNumbers = True
        '
        'SciDash
        '
        Me.SciDash.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SciDash.Lexer = ScintillaNET.Lexer.Html
        Me.SciDash.Name = "SciDash"
        Me.SciDash.ShowMargin = True
        Me.SciDash.ShowNumbers = True
        '
        'SciConsole
        '
        Me.SciConsole.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SciConsole.Lexer = ScintillaNET.Lexer.Vb
        Me.SciConsole.Name = "SciConsole"
        '
        'SciOutput
        '
        Me.SciOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SciOutput.Name = "SciOutput"
        Me.SciConsole.ContextMenuStrip = Me.CtxConsole
        Me.SciOutput.ContextMenuStrip = Me.CtxConsole
        '
        'LVErrors
        '
        Me.LVErrors.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chError, Me.chNumber, Me.chFile, Me.chLIne, Me.chType})
        Me.LVErrors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LVErrors.FullRowSelect = True
        Me.LVErrors.HideSelection = False
        Me.LVErrors.MultiSelect = False
        Me.LVErrors.Name = "LVErrors"
        Me.LVErrors.UseCompatibleStateImageBehavior = False
        Me.LVErrors.View = System.Windows.Forms.View.Details
        Me.chError.Text = "Error"
        Me.chError.Width = 500
        Me.chNumber.Text = "Number"
        Me.chNumber.Width = 80
        Me.chFile.Text = "File"
        Me.chFile.Width = 160
        Me.chLIne.Text = "Line"
        Me.chLIne.Width = 60
        Me.chType.Text = "Type"
        Me.chType.Width = 80
        '
        'TSMain
        '
        Me.TSMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.TSMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TSMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btSave, Me.btImport, Me.btExport, Me.btHistory, Me.ToolStripSeparator6, Me.btSnippet, Me.btAssets, Me.ToolStripSeparator4, Me.btSort, Me.btComment, Me.btUnComment, Me.btFont, Me.ToolStripSeparator11, Me.btCut, Me.btCopy, Me.btPaste, Me.ToolStripSeparator2, Me.btUndo, Me.btRedo, Me.ToolStripSeparator3, Me.btBuild, Me.btPause, Me.btLive, Me.btHelp, Me.ToolStripSeparator1, Me.btView})
        Me.TSMain.Name = "TSMain"
        '
        'btSave
        '
        Me.btSave.Name = "btSave"
        Me.btSave.Text = "Save"
        Me.btSave.ToolTipText = "Save script"
        Me.btSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btImport
        '
        Me.btImport.Name = "btImport"
        Me.btImport.Text = "Import"
        Me.btImport.ToolTipText = "Import script"
        Me.btImport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btExport
        '
        Me.btExport.Name = "btExport"
        Me.btExport.Text = "Export"
        Me.btExport.ToolTipText = "Export script"
        Me.btExport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btHistory
        '
        Me.btHistory.Name = "btHistory"
        Me.btHistory.Text = "History"
        Me.btHistory.ToolTipText = "Script history"
        Me.btHistory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btSnippet
        '
        Me.btSnippet.Name = "btSnippet"
        Me.btSnippet.Text = "Code"
        Me.btSnippet.ToolTipText = "Insert event code"
        Me.btSnippet.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btAssets
        '
        Me.btAssets.Name = "btAssets"
        Me.btAssets.Text = "Assets"
        Me.btAssets.ToolTipText = "Script images, texts and settings"
        Me.btAssets.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btSort
        '
        Me.btSort.Name = "btSort"
        Me.btSort.Text = "Sort"
        Me.btSort.ToolTipText = "Sort code"
        Me.btSort.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btComment
        '
        Me.btComment.Name = "btComment"
        Me.btComment.Text = "Cmt"
        Me.btComment.ToolTipText = "Comment selected lines"
        Me.btComment.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btUnComment
        '
        Me.btUnComment.Name = "btUnComment"
        Me.btUnComment.Text = "UnCmt"
        Me.btUnComment.ToolTipText = "Uncomment selected lines"
        Me.btUnComment.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btFont
        '
        Me.btFont.Name = "btFont"
        Me.btFont.Text = "Font"
        Me.btFont.ToolTipText = "Change font"
        Me.btFont.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btCut
        '
        Me.btCut.Name = "btCut"
        Me.btCut.Text = "Cut"
        Me.btCut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btCopy
        '
        Me.btCopy.Name = "btCopy"
        Me.btCopy.Text = "Copy"
        Me.btCopy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btPaste
        '
        Me.btPaste.Name = "btPaste"
        Me.btPaste.Text = "Paste"
        Me.btPaste.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btUndo
        '
        Me.btUndo.Name = "btUndo"
        Me.btUndo.Text = "Undo"
        Me.btUndo.Enabled = False
        Me.btUndo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btRedo
        '
        Me.btRedo.Name = "btRedo"
        Me.btRedo.Text = "Redo"
        Me.btRedo.Enabled = False
        Me.btRedo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btBuild
        '
        Me.btBuild.Name = "btBuild"
        Me.btBuild.Text = "Run"
        Me.btBuild.ToolTipText = "Save and run script"
        Me.btBuild.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btPause
        '
        Me.btPause.Name = "btPause"
        Me.btPause.Text = "Pause"
        Me.btPause.ToolTipText = "Pause scripting"
        Me.btPause.CheckOnClick = True
        Me.btPause.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btLive
        '
        Me.btLive.Name = "btLive"
        Me.btLive.Text = "Test"
        Me.btLive.ToolTipText = "Test mode"
        Me.btLive.CheckOnClick = True
        Me.btLive.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btHelp
        '
        Me.btHelp.Name = "btHelp"
        Me.btHelp.Text = "Help"
        Me.btHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btView
        '
        Me.btView.Name = "btView"
        Me.btView.Text = "Edit"
        Me.btView.ToolTipText = "Script, library or dashboard"
        Me.btView.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btView.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnScriptHelp, Me.mnAPIReference})
        '
        'mnScriptHelp
        '
        Me.mnScriptHelp.Name = "mnScriptHelp"
        Me.mnScriptHelp.Text = "Scripting help"
        '
        'mnAPIReference
        '
        Me.mnAPIReference.Name = "mnAPIReference"
        Me.mnAPIReference.Text = "Script API reference"
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        '
        'TSSearchVB
        '
        Me.TSSearchVB.Dock = System.Windows.Forms.DockStyle.Top
        Me.TSSearchVB.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TSSearchVB.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.MenJump, Me.ToolStripSeparator15, Me.TxtSearch, Me.BtnPrev, Me.BtnNext, Me.BtnWord, Me.ToolStripSeparator8, Me.TxtReplace, Me.BtnReplace, Me.BtnReplaceAll})
        Me.TSSearchVB.Name = "TSSearchVB"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Text = "Jump to"
        '
        'MenJump
        '
        Me.MenJump.Name = "MenJump"
        Me.MenJump.Size = New System.Drawing.Size(300, 23)
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'TxtSearch
        '
        Me.TxtSearch.Name = "TxtSearch"
        Me.TxtSearch.Prompt = "Search"
        Me.TxtSearch.Size = New System.Drawing.Size(150, 23)
        '
        'TxtReplace
        '
        Me.TxtReplace.Name = "TxtReplace"
        Me.TxtReplace.Prompt = "Replace"
        Me.TxtReplace.Size = New System.Drawing.Size(150, 23)
        '
        'BtnPrev
        '
        Me.BtnPrev.Name = "BtnPrev"
        Me.BtnPrev.Text = "Prev"
        Me.BtnPrev.ToolTipText = "Find previous"
        Me.BtnPrev.Enabled = False
        '
        'BtnNext
        '
        Me.BtnNext.Name = "BtnNext"
        Me.BtnNext.Text = "Next"
        Me.BtnNext.ToolTipText = "Find next"
        Me.BtnNext.Enabled = False
        '
        'BtnWord
        '
        Me.BtnWord.Name = "BtnWord"
        Me.BtnWord.Text = "Word"
        Me.BtnWord.ToolTipText = "Whole word"
        Me.BtnWord.CheckOnClick = True
        '
        'BtnReplace
        '
        Me.BtnReplace.Name = "BtnReplace"
        Me.BtnReplace.Text = "Replace"
        Me.BtnReplace.Enabled = False
        '
        'BtnReplaceAll
        '
        Me.BtnReplaceAll.Name = "BtnReplaceAll"
        Me.BtnReplaceAll.Text = "All"
        Me.BtnReplaceAll.ToolTipText = "Replace all"
        Me.BtnReplaceAll.Enabled = False
        '
        'TSDash
        '
        Me.TSDash.Dock = System.Windows.Forms.DockStyle.Top
        Me.TSDash.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TSDash.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btSaveHT, Me.BtHistoryHT, Me.ToolStripSeparator12, Me.btCutHT, Me.btCopyHT, Me.btPasteHT, Me.ToolStripSeparator13, Me.btUndoHT, Me.btRedoHT, Me.ToolStripSeparator14, Me.BtnWrapHT, Me.BtnFormatHT, Me.ToolStripSeparator9, Me.BtnFontHT, Me.btHelpHT, Me.ToolStripSeparator16})
        Me.TSDash.Name = "TSDash"
        '
        'btSaveHT
        '
        Me.btSaveHT.Name = "btSaveHT"
        Me.btSaveHT.Text = "Save"
        Me.btSaveHT.ToolTipText = "Save dashboard"
        Me.btSaveHT.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtHistoryHT
        '
        Me.BtHistoryHT.Name = "BtHistoryHT"
        Me.BtHistoryHT.Text = "History"
        Me.BtHistoryHT.ToolTipText = "Dashboard history"
        Me.BtHistoryHT.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btCutHT
        '
        Me.btCutHT.Name = "btCutHT"
        Me.btCutHT.Text = "Cut"
        Me.btCutHT.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btCopyHT
        '
        Me.btCopyHT.Name = "btCopyHT"
        Me.btCopyHT.Text = "Copy"
        Me.btCopyHT.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btPasteHT
        '
        Me.btPasteHT.Name = "btPasteHT"
        Me.btPasteHT.Text = "Paste"
        Me.btPasteHT.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btUndoHT
        '
        Me.btUndoHT.Name = "btUndoHT"
        Me.btUndoHT.Text = "Undo"
        Me.btUndoHT.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btRedoHT
        '
        Me.btRedoHT.Name = "btRedoHT"
        Me.btRedoHT.Text = "Redo"
        Me.btRedoHT.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnWrapHT
        '
        Me.BtnWrapHT.Name = "BtnWrapHT"
        Me.BtnWrapHT.Text = "Wrap"
        Me.BtnWrapHT.ToolTipText = "Wrap text"
        Me.BtnWrapHT.CheckOnClick = True
        Me.BtnWrapHT.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnFormatHT
        '
        Me.BtnFormatHT.Name = "BtnFormatHT"
        Me.BtnFormatHT.Text = "Format"
        Me.BtnFormatHT.ToolTipText = "Format HTML"
        Me.BtnFormatHT.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnFontHT
        '
        Me.BtnFontHT.Name = "BtnFontHT"
        Me.BtnFontHT.Text = "Font"
        Me.BtnFontHT.ToolTipText = "Change font"
        Me.BtnFontHT.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btHelpHT
        '
        Me.btHelpHT.Name = "btHelpHT"
        Me.btHelpHT.Text = "Help"
        Me.btHelpHT.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btHelpHT.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        '
        'TSSearchHT
        '
        Me.TSSearchHT.Dock = System.Windows.Forms.DockStyle.Top
        Me.TSSearchHT.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TSSearchHT.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenJumpHT, Me.TxtSearchHT, Me.BtnPrevHT, Me.BtnNextHT, Me.BtnWordHT, Me.TxtReplaceHT, Me.BtnReplaceHT, Me.BtnReplaceAllHT})
        Me.TSSearchHT.Name = "TSSearchHT"
        '
        'MenJumpHT
        '
        Me.MenJumpHT.Name = "MenJumpHT"
        Me.MenJumpHT.Size = New System.Drawing.Size(300, 23)
        '
        'TxtSearchHT
        '
        Me.TxtSearchHT.Name = "TxtSearchHT"
        Me.TxtSearchHT.Prompt = "Search"
        Me.TxtSearchHT.Size = New System.Drawing.Size(150, 23)
        '
        'TxtReplaceHT
        '
        Me.TxtReplaceHT.Name = "TxtReplaceHT"
        Me.TxtReplaceHT.Prompt = "Replace"
        Me.TxtReplaceHT.Size = New System.Drawing.Size(150, 23)
        '
        'BtnPrevHT
        '
        Me.BtnPrevHT.Name = "BtnPrevHT"
        Me.BtnPrevHT.Text = "Prev"
        Me.BtnPrevHT.ToolTipText = "Find previous"
        Me.BtnPrevHT.Enabled = False
        '
        'BtnNextHT
        '
        Me.BtnNextHT.Name = "BtnNextHT"
        Me.BtnNextHT.Text = "Next"
        Me.BtnNextHT.ToolTipText = "Find next"
        Me.BtnNextHT.Enabled = False
        '
        'BtnWordHT
        '
        Me.BtnWordHT.Name = "BtnWordHT"
        Me.BtnWordHT.Text = "Word"
        Me.BtnWordHT.ToolTipText = "Whole word"
        Me.BtnWordHT.CheckOnClick = True
        '
        'BtnReplaceHT
        '
        Me.BtnReplaceHT.Name = "BtnReplaceHT"
        Me.BtnReplaceHT.Text = "Replace"
        Me.BtnReplaceHT.Enabled = False
        '
        'BtnReplaceAllHT
        '
        Me.BtnReplaceAllHT.Name = "BtnReplaceAllHT"
        Me.BtnReplaceAllHT.Text = "All"
        Me.BtnReplaceAllHT.ToolTipText = "Replace all"
        Me.BtnReplaceAllHT.Enabled = False
        '
        'TSDebug
        '
        Me.TSDebug.Dock = System.Windows.Forms.DockStyle.Top
        Me.TSDebug.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TSDebug.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnErrors, Me.BtnConsole, Me.BtnOutput, Me.BtnClear, Me.BtnDisable, Me.BtnStep, Me.BtnOver, Me.BtnOut, Me.BtnContinue, Me.BtnStop, Me.BtnInspect, Me.LblBreak, Me.LblStatus})
        Me.TSDebug.Name = "TSDebug"
        '
        'BtnErrors
        '
        Me.BtnErrors.Name = "BtnErrors"
        Me.BtnErrors.Text = "Errors"
        '
        'BtnConsole
        '
        Me.BtnConsole.Name = "BtnConsole"
        Me.BtnConsole.Text = "Console"
        '
        'BtnOutput
        '
        Me.BtnOutput.Name = "BtnOutput"
        Me.BtnOutput.Text = "Output"
        '
        'BtnClear
        '
        Me.BtnClear.Name = "BtnClear"
        Me.BtnClear.Text = "Clear"
        Me.BtnClear.ToolTipText = "Clear the console or output"
        Me.BtnClear.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'BtnDisable
        '
        Me.BtnDisable.Name = "BtnDisable"
        Me.BtnDisable.Text = "Disable"
        Me.BtnDisable.ToolTipText = "Disable breakpoints"
        Me.BtnDisable.CheckOnClick = True
        Me.BtnDisable.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'BtnStep
        '
        Me.BtnStep.Name = "BtnStep"
        Me.BtnStep.Text = "Step"
        Me.BtnStep.ToolTipText = "Step (F8)"
        Me.BtnStep.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'BtnOver
        '
        Me.BtnOver.Name = "BtnOver"
        Me.BtnOver.Text = "Over"
        Me.BtnOver.ToolTipText = "Step over (Shift+F8)"
        Me.BtnOver.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'BtnOut
        '
        Me.BtnOut.Name = "BtnOut"
        Me.BtnOut.Text = "Out"
        Me.BtnOut.ToolTipText = "Step out (Ctrl+F8)"
        Me.BtnOut.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'BtnContinue
        '
        Me.BtnContinue.Name = "BtnContinue"
        Me.BtnContinue.Text = "Continue"
        Me.BtnContinue.ToolTipText = "Continue (F5)"
        Me.BtnContinue.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'BtnStop
        '
        Me.BtnStop.Name = "BtnStop"
        Me.BtnStop.Text = "Stop"
        Me.BtnStop.ToolTipText = "Stop script"
        Me.BtnStop.Enabled = False
        Me.BtnStop.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'BtnInspect
        '
        Me.BtnInspect.Name = "BtnInspect"
        Me.BtnInspect.Text = "Inspect"
        Me.BtnInspect.ToolTipText = "Object viewer"
        Me.BtnInspect.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'LblBreak
        '
        Me.LblBreak.Name = "LblBreak"
        Me.LblBreak.Text = ""
        Me.LblBreak.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        '
        'LblStatus
        '
        Me.LblStatus.Name = "LblStatus"
        Me.LblStatus.Text = ""
        Me.LblStatus.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        '
        'CtxActive
        '
        Me.CtxActive.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenCutActive, Me.MenCopyActive, Me.MenPasteActive, Me.ToolStripSeparator5, Me.MenGotoActive, Me.MenInspect, Me.ToolStripSeparator7, Me.MenSetNext, Me.MenToCursor, Me.ToolStripSeparator17, Me.MenLineUp, Me.MenLineDown, Me.MenDuplicate, Me.MenFilename})
        Me.CtxActive.Name = "CtxActive"
        '
        'MenCutActive
        '
        Me.MenCutActive.Name = "MenCutActive"
        Me.MenCutActive.Text = "Cut"
        '
        'MenCopyActive
        '
        Me.MenCopyActive.Name = "MenCopyActive"
        Me.MenCopyActive.Text = "Copy"
        '
        'MenPasteActive
        '
        Me.MenPasteActive.Name = "MenPasteActive"
        Me.MenPasteActive.Text = "Paste"
        '
        'MenGotoActive
        '
        Me.MenGotoActive.Name = "MenGotoActive"
        Me.MenGotoActive.Text = "Go to definition"
        '
        'MenInspect
        '
        Me.MenInspect.Name = "MenInspect"
        Me.MenInspect.Text = "Inspect"
        '
        'MenSetNext
        '
        Me.MenSetNext.Name = "MenSetNext"
        Me.MenSetNext.Text = "Set next statement"
        '
        'MenToCursor
        '
        Me.MenToCursor.Name = "MenToCursor"
        Me.MenToCursor.Text = "Run to cursor"
        '
        'MenLineUp
        '
        Me.MenLineUp.Name = "MenLineUp"
        Me.MenLineUp.Text = "Move line up"
        '
        'MenLineDown
        '
        Me.MenLineDown.Name = "MenLineDown"
        Me.MenLineDown.Text = "Move line down"
        '
        'MenDuplicate
        '
        Me.MenDuplicate.Name = "MenDuplicate"
        Me.MenDuplicate.Text = "Duplicate line"
        '
        'MenFilename
        '
        Me.MenFilename.Name = "MenFilename"
        Me.MenFilename.Text = "Insert file name"
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        '
        'CtxConsole
        '
        Me.CtxConsole.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenCutConsole, Me.MenCopyConsole, Me.MenPasteConsole, Me.ToolStripMenuItem1, Me.MenInspectConsole, Me.ToolStripSeparator10, Me.MenWrapConsole, Me.MenClearConsole})
        Me.CtxConsole.Name = "CtxConsole"
        '
        'MenCutConsole
        '
        Me.MenCutConsole.Name = "MenCutConsole"
        Me.MenCutConsole.Text = "Cut"
        '
        'MenCopyConsole
        '
        Me.MenCopyConsole.Name = "MenCopyConsole"
        Me.MenCopyConsole.Text = "Copy"
        '
        'MenPasteConsole
        '
        Me.MenPasteConsole.Name = "MenPasteConsole"
        Me.MenPasteConsole.Text = "Paste"
        '
        'MenInspectConsole
        '
        Me.MenInspectConsole.Name = "MenInspectConsole"
        Me.MenInspectConsole.Text = "Inspect"
        '
        'MenWrapConsole
        '
        Me.MenWrapConsole.Name = "MenWrapConsole"
        Me.MenWrapConsole.Text = "Wrap text"
        '
        'MenClearConsole
        '
        Me.MenClearConsole.Name = "MenClearConsole"
        Me.MenClearConsole.Text = "Clear"
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        '
        'MenuShortcuts
        '
        Me.MenuShortcuts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenShortcuts})
        Me.MenuShortcuts.Name = "MenuShortcuts"
        Me.MenuShortcuts.Visible = False
        '
        'MenShortcuts
        '
        Me.MenShortcuts.Name = "MenShortcuts"
        Me.MenShortcuts.Text = "Shortcuts"
        Me.MenShortcuts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenErrorTab, Me.MenConsoleTab, Me.MenOutputTab, Me.MenBuild})
        '
        'MenErrorTab
        '
        Me.MenErrorTab.Name = "MenErrorTab"
        Me.MenErrorTab.Text = "Errors"
        Me.MenErrorTab.ShortcutKeys = System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D1
        '
        'MenConsoleTab
        '
        Me.MenConsoleTab.Name = "MenConsoleTab"
        Me.MenConsoleTab.Text = "Console"
        Me.MenConsoleTab.ShortcutKeys = System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D2
        '
        'MenOutputTab
        '
        Me.MenOutputTab.Name = "MenOutputTab"
        Me.MenOutputTab.Text = "Output"
        Me.MenOutputTab.ShortcutKeys = System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D3
        '
        'MenBuild
        '
        Me.MenBuild.Name = "MenBuild"
        Me.MenBuild.Text = "Run"
        Me.MenBuild.ShortcutKeys = System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.B
        '
        'tEnable
        '
        Me.tEnable.Interval = 500
        '
        'ScriptFrm
        '
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.PnlScript)
        Me.Controls.Add(Me.PnlDash)
        Me.Controls.Add(Me.MenuShortcuts)
        Me.MainMenuStrip = Me.MenuShortcuts
        Me.Name = "ScriptFrm"
        Me.Text = "Script Editor"
        Me.MenuShortcuts.ResumeLayout(False)
        Me.MenuShortcuts.PerformLayout()
        Me.CtxConsole.ResumeLayout(False)
        Me.CtxActive.ResumeLayout(False)
        Me.TSSearchHT.ResumeLayout(False)
        Me.TSSearchHT.PerformLayout()
        Me.TSSearchVB.ResumeLayout(False)
        Me.TSSearchVB.PerformLayout()
        Me.TSDebug.ResumeLayout(False)
        Me.TSDebug.PerformLayout()
        Me.TSDash.ResumeLayout(False)
        Me.TSDash.PerformLayout()
        Me.TSMain.ResumeLayout(False)
        Me.TSMain.PerformLayout()
        Me.PnlDebug.ResumeLayout(False)
        Me.PnlDash.ResumeLayout(False)
        Me.PnlScript.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
