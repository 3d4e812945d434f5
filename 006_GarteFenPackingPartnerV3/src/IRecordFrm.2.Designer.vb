Partial Class IRecordFrm
    Inherits HForm

    Public WithEvents tStrip As ToolStrip
    Public WithEvents btSort As ToolStripDropDownButton
    Public WithEvents ToolStripButton1 As ToolStripButton
    Public WithEvents ToolStripSeparator1 As ToolStripSeparator
    Public WithEvents pnRecords As Panel
    Public WithEvents spSearch As ToolStripSeparator
    Public WithEvents btSearch As ToolStripButton
    Public WithEvents mnInvertSort As ToolStripMenuItem
    Public WithEvents ToolStripSeparator4 As ToolStripSeparator
    Public WithEvents mnSortCollect As ToolStripMenuItem
    Public WithEvents tsView As ToolStrip
    Public WithEvents btView As ToolStripDropDownButton
    Public WithEvents mnCollected As ToolStripMenuItem
    Public WithEvents mnPrinted As ToolStripMenuItem
    Public WithEvents ToolStripSeparator9 As ToolStripSeparator
    Public WithEvents mnArchive As ToolStripMenuItem
    Public WithEvents tlHeader As TableLayoutPanel
    Public WithEvents cbAll As CheckBox
    Public WithEvents mnCurrent As ToolStripMenuItem
    Public WithEvents btShip As ToolStripDropDownButton
    Public WithEvents mnCarrier As ToolStripMenuItem
    Public WithEvents mnShipRules As ToolStripMenuItem
    Public WithEvents btRecords As ToolStripDropDownButton
    Public WithEvents mnMarkShipped As ToolStripMenuItem
    Public WithEvents btInvert As ToolStripButton
    Public WithEvents cmView As ContextMenuStrip
End Class
