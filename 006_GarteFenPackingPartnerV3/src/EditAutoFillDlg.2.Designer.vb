<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditAutoFillDlg
    Inherits GarteFen.HelpViewer.HForm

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EditAutoFillDlg))
        Dim ColumnHeader1 As System.Windows.Forms.ColumnHeader
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.LVAuto = New System.Windows.Forms.ListView()
        Me.clFields = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.llPass = (New System.Windows.Forms.ColumnHeader)
        Me.CMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CMDomain = (New System.Windows.Forms.ToolStripMenuItem)
        Me.CMUser = (New System.Windows.Forms.ToolStripMenuItem)
        Me.CMPass = (New System.Windows.Forms.ToolStripMenuItem)
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CMAll = (New System.Windows.Forms.ToolStripMenuItem)
        Me.btDeletePass = New System.Windows.Forms.Button()
        Me.btShowPass = New System.Windows.Forms.Button()
        Me.tsFilter = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.txFilter = (New GarteFen.Extensions.TSTextBox(Me.components))
        Me.btClear = (New System.Windows.Forms.ToolStripButton)
        ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.CMenu.SuspendLayout()
        Me.tsFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'ColumnHeader1
        '
        ColumnHeader1.Text = "Domain"
        ColumnHeader1.Width = 320
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(466, 347)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 30)
        Me.TableLayoutPanel1.TabIndex = 24
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.FlatAppearance.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Location = New System.Drawing.Point(3, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(67, 24)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(76, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(67, 24)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'LVAuto
        '
        Me.LVAuto.AutoArrange = False
        Me.LVAuto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LVAuto.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {ColumnHeader1, Me.clFields, Me.llPass})
        Me.LVAuto.ContextMenuStrip = Me.CMenu
        Me.LVAuto.Dock = System.Windows.Forms.DockStyle.Top
        Me.LVAuto.FullRowSelect = True
        Me.LVAuto.GridLines = True
        Me.LVAuto.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.LVAuto.HideSelection = False
        Me.LVAuto.LabelWrap = False
        Me.LVAuto.Location = New System.Drawing.Point(0, 27)
        Me.LVAuto.Name = "LVAuto"
        Me.LVAuto.Size = New System.Drawing.Size(624, 314)
        Me.LVAuto.TabIndex = 27
        Me.LVAuto.UseCompatibleStateImageBehavior = False
        Me.LVAuto.View = System.Windows.Forms.View.Details
        '
        'clFields
        '
        Me.clFields.Text = "Username"
        Me.clFields.Width = 150
        '
        'llPass
        '
        llPass.Text = "Password"
        llPass.Width = 150
        '
        'CMenu
        '
        Me.CMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CMDomain, Me.CMUser, Me.CMPass, Me.ToolStripSeparator1, Me.CMAll})
        Me.CMenu.Name = "CMenu"
        Me.CMenu.Size = New System.Drawing.Size(159, 98)
        '
        'CMDomain
        '
        Me.CMDomain.Name = "CMDomain"
        Me.CMDomain.Size = New System.Drawing.Size(158, 22)
        Me.CMDomain.Text = "Copy Domain"
        '
        'CMUser
        '
        Me.CMUser.Name = "CMUser"
        Me.CMUser.Size = New System.Drawing.Size(158, 22)
        Me.CMUser.Text = "Copy Username"
        '
        'CMPass
        '
        Me.CMPass.Name = "CMPass"
        Me.CMPass.Size = New System.Drawing.Size(158, 22)
        Me.CMPass.Text = "Copy Password"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(155, 6)
        '
        'CMAll
        '
        Me.CMAll.Name = "CMAll"
        Me.CMAll.Size = New System.Drawing.Size(158, 22)
        Me.CMAll.Text = "Copy All"
        '
        'btDeletePass
        '
        Me.btDeletePass.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btDeletePass.FlatAppearance.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.btDeletePass.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btDeletePass.Location = New System.Drawing.Point(357, 350)
        Me.btDeletePass.Name = "btDeletePass"
        Me.btDeletePass.Size = New System.Drawing.Size(103, 24)
        Me.btDeletePass.TabIndex = 36
        Me.btDeletePass.Text = "Delete Selected"
        Me.btDeletePass.UseVisualStyleBackColor = True
        '
        'btShowPass
        '
        Me.btShowPass.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btShowPass.FlatAppearance.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.btShowPass.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btShowPass.Location = New System.Drawing.Point(248, 350)
        Me.btShowPass.Name = "btShowPass"
        Me.btShowPass.Size = New System.Drawing.Size(103, 24)
        Me.btShowPass.TabIndex = 38
        Me.btShowPass.Text = "Show Passwords"
        Me.btShowPass.UseVisualStyleBackColor = True
        '
        'tsFilter
        '
        Me.tsFilter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsFilter.CanOverflow = False
        Me.tsFilter.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsFilter.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.txFilter, Me.btClear})
        Me.tsFilter.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.tsFilter.Location = New System.Drawing.Point(0, 0)
        Me.tsFilter.Name = "tsFilter"
        Me.tsFilter.Padding = New System.Windows.Forms.Padding(2)
        Me.tsFilter.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tsFilter.Size = New System.Drawing.Size(624, 27)
        Me.tsFilter.TabIndex = 39
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(34, 16)
        Me.ToolStripLabel1.Text = "Filter"
        Me.ToolStripLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txFilter
        '
        Me.txFilter.AcceptsReturn = True
        Me.txFilter.AcceptsTab = True
        Me.txFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txFilter.Delay = 700
        Me.txFilter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txFilter.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.txFilter.Name = "txFilter"
        Me.txFilter.Prompt = Nothing
        Me.txFilter.Size = New System.Drawing.Size(175, 23)
        '
        'btClear
        '
        Me.btClear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btClear.Image = CType(resources.GetObject("btClear.Image"), System.Drawing.Image)
        Me.btClear.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btClear.Name = "btClear"
        Me.btClear.Size = New System.Drawing.Size(23, 20)
        Me.btClear.Text = "Clear filter"
        '
        'EditAutoFillDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(624, 385)
        Me.Controls.Add(Me.LVAuto)
        Me.Controls.Add(Me.tsFilter)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.btShowPass)
        Me.Controls.Add(Me.btDeletePass)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditAutoFillDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Autofill"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.CMenu.ResumeLayout(False)
        Me.tsFilter.ResumeLayout(False)
        Me.tsFilter.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnCancel As Button
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnOK As Button
    Friend WithEvents LVAuto As ListView
    Friend WithEvents clFields As ColumnHeader
    Friend WithEvents btDeletePass As Button
    Friend WithEvents btShowPass As Button
    Friend WithEvents llPass As ColumnHeader
    Friend WithEvents tsFilter As ToolStrip
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents txFilter As Extensions.TSTextBox
    Friend WithEvents btClear As ToolStripButton
    Friend WithEvents CMenu As ContextMenuStrip
    Friend WithEvents CMDomain As ToolStripMenuItem
    Friend WithEvents CMUser As ToolStripMenuItem
    Friend WithEvents CMPass As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents CMAll As ToolStripMenuItem
End Class
