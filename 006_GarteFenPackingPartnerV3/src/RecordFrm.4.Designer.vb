Partial Class RecordFrm
    Inherits TabForm

    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LbMarked As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LbInfo As System.Windows.Forms.ToolStripLabel
    Public WithEvents BtnFilterAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TsMenu As ViewStrip
    Public WithEvents mnCollected As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnShipped As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnCompleted As System.Windows.Forms.ToolStripButton
    Public WithEvents mnCurrent As System.Windows.Forms.ToolStripButton
    Public WithEvents mnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents Sep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnLabelPayments As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnManifests As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnCancelDemand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents spNote As System.Windows.Forms.ToolStripSeparator
    Public WithEvents cmTags As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnTags As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents btFilters As System.Windows.Forms.ToolStripDropDownButton
    Public WithEvents btInvert As System.Windows.Forms.ToolStripButton
    Public WithEvents btCheck As System.Windows.Forms.ToolStripButton

    Friend WithEvents DateMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DateMen As TSSearchDates
    Public WithEvents btSort As System.Windows.Forms.ToolStripDropDownButton
    Public WithEvents mnInvertSort As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnSortCollect As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents btSelect As System.Windows.Forms.ToolStripDropDownButton
    Public WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnEditFilters As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnFilter As System.Windows.Forms.ToolStripButton

    Public WithEvents btPacking As System.Windows.Forms.ToolStripDropDownButton
    Public WithEvents mnPackerSend As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnPackOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnDeviceAccess As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bgCheck As System.ComponentModel.BackgroundWorker

    Public WithEvents mnPackerNote As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents cmPacking As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnIssues As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnPrinted As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnPacking As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnPacked As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnNotes As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
End Class
