<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IExpressFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IExpressFrm))
        Me.tStrip = New System.Windows.Forms.ToolStrip()
        Me.txFilter = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.btFilters = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btInvert = New System.Windows.Forms.ToolStripButton()
        Me.btCheck = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btDownload = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnDownload = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btTransfer = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnSelected = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnTransfer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.btAction = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ErrorMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.UploadMen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.lbMessage = New System.Windows.Forms.ToolStripLabel()
        Me.btAuto = New System.Windows.Forms.ToolStripButton()
        Me.mnReady = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnErrors = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProcess = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnShipped = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnUpdating = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnFailed = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.lbInfo = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.lbErrors = New System.Windows.Forms.ToolStripLabel()
        Me.lbStatus = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.lbFailed = New System.Windows.Forms.ToolStripLabel()
        Me.tsView = New System.Windows.Forms.ToolStrip()
        Me.btView = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnHolding = New System.Windows.Forms.ToolStripMenuItem()
        Me.tTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmTransfer = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmFix = New System.Windows.Forms.ToolStripMenuItem()
        Me.spAction = New System.Windows.Forms.ToolStripSeparator()
        Me.cmUpload = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmSendAgain = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmMarkComplete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnUrl = New System.Windows.Forms.ToolStripMenuItem()
        Me.tCheck = New System.Windows.Forms.Timer(Me.components)
        Me.bgCheck = New System.ComponentModel.BackgroundWorker()
        Me.rView = New GarteFen.PackingPartnerV3.RecordView()
        Me.tStrip.SuspendLayout()
        Me.tsView.SuspendLayout()
        Me.cmContext.SuspendLayout()
        Me.SuspendLayout()
        '
        'tStrip
        '
        Me.tStrip.AllowMerge = False
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.CanOverflow = False
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txFilter, Me.btFilters, Me.btInvert, Me.btCheck, Me.ToolStripSeparator4, Me.btDownload, Me.btTransfer, Me.btAction, Me.ToolStripSeparator6, Me.lbMessage, Me.btAuto})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.tStrip.Size = New System.Drawing.Size(800, 47)
        Me.tStrip.TabIndex = 1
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
        Me.txFilter.Prompt = "Filter records"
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
        'btDownload
        '
        Me.btDownload.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnDownload, Me.ToolStripSeparator3})
        Me.btDownload.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.btDownload.Image = CType(resources.GetObject("btDownload.Image"), System.Drawing.Image)
        Me.btDownload.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.btDownload.MergeIndex = 0
        Me.btDownload.Name = "btDownload"
        Me.btDownload.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btDownload.Size = New System.Drawing.Size(69, 44)
        Me.btDownload.Text = "0 waiting"
        Me.btDownload.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btDownload.ToolTipText = "Click to download"
        '
        'mnDownload
        '
        Me.mnDownload.Image = CType(resources.GetObject("mnDownload.Image"), System.Drawing.Image)
        Me.mnDownload.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnDownload.Name = "mnDownload"
        Me.mnDownload.Size = New System.Drawing.Size(151, 26)
        Me.mnDownload.Text = "Download All"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(148, 6)
        '
        'btTransfer
        '
        Me.btTransfer.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnSelected, Me.mnTransfer, Me.ToolStripSeparator9})
        Me.btTransfer.Image = CType(resources.GetObject("btTransfer.Image"), System.Drawing.Image)
        Me.btTransfer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btTransfer.Name = "btTransfer"
        Me.btTransfer.Size = New System.Drawing.Size(62, 44)
        Me.btTransfer.Text = "Transfer"
        Me.btTransfer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btTransfer.ToolTipText = "Transfer to records"
        '
        'mnSelected
        '
        Me.mnSelected.Image = CType(resources.GetObject("mnSelected.Image"), System.Drawing.Image)
        Me.mnSelected.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnSelected.Name = "mnSelected"
        Me.mnSelected.Size = New System.Drawing.Size(168, 26)
        Me.mnSelected.Text = "Transfer Selected"
        '
        'mnTransfer
        '
        Me.mnTransfer.Image = CType(resources.GetObject("mnTransfer.Image"), System.Drawing.Image)
        Me.mnTransfer.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnTransfer.Name = "mnTransfer"
        Me.mnTransfer.Size = New System.Drawing.Size(168, 26)
        Me.mnTransfer.Text = "Transfer Filtered"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(165, 6)
        '
        'btAction
        '
        Me.btAction.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ErrorMen, Me.UploadMen})
        Me.btAction.Image = CType(resources.GetObject("btAction.Image"), System.Drawing.Image)
        Me.btAction.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btAction.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.btAction.MergeIndex = 0
        Me.btAction.Name = "btAction"
        Me.btAction.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btAction.Size = New System.Drawing.Size(56, 44)
        Me.btAction.Text = "Action"
        Me.btAction.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btAction.ToolTipText = "Mark despatched"
        '
        'ErrorMen
        '
        Me.ErrorMen.Image = CType(resources.GetObject("ErrorMen.Image"), System.Drawing.Image)
        Me.ErrorMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ErrorMen.Name = "ErrorMen"
        Me.ErrorMen.ShowShortcutKeys = False
        Me.ErrorMen.Size = New System.Drawing.Size(175, 26)
        Me.ErrorMen.Text = "Fix Record Errors"
        '
        'UploadMen
        '
        Me.UploadMen.Image = CType(resources.GetObject("UploadMen.Image"), System.Drawing.Image)
        Me.UploadMen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.UploadMen.Name = "UploadMen"
        Me.UploadMen.ShowShortcutKeys = False
        Me.UploadMen.Size = New System.Drawing.Size(175, 26)
        Me.UploadMen.Text = "Upload Despatched"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 47)
        '
        'lbMessage
        '
        Me.lbMessage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lbMessage.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lbMessage.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.lbMessage.MergeIndex = 0
        Me.lbMessage.Name = "lbMessage"
        Me.lbMessage.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.lbMessage.Size = New System.Drawing.Size(222, 44)
        Me.lbMessage.Text = "Express Collect is not active, click to start"
        '
        'btAuto
        '
        Me.btAuto.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btAuto.CheckOnClick = True
        Me.btAuto.Image = CType(resources.GetObject("btAuto.Image"), System.Drawing.Image)
        Me.btAuto.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btAuto.Margin = New System.Windows.Forms.Padding(0, 1, 4, 2)
        Me.btAuto.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.btAuto.MergeIndex = 0
        Me.btAuto.Name = "btAuto"
        Me.btAuto.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btAuto.Size = New System.Drawing.Size(38, 44)
        Me.btAuto.Text = "Auto"
        Me.btAuto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btAuto.ToolTipText = "Enable automatic download"
        '
        'mnReady
        '
        Me.mnReady.BackColor = System.Drawing.SystemColors.Control
        Me.mnReady.Image = CType(resources.GetObject("mnReady.Image"), System.Drawing.Image)
        Me.mnReady.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnReady.Name = "mnReady"
        Me.mnReady.ShortcutKeyDisplayString = ""
        Me.mnReady.Size = New System.Drawing.Size(188, 30)
        Me.mnReady.Text = "Ready"
        Me.mnReady.ToolTipText = "Records ready to transfer"
        '
        'mnErrors
        '
        Me.mnErrors.Image = CType(resources.GetObject("mnErrors.Image"), System.Drawing.Image)
        Me.mnErrors.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnErrors.Name = "mnErrors"
        Me.mnErrors.Size = New System.Drawing.Size(188, 30)
        Me.mnErrors.Text = "Errors"
        Me.mnErrors.ToolTipText = "Records with errors"
        '
        'mnProcess
        '
        Me.mnProcess.Image = CType(resources.GetObject("mnProcess.Image"), System.Drawing.Image)
        Me.mnProcess.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnProcess.Name = "mnProcess"
        Me.mnProcess.Size = New System.Drawing.Size(188, 30)
        Me.mnProcess.Text = "Processing"
        Me.mnProcess.ToolTipText = "Records being processed"
        '
        'mnShipped
        '
        Me.mnShipped.Image = CType(resources.GetObject("mnShipped.Image"), System.Drawing.Image)
        Me.mnShipped.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnShipped.Name = "mnShipped"
        Me.mnShipped.Size = New System.Drawing.Size(188, 30)
        Me.mnShipped.Text = "Shipped"
        Me.mnShipped.ToolTipText = "Shipped records"
        '
        'mnUpdating
        '
        Me.mnUpdating.Image = CType(resources.GetObject("mnUpdating.Image"), System.Drawing.Image)
        Me.mnUpdating.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnUpdating.Name = "mnUpdating"
        Me.mnUpdating.Size = New System.Drawing.Size(188, 30)
        Me.mnUpdating.Text = "Despatching"
        Me.mnUpdating.ToolTipText = "Updating despatched"
        '
        'mnFailed
        '
        Me.mnFailed.Image = CType(resources.GetObject("mnFailed.Image"), System.Drawing.Image)
        Me.mnFailed.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnFailed.Name = "mnFailed"
        Me.mnFailed.Size = New System.Drawing.Size(188, 30)
        Me.mnFailed.Text = "Failed to Despatch"
        Me.mnFailed.ToolTipText = "Failed to despatch"
        '
        'mnAll
        '
        Me.mnAll.BackColor = System.Drawing.SystemColors.Control
        Me.mnAll.Image = CType(resources.GetObject("mnAll.Image"), System.Drawing.Image)
        Me.mnAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnAll.Name = "mnAll"
        Me.mnAll.ShortcutKeyDisplayString = ""
        Me.mnAll.Size = New System.Drawing.Size(188, 30)
        Me.mnAll.Text = "All Express"
        Me.mnAll.ToolTipText = "All records in express"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'lbInfo
        '
        Me.lbInfo.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lbInfo.Name = "lbInfo"
        Me.lbInfo.Size = New System.Drawing.Size(88, 28)
        Me.lbInfo.Text = "Loading sales..."
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(13, 28)
        Me.ToolStripLabel1.Text = "-"
        '
        'lbErrors
        '
        Me.lbErrors.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lbErrors.Name = "lbErrors"
        Me.lbErrors.Size = New System.Drawing.Size(47, 28)
        Me.lbErrors.Text = "0 Errors"
        Me.lbErrors.ToolTipText = "Fix record errors"
        '
        'lbStatus
        '
        Me.lbStatus.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lbStatus.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lbStatus.Name = "lbStatus"
        Me.lbStatus.Size = New System.Drawing.Size(0, 28)
        Me.lbStatus.ToolTipText = "Click for options"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(13, 28)
        Me.ToolStripLabel2.Text = "-"
        '
        'lbFailed
        '
        Me.lbFailed.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lbFailed.Name = "lbFailed"
        Me.lbFailed.Size = New System.Drawing.Size(48, 28)
        Me.lbFailed.Text = "0 Failed"
        Me.lbFailed.ToolTipText = "Mark failed as completed"
        '
        'tsView
        '
        Me.tsView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsView.CanOverflow = False
        Me.tsView.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsView.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btView, Me.ToolStripSeparator1, Me.lbInfo, Me.ToolStripLabel1, Me.lbErrors, Me.lbStatus, Me.ToolStripLabel2, Me.lbFailed})
        Me.tsView.Location = New System.Drawing.Point(0, 47)
        Me.tsView.Name = "tsView"
        Me.tsView.Padding = New System.Windows.Forms.Padding(4, 2, 30, 0)
        Me.tsView.Size = New System.Drawing.Size(800, 33)
        Me.tsView.TabIndex = 2
        Me.tsView.Text = "View"
        '
        'btView
        '
        Me.btView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnReady, Me.mnHolding, Me.mnErrors, Me.mnProcess, Me.mnShipped, Me.mnUpdating, Me.mnFailed, Me.mnAll})
        Me.btView.Image = CType(resources.GetObject("btView.Image"), System.Drawing.Image)
        Me.btView.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btView.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btView.Name = "btView"
        Me.btView.Size = New System.Drawing.Size(70, 28)
        Me.btView.Text = "View"
        Me.btView.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btView.ToolTipText = "Change Record View"
        '
        'mnHolding
        '
        Me.mnHolding.Image = CType(resources.GetObject("mnHolding.Image"), System.Drawing.Image)
        Me.mnHolding.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnHolding.Name = "mnHolding"
        Me.mnHolding.Size = New System.Drawing.Size(188, 30)
        Me.mnHolding.Text = "Holding"
        Me.mnHolding.Visible = False
        '
        'cmContext
        '
        Me.cmContext.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmContext.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmTransfer, Me.cmFix, Me.spAction, Me.cmUpload, Me.cmSendAgain, Me.cmMarkComplete, Me.ToolStripSeparator7, Me.cmDelete, Me.ToolStripSeparator2, Me.mnCopy, Me.mnUrl})
        Me.cmContext.Name = "mContext"
        Me.cmContext.Size = New System.Drawing.Size(218, 230)
        '
        'cmTransfer
        '
        Me.cmTransfer.Image = CType(resources.GetObject("cmTransfer.Image"), System.Drawing.Image)
        Me.cmTransfer.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmTransfer.Name = "cmTransfer"
        Me.cmTransfer.Size = New System.Drawing.Size(217, 26)
        Me.cmTransfer.Text = "Transfer to Records"
        '
        'cmFix
        '
        Me.cmFix.Image = CType(resources.GetObject("cmFix.Image"), System.Drawing.Image)
        Me.cmFix.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmFix.Name = "cmFix"
        Me.cmFix.Size = New System.Drawing.Size(217, 26)
        Me.cmFix.Text = "Fix Record Errors"
        '
        'spAction
        '
        Me.spAction.Name = "spAction"
        Me.spAction.Size = New System.Drawing.Size(214, 6)
        '
        'cmUpload
        '
        Me.cmUpload.Image = CType(resources.GetObject("cmUpload.Image"), System.Drawing.Image)
        Me.cmUpload.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmUpload.Name = "cmUpload"
        Me.cmUpload.Size = New System.Drawing.Size(217, 26)
        Me.cmUpload.Text = "Upload Despatched"
        '
        'cmSendAgain
        '
        Me.cmSendAgain.Image = CType(resources.GetObject("cmSendAgain.Image"), System.Drawing.Image)
        Me.cmSendAgain.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmSendAgain.Name = "cmSendAgain"
        Me.cmSendAgain.Size = New System.Drawing.Size(217, 26)
        Me.cmSendAgain.Text = "Upload Despatched Again"
        '
        'cmMarkComplete
        '
        Me.cmMarkComplete.Image = CType(resources.GetObject("cmMarkComplete.Image"), System.Drawing.Image)
        Me.cmMarkComplete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmMarkComplete.Name = "cmMarkComplete"
        Me.cmMarkComplete.Size = New System.Drawing.Size(217, 26)
        Me.cmMarkComplete.Text = "Mark Failed as Completed"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(214, 6)
        '
        'cmDelete
        '
        Me.cmDelete.Image = CType(resources.GetObject("cmDelete.Image"), System.Drawing.Image)
        Me.cmDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmDelete.Name = "cmDelete"
        Me.cmDelete.Size = New System.Drawing.Size(217, 26)
        Me.cmDelete.Text = "Delete Selected Records"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(214, 6)
        '
        'mnCopy
        '
        Me.mnCopy.Enabled = False
        Me.mnCopy.Image = My.Resources.Resources.copy
        Me.mnCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnCopy.Name = "mnCopy"
        Me.mnCopy.Size = New System.Drawing.Size(217, 26)
        Me.mnCopy.Text = "Copy"
        '
        'mnUrl
        '
        Me.mnUrl.Image = CType(resources.GetObject("mnUrl.Image"), System.Drawing.Image)
        Me.mnUrl.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnUrl.Name = "mnUrl"
        Me.mnUrl.Size = New System.Drawing.Size(217, 26)
        Me.mnUrl.Text = "Copy Link"
        Me.mnUrl.Visible = False
        '
        'tCheck
        '
        Me.tCheck.Interval = 60000
        '
        'bgCheck
        '
        Me.bgCheck.WorkerReportsProgress = True
        '
        'rView
        '
        Me.rView.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.rView.ContextMenuStrip = Me.cmContext
        Me.rView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rView.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rView.Location = New System.Drawing.Point(0, 80)
        Me.rView.Name = "rView"
        Me.rView.Size = New System.Drawing.Size(800, 520)
        Me.rView.TabIndex = 0
        '
        'IExpressFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.rView)
        Me.Controls.Add(Me.tsView)
        Me.Controls.Add(Me.tStrip)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpTopic = "Tab-Express/express.html"
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "IExpressFrm"
        Me.ShowInTaskbar = False
        Me.Text = "Express"
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.tsView.ResumeLayout(False)
        Me.tsView.PerformLayout()
        Me.cmContext.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rView As GarteFen.PackingPartnerV3.RecordView
    Public WithEvents tsView As System.Windows.Forms.ToolStrip
    Public WithEvents tStrip As System.Windows.Forms.ToolStrip
    Public WithEvents btInvert As System.Windows.Forms.ToolStripButton
    Friend WithEvents tTip As System.Windows.Forms.ToolTip
    Friend WithEvents cmContext As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmTransfer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tCheck As System.Windows.Forms.Timer
    Friend WithEvents bgCheck As System.ComponentModel.BackgroundWorker
    Public WithEvents btView As System.Windows.Forms.ToolStripDropDownButton
    Public WithEvents mnReady As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnErrors As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnUrl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmMarkComplete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents spAction As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmSendAgain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmFix As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnDownload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents btTransfer As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnTransfer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents btAction As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ErrorMen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UploadMen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents btAuto As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmUpload As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnHolding As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents lbInfo As System.Windows.Forms.ToolStripLabel
    Public WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnProcess As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents lbErrors As System.Windows.Forms.ToolStripLabel
    Public WithEvents mnShipped As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnUpdating As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents lbStatus As System.Windows.Forms.ToolStripLabel
    Public WithEvents mnFailed As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Public WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Public WithEvents lbFailed As System.Windows.Forms.ToolStripLabel
    Public WithEvents btCheck As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents lbMessage As System.Windows.Forms.ToolStripLabel
    Public WithEvents btDownload As System.Windows.Forms.ToolStripDropDownButton
    Public WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents btFilters As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents txFilter As GarteFen.PackingPartnerV3.TSInputBox
End Class
