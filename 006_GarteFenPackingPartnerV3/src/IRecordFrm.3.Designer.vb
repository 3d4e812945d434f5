Partial Class IRecordFrm
    Inherits HForm

    Public WithEvents btPrint As System.Windows.Forms.ToolStripDropDownButton
    Public WithEvents mnPicking As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnPacking As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnPostal As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tTip As ToolTip
    Public WithEvents btDates As ToolStripDropDownButton
    Public WithEvents btSelect As ToolStripDropDownButton
    Public WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Public WithEvents btEmail As ToolStripDropDownButton
    Public WithEvents btCheck As ToolStripButton
    Public WithEvents btFilters As ToolStripDropDownButton
    Public WithEvents ToolStripSeparator24 As ToolStripSeparator
    Public WithEvents ToolStripSeparator12 As ToolStripSeparator
    Public WithEvents mnExport As ToolStripMenuItem
    Public WithEvents mnRemoveRecs As ToolStripMenuItem
    Public WithEvents mnEmail As ToolStripMenuItem
    Public WithEvents mnEmailSetup As ToolStripMenuItem
    Public WithEvents ToolStripSeparator11 As ToolStripSeparator
    Public WithEvents mnMailHistory As ToolStripMenuItem
    Public WithEvents mnTransOut As ToolStripMenuItem
    Public WithEvents mnTransIn As ToolStripMenuItem
    Public WithEvents ToolStripSeparator14 As ToolStripSeparator
    Public WithEvents ToolStripSeparator13 As ToolStripSeparator
    Public WithEvents mnResend As ToolStripMenuItem
    Public WithEvents mnAmendCarrier As ToolStripMenuItem
    Public WithEvents mnAnnotate As ToolStripMenuItem
    Public WithEvents spEdit As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnHold As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnRelease As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnScanShipped As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnImportPDF As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents spAmend As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnImport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents spLabels As System.Windows.Forms.ToolStripSeparator
End Class
