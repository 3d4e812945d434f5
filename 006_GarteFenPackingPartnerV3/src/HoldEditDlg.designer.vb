<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HoldEditDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HoldEditDlg))
        Me.OptionLayout1 = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.LayButtons = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.btRemove = New System.Windows.Forms.Button()
        Me.btCreate = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtName = New System.Windows.Forms.TextBox()
        Me.cPicker = New GarteFen.PackingPartnerV3.ColourPicker()
        Me.TxtDesc = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LstNames = New System.Windows.Forms.ListBox()
        Me.SStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.OptionLayout1.SuspendLayout()
        Me.LayButtons.SuspendLayout()
        Me.SStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'OptionLayout1
        '
        Me.OptionLayout1.AutoMargins = True
        Me.OptionLayout1.AutoSize = True
        Me.OptionLayout1.ColumnCount = 3
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout1.Controls.Add(Me.Label5, 1, 0)
        Me.OptionLayout1.Controls.Add(Me.LayButtons, 0, 4)
        Me.OptionLayout1.Controls.Add(Me.Label1, 0, 0)
        Me.OptionLayout1.Controls.Add(Me.Label3, 1, 3)
        Me.OptionLayout1.Controls.Add(Me.Label2, 1, 1)
        Me.OptionLayout1.Controls.Add(Me.TxtName, 2, 1)
        Me.OptionLayout1.Controls.Add(Me.cPicker, 2, 3)
        Me.OptionLayout1.Controls.Add(Me.TxtDesc, 2, 2)
        Me.OptionLayout1.Controls.Add(Me.Label4, 1, 2)
        Me.OptionLayout1.Controls.Add(Me.LstNames, 0, 1)
        Me.OptionLayout1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptionLayout1.Location = New System.Drawing.Point(0, 0)
        Me.OptionLayout1.Name = "OptionLayout1"
        Me.OptionLayout1.Padding = New System.Windows.Forms.Padding(10)
        Me.OptionLayout1.RowCount = 5
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.OptionLayout1.Size = New System.Drawing.Size(584, 233)
        Me.OptionLayout1.TabIndex = 0
        '
        'LayButtons
        '
        Me.LayButtons.AutoMargins = True
        Me.LayButtons.AutoSize = True
        Me.LayButtons.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.LayButtons.ColumnCount = 3
        Me.LayButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayButtons.Controls.Add(Me.btRemove, 1, 0)
        Me.LayButtons.Controls.Add(Me.btCreate, 1, 0)
        Me.LayButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.LayButtons.Location = New System.Drawing.Point(13, 194)
        Me.LayButtons.Name = "LayButtons"
        Me.LayButtons.RowCount = 1
        Me.LayButtons.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayButtons.Size = New System.Drawing.Size(252, 34)
        Me.LayButtons.TabIndex = 37
        '
        'btRemove
        '
        Me.btRemove.AutoSize = True
        Me.btRemove.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btRemove.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btRemove.Dock = System.Windows.Forms.DockStyle.Top
        Me.btRemove.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btRemove.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btRemove.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btRemove.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btRemove.Location = New System.Drawing.Point(179, 3)
        Me.btRemove.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.btRemove.MinimumSize = New System.Drawing.Size(70, 0)
        Me.btRemove.Name = "btRemove"
        Me.btRemove.Size = New System.Drawing.Size(70, 29)
        Me.btRemove.TabIndex = 18
        Me.btRemove.Text = "Remove"
        Me.btRemove.UseVisualStyleBackColor = False
        '
        'btCreate
        '
        Me.btCreate.AutoSize = True
        Me.btCreate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btCreate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btCreate.Dock = System.Windows.Forms.DockStyle.Top
        Me.btCreate.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btCreate.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btCreate.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btCreate.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btCreate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCreate.Location = New System.Drawing.Point(103, 3)
        Me.btCreate.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.btCreate.MinimumSize = New System.Drawing.Size(70, 0)
        Me.btCreate.Name = "btCreate"
        Me.btCreate.Size = New System.Drawing.Size(70, 29)
        Me.btCreate.TabIndex = 17
        Me.btCreate.Text = "Create"
        Me.btCreate.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(13, 13)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(252, 17)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Sections"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Location = New System.Drawing.Point(271, 115)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.OptionLayout1.SetRowSpan(Me.Label3, 2)
        Me.Label3.Size = New System.Drawing.Size(84, 17)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Colour"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Location = New System.Drawing.Point(271, 36)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Label2.Size = New System.Drawing.Size(84, 17)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Name"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtName
        '
        Me.TxtName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtName.Dock = System.Windows.Forms.DockStyle.Top
        Me.TxtName.Enabled = False
        Me.TxtName.Location = New System.Drawing.Point(363, 41)
        Me.TxtName.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.TxtName.Name = "TxtName"
        Me.TxtName.Size = New System.Drawing.Size(207, 18)
        Me.TxtName.TabIndex = 28
        '
        'cPicker
        '
        Me.cPicker.AutoSize = True
        Me.cPicker.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cPicker.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cPicker.Colour = System.Drawing.Color.Empty
        Me.cPicker.Enabled = False
        Me.cPicker.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cPicker.Greyscale = False
        Me.cPicker.Location = New System.Drawing.Point(361, 115)
        Me.cPicker.Name = "cPicker"
        Me.cPicker.Padding = New System.Windows.Forms.Padding(4, 4, 0, 0)
        Me.cPicker.PastelColours = False
        Me.OptionLayout1.SetRowSpan(Me.cPicker, 2)
        Me.cPicker.Size = New System.Drawing.Size(204, 104)
        Me.cPicker.TabIndex = 27
        '
        'TxtDesc
        '
        Me.TxtDesc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtDesc.Dock = System.Windows.Forms.DockStyle.Top
        Me.TxtDesc.Enabled = False
        Me.TxtDesc.Location = New System.Drawing.Point(362, 68)
        Me.TxtDesc.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtDesc.Multiline = True
        Me.TxtDesc.Name = "TxtDesc"
        Me.TxtDesc.Size = New System.Drawing.Size(208, 40)
        Me.TxtDesc.TabIndex = 30
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Location = New System.Drawing.Point(271, 67)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Label4.Size = New System.Drawing.Size(84, 17)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "Description"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LstNames
        '
        Me.LstNames.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LstNames.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstNames.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.LstNames.FormattingEnabled = True
        Me.LstNames.IntegralHeight = False
        Me.LstNames.ItemHeight = 32
        Me.LstNames.Location = New System.Drawing.Point(13, 36)
        Me.LstNames.Name = "LstNames"
        Me.OptionLayout1.SetRowSpan(Me.LstNames, 3)
        Me.LstNames.ScrollAlwaysVisible = True
        Me.LstNames.Size = New System.Drawing.Size(252, 152)
        Me.LstNames.TabIndex = 35
        '
        'SStrip
        '
        Me.SStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2, Me.BtnSave, Me.BtnCancel})
        Me.SStrip.Location = New System.Drawing.Point(0, 233)
        Me.SStrip.Name = "SStrip"
        Me.SStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.SStrip.Size = New System.Drawing.Size(584, 48)
        Me.SStrip.SizingGrip = False
        Me.SStrip.TabIndex = 18
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(438, 43)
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
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.OptionLayout1.SetColumnSpan(Me.Label5, 2)
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label5.Location = New System.Drawing.Point(271, 13)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(300, 17)
        Me.Label5.TabIndex = 38
        Me.Label5.Text = "Properties"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'HoldEditDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(584, 281)
        Me.Controls.Add(Me.OptionLayout1)
        Me.Controls.Add(Me.SStrip)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "HoldEditDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Holding Sections"
        Me.OptionLayout1.ResumeLayout(False)
        Me.OptionLayout1.PerformLayout()
        Me.LayButtons.ResumeLayout(False)
        Me.LayButtons.PerformLayout()
        Me.SStrip.ResumeLayout(False)
        Me.SStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OptionLayout1 As GarteFen.PackingPartnerV3.OptionLayout
    Friend WithEvents SStrip As GarteFen.PackingPartnerV3.StatusStripEx
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnSave As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtName As System.Windows.Forms.TextBox
    Friend WithEvents cPicker As GarteFen.PackingPartnerV3.ColourPicker
    Friend WithEvents TxtDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LstNames As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LayButtons As GarteFen.PackingPartnerV3.OptionLayout
    Friend WithEvents btRemove As System.Windows.Forms.Button
    Friend WithEvents btCreate As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
