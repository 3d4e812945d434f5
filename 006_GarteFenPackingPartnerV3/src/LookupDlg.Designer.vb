<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LookupDlg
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LookupDlg))
        Me.tStrip = New GarteFen.PackingPartnerV3.ToolStripEx
        Me.txFilter = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.btHelp = New System.Windows.Forms.ToolStripLabel
        Me.btInvert = New System.Windows.Forms.ToolStripButton
        Me.spAction = New System.Windows.Forms.ToolStripSeparator
        Me.btNew = New System.Windows.Forms.ToolStripButton
        Me.btDelete = New System.Windows.Forms.ToolStripButton
        Me.spImport = New System.Windows.Forms.ToolStripSeparator
        Me.btImage = New System.Windows.Forms.ToolStripButton
        Me.btFill = New System.Windows.Forms.ToolStripButton
        Me.btRepeats = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnRepeatedTitles = New System.Windows.Forms.ToolStripMenuItem
        Me.mnRepeatedSKUs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnRepeatCodes = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnClearRepeat = New System.Windows.Forms.ToolStripMenuItem
        Me.spExport = New System.Windows.Forms.ToolStripSeparator
        Me.btFromProducts = New System.Windows.Forms.ToolStripButton
        Me.btFromFile = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btExport = New System.Windows.Forms.ToolStripButton
        Me.btCodes = New System.Windows.Forms.ToolStripLabel
        Me.btStartup = New System.Windows.Forms.ToolStripButton
        Me.tView = New GarteFen.PackingPartnerV3.HTMLTable
        Me.PnlBorder = New System.Windows.Forms.Panel
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx
        Me.LblCaption = New System.Windows.Forms.ToolStripStatusLabel
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton
        Me.TitleChk = New System.Windows.Forms.CheckBox
        Me.MatchChk = New System.Windows.Forms.CheckBox
        Me.tStrip.SuspendLayout()
        Me.sStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'tStrip
        '
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txFilter, Me.btHelp, Me.btInvert, Me.spAction, Me.btNew, Me.btDelete, Me.spImport, Me.btImage, Me.btFill, Me.btRepeats, Me.spExport, Me.btFromProducts, Me.btFromFile, Me.ToolStripSeparator1, Me.btExport, Me.btCodes, Me.btStartup})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(4, 2, 2, 2)
        Me.tStrip.Size = New System.Drawing.Size(964, 51)
        Me.tStrip.Stretch = True
        Me.tStrip.TabIndex = 20
        Me.tStrip.Tag = "border"
        '
        'txFilter
        '
        Me.txFilter.AcceptsReturn = True
        Me.txFilter.AcceptsTab = True
        Me.txFilter.AutoSize = False
        Me.txFilter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txFilter.ClearVisible = False
        Me.txFilter.Delay = 700
        Me.txFilter.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txFilter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txFilter.MinWidth = 150
        Me.txFilter.Name = "txFilter"
        Me.txFilter.Padding = New System.Windows.Forms.Padding(4)
        Me.txFilter.Prompt = "Filter lookup"
        Me.txFilter.SelectOnFocus = True
        Me.txFilter.Size = New System.Drawing.Size(150, 26)
        '
        'btHelp
        '
        Me.btHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btHelp.IsLink = True
        Me.btHelp.Name = "btHelp"
        Me.btHelp.Size = New System.Drawing.Size(32, 44)
        Me.btHelp.Text = "Help"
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
        Me.btInvert.ToolTipText = "Invert filter"
        '
        'spAction
        '
        Me.spAction.Name = "spAction"
        Me.spAction.Size = New System.Drawing.Size(6, 47)
        '
        'btNew
        '
        Me.btNew.Image = CType(resources.GetObject("btNew.Image"), System.Drawing.Image)
        Me.btNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btNew.Name = "btNew"
        Me.btNew.Size = New System.Drawing.Size(35, 44)
        Me.btNew.Text = "New"
        Me.btNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btDelete
        '
        Me.btDelete.Enabled = False
        Me.btDelete.Image = CType(resources.GetObject("btDelete.Image"), System.Drawing.Image)
        Me.btDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btDelete.Name = "btDelete"
        Me.btDelete.Size = New System.Drawing.Size(44, 44)
        Me.btDelete.Text = "Delete"
        Me.btDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'spImport
        '
        Me.spImport.Name = "spImport"
        Me.spImport.Size = New System.Drawing.Size(6, 47)
        '
        'btImage
        '
        Me.btImage.Enabled = False
        Me.btImage.Image = CType(resources.GetObject("btImage.Image"), System.Drawing.Image)
        Me.btImage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btImage.Name = "btImage"
        Me.btImage.Size = New System.Drawing.Size(43, 44)
        Me.btImage.Text = "Image"
        Me.btImage.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btImage.ToolTipText = "Product Image"
        '
        'btFill
        '
        Me.btFill.Enabled = False
        Me.btFill.Image = CType(resources.GetObject("btFill.Image"), System.Drawing.Image)
        Me.btFill.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFill.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.btFill.Name = "btFill"
        Me.btFill.Size = New System.Drawing.Size(28, 44)
        Me.btFill.Text = "Fill"
        Me.btFill.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btFill.ToolTipText = "Fill cells in selected rows"
        '
        'btRepeats
        '
        Me.btRepeats.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnRepeatedTitles, Me.mnRepeatedSKUs, Me.mnRepeatCodes, Me.ToolStripSeparator2, Me.mnClearRepeat})
        Me.btRepeats.Image = CType(resources.GetObject("btRepeats.Image"), System.Drawing.Image)
        Me.btRepeats.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btRepeats.Name = "btRepeats"
        Me.btRepeats.Size = New System.Drawing.Size(61, 44)
        Me.btRepeats.Text = "Repeats"
        Me.btRepeats.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btRepeats.ToolTipText = "Highlight repeats"
        '
        'mnRepeatedTitles
        '
        Me.mnRepeatedTitles.Image = CType(resources.GetObject("mnRepeatedTitles.Image"), System.Drawing.Image)
        Me.mnRepeatedTitles.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnRepeatedTitles.Name = "mnRepeatedTitles"
        Me.mnRepeatedTitles.ShowShortcutKeys = False
        Me.mnRepeatedTitles.Size = New System.Drawing.Size(184, 26)
        Me.mnRepeatedTitles.Text = "Show repeated titles"
        '
        'mnRepeatedSKUs
        '
        Me.mnRepeatedSKUs.Image = CType(resources.GetObject("mnRepeatedSKUs.Image"), System.Drawing.Image)
        Me.mnRepeatedSKUs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnRepeatedSKUs.Name = "mnRepeatedSKUs"
        Me.mnRepeatedSKUs.ShowShortcutKeys = False
        Me.mnRepeatedSKUs.Size = New System.Drawing.Size(184, 26)
        Me.mnRepeatedSKUs.Text = "Show repeated SKUs"
        '
        'mnRepeatCodes
        '
        Me.mnRepeatCodes.Image = CType(resources.GetObject("mnRepeatCodes.Image"), System.Drawing.Image)
        Me.mnRepeatCodes.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnRepeatCodes.Name = "mnRepeatCodes"
        Me.mnRepeatCodes.ShowShortcutKeys = False
        Me.mnRepeatCodes.Size = New System.Drawing.Size(184, 26)
        Me.mnRepeatCodes.Text = "Show repeated codes"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(181, 6)
        '
        'mnClearRepeat
        '
        Me.mnClearRepeat.Image = CType(resources.GetObject("mnClearRepeat.Image"), System.Drawing.Image)
        Me.mnClearRepeat.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnClearRepeat.Name = "mnClearRepeat"
        Me.mnClearRepeat.ShowShortcutKeys = False
        Me.mnClearRepeat.Size = New System.Drawing.Size(184, 26)
        Me.mnClearRepeat.Text = "Clear repeat filter"
        '
        'spExport
        '
        Me.spExport.Name = "spExport"
        Me.spExport.Size = New System.Drawing.Size(6, 47)
        '
        'btFromProducts
        '
        Me.btFromProducts.Image = CType(resources.GetObject("btFromProducts.Image"), System.Drawing.Image)
        Me.btFromProducts.Name = "btFromProducts"
        Me.btFromProducts.Size = New System.Drawing.Size(47, 44)
        Me.btFromProducts.Text = "Extract"
        Me.btFromProducts.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btFromProducts.ToolTipText = "Extract from Records"
        '
        'btFromFile
        '
        Me.btFromFile.Image = CType(resources.GetObject("btFromFile.Image"), System.Drawing.Image)
        Me.btFromFile.Name = "btFromFile"
        Me.btFromFile.Size = New System.Drawing.Size(46, 44)
        Me.btFromFile.Text = "Import"
        Me.btFromFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btFromFile.ToolTipText = "Import from file"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 47)
        '
        'btExport
        '
        Me.btExport.Image = CType(resources.GetObject("btExport.Image"), System.Drawing.Image)
        Me.btExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btExport.Name = "btExport"
        Me.btExport.Size = New System.Drawing.Size(45, 44)
        Me.btExport.Text = "Export"
        Me.btExport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btExport.ToolTipText = "Export to file"
        '
        'btCodes
        '
        Me.btCodes.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btCodes.IsLink = True
        Me.btCodes.Name = "btCodes"
        Me.btCodes.Size = New System.Drawing.Size(100, 44)
        Me.btCodes.Text = "Lookup HS Codes"
        '
        'btStartup
        '
        Me.btStartup.CheckOnClick = True
        Me.btStartup.Image = CType(resources.GetObject("btStartup.Image"), System.Drawing.Image)
        Me.btStartup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btStartup.Name = "btStartup"
        Me.btStartup.Size = New System.Drawing.Size(49, 44)
        Me.btStartup.Text = "Startup"
        Me.btStartup.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btStartup.ToolTipText = "Load from file on startup"
        '
        'tView
        '
        Me.tView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tView.Location = New System.Drawing.Point(0, 52)
        Me.tView.Name = "tView"
        Me.tView.Size = New System.Drawing.Size(964, 461)
        Me.tView.TabIndex = 23
        '
        'PnlBorder
        '
        Me.PnlBorder.BackColor = System.Drawing.Color.Gainsboro
        Me.PnlBorder.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlBorder.Location = New System.Drawing.Point(0, 51)
        Me.PnlBorder.Name = "PnlBorder"
        Me.PnlBorder.Size = New System.Drawing.Size(964, 1)
        Me.PnlBorder.TabIndex = 24
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblCaption, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 513)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(964, 48)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 69
        '
        'LblCaption
        '
        Me.LblCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.LblCaption.Name = "LblCaption"
        Me.LblCaption.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.LblCaption.Size = New System.Drawing.Size(4, 0)
        Me.LblCaption.Spring = True
        Me.LblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'TitleChk
        '
        Me.TitleChk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleChk.AutoSize = True
        Me.TitleChk.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TitleChk.Location = New System.Drawing.Point(479, 525)
        Me.TitleChk.Margin = New System.Windows.Forms.Padding(0, 0, 20, 0)
        Me.TitleChk.Name = "TitleChk"
        Me.TitleChk.Size = New System.Drawing.Size(121, 20)
        Me.TitleChk.TabIndex = 72
        Me.TitleChk.Text = "Replace item titles"
        Me.TitleChk.UseVisualStyleBackColor = True
        '
        'MatchChk
        '
        Me.MatchChk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MatchChk.AutoSize = True
        Me.MatchChk.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.MatchChk.Location = New System.Drawing.Point(640, 525)
        Me.MatchChk.Margin = New System.Windows.Forms.Padding(0, 0, 20, 0)
        Me.MatchChk.Name = "MatchChk"
        Me.MatchChk.Size = New System.Drawing.Size(157, 20)
        Me.MatchChk.TabIndex = 71
        Me.MatchChk.Text = "Match items by SKU only"
        Me.MatchChk.UseVisualStyleBackColor = True
        '
        'LookupDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(964, 561)
        Me.Controls.Add(Me.tView)
        Me.Controls.Add(Me.TitleChk)
        Me.Controls.Add(Me.MatchChk)
        Me.Controls.Add(Me.PnlBorder)
        Me.Controls.Add(Me.tStrip)
        Me.Controls.Add(Me.sStrip)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(800, 400)
        Me.Name = "LookupDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Product Lookup Editor"
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btHelp As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btInvert As System.Windows.Forms.ToolStripButton
    Friend WithEvents spAction As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txFilter As GarteFen.PackingPartnerV3.TSInputBox
    Friend WithEvents btFill As System.Windows.Forms.ToolStripButton
    Friend WithEvents spImport As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btFromFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents btFromProducts As System.Windows.Forms.ToolStripButton
    Friend WithEvents btStartup As System.Windows.Forms.ToolStripButton
    Friend WithEvents spExport As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents tView As GarteFen.PackingPartnerV3.HTMLTable
    Friend WithEvents btImage As System.Windows.Forms.ToolStripButton
    Friend WithEvents btCodes As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PnlBorder As System.Windows.Forms.Panel
    Friend WithEvents LblCaption As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnSave As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents TitleChk As System.Windows.Forms.CheckBox
    Friend WithEvents MatchChk As System.Windows.Forms.CheckBox
    Friend WithEvents tStrip As GarteFen.PackingPartnerV3.ToolStripEx
    Friend WithEvents sStrip As GarteFen.PackingPartnerV3.StatusStripEx
    Friend WithEvents btRepeats As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnRepeatedTitles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnRepeatedSKUs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnRepeatCodes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnClearRepeat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
End Class
