<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CarrierQueryDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CarrierQueryDlg))
        Me.chTrack = New System.Windows.Forms.CheckBox()
        Me.LblDept = New System.Windows.Forms.Label()
        Me.pnAccount = New GarteFen.Extensions.PanelEx()
        Me.cbAccount = New System.Windows.Forms.ComboBox()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.chMetrics = New System.Windows.Forms.CheckBox()
        Me.pnAccount.SuspendLayout()
        Me.sStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'chTrack
        '
        Me.chTrack.AutoSize = True
        Me.chTrack.Checked = True
        Me.chTrack.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chTrack.Dock = System.Windows.Forms.DockStyle.Top
        Me.chTrack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chTrack.Location = New System.Drawing.Point(0, 0)
        Me.chTrack.Name = "chTrack"
        Me.chTrack.Padding = New System.Windows.Forms.Padding(10, 10, 10, 5)
        Me.chTrack.Size = New System.Drawing.Size(384, 35)
        Me.chTrack.TabIndex = 3
        Me.chTrack.Text = "Clear carrier labels/tracking IDs"
        Me.chTrack.UseVisualStyleBackColor = True
        '
        'LblDept
        '
        Me.LblDept.AutoSize = True
        Me.LblDept.Location = New System.Drawing.Point(14, 68)
        Me.LblDept.Name = "LblDept"
        Me.LblDept.Size = New System.Drawing.Size(70, 16)
        Me.LblDept.TabIndex = 5
        Me.LblDept.Text = "Department"
        Me.LblDept.Visible = False
        '
        'pnAccount
        '
        Me.pnAccount.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.pnAccount.AutoSize = True
        Me.pnAccount.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnAccount.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.pnAccount.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnAccount.Caption = "Department"
        Me.pnAccount.CaptionLeft = True
        Me.pnAccount.CausesValidation = False
        Me.pnAccount.Controls.Add(Me.cbAccount)
        Me.pnAccount.Divider = True
        Me.pnAccount.Divider3D = False
        Me.pnAccount.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnAccount.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnAccount.HelpText = "Help"
        Me.pnAccount.Image = Nothing
        Me.pnAccount.Location = New System.Drawing.Point(0, 70)
        Me.pnAccount.Margin = New System.Windows.Forms.Padding(5, 0, 5, 4)
        Me.pnAccount.Name = "pnAccount"
        Me.pnAccount.Padding = New System.Windows.Forms.Padding(9, 32, 9, 9)
        Me.pnAccount.ShowHelp = False
        Me.pnAccount.Size = New System.Drawing.Size(384, 63)
        Me.pnAccount.TabIndex = 6
        Me.pnAccount.Visible = False
        '
        'cbAccount
        '
        Me.cbAccount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbAccount.FormattingEnabled = True
        Me.cbAccount.Location = New System.Drawing.Point(11, 28)
        Me.cbAccount.Name = "cbAccount"
        Me.cbAccount.Size = New System.Drawing.Size(278, 23)
        Me.cbAccount.TabIndex = 5
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(236, 43)
        Me.ToolStripStatusLabel2.Spring = True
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
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Dock = System.Windows.Forms.DockStyle.Top
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 133)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(384, 48)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 18
        '
        'chMetrics
        '
        Me.chMetrics.AutoSize = True
        Me.chMetrics.Checked = True
        Me.chMetrics.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chMetrics.Dock = System.Windows.Forms.DockStyle.Top
        Me.chMetrics.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chMetrics.Location = New System.Drawing.Point(0, 35)
        Me.chMetrics.Name = "chMetrics"
        Me.chMetrics.Padding = New System.Windows.Forms.Padding(10, 5, 10, 10)
        Me.chMetrics.Size = New System.Drawing.Size(384, 35)
        Me.chMetrics.TabIndex = 19
        Me.chMetrics.Text = "Use Metrics"
        Me.chMetrics.UseVisualStyleBackColor = True
        '
        'CarrierQueryDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(384, 261)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.pnAccount)
        Me.Controls.Add(Me.chMetrics)
        Me.Controls.Add(Me.LblDept)
        Me.Controls.Add(Me.chTrack)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CarrierQueryDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Confirm Amend Carrier"
        Me.pnAccount.ResumeLayout(False)
        Me.pnAccount.PerformLayout()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chTrack As CheckBox
    Friend WithEvents LblDept As Label
    Friend WithEvents pnAccount As GarteFen.Extensions.PanelEx
    Friend WithEvents cbAccount As ComboBox
    Friend WithEvents ToolStripStatusLabel2 As ToolStripStatusLabel
    Friend WithEvents BtnSave As ToolStripDropDownButton
    Friend WithEvents BtnCancel As ToolStripDropDownButton
    Friend WithEvents sStrip As StatusStrip
    Friend WithEvents chMetrics As CheckBox
End Class
