<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CredentialsDlg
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CredentialsDlg))
        Me.tStrip = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.txFilter = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.btInvert = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btAdd = New System.Windows.Forms.ToolStripDropDownButton()
        Me.MenChannelsA = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenChannelsN = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenCarriersA = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenCarriersN = New System.Windows.Forms.ToolStripMenuItem()
        Me.btVerify = New System.Windows.Forms.ToolStripButton()
        Me.BtRenew = New System.Windows.Forms.ToolStripButton()
        Me.btRemove = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btIssues = New System.Windows.Forms.ToolStripButton()
        Me.btUpdate = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btShipper = New System.Windows.Forms.ToolStripButton()
        Me.Creds = New GarteFen.PackingPartnerV3.HTMLOptions()
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.lbCaption = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnImport = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnExport = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tStrip.SuspendLayout()
        Me.sStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txFilter, Me.btInvert, Me.ToolStripSeparator1, Me.btAdd, Me.btVerify, Me.BtRenew, Me.btRemove, Me.ToolStripSeparator2, Me.btIssues, Me.btUpdate, Me.ToolStripSeparator3, Me.btShipper})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(2)
        Me.tStrip.Size = New System.Drawing.Size(884, 51)
        Me.tStrip.TabIndex = 27
        '
        'txFilter
        '
        Me.txFilter.AcceptsReturn = True
        Me.txFilter.AcceptsTab = True
        Me.txFilter.AutoSize = False
        Me.txFilter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txFilter.ClearVisible = True
        Me.txFilter.Delay = 700
        Me.txFilter.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txFilter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txFilter.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.txFilter.MinWidth = 150
        Me.txFilter.Name = "txFilter"
        Me.txFilter.Padding = New System.Windows.Forms.Padding(4)
        Me.txFilter.Prompt = "Filter credentials"
        Me.txFilter.SelectOnFocus = True
        Me.txFilter.Size = New System.Drawing.Size(150, 26)
        '
        'btInvert
        '
        Me.btInvert.CheckOnClick = True
        Me.btInvert.Image = CType(resources.GetObject("btInvert.Image"), System.Drawing.Image)
        Me.btInvert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btInvert.Name = "btInvert"
        Me.btInvert.Size = New System.Drawing.Size(41, 44)
        Me.btInvert.Text = "Invert"
        Me.btInvert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 47)
        '
        'btAdd
        '
        Me.btAdd.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenChannelsA, Me.MenChannelsN, Me.ToolStripSeparator4, Me.MenCarriersA, Me.MenCarriersN})
        Me.btAdd.Image = CType(resources.GetObject("btAdd.Image"), System.Drawing.Image)
        Me.btAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(53, 44)
        Me.btAdd.Text = "Create"
        Me.btAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btAdd.ToolTipText = "Create New Credentials"
        '
        'MenChannelsA
        '
        Me.MenChannelsA.Image = My.Resources.Resources.cart
        Me.MenChannelsA.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MenChannelsA.Name = "MenChannelsA"
        Me.MenChannelsA.Size = New System.Drawing.Size(184, 26)
        Me.MenChannelsA.Text = "Channels A-L"
        '
        'MenChannelsN
        '
        Me.MenChannelsN.Image = My.Resources.Resources.cart
        Me.MenChannelsN.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MenChannelsN.Name = "MenChannelsN"
        Me.MenChannelsN.Size = New System.Drawing.Size(184, 26)
        Me.MenChannelsN.Text = "Channels M-Z"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(181, 6)
        '
        'MenCarriersA
        '
        Me.MenCarriersA.Image = CType(resources.GetObject("MenCarriersA.Image"), System.Drawing.Image)
        Me.MenCarriersA.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MenCarriersA.Name = "MenCarriersA"
        Me.MenCarriersA.Size = New System.Drawing.Size(184, 26)
        Me.MenCarriersA.Text = "Carriers A-L"
        '
        'MenCarriersN
        '
        Me.MenCarriersN.Image = CType(resources.GetObject("MenCarriersN.Image"), System.Drawing.Image)
        Me.MenCarriersN.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MenCarriersN.Name = "MenCarriersN"
        Me.MenCarriersN.Size = New System.Drawing.Size(184, 26)
        Me.MenCarriersN.Text = "Carriers M-Z"
        '
        'btVerify
        '
        Me.btVerify.Enabled = False
        Me.btVerify.Image = CType(resources.GetObject("btVerify.Image"), System.Drawing.Image)
        Me.btVerify.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btVerify.Name = "btVerify"
        Me.btVerify.Size = New System.Drawing.Size(40, 44)
        Me.btVerify.Text = "Verify"
        Me.btVerify.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btVerify.ToolTipText = "Verify Credentials"
        '
        'BtRenew
        '
        Me.BtRenew.Enabled = False
        Me.BtRenew.Image = CType(resources.GetObject("BtRenew.Image"), System.Drawing.Image)
        Me.BtRenew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtRenew.Name = "BtRenew"
        Me.BtRenew.Size = New System.Drawing.Size(46, 44)
        Me.BtRenew.Text = "Renew"
        Me.BtRenew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtRenew.ToolTipText = "Renew credentials"
        '
        'btRemove
        '
        Me.btRemove.Enabled = False
        Me.btRemove.Image = CType(resources.GetObject("btRemove.Image"), System.Drawing.Image)
        Me.btRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btRemove.Name = "btRemove"
        Me.btRemove.Size = New System.Drawing.Size(53, 44)
        Me.btRemove.Text = "Remove"
        Me.btRemove.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btRemove.ToolTipText = "Remove credentials"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 47)
        '
        'btIssues
        '
        Me.btIssues.CheckOnClick = True
        Me.btIssues.Image = CType(resources.GetObject("btIssues.Image"), System.Drawing.Image)
        Me.btIssues.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btIssues.Name = "btIssues"
        Me.btIssues.Size = New System.Drawing.Size(42, 44)
        Me.btIssues.Text = "Issues"
        Me.btIssues.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btIssues.ToolTipText = "Show credentials issues"
        '
        'btUpdate
        '
        Me.btUpdate.Image = CType(resources.GetObject("btUpdate.Image"), System.Drawing.Image)
        Me.btUpdate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btUpdate.Name = "btUpdate"
        Me.btUpdate.Size = New System.Drawing.Size(49, 44)
        Me.btUpdate.Text = "Update"
        Me.btUpdate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btUpdate.ToolTipText = "Update Express credentials"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 47)
        '
        'btShipper
        '
        Me.btShipper.Image = CType(resources.GetObject("btShipper.Image"), System.Drawing.Image)
        Me.btShipper.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btShipper.Name = "btShipper"
        Me.btShipper.Size = New System.Drawing.Size(51, 44)
        Me.btShipper.Text = "Shipper"
        Me.btShipper.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btShipper.ToolTipText = "Show shipper details"
        '
        'Creds
        '
        Me.Creds.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Creds.Border = False
        Me.Creds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Creds.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Creds.Location = New System.Drawing.Point(0, 51)
        Me.Creds.Name = "Creds"
        Me.Creds.Size = New System.Drawing.Size(884, 462)
        Me.Creds.TabIndex = 28
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbCaption, Me.BtnImport, Me.BtnExport, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 513)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(884, 48)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 73
        '
        'lbCaption
        '
        Me.lbCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.lbCaption.Name = "lbCaption"
        Me.lbCaption.Size = New System.Drawing.Size(599, 43)
        Me.lbCaption.Spring = True
        Me.lbCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnImport
        '
        Me.BtnImport.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnImport.Image = CType(resources.GetObject("BtnImport.Image"), System.Drawing.Image)
        Me.BtnImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnImport.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnImport.Name = "BtnImport"
        Me.BtnImport.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnImport.ShowDropDownArrow = False
        Me.BtnImport.Size = New System.Drawing.Size(66, 28)
        Me.BtnImport.Text = "Import"
        '
        'BtnExport
        '
        Me.BtnExport.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnExport.Image = CType(resources.GetObject("BtnExport.Image"), System.Drawing.Image)
        Me.BtnExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnExport.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnExport.Name = "BtnExport"
        Me.BtnExport.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnExport.ShowDropDownArrow = False
        Me.BtnExport.Size = New System.Drawing.Size(65, 28)
        Me.BtnExport.Text = "Export"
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
        Me.BtnSave.Size = New System.Drawing.Size(55, 28)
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
        Me.BtnCancel.Size = New System.Drawing.Size(66, 28)
        Me.BtnCancel.Text = "Cancel"
        '
        'CredentialsDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.Creds)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.tStrip)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CredentialsDlg"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Credential settings"
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txFilter As TSInputBox
    Friend WithEvents btInvert As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents btVerify As ToolStripButton
    Friend WithEvents Creds As HTMLOptions
    Friend WithEvents btAdd As ToolStripDropDownButton
    Friend WithEvents btRemove As ToolStripButton
    Friend WithEvents BtRenew As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents btShipper As ToolStripButton
    Friend WithEvents lbCaption As ToolStripStatusLabel
    Friend WithEvents BtnImport As ToolStripDropDownButton
    Friend WithEvents BtnExport As ToolStripDropDownButton
    Friend WithEvents BtnSave As ToolStripDropDownButton
    Friend WithEvents MenChannelsA As ToolStripMenuItem
    Friend WithEvents MenCarriersA As ToolStripMenuItem
    Friend WithEvents tStrip As ToolStripEx
    Friend WithEvents sStrip As StatusStripEx
    Friend WithEvents BtnCancel As ToolStripDropDownButton
    Friend WithEvents btIssues As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents btUpdate As ToolStripButton
    Friend WithEvents MenChannelsN As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents MenCarriersN As ToolStripMenuItem
End Class
