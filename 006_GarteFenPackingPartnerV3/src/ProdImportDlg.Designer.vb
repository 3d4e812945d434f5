<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProdImportDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProdImportDlg))
        Me.tTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tStrip = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.btOpen = New System.Windows.Forms.ToolStripButton()
        Me.btSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.LblName = New System.Windows.Forms.ToolStripLabel()
        Me.Help = New System.Windows.Forms.HelpProvider()
        Me.wbView = New System.Windows.Forms.WebBrowser()
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.lbCaption = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PrgSearch = New GarteFen.Extensions.TSProgress()
        Me.BtnContinue = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TblDefaults = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbMatch = New System.Windows.Forms.ComboBox()
        Me.PnlColumns = New System.Windows.Forms.Panel()
        Me.PnlMap = New System.Windows.Forms.Panel()
        Me.cStrip = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.LblColumn = New System.Windows.Forms.Label()
        Me.ScrLeft = New GarteFen.PackingPartnerV3.RepeatButton()
        Me.ScrRight = New GarteFen.PackingPartnerV3.RepeatButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ChkFirstLine = New System.Windows.Forms.CheckBox()
        Me.tStrip.SuspendLayout()
        Me.sStrip.SuspendLayout()
        Me.TblDefaults.SuspendLayout()
        Me.PnlColumns.SuspendLayout()
        Me.PnlMap.SuspendLayout()
        Me.SuspendLayout()
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.CanOverflow = False
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.Help.SetHelpNavigator(Me.tStrip, System.Windows.Forms.HelpNavigator.Topic)
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel3, Me.btOpen, Me.btSave, Me.ToolStripLabel1, Me.LblName})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(5, 1, 5, 1)
        Me.Help.SetShowHelp(Me.tStrip, True)
        Me.tStrip.Size = New System.Drawing.Size(964, 49)
        Me.tStrip.TabIndex = 1
        Me.tStrip.TabStop = True
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(59, 44)
        Me.ToolStripLabel3.Text = "Template:"
        '
        'btOpen
        '
        Me.btOpen.Image = CType(resources.GetObject("btOpen.Image"), System.Drawing.Image)
        Me.btOpen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btOpen.Name = "btOpen"
        Me.btOpen.Size = New System.Drawing.Size(41, 44)
        Me.btOpen.Text = "Open"
        Me.btOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btOpen.ToolTipText = "Load Template"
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
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(28, 44)
        Me.ToolStripLabel1.Text = "File:"
        '
        'LblName
        '
        Me.LblName.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblName.Name = "LblName"
        Me.LblName.Size = New System.Drawing.Size(149, 44)
        Me.LblName.Text = "Unsaved Template.product"
        '
        'Help
        '
        Me.Help.HelpNamespace = "packing partner v3.chm"
        '
        'wbView
        '
        Me.wbView.AllowNavigation = False
        Me.wbView.AllowWebBrowserDrop = False
        Me.wbView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Help.SetHelpNavigator(Me.wbView, System.Windows.Forms.HelpNavigator.Topic)
        Me.wbView.IsWebBrowserContextMenuEnabled = False
        Me.wbView.Location = New System.Drawing.Point(0, 173)
        Me.wbView.MinimumSize = New System.Drawing.Size(20, 23)
        Me.wbView.Name = "wbView"
        Me.wbView.ScriptErrorsSuppressed = True
        Me.Help.SetShowHelp(Me.wbView, True)
        Me.wbView.Size = New System.Drawing.Size(964, 240)
        Me.wbView.TabIndex = 0
        Me.wbView.TabStop = False
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbCaption, Me.PrgSearch, Me.BtnContinue, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 413)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(964, 48)
        Me.sStrip.TabIndex = 2
        '
        'lbCaption
        '
        Me.lbCaption.Name = "lbCaption"
        Me.lbCaption.Size = New System.Drawing.Size(503, 43)
        Me.lbCaption.Spring = True
        Me.lbCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PrgSearch
        '
        Me.PrgSearch.AutoSize = False
        Me.PrgSearch.Margin = New System.Windows.Forms.Padding(4, 18, 0, 16)
        Me.PrgSearch.Maximum = 100
        Me.PrgSearch.Name = "PrgSearch"
        Me.PrgSearch.Size = New System.Drawing.Size(300, 14)
        Me.PrgSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PrgSearch.Value = 0
        '
        'BtnContinue
        '
        Me.BtnContinue.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnContinue.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnContinue.Image = CType(resources.GetObject("BtnContinue.Image"), System.Drawing.Image)
        Me.BtnContinue.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnContinue.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnContinue.Name = "BtnContinue"
        Me.BtnContinue.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnContinue.ShowDropDownArrow = False
        Me.BtnContinue.Size = New System.Drawing.Size(67, 28)
        Me.BtnContinue.Text = "Import"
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
        Me.BtnCancel.Size = New System.Drawing.Size(67, 28)
        Me.BtnCancel.Text = "Cancel"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(0, 173)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(964, 0)
        Me.Panel1.TabIndex = 75
        '
        'TblDefaults
        '
        Me.TblDefaults.AutoMargins = True
        Me.TblDefaults.AutoSize = True
        Me.TblDefaults.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TblDefaults.ColumnCount = 9
        Me.TblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblDefaults.Controls.Add(Me.Label4, 0, 1)
        Me.TblDefaults.Controls.Add(Me.cbMatch, 1, 1)
        Me.TblDefaults.Controls.Add(Me.PnlColumns, 0, 3)
        Me.TblDefaults.Controls.Add(Me.Label6, 0, 0)
        Me.TblDefaults.Controls.Add(Me.Label1, 0, 2)
        Me.TblDefaults.Controls.Add(Me.ChkFirstLine, 2, 1)
        Me.TblDefaults.Dock = System.Windows.Forms.DockStyle.Top
        Me.TblDefaults.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TblDefaults.Location = New System.Drawing.Point(0, 49)
        Me.TblDefaults.Name = "TblDefaults"
        Me.TblDefaults.RowCount = 4
        Me.TblDefaults.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TblDefaults.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TblDefaults.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TblDefaults.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TblDefaults.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TblDefaults.Size = New System.Drawing.Size(964, 124)
        Me.TblDefaults.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(3, 32)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 25)
        Me.Label4.TabIndex = 85
        Me.Label4.Text = "Match item by"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbMatch
        '
        Me.cbMatch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMatch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbMatch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbMatch.FormattingEnabled = True
        Me.cbMatch.Items.AddRange(New Object() {"Title", "SKU", "Code"})
        Me.cbMatch.Location = New System.Drawing.Point(94, 33)
        Me.cbMatch.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.cbMatch.Name = "cbMatch"
        Me.cbMatch.Size = New System.Drawing.Size(100, 24)
        Me.cbMatch.TabIndex = 84
        '
        'PnlColumns
        '
        Me.PnlColumns.AutoSize = True
        Me.PnlColumns.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PnlColumns.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TblDefaults.SetColumnSpan(Me.PnlColumns, 9)
        Me.PnlColumns.Controls.Add(Me.PnlMap)
        Me.PnlColumns.Controls.Add(Me.ScrLeft)
        Me.PnlColumns.Controls.Add(Me.ScrRight)
        Me.PnlColumns.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlColumns.Location = New System.Drawing.Point(3, 92)
        Me.PnlColumns.Name = "PnlColumns"
        Me.PnlColumns.Size = New System.Drawing.Size(958, 29)
        Me.PnlColumns.TabIndex = 83
        '
        'PnlMap
        '
        Me.PnlMap.AutoSize = True
        Me.PnlMap.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PnlMap.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PnlMap.Controls.Add(Me.cStrip)
        Me.PnlMap.Controls.Add(Me.LblColumn)
        Me.PnlMap.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlMap.Location = New System.Drawing.Point(16, 0)
        Me.PnlMap.Margin = New System.Windows.Forms.Padding(0)
        Me.PnlMap.Name = "PnlMap"
        Me.PnlMap.Size = New System.Drawing.Size(926, 29)
        Me.PnlMap.TabIndex = 78
        '
        'cStrip
        '
        Me.cStrip.AllowItemReorder = True
        Me.cStrip.CanOverflow = False
        Me.cStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.cStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.cStrip.Location = New System.Drawing.Point(0, 4)
        Me.cStrip.Name = "cStrip"
        Me.cStrip.Padding = New System.Windows.Forms.Padding(0)
        Me.cStrip.Size = New System.Drawing.Size(102, 25)
        Me.cStrip.TabIndex = 0
        Me.cStrip.Text = "ToolStrip1"
        '
        'LblColumn
        '
        Me.LblColumn.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblColumn.Location = New System.Drawing.Point(0, 1)
        Me.LblColumn.Name = "LblColumn"
        Me.LblColumn.Size = New System.Drawing.Size(100, 2)
        Me.LblColumn.TabIndex = 77
        Me.LblColumn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblColumn.Visible = False
        '
        'ScrLeft
        '
        Me.ScrLeft.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ScrLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.ScrLeft.Enabled = False
        Me.ScrLeft.FlatAppearance.BorderSize = 0
        Me.ScrLeft.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.ScrLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ScrLeft.Image = CType(resources.GetObject("ScrLeft.Image"), System.Drawing.Image)
        Me.ScrLeft.Location = New System.Drawing.Point(0, 0)
        Me.ScrLeft.Margin = New System.Windows.Forms.Padding(0)
        Me.ScrLeft.Name = "ScrLeft"
        Me.ScrLeft.Size = New System.Drawing.Size(16, 29)
        Me.ScrLeft.TabIndex = 87
        Me.ScrLeft.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ScrLeft.UseVisualStyleBackColor = False
        '
        'ScrRight
        '
        Me.ScrRight.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ScrRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.ScrRight.Enabled = False
        Me.ScrRight.FlatAppearance.BorderSize = 0
        Me.ScrRight.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.ScrRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ScrRight.Image = CType(resources.GetObject("ScrRight.Image"), System.Drawing.Image)
        Me.ScrRight.Location = New System.Drawing.Point(942, 0)
        Me.ScrRight.Margin = New System.Windows.Forms.Padding(0)
        Me.ScrRight.Name = "ScrRight"
        Me.ScrRight.Size = New System.Drawing.Size(16, 29)
        Me.ScrRight.TabIndex = 88
        Me.ScrRight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ScrRight.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.TblDefaults.SetColumnSpan(Me.Label6, 9)
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 3)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3)
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New System.Windows.Forms.Padding(0, 4, 8, 4)
        Me.Label6.Size = New System.Drawing.Size(958, 23)
        Me.Label6.TabIndex = 82
        Me.Label6.Text = "Import settings"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.TblDefaults.SetColumnSpan(Me.Label1, 9)
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 63)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 4, 0, 4)
        Me.Label1.Size = New System.Drawing.Size(958, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Column mapping"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkFirstLine
        '
        Me.ChkFirstLine.AutoSize = True
        Me.ChkFirstLine.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkFirstLine.Dock = System.Windows.Forms.DockStyle.Left
        Me.ChkFirstLine.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkFirstLine.Location = New System.Drawing.Point(200, 31)
        Me.ChkFirstLine.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.ChkFirstLine.Name = "ChkFirstLine"
        Me.ChkFirstLine.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ChkFirstLine.Size = New System.Drawing.Size(124, 27)
        Me.ChkFirstLine.TabIndex = 4
        Me.ChkFirstLine.Text = "First line is header"
        Me.ChkFirstLine.UseVisualStyleBackColor = True
        '
        'ProdImportDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(964, 461)
        Me.Controls.Add(Me.wbView)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.TblDefaults)
        Me.Controls.Add(Me.tStrip)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "ProdImportDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import records from file"
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.TblDefaults.ResumeLayout(False)
        Me.TblDefaults.PerformLayout()
        Me.PnlColumns.ResumeLayout(False)
        Me.PnlColumns.PerformLayout()
        Me.PnlMap.ResumeLayout(False)
        Me.PnlMap.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents wbView As System.Windows.Forms.WebBrowser
    Public WithEvents Help As System.Windows.Forms.HelpProvider
    Public WithEvents tTip As System.Windows.Forms.ToolTip
    Friend WithEvents btOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents btSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BtnContinue As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LblName As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TblDefaults As OptionLayout
    Friend WithEvents ChkFirstLine As CheckBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents PnlColumns As Panel
    Friend WithEvents PnlMap As Panel
    Friend WithEvents LblColumn As Label
    Friend WithEvents ScrLeft As RepeatButton
    Friend WithEvents ScrRight As RepeatButton
    Friend WithEvents cbMatch As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents lbCaption As ToolStripStatusLabel
    Friend WithEvents PrgSearch As Extensions.TSProgress
    Public WithEvents tStrip As ToolStripEx
    Friend WithEvents sStrip As StatusStripEx
    Friend WithEvents cStrip As ToolStripEx
End Class
