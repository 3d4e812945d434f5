<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TagEditDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TagEditDlg))
        Me.tStrip = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.SStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtMarker = New System.Windows.Forms.TextBox()
        Me.cPicker = New GarteFen.PackingPartnerV3.ColourPicker()
        Me.TxtDesc = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PnlTags = New GarteFen.Extensions.PanelEx()
        Me.LayButtons = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.btRemove = New System.Windows.Forms.Button()
        Me.btCreate = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OptionLayout1 = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SStrip.SuspendLayout()
        Me.PnlTags.SuspendLayout()
        Me.LayButtons.SuspendLayout()
        Me.OptionLayout1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tStrip
        '
        Me.tStrip.CanOverflow = False
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.MinimumSize = New System.Drawing.Size(0, 32)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(4)
        Me.tStrip.Size = New System.Drawing.Size(572, 32)
        Me.tStrip.TabIndex = 0
        Me.tStrip.Text = "Filters"
        '
        'SStrip
        '
        Me.SStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SStrip.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2, Me.BtnSave, Me.BtnCancel})
        Me.SStrip.Location = New System.Drawing.Point(0, 272)
        Me.SStrip.Name = "SStrip"
        Me.SStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.SStrip.Size = New System.Drawing.Size(584, 49)
        Me.SStrip.SizingGrip = False
        Me.SStrip.TabIndex = 17
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(432, 44)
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
        Me.BtnSave.Size = New System.Drawing.Size(59, 29)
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
        Me.BtnCancel.Size = New System.Drawing.Size(70, 29)
        Me.BtnCancel.Text = "Cancel"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(298, 35)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 26)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Colour"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Location = New System.Drawing.Point(3, 35)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 26)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Name"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtMarker
        '
        Me.TxtMarker.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtMarker.Dock = System.Windows.Forms.DockStyle.Top
        Me.TxtMarker.Enabled = False
        Me.TxtMarker.Location = New System.Drawing.Point(92, 40)
        Me.TxtMarker.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.TxtMarker.Name = "TxtMarker"
        Me.TxtMarker.Size = New System.Drawing.Size(199, 18)
        Me.TxtMarker.TabIndex = 23
        '
        'cPicker
        '
        Me.cPicker.AutoSize = True
        Me.cPicker.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cPicker.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cPicker.Colour = System.Drawing.Color.Empty
        Me.cPicker.Enabled = False
        Me.cPicker.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cPicker.Greyscale = True
        Me.cPicker.Location = New System.Drawing.Point(374, 35)
        Me.cPicker.Name = "cPicker"
        Me.cPicker.Padding = New System.Windows.Forms.Padding(4, 4, 0, 0)
        Me.cPicker.PastelColours = True
        Me.OptionLayout1.SetRowSpan(Me.cPicker, 2)
        Me.cPicker.Size = New System.Drawing.Size(204, 104)
        Me.cPicker.TabIndex = 19
        '
        'TxtDesc
        '
        Me.TxtDesc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtDesc.Dock = System.Windows.Forms.DockStyle.Top
        Me.TxtDesc.Enabled = False
        Me.TxtDesc.Location = New System.Drawing.Point(91, 68)
        Me.TxtDesc.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtDesc.Multiline = True
        Me.TxtDesc.Name = "TxtDesc"
        Me.TxtDesc.Size = New System.Drawing.Size(200, 43)
        Me.TxtDesc.TabIndex = 25
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Location = New System.Drawing.Point(3, 67)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 26)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Description"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PnlTags
        '
        Me.PnlTags.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.PnlTags.AutoScroll = True
        Me.PnlTags.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.PnlTags.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PnlTags.Caption = ""
        Me.PnlTags.CaptionLeft = True
        Me.PnlTags.CausesValidation = False
        Me.PnlTags.Controls.Add(Me.tStrip)
        Me.PnlTags.Divider = False
        Me.PnlTags.Divider3D = False
        Me.PnlTags.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlTags.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PnlTags.HelpText = "Help"
        Me.PnlTags.Image = Nothing
        Me.PnlTags.Location = New System.Drawing.Point(0, 23)
        Me.PnlTags.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.PnlTags.Name = "PnlTags"
        Me.PnlTags.Padding = New System.Windows.Forms.Padding(0, 0, 12, 0)
        Me.PnlTags.ShowHelp = False
        Me.PnlTags.Size = New System.Drawing.Size(584, 60)
        Me.PnlTags.TabIndex = 25
        '
        'LayButtons
        '
        Me.LayButtons.AutoMargins = True
        Me.LayButtons.AutoSize = True
        Me.LayButtons.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.LayButtons.ColumnCount = 3
        Me.LayButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LayButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayButtons.Controls.Add(Me.btRemove, 1, 0)
        Me.LayButtons.Controls.Add(Me.btCreate, 1, 0)
        Me.LayButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.LayButtons.Location = New System.Drawing.Point(0, 83)
        Me.LayButtons.Name = "LayButtons"
        Me.LayButtons.Padding = New System.Windows.Forms.Padding(5)
        Me.LayButtons.RowCount = 1
        Me.LayButtons.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayButtons.Size = New System.Drawing.Size(584, 44)
        Me.LayButtons.TabIndex = 38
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
        Me.btRemove.Location = New System.Drawing.Point(506, 8)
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
        Me.btCreate.Location = New System.Drawing.Point(430, 8)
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
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 2)
        Me.Label1.Size = New System.Drawing.Size(43, 23)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Tags"
        '
        'OptionLayout1
        '
        Me.OptionLayout1.AutoMargins = True
        Me.OptionLayout1.AutoSize = True
        Me.OptionLayout1.ColumnCount = 4
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout1.Controls.Add(Me.Label5, 0, 0)
        Me.OptionLayout1.Controls.Add(Me.Label2, 0, 1)
        Me.OptionLayout1.Controls.Add(Me.TxtMarker, 1, 1)
        Me.OptionLayout1.Controls.Add(Me.cPicker, 3, 1)
        Me.OptionLayout1.Controls.Add(Me.Label3, 2, 1)
        Me.OptionLayout1.Controls.Add(Me.Label4, 0, 2)
        Me.OptionLayout1.Controls.Add(Me.TxtDesc, 1, 2)
        Me.OptionLayout1.Dock = System.Windows.Forms.DockStyle.Top
        Me.OptionLayout1.Location = New System.Drawing.Point(0, 127)
        Me.OptionLayout1.Name = "OptionLayout1"
        Me.OptionLayout1.RowCount = 3
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.Size = New System.Drawing.Size(584, 142)
        Me.OptionLayout1.TabIndex = 39
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label5.Location = New System.Drawing.Point(3, 3)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 26)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Properties"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TagEditDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(584, 321)
        Me.Controls.Add(Me.OptionLayout1)
        Me.Controls.Add(Me.SStrip)
        Me.Controls.Add(Me.LayButtons)
        Me.Controls.Add(Me.PnlTags)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "TagEditDlg"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Record Tags"
        Me.SStrip.ResumeLayout(False)
        Me.SStrip.PerformLayout()
        Me.PnlTags.ResumeLayout(False)
        Me.PnlTags.PerformLayout()
        Me.LayButtons.ResumeLayout(False)
        Me.LayButtons.PerformLayout()
        Me.OptionLayout1.ResumeLayout(False)
        Me.OptionLayout1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStripStatusLabel2 As ToolStripStatusLabel
    Friend WithEvents BtnSave As ToolStripDropDownButton
    Friend WithEvents BtnCancel As ToolStripDropDownButton
    Friend WithEvents cPicker As ColourPicker
    Friend WithEvents TxtMarker As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents TxtDesc As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents PnlTags As GarteFen.Extensions.PanelEx
    Friend WithEvents tStrip As ToolStripEx
    Friend WithEvents SStrip As StatusStripEx
    Friend WithEvents LayButtons As OptionLayout
    Friend WithEvents btRemove As Button
    Friend WithEvents btCreate As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents OptionLayout1 As OptionLayout
    Friend WithEvents Label5 As Label
End Class
