<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductDlg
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
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProductDlg))
        Me.tStrip = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.txFilter = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.btInvert = New System.Windows.Forms.ToolStripButton()
        Me.spAction = New System.Windows.Forms.ToolStripSeparator()
        Me.btNew = New System.Windows.Forms.ToolStripButton()
        Me.btDelete = New System.Windows.Forms.ToolStripButton()
        Me.spImport = New System.Windows.Forms.ToolStripSeparator()
        Me.btImage = New System.Windows.Forms.ToolStripButton()
        Me.btFill = New System.Windows.Forms.ToolStripButton()
        Me.spExport = New System.Windows.Forms.ToolStripSeparator()
        Me.btFromProducts = New System.Windows.Forms.ToolStripButton()
        Me.btFromFile = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btExport = New System.Windows.Forms.ToolStripButton()
        Me.tView = New GarteFen.PackingPartnerV3.HTMLTable()
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.LblCaption = New System.Windows.Forms.ToolStripStatusLabel()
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
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txFilter, Me.btInvert, Me.spAction, Me.btNew, Me.btDelete, Me.spImport, Me.btImage, Me.btFill, Me.spExport, Me.btFromProducts, Me.btFromFile, Me.ToolStripSeparator1, Me.btExport})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(4, 2, 2, 2)
        Me.tStrip.Size = New System.Drawing.Size(944, 51)
        Me.tStrip.TabIndex = 16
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
        Me.txFilter.ForeColor = System.Drawing.Color.Gray
        Me.txFilter.MinWidth = 100
        Me.txFilter.Name = "txFilter"
        Me.txFilter.Padding = New System.Windows.Forms.Padding(4)
        Me.txFilter.Prompt = "Filter products"
        Me.txFilter.SelectOnFocus = True
        Me.txFilter.Size = New System.Drawing.Size(120, 26)
        '
        'btInvert
        '
        Me.btInvert.CheckOnClick = True
        Me.btInvert.Image = CType(resources.GetObject("btInvert.Image"), System.Drawing.Image)
        Me.btInvert.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btInvert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btInvert.Name = "btInvert"
        Me.btInvert.Size = New System.Drawing.Size(42, 44)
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
        Me.btNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btNew.Name = "btNew"
        Me.btNew.Size = New System.Drawing.Size(36, 44)
        Me.btNew.Text = "New"
        Me.btNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btDelete
        '
        Me.btDelete.Enabled = False
        Me.btDelete.Image = CType(resources.GetObject("btDelete.Image"), System.Drawing.Image)
        Me.btDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btDelete.Name = "btDelete"
        Me.btDelete.Size = New System.Drawing.Size(45, 44)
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
        Me.btImage.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btImage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btImage.Name = "btImage"
        Me.btImage.Size = New System.Drawing.Size(44, 44)
        Me.btImage.Text = "Image"
        Me.btImage.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btImage.ToolTipText = "Product Image"
        '
        'btFill
        '
        Me.btFill.Enabled = False
        Me.btFill.Image = CType(resources.GetObject("btFill.Image"), System.Drawing.Image)
        Me.btFill.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btFill.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFill.Name = "btFill"
        Me.btFill.Size = New System.Drawing.Size(28, 44)
        Me.btFill.Text = "Fill"
        Me.btFill.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'spExport
        '
        Me.spExport.Name = "spExport"
        Me.spExport.Size = New System.Drawing.Size(6, 47)
        '
        'btFromProducts
        '
        Me.btFromProducts.Image = CType(resources.GetObject("btFromProducts.Image"), System.Drawing.Image)
        Me.btFromProducts.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btFromProducts.Name = "btFromProducts"
        Me.btFromProducts.Size = New System.Drawing.Size(48, 44)
        Me.btFromProducts.Text = "Extract"
        Me.btFromProducts.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btFromProducts.ToolTipText = "Import from Records"
        '
        'btFromFile
        '
        Me.btFromFile.Image = CType(resources.GetObject("btFromFile.Image"), System.Drawing.Image)
        Me.btFromFile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btFromFile.Name = "btFromFile"
        Me.btFromFile.Size = New System.Drawing.Size(47, 44)
        Me.btFromFile.Text = "Import"
        Me.btFromFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 47)
        '
        'btExport
        '
        Me.btExport.Image = CType(resources.GetObject("btExport.Image"), System.Drawing.Image)
        Me.btExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btExport.Name = "btExport"
        Me.btExport.Size = New System.Drawing.Size(46, 44)
        Me.btExport.Text = "Export"
        Me.btExport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tView
        '
        Me.tView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tView.Location = New System.Drawing.Point(0, 51)
        Me.tView.Name = "tView"
        Me.tView.Size = New System.Drawing.Size(944, 586)
        Me.tView.TabIndex = 24
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblCaption, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 637)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(944, 44)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 69
        '
        'LblCaption
        '
        Me.LblCaption.Name = "LblCaption"
        Me.LblCaption.Size = New System.Drawing.Size(830, 39)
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
        Me.BtnSave.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnSave.ShowDropDownArrow = False
        Me.BtnSave.Size = New System.Drawing.Size(40, 24)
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
        Me.BtnCancel.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnCancel.ShowDropDownArrow = False
        Me.BtnCancel.Size = New System.Drawing.Size(51, 24)
        Me.BtnCancel.Text = "Cancel"
        '
        'ProductDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(944, 681)
        Me.Controls.Add(Me.tView)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.tStrip)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MinimizeBox = False
        Me.Name = "ProductDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Product Editor"
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tStrip As ToolStrip
    Friend WithEvents txFilter As TSInputBox
    Friend WithEvents tView As HTMLTable
    Friend WithEvents btInvert As ToolStripButton
    Friend WithEvents spAction As ToolStripSeparator
    Friend WithEvents btNew As ToolStripButton
    Friend WithEvents btDelete As ToolStripButton
    Friend WithEvents spImport As ToolStripSeparator
    Friend WithEvents btImage As ToolStripButton
    Friend WithEvents btFill As ToolStripButton
    Friend WithEvents spExport As ToolStripSeparator
    Friend WithEvents btFromProducts As ToolStripButton
    Friend WithEvents btFromFile As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents btExport As ToolStripButton
    Friend WithEvents sStrip As StatusStrip
    Friend WithEvents LblCaption As ToolStripStatusLabel
    Friend WithEvents BtnSave As ToolStripDropDownButton
    Friend WithEvents BtnCancel As ToolStripDropDownButton
End Class
