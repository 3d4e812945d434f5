<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ParcelMetricsDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ParcelMetricsDlg))
        Me.opDefaults = New GarteFen.Extensions.PanelEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtWeight = New System.Windows.Forms.TextBox()
        Me.TxtHeight = New System.Windows.Forms.TextBox()
        Me.TxtWidth = New System.Windows.Forms.TextBox()
        Me.TxtDepth = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.sStrip = New StatusStripEx()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ChkApply = New System.Windows.Forms.CheckBox()
        Me.pnQuick = New GarteFen.Extensions.PanelEx()
        Me.TblPreset = New GarteFen.Extensions.TableEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btUpdate = New System.Windows.Forms.Button()
        Me.btAdd = New System.Windows.Forms.Button()
        Me.cbPresets = New System.Windows.Forms.ComboBox()
        Me.btRemove = New System.Windows.Forms.Button()
        Me.opDefaults.SuspendLayout()
        Me.sStrip.SuspendLayout()
        Me.pnQuick.SuspendLayout()
        Me.TblPreset.SuspendLayout()
        Me.SuspendLayout()
        '
        'opDefaults
        '
        Me.opDefaults.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.opDefaults.AutoSize = True
        Me.opDefaults.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opDefaults.BackColor = System.Drawing.Color.WhiteSmoke
        Me.opDefaults.Caption = "Metrics"
        Me.opDefaults.CaptionLeft = True
        Me.opDefaults.CausesValidation = False
        Me.opDefaults.Controls.Add(Me.Label5)
        Me.opDefaults.Controls.Add(Me.Label4)
        Me.opDefaults.Controls.Add(Me.Label1)
        Me.opDefaults.Controls.Add(Me.Label16)
        Me.opDefaults.Controls.Add(Me.Label8)
        Me.opDefaults.Controls.Add(Me.Label2)
        Me.opDefaults.Controls.Add(Me.Label12)
        Me.opDefaults.Controls.Add(Me.TxtWeight)
        Me.opDefaults.Controls.Add(Me.TxtHeight)
        Me.opDefaults.Controls.Add(Me.TxtWidth)
        Me.opDefaults.Controls.Add(Me.TxtDepth)
        Me.opDefaults.Controls.Add(Me.Label6)
        Me.opDefaults.Divider = False
        Me.opDefaults.Divider3D = False
        Me.opDefaults.Dock = System.Windows.Forms.DockStyle.Top
        Me.opDefaults.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opDefaults.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.opDefaults.HelpText = "Help"
        Me.opDefaults.Image = Nothing
        Me.opDefaults.Location = New System.Drawing.Point(0, 10)
        Me.opDefaults.Margin = New System.Windows.Forms.Padding(0)
        Me.opDefaults.Name = "opDefaults"
        Me.opDefaults.Padding = New System.Windows.Forms.Padding(4, 24, 4, 5)
        Me.opDefaults.ShowHelp = False
        Me.opDefaults.Size = New System.Drawing.Size(704, 34)
        Me.opDefaults.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(517, 8)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(28, 16)
        Me.Label5.TabIndex = 52
        Me.Label5.Text = "mm"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(213, 8)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(28, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "mm"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(213, 4)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 25)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Width"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(517, 4)
        Me.Label16.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(100, 25)
        Me.Label16.TabIndex = 7
        Me.Label16.Text = "Weight"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(365, 8)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(28, 16)
        Me.Label8.TabIndex = 76
        Me.Label8.Text = "mm"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(365, 4)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 25)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Depth"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(61, 4)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 25)
        Me.Label12.TabIndex = 41
        Me.Label12.Text = "Height"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtWeight
        '
        Me.TxtWeight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtWeight.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtWeight.Location = New System.Drawing.Point(625, 8)
        Me.TxtWeight.Name = "TxtWeight"
        Me.TxtWeight.Size = New System.Drawing.Size(36, 16)
        Me.TxtWeight.TabIndex = 3
        Me.TxtWeight.Text = "0"
        '
        'TxtHeight
        '
        Me.TxtHeight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtHeight.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtHeight.Location = New System.Drawing.Point(169, 8)
        Me.TxtHeight.Name = "TxtHeight"
        Me.TxtHeight.Size = New System.Drawing.Size(36, 16)
        Me.TxtHeight.TabIndex = 0
        Me.TxtHeight.Text = "0"
        '
        'TxtWidth
        '
        Me.TxtWidth.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtWidth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtWidth.Location = New System.Drawing.Point(321, 8)
        Me.TxtWidth.Name = "TxtWidth"
        Me.TxtWidth.Size = New System.Drawing.Size(36, 16)
        Me.TxtWidth.TabIndex = 1
        Me.TxtWidth.Text = "0"
        '
        'TxtDepth
        '
        Me.TxtDepth.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtDepth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtDepth.Location = New System.Drawing.Point(473, 8)
        Me.TxtDepth.Name = "TxtDepth"
        Me.TxtDepth.Size = New System.Drawing.Size(36, 16)
        Me.TxtDepth.TabIndex = 2
        Me.TxtDepth.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(669, 8)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(27, 16)
        Me.Label6.TabIndex = 53
        Me.Label6.Text = "Kgs"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Dock = System.Windows.Forms.DockStyle.Top
        Me.sStrip.GripMargin = New System.Windows.Forms.Padding(0)
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 124)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(704, 48)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 2
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(558, 43)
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
        'ChkApply
        '
        Me.ChkApply.AutoSize = True
        Me.ChkApply.Checked = True
        Me.ChkApply.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkApply.Location = New System.Drawing.Point(15, 141)
        Me.ChkApply.Name = "ChkApply"
        Me.ChkApply.Size = New System.Drawing.Size(345, 20)
        Me.ChkApply.TabIndex = 3
        Me.ChkApply.Text = "Apply these metrics and shipping rules to unshipped records"
        Me.ChkApply.UseVisualStyleBackColor = True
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
        Me.pnQuick.Location = New System.Drawing.Point(0, 44)
        Me.pnQuick.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.pnQuick.Name = "pnQuick"
        Me.pnQuick.Padding = New System.Windows.Forms.Padding(4, 28, 4, 4)
        Me.pnQuick.ShowHelp = False
        Me.pnQuick.Size = New System.Drawing.Size(704, 80)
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
        Me.TblPreset.Controls.Add(Me.Label3, 0, 0)
        Me.TblPreset.Controls.Add(Me.btUpdate, 4, 0)
        Me.TblPreset.Controls.Add(Me.btAdd, 3, 0)
        Me.TblPreset.Controls.Add(Me.cbPresets, 1, 0)
        Me.TblPreset.Controls.Add(Me.btRemove, 5, 0)
        Me.TblPreset.Dock = System.Windows.Forms.DockStyle.Top
        Me.TblPreset.Location = New System.Drawing.Point(4, 28)
        Me.TblPreset.Name = "TblPreset"
        Me.TblPreset.Padding = New System.Windows.Forms.Padding(0, 0, 12, 0)
        Me.TblPreset.RowCount = 2
        Me.TblPreset.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TblPreset.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TblPreset.Size = New System.Drawing.Size(696, 48)
        Me.TblPreset.TabIndex = 76
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label3.Location = New System.Drawing.Point(3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 28)
        Me.Label3.TabIndex = 76
        Me.Label3.Text = "Items"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.btUpdate.Location = New System.Drawing.Point(552, 0)
        Me.btUpdate.Margin = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btUpdate.MinimumSize = New System.Drawing.Size(60, 0)
        Me.btUpdate.Name = "btUpdate"
        Me.btUpdate.Size = New System.Drawing.Size(60, 28)
        Me.btUpdate.TabIndex = 1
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
        Me.btAdd.Location = New System.Drawing.Point(482, 0)
        Me.btAdd.Margin = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btAdd.MinimumSize = New System.Drawing.Size(60, 0)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(60, 28)
        Me.btAdd.TabIndex = 0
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
        Me.cbPresets.Location = New System.Drawing.Point(45, 3)
        Me.cbPresets.Name = "cbPresets"
        Me.cbPresets.Size = New System.Drawing.Size(250, 24)
        Me.cbPresets.TabIndex = 3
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
        Me.btRemove.Location = New System.Drawing.Point(622, 0)
        Me.btRemove.Margin = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btRemove.MinimumSize = New System.Drawing.Size(60, 0)
        Me.btRemove.Name = "btRemove"
        Me.btRemove.Size = New System.Drawing.Size(62, 28)
        Me.btRemove.TabIndex = 2
        Me.btRemove.Text = "Remove"
        Me.btRemove.UseVisualStyleBackColor = False
        '
        'ParcelMetricsDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(704, 181)
        Me.Controls.Add(Me.ChkApply)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.pnQuick)
        Me.Controls.Add(Me.opDefaults)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "ParcelMetricsDlg"
        Me.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Parcel Metrics"
        Me.opDefaults.ResumeLayout(False)
        Me.opDefaults.PerformLayout()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.pnQuick.ResumeLayout(False)
        Me.pnQuick.PerformLayout()
        Me.TblPreset.ResumeLayout(False)
        Me.TblPreset.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents opDefaults As Extensions.PanelEx
    Friend WithEvents Label5 As Windows.Forms.Label
    Friend WithEvents Label4 As Windows.Forms.Label
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents Label16 As Windows.Forms.Label
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents Label12 As Windows.Forms.Label
    Friend WithEvents TxtWeight As Windows.Forms.TextBox
    Friend WithEvents TxtHeight As Windows.Forms.TextBox
    Friend WithEvents TxtWidth As Windows.Forms.TextBox
    Friend WithEvents TxtDepth As Windows.Forms.TextBox
    Friend WithEvents Label6 As Windows.Forms.Label
    Friend WithEvents ToolStripStatusLabel2 As Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnSave As Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnCancel As Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ChkApply As Windows.Forms.CheckBox
    Friend WithEvents Label8 As Windows.Forms.Label
    Friend WithEvents pnQuick As Extensions.PanelEx
    Friend WithEvents TblPreset As Extensions.TableEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btUpdate As System.Windows.Forms.Button
    Friend WithEvents btAdd As System.Windows.Forms.Button
    Friend WithEvents cbPresets As System.Windows.Forms.ComboBox
    Friend WithEvents btRemove As System.Windows.Forms.Button
    Friend WithEvents sStrip As StatusStripEx
End Class
