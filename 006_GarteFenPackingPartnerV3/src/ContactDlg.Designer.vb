<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ContactDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ContactDlg))
        Me.ChkShipping = New System.Windows.Forms.CheckBox()
        Me.opDelivery = New GarteFen.Extensions.PanelEx()
        Me.txMobile = New System.Windows.Forms.TextBox()
        Me.txPhone = New System.Windows.Forms.TextBox()
        Me.txEmail = New System.Windows.Forms.TextBox()
        Me.txCompany = New System.Windows.Forms.TextBox()
        Me.txName = New System.Windows.Forms.TextBox()
        Me.txAddress = New System.Windows.Forms.TextBox()
        Me.txPostcode = New System.Windows.Forms.TextBox()
        Me.cbCountry = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.sStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.OpChecks = New GarteFen.Extensions.PanelEx()
        Me.ChkArchive = New System.Windows.Forms.CheckBox()
        Me.ChkFormat = New System.Windows.Forms.CheckBox()
        Me.ChkSplits = New System.Windows.Forms.CheckBox()
        Me.opDelivery.SuspendLayout()
        Me.sStrip.SuspendLayout()
        Me.OpChecks.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChkShipping
        '
        Me.ChkShipping.AutoSize = True
        Me.ChkShipping.Checked = True
        Me.ChkShipping.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkShipping.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkShipping.Location = New System.Drawing.Point(27, 62)
        Me.ChkShipping.Name = "ChkShipping"
        Me.ChkShipping.Size = New System.Drawing.Size(133, 19)
        Me.ChkShipping.TabIndex = 2
        Me.ChkShipping.Text = "Reapply shipping rules"
        Me.ChkShipping.UseVisualStyleBackColor = True
        '
        'opDelivery
        '
        Me.opDelivery.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.opDelivery.AutoSize = True
        Me.opDelivery.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opDelivery.BackColor = System.Drawing.Color.WhiteSmoke
        Me.opDelivery.Caption = "Details"
        Me.opDelivery.CaptionLeft = False
        Me.opDelivery.CausesValidation = False
        Me.opDelivery.Controls.Add(Me.txMobile)
        Me.opDelivery.Controls.Add(Me.txPhone)
        Me.opDelivery.Controls.Add(Me.txEmail)
        Me.opDelivery.Controls.Add(Me.txCompany)
        Me.opDelivery.Controls.Add(Me.txName)
        Me.opDelivery.Controls.Add(Me.txAddress)
        Me.opDelivery.Controls.Add(Me.txPostcode)
        Me.opDelivery.Controls.Add(Me.cbCountry)
        Me.opDelivery.Divider = False
        Me.opDelivery.Divider3D = False
        Me.opDelivery.Dock = System.Windows.Forms.DockStyle.Top
        Me.opDelivery.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opDelivery.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.opDelivery.HelpText = "Help"
        Me.opDelivery.Image = CType(resources.GetObject("opDelivery.Image"), System.Drawing.Image)
        Me.opDelivery.Location = New System.Drawing.Point(0, 0)
        Me.opDelivery.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.opDelivery.Name = "opDelivery"
        Me.opDelivery.Padding = New System.Windows.Forms.Padding(5, 30, 5, 10)
        Me.opDelivery.ShowHelp = False
        Me.opDelivery.Size = New System.Drawing.Size(584, 188)
        Me.opDelivery.TabIndex = 0
        '
        'txMobile
        '
        Me.txMobile.AcceptsReturn = True
        Me.txMobile.AcceptsTab = True
        Me.txMobile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txMobile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txMobile.Location = New System.Drawing.Point(85, 154)
        Me.txMobile.Name = "txMobile"
        Me.txMobile.Size = New System.Drawing.Size(200, 16)
        Me.txMobile.TabIndex = 5
        Me.txMobile.WordWrap = False
        '
        'txPhone
        '
        Me.txPhone.AcceptsReturn = True
        Me.txPhone.AcceptsTab = True
        Me.txPhone.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txPhone.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txPhone.Location = New System.Drawing.Point(85, 124)
        Me.txPhone.Name = "txPhone"
        Me.txPhone.Size = New System.Drawing.Size(200, 16)
        Me.txPhone.TabIndex = 4
        Me.txPhone.WordWrap = False
        '
        'txEmail
        '
        Me.txEmail.AcceptsReturn = True
        Me.txEmail.AcceptsTab = True
        Me.txEmail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txEmail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txEmail.Location = New System.Drawing.Point(85, 94)
        Me.txEmail.Name = "txEmail"
        Me.txEmail.Size = New System.Drawing.Size(200, 16)
        Me.txEmail.TabIndex = 3
        Me.txEmail.WordWrap = False
        '
        'txCompany
        '
        Me.txCompany.AcceptsReturn = True
        Me.txCompany.AcceptsTab = True
        Me.txCompany.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txCompany.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txCompany.Location = New System.Drawing.Point(85, 64)
        Me.txCompany.Name = "txCompany"
        Me.txCompany.Size = New System.Drawing.Size(200, 16)
        Me.txCompany.TabIndex = 2
        Me.txCompany.WordWrap = False
        '
        'txName
        '
        Me.txName.AcceptsReturn = True
        Me.txName.AcceptsTab = True
        Me.txName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txName.Location = New System.Drawing.Point(85, 34)
        Me.txName.Name = "txName"
        Me.txName.Size = New System.Drawing.Size(200, 16)
        Me.txName.TabIndex = 1
        Me.txName.WordWrap = False
        '
        'txAddress
        '
        Me.txAddress.AcceptsReturn = True
        Me.txAddress.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txAddress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txAddress.Location = New System.Drawing.Point(370, 30)
        Me.txAddress.Multiline = True
        Me.txAddress.Name = "txAddress"
        Me.txAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txAddress.Size = New System.Drawing.Size(200, 80)
        Me.txAddress.TabIndex = 6
        Me.txAddress.WordWrap = False
        '
        'txPostcode
        '
        Me.txPostcode.AcceptsReturn = True
        Me.txPostcode.AcceptsTab = True
        Me.txPostcode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txPostcode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txPostcode.Location = New System.Drawing.Point(370, 124)
        Me.txPostcode.Name = "txPostcode"
        Me.txPostcode.Size = New System.Drawing.Size(200, 16)
        Me.txPostcode.TabIndex = 7
        Me.txPostcode.WordWrap = False
        '
        'cbCountry
        '
        Me.cbCountry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbCountry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbCountry.FormattingEnabled = True
        Me.cbCountry.Location = New System.Drawing.Point(369, 151)
        Me.cbCountry.Name = "cbCountry"
        Me.cbCountry.Size = New System.Drawing.Size(200, 24)
        Me.cbCountry.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(291, 149)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 26)
        Me.Label6.TabIndex = 63
        Me.Label6.Text = "Country"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(292, 29)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 26)
        Me.Label7.TabIndex = 61
        Me.Label7.Text = "Address"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(292, 119)
        Me.Label8.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 26)
        Me.Label8.TabIndex = 62
        Me.Label8.Text = "Postcode"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(7, 29)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 26)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Name"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(7, 59)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 26)
        Me.Label10.TabIndex = 40
        Me.Label10.Text = "Company"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(7, 149)
        Me.Label14.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(70, 26)
        Me.Label14.TabIndex = 51
        Me.Label14.Text = "Mobile"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(7, 119)
        Me.Label15.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(70, 26)
        Me.Label15.TabIndex = 50
        Me.Label15.Text = "Phone"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(7, 89)
        Me.Label16.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(70, 26)
        Me.Label16.TabIndex = 49
        Me.Label16.Text = "Email"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Dock = System.Windows.Forms.DockStyle.Top
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 278)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(584, 48)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 67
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
        'OpChecks
        '
        Me.OpChecks.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.OpChecks.AutoSize = True
        Me.OpChecks.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OpChecks.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.OpChecks.BackColor = System.Drawing.Color.WhiteSmoke
        Me.OpChecks.Caption = "Options"
        Me.OpChecks.CaptionLeft = False
        Me.OpChecks.CausesValidation = False
        Me.OpChecks.Controls.Add(Me.ChkArchive)
        Me.OpChecks.Controls.Add(Me.ChkShipping)
        Me.OpChecks.Controls.Add(Me.ChkFormat)
        Me.OpChecks.Divider = True
        Me.OpChecks.Divider3D = False
        Me.OpChecks.Dock = System.Windows.Forms.DockStyle.Top
        Me.OpChecks.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpChecks.HelpText = "Help"
        Me.OpChecks.Image = CType(resources.GetObject("OpChecks.Image"), System.Drawing.Image)
        Me.OpChecks.Location = New System.Drawing.Point(0, 188)
        Me.OpChecks.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.OpChecks.Name = "OpChecks"
        Me.OpChecks.Padding = New System.Windows.Forms.Padding(5, 30, 5, 5)
        Me.OpChecks.ShowHelp = False
        Me.OpChecks.Size = New System.Drawing.Size(584, 90)
        Me.OpChecks.TabIndex = 68
        '
        'ChkArchive
        '
        Me.ChkArchive.AutoSize = True
        Me.ChkArchive.Checked = True
        Me.ChkArchive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkArchive.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkArchive.Location = New System.Drawing.Point(369, 61)
        Me.ChkArchive.Name = "ChkArchive"
        Me.ChkArchive.Padding = New System.Windows.Forms.Padding(0, 1, 1, 1)
        Me.ChkArchive.Size = New System.Drawing.Size(135, 21)
        Me.ChkArchive.TabIndex = 70
        Me.ChkArchive.Text = "Amend archive records"
        Me.ChkArchive.UseVisualStyleBackColor = True
        '
        'ChkFormat
        '
        Me.ChkFormat.AutoSize = True
        Me.ChkFormat.Checked = True
        Me.ChkFormat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkFormat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkFormat.Location = New System.Drawing.Point(27, 31)
        Me.ChkFormat.Name = "ChkFormat"
        Me.ChkFormat.Size = New System.Drawing.Size(138, 19)
        Me.ChkFormat.TabIndex = 3
        Me.ChkFormat.Text = "Format address on save"
        Me.ChkFormat.UseVisualStyleBackColor = True
        '
        'ChkSplits
        '
        Me.ChkSplits.AutoSize = True
        Me.ChkSplits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkSplits.Location = New System.Drawing.Point(369, 217)
        Me.ChkSplits.Name = "ChkSplits"
        Me.ChkSplits.Padding = New System.Windows.Forms.Padding(0, 1, 1, 1)
        Me.ChkSplits.Size = New System.Drawing.Size(161, 22)
        Me.ChkSplits.TabIndex = 69
        Me.ChkSplits.Text = "Amend other split records"
        Me.ChkSplits.UseVisualStyleBackColor = True
        '
        'ContactDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(584, 361)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.ChkSplits)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.OpChecks)
        Me.Controls.Add(Me.opDelivery)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 0)
        Me.Name = "ContactDlg"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Amend Delivery Details"
        Me.opDelivery.ResumeLayout(False)
        Me.opDelivery.PerformLayout()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.OpChecks.ResumeLayout(False)
        Me.OpChecks.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents opDelivery As GarteFen.Extensions.PanelEx
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txName As TextBox
    Friend WithEvents txAddress As TextBox
    Friend WithEvents txPostcode As TextBox
    Friend WithEvents cbCountry As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txPhone As TextBox
    Friend WithEvents txCompany As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents txMobile As TextBox
    Friend WithEvents txEmail As TextBox
    Friend WithEvents ChkShipping As CheckBox
    Friend WithEvents sStrip As StatusStrip
    Friend WithEvents BtnSave As ToolStripDropDownButton
    Friend WithEvents BtnCancel As ToolStripDropDownButton
    Friend WithEvents ToolStripStatusLabel2 As ToolStripStatusLabel
    Friend WithEvents OpChecks As GarteFen.Extensions.PanelEx
    Friend WithEvents ChkFormat As CheckBox
    Friend WithEvents ChkSplits As CheckBox
    Friend WithEvents ChkArchive As CheckBox
End Class
