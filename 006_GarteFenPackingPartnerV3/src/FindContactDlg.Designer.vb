<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FindContactDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FindContactDlg))
        Me.pbProgress = New GarteFen.Extensions.SHProgress()
        Me.CtlPanel1 = New GarteFen.Extensions.PanelEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lvFound = New System.Windows.Forms.ListView()
        Me.chAddress = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chPostcode = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.txFind = New System.Windows.Forms.TextBox()
        Me.btSearch = New System.Windows.Forms.Button()
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.lbCaption = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.CtlPanel1.SuspendLayout()
        Me.sStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'pbProgress
        '
        Me.pbProgress.Location = New System.Drawing.Point(15, 216)
        Me.pbProgress.Margin = New System.Windows.Forms.Padding(0)
        Me.pbProgress.Name = "pbProgress"
        Me.pbProgress.Size = New System.Drawing.Size(454, 8)
        Me.pbProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbProgress.TabIndex = 73
        '
        'CtlPanel1
        '
        Me.CtlPanel1.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.CtlPanel1.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.CtlPanel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CtlPanel1.Caption = ""
        Me.CtlPanel1.CaptionLeft = False
        Me.CtlPanel1.CausesValidation = False
        Me.CtlPanel1.Controls.Add(Me.Label1)
        Me.CtlPanel1.Controls.Add(Me.lvFound)
        Me.CtlPanel1.Controls.Add(Me.txFind)
        Me.CtlPanel1.Divider = False
        Me.CtlPanel1.Divider3D = False
        Me.CtlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlPanel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtlPanel1.HelpText = "Help"
        Me.CtlPanel1.Image = Nothing
        Me.CtlPanel1.Location = New System.Drawing.Point(0, 0)
        Me.CtlPanel1.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.CtlPanel1.Name = "CtlPanel1"
        Me.CtlPanel1.Padding = New System.Windows.Forms.Padding(5, 30, 5, 5)
        Me.CtlPanel1.ShowHelp = False
        Me.CtlPanel1.Size = New System.Drawing.Size(484, 217)
        Me.CtlPanel1.TabIndex = 75
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(-12, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 26)
        Me.Label1.TabIndex = 73
        Me.Label1.Text = "Find"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lvFound
        '
        Me.lvFound.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvFound.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chAddress, Me.chPostcode})
        Me.lvFound.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lvFound.FullRowSelect = True
        Me.lvFound.GridLines = True
        Me.lvFound.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvFound.HideSelection = False
        Me.lvFound.Location = New System.Drawing.Point(12, 50)
        Me.lvFound.MultiSelect = False
        Me.lvFound.Name = "lvFound"
        Me.lvFound.ShowGroups = False
        Me.lvFound.Size = New System.Drawing.Size(460, 163)
        Me.lvFound.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvFound.TabIndex = 74
        Me.lvFound.UseCompatibleStateImageBehavior = False
        Me.lvFound.View = System.Windows.Forms.View.Details
        '
        'chAddress
        '
        Me.chAddress.Text = "Address"
        Me.chAddress.Width = 250
        '
        'chPostcode
        '
        Me.chPostcode.Text = "Postcode"
        Me.chPostcode.Width = 80
        '
        'txFind
        '
        Me.txFind.AcceptsReturn = True
        Me.txFind.AcceptsTab = True
        Me.txFind.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txFind.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txFind.Location = New System.Drawing.Point(54, 15)
        Me.txFind.Name = "txFind"
        Me.txFind.Size = New System.Drawing.Size(320, 16)
        Me.txFind.TabIndex = 72
        Me.txFind.TabStop = False
        Me.txFind.WordWrap = False
        '
        'btSearch
        '
        Me.btSearch.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.btSearch.AutoSize = True
        Me.btSearch.Enabled = False
        Me.btSearch.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSearch.Location = New System.Drawing.Point(389, 9)
        Me.btSearch.Name = "btSearch"
        Me.btSearch.Size = New System.Drawing.Size(80, 28)
        Me.btSearch.TabIndex = 71
        Me.btSearch.Text = "Search"
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbCaption, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 217)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(484, 48)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 76
        '
        'lbCaption
        '
        Me.lbCaption.Margin = New System.Windows.Forms.Padding(10, 3, 0, 2)
        Me.lbCaption.Name = "lbCaption"
        Me.lbCaption.Size = New System.Drawing.Size(321, 43)
        Me.lbCaption.Spring = True
        Me.lbCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnSave
        '
        Me.BtnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnSave.Image = CType(resources.GetObject("BtnSave.Image"), System.Drawing.Image)
        Me.BtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSave.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnSave.ShowDropDownArrow = False
        Me.BtnSave.Size = New System.Drawing.Size(63, 28)
        Me.BtnSave.Text = "Select"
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
        'FindContactDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(484, 265)
        Me.Controls.Add(Me.pbProgress)
        Me.Controls.Add(Me.btSearch)
        Me.Controls.Add(Me.CtlPanel1)
        Me.Controls.Add(Me.sStrip)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FindContactDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Find contact"
        Me.CtlPanel1.ResumeLayout(False)
        Me.CtlPanel1.PerformLayout()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CtlPanel1 As GarteFen.Extensions.PanelEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lvFound As System.Windows.Forms.ListView
    Friend WithEvents chAddress As System.Windows.Forms.ColumnHeader
    Friend WithEvents chPostcode As System.Windows.Forms.ColumnHeader
    Friend WithEvents txFind As System.Windows.Forms.TextBox
    Friend WithEvents btSearch As System.Windows.Forms.Button
    Friend WithEvents pbProgress As GarteFen.Extensions.SHProgress
    Friend WithEvents sStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents lbCaption As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnSave As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripDropDownButton
End Class
