<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportCSVDlg
    Inherits HForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportCSVDlg))
        Me.cMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.opConfirm = New GarteFen.Extensions.PanelEx()
        Me.LblMessage = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btConfirm = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.lbCaption = New System.Windows.Forms.Label()
        Me.tTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tStrip = New System.Windows.Forms.ToolStrip()
        Me.TxtFilter = New GarteFen.Extensions.TSTextBox(Me.components)
        Me.btFilters = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnInvert = New System.Windows.Forms.ToolStripButton()
        Me.SepSend = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.btLoad = New System.Windows.Forms.ToolStripButton()
        Me.btSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.btAdd = New System.Windows.Forms.ToolStripButton()
        Me.btInsert = New System.Windows.Forms.ToolStripButton()
        Me.btDelete = New System.Windows.Forms.ToolStripButton()
        Me.btCreate = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.lblMode = New System.Windows.Forms.ToolStripLabel()
        Me.btImport = New System.Windows.Forms.ToolStripButton()
        Me.btExport = New System.Windows.Forms.ToolStripButton()
        Me.Help = New System.Windows.Forms.HelpProvider()
        Me.wbView = New System.Windows.Forms.WebBrowser()
        Me.fColumns = New System.Windows.Forms.FlowLayoutPanel()
        Me.cMenu.SuspendLayout()
        Me.opConfirm.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'cMenu
        '
        Me.cMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmCut, Me.cmCopy, Me.cmPaste})
        Me.cMenu.Name = "cMenu"
        Me.cMenu.Size = New System.Drawing.Size(109, 82)
        '
        'cmCut
        '
        Me.cmCut.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.cut
        Me.cmCut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmCut.Name = "cmCut"
        Me.cmCut.Size = New System.Drawing.Size(108, 26)
        Me.cmCut.Text = "Cut"
        '
        'cmCopy
        '
        Me.cmCopy.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.copy
        Me.cmCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmCopy.Name = "cmCopy"
        Me.cmCopy.Size = New System.Drawing.Size(108, 26)
        Me.cmCopy.Text = "Copy"
        '
        'cmPaste
        '
        Me.cmPaste.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.paste
        Me.cmPaste.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmPaste.Name = "cmPaste"
        Me.cmPaste.Size = New System.Drawing.Size(108, 26)
        Me.cmPaste.Text = "Paste"
        '
        'opConfirm
        '
        Me.opConfirm.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opConfirm.BackColor = System.Drawing.Color.WhiteSmoke
        Me.opConfirm.Caption = ""
        Me.opConfirm.CaptionLeft = False
        Me.opConfirm.CausesValidation = False
        Me.opConfirm.Controls.Add(Me.LblMessage)
        Me.opConfirm.Controls.Add(Me.TableLayoutPanel1)
        Me.opConfirm.Controls.Add(Me.lbCaption)
        Me.opConfirm.Divider = True
        Me.opConfirm.Divider3D = True
        Me.opConfirm.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.opConfirm.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opConfirm.HelpText = "Help"
        Me.opConfirm.Image = Nothing
        Me.opConfirm.Location = New System.Drawing.Point(2, 590)
        Me.opConfirm.Margin = New System.Windows.Forms.Padding(4, 14, 4, 5)
        Me.opConfirm.Name = "opConfirm"
        Me.opConfirm.Padding = New System.Windows.Forms.Padding(5, 35, 5, 6)
        Me.opConfirm.ShowHelp = False
        Me.opConfirm.Size = New System.Drawing.Size(940, 55)
        Me.opConfirm.TabIndex = 17
        '
        'LblMessage
        '
        Me.LblMessage.AutoSize = True
        Me.LblMessage.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMessage.ForeColor = System.Drawing.Color.SteelBlue
        Me.LblMessage.Location = New System.Drawing.Point(4, 24)
        Me.LblMessage.Name = "LblMessage"
        Me.LblMessage.Size = New System.Drawing.Size(56, 15)
        Me.LblMessage.TabIndex = 70
        Me.LblMessage.Text = "LblLabels"
        Me.LblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblMessage.UseMnemonic = False
        Me.LblMessage.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btConfirm, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(791, 14)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 35)
        Me.TableLayoutPanel1.TabIndex = 66
        '
        'btConfirm
        '
        Me.btConfirm.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btConfirm.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btConfirm.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btConfirm.Location = New System.Drawing.Point(3, 3)
        Me.btConfirm.Name = "btConfirm"
        Me.btConfirm.Size = New System.Drawing.Size(67, 28)
        Me.btConfirm.TabIndex = 0
        Me.btConfirm.Text = "OK"
        '
        'btCancel
        '
        Me.btCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btCancel.Location = New System.Drawing.Point(76, 3)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(67, 28)
        Me.btCancel.TabIndex = 1
        Me.btCancel.Text = "Cancel"
        '
        'lbCaption
        '
        Me.lbCaption.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbCaption.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbCaption.Location = New System.Drawing.Point(201, 20)
        Me.lbCaption.Name = "lbCaption"
        Me.lbCaption.Size = New System.Drawing.Size(584, 23)
        Me.lbCaption.TabIndex = 67
        Me.lbCaption.Text = "Create labels for {0} records"
        Me.lbCaption.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbCaption.UseMnemonic = False
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.Help.SetHelpNavigator(Me.tStrip, System.Windows.Forms.HelpNavigator.Topic)
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TxtFilter, Me.btFilters, Me.BtnInvert, Me.SepSend, Me.ToolStripLabel3, Me.btLoad, Me.btSave, Me.ToolStripSeparator2, Me.ToolStripLabel1, Me.btAdd, Me.btInsert, Me.btDelete, Me.btCreate, Me.ToolStripSeparator1, Me.lblMode, Me.btImport, Me.btExport})
        Me.tStrip.Location = New System.Drawing.Point(2, 2)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.Help.SetShowHelp(Me.tStrip, True)
        Me.tStrip.Size = New System.Drawing.Size(940, 49)
        Me.tStrip.TabIndex = 14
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
        Me.TxtFilter.Name = "TxtFilter"
        Me.TxtFilter.Padding = New System.Windows.Forms.Padding(4)
        Me.TxtFilter.Prompt = "Filter rows"
        Me.TxtFilter.Size = New System.Drawing.Size(120, 47)
        '
        'btFilters
        '
        Me.btFilters.Image = CType(resources.GetObject("btFilters.Image"), System.Drawing.Image)
        Me.btFilters.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btFilters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFilters.Name = "btFilters"
        Me.btFilters.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.btFilters.Size = New System.Drawing.Size(49, 44)
        Me.btFilters.Text = "Filter"
        Me.btFilters.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btFilters.ToolTipText = "Filters"
        '
        'BtnInvert
        '
        Me.BtnInvert.CheckOnClick = True
        Me.BtnInvert.Image = CType(resources.GetObject("BtnInvert.Image"), System.Drawing.Image)
        Me.BtnInvert.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnInvert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnInvert.Name = "BtnInvert"
        Me.BtnInvert.Size = New System.Drawing.Size(42, 44)
        Me.BtnInvert.Text = "Invert"
        Me.BtnInvert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnInvert.ToolTipText = "Invert"
        '
        'SepSend
        '
        Me.SepSend.Name = "SepSend"
        Me.SepSend.Size = New System.Drawing.Size(6, 47)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(58, 44)
        Me.ToolStripLabel3.Text = "Template:"
        '
        'btLoad
        '
        Me.btLoad.Image = CType(resources.GetObject("btLoad.Image"), System.Drawing.Image)
        Me.btLoad.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btLoad.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btLoad.Name = "btLoad"
        Me.btLoad.Size = New System.Drawing.Size(41, 44)
        Me.btLoad.Text = "Open"
        Me.btLoad.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btLoad.ToolTipText = "Load Template"
        '
        'btSave
        '
        Me.btSave.Image = CType(resources.GetObject("btSave.Image"), System.Drawing.Image)
        Me.btSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(36, 44)
        Me.btSave.Text = "Save"
        Me.btSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btSave.ToolTipText = "Save Template"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 47)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(57, 44)
        Me.ToolStripLabel1.Text = "Columns:"
        '
        'btAdd
        '
        Me.btAdd.Image = CType(resources.GetObject("btAdd.Image"), System.Drawing.Image)
        Me.btAdd.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(34, 44)
        Me.btAdd.Text = "Add"
        Me.btAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btInsert
        '
        Me.btInsert.Enabled = False
        Me.btInsert.Image = CType(resources.GetObject("btInsert.Image"), System.Drawing.Image)
        Me.btInsert.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btInsert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btInsert.Name = "btInsert"
        Me.btInsert.Size = New System.Drawing.Size(41, 44)
        Me.btInsert.Text = "Insert"
        Me.btInsert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
        Me.btDelete.ToolTipText = "Delete"
        '
        'btCreate
        '
        Me.btCreate.Image = CType(resources.GetObject("btCreate.Image"), System.Drawing.Image)
        Me.btCreate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btCreate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btCreate.Name = "btCreate"
        Me.btCreate.Size = New System.Drawing.Size(45, 44)
        Me.btCreate.Text = "Create"
        Me.btCreate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btCreate.ToolTipText = "Create Columns"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 47)
        '
        'lblMode
        '
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(46, 44)
        Me.lblMode.Text = "Import:"
        '
        'btImport
        '
        Me.btImport.Image = CType(resources.GetObject("btImport.Image"), System.Drawing.Image)
        Me.btImport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btImport.Name = "btImport"
        Me.btImport.Size = New System.Drawing.Size(47, 44)
        Me.btImport.Text = "Import"
        Me.btImport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btImport.ToolTipText = "Import CSV"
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
        Me.btExport.ToolTipText = "Export CSV"
        '
        'Help
        '
        Me.Help.HelpNamespace = "packing partner v3.chm"
        '
        'wbView
        '
        Me.wbView.AllowNavigation = False
        Me.wbView.AllowWebBrowserDrop = False
        Me.wbView.ContextMenuStrip = Me.cMenu
        Me.wbView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Help.SetHelpNavigator(Me.wbView, System.Windows.Forms.HelpNavigator.Topic)
        Me.wbView.IsWebBrowserContextMenuEnabled = False
        Me.wbView.Location = New System.Drawing.Point(2, 107)
        Me.wbView.MinimumSize = New System.Drawing.Size(20, 23)
        Me.wbView.Name = "wbView"
        Me.wbView.ScriptErrorsSuppressed = True
        Me.Help.SetShowHelp(Me.wbView, True)
        Me.wbView.Size = New System.Drawing.Size(940, 483)
        Me.wbView.TabIndex = 15
        Me.wbView.TabStop = False
        '
        'fColumns
        '
        Me.fColumns.AutoScroll = True
        Me.fColumns.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fColumns.Dock = System.Windows.Forms.DockStyle.Top
        Me.fColumns.Location = New System.Drawing.Point(2, 51)
        Me.fColumns.Name = "fColumns"
        Me.fColumns.Padding = New System.Windows.Forms.Padding(0, 0, 0, 24)
        Me.fColumns.Size = New System.Drawing.Size(940, 56)
        Me.fColumns.TabIndex = 18
        Me.fColumns.WrapContents = False
        '
        'ImportCSVDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(944, 645)
        Me.Controls.Add(Me.wbView)
        Me.Controls.Add(Me.fColumns)
        Me.Controls.Add(Me.opConfirm)
        Me.Controls.Add(Me.tStrip)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.HelpTopic = "Carrier_Integration.html"
        Me.Name = "ImportCSVDlg"
        Me.Padding = New System.Windows.Forms.Padding(2, 2, 2, 0)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import from CSV"
        Me.cMenu.ResumeLayout(False)
        Me.opConfirm.ResumeLayout(False)
        Me.opConfirm.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cMenu As ContextMenuStrip
    Public WithEvents cmCut As ToolStripMenuItem
    Public WithEvents cmCopy As ToolStripMenuItem
    Public WithEvents cmPaste As ToolStripMenuItem
    Public WithEvents opConfirm As Extensions.PanelEx
    Public WithEvents LblMessage As Label
    Public WithEvents TableLayoutPanel1 As TableLayoutPanel
    Public WithEvents btConfirm As Button
    Public WithEvents btCancel As Button
    Public WithEvents lbCaption As Label
    Public WithEvents wbView As WebBrowser
    Public WithEvents Help As HelpProvider
    Public WithEvents tTip As ToolTip
    Public WithEvents tStrip As ToolStrip
    Public WithEvents TxtFilter As Extensions.TSTextBox
    Friend WithEvents btFilters As ToolStripDropDownButton
    Public WithEvents BtnInvert As ToolStripButton
    Friend WithEvents SepSend As ToolStripSeparator
    Friend WithEvents btCreate As ToolStripButton
    Friend WithEvents btAdd As ToolStripButton
    Friend WithEvents fColumns As FlowLayoutPanel
    Friend WithEvents btSave As ToolStripButton
    Friend WithEvents btLoad As ToolStripButton
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents btInsert As ToolStripButton
    Friend WithEvents btDelete As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents lblMode As ToolStripLabel
    Friend WithEvents btImport As ToolStripButton
    Friend WithEvents ToolStripLabel3 As ToolStripLabel
    Friend WithEvents btExport As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
End Class
