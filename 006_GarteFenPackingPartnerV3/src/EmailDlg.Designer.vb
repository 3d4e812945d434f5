<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmailDlg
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EmailDlg))
        Me.Status = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.tSubject = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.lbSubject = New System.Windows.Forms.ToolStripLabel()
        Me.txSubject = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.txReply = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.lbReply = New System.Windows.Forms.ToolStripLabel()
        Me.txFrom = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.lbFrom = New System.Windows.Forms.ToolStripLabel()
        Me.txName = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.lbName = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.btClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.btCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btPreview = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.btCut = New System.Windows.Forms.ToolStripButton()
        Me.btCopy = New System.Windows.Forms.ToolStripButton()
        Me.btPaste = New System.Windows.Forms.ToolStripButton()
        Me.btClear = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btUndo = New System.Windows.Forms.ToolStripButton()
        Me.btRedo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btParagraph = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnLeft = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCentre = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnFull = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnIncrease = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnDecrease = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnNumbered = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnBulleted = New System.Windows.Forms.ToolStripMenuItem()
        Me.btTable = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnInsertTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnTableEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnRows = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnRowAbove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnRowBelow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnRemRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCols = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnColLeft = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnColRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnRemCol = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCells = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMergeCell = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnSplitCell = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCustomer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnDelivery = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnDates = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnInvoice = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnLists = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCarrier = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnOther = New System.Windows.Forms.ToolStripMenuItem()
        Me.btImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.btLink = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.btRule = New System.Windows.Forms.ToolStripMenuItem()
        Me.btPage = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmPageColour = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnPageColour = New GarteFen.PackingPartnerV3.TSColourPicker()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btAttach = New System.Windows.Forms.ToolStripMenuItem()
        Me.btDetach = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmTextColour = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnTextColour = New GarteFen.PackingPartnerV3.TSColourPicker()
        Me.btColour = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btSource = New System.Windows.Forms.ToolStripButton()
        Me.btPlain = New System.Windows.Forms.ToolStripButton()
        Me.lbLayout = New System.Windows.Forms.ToolStripLabel()
        Me.tStrip = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.btBold = New System.Windows.Forms.ToolStripMenuItem()
        Me.btItalic = New System.Windows.Forms.ToolStripMenuItem()
        Me.btUline = New System.Windows.Forms.ToolStripMenuItem()
        Me.btHelp = New System.Windows.Forms.ToolStripButton()
        Me.wbEdit = New System.Windows.Forms.WebBrowser()
        Me.tSubject.SuspendLayout()
        Me.cmPageColour.SuspendLayout()
        Me.cmTextColour.SuspendLayout()
        Me.tStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'Status
        '
        Me.Status.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Status.Location = New System.Drawing.Point(0, 539)
        Me.Status.Name = "Status"
        Me.Status.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.Status.Size = New System.Drawing.Size(964, 22)
        Me.Status.TabIndex = 2
        Me.Status.Text = "StatusStrip1"
        '
        'tSubject
        '
        Me.tSubject.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tSubject.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tSubject.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbSubject, Me.txSubject, Me.txReply, Me.lbReply, Me.txFrom, Me.lbFrom, Me.txName, Me.lbName})
        Me.tSubject.Location = New System.Drawing.Point(0, 51)
        Me.tSubject.Name = "tSubject"
        Me.tSubject.Padding = New System.Windows.Forms.Padding(2)
        Me.tSubject.Size = New System.Drawing.Size(964, 30)
        Me.tSubject.TabIndex = 3
        Me.tSubject.Text = "ToolStrip1"
        '
        'lbSubject
        '
        Me.lbSubject.Name = "lbSubject"
        Me.lbSubject.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.lbSubject.Size = New System.Drawing.Size(47, 23)
        Me.lbSubject.Text = "Subject"
        Me.lbSubject.ToolTipText = "Email subject"
        '
        'txSubject
        '
        Me.txSubject.AcceptsReturn = True
        Me.txSubject.AcceptsTab = True
        Me.txSubject.AutoSize = False
        Me.txSubject.BackColor = System.Drawing.SystemColors.Window
        Me.txSubject.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txSubject.ClearVisible = False
        Me.txSubject.Delay = 700
        Me.txSubject.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txSubject.MinWidth = 100
        Me.txSubject.Name = "txSubject"
        Me.txSubject.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.txSubject.Padding = New System.Windows.Forms.Padding(4)
        Me.txSubject.Prompt = Nothing
        Me.txSubject.SelectOnFocus = True
        Me.txSubject.Size = New System.Drawing.Size(235, 26)
        Me.txSubject.ToolTipText = "Email subject"
        '
        'txReply
        '
        Me.txReply.AcceptsReturn = True
        Me.txReply.AcceptsTab = True
        Me.txReply.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.txReply.AutoSize = False
        Me.txReply.BackColor = System.Drawing.SystemColors.Window
        Me.txReply.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txReply.ClearVisible = False
        Me.txReply.Delay = 700
        Me.txReply.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txReply.MinWidth = 100
        Me.txReply.Name = "txReply"
        Me.txReply.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.txReply.Padding = New System.Windows.Forms.Padding(4)
        Me.txReply.Prompt = Nothing
        Me.txReply.SelectOnFocus = True
        Me.txReply.Size = New System.Drawing.Size(150, 26)
        Me.txReply.ToolTipText = "Reply email"
        '
        'lbReply
        '
        Me.lbReply.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lbReply.Name = "lbReply"
        Me.lbReply.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.lbReply.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.lbReply.Size = New System.Drawing.Size(39, 23)
        Me.lbReply.Text = "Reply"
        Me.lbReply.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbReply.ToolTipText = "Reply email"
        '
        'txFrom
        '
        Me.txFrom.AcceptsReturn = True
        Me.txFrom.AcceptsTab = True
        Me.txFrom.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.txFrom.AutoSize = False
        Me.txFrom.BackColor = System.Drawing.SystemColors.Window
        Me.txFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txFrom.ClearVisible = False
        Me.txFrom.Delay = 700
        Me.txFrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txFrom.MinWidth = 100
        Me.txFrom.Name = "txFrom"
        Me.txFrom.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.txFrom.Padding = New System.Windows.Forms.Padding(4)
        Me.txFrom.Prompt = Nothing
        Me.txFrom.SelectOnFocus = True
        Me.txFrom.Size = New System.Drawing.Size(150, 26)
        Me.txFrom.ToolTipText = "Sender email"
        '
        'lbFrom
        '
        Me.lbFrom.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lbFrom.Name = "lbFrom"
        Me.lbFrom.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.lbFrom.Size = New System.Drawing.Size(35, 23)
        Me.lbFrom.Text = "From"
        Me.lbFrom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbFrom.ToolTipText = "Sender email"
        '
        'txName
        '
        Me.txName.AcceptsReturn = True
        Me.txName.AcceptsTab = True
        Me.txName.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.txName.AutoSize = False
        Me.txName.BackColor = System.Drawing.SystemColors.Window
        Me.txName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txName.ClearVisible = False
        Me.txName.Delay = 700
        Me.txName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txName.MinWidth = 100
        Me.txName.Name = "txName"
        Me.txName.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.txName.Padding = New System.Windows.Forms.Padding(4)
        Me.txName.Prompt = Nothing
        Me.txName.SelectOnFocus = True
        Me.txName.Size = New System.Drawing.Size(150, 26)
        Me.txName.ToolTipText = "Sender name"
        '
        'lbName
        '
        Me.lbName.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lbName.Name = "lbName"
        Me.lbName.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.lbName.Size = New System.Drawing.Size(39, 23)
        Me.lbName.Text = "Name"
        Me.lbName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbName.ToolTipText = "Sender name"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btSave, Me.btClose, Me.ToolStripSeparator11, Me.btCancel})
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(45, 44)
        Me.ToolStripButton2.Text = "Save"
        Me.ToolStripButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btSave
        '
        Me.btSave.Image = CType(resources.GetObject("btSave.Image"), System.Drawing.Image)
        Me.btSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(162, 30)
        Me.btSave.Text = "Save"
        Me.btSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btClose
        '
        Me.btClose.Image = CType(resources.GetObject("btClose.Image"), System.Drawing.Image)
        Me.btClose.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(162, 30)
        Me.btClose.Text = "Save and Close"
        Me.btClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(159, 6)
        '
        'btCancel
        '
        Me.btCancel.Image = CType(resources.GetObject("btCancel.Image"), System.Drawing.Image)
        Me.btCancel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(162, 30)
        Me.btCancel.Text = "Close"
        Me.btCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 47)
        '
        'btPreview
        '
        Me.btPreview.Image = CType(resources.GetObject("btPreview.Image"), System.Drawing.Image)
        Me.btPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPreview.Name = "btPreview"
        Me.btPreview.Size = New System.Drawing.Size(53, 44)
        Me.btPreview.Text = "Preview"
        Me.btPreview.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 47)
        '
        'btCut
        '
        Me.btCut.Image = CType(resources.GetObject("btCut.Image"), System.Drawing.Image)
        Me.btCut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btCut.Name = "btCut"
        Me.btCut.Size = New System.Drawing.Size(30, 44)
        Me.btCut.Text = "Cut"
        Me.btCut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btCopy
        '
        Me.btCopy.Image = CType(resources.GetObject("btCopy.Image"), System.Drawing.Image)
        Me.btCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btCopy.Name = "btCopy"
        Me.btCopy.Size = New System.Drawing.Size(39, 44)
        Me.btCopy.Text = "Copy"
        Me.btCopy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btPaste
        '
        Me.btPaste.Image = CType(resources.GetObject("btPaste.Image"), System.Drawing.Image)
        Me.btPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPaste.Name = "btPaste"
        Me.btPaste.Size = New System.Drawing.Size(40, 44)
        Me.btPaste.Text = "Paste"
        Me.btPaste.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btClear
        '
        Me.btClear.Image = CType(resources.GetObject("btClear.Image"), System.Drawing.Image)
        Me.btClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btClear.Name = "btClear"
        Me.btClear.Size = New System.Drawing.Size(38, 44)
        Me.btClear.Text = "Clear"
        Me.btClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btClear.ToolTipText = "Clear format"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 47)
        '
        'btUndo
        '
        Me.btUndo.Image = CType(resources.GetObject("btUndo.Image"), System.Drawing.Image)
        Me.btUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btUndo.Name = "btUndo"
        Me.btUndo.Size = New System.Drawing.Size(41, 44)
        Me.btUndo.Text = "Undo"
        Me.btUndo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btRedo
        '
        Me.btRedo.Image = CType(resources.GetObject("btRedo.Image"), System.Drawing.Image)
        Me.btRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btRedo.Name = "btRedo"
        Me.btRedo.Size = New System.Drawing.Size(39, 44)
        Me.btRedo.Text = "Redo"
        Me.btRedo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 47)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 47)
        '
        'btParagraph
        '
        Me.btParagraph.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnLeft, Me.mnRight, Me.mnCentre, Me.mnFull, Me.ToolStripSeparator9, Me.mnIncrease, Me.mnDecrease, Me.ToolStripSeparator7, Me.mnNumbered, Me.mnBulleted})
        Me.btParagraph.Image = CType(resources.GetObject("btParagraph.Image"), System.Drawing.Image)
        Me.btParagraph.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btParagraph.Name = "btParagraph"
        Me.btParagraph.Size = New System.Drawing.Size(58, 44)
        Me.btParagraph.Text = "Format"
        Me.btParagraph.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btParagraph.ToolTipText = "Paragraph format"
        '
        'mnLeft
        '
        Me.mnLeft.Image = CType(resources.GetObject("mnLeft.Image"), System.Drawing.Image)
        Me.mnLeft.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnLeft.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnLeft.Name = "mnLeft"
        Me.mnLeft.ShowShortcutKeys = False
        Me.mnLeft.Size = New System.Drawing.Size(156, 26)
        Me.mnLeft.Text = "Left"
        '
        'mnRight
        '
        Me.mnRight.Image = CType(resources.GetObject("mnRight.Image"), System.Drawing.Image)
        Me.mnRight.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnRight.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnRight.Name = "mnRight"
        Me.mnRight.ShowShortcutKeys = False
        Me.mnRight.Size = New System.Drawing.Size(156, 26)
        Me.mnRight.Text = "Right"
        '
        'mnCentre
        '
        Me.mnCentre.Image = CType(resources.GetObject("mnCentre.Image"), System.Drawing.Image)
        Me.mnCentre.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnCentre.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnCentre.Name = "mnCentre"
        Me.mnCentre.ShowShortcutKeys = False
        Me.mnCentre.Size = New System.Drawing.Size(156, 26)
        Me.mnCentre.Text = "Center"
        '
        'mnFull
        '
        Me.mnFull.Image = CType(resources.GetObject("mnFull.Image"), System.Drawing.Image)
        Me.mnFull.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnFull.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnFull.Name = "mnFull"
        Me.mnFull.ShowShortcutKeys = False
        Me.mnFull.Size = New System.Drawing.Size(156, 26)
        Me.mnFull.Text = "Full"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(153, 6)
        '
        'mnIncrease
        '
        Me.mnIncrease.Image = CType(resources.GetObject("mnIncrease.Image"), System.Drawing.Image)
        Me.mnIncrease.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnIncrease.Name = "mnIncrease"
        Me.mnIncrease.ShowShortcutKeys = False
        Me.mnIncrease.Size = New System.Drawing.Size(156, 26)
        Me.mnIncrease.Text = "Increase Indent"
        '
        'mnDecrease
        '
        Me.mnDecrease.Image = CType(resources.GetObject("mnDecrease.Image"), System.Drawing.Image)
        Me.mnDecrease.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnDecrease.Name = "mnDecrease"
        Me.mnDecrease.ShowShortcutKeys = False
        Me.mnDecrease.Size = New System.Drawing.Size(156, 26)
        Me.mnDecrease.Text = "Decrease Indent"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(153, 6)
        '
        'mnNumbered
        '
        Me.mnNumbered.Image = CType(resources.GetObject("mnNumbered.Image"), System.Drawing.Image)
        Me.mnNumbered.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnNumbered.Name = "mnNumbered"
        Me.mnNumbered.ShowShortcutKeys = False
        Me.mnNumbered.Size = New System.Drawing.Size(156, 26)
        Me.mnNumbered.Text = "Numbered list"
        '
        'mnBulleted
        '
        Me.mnBulleted.Image = CType(resources.GetObject("mnBulleted.Image"), System.Drawing.Image)
        Me.mnBulleted.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnBulleted.Name = "mnBulleted"
        Me.mnBulleted.ShowShortcutKeys = False
        Me.mnBulleted.Size = New System.Drawing.Size(156, 26)
        Me.mnBulleted.Text = "Bulleted List"
        '
        'btTable
        '
        Me.btTable.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnInsertTable, Me.mnTableEdit, Me.ToolStripSeparator6, Me.mnRows, Me.mnCols, Me.mnCells})
        Me.btTable.Image = CType(resources.GetObject("btTable.Image"), System.Drawing.Image)
        Me.btTable.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btTable.Name = "btTable"
        Me.btTable.Size = New System.Drawing.Size(48, 44)
        Me.btTable.Text = "Table"
        Me.btTable.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btTable.ToolTipText = "Table options"
        '
        'mnInsertTable
        '
        Me.mnInsertTable.Image = CType(resources.GetObject("mnInsertTable.Image"), System.Drawing.Image)
        Me.mnInsertTable.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnInsertTable.Name = "mnInsertTable"
        Me.mnInsertTable.ShowShortcutKeys = False
        Me.mnInsertTable.Size = New System.Drawing.Size(130, 26)
        Me.mnInsertTable.Text = "Create new"
        '
        'mnTableEdit
        '
        Me.mnTableEdit.Image = CType(resources.GetObject("mnTableEdit.Image"), System.Drawing.Image)
        Me.mnTableEdit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnTableEdit.Name = "mnTableEdit"
        Me.mnTableEdit.ShowShortcutKeys = False
        Me.mnTableEdit.Size = New System.Drawing.Size(130, 26)
        Me.mnTableEdit.Text = "Properties"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(127, 6)
        '
        'mnRows
        '
        Me.mnRows.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnRowAbove, Me.mnRowBelow, Me.mnRemRow})
        Me.mnRows.Image = CType(resources.GetObject("mnRows.Image"), System.Drawing.Image)
        Me.mnRows.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnRows.Name = "mnRows"
        Me.mnRows.ShowShortcutKeys = False
        Me.mnRows.Size = New System.Drawing.Size(130, 26)
        Me.mnRows.Text = "Rows"
        '
        'mnRowAbove
        '
        Me.mnRowAbove.Image = CType(resources.GetObject("mnRowAbove.Image"), System.Drawing.Image)
        Me.mnRowAbove.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnRowAbove.Name = "mnRowAbove"
        Me.mnRowAbove.Size = New System.Drawing.Size(137, 26)
        Me.mnRowAbove.Text = "Add above"
        '
        'mnRowBelow
        '
        Me.mnRowBelow.Image = CType(resources.GetObject("mnRowBelow.Image"), System.Drawing.Image)
        Me.mnRowBelow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnRowBelow.Name = "mnRowBelow"
        Me.mnRowBelow.Size = New System.Drawing.Size(137, 26)
        Me.mnRowBelow.Text = "Add below"
        '
        'mnRemRow
        '
        Me.mnRemRow.Image = CType(resources.GetObject("mnRemRow.Image"), System.Drawing.Image)
        Me.mnRemRow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnRemRow.Name = "mnRemRow"
        Me.mnRemRow.Size = New System.Drawing.Size(137, 26)
        Me.mnRemRow.Text = "Remove"
        '
        'mnCols
        '
        Me.mnCols.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnColLeft, Me.mnColRight, Me.mnRemCol})
        Me.mnCols.Image = CType(resources.GetObject("mnCols.Image"), System.Drawing.Image)
        Me.mnCols.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnCols.Name = "mnCols"
        Me.mnCols.ShowShortcutKeys = False
        Me.mnCols.Size = New System.Drawing.Size(130, 26)
        Me.mnCols.Text = "Columns"
        '
        'mnColLeft
        '
        Me.mnColLeft.Image = CType(resources.GetObject("mnColLeft.Image"), System.Drawing.Image)
        Me.mnColLeft.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnColLeft.Name = "mnColLeft"
        Me.mnColLeft.Size = New System.Drawing.Size(130, 26)
        Me.mnColLeft.Text = "Add left"
        '
        'mnColRight
        '
        Me.mnColRight.Image = CType(resources.GetObject("mnColRight.Image"), System.Drawing.Image)
        Me.mnColRight.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnColRight.Name = "mnColRight"
        Me.mnColRight.Size = New System.Drawing.Size(130, 26)
        Me.mnColRight.Text = "Add right"
        '
        'mnRemCol
        '
        Me.mnRemCol.Image = CType(resources.GetObject("mnRemCol.Image"), System.Drawing.Image)
        Me.mnRemCol.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnRemCol.Name = "mnRemCol"
        Me.mnRemCol.Size = New System.Drawing.Size(130, 26)
        Me.mnRemCol.Text = "Remove"
        '
        'mnCells
        '
        Me.mnCells.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnMergeCell, Me.mnSplitCell})
        Me.mnCells.Image = CType(resources.GetObject("mnCells.Image"), System.Drawing.Image)
        Me.mnCells.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnCells.Name = "mnCells"
        Me.mnCells.ShowShortcutKeys = False
        Me.mnCells.Size = New System.Drawing.Size(130, 26)
        Me.mnCells.Text = "Cells"
        '
        'mnMergeCell
        '
        Me.mnMergeCell.Image = CType(resources.GetObject("mnMergeCell.Image"), System.Drawing.Image)
        Me.mnMergeCell.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnMergeCell.Name = "mnMergeCell"
        Me.mnMergeCell.ShowShortcutKeys = False
        Me.mnMergeCell.Size = New System.Drawing.Size(106, 26)
        Me.mnMergeCell.Text = "Merge"
        '
        'mnSplitCell
        '
        Me.mnSplitCell.Image = CType(resources.GetObject("mnSplitCell.Image"), System.Drawing.Image)
        Me.mnSplitCell.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnSplitCell.Name = "mnSplitCell"
        Me.mnSplitCell.ShowShortcutKeys = False
        Me.mnSplitCell.Size = New System.Drawing.Size(106, 26)
        Me.mnSplitCell.Text = "Split"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton2, Me.btImage, Me.btLink, Me.ToolStripSeparator10, Me.btRule, Me.btPage, Me.ToolStripSeparator4, Me.btAttach, Me.btDetach})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(50, 44)
        Me.ToolStripDropDownButton1.Text = "Insert"
        Me.ToolStripDropDownButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnCustomer, Me.mnDelivery, Me.mnRecord, Me.mnDates, Me.mnInvoice, Me.mnLists, Me.mnCarrier, Me.mnOther})
        Me.ToolStripDropDownButton2.Image = CType(resources.GetObject("ToolStripDropDownButton2.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripDropDownButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        Me.ToolStripDropDownButton2.Size = New System.Drawing.Size(185, 26)
        Me.ToolStripDropDownButton2.Text = "Insert field"
        Me.ToolStripDropDownButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripDropDownButton2.ToolTipText = "Insert field"
        '
        'mnCustomer
        '
        Me.mnCustomer.Name = "mnCustomer"
        Me.mnCustomer.ShowShortcutKeys = False
        Me.mnCustomer.Size = New System.Drawing.Size(118, 22)
        Me.mnCustomer.Text = "Customer"
        '
        'mnDelivery
        '
        Me.mnDelivery.Name = "mnDelivery"
        Me.mnDelivery.ShowShortcutKeys = False
        Me.mnDelivery.Size = New System.Drawing.Size(118, 22)
        Me.mnDelivery.Text = "Delivery"
        '
        'mnRecord
        '
        Me.mnRecord.Name = "mnRecord"
        Me.mnRecord.ShowShortcutKeys = False
        Me.mnRecord.Size = New System.Drawing.Size(118, 22)
        Me.mnRecord.Text = "Record"
        '
        'mnDates
        '
        Me.mnDates.Name = "mnDates"
        Me.mnDates.Size = New System.Drawing.Size(118, 22)
        Me.mnDates.Text = "Dates"
        '
        'mnInvoice
        '
        Me.mnInvoice.Name = "mnInvoice"
        Me.mnInvoice.ShowShortcutKeys = False
        Me.mnInvoice.Size = New System.Drawing.Size(118, 22)
        Me.mnInvoice.Text = "Invoice"
        '
        'mnLists
        '
        Me.mnLists.Name = "mnLists"
        Me.mnLists.ShowShortcutKeys = False
        Me.mnLists.Size = New System.Drawing.Size(118, 22)
        Me.mnLists.Text = "Lists"
        '
        'mnCarrier
        '
        Me.mnCarrier.Name = "mnCarrier"
        Me.mnCarrier.ShowShortcutKeys = False
        Me.mnCarrier.Size = New System.Drawing.Size(118, 22)
        Me.mnCarrier.Text = "Carrier"
        '
        'mnOther
        '
        Me.mnOther.Name = "mnOther"
        Me.mnOther.ShowShortcutKeys = False
        Me.mnOther.Size = New System.Drawing.Size(118, 22)
        Me.mnOther.Text = "Other"
        '
        'btImage
        '
        Me.btImage.Image = CType(resources.GetObject("btImage.Image"), System.Drawing.Image)
        Me.btImage.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btImage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btImage.Name = "btImage"
        Me.btImage.Size = New System.Drawing.Size(185, 26)
        Me.btImage.Text = "Image"
        Me.btImage.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btImage.ToolTipText = "Insert image"
        '
        'btLink
        '
        Me.btLink.Image = CType(resources.GetObject("btLink.Image"), System.Drawing.Image)
        Me.btLink.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btLink.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btLink.Name = "btLink"
        Me.btLink.Size = New System.Drawing.Size(185, 26)
        Me.btLink.Text = "Link"
        Me.btLink.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btLink.ToolTipText = "Insert link"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(182, 6)
        '
        'btRule
        '
        Me.btRule.Image = CType(resources.GetObject("btRule.Image"), System.Drawing.Image)
        Me.btRule.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btRule.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btRule.Name = "btRule"
        Me.btRule.Size = New System.Drawing.Size(185, 26)
        Me.btRule.Text = "Horizontal rule"
        Me.btRule.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btPage
        '
        Me.btPage.DropDown = Me.cmPageColour
        Me.btPage.Image = CType(resources.GetObject("btPage.Image"), System.Drawing.Image)
        Me.btPage.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPage.Name = "btPage"
        Me.btPage.Size = New System.Drawing.Size(185, 26)
        Me.btPage.Text = "Page colour"
        Me.btPage.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmPageColour
        '
        Me.cmPageColour.BackColor = System.Drawing.Color.White
        Me.cmPageColour.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnPageColour})
        Me.cmPageColour.MaximumSize = New System.Drawing.Size(224, 0)
        Me.cmPageColour.Name = "MenColor"
        Me.cmPageColour.OwnerItem = Me.btPage
        Me.cmPageColour.ShowImageMargin = False
        Me.cmPageColour.Size = New System.Drawing.Size(224, 140)
        '
        'mnPageColour
        '
        Me.mnPageColour.BackColor = System.Drawing.Color.White
        Me.mnPageColour.Colour = System.Drawing.Color.Empty
        Me.mnPageColour.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnPageColour.Margin = New System.Windows.Forms.Padding(0)
        Me.mnPageColour.Name = "mnPageColour"
        Me.mnPageColour.Padding = New System.Windows.Forms.Padding(0, 0, 0, 12)
        Me.mnPageColour.PastelColours = False
        Me.mnPageColour.Size = New System.Drawing.Size(204, 136)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(182, 6)
        Me.ToolStripSeparator4.Visible = False
        '
        'btAttach
        '
        Me.btAttach.Image = CType(resources.GetObject("btAttach.Image"), System.Drawing.Image)
        Me.btAttach.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btAttach.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btAttach.Name = "btAttach"
        Me.btAttach.Size = New System.Drawing.Size(185, 26)
        Me.btAttach.Text = "Add attachment"
        Me.btAttach.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btAttach.ToolTipText = "Attach file"
        Me.btAttach.Visible = False
        '
        'btDetach
        '
        Me.btDetach.Image = CType(resources.GetObject("btDetach.Image"), System.Drawing.Image)
        Me.btDetach.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btDetach.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btDetach.Name = "btDetach"
        Me.btDetach.Size = New System.Drawing.Size(185, 26)
        Me.btDetach.Text = "Remove attachment"
        Me.btDetach.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btDetach.ToolTipText = "Detach file"
        Me.btDetach.Visible = False
        '
        'cmTextColour
        '
        Me.cmTextColour.BackColor = System.Drawing.Color.White
        Me.cmTextColour.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnTextColour})
        Me.cmTextColour.MaximumSize = New System.Drawing.Size(224, 0)
        Me.cmTextColour.Name = "MenColor"
        Me.cmTextColour.OwnerItem = Me.btColour
        Me.cmTextColour.ShowImageMargin = False
        Me.cmTextColour.Size = New System.Drawing.Size(224, 140)
        '
        'mnTextColour
        '
        Me.mnTextColour.BackColor = System.Drawing.Color.White
        Me.mnTextColour.Colour = System.Drawing.Color.Empty
        Me.mnTextColour.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnTextColour.Margin = New System.Windows.Forms.Padding(0)
        Me.mnTextColour.Name = "mnTextColour"
        Me.mnTextColour.Padding = New System.Windows.Forms.Padding(0, 0, 0, 12)
        Me.mnTextColour.PastelColours = False
        Me.mnTextColour.Size = New System.Drawing.Size(204, 136)
        '
        'btColour
        '
        Me.btColour.DropDown = Me.cmTextColour
        Me.btColour.Image = CType(resources.GetObject("btColour.Image"), System.Drawing.Image)
        Me.btColour.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btColour.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btColour.Name = "btColour"
        Me.btColour.Size = New System.Drawing.Size(139, 26)
        Me.btColour.Text = "Text Colour"
        Me.btColour.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(6, 47)
        '
        'btSource
        '
        Me.btSource.Image = CType(resources.GetObject("btSource.Image"), System.Drawing.Image)
        Me.btSource.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSource.Name = "btSource"
        Me.btSource.Size = New System.Drawing.Size(48, 44)
        Me.btSource.Text = "Source"
        Me.btSource.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btSource.ToolTipText = "Edit HTML"
        '
        'btPlain
        '
        Me.btPlain.Image = CType(resources.GetObject("btPlain.Image"), System.Drawing.Image)
        Me.btPlain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPlain.Name = "btPlain"
        Me.btPlain.Size = New System.Drawing.Size(38, 44)
        Me.btPlain.Text = "Plain"
        Me.btPlain.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btPlain.ToolTipText = "Edit plain text"
        '
        'lbLayout
        '
        Me.lbLayout.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lbLayout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.lbLayout.IsLink = True
        Me.lbLayout.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lbLayout.Name = "lbLayout"
        Me.lbLayout.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.lbLayout.Size = New System.Drawing.Size(0, 44)
        Me.lbLayout.Visible = False
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.CanOverflow = False
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2, Me.ToolStripSeparator5, Me.btPreview, Me.toolStripSeparator, Me.btCut, Me.btCopy, Me.btPaste, Me.btClear, Me.toolStripSeparator1, Me.btUndo, Me.btRedo, Me.ToolStripSeparator2, Me.ToolStripButton3, Me.ToolStripSeparator3, Me.btParagraph, Me.btTable, Me.ToolStripDropDownButton1, Me.ToolStripButton1, Me.btSource, Me.btPlain, Me.lbLayout, Me.btHelp})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(2)
        Me.tStrip.Size = New System.Drawing.Size(964, 51)
        Me.tStrip.Stretch = True
        Me.tStrip.TabIndex = 0
        Me.tStrip.Text = "ToolStrip1"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btFont, Me.btColour, Me.ToolStripSeparator8, Me.btBold, Me.btItalic, Me.btUline})
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(42, 44)
        Me.ToolStripButton3.Text = "Text"
        Me.ToolStripButton3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btFont
        '
        Me.btFont.Image = CType(resources.GetObject("btFont.Image"), System.Drawing.Image)
        Me.btFont.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btFont.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFont.Name = "btFont"
        Me.btFont.Size = New System.Drawing.Size(139, 26)
        Me.btFont.Text = "Font"
        Me.btFont.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(136, 6)
        '
        'btBold
        '
        Me.btBold.Image = CType(resources.GetObject("btBold.Image"), System.Drawing.Image)
        Me.btBold.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btBold.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btBold.Name = "btBold"
        Me.btBold.Size = New System.Drawing.Size(139, 26)
        Me.btBold.Text = "Bold"
        Me.btBold.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btItalic
        '
        Me.btItalic.Image = CType(resources.GetObject("btItalic.Image"), System.Drawing.Image)
        Me.btItalic.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btItalic.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btItalic.Name = "btItalic"
        Me.btItalic.Size = New System.Drawing.Size(139, 26)
        Me.btItalic.Text = "Italic"
        Me.btItalic.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btUline
        '
        Me.btUline.Image = CType(resources.GetObject("btUline.Image"), System.Drawing.Image)
        Me.btUline.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btUline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btUline.Name = "btUline"
        Me.btUline.Size = New System.Drawing.Size(139, 26)
        Me.btUline.Text = "Underline"
        Me.btUline.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btHelp
        '
        Me.btHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btHelp.Image = CType(resources.GetObject("btHelp.Image"), System.Drawing.Image)
        Me.btHelp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btHelp.Name = "btHelp"
        Me.btHelp.Size = New System.Drawing.Size(37, 44)
        Me.btHelp.Text = "Help"
        Me.btHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btHelp.ToolTipText = "Edit plain text"
        '
        'wbEdit
        '
        Me.wbEdit.AllowNavigation = False
        Me.wbEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbEdit.IsWebBrowserContextMenuEnabled = False
        Me.wbEdit.Location = New System.Drawing.Point(0, 81)
        Me.wbEdit.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbEdit.Name = "wbEdit"
        Me.wbEdit.ScriptErrorsSuppressed = True
        Me.wbEdit.Size = New System.Drawing.Size(964, 458)
        Me.wbEdit.TabIndex = 1
        Me.wbEdit.WebBrowserShortcutsEnabled = False
        '
        'EmailDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(964, 561)
        Me.Controls.Add(Me.wbEdit)
        Me.Controls.Add(Me.tSubject)
        Me.Controls.Add(Me.tStrip)
        Me.Controls.Add(Me.Status)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "EmailDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit"
        Me.tSubject.ResumeLayout(False)
        Me.tSubject.PerformLayout()
        Me.cmPageColour.ResumeLayout(False)
        Me.cmPageColour.PerformLayout()
        Me.cmTextColour.ResumeLayout(False)
        Me.cmTextColour.PerformLayout()
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents wbEdit As System.Windows.Forms.WebBrowser
    Friend WithEvents lbSubject As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lbFrom As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lbReply As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lbName As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txSubject As GarteFen.PackingPartnerV3.TSInputBox
    Friend WithEvents txReply As GarteFen.PackingPartnerV3.TSInputBox
    Friend WithEvents txFrom As GarteFen.PackingPartnerV3.TSInputBox
    Friend WithEvents txName As GarteFen.PackingPartnerV3.TSInputBox
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents btClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btCut As System.Windows.Forms.ToolStripButton
    Friend WithEvents btCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents btPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents btClear As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btRedo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btParagraph As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnCentre As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnFull As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnIncrease As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnDecrease As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnNumbered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnBulleted As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btTable As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnInsertTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnTableEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnRows As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnRowAbove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnRowBelow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnRemRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnCols As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnColLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnColRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnRemCol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnCells As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnMergeCell As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnSplitCell As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripDropDownButton2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnDelivery As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnCustomer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnRecord As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnInvoice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnLists As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnCarrier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnOther As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btLink As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btRule As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btAttach As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btDetach As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btSource As System.Windows.Forms.ToolStripButton
    Friend WithEvents btPlain As System.Windows.Forms.ToolStripButton
    Friend WithEvents lbLayout As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents btBold As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btItalic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btUline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btColour As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmTextColour As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnTextColour As GarteFen.PackingPartnerV3.TSColourPicker
    Friend WithEvents cmPageColour As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnPageColour As GarteFen.PackingPartnerV3.TSColourPicker
    Friend WithEvents Status As GarteFen.PackingPartnerV3.StatusStripEx
    Friend WithEvents tSubject As GarteFen.PackingPartnerV3.ToolStripEx
    Friend WithEvents tStrip As GarteFen.PackingPartnerV3.ToolStripEx
    Friend WithEvents mnDates As System.Windows.Forms.ToolStripMenuItem
End Class
