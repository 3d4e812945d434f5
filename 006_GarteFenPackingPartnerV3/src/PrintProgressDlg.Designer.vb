<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PrintProgressDlg
    Inherits System.Windows.Forms.Form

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
        Me.btCancel = New System.Windows.Forms.Button()
        Me.LblPrint = New System.Windows.Forms.Label()
        Me.PrgPrint = New GarteFen.Extensions.SHProgress()
        Me.SuspendLayout()
        '
        'btCancel
        '
        Me.btCancel.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCancel.Location = New System.Drawing.Point(247, 30)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(67, 23)
        Me.btCancel.TabIndex = 19
        Me.btCancel.Text = "Cancel"
        '
        'LblPrint
        '
        Me.LblPrint.AutoSize = True
        Me.LblPrint.Location = New System.Drawing.Point(12, 9)
        Me.LblPrint.Name = "LblPrint"
        Me.LblPrint.Size = New System.Drawing.Size(49, 15)
        Me.LblPrint.TabIndex = 18
        Me.LblPrint.Text = "Progress"
        '
        'PrgPrint
        '
        Me.PrgPrint.Location = New System.Drawing.Point(12, 30)
        Me.PrgPrint.Name = "PrgPrint"
        Me.PrgPrint.Size = New System.Drawing.Size(228, 10)
        Me.PrgPrint.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PrgPrint.TabIndex = 17
        '
        'PrintProgressDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(324, 65)
        Me.ControlBox = False
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.LblPrint)
        Me.Controls.Add(Me.PrgPrint)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "PrintProgressDlg"
        Me.Opacity = 0.8R
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Printing"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btCancel As Button
    Friend WithEvents LblPrint As Label
    Friend WithEvents PrgPrint As GarteFen.Extensions.SHProgress
End Class
