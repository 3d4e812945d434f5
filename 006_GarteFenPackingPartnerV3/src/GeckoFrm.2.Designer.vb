Partial Class GeckoFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents BackBtn As ToolStripButton
    Friend WithEvents ForwardBtn As ToolStripButton
    Friend WithEvents sStrip As StatusStrip
    Friend WithEvents StatusLbl As ToolStripStatusLabel
    Friend WithEvents DevPanel As SplitContainer
    Friend WithEvents CodeView As GarteFen.Extensions.SHEditor
    Friend WithEvents AutoFillBar As ToolStrip
    Friend WithEvents SaveAutoLbl As ToolStripLabel
    Friend WithEvents AutoSaveYes As ToolStripButton
    Friend WithEvents AutoSaveNo As ToolStripButton
    Friend WithEvents UrlTxt As GarteFen.Extensions.IconTextBox
    Friend WithEvents MoreBtn As ToolStripDropDownButton
    Friend WithEvents ZoomMnu As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents StatusTmr As System.Windows.Forms.Timer
    Friend WithEvents DevBar As ToolStrip
    Friend WithEvents DevTxtPnl As Panel
    Friend WithEvents EvalTxt As TextBox
    Friend WithEvents ParentBtn As ToolStripButton
    Friend WithEvents ChildBtn As ToolStripButton
    Friend WithEvents NextBtn As ToolStripButton
    Friend WithEvents PrevBtn As ToolStripButton
    Friend WithEvents HoverBtn As ToolStripButton

    Friend WithEvents EditMenu As ContextMenuStrip
    Friend WithEvents CutMenu As ToolStripMenuItem
    Friend WithEvents CopyMenu As ToolStripMenuItem
    Friend WithEvents PasteMenu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents SelectAllMenu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator

    Friend WithEvents UpdateBtn As ToolStripButton
    Public WithEvents tStrip As ToolStrip
    Friend WithEvents ModeBtn As Button
    Friend WithEvents ViewSourceMenu As ToolStripMenuItem

    Friend WithEvents EditBtn As ToolStripButton
    Friend WithEvents XPathBtn As ToolStripButton
    Friend WithEvents CrumbStart As ToolStripSeparator
    Friend WithEvents ContMenu As ContextMenuStrip
    Friend WithEvents OpenUrlMenu As ToolStripMenuItem
    Friend WithEvents OpenTabMenu As ToolStripMenuItem
    Friend WithEvents OpenDefMenu As ToolStripMenuItem
    Friend WithEvents spOpen As ToolStripSeparator
    Friend WithEvents BackMenu As ToolStripMenuItem
    Friend WithEvents ForwardMenu As ToolStripMenuItem
    Friend WithEvents RefreshMenu As ToolStripMenuItem
End Class
