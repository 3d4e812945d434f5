Namespace Global.GarteFen.HelpViewer
Partial Class HForm

    Private Sub InitializeComponent()
        SuspendLayout()
        '
        'HForm
        '
        BackColor = Color.WhiteSmoke
        ClientSize = New Size(292, 275)
        Font = New Font("Segoe UI", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        ForeColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Name = "HForm"
        ResumeLayout(False)

    End Sub

End Class
End Namespace
