Partial Class IRecordFrm
    Inherits HForm

    Public WithEvents mnCreateDemand As ToolStripMenuItem
    Public WithEvents mnEmailExclude As ToolStripMenuItem
    Public WithEvents spShipped As ToolStripSeparator
    Public WithEvents mnEditQuickMenu As ToolStripMenuItem
    Public WithEvents ToolStripSeparator3 As ToolStripSeparator
    Public WithEvents ToolStripSeparator19 As ToolStripSeparator
    Public WithEvents cmRefresh As ToolStripMenuItem
    Public WithEvents cmCopy As ToolStripMenuItem
    Public WithEvents cmCopyShortcut As ToolStripMenuItem
    Public WithEvents cmPrinting As ToolStripMenuItem
    Public WithEvents cmShipping As ToolStripMenuItem
    Public WithEvents cmCopyEmail As ToolStripMenuItem
    Public WithEvents cmAmendCarrier As ToolStripMenuItem
    Public WithEvents cmAmendContact As ToolStripMenuItem
    Public WithEvents cmCopyName As ToolStripMenuItem
    Public WithEvents cmCopyPostcode As ToolStripMenuItem
    Public WithEvents cmHold As ToolStripMenuItem
    Public WithEvents cmRelease As ToolStripMenuItem
    Public WithEvents cmAnnotate As ToolStripMenuItem
    Public WithEvents cmViewLabel As ToolStripMenuItem
    Public WithEvents cmFilter As ToolStripMenuItem
    Public WithEvents cmFolder As ToolStripMenuItem
    Public WithEvents cmCombine As ToolStripMenuItem
    Public WithEvents cmPickList As ToolStripMenuItem
    Public WithEvents cmPackList As ToolStripMenuItem
    Public WithEvents cmPostRecord As ToolStripMenuItem
    Public WithEvents ToolStripSeparator7 As ToolStripSeparator
    Public WithEvents cmPrint As ToolStripMenuItem
    Public WithEvents cmPreview As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem7 As ToolStripSeparator
    Public WithEvents cmMarkPrinted As ToolStripMenuItem
    Public WithEvents cmCarrier As ToolStripMenuItem
    Public WithEvents cmShipRules As ToolStripMenuItem
    Public WithEvents cmMarkShipped As ToolStripMenuItem
    Public WithEvents cmCarrierSettings As ToolStripMenuItem
    Public WithEvents cmChangeWeight As ToolStripMenuItem
    Public WithEvents cmCreateDemand As ToolStripMenuItem
    Public WithEvents cmSplit As ToolStripMenuItem
    Public WithEvents mnMarkCompleted As ToolStripMenuItem
End Class
