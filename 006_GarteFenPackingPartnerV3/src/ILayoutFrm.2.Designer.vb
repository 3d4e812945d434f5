Partial Class ILayoutFrm
    Inherits HForm

    Friend WithEvents scLayout As System.Windows.Forms.SplitContainer
    Friend WithEvents wbEdit As System.Windows.Forms.WebBrowser
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lbLeft As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lbTop As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lbWidth As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lbHeight As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbPageSize As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txMarginTop As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txMarginLeft As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txLabelHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txLabelWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txGapDown As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txGapAcross As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txCountDown As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txCountAcross As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents mContext As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btBorder As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnBdrStyle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnBdrNone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnBdrWidth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msBdrHalf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msBdr1mm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msBdr2mm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msBdr3mm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msBdr4mm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msBdr5mm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnBdrAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnBdrLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msBdrRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msBdrTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msBdrBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msBdr1px As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btField As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnCustomer As System.Windows.Forms.ToolStripMenuItem
    Private Label As mshtml.HTMLDivElement

End Class
