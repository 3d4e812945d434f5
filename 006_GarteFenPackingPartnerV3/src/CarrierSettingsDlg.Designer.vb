<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CarrierSettingsDlg
    Inherits HelpForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CarrierSettingsDlg))
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.pnQuick = New GarteFen.Extensions.PanelEx()
        Me.TblPreset = New GarteFen.Extensions.TableEx()
        Me.btRevert = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btUpdate = New System.Windows.Forms.Button()
        Me.btAdd = New System.Windows.Forms.Button()
        Me.cbPresets = New System.Windows.Forms.ComboBox()
        Me.btRemove = New System.Windows.Forms.Button()
        Me.ChkMetrics = New System.Windows.Forms.CheckBox()
        Me.Ctl = New GarteFen.PackingPartnerV3.CarrierPicker()
        Me.sStrip.SuspendLayout()
        Me.pnQuick.SuspendLayout()
        Me.TblPreset.SuspendLayout()
        Me.SuspendLayout()
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Dock = System.Windows.Forms.DockStyle.Top
        Me.sStrip.GripMargin = New System.Windows.Forms.Padding(0)
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 261)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(794, 48)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 19
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(648, 43)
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
        'pnQuick
        '
        Me.pnQuick.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.pnQuick.AutoSize = True
        Me.pnQuick.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.pnQuick.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnQuick.Caption = "Presets"
        Me.pnQuick.CaptionLeft = True
        Me.pnQuick.CausesValidation = False
        Me.pnQuick.Controls.Add(Me.TblPreset)
        Me.pnQuick.Divider = True
        Me.pnQuick.Divider3D = False
        Me.pnQuick.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnQuick.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnQuick.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnQuick.HelpText = "Help"
        Me.pnQuick.Image = Nothing
        Me.pnQuick.Location = New System.Drawing.Point(0, 200)
        Me.pnQuick.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.pnQuick.Name = "pnQuick"
        Me.pnQuick.Padding = New System.Windows.Forms.Padding(4, 28, 4, 4)
        Me.pnQuick.ShowHelp = False
        Me.pnQuick.Size = New System.Drawing.Size(794, 61)
        Me.pnQuick.TabIndex = 1
        '
        'TblPreset
        '
        Me.TblPreset.AutoSize = True
        Me.TblPreset.ColumnCount = 7
        Me.TblPreset.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblPreset.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblPreset.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TblPreset.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblPreset.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblPreset.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblPreset.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblPreset.Controls.Add(Me.btRevert, 6, 0)
        Me.TblPreset.Controls.Add(Me.Label1, 0, 0)
        Me.TblPreset.Controls.Add(Me.btUpdate, 4, 0)
        Me.TblPreset.Controls.Add(Me.btAdd, 3, 0)
        Me.TblPreset.Controls.Add(Me.cbPresets, 1, 0)
        Me.TblPreset.Controls.Add(Me.btRemove, 5, 0)
        Me.TblPreset.Controls.Add(Me.ChkMetrics, 2, 0)
        Me.TblPreset.Dock = System.Windows.Forms.DockStyle.Top
        Me.TblPreset.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TblPreset.Location = New System.Drawing.Point(4, 28)
        Me.TblPreset.Name = "TblPreset"
        Me.TblPreset.Padding = New System.Windows.Forms.Padding(0, 0, 12, 0)
        Me.TblPreset.RowCount = 2
        Me.TblPreset.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TblPreset.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TblPreset.Size = New System.Drawing.Size(786, 29)
        Me.TblPreset.TabIndex = 76
        '
        'btRevert
        '
        Me.btRevert.AutoSize = True
        Me.btRevert.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btRevert.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btRevert.Dock = System.Windows.Forms.DockStyle.Left
        Me.btRevert.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btRevert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btRevert.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btRevert.Location = New System.Drawing.Point(714, 0)
        Me.btRevert.Margin = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.btRevert.MinimumSize = New System.Drawing.Size(60, 0)
        Me.btRevert.Name = "btRevert"
        Me.btRevert.Size = New System.Drawing.Size(60, 29)
        Me.btRevert.TabIndex = 78
        Me.btRevert.Text = "Revert"
        Me.btRevert.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 29)
        Me.Label1.TabIndex = 76
        Me.Label1.Text = "Items"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btUpdate
        '
        Me.btUpdate.AutoSize = True
        Me.btUpdate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btUpdate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btUpdate.Dock = System.Windows.Forms.DockStyle.Left
        Me.btUpdate.Enabled = False
        Me.btUpdate.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btUpdate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btUpdate.Location = New System.Drawing.Point(574, 0)
        Me.btUpdate.Margin = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.btUpdate.MinimumSize = New System.Drawing.Size(60, 0)
        Me.btUpdate.Name = "btUpdate"
        Me.btUpdate.Size = New System.Drawing.Size(63, 29)
        Me.btUpdate.TabIndex = 3
        Me.btUpdate.Text = "Update"
        Me.btUpdate.UseVisualStyleBackColor = False
        '
        'btAdd
        '
        Me.btAdd.AutoSize = True
        Me.btAdd.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btAdd.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btAdd.Dock = System.Windows.Forms.DockStyle.Left
        Me.btAdd.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btAdd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btAdd.Location = New System.Drawing.Point(509, 0)
        Me.btAdd.Margin = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.btAdd.MinimumSize = New System.Drawing.Size(60, 0)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(60, 29)
        Me.btAdd.TabIndex = 2
        Me.btAdd.Text = "Add"
        Me.btAdd.UseVisualStyleBackColor = False
        '
        'cbPresets
        '
        Me.cbPresets.DisplayMember = "Display"
        Me.cbPresets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbPresets.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPresets.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbPresets.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbPresets.FormattingEnabled = True
        Me.cbPresets.Location = New System.Drawing.Point(48, 3)
        Me.cbPresets.Name = "cbPresets"
        Me.cbPresets.Size = New System.Drawing.Size(250, 25)
        Me.cbPresets.Sorted = True
        Me.cbPresets.TabIndex = 0
        '
        'btRemove
        '
        Me.btRemove.AutoSize = True
        Me.btRemove.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btRemove.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btRemove.Dock = System.Windows.Forms.DockStyle.Left
        Me.btRemove.Enabled = False
        Me.btRemove.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btRemove.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btRemove.Location = New System.Drawing.Point(642, 0)
        Me.btRemove.Margin = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.btRemove.MinimumSize = New System.Drawing.Size(60, 0)
        Me.btRemove.Name = "btRemove"
        Me.btRemove.Size = New System.Drawing.Size(67, 29)
        Me.btRemove.TabIndex = 1
        Me.btRemove.Text = "Remove"
        Me.btRemove.UseVisualStyleBackColor = False
        '
        'ChkMetrics
        '
        Me.ChkMetrics.AutoSize = True
        Me.ChkMetrics.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChkMetrics.Location = New System.Drawing.Point(304, 3)
        Me.ChkMetrics.Name = "ChkMetrics"
        Me.ChkMetrics.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.ChkMetrics.Size = New System.Drawing.Size(197, 23)
        Me.ChkMetrics.TabIndex = 77
        Me.ChkMetrics.Text = "Use metrics from preset"
        Me.ChkMetrics.UseVisualStyleBackColor = True
        '
        'Ctl
        '
        Me.Ctl.AutoSize = True
        Me.Ctl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Ctl.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Ctl.Dock = System.Windows.Forms.DockStyle.Top
        Me.Ctl.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ctl.Location = New System.Drawing.Point(0, 0)
        Me.Ctl.MinimumSize = New System.Drawing.Size(795, 0)
        Me.Ctl.Name = "Ctl"
        Me.Ctl.Size = New System.Drawing.Size(795, 200)
        Me.Ctl.TabIndex = 0
        '
        'CarrierSettingsDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(794, 350)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.pnQuick)
        Me.Controls.Add(Me.Ctl)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.HelpTopic = "Dialogs.Carrier_Details.html"
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(810, 0)
        Me.Name = "CarrierSettingsDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Carrier Settings"
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.pnQuick.ResumeLayout(False)
        Me.pnQuick.PerformLayout()
        Me.TblPreset.ResumeLayout(False)
        Me.TblPreset.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Ctl As GarteFen.PackingPartnerV3.CarrierPicker
    Friend WithEvents pnQuick As GarteFen.Extensions.PanelEx
    Friend WithEvents cbPresets As System.Windows.Forms.ComboBox
    Friend WithEvents btRemove As System.Windows.Forms.Button
    Friend WithEvents btAdd As System.Windows.Forms.Button
    Friend WithEvents btUpdate As System.Windows.Forms.Button
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnSave As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents TblPreset As GarteFen.Extensions.TableEx
    Friend WithEvents ChkMetrics As System.Windows.Forms.CheckBox
    Friend WithEvents btRevert As Button
    Friend WithEvents sStrip As StatusStripEx
    Friend WithEvents Label1 As Label
End Class
