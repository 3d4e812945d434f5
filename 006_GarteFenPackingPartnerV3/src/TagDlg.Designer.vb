<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TagDlg
    Inherits HelpForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TagDlg))
        Me.tStrip = New System.Windows.Forms.ToolStrip()
        Me.SStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btAdd = New System.Windows.Forms.Button()
        Me.btRemove = New System.Windows.Forms.Button()
        Me.PnlMarker = New GarteFen.Extensions.PanelEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtMarker = New System.Windows.Forms.TextBox()
        Me.cPicker = New GarteFen.PackingPartnerV3.ColourPicker()
        Me.TxtDesc = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PnlTags = New GarteFen.Extensions.PanelEx()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SStrip.SuspendLayout()
        Me.PnlMarker.SuspendLayout()
        Me.PnlTags.SuspendLayout()
        Me.Panel1.SuspendLayout()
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
        Me.SStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2, Me.BtnSave, Me.BtnCancel})
        Me.SStrip.Location = New System.Drawing.Point(0, 253)
        Me.SStrip.Name = "SStrip"
        Me.SStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.SStrip.Size = New System.Drawing.Size(584, 48)
        Me.SStrip.SizingGrip = False
        Me.SStrip.TabIndex = 17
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
        'btAdd
        '
        Me.btAdd.AutoSize = True
        Me.btAdd.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btAdd.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btAdd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btAdd.Location = New System.Drawing.Point(406, 7)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(80, 30)
        Me.btAdd.TabIndex = 21
        Me.btAdd.Text = "Add"
        Me.btAdd.UseVisualStyleBackColor = False
        '
        'btRemove
        '
        Me.btRemove.AutoSize = True
        Me.btRemove.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btRemove.Enabled = False
        Me.btRemove.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btRemove.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btRemove.Location = New System.Drawing.Point(492, 7)
        Me.btRemove.Name = "btRemove"
        Me.btRemove.Size = New System.Drawing.Size(80, 30)
        Me.btRemove.TabIndex = 20
        Me.btRemove.Text = "Remove"
        Me.btRemove.UseVisualStyleBackColor = False
        '
        'PnlMarker
        '
        Me.PnlMarker.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.PnlMarker.AutoSize = True
        Me.PnlMarker.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.PnlMarker.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PnlMarker.Caption = "Properties"
        Me.PnlMarker.CaptionLeft = True
        Me.PnlMarker.CausesValidation = False
        Me.PnlMarker.Controls.Add(Me.Label3)
        Me.PnlMarker.Controls.Add(Me.Label2)
        Me.PnlMarker.Controls.Add(Me.TxtMarker)
        Me.PnlMarker.Controls.Add(Me.cPicker)
        Me.PnlMarker.Controls.Add(Me.TxtDesc)
        Me.PnlMarker.Controls.Add(Me.Label4)
        Me.PnlMarker.Divider = True
        Me.PnlMarker.Divider3D = False
        Me.PnlMarker.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlMarker.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PnlMarker.HelpText = "Help"
        Me.PnlMarker.Image = Nothing
        Me.PnlMarker.Location = New System.Drawing.Point(0, 116)
        Me.PnlMarker.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.PnlMarker.Name = "PnlMarker"
        Me.PnlMarker.Padding = New System.Windows.Forms.Padding(5, 30, 5, 5)
        Me.PnlMarker.ShowHelp = False
        Me.PnlMarker.Size = New System.Drawing.Size(584, 139)
        Me.PnlMarker.TabIndex = 22
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(298, 27)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 26)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Colour"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 27)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 26)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Name"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtMarker
        '
        Me.TxtMarker.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtMarker.Location = New System.Drawing.Point(86, 32)
        Me.TxtMarker.Name = "TxtMarker"
        Me.TxtMarker.Size = New System.Drawing.Size(199, 16)
        Me.TxtMarker.TabIndex = 23
        '
        'cPicker
        '
        Me.cPicker.AutoSize = True
        Me.cPicker.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cPicker.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cPicker.Colour = System.Drawing.Color.Empty
        Me.cPicker.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cPicker.Location = New System.Drawing.Point(371, 28)
        Me.cPicker.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cPicker.Name = "cPicker"
        Me.cPicker.Padding = New System.Windows.Forms.Padding(4, 4, 0, 0)
        Me.cPicker.PastelColours = True
        Me.cPicker.Size = New System.Drawing.Size(204, 104)
        Me.cPicker.TabIndex = 19
        '
        'TxtDesc
        '
        Me.TxtDesc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtDesc.Location = New System.Drawing.Point(86, 63)
        Me.TxtDesc.Multiline = True
        Me.TxtDesc.Name = "TxtDesc"
        Me.TxtDesc.Size = New System.Drawing.Size(199, 43)
        Me.TxtDesc.TabIndex = 25
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 58)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 26)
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
        Me.PnlTags.Location = New System.Drawing.Point(0, 22)
        Me.PnlTags.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.PnlTags.Name = "PnlTags"
        Me.PnlTags.Padding = New System.Windows.Forms.Padding(0, 0, 12, 0)
        Me.PnlTags.ShowHelp = False
        Me.PnlTags.Size = New System.Drawing.Size(584, 50)
        Me.PnlTags.TabIndex = 25
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.btAdd)
        Me.Panel1.Controls.Add(Me.btRemove)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 72)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.Panel1.Size = New System.Drawing.Size(584, 44)
        Me.Panel1.TabIndex = 26
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 2)
        Me.Label1.Size = New System.Drawing.Size(79, 22)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Record Tags"
        '
        'TagDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(584, 301)
        Me.Controls.Add(Me.PnlMarker)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PnlTags)
        Me.Controls.Add(Me.SStrip)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "TagDlg"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Manage Record Tags"
        Me.SStrip.ResumeLayout(False)
        Me.SStrip.PerformLayout()
        Me.PnlMarker.ResumeLayout(False)
        Me.PnlMarker.PerformLayout()
        Me.PnlTags.ResumeLayout(False)
        Me.PnlTags.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tStrip As ToolStrip
    Friend WithEvents SStrip As StatusStrip
    Friend WithEvents ToolStripStatusLabel2 As ToolStripStatusLabel
    Friend WithEvents BtnSave As ToolStripDropDownButton
    Friend WithEvents BtnCancel As ToolStripDropDownButton
    Friend WithEvents cPicker As ColourPicker
    Friend WithEvents btAdd As Button
    Friend WithEvents btRemove As Button
    Friend WithEvents PnlMarker As GarteFen.Extensions.PanelEx
    Friend WithEvents TxtMarker As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents TxtDesc As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents PnlTags As GarteFen.Extensions.PanelEx
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
End Class
