<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IMainFrm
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
        Me.cmMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tNotify = New System.Windows.Forms.Timer(Me.components)
        Me.tEvents = New System.Windows.Forms.Timer(Me.components)
        Me.tsTools = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.btTools = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnScripts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnSafeSend = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.btEmail = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnEmailHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnEmailSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.btSync = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnSyncNow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnSyncSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.btStock = New System.Windows.Forms.ToolStripButton()
        Me.tsTabs = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.pnTabs = New System.Windows.Forms.Panel()
        Me.sBar = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.btInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbGlobal = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblQuick = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StockStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbProgress = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pbGlobal = New System.Windows.Forms.ToolStripProgressBar()
        Me.btCancel = New System.Windows.Forms.ToolStripButton()
        Me.PnlInfo = New System.Windows.Forms.Panel()
        Me.LstInfo = New GarteFen.PackingPartnerV3.HTMLList()
        Me.tsTools.SuspendLayout()
        Me.sBar.SuspendLayout()
        Me.PnlInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmMenu
        '
        Me.cmMenu.Name = "cmMenu"
        Me.cmMenu.Size = New System.Drawing.Size(61, 4)
        '
        'tNotify
        '
        Me.tNotify.Interval = 500
        '
        'tEvents
        '
        Me.tEvents.Enabled = True
        Me.tEvents.Interval = 900000
        Me.tEvents.Tag = "15mins"
        '
        'tsTools
        '
        Me.tsTools.ContextMenuStrip = Me.cmMenu
        Me.tsTools.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsTools.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btTools, Me.btEmail, Me.btSync, Me.btStock})
        Me.tsTools.Location = New System.Drawing.Point(0, 0)
        Me.tsTools.Name = "tsTools"
        Me.tsTools.Padding = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.tsTools.Size = New System.Drawing.Size(1024, 29)
        Me.tsTools.TabIndex = 0
        Me.tsTools.Text = "Tools"
        '
        'btTools
        '
        Me.btTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnSettings, Me.mnScripts, Me.mnSafeSend, Me.mnAbout})
        Me.btTools.Name = "btTools"
        Me.btTools.Size = New System.Drawing.Size(47, 22)
        Me.btTools.Text = "Tools"
        '
        'mnSettings
        '
        Me.mnSettings.Name = "mnSettings"
        Me.mnSettings.Size = New System.Drawing.Size(180, 22)
        Me.mnSettings.Text = "Settings"
        '
        'mnScripts
        '
        Me.mnScripts.Name = "mnScripts"
        Me.mnScripts.Size = New System.Drawing.Size(180, 22)
        Me.mnScripts.Text = "Scripts"
        '
        'mnSafeSend
        '
        Me.mnSafeSend.Name = "mnSafeSend"
        Me.mnSafeSend.Size = New System.Drawing.Size(180, 22)
        Me.mnSafeSend.Text = "Send secure information"
        '
        'mnAbout
        '
        Me.mnAbout.Name = "mnAbout"
        Me.mnAbout.Size = New System.Drawing.Size(180, 22)
        Me.mnAbout.Text = "About"
        '
        'btEmail
        '
        Me.btEmail.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btEmail.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnEmailHistory, Me.mnEmailSetup})
        Me.btEmail.Name = "btEmail"
        Me.btEmail.Size = New System.Drawing.Size(29, 22)
        Me.btEmail.Text = "Email"
        '
        'mnEmailHistory
        '
        Me.mnEmailHistory.Name = "mnEmailHistory"
        Me.mnEmailHistory.Size = New System.Drawing.Size(180, 22)
        Me.mnEmailHistory.Text = "Email history"
        '
        'mnEmailSetup
        '
        Me.mnEmailSetup.Name = "mnEmailSetup"
        Me.mnEmailSetup.Size = New System.Drawing.Size(180, 22)
        Me.mnEmailSetup.Text = "Email settings"
        '
        'btSync
        '
        Me.btSync.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btSync.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnSyncNow, Me.mnSyncSetup})
        Me.btSync.Name = "btSync"
        Me.btSync.Size = New System.Drawing.Size(29, 22)
        Me.btSync.Text = "Sync"
        '
        'mnSyncNow
        '
        Me.mnSyncNow.Name = "mnSyncNow"
        Me.mnSyncNow.Size = New System.Drawing.Size(180, 22)
        Me.mnSyncNow.Text = "Sync now"
        '
        'mnSyncSetup
        '
        Me.mnSyncSetup.Name = "mnSyncSetup"
        Me.mnSyncSetup.Size = New System.Drawing.Size(180, 22)
        Me.mnSyncSetup.Text = "Sync settings"
        '
        'btStock
        '
        Me.btStock.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btStock.Name = "btStock"
        Me.btStock.Size = New System.Drawing.Size(23, 22)
        Me.btStock.Text = "TrueSKU"
        '
        'tsTabs
        '
        Me.tsTabs.ContextMenuStrip = Me.cmMenu
        Me.tsTabs.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsTabs.Location = New System.Drawing.Point(0, 29)
        Me.tsTabs.Name = "tsTabs"
        Me.tsTabs.Padding = New System.Windows.Forms.Padding(4, 4, 4, 0)
        Me.tsTabs.Size = New System.Drawing.Size(1024, 25)
        Me.tsTabs.TabIndex = 1
        Me.tsTabs.Text = "Tabs"
        '
        'pnTabs
        '
        Me.pnTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnTabs.Location = New System.Drawing.Point(0, 54)
        Me.pnTabs.Name = "pnTabs"
        Me.pnTabs.Size = New System.Drawing.Size(1024, 564)
        Me.pnTabs.TabIndex = 2
        '
        'sBar
        '
        Me.sBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btInfo, Me.lbGlobal, Me.lbStatus, Me.LblQuick, Me.StockStatus, Me.lbProgress, Me.pbGlobal, Me.btCancel})
        Me.sBar.Location = New System.Drawing.Point(0, 618)
        Me.sBar.Name = "sBar"
        Me.sBar.Size = New System.Drawing.Size(1024, 22)
        Me.sBar.TabIndex = 3
        '
        'btInfo
        '
        Me.btInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btInfo.Name = "btInfo"
        Me.btInfo.Size = New System.Drawing.Size(16, 17)
        Me.btInfo.Text = "Notifications"
        '
        'lbGlobal
        '
        Me.lbGlobal.Name = "lbGlobal"
        Me.lbGlobal.Size = New System.Drawing.Size(893, 17)
        Me.lbGlobal.Spring = True
        Me.lbGlobal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbStatus
        '
        Me.lbStatus.Name = "lbStatus"
        Me.lbStatus.Size = New System.Drawing.Size(0, 17)
        '
        'LblQuick
        '
        Me.LblQuick.Name = "LblQuick"
        Me.LblQuick.Size = New System.Drawing.Size(0, 17)
        '
        'StockStatus
        '
        Me.StockStatus.Name = "StockStatus"
        Me.StockStatus.Size = New System.Drawing.Size(0, 17)
        '
        'lbProgress
        '
        Me.lbProgress.Name = "lbProgress"
        Me.lbProgress.Size = New System.Drawing.Size(0, 17)
        '
        'pbGlobal
        '
        Me.pbGlobal.Name = "pbGlobal"
        Me.pbGlobal.Size = New System.Drawing.Size(100, 16)
        '
        'btCancel
        '
        Me.btCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(47, 20)
        Me.btCancel.Text = "Cancel"
        Me.btCancel.Visible = False
        '
        'PnlInfo
        '
        Me.PnlInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlInfo.Controls.Add(Me.LstInfo)
        Me.PnlInfo.Location = New System.Drawing.Point(698, 256)
        Me.PnlInfo.Name = "PnlInfo"
        Me.PnlInfo.Size = New System.Drawing.Size(320, 360)
        Me.PnlInfo.TabIndex = 4
        Me.PnlInfo.Visible = False
        '
        'LstInfo
        '
        Me.LstInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstInfo.Location = New System.Drawing.Point(0, 0)
        Me.LstInfo.Name = "LstInfo"
        Me.LstInfo.Size = New System.Drawing.Size(318, 358)
        Me.LstInfo.TabIndex = 0
        '
        'IMainFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1024, 640)
        Me.Controls.Add(Me.PnlInfo)
        Me.Controls.Add(Me.pnTabs)
        Me.Controls.Add(Me.tsTabs)
        Me.Controls.Add(Me.tsTools)
        Me.Controls.Add(Me.sBar)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpPath = "https://help.example/v40Help/"
        Me.KeyPreview = True
        Me.Name = "IMainFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Packing Partner V3"
        Me.tsTools.ResumeLayout(False)
        Me.tsTools.PerformLayout()
        Me.sBar.ResumeLayout(False)
        Me.sBar.PerformLayout()
        Me.PnlInfo.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cmMenu As ContextMenuStrip
    Friend WithEvents tNotify As Timer
    Friend WithEvents tEvents As Timer
    Friend WithEvents tsTools As ToolStripEx
    Friend WithEvents btTools As ToolStripDropDownButton
    Friend WithEvents mnSettings As ToolStripMenuItem
    Friend WithEvents mnScripts As ToolStripMenuItem
    Friend WithEvents mnSafeSend As ToolStripMenuItem
    Friend WithEvents mnAbout As ToolStripMenuItem
    Friend WithEvents btEmail As ToolStripDropDownButton
    Friend WithEvents mnEmailHistory As ToolStripMenuItem
    Friend WithEvents mnEmailSetup As ToolStripMenuItem
    Friend WithEvents btSync As ToolStripDropDownButton
    Friend WithEvents mnSyncNow As ToolStripMenuItem
    Friend WithEvents mnSyncSetup As ToolStripMenuItem
    Friend WithEvents btStock As ToolStripButton
    Friend WithEvents tsTabs As ToolStripEx
    Friend WithEvents pnTabs As Panel
    Friend WithEvents sBar As StatusStripEx
    Friend WithEvents btInfo As ToolStripStatusLabel
    Friend WithEvents lbGlobal As ToolStripStatusLabel
    Friend WithEvents lbStatus As ToolStripStatusLabel
    Friend WithEvents LblQuick As ToolStripStatusLabel
    Friend WithEvents StockStatus As ToolStripStatusLabel
    Friend WithEvents lbProgress As ToolStripStatusLabel
    Friend WithEvents pbGlobal As ToolStripProgressBar
    Friend WithEvents btCancel As ToolStripButton
    Friend WithEvents PnlInfo As Panel
    Friend WithEvents LstInfo As HTMLList
End Class
