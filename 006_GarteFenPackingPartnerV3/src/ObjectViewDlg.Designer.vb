<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ObjectViewDlg
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ObjectViewDlg))
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.LblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tStrip = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.TabObject = New System.Windows.Forms.ToolStripButton()
        Me.TabText = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.TxtEvaluate = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.BtnEvaluate = New System.Windows.Forms.ToolStripButton()
        Me.TxtSearch = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.ObjView = New GarteFen.PackingPartnerV3.ObjectTree()
        Me.SciMenu = New GarteFen.PackingPartnerV3.ScintillaMenu()
        Me.SciView = New GarteFen.PackingPartnerV3.ScintillaEdit()
        Me.sStrip.SuspendLayout()
        Me.tStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.Transparent
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblStatus, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 517)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(884, 44)
        Me.sStrip.TabIndex = 6
        Me.sStrip.Text = "sStrip"
        '
        'LblStatus
        '
        Me.LblStatus.Name = "LblStatus"
        Me.LblStatus.Size = New System.Drawing.Size(819, 39)
        Me.LblStatus.Spring = True
        Me.LblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.BtnCancel.Size = New System.Drawing.Size(44, 24)
        Me.BtnCancel.Text = "Close"
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.CanOverflow = False
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TabObject, Me.TabText, Me.ToolStripLabel1, Me.TxtEvaluate, Me.BtnEvaluate, Me.TxtSearch})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.tStrip.Size = New System.Drawing.Size(884, 40)
        Me.tStrip.TabIndex = 5
        Me.tStrip.Text = "Tabs"
        '
        'TabObject
        '
        Me.TabObject.Checked = True
        Me.TabObject.CheckOnClick = True
        Me.TabObject.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TabObject.Image = CType(resources.GetObject("TabObject.Image"), System.Drawing.Image)
        Me.TabObject.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TabObject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TabObject.Margin = New System.Windows.Forms.Padding(4)
        Me.TabObject.Name = "TabObject"
        Me.TabObject.Size = New System.Drawing.Size(71, 32)
        Me.TabObject.Text = "Object"
        Me.TabObject.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabText
        '
        Me.TabText.CheckOnClick = True
        Me.TabText.Image = CType(resources.GetObject("TabText.Image"), System.Drawing.Image)
        Me.TabText.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TabText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TabText.Margin = New System.Windows.Forms.Padding(4)
        Me.TabText.Name = "TabText"
        Me.TabText.Size = New System.Drawing.Size(72, 32)
        Me.TabText.Text = "Text     "
        Me.TabText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Margin = New System.Windows.Forms.Padding(4, 1, 0, 0)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(55, 39)
        Me.ToolStripLabel1.Text = "Evaluate:"
        '
        'TxtEvaluate
        '
        Me.TxtEvaluate.AutoSize = False
        Me.TxtEvaluate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtEvaluate.ClearVisible = True
        Me.TxtEvaluate.Delay = 700
        Me.TxtEvaluate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtEvaluate.HideSelection = False
        Me.TxtEvaluate.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtEvaluate.MinWidth = 100
        Me.TxtEvaluate.Name = "TxtEvaluate"
        Me.TxtEvaluate.Padding = New System.Windows.Forms.Padding(2)
        Me.TxtEvaluate.Prompt = ""
        Me.TxtEvaluate.SelectOnFocus = False
        Me.TxtEvaluate.Size = New System.Drawing.Size(400, 26)
        '
        'BtnEvaluate
        '
        Me.BtnEvaluate.AutoSize = False
        Me.BtnEvaluate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnEvaluate.Image = CType(resources.GetObject("BtnEvaluate.Image"), System.Drawing.Image)
        Me.BtnEvaluate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnEvaluate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnEvaluate.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnEvaluate.Name = "BtnEvaluate"
        Me.BtnEvaluate.Size = New System.Drawing.Size(32, 32)
        Me.BtnEvaluate.Text = "Evaluate"
        Me.BtnEvaluate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'TxtSearch
        '
        Me.TxtSearch.AcceptsReturn = True
        Me.TxtSearch.AcceptsTab = True
        Me.TxtSearch.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TxtSearch.AutoSize = False
        Me.TxtSearch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtSearch.ClearVisible = True
        Me.TxtSearch.Delay = 700
        Me.TxtSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtSearch.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtSearch.MinWidth = 100
        Me.TxtSearch.Name = "TxtSearch"
        Me.TxtSearch.Padding = New System.Windows.Forms.Padding(2)
        Me.TxtSearch.Prompt = "Search"
        Me.TxtSearch.SelectOnFocus = True
        Me.TxtSearch.Size = New System.Drawing.Size(120, 26)
        '
        'ObjView
        '
        Me.ObjView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ObjView.ContextMenuStrip = Me.SciMenu
        Me.ObjView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ObjView.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ObjView.FullRowSelect = True
        Me.ObjView.HideSelection = False
        Me.ObjView.Indent = 16
        Me.ObjView.Location = New System.Drawing.Point(0, 40)
        Me.ObjView.Methods = False
        Me.ObjView.Name = "ObjView"
        Me.ObjView.PathSeparator = "."
        Me.ObjView.Size = New System.Drawing.Size(884, 477)
        Me.ObjView.TabIndex = 7
        '
        'SciMenu
        '
        Me.SciMenu.AllowMerge = False
        Me.SciMenu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SciMenu.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.SciMenu.Name = "SciMenu"
        Me.SciMenu.Size = New System.Drawing.Size(142, 240)
        '
        'SciView
        '
        Me.SciView.AutoCMaxHeight = 9
        Me.SciView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SciView.BreakLines = New Integer(-1) {}
        Me.SciView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SciView.EolMode = ScintillaNET.Eol.Lf
        Me.SciView.Font = New System.Drawing.Font("Source Code Pro", 9.0!)
        Me.SciView.IsConsole = False
        Me.SciView.Location = New System.Drawing.Point(0, 40)
        Me.SciView.Margins.Left = 2
        Me.SciView.Margins.Right = 0
        Me.SciView.Name = "SciView"
        Me.SciView.ReadOnly = True
        Me.SciView.ScrollWidth = 1
        Me.SciView.ShowMargin = False
        Me.SciView.ShowNumbers = False
        Me.SciView.Size = New System.Drawing.Size(884, 521)
        Me.SciView.TabIndex = 16
        Me.SciView.TabWidth = 2
        Me.SciView.WordWrap = False
        Me.SciView.WrapAttributes = False
        '
        'ObjectViewDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.ObjView)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.SciView)
        Me.Controls.Add(Me.tStrip)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ObjectViewDlg"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Object Viewer"
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LblStatus As ToolStripStatusLabel
    Friend WithEvents BtnCancel As ToolStripDropDownButton
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents TxtEvaluate As TSInputBox
    Friend WithEvents ObjView As ObjectTree
    Friend WithEvents BtnEvaluate As ToolStripButton
    Friend WithEvents TabObject As ToolStripButton
    Friend WithEvents TabText As ToolStripButton
    Friend WithEvents SciView As ScintillaEdit
    Friend WithEvents TxtSearch As TSInputBox
    Friend WithEvents SciMenu As ScintillaMenu
    Friend WithEvents sStrip As StatusStripEx
    Friend WithEvents tStrip As ToolStripEx
End Class
