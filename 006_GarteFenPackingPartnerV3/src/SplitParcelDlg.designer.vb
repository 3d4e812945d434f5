<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplitParcelDlg
    Inherits HelpForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SplitParcelDlg))
        Me.wbView = New System.Windows.Forms.WebBrowser()
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.LbCaption = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tStrip = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.BtnReset = New System.Windows.Forms.ToolStripButton()
        Me.BtnAuto = New System.Windows.Forms.ToolStripButton()
        Me.CmbWeights = New GarteFen.Extensions.TSComboBox()
        Me.LblWeight = New System.Windows.Forms.ToolStripLabel()
        Me.sStrip.SuspendLayout()
        Me.tStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'wbView
        '
        Me.wbView.AllowNavigation = False
        Me.wbView.AllowWebBrowserDrop = False
        Me.wbView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbView.IsWebBrowserContextMenuEnabled = False
        Me.wbView.Location = New System.Drawing.Point(0, 35)
        Me.wbView.MinimumSize = New System.Drawing.Size(20, 23)
        Me.wbView.Name = "wbView"
        Me.wbView.ScriptErrorsSuppressed = True
        Me.wbView.Size = New System.Drawing.Size(884, 478)
        Me.wbView.TabIndex = 18
        Me.wbView.TabStop = False
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LbCaption, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 513)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(884, 48)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 21
        '
        'LbCaption
        '
        Me.LbCaption.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LbCaption.Name = "LbCaption"
        Me.LbCaption.Size = New System.Drawing.Size(738, 43)
        Me.LbCaption.Spring = True
        Me.LbCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.tStrip.CanOverflow = False
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnReset, Me.BtnAuto, Me.CmbWeights, Me.LblWeight})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.tStrip.Size = New System.Drawing.Size(884, 35)
        Me.tStrip.TabIndex = 22
        Me.tStrip.TabStop = True
        '
        'BtnReset
        '
        Me.BtnReset.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnReset.Image = CType(resources.GetObject("BtnReset.Image"), System.Drawing.Image)
        Me.BtnReset.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnReset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnReset.Name = "BtnReset"
        Me.BtnReset.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.BtnReset.Size = New System.Drawing.Size(75, 28)
        Me.BtnReset.Text = "Restore"
        Me.BtnReset.ToolTipText = "Restore original items"
        '
        'BtnAuto
        '
        Me.BtnAuto.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnAuto.Image = CType(resources.GetObject("BtnAuto.Image"), System.Drawing.Image)
        Me.BtnAuto.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnAuto.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnAuto.Name = "BtnAuto"
        Me.BtnAuto.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.BtnAuto.Size = New System.Drawing.Size(87, 28)
        Me.BtnAuto.Text = "Auto split"
        Me.BtnAuto.ToolTipText = "Auto split order"
        '
        'CmbWeights
        '
        Me.CmbWeights.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.CmbWeights.AutoSize = False
        Me.CmbWeights.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbWeights.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbWeights.Margin = New System.Windows.Forms.Padding(0)
        Me.CmbWeights.Name = "CmbWeights"
        Me.CmbWeights.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.CmbWeights.SelectedIndex = -1
        Me.CmbWeights.Size = New System.Drawing.Size(72, 26)
        '
        'LblWeight
        '
        Me.LblWeight.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.LblWeight.Name = "LblWeight"
        Me.LblWeight.Size = New System.Drawing.Size(98, 28)
        Me.LblWeight.Text = "Auto weight (Kg)"
        '
        'SplitParcelDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.wbView)
        Me.Controls.Add(Me.tStrip)
        Me.Controls.Add(Me.sStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "SplitParcelDlg"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Split Parcels"
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents wbView As System.Windows.Forms.WebBrowser
    Friend WithEvents LbCaption As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnSave As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents LblWeight As System.Windows.Forms.ToolStripLabel
    Friend WithEvents CmbWeights As GarteFen.Extensions.TSComboBox
    Friend WithEvents BtnAuto As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnReset As System.Windows.Forms.ToolStripButton
    Friend WithEvents sStrip As StatusStripEx
    Friend WithEvents tStrip As ToolStripEx
End Class
