<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FeaturesDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FeaturesDlg))
        Me.opConfirm = New GarteFen.Extensions.PanelEx()
        Me.lbCaption = New System.Windows.Forms.Label()
        Me.btClose = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.tsFilter = New System.Windows.Forms.ToolStrip()
        Me.txFilter = New GarteFen.Extensions.TSTextBox(Me.components)
        Me.btInvert = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btChecked = New System.Windows.Forms.ToolStripButton()
        Me.tlHeader = New System.Windows.Forms.TableLayoutPanel()
        Me.lbDesc = New System.Windows.Forms.Label()
        Me.lbValue = New System.Windows.Forms.Label()
        Me.lbTitle = New System.Windows.Forms.Label()
        Me.chAll = New System.Windows.Forms.CheckBox()
        Me.wbView = New System.Windows.Forms.WebBrowser()
        Me.opConfirm.SuspendLayout()
        Me.tsFilter.SuspendLayout()
        Me.tlHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'opConfirm
        '
        Me.opConfirm.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opConfirm.Caption = ""
        Me.opConfirm.CaptionLeft = False
        Me.opConfirm.CausesValidation = False
        Me.opConfirm.Controls.Add(Me.lbCaption)
        Me.opConfirm.Divider = True
        Me.opConfirm.Divider3D = False
        Me.opConfirm.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.opConfirm.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opConfirm.HelpText = "Help"
        Me.opConfirm.Image = Nothing
        Me.opConfirm.Location = New System.Drawing.Point(0, 397)
        Me.opConfirm.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.opConfirm.Name = "opConfirm"
        Me.opConfirm.Padding = New System.Windows.Forms.Padding(5, 30, 5, 5)
        Me.opConfirm.ShowHelp = False
        Me.opConfirm.Size = New System.Drawing.Size(704, 48)
        Me.opConfirm.TabIndex = 29
        '
        'lbCaption
        '
        Me.lbCaption.AutoSize = True
        Me.lbCaption.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lbCaption.Location = New System.Drawing.Point(8, 19)
        Me.lbCaption.Name = "lbCaption"
        Me.lbCaption.Size = New System.Drawing.Size(0, 15)
        Me.lbCaption.TabIndex = 72
        Me.lbCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btClose
        '
        Me.btClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btClose.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btClose.Location = New System.Drawing.Point(546, 411)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(70, 24)
        Me.btClose.TabIndex = 73
        Me.btClose.Text = "Save"
        '
        'btCancel
        '
        Me.btCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCancel.Location = New System.Drawing.Point(622, 411)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(70, 24)
        Me.btCancel.TabIndex = 69
        Me.btCancel.Text = "Cancel"
        '
        'tsFilter
        '
        Me.tsFilter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsFilter.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsFilter.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txFilter, Me.btInvert, Me.ToolStripSeparator1, Me.btChecked})
        Me.tsFilter.Location = New System.Drawing.Point(0, 0)
        Me.tsFilter.Name = "tsFilter"
        Me.tsFilter.Padding = New System.Windows.Forms.Padding(2)
        Me.tsFilter.Size = New System.Drawing.Size(704, 51)
        Me.tsFilter.TabIndex = 30
        '
        'txFilter
        '
        Me.txFilter.AcceptsReturn = True
        Me.txFilter.AcceptsTab = True
        Me.txFilter.AutoSize = False
        Me.txFilter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txFilter.ClearVisible = True
        Me.txFilter.Delay = 700
        Me.txFilter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txFilter.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.txFilter.Name = "txFilter"
        Me.txFilter.Padding = New System.Windows.Forms.Padding(4)
        Me.txFilter.Prompt = "Filter features"
        Me.txFilter.Size = New System.Drawing.Size(120, 47)
        '
        'btInvert
        '
        Me.btInvert.CheckOnClick = True
        Me.btInvert.Image = CType(resources.GetObject("btInvert.Image"), System.Drawing.Image)
        Me.btInvert.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btInvert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btInvert.Name = "btInvert"
        Me.btInvert.Size = New System.Drawing.Size(69, 44)
        Me.btInvert.Text = "Invert filter"
        Me.btInvert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btInvert.ToolTipText = "Invert"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 47)
        '
        'btChecked
        '
        Me.btChecked.CheckOnClick = True
        Me.btChecked.Image = CType(resources.GetObject("btChecked.Image"), System.Drawing.Image)
        Me.btChecked.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btChecked.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btChecked.Name = "btChecked"
        Me.btChecked.Size = New System.Drawing.Size(57, 44)
        Me.btChecked.Text = "Checked"
        Me.btChecked.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btChecked.ToolTipText = "Show only checked"
        '
        'tlHeader
        '
        Me.tlHeader.AutoSize = True
        Me.tlHeader.BackColor = System.Drawing.Color.Gainsboro
        Me.tlHeader.ColumnCount = 5
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.62703!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 51.91368!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.45928!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.tlHeader.Controls.Add(Me.lbDesc, 1, 0)
        Me.tlHeader.Controls.Add(Me.lbValue, 2, 0)
        Me.tlHeader.Controls.Add(Me.lbTitle, 0, 0)
        Me.tlHeader.Controls.Add(Me.chAll, 3, 0)
        Me.tlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlHeader.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tlHeader.Location = New System.Drawing.Point(0, 51)
        Me.tlHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.tlHeader.Name = "tlHeader"
        Me.tlHeader.RowCount = 1
        Me.tlHeader.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlHeader.Size = New System.Drawing.Size(704, 23)
        Me.tlHeader.TabIndex = 31
        '
        'lbDesc
        '
        Me.lbDesc.BackColor = System.Drawing.Color.Transparent
        Me.lbDesc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbDesc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbDesc.Location = New System.Drawing.Point(227, 0)
        Me.lbDesc.Name = "lbDesc"
        Me.lbDesc.Padding = New System.Windows.Forms.Padding(4)
        Me.lbDesc.Size = New System.Drawing.Size(320, 23)
        Me.lbDesc.TabIndex = 31
        Me.lbDesc.Text = "Description"
        Me.lbDesc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbDesc.UseMnemonic = False
        '
        'lbValue
        '
        Me.lbValue.BackColor = System.Drawing.Color.Transparent
        Me.lbValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbValue.Location = New System.Drawing.Point(553, 0)
        Me.lbValue.Name = "lbValue"
        Me.lbValue.Size = New System.Drawing.Size(72, 23)
        Me.lbValue.TabIndex = 29
        Me.lbValue.Text = "Credit"
        Me.lbValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbTitle
        '
        Me.lbTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbTitle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbTitle.Location = New System.Drawing.Point(3, 0)
        Me.lbTitle.Name = "lbTitle"
        Me.lbTitle.Padding = New System.Windows.Forms.Padding(4)
        Me.lbTitle.Size = New System.Drawing.Size(218, 23)
        Me.lbTitle.TabIndex = 1
        Me.lbTitle.Text = "Name"
        Me.lbTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbTitle.UseMnemonic = False
        '
        'chAll
        '
        Me.chAll.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chAll.Location = New System.Drawing.Point(631, 3)
        Me.chAll.Name = "chAll"
        Me.chAll.Size = New System.Drawing.Size(42, 17)
        Me.chAll.TabIndex = 30
        Me.chAll.UseVisualStyleBackColor = True
        '
        'wbView
        '
        Me.wbView.AllowNavigation = False
        Me.wbView.AllowWebBrowserDrop = False
        Me.wbView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbView.IsWebBrowserContextMenuEnabled = False
        Me.wbView.Location = New System.Drawing.Point(0, 74)
        Me.wbView.Margin = New System.Windows.Forms.Padding(0)
        Me.wbView.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbView.Name = "wbView"
        Me.wbView.ScriptErrorsSuppressed = True
        Me.wbView.ScrollBarsEnabled = False
        Me.wbView.Size = New System.Drawing.Size(704, 323)
        Me.wbView.TabIndex = 32
        Me.wbView.TabStop = False
        '
        'FeaturesDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(704, 445)
        Me.Controls.Add(Me.btClose)
        Me.Controls.Add(Me.wbView)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.tlHeader)
        Me.Controls.Add(Me.tsFilter)
        Me.Controls.Add(Me.opConfirm)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FeaturesDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Packing Partner Features"
        Me.opConfirm.ResumeLayout(False)
        Me.opConfirm.PerformLayout()
        Me.tsFilter.ResumeLayout(False)
        Me.tsFilter.PerformLayout()
        Me.tlHeader.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents opConfirm As GarteFen.Extensions.PanelEx
    Friend WithEvents lbCaption As System.Windows.Forms.Label
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents tsFilter As System.Windows.Forms.ToolStrip
    Friend WithEvents txFilter As GarteFen.Extensions.TSTextBox
    Friend WithEvents btInvert As System.Windows.Forms.ToolStripButton
    Public WithEvents lbValue As System.Windows.Forms.Label
    Public WithEvents lbTitle As System.Windows.Forms.Label
    Friend WithEvents chAll As System.Windows.Forms.CheckBox
    Friend WithEvents wbView As System.Windows.Forms.WebBrowser
    Friend WithEvents btClose As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btChecked As System.Windows.Forms.ToolStripButton
    Public WithEvents lbDesc As System.Windows.Forms.Label
    Friend WithEvents tlHeader As System.Windows.Forms.TableLayoutPanel
End Class
