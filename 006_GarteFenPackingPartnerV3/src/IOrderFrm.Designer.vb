<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IOrderFrm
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
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IOrderFrm))
        Me.tsView = New System.Windows.Forms.ToolStrip()
        Me.btView = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnReady = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnErrors = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProcess = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnShipped = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCompleted = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.lbInfo = New System.Windows.Forms.ToolStripLabel()
        Me.tStrip = New System.Windows.Forms.ToolStrip()
        Me.txFilter = New TSInputBox(Me.components)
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
        Me.tsView.SuspendLayout()
        Me.tStrip.SuspendLayout()
        Me.cmContext.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsView
        '
        Me.tsView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsView.CanOverflow = False
        Me.tsView.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsView.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btView, Me.lbInfo})
        Me.tsView.Location = New System.Drawing.Point(0, 47)
        Me.tsView.Name = "tsView"
        Me.tsView.Padding = New System.Windows.Forms.Padding(4, 2, 32, 0)
        Me.tsView.Size = New System.Drawing.Size(800, 33)
        Me.tsView.TabIndex = 17
        Me.tsView.Text = "View"
        '
        'btView
        '
        Me.btView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnReady, Me.mnErrors, Me.mnProcess, Me.mnShipped, Me.mnCompleted, Me.mnAll})
        Me.btView.Image = CType(resources.GetObject("btView.Image"), System.Drawing.Image)
        Me.btView.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btView.Name = "btView"
        Me.btView.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btView.Size = New System.Drawing.Size(70, 28)
        Me.btView.Text = "View"
        Me.btView.ToolTipText = "Change Record View"
        '
        'mnReady
        '
        Me.mnReady.BackColor = System.Drawing.SystemColors.Control
        Me.mnReady.Image = CType(resources.GetObject("mnReady.Image"), System.Drawing.Image)
        Me.mnReady.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnReady.Name = "mnReady"
        Me.mnReady.ShortcutKeyDisplayString = ""
        Me.mnReady.Size = New System.Drawing.Size(141, 30)
        Me.mnReady.Text = "Created"
        Me.mnReady.ToolTipText = "Show unprinted records"
        '
        'mnErrors
        '
        Me.mnErrors.Image = CType(resources.GetObject("mnErrors.Image"), System.Drawing.Image)
        Me.mnErrors.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnErrors.Name = "mnErrors"
        Me.mnErrors.Size = New System.Drawing.Size(141, 30)
        Me.mnErrors.Text = "Errors"
        Me.mnErrors.ToolTipText = "Records with errors"
        '
        'mnProcess
        '
        Me.mnProcess.Image = CType(resources.GetObject("mnProcess.Image"), System.Drawing.Image)
        Me.mnProcess.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnProcess.Name = "mnProcess"
        Me.mnProcess.Size = New System.Drawing.Size(141, 30)
        Me.mnProcess.Text = "Processing"
        '
        'mnShipped
        '
        Me.mnShipped.Image = CType(resources.GetObject("mnShipped.Image"), System.Drawing.Image)
        Me.mnShipped.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnShipped.Name = "mnShipped"
        Me.mnShipped.Size = New System.Drawing.Size(141, 30)
        Me.mnShipped.Text = "Shipped"
        '
        'mnCompleted
        '
        Me.mnCompleted.Image = CType(resources.GetObject("mnCompleted.Image"), System.Drawing.Image)
        Me.mnCompleted.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnCompleted.Name = "mnCompleted"
        Me.mnCompleted.Size = New System.Drawing.Size(141, 30)
        Me.mnCompleted.Text = "Completed"
        '
        'mnAll
        '
        Me.mnAll.BackColor = System.Drawing.SystemColors.Control
        Me.mnAll.Image = CType(resources.GetObject("mnAll.Image"), System.Drawing.Image)
        Me.mnAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnAll.Name = "mnAll"
        Me.mnAll.ShortcutKeyDisplayString = ""
        Me.mnAll.Size = New System.Drawing.Size(141, 30)
        Me.mnAll.Text = "All Orders"
        Me.mnAll.ToolTipText = "Show unprinted records"
        '
        'lbInfo
        '
        Me.lbInfo.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lbInfo.Name = "lbInfo"
        Me.lbInfo.Size = New System.Drawing.Size(96, 28)
        Me.lbInfo.Text = "Loading orders..."
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txFilter, Me.btFilters, Me.btInvert, Me.btCheck, Me.ToolStripSeparator4, Me.btNew, Me.btEdit, Me.ToolStripSeparator1, Me.btTransfer, Me.btDespatch, Me.spTransfer, Me.btProducts})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.tStrip.Size = New System.Drawing.Size(800, 47)
        Me.tStrip.TabIndex = 18
        '
        'txFilter
        '
        Me.txFilter.AcceptsReturn = True
        Me.txFilter.AcceptsTab = True
        Me.txFilter.AutoSize = False
        Me.txFilter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txFilter.ClearVisible = True
        Me.txFilter.Delay = 700
        Me.txFilter.ForeColor = System.Drawing.Color.Gray
        Me.txFilter.Name = "txFilter"
        Me.txFilter.Padding = New System.Windows.Forms.Padding(4)
        Me.txFilter.Prompt = "Filter orders"
        Me.txFilter.Size = New System.Drawing.Size(120, 47)
        '
        'btFilters
        '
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
        Me.rView.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rView.Location = New System.Drawing.Point(0, 80)
        Me.rView.Name = "rView"
        Me.rView.Size = New System.Drawing.Size(800, 520)
        Me.rView.TabIndex = 0
        '
        'IOrderFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.rView)
        Me.Controls.Add(Me.tsView)
        Me.Controls.Add(Me.tStrip)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpTopic = "Tab-Orders/orders.html"
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "IOrderFrm"
        Me.Text = "Orders"
        Me.tsView.ResumeLayout(False)
        Me.tsView.PerformLayout()
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.cmContext.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rView As RecordView
    Public WithEvents tsView As System.Windows.Forms.ToolStrip
    Friend WithEvents lbInfo As System.Windows.Forms.ToolStripLabel
    Public WithEvents tStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btEdit As System.Windows.Forms.ToolStripButton
    Public WithEvents spTransfer As System.Windows.Forms.ToolStripSeparator
    Public WithEvents btProducts As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents btInvert As System.Windows.Forms.ToolStripButton
    Public WithEvents btTransfer As System.Windows.Forms.ToolStripButton
    Friend WithEvents btDespatch As System.Windows.Forms.ToolStripButton
    Friend WithEvents tTip As System.Windows.Forms.ToolTip
    Friend WithEvents btCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents btView As System.Windows.Forms.ToolStripDropDownButton
    Public WithEvents mnReady As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnProcess As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnShipped As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnErrors As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btFilters As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnCompleted As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmContext As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmTransfer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmFix As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnUrl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txFilter As TSInputBox

End Class
