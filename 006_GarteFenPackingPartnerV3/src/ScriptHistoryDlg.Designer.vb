<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ScriptHistoryDlg
    Inherits GarteFen.PackingPartnerV3.HelpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScriptHistoryDlg))
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.lbCaption = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblExport = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.PnlFiles = New GarteFen.Extensions.PanelEx()
        Me.LstFiles = New System.Windows.Forms.ListBox()
        Me.LblFiles = New System.Windows.Forms.Label()
        Me.SciDiff = New ScintillaEdit()
        Me.TStrip = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.BtnDiff = New System.Windows.Forms.ToolStripButton()
        Me.BtnHistory = New System.Windows.Forms.ToolStripButton()
        Me.BtnCurrent = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.PnlLeft = New System.Windows.Forms.Panel()
        Me.sStrip.SuspendLayout()
        Me.PnlFiles.SuspendLayout()
        Me.TStrip.SuspendLayout()
        Me.PnlLeft.SuspendLayout()
        Me.SuspendLayout()
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbCaption, Me.LblExport, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(156, 517)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(808, 44)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 82
        '
        'lbCaption
        '
        Me.lbCaption.Name = "lbCaption"
        Me.lbCaption.Size = New System.Drawing.Size(743, 39)
        Me.lbCaption.Spring = True
        Me.lbCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblExport
        '
        Me.LblExport.Name = "LblExport"
        Me.LblExport.Size = New System.Drawing.Size(0, 39)
        '
        'BtnCancel
        '
        Me.BtnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"), System.Drawing.Image)
        Me.BtnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnCancel.ShowDropDownArrow = False
        Me.BtnCancel.Size = New System.Drawing.Size(44, 24)
        Me.BtnCancel.Text = "Close"
        '
        'PnlFiles
        '
        Me.PnlFiles.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.PnlFiles.AutoSize = True
        Me.PnlFiles.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.PnlFiles.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PnlFiles.Caption = ""
        Me.PnlFiles.CaptionLeft = False
        Me.PnlFiles.CausesValidation = False
        Me.PnlFiles.Controls.Add(Me.LstFiles)
        Me.PnlFiles.Divider = False
        Me.PnlFiles.Divider3D = False
        Me.PnlFiles.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlFiles.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PnlFiles.HelpText = "Help"
        Me.PnlFiles.Image = Nothing
        Me.PnlFiles.Location = New System.Drawing.Point(0, 30)
        Me.PnlFiles.Margin = New System.Windows.Forms.Padding(2)
        Me.PnlFiles.Name = "PnlFiles"
        Me.PnlFiles.Padding = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.PnlFiles.ShowHelp = False
        Me.PnlFiles.Size = New System.Drawing.Size(156, 531)
        Me.PnlFiles.TabIndex = 3
        '
        'LstFiles
        '
        Me.LstFiles.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LstFiles.Dock = System.Windows.Forms.DockStyle.Left
        Me.LstFiles.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstFiles.FormattingEnabled = True
        Me.LstFiles.ItemHeight = 16
        Me.LstFiles.Location = New System.Drawing.Point(5, 1)
        Me.LstFiles.Name = "LstFiles"
        Me.LstFiles.Size = New System.Drawing.Size(150, 529)
        Me.LstFiles.TabIndex = 83
        '
        'LblFiles
        '
        Me.LblFiles.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblFiles.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblFiles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblFiles.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFiles.Image = CType(resources.GetObject("LblFiles.Image"), System.Drawing.Image)
        Me.LblFiles.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblFiles.Location = New System.Drawing.Point(0, 0)
        Me.LblFiles.Name = "LblFiles"
        Me.LblFiles.Size = New System.Drawing.Size(156, 30)
        Me.LblFiles.TabIndex = 85
        Me.LblFiles.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SciDiff
        '
        Me.SciDiff.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SciDiff.BreakLines = New Integer(-1) {}
        Me.SciDiff.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SciDiff.EolMode = ScintillaNET.Eol.Lf
        Me.SciDiff.FontQuality = ScintillaNET.FontQuality.LcdOptimized
        Me.SciDiff.IsConsole = False
        Me.SciDiff.Lexer = ScintillaNET.Lexer.Vb
        Me.SciDiff.Location = New System.Drawing.Point(156, 31)
        Me.SciDiff.Name = "SciDiff"
        Me.SciDiff.ReadOnly = True
        Me.SciDiff.ShowMargin = False
        Me.SciDiff.ShowNumbers = True
        Me.SciDiff.Size = New System.Drawing.Size(808, 486)
        Me.SciDiff.TabIndex = 83
        Me.SciDiff.TabWidth = 2
        Me.SciDiff.WordWrap = False
        Me.SciDiff.WrapAttributes = False
        '
        'TStrip
        '
        Me.TStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnDiff, Me.BtnHistory, Me.BtnCurrent})
        Me.TStrip.Location = New System.Drawing.Point(156, 0)
        Me.TStrip.Name = "TStrip"
        Me.TStrip.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.TStrip.Size = New System.Drawing.Size(808, 31)
        Me.TStrip.TabIndex = 83
        Me.TStrip.Text = "Tabs"
        '
        'BtnDiff
        '
        Me.BtnDiff.Checked = True
        Me.BtnDiff.CheckOnClick = True
        Me.BtnDiff.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BtnDiff.Image = CType(resources.GetObject("BtnDiff.Image"), System.Drawing.Image)
        Me.BtnDiff.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnDiff.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnDiff.Margin = New System.Windows.Forms.Padding(0, 6, 0, -1)
        Me.BtnDiff.Name = "BtnDiff"
        Me.BtnDiff.Padding = New System.Windows.Forms.Padding(1, 1, 21, 1)
        Me.BtnDiff.Size = New System.Drawing.Size(73, 26)
        Me.BtnDiff.Text = "Diff"
        '
        'BtnHistory
        '
        Me.BtnHistory.CheckOnClick = True
        Me.BtnHistory.Image = CType(resources.GetObject("BtnHistory.Image"), System.Drawing.Image)
        Me.BtnHistory.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnHistory.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnHistory.Margin = New System.Windows.Forms.Padding(-1, 6, 0, -1)
        Me.BtnHistory.Name = "BtnHistory"
        Me.BtnHistory.Padding = New System.Windows.Forms.Padding(1, 1, 2, 1)
        Me.BtnHistory.Size = New System.Drawing.Size(73, 26)
        Me.BtnHistory.Text = "History"
        '
        'BtnCurrent
        '
        Me.BtnCurrent.CheckOnClick = True
        Me.BtnCurrent.Image = CType(resources.GetObject("BtnCurrent.Image"), System.Drawing.Image)
        Me.BtnCurrent.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnCurrent.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCurrent.Margin = New System.Windows.Forms.Padding(0, 6, 0, -1)
        Me.BtnCurrent.Name = "BtnCurrent"
        Me.BtnCurrent.Padding = New System.Windows.Forms.Padding(1)
        Me.BtnCurrent.Size = New System.Drawing.Size(73, 26)
        Me.BtnCurrent.Text = "Current"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripLabel1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripLabel1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripLabel1.Margin = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(0, 28)
        Me.ToolStripLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripLabel1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'PnlLeft
        '
        Me.PnlLeft.AutoSize = True
        Me.PnlLeft.Controls.Add(Me.PnlFiles)
        Me.PnlLeft.Controls.Add(Me.LblFiles)
        Me.PnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.PnlLeft.Name = "PnlLeft"
        Me.PnlLeft.Size = New System.Drawing.Size(156, 561)
        Me.PnlLeft.TabIndex = 85
        '
        'ScriptHistoryDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(964, 561)
        Me.Controls.Add(Me.SciDiff)
        Me.Controls.Add(Me.TStrip)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.PnlLeft)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "ScriptHistoryDlg"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "History Viewer"
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.PnlFiles.ResumeLayout(False)
        Me.PnlFiles.PerformLayout()
        Me.TStrip.ResumeLayout(False)
        Me.TStrip.PerformLayout()
        Me.PnlLeft.ResumeLayout(False)
        Me.PnlLeft.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PnlFiles As GarteFen.Extensions.PanelEx
    Friend WithEvents lbCaption As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblExport As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents LstFiles As System.Windows.Forms.ListBox
    Friend WithEvents SciDiff As ScintillaEdit
    Friend WithEvents BtnHistory As System.Windows.Forms.ToolStripButton
    Friend WithEvents LabHistory As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BtnCurrent As System.Windows.Forms.ToolStripButton
    Friend WithEvents LblFiles As System.Windows.Forms.Label
    Friend WithEvents PnlLeft As System.Windows.Forms.Panel
    Friend WithEvents BtnDiff As System.Windows.Forms.ToolStripButton
    Friend WithEvents sStrip As StatusStripEx
    Friend WithEvents TStrip As GarteFen.PackingPartnerV3.ToolStripEx
End Class
