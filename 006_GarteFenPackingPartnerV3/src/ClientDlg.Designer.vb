<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ClientDlg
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
        Me.LabTitle = New System.Windows.Forms.Label()
        Me.LabSpacer = New System.Windows.Forms.Label()
        Me.btnAccept = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.fpControls = New GarteFen.Extensions.FlowTable()
        Me.pButtons = New GarteFen.Extensions.FlowTable()
        Me.btnIgnore = New System.Windows.Forms.Button()
        Me.LblStatus = New System.Windows.Forms.Label()
        Me.pButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabTitle
        '
        Me.LabTitle.BackColor = System.Drawing.Color.SteelBlue
        Me.LabTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabTitle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabTitle.ForeColor = System.Drawing.Color.White
        Me.LabTitle.Location = New System.Drawing.Point(0, 0)
        Me.LabTitle.Name = "LabTitle"
        Me.LabTitle.Padding = New System.Windows.Forms.Padding(4)
        Me.LabTitle.Size = New System.Drawing.Size(375, 24)
        Me.LabTitle.TabIndex = 0
        Me.LabTitle.Text = "Title"
        Me.LabTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabTitle.Visible = False
        '
        'LabSpacer
        '
        Me.LabSpacer.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabSpacer.Location = New System.Drawing.Point(0, 24)
        Me.LabSpacer.Name = "LabSpacer"
        Me.LabSpacer.Size = New System.Drawing.Size(375, 16)
        Me.LabSpacer.TabIndex = 2
        '
        'btnAccept
        '
        Me.btnAccept.AutoSize = True
        Me.btnAccept.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAccept.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnAccept.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnAccept.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnAccept.FlatAppearance.BorderSize = 0
        Me.btnAccept.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAccept.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAccept.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAccept.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAccept.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnAccept.Location = New System.Drawing.Point(227, 10)
        Me.btnAccept.Margin = New System.Windows.Forms.Padding(10)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.Size = New System.Drawing.Size(55, 26)
        Me.btnAccept.TabIndex = 1
        Me.btnAccept.TabStop = False
        Me.btnAccept.Text = "Accept"
        Me.btnAccept.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.AutoSize = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnCancel.FlatAppearance.BorderSize = 0
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCancel.Location = New System.Drawing.Point(302, 10)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(53, 26)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.TabStop = False
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'fpControls
        '
        Me.fpControls.AutoSize = True
        Me.fpControls.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fpControls.BorderColor = System.Drawing.Color.Gray
        Me.fpControls.ButtonBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.fpControls.ButtonForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.fpControls.ColumnCount = 1
        Me.fpControls.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.fpControls.Dock = System.Windows.Forms.DockStyle.Top
        Me.fpControls.Location = New System.Drawing.Point(0, 40)
        Me.fpControls.Margin = New System.Windows.Forms.Padding(0)
        Me.fpControls.Name = "fpControls"
        Me.fpControls.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.fpControls.RowCount = 1
        Me.fpControls.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.fpControls.Size = New System.Drawing.Size(375, 0)
        Me.fpControls.TabIndex = 1
        '
        'pButtons
        '
        Me.pButtons.AutoSize = True
        Me.pButtons.BorderColor = System.Drawing.Color.Gray
        Me.pButtons.ButtonBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pButtons.ButtonForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pButtons.ColumnCount = 4
        Me.pButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pButtons.Controls.Add(Me.btnIgnore, 1, 0)
        Me.pButtons.Controls.Add(Me.btnAccept, 2, 0)
        Me.pButtons.Controls.Add(Me.btnCancel, 3, 0)
        Me.pButtons.Controls.Add(Me.LblStatus, 0, 0)
        Me.pButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pButtons.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pButtons.ForeColor = System.Drawing.Color.White
        Me.pButtons.Location = New System.Drawing.Point(0, 107)
        Me.pButtons.Margin = New System.Windows.Forms.Padding(0)
        Me.pButtons.Name = "pButtons"
        Me.pButtons.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.pButtons.RowCount = 1
        Me.pButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pButtons.Size = New System.Drawing.Size(375, 46)
        Me.pButtons.TabIndex = 0
        '
        'btnIgnore
        '
        Me.btnIgnore.AutoSize = True
        Me.btnIgnore.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnIgnore.DialogResult = System.Windows.Forms.DialogResult.Ignore
        Me.btnIgnore.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnIgnore.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnIgnore.FlatAppearance.BorderSize = 0
        Me.btnIgnore.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnIgnore.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnIgnore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnIgnore.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIgnore.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnIgnore.Location = New System.Drawing.Point(155, 10)
        Me.btnIgnore.Margin = New System.Windows.Forms.Padding(10)
        Me.btnIgnore.Name = "btnIgnore"
        Me.btnIgnore.Size = New System.Drawing.Size(52, 26)
        Me.btnIgnore.TabIndex = 2
        Me.btnIgnore.TabStop = False
        Me.btnIgnore.Text = "Ignore"
        Me.btnIgnore.UseVisualStyleBackColor = False
        Me.btnIgnore.Visible = False
        '
        'LblStatus
        '
        Me.LblStatus.AutoSize = True
        Me.LblStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblStatus.ForeColor = System.Drawing.Color.White
        Me.LblStatus.Location = New System.Drawing.Point(20, 10)
        Me.LblStatus.Margin = New System.Windows.Forms.Padding(10)
        Me.LblStatus.Name = "LblStatus"
        Me.LblStatus.Size = New System.Drawing.Size(115, 13)
        Me.LblStatus.TabIndex = 0
        Me.LblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ClientDlg
        '
        Me.AcceptButton = Me.btnAccept
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(375, 161)
        Me.ControlBox = False
        Me.Controls.Add(Me.fpControls)
        Me.Controls.Add(Me.LabSpacer)
        Me.Controls.Add(Me.pButtons)
        Me.Controls.Add(Me.LabTitle)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ClientDlg"
        Me.Padding = New System.Windows.Forms.Padding(0, 0, 0, 8)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pButtons.ResumeLayout(False)
        Me.pButtons.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAccept As System.Windows.Forms.Button
    Friend WithEvents pButtons As GarteFen.Extensions.FlowTable
    Friend WithEvents fpControls As GarteFen.Extensions.FlowTable
    Friend WithEvents btnIgnore As System.Windows.Forms.Button
    Friend WithEvents LabTitle As System.Windows.Forms.Label
    Friend WithEvents LblStatus As System.Windows.Forms.Label
    Friend WithEvents LabSpacer As System.Windows.Forms.Label
End Class
