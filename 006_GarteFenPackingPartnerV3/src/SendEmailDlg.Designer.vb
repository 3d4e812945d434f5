<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SendEmailDlg
    Inherits HelpForm

    'Form overrides dispose to clean up the component list.
    <DebuggerNonUserCode()> _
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
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SendEmailDlg))
        Me.wbView = New GarteFen.PackingPartnerV3.WebViewer
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx
        Me.LblMessage = New System.Windows.Forms.ToolStripStatusLabel
        Me.LblCaption = New System.Windows.Forms.ToolStripStatusLabel
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton
        Me.tlHeader = New System.Windows.Forms.TableLayoutPanel
        Me.hl5 = New System.Windows.Forms.Label
        Me.hl4 = New System.Windows.Forms.Label
        Me.hl2 = New System.Windows.Forms.Label
        Me.hl1 = New System.Windows.Forms.Label
        Me.cbAll = New System.Windows.Forms.CheckBox
        Me.hl3 = New System.Windows.Forms.Label
        Me.tStrip = New GarteFen.PackingPartnerV3.ToolStripEx
        Me.TxtFilter = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.BtnInvert = New System.Windows.Forms.ToolStripButton
        Me.SepSend = New System.Windows.Forms.ToolStripSeparator
        Me.LblSend = New System.Windows.Forms.ToolStripLabel
        Me.BoxTemplate = New GarteFen.Extensions.TSComboBox
        Me.BtnOptions = New System.Windows.Forms.ToolStripButton
        Me.ChkSave = New System.Windows.Forms.CheckBox
        Me.sStrip.SuspendLayout()
        Me.tlHeader.SuspendLayout()
        Me.tStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'wbView
        '
        Me.wbView.AllowNavigation = False
        Me.wbView.AllowWebBrowserDrop = False
        Me.wbView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbView.IsWebBrowserContextMenuEnabled = False
        Me.wbView.Location = New System.Drawing.Point(0, 79)
        Me.wbView.MinimumSize = New System.Drawing.Size(20, 23)
        Me.wbView.Name = "wbView"
        Me.wbView.ScriptErrorsSuppressed = True
        Me.wbView.Size = New System.Drawing.Size(884, 454)
        Me.wbView.TabIndex = 22
        Me.wbView.TabStop = False
        Me.wbView.WebBrowserShortcutsEnabled = False
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.GripMargin = New System.Windows.Forms.Padding(0)
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblMessage, Me.LblCaption, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 533)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(884, 48)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 24
        '
        'LblMessage
        '
        Me.LblMessage.Name = "LblMessage"
        Me.LblMessage.Size = New System.Drawing.Size(647, 43)
        Me.LblMessage.Spring = True
        Me.LblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblCaption
        '
        Me.LblCaption.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.LblCaption.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.LblCaption.Name = "LblCaption"
        Me.LblCaption.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.LblCaption.Size = New System.Drawing.Size(69, 28)
        Me.LblCaption.Text = "Caption"
        '
        'BtnSave
        '
        Me.BtnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnSave.Image = CType(resources.GetObject("BtnSave.Image"), System.Drawing.Image)
        Me.BtnSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSave.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnSave.ShowDropDownArrow = False
        Me.BtnSave.Size = New System.Drawing.Size(74, 28)
        Me.BtnSave.Text = "Confirm"
        Me.BtnSave.ToolTipText = "Confirm"
        '
        'BtnCancel
        '
        Me.BtnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"), System.Drawing.Image)
        Me.BtnCancel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnCancel.ShowDropDownArrow = False
        Me.BtnCancel.Size = New System.Drawing.Size(67, 28)
        Me.BtnCancel.Text = "Cancel"
        '
        'tlHeader
        '
        Me.tlHeader.AutoSize = True
        Me.tlHeader.BackColor = System.Drawing.Color.Gainsboro
        Me.tlHeader.ColumnCount = 7
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlHeader.Controls.Add(Me.hl5, 5, 0)
        Me.tlHeader.Controls.Add(Me.hl4, 4, 0)
        Me.tlHeader.Controls.Add(Me.hl2, 2, 0)
        Me.tlHeader.Controls.Add(Me.hl1, 1, 0)
        Me.tlHeader.Controls.Add(Me.cbAll, 0, 0)
        Me.tlHeader.Controls.Add(Me.hl3, 3, 0)
        Me.tlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlHeader.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tlHeader.Location = New System.Drawing.Point(0, 51)
        Me.tlHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.tlHeader.Name = "tlHeader"
        Me.tlHeader.RowCount = 1
        Me.tlHeader.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlHeader.Size = New System.Drawing.Size(884, 28)
        Me.tlHeader.TabIndex = 23
        '
        'hl5
        '
        Me.hl5.AutoSize = True
        Me.hl5.BackColor = System.Drawing.Color.Transparent
        Me.hl5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl5.Location = New System.Drawing.Point(303, 0)
        Me.hl5.Name = "hl5"
        Me.hl5.Size = New System.Drawing.Size(54, 28)
        Me.hl5.TabIndex = 6
        Me.hl5.Text = "Label5"
        Me.hl5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl5.UseMnemonic = False
        Me.hl5.Visible = False
        '
        'hl4
        '
        Me.hl4.AutoSize = True
        Me.hl4.BackColor = System.Drawing.Color.Transparent
        Me.hl4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl4.Location = New System.Drawing.Point(243, 0)
        Me.hl4.Name = "hl4"
        Me.hl4.Size = New System.Drawing.Size(54, 28)
        Me.hl4.TabIndex = 5
        Me.hl4.Text = "Label4"
        Me.hl4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl4.UseMnemonic = False
        Me.hl4.Visible = False
        '
        'hl2
        '
        Me.hl2.AutoSize = True
        Me.hl2.BackColor = System.Drawing.Color.Transparent
        Me.hl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl2.Location = New System.Drawing.Point(123, 0)
        Me.hl2.Name = "hl2"
        Me.hl2.Size = New System.Drawing.Size(54, 28)
        Me.hl2.TabIndex = 2
        Me.hl2.Text = "Label2"
        Me.hl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl2.UseMnemonic = False
        Me.hl2.Visible = False
        '
        'hl1
        '
        Me.hl1.AutoSize = True
        Me.hl1.BackColor = System.Drawing.Color.Transparent
        Me.hl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.hl1.Location = New System.Drawing.Point(63, 0)
        Me.hl1.Name = "hl1"
        Me.hl1.Size = New System.Drawing.Size(54, 28)
        Me.hl1.TabIndex = 1
        Me.hl1.Text = "Label1"
        Me.hl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl1.UseMnemonic = False
        Me.hl1.Visible = False
        '
        'cbAll
        '
        Me.cbAll.BackColor = System.Drawing.Color.Transparent
        Me.cbAll.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cbAll.Checked = True
        Me.cbAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbAll.Location = New System.Drawing.Point(0, 0)
        Me.cbAll.Margin = New System.Windows.Forms.Padding(0)
        Me.cbAll.Name = "cbAll"
        Me.cbAll.Size = New System.Drawing.Size(60, 28)
        Me.cbAll.TabIndex = 0
        Me.cbAll.TabStop = False
        Me.cbAll.UseVisualStyleBackColor = False
        '
        'hl3
        '
        Me.hl3.AutoSize = True
        Me.hl3.BackColor = System.Drawing.Color.Transparent
        Me.hl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hl3.Location = New System.Drawing.Point(183, 0)
        Me.hl3.Name = "hl3"
        Me.hl3.Size = New System.Drawing.Size(54, 28)
        Me.hl3.TabIndex = 4
        Me.hl3.Text = "Label3"
        Me.hl3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hl3.Visible = False
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.CanOverflow = False
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TxtFilter, Me.BtnInvert, Me.SepSend, Me.LblSend, Me.BoxTemplate, Me.BtnOptions})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(5, 2, 2, 2)
        Me.tStrip.Size = New System.Drawing.Size(884, 51)
        Me.tStrip.TabIndex = 21
        Me.tStrip.TabStop = True
        '
        'TxtFilter
        '
        Me.TxtFilter.AcceptsReturn = True
        Me.TxtFilter.AcceptsTab = True
        Me.TxtFilter.AutoSize = False
        Me.TxtFilter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtFilter.CausesValidation = False
        Me.TxtFilter.ClearVisible = True
        Me.TxtFilter.Delay = 700
        Me.TxtFilter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtFilter.HideSelection = False
        Me.TxtFilter.Margin = New System.Windows.Forms.Padding(0)
        Me.TxtFilter.MinWidth = 120
        Me.TxtFilter.Name = "TxtFilter"
        Me.TxtFilter.Padding = New System.Windows.Forms.Padding(4)
        Me.TxtFilter.Prompt = "Filter rows"
        Me.TxtFilter.SelectOnFocus = True
        Me.TxtFilter.Size = New System.Drawing.Size(150, 26)
        '
        'BtnInvert
        '
        Me.BtnInvert.CheckOnClick = True
        Me.BtnInvert.Image = CType(resources.GetObject("BtnInvert.Image"), System.Drawing.Image)
        Me.BtnInvert.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnInvert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnInvert.Name = "BtnInvert"
        Me.BtnInvert.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.BtnInvert.Size = New System.Drawing.Size(42, 44)
        Me.BtnInvert.Text = "Invert"
        Me.BtnInvert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'SepSend
        '
        Me.SepSend.Name = "SepSend"
        Me.SepSend.Size = New System.Drawing.Size(6, 47)
        '
        'LblSend
        '
        Me.LblSend.Name = "LblSend"
        Me.LblSend.Size = New System.Drawing.Size(55, 44)
        Me.LblSend.Text = "Template"
        '
        'BoxTemplate
        '
        Me.BoxTemplate.AutoSize = False
        Me.BoxTemplate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BoxTemplate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxTemplate.Margin = New System.Windows.Forms.Padding(0)
        Me.BoxTemplate.Name = "BoxTemplate"
        Me.BoxTemplate.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.BoxTemplate.SelectedIndex = -1
        Me.BoxTemplate.Size = New System.Drawing.Size(234, 26)
        '
        'BtnOptions
        '
        Me.BtnOptions.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnOptions.Image = CType(resources.GetObject("BtnOptions.Image"), System.Drawing.Image)
        Me.BtnOptions.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnOptions.Name = "BtnOptions"
        Me.BtnOptions.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.BtnOptions.Size = New System.Drawing.Size(54, 44)
        Me.BtnOptions.Text = "Options"
        Me.BtnOptions.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnOptions.ToolTipText = "Email Settings"
        '
        'ChkSave
        '
        Me.ChkSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ChkSave.AutoSize = True
        Me.ChkSave.Checked = True
        Me.ChkSave.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkSave.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkSave.Location = New System.Drawing.Point(13, 547)
        Me.ChkSave.Name = "ChkSave"
        Me.ChkSave.Size = New System.Drawing.Size(191, 20)
        Me.ChkSave.TabIndex = 71
        Me.ChkSave.Text = "Store changed email with order"
        Me.ChkSave.UseVisualStyleBackColor = True
        '
        'SendEmailDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(884, 581)
        Me.Controls.Add(Me.ChkSave)
        Me.Controls.Add(Me.wbView)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.tlHeader)
        Me.Controls.Add(Me.tStrip)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "SendEmailDlg"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Send Customer Emails"
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.tlHeader.ResumeLayout(False)
        Me.tlHeader.PerformLayout()
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents sStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents LblMessage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblCaption As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnSave As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents SepSend As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BoxTemplate As GarteFen.Extensions.TSComboBox
    Friend WithEvents tlHeader As TableLayoutPanel
    Friend WithEvents hl5 As Label
    Friend WithEvents hl4 As Label
    Friend WithEvents hl2 As Label
    Friend WithEvents hl1 As Label
    Friend WithEvents cbAll As CheckBox
    Friend WithEvents hl3 As Label
    Friend WithEvents tStrip As ToolStrip
    Friend WithEvents TxtFilter As TSInputBox
    Friend WithEvents BtnInvert As ToolStripButton
    Friend WithEvents LblSend As ToolStripLabel
    Friend WithEvents BtnOptions As ToolStripButton
    Friend WithEvents ChkSave As System.Windows.Forms.CheckBox
    Friend WithEvents wbView As WebViewer
End Class
