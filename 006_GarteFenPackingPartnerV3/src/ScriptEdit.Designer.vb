<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScriptEdit
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScriptEdit))
        Me.pnJump = New System.Windows.Forms.Panel()
        Me.cbJump = New System.Windows.Forms.ComboBox()
        Me.Edit = New GarteFen.Extensions.SHEditor()
        Me.dMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnBack = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnFwd = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnGoto = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmEvaluate = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmInspect = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmWatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnJump.SuspendLayout()
        Me.dMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnJump
        '
        Me.pnJump.AutoSize = True
        Me.pnJump.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnJump.BackColor = System.Drawing.Color.Gainsboro
        Me.pnJump.Controls.Add(Me.cbJump)
        Me.pnJump.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnJump.Location = New System.Drawing.Point(0, 0)
        Me.pnJump.Name = "pnJump"
        Me.pnJump.Padding = New System.Windows.Forms.Padding(1)
        Me.pnJump.Size = New System.Drawing.Size(742, 23)
        Me.pnJump.TabIndex = 10
        '
        'cbJump
        '
        Me.cbJump.BackColor = System.Drawing.SystemColors.Window
        Me.cbJump.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbJump.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbJump.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbJump.FormattingEnabled = True
        Me.cbJump.Location = New System.Drawing.Point(1, 1)
        Me.cbJump.Margin = New System.Windows.Forms.Padding(0)
        Me.cbJump.MaxDropDownItems = 10
        Me.cbJump.Name = "cbJump"
        Me.cbJump.Size = New System.Drawing.Size(740, 21)
        Me.cbJump.TabIndex = 9
        '
        'Edit
        '
        Me.Edit.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Edit.BackColor = System.Drawing.SystemColors.Window
        Me.Edit.Breaks = New Integer(-1) {}
        Me.Edit.CanBreak = True
        Me.Edit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Edit.FindTextbox = Nothing
        Me.Edit.FormatText = True
        Me.Edit.Html = resources.GetString("Edit.Html")
        Me.Edit.Keywords1 = resources.GetString("Edit.Keywords1")
        Me.Edit.Language = GarteFen.Extensions.SHEditor.shLanguage.VB
        Me.Edit.LineNumbers = True
        Me.Edit.Location = New System.Drawing.Point(0, 23)
        Me.Edit.Margin = New System.Windows.Forms.Padding(0)
        Me.Edit.Name = "Edit"
        Me.Edit.RTFText = resources.GetString("Edit.RTFText")
        Me.Edit.Size = New System.Drawing.Size(742, 442)
        Me.Edit.TabIndex = 15
        Me.Edit.Tag = " "
        Me.Edit.VBBasic = False
        Me.Edit.ViewOnly = False
        Me.Edit.WordWrap = False
        '
        'dMenu
        '
        Me.dMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnBack, Me.mnFwd, Me.ToolStripSeparator5, Me.mnCut, Me.mnCopy, Me.mnPaste, Me.ToolStripSeparator10, Me.mnGoto, Me.cmSearch, Me.ToolStripSeparator9, Me.cmEvaluate, Me.cmInspect, Me.cmWatch})
        Me.dMenu.Name = "dMenu"
        Me.dMenu.Size = New System.Drawing.Size(185, 304)
        '
        'mnBack
        '
        Me.mnBack.Image = CType(resources.GetObject("mnBack.Image"), System.Drawing.Image)
        Me.mnBack.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnBack.Name = "mnBack"
        Me.mnBack.ShowShortcutKeys = False
        Me.mnBack.Size = New System.Drawing.Size(184, 26)
        Me.mnBack.Text = "Back"
        '
        'mnFwd
        '
        Me.mnFwd.Image = CType(resources.GetObject("mnFwd.Image"), System.Drawing.Image)
        Me.mnFwd.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnFwd.Name = "mnFwd"
        Me.mnFwd.ShowShortcutKeys = False
        Me.mnFwd.Size = New System.Drawing.Size(184, 26)
        Me.mnFwd.Text = "Forward"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(181, 6)
        '
        'mnCut
        '
        Me.mnCut.Image = My.Resources.Resources.cut
        Me.mnCut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnCut.Name = "mnCut"
        Me.mnCut.ShowShortcutKeys = False
        Me.mnCut.Size = New System.Drawing.Size(184, 26)
        Me.mnCut.Text = "Cut"
        '
        'mnCopy
        '
        Me.mnCopy.Image = My.Resources.Resources.copy
        Me.mnCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnCopy.Name = "mnCopy"
        Me.mnCopy.ShowShortcutKeys = False
        Me.mnCopy.Size = New System.Drawing.Size(184, 26)
        Me.mnCopy.Text = "Copy"
        '
        'mnPaste
        '
        Me.mnPaste.Image = My.Resources.Resources.paste
        Me.mnPaste.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnPaste.Name = "mnPaste"
        Me.mnPaste.ShowShortcutKeys = False
        Me.mnPaste.Size = New System.Drawing.Size(184, 26)
        Me.mnPaste.Text = "Paste"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(181, 6)
        '
        'mnGoto
        '
        Me.mnGoto.Image = CType(resources.GetObject("mnGoto.Image"), System.Drawing.Image)
        Me.mnGoto.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnGoto.Name = "mnGoto"
        Me.mnGoto.ShowShortcutKeys = False
        Me.mnGoto.Size = New System.Drawing.Size(184, 26)
        Me.mnGoto.Text = "Goto Definition"
        '
        'cmSearch
        '
        Me.cmSearch.Image = CType(resources.GetObject("cmSearch.Image"), System.Drawing.Image)
        Me.cmSearch.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmSearch.Name = "cmSearch"
        Me.cmSearch.ShowShortcutKeys = False
        Me.cmSearch.Size = New System.Drawing.Size(184, 26)
        Me.cmSearch.Text = "Show Search"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(181, 6)
        '
        'cmEvaluate
        '
        Me.cmEvaluate.Image = CType(resources.GetObject("cmEvaluate.Image"), System.Drawing.Image)
        Me.cmEvaluate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmEvaluate.Name = "cmEvaluate"
        Me.cmEvaluate.ShowShortcutKeys = False
        Me.cmEvaluate.Size = New System.Drawing.Size(184, 26)
        Me.cmEvaluate.Text = "Evaluate Text"
        '
        'cmInspect
        '
        Me.cmInspect.Image = CType(resources.GetObject("cmInspect.Image"), System.Drawing.Image)
        Me.cmInspect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmInspect.Name = "cmInspect"
        Me.cmInspect.ShowShortcutKeys = False
        Me.cmInspect.Size = New System.Drawing.Size(184, 26)
        Me.cmInspect.Text = "Inspect Object"
        '
        'cmWatch
        '
        Me.cmWatch.Image = CType(resources.GetObject("cmWatch.Image"), System.Drawing.Image)
        Me.cmWatch.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmWatch.Name = "cmWatch"
        Me.cmWatch.ShowShortcutKeys = False
        Me.cmWatch.Size = New System.Drawing.Size(184, 26)
        Me.cmWatch.Text = "Add to Watch"
        '
        'ScriptEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Edit)
        Me.Controls.Add(Me.pnJump)
        Me.Name = "ScriptEdit"
        Me.Size = New System.Drawing.Size(742, 465)
        Me.pnJump.ResumeLayout(False)
        Me.dMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pnJump As System.Windows.Forms.Panel
    Friend WithEvents cbJump As System.Windows.Forms.ComboBox
    Friend WithEvents Edit As GarteFen.Extensions.SHEditor
    Friend WithEvents dMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnBack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnFwd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnGoto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmEvaluate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmInspect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmWatch As System.Windows.Forms.ToolStripMenuItem
End Class
