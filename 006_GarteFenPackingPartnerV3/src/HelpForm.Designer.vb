<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class HelpForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Window Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private components As System.ComponentModel.IContainer
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        SuspendLayout()
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        BackColor = System.Drawing.Color.WhiteSmoke
        ClientSize = New System.Drawing.Size(384, 361)
        Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Name = "HelpForm"
        Text = "Base"
        ResumeLayout(False)

    End Sub

End Class
