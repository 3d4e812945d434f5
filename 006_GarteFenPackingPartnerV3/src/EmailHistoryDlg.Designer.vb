<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmailHistoryDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EmailHistoryDlg))
        Me.tStrip = New ToolStripEx()
        Me.txFilter = New TSInputBox(Me.components)
        Me.btInvert = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.btSent = New System.Windows.Forms.ToolStripButton()
        Me.btQueued = New System.Windows.Forms.ToolStripButton()
        Me.btFailed = New System.Windows.Forms.ToolStripButton()
        Me.spAdd = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.btResend = New System.Windows.Forms.ToolStripButton()
        Me.btDelete = New System.Windows.Forms.ToolStripButton()
        Me.btOptions = New System.Windows.Forms.ToolStripButton()
        Me.tlHeader = New System.Windows.Forms.TableLayoutPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbAll = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.sStrip = New StatusStripEx()
        Me.LblCaption = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.wbEmails = New System.Windows.Forms.WebBrowser()
        Me.tStrip.SuspendLayout()
        Me.tlHeader.SuspendLayout()
        Me.sStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txFilter, Me.btInvert, Me.ToolStripSeparator1, Me.ToolStripLabel1, Me.btSent, Me.btQueued, Me.btFailed, Me.spAdd, Me.ToolStripLabel2, Me.btResend, Me.btDelete, Me.btOptions})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(2)
        Me.tStrip.Size = New System.Drawing.Size(884, 51)
        Me.tStrip.TabIndex = 20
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
        Me.txFilter.MinWidth = 100
        Me.txFilter.Name = "txFilter"
        Me.txFilter.Padding = New System.Windows.Forms.Padding(4)
        Me.txFilter.Prompt = "Filter emails"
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
        Me.btInvert.ToolTipText = "Invert"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 47)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(36, 44)
        Me.ToolStripLabel1.Text = "View:"
        '
        'btSent
        '
        Me.btSent.Checked = True
        Me.btSent.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btSent.Image = CType(resources.GetObject("btSent.Image"), System.Drawing.Image)
        Me.btSent.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btSent.Name = "btSent"
        Me.btSent.Size = New System.Drawing.Size(35, 44)
        Me.btSent.Text = "Sent"
        Me.btSent.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btSent.ToolTipText = "View sent"
        '
        'btQueued
        '
        Me.btQueued.Image = CType(resources.GetObject("btQueued.Image"), System.Drawing.Image)
        Me.btQueued.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btQueued.Name = "btQueued"
        Me.btQueued.Size = New System.Drawing.Size(54, 44)
        Me.btQueued.Text = "Queued"
        Me.btQueued.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btQueued.ToolTipText = "View queued"
        '
        'btFailed
        '
        Me.btFailed.Image = CType(resources.GetObject("btFailed.Image"), System.Drawing.Image)
        Me.btFailed.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btFailed.Name = "btFailed"
        Me.btFailed.Size = New System.Drawing.Size(43, 44)
        Me.btFailed.Text = "Failed"
        Me.btFailed.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btFailed.ToolTipText = "View failed"
        '
        'spAdd
        '
        Me.spAdd.Name = "spAdd"
        Me.spAdd.Size = New System.Drawing.Size(6, 47)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(51, 44)
        Me.ToolStripLabel2.Text = "Actions:"
        '
        'btResend
        '
        Me.btResend.Image = CType(resources.GetObject("btResend.Image"), System.Drawing.Image)
        Me.btResend.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btResend.Name = "btResend"
        Me.btResend.Size = New System.Drawing.Size(50, 44)
        Me.btResend.Text = "Resend"
        Me.btResend.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btResend.ToolTipText = "Requeue Emails"
        '
        'btDelete
        '
        Me.btDelete.Image = CType(resources.GetObject("btDelete.Image"), System.Drawing.Image)
        Me.btDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btDelete.Name = "btDelete"
        Me.btDelete.Size = New System.Drawing.Size(45, 44)
        Me.btDelete.Text = "Delete"
        Me.btDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btDelete.ToolTipText = "Delete emails"
        '
        'btOptions
        '
        Me.btOptions.Image = CType(resources.GetObject("btOptions.Image"), System.Drawing.Image)
        Me.btOptions.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btOptions.Name = "btOptions"
        Me.btOptions.Size = New System.Drawing.Size(54, 44)
        Me.btOptions.Text = "Options"
        Me.btOptions.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tlHeader
        '
        Me.tlHeader.BackColor = System.Drawing.Color.Gainsboro
        Me.tlHeader.ColumnCount = 6
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 444.0!))
        Me.tlHeader.Controls.Add(Me.Label8, 4, 0)
        Me.tlHeader.Controls.Add(Me.Label3, 3, 0)
        Me.tlHeader.Controls.Add(Me.Label6, 1, 0)
        Me.tlHeader.Controls.Add(Me.cbAll, 0, 0)
        Me.tlHeader.Controls.Add(Me.Label7, 2, 0)
        Me.tlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlHeader.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tlHeader.Location = New System.Drawing.Point(0, 51)
        Me.tlHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.tlHeader.Name = "tlHeader"
        Me.tlHeader.RowCount = 1
        Me.tlHeader.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlHeader.Size = New System.Drawing.Size(884, 24)
        Me.tlHeader.TabIndex = 22
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label8.Location = New System.Drawing.Point(403, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(94, 24)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "View"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label8.UseMnemonic = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Location = New System.Drawing.Point(303, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 24)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Date"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label3.UseMnemonic = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Location = New System.Drawing.Point(103, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(94, 24)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Name/Email"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label6.UseMnemonic = False
        '
        'cbAll
        '
        Me.cbAll.BackColor = System.Drawing.Color.Transparent
        Me.cbAll.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cbAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbAll.Location = New System.Drawing.Point(0, 0)
        Me.cbAll.Margin = New System.Windows.Forms.Padding(0)
        Me.cbAll.Name = "cbAll"
        Me.cbAll.Size = New System.Drawing.Size(100, 24)
        Me.cbAll.TabIndex = 0
        Me.cbAll.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(203, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(94, 24)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Subject/Status"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblCaption, Me.BtnSave})
        Me.sStrip.Location = New System.Drawing.Point(0, 521)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(884, 40)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 23
        '
        'LblCaption
        '
        Me.LblCaption.Name = "LblCaption"
        Me.LblCaption.Size = New System.Drawing.Size(795, 35)
        Me.LblCaption.Spring = True
        Me.LblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnSave
        '
        Me.BtnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSave.AutoSize = False
        Me.BtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnSave.Image = CType(resources.GetObject("BtnSave.Image"), System.Drawing.Image)
        Me.BtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSave.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnSave.ShowDropDownArrow = False
        Me.BtnSave.Size = New System.Drawing.Size(70, 20)
        Me.BtnSave.Text = "Close"
        '
        'wbEmails
        '
        Me.wbEmails.AllowNavigation = False
        Me.wbEmails.AllowWebBrowserDrop = False
        Me.wbEmails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbEmails.IsWebBrowserContextMenuEnabled = False
        Me.wbEmails.Location = New System.Drawing.Point(0, 75)
        Me.wbEmails.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbEmails.Name = "wbEmails"
        Me.wbEmails.Size = New System.Drawing.Size(884, 446)
        Me.wbEmails.TabIndex = 19
        Me.wbEmails.TabStop = False
        Me.wbEmails.WebBrowserShortcutsEnabled = False
        '
        'EmailHistoryDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.wbEmails)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.tlHeader)
        Me.Controls.Add(Me.tStrip)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EmailHistoryDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Email History"
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.tlHeader.ResumeLayout(False)
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents wbEmails As System.Windows.Forms.WebBrowser
    Public WithEvents tlHeader As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents cbAll As System.Windows.Forms.CheckBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btSent As System.Windows.Forms.ToolStripButton
    Friend WithEvents btQueued As System.Windows.Forms.ToolStripButton
    Friend WithEvents btFailed As System.Windows.Forms.ToolStripButton
    Friend WithEvents spAdd As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btResend As System.Windows.Forms.ToolStripButton
    Friend WithEvents btDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents txFilter As TSInputBox
    Friend WithEvents btInvert As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btOptions As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LblCaption As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnSave As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tStrip As ToolStripEx
    Friend WithEvents sStrip As StatusStripEx
End Class
