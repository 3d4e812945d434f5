<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OrderTab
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OrderTab))
        Me.tsInfo = New System.Windows.Forms.ToolStrip()
        Me.LblView = New System.Windows.Forms.ToolStripLabel()
        Me.lbInfo = New System.Windows.Forms.ToolStripLabel()
        Me.tStrip = New System.Windows.Forms.ToolStrip()
        Me.txFilter = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.btFilters = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btInvert = New System.Windows.Forms.ToolStripButton()
        Me.btCheck = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btNew = New System.Windows.Forms.ToolStripButton()
        Me.btEdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btTransfer = New System.Windows.Forms.ToolStripButton()
        Me.btDespatch = New System.Windows.Forms.ToolStripButton()
        Me.spTransfer = New System.Windows.Forms.ToolStripSeparator()
        Me.btProducts = New System.Windows.Forms.ToolStripButton()
        Me.tTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmTransfer = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmFix = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnUrl = New System.Windows.Forms.ToolStripMenuItem()
        Me.rView = New GarteFen.PackingPartnerV3.RecordView()
        Me.TsMenu = New GarteFen.PackingPartnerV3.ViewStrip()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnCreated = New System.Windows.Forms.ToolStripButton()
        Me.mnErrors = New System.Windows.Forms.ToolStripButton()
        Me.mnProcess = New System.Windows.Forms.ToolStripButton()
        Me.mnComplete = New System.Windows.Forms.ToolStripButton()
        Me.Sep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnAll = New System.Windows.Forms.ToolStripButton()
        Me.tsInfo.SuspendLayout()
        Me.tStrip.SuspendLayout()
        Me.cmContext.SuspendLayout()
        Me.TsMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsInfo
        '
        Me.tsInfo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsInfo.CanOverflow = False
        Me.tsInfo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsInfo.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsInfo.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblView, Me.lbInfo})
        Me.tsInfo.Location = New System.Drawing.Point(0, 47)
        Me.tsInfo.Name = "tsInfo"
        Me.tsInfo.Padding = New System.Windows.Forms.Padding(12, 2, 37, 2)
        Me.tsInfo.Size = New System.Drawing.Size(900, 35)
        Me.tsInfo.TabIndex = 17
        Me.tsInfo.Text = "Info"
        '
        'LblView
        '
        Me.LblView.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblView.Image = CType(resources.GetObject("LblView.Image"), System.Drawing.Image)
        Me.LblView.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblView.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.LblView.Name = "LblView"
        Me.LblView.Padding = New System.Windows.Forms.Padding(2)
        Me.LblView.Size = New System.Drawing.Size(61, 28)
        Me.LblView.Text = "View"
        Me.LblView.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblView.ToolTipText = "Change Record View"
        '
        'lbInfo
        '
        Me.lbInfo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbInfo.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lbInfo.Name = "lbInfo"
        Me.lbInfo.Size = New System.Drawing.Size(96, 28)
        Me.lbInfo.Text = "Loading orders..."
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txFilter, Me.btFilters, Me.btInvert, Me.btCheck, Me.ToolStripSeparator4, Me.btNew, Me.btEdit, Me.ToolStripSeparator1, Me.btTransfer, Me.btDespatch, Me.spTransfer, Me.btProducts})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.tStrip.Size = New System.Drawing.Size(900, 47)
        Me.tStrip.Stretch = True
        Me.tStrip.TabIndex = 18
        Me.tStrip.Text = "Main"
        '
        'txFilter
        '
        Me.txFilter.AcceptsReturn = True
        Me.txFilter.AcceptsTab = True
        Me.txFilter.AutoSize = False
        Me.txFilter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txFilter.ClearVisible = True
        Me.txFilter.Delay = 700
        Me.txFilter.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txFilter.ForeColor = System.Drawing.Color.Gray
        Me.txFilter.MinWidth = 150
        Me.txFilter.Name = "txFilter"
        Me.txFilter.Padding = New System.Windows.Forms.Padding(4)
        Me.txFilter.Prompt = "Filter orders"
        Me.txFilter.SelectOnFocus = True
        Me.txFilter.Size = New System.Drawing.Size(150, 26)
        '
        'btFilters
        '
        Me.btFilters.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFilters.Image = CType(resources.GetObject("btFilters.Image"), System.Drawing.Image)
        Me.btFilters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFilters.Name = "btFilters"
        Me.btFilters.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.btFilters.Size = New System.Drawing.Size(49, 44)
        Me.btFilters.Text = "Filter"
        Me.btFilters.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btFilters.ToolTipText = "Filters"
        '
        'btInvert
        '
        Me.btInvert.CheckOnClick = True
        Me.btInvert.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btInvert.Image = My.Resources.Resources.filter_invert
        Me.btInvert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btInvert.Name = "btInvert"
        Me.btInvert.Size = New System.Drawing.Size(42, 44)
        Me.btInvert.Text = "Invert"
        Me.btInvert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btCheck
        '
        Me.btCheck.CheckOnClick = True
        Me.btCheck.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCheck.Image = My.Resources.Resources.filter_select
        Me.btCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btCheck.Name = "btCheck"
        Me.btCheck.Size = New System.Drawing.Size(46, 44)
        Me.btCheck.Text = "Ticked"
        Me.btCheck.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btCheck.ToolTipText = "Selected only"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 47)
        '
        'btNew
        '
        Me.btNew.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btNew.Image = CType(resources.GetObject("btNew.Image"), System.Drawing.Image)
        Me.btNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btNew.Name = "btNew"
        Me.btNew.Size = New System.Drawing.Size(45, 44)
        Me.btNew.Text = "Create"
        Me.btNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btNew.ToolTipText = "Create new order"
        '
        'btEdit
        '
        Me.btEdit.Enabled = False
        Me.btEdit.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btEdit.Image = CType(resources.GetObject("btEdit.Image"), System.Drawing.Image)
        Me.btEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btEdit.Name = "btEdit"
        Me.btEdit.Size = New System.Drawing.Size(32, 44)
        Me.btEdit.Text = "Edit"
        Me.btEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btEdit.ToolTipText = "Edit order"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 47)
        '
        'btTransfer
        '
        Me.btTransfer.Enabled = False
        Me.btTransfer.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btTransfer.Image = CType(resources.GetObject("btTransfer.Image"), System.Drawing.Image)
        Me.btTransfer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btTransfer.Name = "btTransfer"
        Me.btTransfer.Size = New System.Drawing.Size(53, 44)
        Me.btTransfer.Text = "Transfer"
        Me.btTransfer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btTransfer.ToolTipText = "Transfer to records"
        '
        'btDespatch
        '
        Me.btDespatch.Enabled = False
        Me.btDespatch.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDespatch.Image = CType(resources.GetObject("btDespatch.Image"), System.Drawing.Image)
        Me.btDespatch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btDespatch.Name = "btDespatch"
        Me.btDespatch.Size = New System.Drawing.Size(61, 44)
        Me.btDespatch.Text = "Despatch"
        Me.btDespatch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btDespatch.ToolTipText = "Despatch orders"
        '
        'spTransfer
        '
        Me.spTransfer.Name = "spTransfer"
        Me.spTransfer.Size = New System.Drawing.Size(6, 47)
        '
        'btProducts
        '
        Me.btProducts.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btProducts.Image = CType(resources.GetObject("btProducts.Image"), System.Drawing.Image)
        Me.btProducts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btProducts.Name = "btProducts"
        Me.btProducts.Size = New System.Drawing.Size(59, 44)
        Me.btProducts.Text = "Products"
        Me.btProducts.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btProducts.ToolTipText = "Product list"
        '
        'cmContext
        '
        Me.cmContext.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmContext.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmTransfer, Me.cmFix, Me.ToolStripSeparator7, Me.cmDelete, Me.ToolStripSeparator2, Me.mnCopy, Me.mnUrl})
        Me.cmContext.Name = "mContext"
        Me.cmContext.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.cmContext.Size = New System.Drawing.Size(199, 146)
        '
        'cmTransfer
        '
        Me.cmTransfer.Image = CType(resources.GetObject("cmTransfer.Image"), System.Drawing.Image)
        Me.cmTransfer.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmTransfer.Name = "cmTransfer"
        Me.cmTransfer.Size = New System.Drawing.Size(198, 26)
        Me.cmTransfer.Text = "Transfer to Records"
        '
        'cmFix
        '
        Me.cmFix.Image = CType(resources.GetObject("cmFix.Image"), System.Drawing.Image)
        Me.cmFix.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmFix.Name = "cmFix"
        Me.cmFix.Size = New System.Drawing.Size(198, 26)
        Me.cmFix.Text = "Fix Record Errors"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(195, 6)
        '
        'cmDelete
        '
        Me.cmDelete.Image = CType(resources.GetObject("cmDelete.Image"), System.Drawing.Image)
        Me.cmDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmDelete.Name = "cmDelete"
        Me.cmDelete.Size = New System.Drawing.Size(198, 26)
        Me.cmDelete.Text = "Delete Selected Orders"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(195, 6)
        '
        'mnCopy
        '
        Me.mnCopy.Enabled = False
        Me.mnCopy.Image = My.Resources.Resources.copy
        Me.mnCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnCopy.Name = "mnCopy"
        Me.mnCopy.Size = New System.Drawing.Size(198, 26)
        Me.mnCopy.Text = "Copy"
        '
        'mnUrl
        '
        Me.mnUrl.Image = CType(resources.GetObject("mnUrl.Image"), System.Drawing.Image)
        Me.mnUrl.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnUrl.Name = "mnUrl"
        Me.mnUrl.Size = New System.Drawing.Size(198, 26)
        Me.mnUrl.Text = "Copy Link"
        Me.mnUrl.Visible = False
        '
        'rView
        '
        Me.rView.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.rView.ContextMenuStrip = Me.cmContext
        Me.rView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rView.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rView.Location = New System.Drawing.Point(175, 82)
        Me.rView.Name = "rView"
        Me.rView.Size = New System.Drawing.Size(725, 518)
        Me.rView.TabIndex = 0
        '
        'TsMenu
        '
        Me.TsMenu.AutoSize = False
        Me.TsMenu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TsMenu.CheckedItem = Nothing
        Me.TsMenu.Dock = System.Windows.Forms.DockStyle.Left
        Me.TsMenu.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TsMenu.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.TsMenu.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator3, Me.mnCreated, Me.mnErrors, Me.mnProcess, Me.mnComplete, Me.Sep2, Me.mnAll})
        Me.TsMenu.Location = New System.Drawing.Point(0, 82)
        Me.TsMenu.Name = "TsMenu"
        Me.TsMenu.Padding = New System.Windows.Forms.Padding(2, 0, 2, 2)
        Me.TsMenu.Size = New System.Drawing.Size(175, 518)
        Me.TsMenu.TabIndex = 19
        Me.TsMenu.Text = "View"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(170, 6)
        Me.ToolStripSeparator3.Tag = ""
        '
        'mnCreated
        '
        Me.mnCreated.AutoToolTip = False
        Me.mnCreated.BackColor = System.Drawing.Color.White
        Me.mnCreated.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnCreated.Image = CType(resources.GetObject("mnCreated.Image"), System.Drawing.Image)
        Me.mnCreated.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnCreated.Margin = New System.Windows.Forms.Padding(1)
        Me.mnCreated.Name = "mnCreated"
        Me.mnCreated.Padding = New System.Windows.Forms.Padding(2)
        Me.mnCreated.Size = New System.Drawing.Size(168, 48)
        Me.mnCreated.Tag = ""
        Me.mnCreated.Text = "Created"
        Me.mnCreated.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.mnCreated.ToolTipText = "Created"
        '
        'mnErrors
        '
        Me.mnErrors.AutoToolTip = False
        Me.mnErrors.BackColor = System.Drawing.Color.White
        Me.mnErrors.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnErrors.Image = CType(resources.GetObject("mnErrors.Image"), System.Drawing.Image)
        Me.mnErrors.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnErrors.Margin = New System.Windows.Forms.Padding(1)
        Me.mnErrors.Name = "mnErrors"
        Me.mnErrors.Padding = New System.Windows.Forms.Padding(2)
        Me.mnErrors.Size = New System.Drawing.Size(168, 48)
        Me.mnErrors.Tag = ""
        Me.mnErrors.Text = "Errors"
        Me.mnErrors.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.mnErrors.ToolTipText = "Errors"
        '
        'mnProcess
        '
        Me.mnProcess.AutoToolTip = False
        Me.mnProcess.BackColor = System.Drawing.Color.White
        Me.mnProcess.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnProcess.Image = CType(resources.GetObject("mnProcess.Image"), System.Drawing.Image)
        Me.mnProcess.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnProcess.Margin = New System.Windows.Forms.Padding(1)
        Me.mnProcess.Name = "mnProcess"
        Me.mnProcess.Padding = New System.Windows.Forms.Padding(2)
        Me.mnProcess.Size = New System.Drawing.Size(168, 48)
        Me.mnProcess.Tag = ""
        Me.mnProcess.Text = "Processing"
        Me.mnProcess.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.mnProcess.ToolTipText = "Processing"
        '
        'mnComplete
        '
        Me.mnComplete.AutoToolTip = False
        Me.mnComplete.BackColor = System.Drawing.Color.White
        Me.mnComplete.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnComplete.Image = CType(resources.GetObject("mnComplete.Image"), System.Drawing.Image)
        Me.mnComplete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnComplete.Margin = New System.Windows.Forms.Padding(1)
        Me.mnComplete.Name = "mnComplete"
        Me.mnComplete.Padding = New System.Windows.Forms.Padding(2)
        Me.mnComplete.Size = New System.Drawing.Size(168, 48)
        Me.mnComplete.Tag = ""
        Me.mnComplete.Text = "Completed"
        Me.mnComplete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.mnComplete.ToolTipText = "Completed"
        '
        'Sep2
        '
        Me.Sep2.AutoSize = False
        Me.Sep2.Margin = New System.Windows.Forms.Padding(1)
        Me.Sep2.Name = "Sep2"
        Me.Sep2.Size = New System.Drawing.Size(145, 1)
        Me.Sep2.Tag = ""
        '
        'mnAll
        '
        Me.mnAll.AutoToolTip = False
        Me.mnAll.BackColor = System.Drawing.Color.White
        Me.mnAll.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnAll.Image = CType(resources.GetObject("mnAll.Image"), System.Drawing.Image)
        Me.mnAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnAll.Margin = New System.Windows.Forms.Padding(1)
        Me.mnAll.Name = "mnAll"
        Me.mnAll.Padding = New System.Windows.Forms.Padding(2)
        Me.mnAll.Size = New System.Drawing.Size(168, 48)
        Me.mnAll.Tag = ""
        Me.mnAll.Text = "All" & Global.Microsoft.VisualBasic.ChrW(160) & "Orders"
        Me.mnAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.mnAll.ToolTipText = "All" & Global.Microsoft.VisualBasic.ChrW(160) & "Orders"
        '
        'OrderTab
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.rView)
        Me.Controls.Add(Me.TsMenu)
        Me.Controls.Add(Me.tsInfo)
        Me.Controls.Add(Me.tStrip)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpTopic = "Program_Tabs.Orders_Tab.html"
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "OrderTab"
        Me.Text = "Orders (Alt+O)"
        Me.tsInfo.ResumeLayout(False)
        Me.tsInfo.PerformLayout()
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.cmContext.ResumeLayout(False)
        Me.TsMenu.ResumeLayout(False)
        Me.TsMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rView As RecordView
    Public WithEvents tsInfo As ToolStrip
    Friend WithEvents lbInfo As ToolStripLabel
    Public WithEvents tStrip As ToolStrip
    Friend WithEvents btNew As ToolStripButton
    Friend WithEvents btEdit As ToolStripButton
    Public WithEvents spTransfer As ToolStripSeparator
    Public WithEvents btProducts As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Public WithEvents btInvert As ToolStripButton
    Public WithEvents btTransfer As ToolStripButton
    Friend WithEvents btDespatch As ToolStripButton
    Friend WithEvents tTip As ToolTip
    Friend WithEvents btCheck As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents btFilters As ToolStripDropDownButton
    Friend WithEvents cmContext As ContextMenuStrip
    Friend WithEvents cmTransfer As ToolStripMenuItem
    Friend WithEvents cmFix As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents cmDelete As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents mnCopy As ToolStripMenuItem
    Friend WithEvents mnUrl As ToolStripMenuItem
    Friend WithEvents txFilter As TSInputBox
    Friend WithEvents TsMenu As ViewStrip
    Public WithEvents mnCreated As ToolStripButton
    Public WithEvents mnErrors As ToolStripButton
    Friend WithEvents mnProcess As ToolStripButton
    Friend WithEvents mnComplete As ToolStripButton
    Public WithEvents mnAll As ToolStripButton
    Public WithEvents LblView As ToolStripLabel
    Friend WithEvents Sep2 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
End Class
