Imports System.Reflection
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class SHEditor
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws. When
        ' disposing is False, the components are left alone.
        Try
            ' components is created only in InitializeComponent, so the null check covers a
            ' Dispose that runs before that method has finished.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SHEditor))
        Me.rLines = New System.Windows.Forms.RichTextBox()
        Me.CMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.tHistory = New System.Windows.Forms.Timer(Me.components)
        Me.tType = New System.Windows.Forms.Timer(Me.components)
        Me.tUndo = New System.Windows.Forms.Timer(Me.components)
        Me.tHover = New System.Windows.Forms.Timer(Me.components)
        Me.pbBreaks = New System.Windows.Forms.PictureBox()
        Me.pbScrollY = New System.Windows.Forms.PictureBox()
        Me.tsFind = New System.Windows.Forms.ToolStrip()
        Me.btHide = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btAll = New System.Windows.Forms.ToolStripButton()
        Me.btReplace = New System.Windows.Forms.ToolStripButton()
        Me.txReplace = New System.Windows.Forms.ToolStripTextBox()
        Me.lbReplace = New System.Windows.Forms.ToolStripLabel()
        Me.btSearch = New System.Windows.Forms.ToolStripButton()
        Me.lbFind = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.txGoto = New System.Windows.Forms.ToolStripTextBox()
        Me.lbGoto = New System.Windows.Forms.ToolStripLabel()
        Me.tChange = New System.Windows.Forms.Timer(Me.components)
        Me.tSelect = New System.Windows.Forms.Timer(Me.components)
        Me.tCompile = New System.Windows.Forms.Timer(Me.components)
        Me.pbScrollX = New System.Windows.Forms.PictureBox()
        Me.rText = New RichTextBoxEx()
        Me.txFind = New TSTextBox(Me.components)
        Me.CMenu.SuspendLayout()
        CType(Me.pbBreaks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbScrollY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsFind.SuspendLayout()
        CType(Me.pbScrollX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'rLines
        '
        Me.rLines.BackColor = System.Drawing.SystemColors.Window
        Me.rLines.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rLines.Cursor = System.Windows.Forms.Cursors.PanEast
        Me.rLines.DetectUrls = False
        Me.rLines.Dock = System.Windows.Forms.DockStyle.Left
        Me.rLines.Enabled = False
        Me.rLines.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rLines.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.rLines.Location = New System.Drawing.Point(0, 0)
        Me.rLines.Name = "rLines"
        Me.rLines.ReadOnly = True
        Me.rLines.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rLines.ShortcutsEnabled = False
        Me.rLines.Size = New System.Drawing.Size(34, 292)
        Me.rLines.TabIndex = 3
        Me.rLines.TabStop = False
        Me.rLines.Text = ""
        Me.rLines.WordWrap = False
        '
        'CMenu
        '
        Me.CMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmCut, Me.cmCopy, Me.cmPaste})
        Me.CMenu.Name = "CMenu"
        Me.CMenu.Size = New System.Drawing.Size(105, 70)
        '
        'cmCut
        '
        Me.cmCut.Image = CType(resources.GetObject("cmCut.Image"), System.Drawing.Image)
        Me.cmCut.Name = "cmCut"
        Me.cmCut.Size = New System.Drawing.Size(104, 22)
        Me.cmCut.Text = "Cut"
        '
        'cmCopy
        '
        Me.cmCopy.Image = CType(resources.GetObject("cmCopy.Image"), System.Drawing.Image)
        Me.cmCopy.Name = "cmCopy"
        Me.cmCopy.Size = New System.Drawing.Size(104, 22)
        Me.cmCopy.Text = "Copy"
        '
        'cmPaste
        '
        Me.cmPaste.Image = CType(resources.GetObject("cmPaste.Image"), System.Drawing.Image)
        Me.cmPaste.Name = "cmPaste"
        Me.cmPaste.Size = New System.Drawing.Size(104, 22)
        Me.cmPaste.Text = "Paste"
        '
        'tHistory
        '
        Me.tHistory.Interval = 1000
        '
        'tType
        '
        Me.tType.Interval = 700
        '
        'tUndo
        '
        Me.tUndo.Interval = 1000
        '
        'tHover
        '
        Me.tHover.Interval = 500
        '
        'pbBreaks
        '
        Me.pbBreaks.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pbBreaks.Dock = System.Windows.Forms.DockStyle.Left
        Me.pbBreaks.Location = New System.Drawing.Point(34, 0)
        Me.pbBreaks.Name = "pbBreaks"
        Me.pbBreaks.Size = New System.Drawing.Size(13, 292)
        Me.pbBreaks.TabIndex = 4
        Me.pbBreaks.TabStop = False
        '
        'pbScrollY
        '
        Me.pbScrollY.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pbScrollY.Dock = System.Windows.Forms.DockStyle.Right
        Me.pbScrollY.Location = New System.Drawing.Point(609, 0)
        Me.pbScrollY.Name = "pbScrollY"
        Me.pbScrollY.Size = New System.Drawing.Size(13, 292)
        Me.pbScrollY.TabIndex = 5
        Me.pbScrollY.TabStop = False
        '
        'tsFind
        '
        Me.tsFind.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsFind.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsFind.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btHide, Me.ToolStripSeparator1, Me.btAll, Me.btReplace, Me.txReplace, Me.lbReplace, Me.btSearch, Me.txFind, Me.lbFind, Me.ToolStripSeparator2, Me.txGoto, Me.lbGoto})
        Me.tsFind.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsFind.Location = New System.Drawing.Point(0, 23)
        Me.tsFind.Name = "tsFind"
        Me.tsFind.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tsFind.Size = New System.Drawing.Size(622, 25)
        Me.tsFind.TabIndex = 6
        Me.tsFind.Text = "Close"
        Me.tsFind.Visible = False
        '
        'btHide
        '
        Me.btHide.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btHide.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btHide.Image = CType(resources.GetObject("btHide.Image"), System.Drawing.Image)
        Me.btHide.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btHide.Name = "btHide"
        Me.btHide.Size = New System.Drawing.Size(23, 22)
        Me.btHide.Text = "Close"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btAll
        '
        Me.btAll.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btAll.Image = CType(resources.GetObject("btAll.Image"), System.Drawing.Image)
        Me.btAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btAll.Name = "btAll"
        Me.btAll.Size = New System.Drawing.Size(23, 22)
        Me.btAll.Text = "Replace all"
        '
        'btReplace
        '
        Me.btReplace.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btReplace.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btReplace.Image = CType(resources.GetObject("btReplace.Image"), System.Drawing.Image)
        Me.btReplace.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btReplace.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btReplace.Name = "btReplace"
        Me.btReplace.Size = New System.Drawing.Size(23, 22)
        Me.btReplace.Text = "Replace"
        '
        'txReplace
        '
        Me.txReplace.AcceptsReturn = True
        Me.txReplace.AcceptsTab = True
        Me.txReplace.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.txReplace.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txReplace.Name = "txReplace"
        Me.txReplace.Size = New System.Drawing.Size(120, 25)
        '
        'lbReplace
        '
        Me.lbReplace.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lbReplace.BackColor = System.Drawing.SystemColors.Control
        Me.lbReplace.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.lbReplace.Name = "lbReplace"
        Me.lbReplace.Size = New System.Drawing.Size(49, 22)
        Me.lbReplace.Text = "Replace"
        '
        'btSearch
        '
        Me.btSearch.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btSearch.Image = CType(resources.GetObject("btSearch.Image"), System.Drawing.Image)
        Me.btSearch.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSearch.Name = "btSearch"
        Me.btSearch.Size = New System.Drawing.Size(23, 22)
        Me.btSearch.Text = "Find"
        '
        'lbFind
        '
        Me.lbFind.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lbFind.BackColor = System.Drawing.SystemColors.Control
        Me.lbFind.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.lbFind.Name = "lbFind"
        Me.lbFind.Size = New System.Drawing.Size(31, 22)
        Me.lbFind.Text = "Find"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'txGoto
        '
        Me.txGoto.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.txGoto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txGoto.Name = "txGoto"
        Me.txGoto.Size = New System.Drawing.Size(40, 25)
        '
        'lbGoto
        '
        Me.lbGoto.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lbGoto.BackColor = System.Drawing.SystemColors.Control
        Me.lbGoto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lbGoto.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.lbGoto.Name = "lbGoto"
        Me.lbGoto.Size = New System.Drawing.Size(34, 22)
        Me.lbGoto.Text = "Goto"
        '
        'tChange
        '
        Me.tChange.Interval = 300
        '
        'tSelect
        '
        Me.tSelect.Interval = 300
        '
        'tCompile
        '
        Me.tCompile.Interval = 300
        '
        'pbScrollX
        '
        Me.pbScrollX.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pbScrollX.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbScrollX.Location = New System.Drawing.Point(47, 278)
        Me.pbScrollX.Name = "pbScrollX"
        Me.pbScrollX.Size = New System.Drawing.Size(562, 14)
        Me.pbScrollX.TabIndex = 7
        Me.pbScrollX.TabStop = False
        '
        'rText
        '
        Me.rText.AcceptsTab = True
        Me.rText.AutoWordSelection = True
        Me.rText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rText.DetectUrls = False
        Me.rText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rText.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rText.HideSelection = False
        Me.rText.Location = New System.Drawing.Point(47, 0)
        Me.rText.Name = "rText"
        Me.rText.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedBoth
        Me.rText.ScrollX = 0
        Me.rText.ScrollY = 0
        Me.rText.Size = New System.Drawing.Size(575, 292)
        Me.rText.TabIndex = 0
        Me.rText.Text = ""
        Me.rText.WordWrap = False
        '
        'txFind
        '
        Me.txFind.AcceptsReturn = True
        Me.txFind.AcceptsTab = True
        Me.txFind.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.txFind.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txFind.Delay = 700
        Me.txFind.ForeColor = System.Drawing.Color.Gray
        Me.txFind.Name = "txFind"
        Me.txFind.Prompt = Nothing
        Me.txFind.Size = New System.Drawing.Size(120, 25)
        '
        'SHEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Controls.Add(Me.pbScrollX)
        Me.Controls.Add(Me.pbScrollY)
        Me.Controls.Add(Me.rText)
        Me.Controls.Add(Me.pbBreaks)
        Me.Controls.Add(Me.rLines)
        Me.Controls.Add(Me.tsFind)
        Me.Name = "SHEditor"
        Me.Size = New System.Drawing.Size(622, 292)
        Me.CMenu.ResumeLayout(False)
        CType(Me.pbBreaks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbScrollY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsFind.ResumeLayout(False)
        Me.tsFind.PerformLayout()
        CType(Me.pbScrollX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>
    ''' WithEvents lets methods in this class handle this control's events through Handles clauses
    ''' without wiring them by hand.
    ''' </summary>
    Friend WithEvents rLines As System.Windows.Forms.RichTextBox
    Friend WithEvents CMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmCut As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Holds only lowercase letters, so an uppercase character matches here only after it has been
    ''' lowercased.
    ''' </summary>
    Const AlphaNum = "_#abcdefghijklmnopqrstuvwxyz0123456789"
    ''' <summary>
    ''' Space, tab and line feed.
    ''' </summary>
    Const HOVEREX = " " & vbTab & vbLf
    ''' <summary>
    ''' Each character is its own operator, so "&lt;&gt;" here is two separate entries rather than
    ''' one operator.
    ''' </summary>
    Const VBOPERATOR = "<>+-=*/&"
    Const VBVARSTART = " (+-=/*&" & vbTab
    Const HTDELIM = " >"
    ''' <summary>
    ''' Unlike EXCMETHODS, the last name has no trailing pipe, and only Select is capitalised.
    ''' </summary>
    Const HTCLOSINGTAGS = "div|span|table|thead|tbody|tfoot|tr|th|td|ul|ol|dl|form|Select"
    Const TMDELIM = " }"
    ''' <summary>
    ''' Every name, including the last, is followed by a pipe.
    ''' </summary>
    Const EXCMETHODS = "Equals|GetType|GetHashCode|ToString|"
    ''' <summary>
    ''' Powers of two, so the flags combine with Or; bold with underline gives 5.
    ''' </summary>
    Const fBOLD As Integer = 1
    Const fITALIC As Integer = 2
    Const fULINE As Integer = 4
    ''' <summary>
    ''' Split with no arguments splits on whitespace, which gives the eleven words as separate
    ''' entries.
    ''' </summary>
    Dim VBENDWORDS() As String = "Class Enum Function Get If Module Property Select Set Structure Sub".Split
    ''' <summary>
    ''' The doubled quote inside the literal is one double-quote character, so the array holds
    ''' twelve characters, ending with a space.
    ''' </summary>
    Dim VBNEXTOP() As Char = "<>+-=*/&,'"" ".ToArray
    ''' <summary>
    ''' A double quote or a line feed.
    ''' </summary>
    Dim VBTXTEND() As Char = ("""" & vbLf).ToArray
    ''' <summary>
    ''' The characters of VBDELIM as an array, the form that IndexOfAny and similar char-array
    ''' searches take.
    ''' </summary>
    Dim VBDELARR() As Char = VBDELIM.ToArray
    ''' <summary>
    ''' The first character code past the 7-bit ASCII range.
    ''' </summary>
    Dim ASCII128 As Char = ChrW(128)
    ''' <summary>
    ''' The attribute type that marks a method as an extension method, so reflected methods can be
    ''' tested for it.
    ''' </summary>
    Dim ExtType As Type = GetType(System.Runtime.CompilerServices.ExtensionAttribute)
    ''' <summary>
    ''' \fs is in half-points, so \fs20 is 10 point text.
    ''' </summary>
    Dim BaseRTF As String = "{\rtf1\ansi\ansicpg1252\deff0\deflang2057\deftab210{\fonttbl{\f0\fnil\fcharset0 Source Code Pro;}}\viewkind4\uc1\pard\f0\fs20\par"
    Dim CtrlDown As Boolean = False
    Dim CP As CurrentPos
    Dim SP As StoredPos
    Dim LineBreak As Boolean
    Dim Changed As Boolean
    Dim Pasting As Boolean
    Dim Test As Boolean
    Public FindText As String = ""
    Public CompileOnLoad As Boolean = True
    Dim _CanBreak As Boolean = True
    Dim _FormatText As Boolean = True
    Dim _ErrorLines() As Integer = {}
    Dim _WarnLines() As Integer = {}
    Dim _VBBasic As Boolean = False
    Dim UndoData() As UndoBuffer
    ''' <summary>
    ''' -1 points before the first slot, and UndoData stays Nothing until an entry is stored.
    ''' </summary>
    Dim UndoIndex As Integer = -1
    Dim SaveUndo As Boolean = True
    Dim AutoWord, HighKeywords1, HighKeywords2, HighKnownWords, HighConstants As String
    Dim AutoKeywords1(), AutoKeywords2(), AutoKnownWords(), AutoConstants(), AutoPhrases(), AutoProps() As String
    ''' <summary>
    ''' Patterns are anchored with ^ and written in lowercase. An If opens a block only when Then
    ''' ends the line or is followed by a comment, so "if x then y = 1" does not match.
    ''' </summary>
    Dim VBStart As String = "^module |^class |^structure |^enum |^function |^sub |^property |^get$|^set\(|^for |^if .+ then($| ')|^do$|^do |^while |^select |^with |^using |^try$|^#if "
    ''' <summary>
    ''' "^next$" matches only a bare Next, so "next i" is not matched. "^loop" also matches "loop
    ''' until".
    ''' </summary>
    Dim VBEnd As String = "^end |^next$|^loop|^wend|^#end if"
    ''' <summary>
    ''' These patterns have the same anchored, lowercase form as VBStart and VBEnd. ^finally, ^#else
    ''' and ^#end region have no trailing space or $, so longer text that begins with them also
    ''' matches.
    ''' </summary>
    Dim VBOut As String = "^else$|^elseif |^case |^catch |^finally|^#else|^#elseif |^#region |^#end region"
    ''' <summary>
    ''' A space or an opening parenthesis.
    ''' </summary>
    Dim VBSPLIT() As Char = {" "c, "("c}
    ''' <summary>
    ''' A space or a tab.
    ''' </summary>
    Dim VBTYPESTART() As Char = {" "c, ChrW(9)}
    ''' <summary>
    ''' The same as VBSPLIT, plus a dot.
    ''' </summary>
    Dim VBTYPEEND() As Char = {" "c, "("c, "."c}
    ''' <summary>
    ''' A separate tooltip instance is kept for hover text and for parameter hints, so each can be
    ''' shown and hidden on its own.
    ''' </summary>
    Dim HoverTip As New CtlWinTool
    Dim ParamTip As New CtlWinTool
    Dim Web As New WebBrowser
    Dim Inp As New ExtInpBox

    Dim OpenPos, ClosePos As StoredPos
    ''' <summary>
    ''' Starts as an empty array, not Nothing, so its Length can be read before any entry is added.
    ''' </summary>
    Dim HisStart() As HistoryPos = {}
    Dim HisMoving As Boolean
    ''' <summary>
    ''' -1 means no history entry is selected, since HisStart starts empty.
    ''' </summary>
    Dim HisLine As Integer, HisIndex As Integer = -1
    Dim NextStart As Integer
    Dim AutoList As New List(Of String)
    Dim ParamData As New List(Of MemberInfo)
    Dim ParamIndex, ParamStart As Integer
    Dim DivLines As New List(Of Integer)
    ''' <summary>
    ''' A HashSet holds each line number at most once, however many times it is added.
    ''' </summary>
    Dim OccurLines As New HashSet(Of Integer)
    Dim BreakLines As New List(Of Integer)
    Dim BreakAt As Integer
    Dim ChrFirst As Integer
    Dim ChrLast As Integer
    Dim VisStart As Integer
    Dim VisFinish As Integer
    Dim VisLines As Integer
    Dim PosOffset As Integer
    Dim CaretAtStart As Boolean
    Dim Scrolled As Boolean
    ''' <summary>
    ''' Read once when the control is built, so a later change to the system setting is not picked
    ''' up.
    ''' </summary>
    Dim sWide As Integer = SystemInformation.VerticalScrollBarWidth
    ''' <summary>
    ''' Integer division, so a 17-pixel scroll bar width gives 8.
    ''' </summary>
    Dim cWide As Object = sWide \ 2
    Dim ScrX As ScrPos
    Dim ScrY As ScrPos
    ''' <summary>
    ''' WithEvents lets methods in this class handle this control's events through Handles clauses.
    ''' </summary>
    WithEvents AutoBox As New SHAuto

    ''' <summary>
    ''' Field initializers such as HoverTip, Web and AutoBox run before InitializeComponent.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
