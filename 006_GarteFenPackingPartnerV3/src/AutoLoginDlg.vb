''' <summary>
''' Asks for an auto login's name, user name and password (the older Gecko screens' auto logins):
''' OK keeps them, Cancel drops them.
''' </summary>
Friend Class AutoLoginDlg
    Inherits Form

    Friend WithEvents txName As New TextBox
    Friend WithEvents txUser As New TextBox
    Friend WithEvents txPass As New TextBox With {.UseSystemPasswordChar = True}
    Private WithEvents btOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
    Private WithEvents btCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Auto Login"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        ClientSize = New Size(320, 130)
        Dim Top = 10
        For Each Field In {New KeyValuePair(Of String, TextBox)("Name", txName),
                           New KeyValuePair(Of String, TextBox)("User", txUser),
                           New KeyValuePair(Of String, TextBox)("Password", txPass)}
            Controls.Add(New Label With {.Text = Field.Key, .Location = New Point(10, Top + 3), .AutoSize = True})
            Field.Value.SetBounds(80, Top, 230, 20)
            Controls.Add(Field.Value)
            Top += 28
        Next
        btOK.SetBounds(154, Top + 4, 75, 23)
        btCancel.SetBounds(235, Top + 4, 75, 23)
        Controls.AddRange({btOK, btCancel})
        AcceptButton = btOK
        CancelButton = btCancel
    End Sub

End Class
