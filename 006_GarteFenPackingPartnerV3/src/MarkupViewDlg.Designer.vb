Imports System.ComponentModel
Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MarkupViewDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MarkupViewDlg))
        Me.tStrip = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.TxtSearch = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.btHelp = New System.Windows.Forms.ToolStripLabel()
        Me.TxtFilter = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.BtnCopy = New System.Windows.Forms.ToolStripButton()
        Me.BtnSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnWrap = New System.Windows.Forms.ToolStripButton()
        Me.BtnFormat = New System.Windows.Forms.ToolStripButton()
        Me.SepPause = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnClear = New System.Windows.Forms.ToolStripButton()
        Me.BtnPause = New System.Windows.Forms.ToolStripButton()
        Me.BtnReload = New System.Windows.Forms.ToolStripButton()
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.btAccept = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.View = New GarteFen.PackingPartnerV3.ScintillaEdit()
        Me.SciMenu = New GarteFen.PackingPartnerV3.ScintillaMenu()
        Me.LogTimer = New System.Windows.Forms.Timer(Me.components)
        Me.tStrip.SuspendLayout()
        Me.sStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TxtSearch, Me.btHelp, Me.TxtFilter, Me.BtnCopy, Me.BtnSave, Me.ToolStripSeparator2, Me.BtnWrap, Me.BtnFormat, Me.SepPause, Me.BtnClear, Me.BtnPause, Me.BtnReload})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(2)
        Me.tStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tStrip.Size = New System.Drawing.Size(884, 51)
        Me.tStrip.TabIndex = 2
        Me.tStrip.Text = "ToolStrip1"
        '
        'TxtSearch
        '
        Me.TxtSearch.AcceptsReturn = True
        Me.TxtSearch.AcceptsTab = True
        Me.TxtSearch.AutoSize = False
        Me.TxtSearch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtSearch.ClearVisible = True
        Me.TxtSearch.Delay = 700
        Me.TxtSearch.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.TxtSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtSearch.MinWidth = 100
        Me.TxtSearch.Name = "TxtSearch"
        Me.TxtSearch.Padding = New System.Windows.Forms.Padding(4)
        Me.TxtSearch.Prompt = "Search"
        Me.TxtSearch.SelectOnFocus = True
        Me.TxtSearch.Size = New System.Drawing.Size(150, 26)
        '
        'btHelp
        '
        Me.btHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btHelp.IsLink = True
        Me.btHelp.Name = "btHelp"
        Me.btHelp.Padding = New System.Windows.Forms.Padding(4)
        Me.btHelp.Size = New System.Drawing.Size(40, 44)
        Me.btHelp.Text = "Help"
        Me.btHelp.Visible = False
        '
        'TxtFilter
        '
        Me.TxtFilter.AcceptsReturn = True
        Me.TxtFilter.AcceptsTab = True
        Me.TxtFilter.AutoSize = False
        Me.TxtFilter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtFilter.ClearVisible = True
        Me.TxtFilter.Delay = 700
        Me.TxtFilter.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.TxtFilter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtFilter.MinWidth = 100
        Me.TxtFilter.Name = "TxtFilter"
        Me.TxtFilter.Padding = New System.Windows.Forms.Padding(4)
        Me.TxtFilter.Prompt = "Filter"
        Me.TxtFilter.SelectOnFocus = True
        Me.TxtFilter.Size = New System.Drawing.Size(150, 26)
        '
        'BtnCopy
        '
        Me.BtnCopy.Image = CType(resources.GetObject("BtnCopy.Image"), System.Drawing.Image)
        Me.BtnCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCopy.Name = "BtnCopy"
        Me.BtnCopy.Size = New System.Drawing.Size(38, 44)
        Me.BtnCopy.Text = "Copy"
        Me.BtnCopy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnSave
        '
        Me.BtnSave.Image = CType(resources.GetObject("BtnSave.Image"), System.Drawing.Image)
        Me.BtnSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(35, 44)
        Me.BtnSave.Text = "Save"
        Me.BtnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnSave.ToolTipText = "Save Text"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 47)
        '
        'BtnWrap
        '
        Me.BtnWrap.CheckOnClick = True
        Me.BtnWrap.Image = CType(resources.GetObject("BtnWrap.Image"), System.Drawing.Image)
        Me.BtnWrap.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnWrap.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnWrap.Name = "BtnWrap"
        Me.BtnWrap.Size = New System.Drawing.Size(39, 44)
        Me.BtnWrap.Text = "Wrap"
        Me.BtnWrap.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BtnFormat
        '
        Me.BtnFormat.CheckOnClick = True
        Me.BtnFormat.Image = CType(resources.GetObject("BtnFormat.Image"), System.Drawing.Image)
        Me.BtnFormat.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnFormat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnFormat.Name = "BtnFormat"
        Me.BtnFormat.Size = New System.Drawing.Size(48, 44)
        Me.BtnFormat.Text = "Format"
        Me.BtnFormat.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'SepPause
        '
        Me.SepPause.Name = "SepPause"
        Me.SepPause.Size = New System.Drawing.Size(6, 47)
        Me.SepPause.Visible = False
        '
        'BtnClear
        '
        Me.BtnClear.Image = CType(resources.GetObject("BtnClear.Image"), System.Drawing.Image)
        Me.BtnClear.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnClear.Name = "BtnClear"
        Me.BtnClear.Size = New System.Drawing.Size(37, 44)
        Me.BtnClear.Text = "Clear"
        Me.BtnClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnClear.ToolTipText = "Clear viewer"
        Me.BtnClear.Visible = False
        '
        'BtnPause
        '
        Me.BtnPause.CheckOnClick = True
        Me.BtnPause.Image = CType(resources.GetObject("BtnPause.Image"), System.Drawing.Image)
        Me.BtnPause.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnPause.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnPause.Name = "BtnPause"
        Me.BtnPause.Size = New System.Drawing.Size(42, 44)
        Me.BtnPause.Text = "Pause"
        Me.BtnPause.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnPause.ToolTipText = "Pause logging"
        Me.BtnPause.Visible = False
        '
        'BtnReload
        '
        Me.BtnReload.Image = CType(resources.GetObject("BtnReload.Image"), System.Drawing.Image)
        Me.BtnReload.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnReload.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnReload.Name = "BtnReload"
        Me.BtnReload.Size = New System.Drawing.Size(47, 44)
        Me.BtnReload.Text = "Reload"
        Me.BtnReload.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnReload.ToolTipText = "Pause logging"
        Me.BtnReload.Visible = False
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.Transparent
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.btAccept, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 517)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(884, 44)
        Me.sStrip.TabIndex = 4
        Me.sStrip.Text = "sStrip"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(822, 39)
        Me.ToolStripStatusLabel1.Spring = True
        '
        'btAccept
        '
        Me.btAccept.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btAccept.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btAccept.Image = CType(resources.GetObject("btAccept.Image"), System.Drawing.Image)
        Me.btAccept.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btAccept.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.btAccept.Name = "btAccept"
        Me.btAccept.Padding = New System.Windows.Forms.Padding(2)
        Me.btAccept.ShowDropDownArrow = False
        Me.btAccept.Size = New System.Drawing.Size(48, 24)
        Me.btAccept.Text = "Revert"
        Me.btAccept.Visible = False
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
        Me.BtnCancel.Size = New System.Drawing.Size(43, 24)
        Me.BtnCancel.Text = "Close"
        '
        'View
        '
        Me.View.AutoCMaxHeight = 9
        Me.View.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.View.BreakLines = New Integer(-1) {}
        Me.View.ContextMenuStrip = Me.SciMenu
        Me.View.Dock = System.Windows.Forms.DockStyle.Fill
        Me.View.EolMode = ScintillaNET.Eol.Lf
        Me.View.Font = New System.Drawing.Font("Source Code Pro", 9.0!)
        Me.View.IsConsole = False
        Me.View.Location = New System.Drawing.Point(0, 51)
        Me.View.Margins.Left = 2
        Me.View.Margins.Right = 0
        Me.View.Name = "View"
        Me.View.ReadOnly = True
        Me.View.ScrollWidth = 1
        Me.View.ShowMargin = False
        Me.View.ShowNumbers = False
        Me.View.Size = New System.Drawing.Size(884, 466)
        Me.View.TabIndex = 14
        Me.View.TabWidth = 2
        Me.View.WordWrap = False
        Me.View.WrapAttributes = False
        '
        'SciMenu
        '
        Me.SciMenu.AllowMerge = False
        Me.SciMenu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SciMenu.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.SciMenu.Name = "SciMenu"
        Me.SciMenu.Size = New System.Drawing.Size(140, 240)
        '
        'LogTimer
        '
        Me.LogTimer.Interval = 2500
        '
        'MarkupViewDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.View)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.tStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MarkupViewDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Source View"
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnClear As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents btHelp As ToolStripLabel
    Friend WithEvents BtnWrap As ToolStripButton
    Friend WithEvents BtnFormat As ToolStripButton
    Friend WithEvents TxtSearch As TSInputBox
    Friend WithEvents TxtFilter As TSInputBox
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents BtnCancel As ToolStripDropDownButton
    Friend WithEvents View As ScintillaEdit
    Friend WithEvents btAccept As ToolStripDropDownButton
    Friend WithEvents BtnCopy As ToolStripButton
    Friend WithEvents SepPause As ToolStripSeparator
    Friend WithEvents SciMenu As ScintillaMenu
    Friend WithEvents BtnSave As ToolStripButton
    Friend WithEvents LogTimer As Timer
    Friend WithEvents BtnPause As ToolStripButton
    Friend WithEvents BtnReload As ToolStripButton
    Friend WithEvents tStrip As ToolStripEx
    Friend WithEvents sStrip As StatusStripEx
End Class
