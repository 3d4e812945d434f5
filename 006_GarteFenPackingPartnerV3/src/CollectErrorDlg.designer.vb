<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CollectErrorDlg
    Inherits GarteFen.PackingPartnerV3.HelpForm

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CollectErrorDlg))
        Me.tStrip = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.btRemove = New System.Windows.Forms.ToolStripButton()
        Me.btChecked = New System.Windows.Forms.ToolStripButton()
        Me.btDefaults = New System.Windows.Forms.ToolStripButton()
        Me.btHelp = New System.Windows.Forms.ToolStripButton()
        Me.wbErrors = New System.Windows.Forms.WebBrowser()
        Me.tlHeader = New System.Windows.Forms.TableLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbAll = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btClose = New System.Windows.Forms.Button()
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.lbCaption = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnRetry = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnContinue = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tStrip.SuspendLayout()
        Me.tlHeader.SuspendLayout()
        Me.sStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btRemove, Me.btChecked, Me.btDefaults, Me.btHelp})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(2)
        Me.tStrip.Size = New System.Drawing.Size(884, 35)
        Me.tStrip.TabIndex = 20
        '
        'btRemove
        '
        Me.btRemove.Image = CType(resources.GetObject("btRemove.Image"), System.Drawing.Image)
        Me.btRemove.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btRemove.Name = "btRemove"
        Me.btRemove.Size = New System.Drawing.Size(150, 28)
        Me.btRemove.Text = "Remove Critical Errors"
        '
        'btChecked
        '
        Me.btChecked.Image = CType(resources.GetObject("btChecked.Image"), System.Drawing.Image)
        Me.btChecked.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btChecked.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btChecked.Name = "btChecked"
        Me.btChecked.Size = New System.Drawing.Size(158, 28)
        Me.btChecked.Text = "Remove Selected Errors"
        '
        'btDefaults
        '
        Me.btDefaults.Image = CType(resources.GetObject("btDefaults.Image"), System.Drawing.Image)
        Me.btDefaults.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btDefaults.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btDefaults.Name = "btDefaults"
        Me.btDefaults.Size = New System.Drawing.Size(136, 28)
        Me.btDefaults.Text = "Set Collect Options"
        '
        'btHelp
        '
        Me.btHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btHelp.Image = CType(resources.GetObject("btHelp.Image"), System.Drawing.Image)
        Me.btHelp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btHelp.Name = "btHelp"
        Me.btHelp.Size = New System.Drawing.Size(28, 28)
        Me.btHelp.Text = "Help"
        Me.btHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btHelp.ToolTipText = "Edit plain text"
        '
        'wbErrors
        '
        Me.wbErrors.AllowNavigation = False
        Me.wbErrors.AllowWebBrowserDrop = False
        Me.wbErrors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbErrors.IsWebBrowserContextMenuEnabled = False
        Me.wbErrors.Location = New System.Drawing.Point(0, 56)
        Me.wbErrors.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbErrors.Name = "wbErrors"
        Me.wbErrors.ScriptErrorsSuppressed = True
        Me.wbErrors.Size = New System.Drawing.Size(884, 461)
        Me.wbErrors.TabIndex = 19
        Me.wbErrors.TabStop = False
        Me.wbErrors.WebBrowserShortcutsEnabled = False
        '
        'tlHeader
        '
        Me.tlHeader.AutoSize = True
        Me.tlHeader.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlHeader.ColumnCount = 4
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 75.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.Controls.Add(Me.Label6, 1, 0)
        Me.tlHeader.Controls.Add(Me.cbAll, 0, 0)
        Me.tlHeader.Controls.Add(Me.Label7, 2, 0)
        Me.tlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlHeader.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tlHeader.Location = New System.Drawing.Point(0, 35)
        Me.tlHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.tlHeader.Name = "tlHeader"
        Me.tlHeader.RowCount = 1
        Me.tlHeader.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlHeader.Size = New System.Drawing.Size(884, 21)
        Me.tlHeader.TabIndex = 22
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Location = New System.Drawing.Point(23, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(210, 21)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Sale ID"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label6.UseMnemonic = False
        '
        'cbAll
        '
        Me.cbAll.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbAll.AutoSize = True
        Me.cbAll.BackColor = System.Drawing.Color.Transparent
        Me.cbAll.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cbAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbAll.Location = New System.Drawing.Point(0, 0)
        Me.cbAll.Margin = New System.Windows.Forms.Padding(0)
        Me.cbAll.Name = "cbAll"
        Me.cbAll.Padding = New System.Windows.Forms.Padding(5)
        Me.cbAll.Size = New System.Drawing.Size(20, 21)
        Me.cbAll.TabIndex = 0
        Me.cbAll.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(239, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(642, 21)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Errors"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btClose
        '
        Me.btClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btClose.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btClose.Location = New System.Drawing.Point(712, 527)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(70, 24)
        Me.btClose.TabIndex = 69
        Me.btClose.Text = "Continue"
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbCaption, Me.BtnRetry, Me.BtnContinue, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 517)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(884, 44)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 72
        '
        'lbCaption
        '
        Me.lbCaption.Name = "lbCaption"
        Me.lbCaption.Size = New System.Drawing.Size(699, 39)
        Me.lbCaption.Spring = True
        Me.lbCaption.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnRetry
        '
        Me.BtnRetry.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnRetry.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnRetry.Image = CType(resources.GetObject("BtnRetry.Image"), System.Drawing.Image)
        Me.BtnRetry.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnRetry.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnRetry.Name = "BtnRetry"
        Me.BtnRetry.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnRetry.ShowDropDownArrow = False
        Me.BtnRetry.Size = New System.Drawing.Size(43, 24)
        Me.BtnRetry.Text = "Retry"
        '
        'BtnContinue
        '
        Me.BtnContinue.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnContinue.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnContinue.Image = CType(resources.GetObject("BtnContinue.Image"), System.Drawing.Image)
        Me.BtnContinue.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnContinue.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnContinue.Name = "BtnContinue"
        Me.BtnContinue.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnContinue.ShowDropDownArrow = False
        Me.BtnContinue.Size = New System.Drawing.Size(64, 24)
        Me.BtnContinue.Text = "Continue"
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
        Me.BtnCancel.Size = New System.Drawing.Size(51, 24)
        Me.BtnCancel.Text = "Cancel"
        '
        'CollectErrorDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.wbErrors)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.tlHeader)
        Me.Controls.Add(Me.btClose)
        Me.Controls.Add(Me.tStrip)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CollectErrorDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Collect Errors"
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.tlHeader.ResumeLayout(False)
        Me.tlHeader.PerformLayout()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents wbErrors As System.Windows.Forms.WebBrowser
    Public WithEvents tlHeader As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents cbAll As System.Windows.Forms.CheckBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btRemove As System.Windows.Forms.ToolStripButton
    Friend WithEvents btClose As System.Windows.Forms.Button
    Friend WithEvents btChecked As System.Windows.Forms.ToolStripButton
    Friend WithEvents btDefaults As System.Windows.Forms.ToolStripButton
    Friend WithEvents btHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents lbCaption As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnRetry As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnContinue As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tStrip As GarteFen.PackingPartnerV3.ToolStripEx
    Friend WithEvents sStrip As GarteFen.PackingPartnerV3.StatusStripEx
End Class
