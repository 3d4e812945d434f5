''' <summary>
''' Runs the account sign-in dialog for the registered serial number. Manage opens the dialog on
''' login.html, returns True only when it closes with OK, then disposes it. Once the user signs in,
''' the dialog moves to serial.html. Each completed page whose title contains "Manage" sends an
''' add_serial request carrying the serial, with the JSON closed by two braces. The response to that
''' request is not used.
''' </summary>
Module MngSerial

    Private WithEvents Ren As AccountCEF

    Friend Function Manage() As Boolean
        Ren = New AccountCEF
        Ren.Navigate("login.html")

        Manage = (Ren.ShowDialog = Windows.Forms.DialogResult.OK)
        Ren.Dispose()
    End Function

    Private Sub Ren_DocumentCompleted(Sender As CSBrowser.DOMView) Handles Ren.DocumentComplete
        If Ren.CEFDoc.title.Contains("Manage") Then
            AddSerial()
        End If
    End Sub

    Private Sub Ren_UserSignedIn() Handles Ren.UserSignedIn
        Ren.Navigate("serial.html")
    End Sub

    Private Sub AddSerial()
        Dim Content As String = AccountAPI.APIJson("add_serial", True) &
                                    JSONMod.JsonPair("serial", CommonMod.Reg.SerialNo, False) &
                                    "}}"
        Dim Response As String = ""
        AccountAPI.GetResponse(Content, Response)

    End Sub

    Private Function GetSerial() As String
        Dim Content As String = AccountAPI.APIJson("get_serial", True) &
                                    JSONMod.JsonPair("serial", CommonMod.Reg.SerialNo, False) &
                                    "}}"
        Dim Response As String = ""
        If AccountAPI.GetResponse(Content, Response) Then
            Return JSONMod.JsonValue(Response, "serial")
        Else
            Return ""
        End If
    End Function

End Module
