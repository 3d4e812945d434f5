Partial Class GeckoFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectPageMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyPageMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyUrlMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnSplitCopy As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectSalesMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnPrime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QueueSalesMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CollectSalesMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DespatchSalesMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnSplitSales As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DirectMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmDirectPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmDirectEmail As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ViewFrameMenu As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintPageMenu As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents AutoLoginBar As System.Windows.Forms.ToolStrip
    Friend WithEvents LoginLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LoginBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents CancelBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents LoginBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents WrapBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents FormatBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CodeFindBox As Extensions.TSTextBox
    Friend WithEvents AutoFailBar As System.Windows.Forms.ToolStrip
    Friend WithEvents FailedLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents DisableBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents AmendBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents IgnoreBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents FindBar As System.Windows.Forms.ToolStrip
    Friend WithEvents FindBox As Extensions.TSTextBox
    Friend WithEvents MatchBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents FindPrevBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents FindNextBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents FindCountLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents FindCloseBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents HttpTree As ObjectTree
    Friend WithEvents DOMTab As System.Windows.Forms.TabPage
    Friend WithEvents NetTab As System.Windows.Forms.TabPage
    Friend WithEvents NetBar As System.Windows.Forms.ToolStrip
    Friend WithEvents txNetFind As Extensions.TSTextBox
    Friend WithEvents DevCloseBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents NetCloseBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents NetOnBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents NetAllBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents NetCSSBtn As System.Windows.Forms.ToolStripButton

End Class
