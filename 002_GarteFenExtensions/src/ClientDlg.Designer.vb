Imports System.Windows.Forms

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
        Me.LabTitle.AutoSize = True
        Me.LabTitle.BackColor = System.Drawing.Color.LightSteelBlue
        Me.LabTitle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabTitle.ForeColor = System.Drawing.Color.SlateGray
        Me.LabTitle.Location = New System.Drawing.Point(0, -1)
        Me.LabTitle.Name = "LabTitle"
        Me.LabTitle.Padding = New System.Windows.Forms.Padding(4)
        Me.LabTitle.Size = New System.Drawing.Size(37, 23)
        Me.LabTitle.TabIndex = 0
        Me.LabTitle.Text = "Title"
        Me.LabTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabTitle.Visible = False
        '
        'btnAccept
        '
        Me.btnAccept.AutoSize = True
        Me.btnAccept.BackColor = System.Drawing.Color.Gold
        Me.btnAccept.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnAccept.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnAccept.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnAccept.FlatAppearance.BorderSize = 0
        Me.btnAccept.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAccept.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAccept.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnAccept.Location = New System.Drawing.Point(246, 8)
        Me.btnAccept.Margin = New System.Windows.Forms.Padding(8)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.Size = New System.Drawing.Size(51, 23)
        Me.btnAccept.TabIndex = 1
        Me.btnAccept.Text = "Accept"
        Me.btnAccept.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.AutoSize = True
        Me.btnCancel.BackColor = System.Drawing.Color.Gold
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnCancel.FlatAppearance.BorderSize = 0
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCancel.Location = New System.Drawing.Point(313, 8)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(8)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 23)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'fpControls
        '
        Me.fpControls.AutoSize = True
        Me.fpControls.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fpControls.BackColor = System.Drawing.Color.SlateGray
        Me.fpControls.BorderColor = System.Drawing.Color.Silver
        Me.fpControls.ButtonColor = System.Drawing.Color.Gold
        Me.fpControls.CheckColor = System.Drawing.Color.White
        Me.fpControls.ColumnCount = 1
        Me.fpControls.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.fpControls.Dock = System.Windows.Forms.DockStyle.Top
        Me.fpControls.LabelColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.fpControls.Location = New System.Drawing.Point(0, 0)
        Me.fpControls.Margin = New System.Windows.Forms.Padding(0)
        Me.fpControls.Name = "fpControls"
        Me.fpControls.RowCount = 1
        Me.fpControls.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.fpControls.Size = New System.Drawing.Size(375, 0)
        Me.fpControls.TabIndex = 1
        Me.fpControls.TextColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'pButtons
        '
        Me.pButtons.AutoSize = True
        Me.pButtons.BorderColor = System.Drawing.Color.Silver
        Me.pButtons.ButtonColor = System.Drawing.Color.Gold
        Me.pButtons.CheckColor = System.Drawing.Color.Empty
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
        Me.pButtons.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pButtons.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pButtons.LabelColor = System.Drawing.Color.Empty
        Me.pButtons.Location = New System.Drawing.Point(0, 110)
        Me.pButtons.Margin = New System.Windows.Forms.Padding(0)
        Me.pButtons.Name = "pButtons"
        Me.pButtons.Padding = New System.Windows.Forms.Padding(4, 0, 4, 4)
        Me.pButtons.RowCount = 1
        Me.pButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pButtons.Size = New System.Drawing.Size(375, 43)
        Me.pButtons.TabIndex = 0
        Me.pButtons.TextColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'btnIgnore
        '
        Me.btnIgnore.AutoSize = True
        Me.btnIgnore.BackColor = System.Drawing.Color.Gold
        Me.btnIgnore.DialogResult = System.Windows.Forms.DialogResult.Ignore
        Me.btnIgnore.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnIgnore.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnIgnore.FlatAppearance.BorderSize = 0
        Me.btnIgnore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnIgnore.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIgnore.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnIgnore.Location = New System.Drawing.Point(183, 8)
        Me.btnIgnore.Margin = New System.Windows.Forms.Padding(8)
        Me.btnIgnore.Name = "btnIgnore"
        Me.btnIgnore.Size = New System.Drawing.Size(47, 23)
        Me.btnIgnore.TabIndex = 2
        Me.btnIgnore.Text = "Ignore"
        Me.btnIgnore.UseVisualStyleBackColor = False
        Me.btnIgnore.Visible = False
        '
        'LblStatus
        '
        Me.LblStatus.AutoSize = True
        Me.LblStatus.BackColor = System.Drawing.Color.Transparent
        Me.LblStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblStatus.Location = New System.Drawing.Point(12, 8)
        Me.LblStatus.Margin = New System.Windows.Forms.Padding(8)
        Me.LblStatus.Name = "LblStatus"
        Me.LblStatus.Size = New System.Drawing.Size(155, 15)
        Me.LblStatus.TabIndex = 0
        Me.LblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ClientDlg
        '
        Me.AcceptButton = Me.btnAccept
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.SlateGray
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(375, 161)
        Me.ControlBox = False
        Me.Controls.Add(Me.fpControls)
        Me.Controls.Add(Me.pButtons)
        Me.Controls.Add(Me.LabTitle)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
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
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnAccept As Button
    Friend WithEvents pButtons As FlowTable
    Friend WithEvents fpControls As FlowTable
    Friend WithEvents btnIgnore As Button
    Friend WithEvents LabTitle As Label
    Friend WithEvents LblStatus As System.Windows.Forms.Label

End Class
