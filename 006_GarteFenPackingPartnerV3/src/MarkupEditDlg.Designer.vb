<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MarkupEditDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MarkupEditDlg))
        Me.tStrip = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.TxtSearch = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.btCut = New System.Windows.Forms.ToolStripButton()
        Me.btCopy = New System.Windows.Forms.ToolStripButton()
        Me.btPaste = New System.Windows.Forms.ToolStripButton()
        Me.SepFormat = New System.Windows.Forms.ToolStripSeparator()
        Me.btWrap = New System.Windows.Forms.ToolStripButton()
        Me.btFormat = New System.Windows.Forms.ToolStripButton()
        Me.spSyntax = New System.Windows.Forms.ToolStripSeparator()
        Me.btSyntax = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HTMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.JsonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VisualBasicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.XMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnApply = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SciEdit = New GarteFen.PackingPartnerV3.ScintillaEdit()
        Me.SciMenu = New GarteFen.PackingPartnerV3.ScintillaMenu()
        Me.tStrip.SuspendLayout()
        Me.sStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TxtSearch, Me.btCut, Me.btCopy, Me.btPaste, Me.SepFormat, Me.btWrap, Me.btFormat, Me.spSyntax, Me.btSyntax})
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
        'btCut
        '
        Me.btCut.Image = CType(resources.GetObject("btCut.Image"), System.Drawing.Image)
        Me.btCut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btCut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btCut.Name = "btCut"
        Me.btCut.Size = New System.Drawing.Size(29, 44)
        Me.btCut.Text = "Cut"
        Me.btCut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btCopy
        '
        Me.btCopy.Image = CType(resources.GetObject("btCopy.Image"), System.Drawing.Image)
        Me.btCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btCopy.Name = "btCopy"
        Me.btCopy.Size = New System.Drawing.Size(38, 44)
        Me.btCopy.Text = "Copy"
        Me.btCopy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btPaste
        '
        Me.btPaste.Image = CType(resources.GetObject("btPaste.Image"), System.Drawing.Image)
        Me.btPaste.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPaste.Name = "btPaste"
        Me.btPaste.Size = New System.Drawing.Size(39, 44)
        Me.btPaste.Text = "Paste"
        Me.btPaste.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'SepFormat
        '
        Me.SepFormat.Name = "SepFormat"
        Me.SepFormat.Size = New System.Drawing.Size(6, 47)
        '
        'btWrap
        '
        Me.btWrap.CheckOnClick = True
        Me.btWrap.Image = CType(resources.GetObject("btWrap.Image"), System.Drawing.Image)
        Me.btWrap.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btWrap.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btWrap.Name = "btWrap"
        Me.btWrap.Size = New System.Drawing.Size(39, 44)
        Me.btWrap.Text = "Wrap"
        Me.btWrap.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btFormat
        '
        Me.btFormat.Image = CType(resources.GetObject("btFormat.Image"), System.Drawing.Image)
        Me.btFormat.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btFormat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFormat.Name = "btFormat"
        Me.btFormat.Size = New System.Drawing.Size(48, 44)
        Me.btFormat.Text = "Format"
        Me.btFormat.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btFormat.ToolTipText = "Format Text"
        '
        'spSyntax
        '
        Me.spSyntax.Name = "spSyntax"
        Me.spSyntax.Size = New System.Drawing.Size(6, 47)
        Me.spSyntax.Visible = False
        '
        'btSyntax
        '
        Me.btSyntax.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem3, Me.HTMLToolStripMenuItem, Me.ToolStripMenuItem2, Me.JsonToolStripMenuItem, Me.VisualBasicToolStripMenuItem, Me.XMLToolStripMenuItem})
        Me.btSyntax.Image = CType(resources.GetObject("btSyntax.Image"), System.Drawing.Image)
        Me.btSyntax.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btSyntax.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSyntax.Name = "btSyntax"
        Me.btSyntax.Size = New System.Drawing.Size(55, 44)
        Me.btSyntax.Text = "Syntax"
        Me.btSyntax.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btSyntax.Visible = False
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(106, 22)
        Me.ToolStripMenuItem1.Text = "Text"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(106, 22)
        Me.ToolStripMenuItem3.Text = "CSS"
        '
        'HTMLToolStripMenuItem
        '
        Me.HTMLToolStripMenuItem.Name = "HTMLToolStripMenuItem"
        Me.HTMLToolStripMenuItem.Size = New System.Drawing.Size(106, 22)
        Me.HTMLToolStripMenuItem.Text = "HTML"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(106, 22)
        Me.ToolStripMenuItem2.Text = "JS"
        '
        'JsonToolStripMenuItem
        '
        Me.JsonToolStripMenuItem.Name = "JsonToolStripMenuItem"
        Me.JsonToolStripMenuItem.Size = New System.Drawing.Size(106, 22)
        Me.JsonToolStripMenuItem.Text = "JSON"
        '
        'VisualBasicToolStripMenuItem
        '
        Me.VisualBasicToolStripMenuItem.Name = "VisualBasicToolStripMenuItem"
        Me.VisualBasicToolStripMenuItem.Size = New System.Drawing.Size(106, 22)
        Me.VisualBasicToolStripMenuItem.Text = "VB"
        '
        'XMLToolStripMenuItem
        '
        Me.XMLToolStripMenuItem.Name = "XMLToolStripMenuItem"
        Me.XMLToolStripMenuItem.Size = New System.Drawing.Size(106, 22)
        Me.XMLToolStripMenuItem.Text = "XML"
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2, Me.BtnApply, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 517)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(884, 44)
        Me.sStrip.TabIndex = 15
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(722, 39)
        Me.ToolStripStatusLabel2.Spring = True
        '
        'BtnApply
        '
        Me.BtnApply.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnApply.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnApply.Image = CType(resources.GetObject("BtnApply.Image"), System.Drawing.Image)
        Me.BtnApply.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnApply.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnApply.Name = "BtnApply"
        Me.BtnApply.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnApply.ShowDropDownArrow = False
        Me.BtnApply.Size = New System.Drawing.Size(46, 24)
        Me.BtnApply.Text = "Apply"
        '
        'BtnSave
        '
        Me.BtnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnSave.Image = CType(resources.GetObject("BtnSave.Image"), System.Drawing.Image)
        Me.BtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSave.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnSave.ShowDropDownArrow = False
        Me.BtnSave.Size = New System.Drawing.Size(39, 24)
        Me.BtnSave.Text = "Save"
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
        Me.BtnCancel.Size = New System.Drawing.Size(50, 24)
        Me.BtnCancel.Text = "Cancel"
        '
        'SciEdit
        '
        Me.SciEdit.AutoCMaxHeight = 9
        Me.SciEdit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SciEdit.BreakLines = New Integer(-1) {}
        Me.SciEdit.CaretLineBackColor = System.Drawing.Color.SteelBlue
        Me.SciEdit.CaretLineBackColorAlpha = 16
        Me.SciEdit.CaretLineVisible = True
        Me.SciEdit.CaretPeriod = 500
        Me.SciEdit.ContextMenuStrip = Me.SciMenu
        Me.SciEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SciEdit.EndAtLastLine = False
        Me.SciEdit.EolMode = ScintillaNET.Eol.Lf
        Me.SciEdit.ExtraDescent = 2
        Me.SciEdit.Font = New System.Drawing.Font("Source Code Pro", 9.0!)
        Me.SciEdit.FontQuality = ScintillaNET.FontQuality.LcdOptimized
        Me.SciEdit.IsConsole = False
        Me.SciEdit.Location = New System.Drawing.Point(0, 51)
        Me.SciEdit.Margins.Capacity = 3
        Me.SciEdit.Margins.Left = 0
        Me.SciEdit.Margins.Right = 0
        Me.SciEdit.Name = "SciEdit"
        Me.SciEdit.ScrollWidth = 2400
        Me.SciEdit.ScrollWidthTracking = False
        Me.SciEdit.ShowMargin = False
        Me.SciEdit.ShowNumbers = False
        Me.SciEdit.Size = New System.Drawing.Size(884, 466)
        Me.SciEdit.TabIndex = 14
        Me.SciEdit.TabWidth = 2
        Me.SciEdit.UseTabs = True
        Me.SciEdit.WordWrap = False
        Me.SciEdit.WrapAttributes = False
        Me.SciEdit.WrapIndentMode = ScintillaNET.WrapIndentMode.Indent
        '
        'SciMenu
        '
        Me.SciMenu.AllowMerge = False
        Me.SciMenu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SciMenu.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.SciMenu.Name = "ScintillaMenu1"
        Me.SciMenu.Size = New System.Drawing.Size(140, 240)
        '
        'MarkupEditDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.SciEdit)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.tStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MarkupEditDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Markup Editor"
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btWrap As ToolStripButton
    Friend WithEvents btFormat As ToolStripButton
    Friend WithEvents SciEdit As ScintillaEdit
    Friend WithEvents ToolStripStatusLabel2 As ToolStripStatusLabel
    Friend WithEvents BtnApply As ToolStripDropDownButton
    Friend WithEvents BtnSave As ToolStripDropDownButton
    Friend WithEvents BtnCancel As ToolStripDropDownButton
    Friend WithEvents btCut As ToolStripButton
    Friend WithEvents btCopy As ToolStripButton
    Friend WithEvents btPaste As ToolStripButton
    Friend WithEvents TxtSearch As TSInputBox
    Friend WithEvents SepFormat As ToolStripSeparator
    Friend WithEvents SciMenu As ScintillaMenu
    Friend WithEvents btSyntax As ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents HTMLToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JsonToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VisualBasicToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents XMLToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents spSyntax As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents tStrip As ToolStripEx
    Friend WithEvents sStrip As StatusStripEx
End Class
