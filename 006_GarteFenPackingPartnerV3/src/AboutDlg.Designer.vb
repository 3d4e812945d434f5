<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutDlg))
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.LblCopyright = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnClose = New System.Windows.Forms.ToolStripDropDownButton()
        Me.lbVersion = New System.Windows.Forms.Label()
        Me.lbProduct = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btRefresh = New System.Windows.Forms.Button()
        Me.btCopy = New System.Windows.Forms.Button()
        Me.OptLayout = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.BtnHistory = New System.Windows.Forms.Button()
        Me.LblUpdate = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BtnInstall = New System.Windows.Forms.Button()
        Me.LblPreview = New System.Windows.Forms.Label()
        Me.lbIdent = New System.Windows.Forms.Label()
        Me.lbSubscription = New System.Windows.Forms.Label()
        Me.lbSerial = New System.Windows.Forms.Label()
        Me.lbWindows = New System.Windows.Forms.Label()
        Me.sStrip.SuspendLayout()
        Me.OptLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Dock = System.Windows.Forms.DockStyle.Top
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblCopyright, Me.BtnClose})
        Me.sStrip.Location = New System.Drawing.Point(0, 264)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(520, 38)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 19
        '
        'LblCopyright
        '
        Me.LblCopyright.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblCopyright.Margin = New System.Windows.Forms.Padding(20, 3, 0, 2)
        Me.LblCopyright.Name = "LblCopyright"
        Me.LblCopyright.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.LblCopyright.Size = New System.Drawing.Size(383, 33)
        Me.LblCopyright.Spring = True
        Me.LblCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnClose
        '
        Me.BtnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnClose.AutoSize = False
        Me.BtnClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnClose.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnClose.Image = CType(resources.GetObject("BtnClose.Image"), System.Drawing.Image)
        Me.BtnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnClose.Margin = New System.Windows.Forms.Padding(2, 5, 0, 5)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnClose.ShowDropDownArrow = False
        Me.BtnClose.Size = New System.Drawing.Size(100, 28)
        Me.BtnClose.Text = "Close"
        '
        'lbVersion
        '
        Me.lbVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbVersion.AutoSize = True
        Me.lbVersion.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbVersion.ForeColor = System.Drawing.Color.White
        Me.lbVersion.Location = New System.Drawing.Point(465, 22)
        Me.lbVersion.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lbVersion.MaximumSize = New System.Drawing.Size(0, 17)
        Me.lbVersion.Name = "lbVersion"
        Me.lbVersion.Size = New System.Drawing.Size(51, 17)
        Me.lbVersion.TabIndex = 5
        Me.lbVersion.Text = "Version"
        Me.lbVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbVersion.UseMnemonic = False
        '
        'lbProduct
        '
        Me.lbProduct.AutoSize = True
        Me.lbProduct.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbProduct.ForeColor = System.Drawing.Color.White
        Me.lbProduct.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbProduct.Location = New System.Drawing.Point(50, 22)
        Me.lbProduct.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lbProduct.MaximumSize = New System.Drawing.Size(0, 17)
        Me.lbProduct.Name = "lbProduct"
        Me.lbProduct.Size = New System.Drawing.Size(53, 17)
        Me.lbProduct.TabIndex = 4
        Me.lbProduct.Text = "Product"
        Me.lbProduct.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Image = CType(resources.GetObject("Label1.Image"), System.Drawing.Image)
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(10, 0, 0, 2)
        Me.Label1.Size = New System.Drawing.Size(520, 60)
        Me.Label1.TabIndex = 6
        '
        'btRefresh
        '
        Me.btRefresh.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.btRefresh.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btRefresh.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btRefresh.Dock = System.Windows.Forms.DockStyle.Top
        Me.btRefresh.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btRefresh.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btRefresh.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btRefresh.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btRefresh.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btRefresh.Location = New System.Drawing.Point(407, 79)
        Me.btRefresh.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.btRefresh.Name = "btRefresh"
        Me.btRefresh.Size = New System.Drawing.Size(100, 28)
        Me.btRefresh.TabIndex = 26
        Me.btRefresh.Text = "Refresh"
        Me.btRefresh.UseVisualStyleBackColor = False
        '
        'btCopy
        '
        Me.btCopy.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.btCopy.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btCopy.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btCopy.Dock = System.Windows.Forms.DockStyle.Top
        Me.btCopy.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btCopy.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btCopy.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btCopy.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btCopy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCopy.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btCopy.Location = New System.Drawing.Point(407, 46)
        Me.btCopy.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.btCopy.Name = "btCopy"
        Me.btCopy.Size = New System.Drawing.Size(100, 28)
        Me.btCopy.TabIndex = 24
        Me.btCopy.Text = "Copy Serial"
        Me.btCopy.UseVisualStyleBackColor = False
        '
        'OptLayout
        '
        Me.OptLayout.AutoMargins = True
        Me.OptLayout.AutoSize = True
        Me.OptLayout.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OptLayout.ColumnCount = 2
        Me.OptLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptLayout.Controls.Add(Me.BtnHistory, 1, 6)
        Me.OptLayout.Controls.Add(Me.LblUpdate, 0, 6)
        Me.OptLayout.Controls.Add(Me.Label2, 0, 3)
        Me.OptLayout.Controls.Add(Me.BtnInstall, 1, 7)
        Me.OptLayout.Controls.Add(Me.LblPreview, 0, 7)
        Me.OptLayout.Controls.Add(Me.lbIdent, 1, 0)
        Me.OptLayout.Controls.Add(Me.lbSubscription, 0, 2)
        Me.OptLayout.Controls.Add(Me.lbSerial, 0, 1)
        Me.OptLayout.Controls.Add(Me.lbWindows, 0, 0)
        Me.OptLayout.Controls.Add(Me.btRefresh, 1, 2)
        Me.OptLayout.Controls.Add(Me.btCopy, 1, 1)
        Me.OptLayout.Dock = System.Windows.Forms.DockStyle.Top
        Me.OptLayout.Location = New System.Drawing.Point(0, 60)
        Me.OptLayout.Name = "OptLayout"
        Me.OptLayout.Padding = New System.Windows.Forms.Padding(10)
        Me.OptLayout.RowCount = 8
        Me.OptLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.OptLayout.Size = New System.Drawing.Size(520, 204)
        Me.OptLayout.TabIndex = 27
        '
        'BtnHistory
        '
        Me.BtnHistory.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.BtnHistory.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHistory.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnHistory.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtnHistory.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnHistory.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnHistory.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnHistory.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnHistory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHistory.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnHistory.Location = New System.Drawing.Point(407, 123)
        Me.BtnHistory.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.BtnHistory.Name = "BtnHistory"
        Me.BtnHistory.Size = New System.Drawing.Size(100, 32)
        Me.BtnHistory.TabIndex = 35
        Me.BtnHistory.Text = "History"
        Me.BtnHistory.UseVisualStyleBackColor = False
        '
        'LblUpdate
        '
        Me.LblUpdate.AutoSize = True
        Me.LblUpdate.BackColor = System.Drawing.Color.Transparent
        Me.LblUpdate.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblUpdate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblUpdate.Location = New System.Drawing.Point(13, 123)
        Me.LblUpdate.Margin = New System.Windows.Forms.Padding(3)
        Me.LblUpdate.Name = "LblUpdate"
        Me.LblUpdate.Padding = New System.Windows.Forms.Padding(5)
        Me.LblUpdate.Size = New System.Drawing.Size(388, 27)
        Me.LblUpdate.TabIndex = 34
        Me.LblUpdate.Text = "Update"
        Me.LblUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.OptLayout.SetColumnSpan(Me.Label2, 2)
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(13, 112)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(494, 5)
        Me.Label2.TabIndex = 33
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnInstall
        '
        Me.BtnInstall.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.BtnInstall.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnInstall.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnInstall.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtnInstall.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnInstall.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnInstall.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnInstall.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnInstall.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnInstall.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnInstall.Location = New System.Drawing.Point(407, 160)
        Me.BtnInstall.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.BtnInstall.Name = "BtnInstall"
        Me.BtnInstall.Size = New System.Drawing.Size(100, 32)
        Me.BtnInstall.TabIndex = 32
        Me.BtnInstall.Text = "Download"
        Me.BtnInstall.UseVisualStyleBackColor = False
        '
        'LblPreview
        '
        Me.LblPreview.AutoSize = True
        Me.LblPreview.BackColor = System.Drawing.Color.Transparent
        Me.LblPreview.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblPreview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblPreview.Location = New System.Drawing.Point(13, 160)
        Me.LblPreview.Margin = New System.Windows.Forms.Padding(3)
        Me.LblPreview.Name = "LblPreview"
        Me.LblPreview.Padding = New System.Windows.Forms.Padding(5)
        Me.LblPreview.Size = New System.Drawing.Size(388, 27)
        Me.LblPreview.TabIndex = 31
        Me.LblPreview.Text = "Preview"
        Me.LblPreview.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbIdent
        '
        Me.lbIdent.AutoSize = True
        Me.lbIdent.BackColor = System.Drawing.Color.Transparent
        Me.lbIdent.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbIdent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbIdent.Location = New System.Drawing.Point(407, 13)
        Me.lbIdent.Margin = New System.Windows.Forms.Padding(3)
        Me.lbIdent.Name = "lbIdent"
        Me.lbIdent.Padding = New System.Windows.Forms.Padding(5)
        Me.lbIdent.Size = New System.Drawing.Size(100, 27)
        Me.lbIdent.TabIndex = 30
        Me.lbIdent.Text = "Ident"
        Me.lbIdent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbSubscription
        '
        Me.lbSubscription.AutoSize = True
        Me.lbSubscription.BackColor = System.Drawing.Color.Transparent
        Me.lbSubscription.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbSubscription.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbSubscription.Location = New System.Drawing.Point(13, 79)
        Me.lbSubscription.Margin = New System.Windows.Forms.Padding(3)
        Me.lbSubscription.Name = "lbSubscription"
        Me.lbSubscription.Padding = New System.Windows.Forms.Padding(5)
        Me.lbSubscription.Size = New System.Drawing.Size(388, 27)
        Me.lbSubscription.TabIndex = 29
        Me.lbSubscription.Text = "Subscription"
        Me.lbSubscription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbSerial
        '
        Me.lbSerial.AutoSize = True
        Me.lbSerial.BackColor = System.Drawing.Color.Transparent
        Me.lbSerial.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbSerial.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbSerial.Location = New System.Drawing.Point(13, 46)
        Me.lbSerial.Margin = New System.Windows.Forms.Padding(3)
        Me.lbSerial.Name = "lbSerial"
        Me.lbSerial.Padding = New System.Windows.Forms.Padding(5)
        Me.lbSerial.Size = New System.Drawing.Size(388, 27)
        Me.lbSerial.TabIndex = 27
        Me.lbSerial.Text = "Serial"
        Me.lbSerial.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbWindows
        '
        Me.lbWindows.AutoSize = True
        Me.lbWindows.BackColor = System.Drawing.Color.Transparent
        Me.lbWindows.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbWindows.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbWindows.Location = New System.Drawing.Point(13, 13)
        Me.lbWindows.Margin = New System.Windows.Forms.Padding(3)
        Me.lbWindows.Name = "lbWindows"
        Me.lbWindows.Padding = New System.Windows.Forms.Padding(5)
        Me.lbWindows.Size = New System.Drawing.Size(388, 27)
        Me.lbWindows.TabIndex = 26
        Me.lbWindows.Text = "Windows"
        Me.lbWindows.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbWindows.UseMnemonic = False
        '
        'AboutDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(520, 320)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.OptLayout)
        Me.Controls.Add(Me.lbVersion)
        Me.Controls.Add(Me.lbProduct)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(520, 0)
        Me.Name = "AboutDlg"
        Me.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About Packing Partner"
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.OptLayout.ResumeLayout(False)
        Me.OptLayout.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents lbVersion As Label
    Friend WithEvents lbProduct As Label
    Friend WithEvents BtnClose As ToolStripDropDownButton
    Friend WithEvents btRefresh As Button
    Friend WithEvents btCopy As Button
    Friend WithEvents sStrip As StatusStripEx
    Friend WithEvents LblCopyright As ToolStripStatusLabel
    Friend WithEvents OptLayout As OptionLayout
    Friend WithEvents lbIdent As Label
    Friend WithEvents lbSubscription As Label
    Friend WithEvents lbSerial As Label
    Friend WithEvents lbWindows As Label
    Friend WithEvents BtnInstall As Button
    Friend WithEvents LblPreview As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents LblUpdate As Label
    Friend WithEvents BtnHistory As Button
End Class
