<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PrintPrinterDlg
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <Global.System.Diagnostics.DebuggerNonUserCode()>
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
    <Global.System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        LblPrint = New Label()
        PrgPrint = New GarteFen.Extensions.SHProgress()
        btCancel = New Button()
        SuspendLayout()
        ' 
        ' LblPrint
        ' 
        LblPrint.AutoSize = True
        LblPrint.Location = New Point(12, 9)
        LblPrint.Name = "LblPrint"
        LblPrint.Size = New Size(53, 16)
        LblPrint.TabIndex = 18
        LblPrint.Text = "Progress"
        ' 
        ' PrgPrint
        ' 
        PrgPrint.Location = New Point(12, 50)
        PrgPrint.Name = "PrgPrint"
        PrgPrint.Size = New Size(234, 10)
        PrgPrint.Style = ProgressBarStyle.Continuous
        PrgPrint.TabIndex = 17
        ' 
        ' btCancel
        ' 
        btCancel.FlatAppearance.BorderColor = Color.Gainsboro
        btCancel.FlatStyle = FlatStyle.Flat
        btCancel.Location = New Point(252, 41)
        btCancel.Name = "btCancel"
        btCancel.Size = New Size(80, 28)
        btCancel.TabIndex = 19
        btCancel.Text = "Cancel"
        ' 
        ' PrintPrinterDlg
        ' 
        AutoScaleMode = AutoScaleMode.None
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        BackColor = Color.WhiteSmoke
        ClientSize = New Size(344, 81)
        ControlBox = False
        Controls.Add(btCancel)
        Controls.Add(LblPrint)
        Controls.Add(PrgPrint)
        Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ForeColor = Color.FromArgb(CByte(32), CByte(32), CByte(64))
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        Name = "PrintPrinterDlg"
        Opacity = 0.8R
        ShowInTaskbar = False
        StartPosition = FormStartPosition.Manual
        Text = "Printing"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents LblPrint As Label
    Friend WithEvents PrgPrint As GarteFen.Extensions.SHProgress
    Friend WithEvents btCancel As Button
End Class
