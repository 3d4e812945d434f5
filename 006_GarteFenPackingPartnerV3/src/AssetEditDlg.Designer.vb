<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AssetEditDlg
    Inherits HelpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AssetEditDlg))
        Me.sStrip = New StatusStripEx()
        Me.lbCaption = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblExport = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnContinue = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.PnlText = New GarteFen.Extensions.PanelEx()
        Me.LstText = New System.Windows.Forms.ListView()
        Me.TextName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TextContent = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TSText = New ToolStripEx()
        Me.BtnLoadText = New System.Windows.Forms.ToolStripButton()
        Me.BtnAddText = New System.Windows.Forms.ToolStripButton()
        Me.BtnTextEdit = New System.Windows.Forms.ToolStripButton()
        Me.BtnRemoveText = New System.Windows.Forms.ToolStripButton()
        Me.PnlImage = New GarteFen.Extensions.PanelEx()
        Me.LstImage = New System.Windows.Forms.ListView()
        Me.ImageName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageSpecs = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TSImage = New ToolStripEx()
        Me.BtnLoadImage = New System.Windows.Forms.ToolStripButton()
        Me.BtnRemoveImage = New System.Windows.Forms.ToolStripButton()
        Me.PanelEx1 = New GarteFen.Extensions.PanelEx()
        Me.LstIni = New System.Windows.Forms.ListView()
        Me.IniName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.IniValue = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TSIni = New ToolStripEx()
        Me.BtnAddIni = New System.Windows.Forms.ToolStripButton()
        Me.BtnEditIni = New System.Windows.Forms.ToolStripButton()
        Me.BtnRemoveIni = New System.Windows.Forms.ToolStripButton()
        Me.sStrip.SuspendLayout()
        Me.PnlText.SuspendLayout()
        Me.TSText.SuspendLayout()
        Me.PnlImage.SuspendLayout()
        Me.TSImage.SuspendLayout()
        Me.PanelEx1.SuspendLayout()
        Me.TSIni.SuspendLayout()
        Me.SuspendLayout()
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbCaption, Me.LblExport, Me.BtnContinue, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 475)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(704, 44)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 81
        '
        'lbCaption
        '
        Me.lbCaption.Name = "lbCaption"
        Me.lbCaption.Size = New System.Drawing.Size(556, 39)
        Me.lbCaption.Spring = True
        Me.lbCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblExport
        '
        Me.LblExport.Name = "LblExport"
        Me.LblExport.Size = New System.Drawing.Size(0, 39)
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
        Me.BtnContinue.Size = New System.Drawing.Size(56, 28)
        Me.BtnContinue.Text = "Save"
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
        'ImageList
        '
        Me.ImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList.ImageSize = New System.Drawing.Size(24, 24)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'PnlText
        '
        Me.PnlText.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.PnlText.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.PnlText.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PnlText.Caption = "Text"
        Me.PnlText.CaptionLeft = False
        Me.PnlText.CausesValidation = False
        Me.PnlText.Controls.Add(Me.LstText)
        Me.PnlText.Controls.Add(Me.TSText)
        Me.PnlText.Divider = False
        Me.PnlText.Divider3D = False
        Me.PnlText.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlText.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PnlText.HelpText = "Help"
        Me.PnlText.Image = CType(resources.GetObject("PnlText.Image"), System.Drawing.Image)
        Me.PnlText.Location = New System.Drawing.Point(0, 180)
        Me.PnlText.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.PnlText.Name = "PnlText"
        Me.PnlText.Padding = New System.Windows.Forms.Padding(5, 30, 5, 5)
        Me.PnlText.ShowHelp = False
        Me.PnlText.Size = New System.Drawing.Size(704, 150)
        Me.PnlText.TabIndex = 3
        '
        'LstText
        '
        Me.LstText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LstText.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.TextName, Me.TextContent})
        Me.LstText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstText.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstText.FullRowSelect = True
        Me.LstText.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.LstText.HideSelection = False
        Me.LstText.LabelEdit = True
        Me.LstText.Location = New System.Drawing.Point(5, 30)
        Me.LstText.MaximumSize = New System.Drawing.Size(623, 0)
        Me.LstText.Name = "LstText"
        Me.LstText.ShowGroups = False
        Me.LstText.Size = New System.Drawing.Size(614, 115)
        Me.LstText.SmallImageList = Me.ImageList
        Me.LstText.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.LstText.TabIndex = 1
        Me.LstText.UseCompatibleStateImageBehavior = False
        Me.LstText.View = System.Windows.Forms.View.Details
        '
        'TextName
        '
        Me.TextName.Text = "          Name"
        Me.TextName.Width = 200
        '
        'TextContent
        '
        Me.TextContent.Text = "Content"
        Me.TextContent.Width = 410
        '
        'TSText
        '
        Me.TSText.AutoSize = False
        Me.TSText.CanOverflow = False
        Me.TSText.Dock = System.Windows.Forms.DockStyle.Right
        Me.TSText.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TSText.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnLoadText, Me.BtnAddText, Me.BtnTextEdit, Me.BtnRemoveText})
        Me.TSText.Location = New System.Drawing.Point(619, 30)
        Me.TSText.Margin = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.TSText.Name = "TSText"
        Me.TSText.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.TSText.Size = New System.Drawing.Size(80, 115)
        Me.TSText.TabIndex = 83
        '
        'BtnLoadText
        '
        Me.BtnLoadText.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnLoadText.Image = CType(resources.GetObject("BtnLoadText.Image"), System.Drawing.Image)
        Me.BtnLoadText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnLoadText.Name = "BtnLoadText"
        Me.BtnLoadText.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnLoadText.Size = New System.Drawing.Size(71, 28)
        Me.BtnLoadText.Text = "Load"
        '
        'BtnAddText
        '
        Me.BtnAddText.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnAddText.Image = CType(resources.GetObject("BtnAddText.Image"), System.Drawing.Image)
        Me.BtnAddText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnAddText.Name = "BtnAddText"
        Me.BtnAddText.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnAddText.Size = New System.Drawing.Size(71, 28)
        Me.BtnAddText.Text = "Add"
        '
        'BtnTextEdit
        '
        Me.BtnTextEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnTextEdit.Image = CType(resources.GetObject("BtnTextEdit.Image"), System.Drawing.Image)
        Me.BtnTextEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnTextEdit.Name = "BtnTextEdit"
        Me.BtnTextEdit.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnTextEdit.Size = New System.Drawing.Size(71, 28)
        Me.BtnTextEdit.Text = "Edit"
        '
        'BtnRemoveText
        '
        Me.BtnRemoveText.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnRemoveText.Image = CType(resources.GetObject("BtnRemoveText.Image"), System.Drawing.Image)
        Me.BtnRemoveText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnRemoveText.Name = "BtnRemoveText"
        Me.BtnRemoveText.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnRemoveText.Size = New System.Drawing.Size(71, 28)
        Me.BtnRemoveText.Text = "Remove"
        '
        'PnlImage
        '
        Me.PnlImage.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.PnlImage.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.PnlImage.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PnlImage.Caption = "Images"
        Me.PnlImage.CaptionLeft = False
        Me.PnlImage.CausesValidation = False
        Me.PnlImage.Controls.Add(Me.LstImage)
        Me.PnlImage.Controls.Add(Me.TSImage)
        Me.PnlImage.Divider = False
        Me.PnlImage.Divider3D = False
        Me.PnlImage.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlImage.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PnlImage.HelpText = "Help"
        Me.PnlImage.Image = CType(resources.GetObject("PnlImage.Image"), System.Drawing.Image)
        Me.PnlImage.Location = New System.Drawing.Point(0, 0)
        Me.PnlImage.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.PnlImage.Name = "PnlImage"
        Me.PnlImage.Padding = New System.Windows.Forms.Padding(5, 30, 5, 5)
        Me.PnlImage.ShowHelp = False
        Me.PnlImage.Size = New System.Drawing.Size(704, 180)
        Me.PnlImage.TabIndex = 2
        '
        'LstImage
        '
        Me.LstImage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LstImage.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ImageName, Me.ImageSpecs})
        Me.LstImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstImage.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstImage.FullRowSelect = True
        Me.LstImage.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.LstImage.HideSelection = False
        Me.LstImage.LabelEdit = True
        Me.LstImage.Location = New System.Drawing.Point(5, 30)
        Me.LstImage.MaximumSize = New System.Drawing.Size(623, 0)
        Me.LstImage.Name = "LstImage"
        Me.LstImage.ShowGroups = False
        Me.LstImage.Size = New System.Drawing.Size(614, 145)
        Me.LstImage.SmallImageList = Me.ImageList
        Me.LstImage.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.LstImage.TabIndex = 1
        Me.LstImage.UseCompatibleStateImageBehavior = False
        Me.LstImage.View = System.Windows.Forms.View.Details
        '
        'ImageName
        '
        Me.ImageName.Text = "          Name"
        Me.ImageName.Width = 200
        '
        'ImageSpecs
        '
        Me.ImageSpecs.Text = "Details"
        Me.ImageSpecs.Width = 410
        '
        'TSImage
        '
        Me.TSImage.AutoSize = False
        Me.TSImage.CanOverflow = False
        Me.TSImage.Dock = System.Windows.Forms.DockStyle.Right
        Me.TSImage.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TSImage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnLoadImage, Me.BtnRemoveImage})
        Me.TSImage.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.TSImage.Location = New System.Drawing.Point(619, 30)
        Me.TSImage.Name = "TSImage"
        Me.TSImage.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.TSImage.Size = New System.Drawing.Size(80, 145)
        Me.TSImage.TabIndex = 82
        '
        'BtnLoadImage
        '
        Me.BtnLoadImage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnLoadImage.Image = CType(resources.GetObject("BtnLoadImage.Image"), System.Drawing.Image)
        Me.BtnLoadImage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnLoadImage.Name = "BtnLoadImage"
        Me.BtnLoadImage.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnLoadImage.Size = New System.Drawing.Size(71, 28)
        Me.BtnLoadImage.Text = "Load"
        '
        'BtnRemoveImage
        '
        Me.BtnRemoveImage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnRemoveImage.Image = CType(resources.GetObject("BtnRemoveImage.Image"), System.Drawing.Image)
        Me.BtnRemoveImage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnRemoveImage.Name = "BtnRemoveImage"
        Me.BtnRemoveImage.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnRemoveImage.Size = New System.Drawing.Size(71, 28)
        Me.BtnRemoveImage.Text = "Remove"
        '
        'PanelEx1
        '
        Me.PanelEx1.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.PanelEx1.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.PanelEx1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelEx1.Caption = "Settings"
        Me.PanelEx1.CaptionLeft = False
        Me.PanelEx1.CausesValidation = False
        Me.PanelEx1.Controls.Add(Me.LstIni)
        Me.PanelEx1.Controls.Add(Me.TSIni)
        Me.PanelEx1.Divider = False
        Me.PanelEx1.Divider3D = False
        Me.PanelEx1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelEx1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelEx1.HelpText = "Help"
        Me.PanelEx1.Image = CType(resources.GetObject("PanelEx1.Image"), System.Drawing.Image)
        Me.PanelEx1.Location = New System.Drawing.Point(0, 330)
        Me.PanelEx1.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.PanelEx1.Name = "PanelEx1"
        Me.PanelEx1.Padding = New System.Windows.Forms.Padding(5, 30, 5, 5)
        Me.PanelEx1.ShowHelp = False
        Me.PanelEx1.Size = New System.Drawing.Size(704, 150)
        Me.PanelEx1.TabIndex = 82
        '
        'LstIni
        '
        Me.LstIni.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LstIni.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.IniName, Me.IniValue})
        Me.LstIni.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstIni.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstIni.FullRowSelect = True
        Me.LstIni.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.LstIni.HideSelection = False
        Me.LstIni.LabelEdit = True
        Me.LstIni.Location = New System.Drawing.Point(5, 30)
        Me.LstIni.MaximumSize = New System.Drawing.Size(623, 0)
        Me.LstIni.Name = "LstIni"
        Me.LstIni.ShowGroups = False
        Me.LstIni.Size = New System.Drawing.Size(614, 115)
        Me.LstIni.SmallImageList = Me.ImageList
        Me.LstIni.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.LstIni.TabIndex = 1
        Me.LstIni.UseCompatibleStateImageBehavior = False
        Me.LstIni.View = System.Windows.Forms.View.Details
        '
        'IniName
        '
        Me.IniName.Text = "          Name"
        Me.IniName.Width = 200
        '
        'IniValue
        '
        Me.IniValue.Text = "Value"
        Me.IniValue.Width = 410
        '
        'TSIni
        '
        Me.TSIni.AutoSize = False
        Me.TSIni.CanOverflow = False
        Me.TSIni.Dock = System.Windows.Forms.DockStyle.Right
        Me.TSIni.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TSIni.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnAddIni, Me.BtnEditIni, Me.BtnRemoveIni})
        Me.TSIni.Location = New System.Drawing.Point(619, 30)
        Me.TSIni.Margin = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.TSIni.Name = "TSIni"
        Me.TSIni.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.TSIni.Size = New System.Drawing.Size(80, 115)
        Me.TSIni.TabIndex = 83
        '
        'BtnAddIni
        '
        Me.BtnAddIni.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnAddIni.Image = CType(resources.GetObject("BtnAddIni.Image"), System.Drawing.Image)
        Me.BtnAddIni.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnAddIni.Name = "BtnAddIni"
        Me.BtnAddIni.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnAddIni.Size = New System.Drawing.Size(71, 28)
        Me.BtnAddIni.Text = "Add"
        '
        'BtnEditIni
        '
        Me.BtnEditIni.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnEditIni.Image = CType(resources.GetObject("BtnEditIni.Image"), System.Drawing.Image)
        Me.BtnEditIni.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnEditIni.Name = "BtnEditIni"
        Me.BtnEditIni.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnEditIni.Size = New System.Drawing.Size(71, 28)
        Me.BtnEditIni.Text = "Edit"
        '
        'BtnRemoveIni
        '
        Me.BtnRemoveIni.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnRemoveIni.Image = CType(resources.GetObject("BtnRemoveIni.Image"), System.Drawing.Image)
        Me.BtnRemoveIni.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnRemoveIni.Name = "BtnRemoveIni"
        Me.BtnRemoveIni.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnRemoveIni.Size = New System.Drawing.Size(71, 28)
        Me.BtnRemoveIni.Text = "Remove"
        '
        'AssetEditDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(704, 519)
        Me.Controls.Add(Me.PanelEx1)
        Me.Controls.Add(Me.PnlText)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.PnlImage)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "AssetEditDlg"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Script Asset Manager"
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.PnlText.ResumeLayout(False)
        Me.PnlText.PerformLayout()
        Me.TSText.ResumeLayout(False)
        Me.TSText.PerformLayout()
        Me.PnlImage.ResumeLayout(False)
        Me.PnlImage.PerformLayout()
        Me.TSImage.ResumeLayout(False)
        Me.TSImage.PerformLayout()
        Me.PanelEx1.ResumeLayout(False)
        Me.PanelEx1.PerformLayout()
        Me.TSIni.ResumeLayout(False)
        Me.TSIni.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LstImage As ListView
    Friend WithEvents PnlImage As Extensions.PanelEx
    Friend WithEvents PnlText As Extensions.PanelEx
    Friend WithEvents LstText As ListView
    Friend WithEvents sStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents lbCaption As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblExport As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnContinue As ToolStripDropDownButton
    Friend WithEvents BtnCancel As ToolStripDropDownButton
    Friend WithEvents ImageList As ImageList
    Friend WithEvents ImageName As ColumnHeader
    Friend WithEvents TSImage As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnLoadImage As ToolStripButton
    Friend WithEvents BtnRemoveImage As ToolStripButton
    Friend WithEvents ImageSpecs As ColumnHeader
    Friend WithEvents TSText As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnAddText As ToolStripButton
    Friend WithEvents BtnRemoveText As ToolStripButton
    Friend WithEvents BtnLoadText As ToolStripButton
    Friend WithEvents BtnTextEdit As ToolStripButton
    Friend WithEvents TextName As ColumnHeader
    Friend WithEvents TextContent As ColumnHeader
    Friend WithEvents PanelEx1 As Extensions.PanelEx
    Friend WithEvents LstIni As ListView
    Friend WithEvents IniName As ColumnHeader
    Friend WithEvents IniValue As ColumnHeader
    Friend WithEvents TSIni As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnAddIni As ToolStripButton
    Friend WithEvents BtnEditIni As ToolStripButton
    Friend WithEvents BtnRemoveIni As ToolStripButton
End Class
