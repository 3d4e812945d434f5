<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TranslateDlg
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
    Me.components = New System.ComponentModel.Container
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TranslateDlg))
    Me.tView = New GarteFen.PackingPartnerV3.HTMLTable
    Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx
    Me.lbCaption = New System.Windows.Forms.ToolStripStatusLabel
    Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton
    Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton
    Me.tStrip = New GarteFen.PackingPartnerV3.ToolStripEx
    Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
    Me.txFilter = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
    Me.btHelp = New System.Windows.Forms.ToolStripLabel
    Me.btInvert = New System.Windows.Forms.ToolStripButton
    Me.spImport = New System.Windows.Forms.ToolStripSeparator
    Me.btDelete = New System.Windows.Forms.ToolStripButton
    Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
    Me.btExport = New System.Windows.Forms.ToolStripButton
    Me.sStrip.SuspendLayout()
    Me.tStrip.SuspendLayout()
    Me.SuspendLayout()
    '
    'tView
    '
    Me.tView.BackColor = System.Drawing.Color.WhiteSmoke
    Me.tView.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tView.Location = New System.Drawing.Point(0, 35)
    Me.tView.Name = "tView"
    Me.tView.Size = New System.Drawing.Size(985, 520)
    Me.tView.TabIndex = 23
    '
    'sStrip
    '
    Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
    Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbCaption, Me.BtnSave, Me.BtnCancel})
    Me.sStrip.Location = New System.Drawing.Point(0, 555)
    Me.sStrip.Name = "sStrip"
    Me.sStrip.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
    Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
    Me.sStrip.Size = New System.Drawing.Size(985, 48)
    Me.sStrip.SizingGrip = False
    Me.sStrip.TabIndex = 76
    '
    'lbCaption
    '
    Me.lbCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(150, Byte), Integer))
    Me.lbCaption.Name = "lbCaption"
    Me.lbCaption.Size = New System.Drawing.Size(837, 43)
    Me.lbCaption.Spring = True
    Me.lbCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'BtnSave
    '
    Me.BtnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.BtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.BtnSave.Image = CType(resources.GetObject("BtnSave.Image"), System.Drawing.Image)
    Me.BtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.BtnSave.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
    Me.BtnSave.Name = "BtnSave"
    Me.BtnSave.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
    Me.BtnSave.ShowDropDownArrow = False
    Me.BtnSave.Size = New System.Drawing.Size(56, 28)
    Me.BtnSave.Text = "Save"
    '
    'BtnCancel
    '
    Me.BtnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.BtnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"), System.Drawing.Image)
    Me.BtnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.BtnCancel.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
    Me.BtnCancel.Name = "BtnCancel"
    Me.BtnCancel.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
    Me.BtnCancel.ShowDropDownArrow = False
    Me.BtnCancel.Size = New System.Drawing.Size(67, 28)
    Me.BtnCancel.Text = "Cancel"
    '
    'tStrip
    '
    Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
    Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.tStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
    Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.txFilter, Me.btHelp, Me.btInvert, Me.spImport, Me.btDelete, Me.ToolStripSeparator2, Me.btExport})
    Me.tStrip.Location = New System.Drawing.Point(0, 0)
    Me.tStrip.Name = "tStrip"
    Me.tStrip.Padding = New System.Windows.Forms.Padding(2)
    Me.tStrip.Size = New System.Drawing.Size(985, 35)
    Me.tStrip.Stretch = True
    Me.tStrip.TabIndex = 20
    '
    'ToolStripLabel1
    '
    Me.ToolStripLabel1.Name = "ToolStripLabel1"
    Me.ToolStripLabel1.Size = New System.Drawing.Size(34, 28)
    Me.ToolStripLabel1.Text = "Filter"
    '
    'txFilter
    '
    Me.txFilter.AcceptsReturn = True
    Me.txFilter.AcceptsTab = True
    Me.txFilter.AutoSize = False
    Me.txFilter.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txFilter.ClearVisible = False
    Me.txFilter.Delay = 700
    Me.txFilter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.txFilter.MinWidth = 100
    Me.txFilter.Name = "txFilter"
    Me.txFilter.Padding = New System.Windows.Forms.Padding(4)
    Me.txFilter.Prompt = Nothing
    Me.txFilter.SelectOnFocus = True
    Me.txFilter.Size = New System.Drawing.Size(107, 26)
    '
    'btHelp
    '
    Me.btHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.btHelp.IsLink = True
    Me.btHelp.Name = "btHelp"
    Me.btHelp.Size = New System.Drawing.Size(33, 28)
    Me.btHelp.Text = "Help"
    '
    'btInvert
    '
    Me.btInvert.CheckOnClick = True
    Me.btInvert.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.btInvert.Image = CType(resources.GetObject("btInvert.Image"), System.Drawing.Image)
    Me.btInvert.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btInvert.Name = "btInvert"
    Me.btInvert.Size = New System.Drawing.Size(28, 28)
    Me.btInvert.Text = "Invert"
    Me.btInvert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.btInvert.ToolTipText = "Invert filter"
    '
    'spImport
    '
    Me.spImport.Name = "spImport"
    Me.spImport.Size = New System.Drawing.Size(6, 31)
    '
    'btDelete
    '
    Me.btDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.btDelete.Enabled = False
    Me.btDelete.Image = CType(resources.GetObject("btDelete.Image"), System.Drawing.Image)
    Me.btDelete.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btDelete.Name = "btDelete"
    Me.btDelete.Size = New System.Drawing.Size(28, 28)
    Me.btDelete.Text = "Delete selected"
    Me.btDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    '
    'ToolStripSeparator2
    '
    Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
    Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 31)
    '
    'btExport
    '
    Me.btExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.btExport.Image = CType(resources.GetObject("btExport.Image"), System.Drawing.Image)
    Me.btExport.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btExport.Name = "btExport"
    Me.btExport.Size = New System.Drawing.Size(28, 28)
    Me.btExport.Text = "Export lookup"
    Me.btExport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    '
    'TranslateDlg
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(985, 603)
    Me.Controls.Add(Me.tView)
    Me.Controls.Add(Me.sStrip)
    Me.Controls.Add(Me.tStrip)
    Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "TranslateDlg"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Product Translation Editor"
    Me.sStrip.ResumeLayout(False)
    Me.sStrip.PerformLayout()
    Me.tStrip.ResumeLayout(False)
    Me.tStrip.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

End Sub
    Friend WithEvents tStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btHelp As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btInvert As System.Windows.Forms.ToolStripButton
    Friend WithEvents spImport As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txFilter As GarteFen.PackingPartnerV3.TSInputBox
    Friend WithEvents tView As GarteFen.PackingPartnerV3.HTMLTable
    Friend WithEvents btDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents sStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents lbCaption As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnSave As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripDropDownButton

End Class
