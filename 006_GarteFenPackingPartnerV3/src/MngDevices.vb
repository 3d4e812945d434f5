Imports System.Text
Imports System.Security.Cryptography
Imports DOMView2

Module MngDevices

    ''' <summary>
    ''' Filled by GetClientDeviceStatus from the "mobile_picking" subscription, while PackingStatus
    ''' below comes from "client_applications".
    ''' </summary>
    Friend PickingStatus As DeviceStruct
    Friend PackingStatus As DeviceStruct

    ''' <summary>
    ''' Snapshot of one subscription as read from the account API: Devices is the permitted maximum
    ''' and Active the number currently in use.
    ''' </summary>
    Friend Structure DeviceStruct
        Dim Description As String
        Dim Devices As Integer
        Dim Active As Integer
        Dim Renewal As String
        Dim BillingId As String
        Dim Cost As Decimal
        Dim Status As MngAccount.StatusEnum
    End Structure

    ''' <summary>
    ''' In-memory copy of the client logins shown in the dialog. Adds, edits and remove flags change
    ''' only this list until UpdateDeviceUsers sends it and replaces it with the server's reply.
    ''' </summary>
    Private Logins As New List(Of ClientApps.LoginStruct)
    ''' <summary>
    ''' Holds the key (LoginStruct.User) of the login being edited. EditUser sets it, and AddUser
    ''' reads it when the button caption is "Update".
    ''' </summary>
    Private UserName As String
    ''' <summary>
    ''' Declared WithEvents so the handlers below receive its click, navigation and sign-in events.
    ''' Manage creates a new instance for each run of the dialog.
    ''' </summary>
    Private WithEvents Ren As AccountDlg

    ''' <summary>
    ''' Checks the name, pass and conf inputs in that order and shows only the first problem found.
    ''' It then stores or replaces a login in the local list only; nothing is sent to the server
    ''' here.
    ''' </summary>
    Private Sub AddUser()
        With Ren.WebDoc
            Dim User As ClientApps.LoginStruct
            If DVInput(.getElementById("name")).value > "" Then
                User.Name = DVInput(.getElementById("name")).value
                If DVInput(.getElementById("pass")).value > "" Then
                    If DVInput(.getElementById("pass")).value = DVInput(.getElementById("conf")).value Then
                        ' Only this 16-character prefix is kept, not the password, so the password
                        ' cannot be shown again. That is why the message below asks the user to
                        ' record it.
                        User.Hash = MD5UTF(DVInput(.getElementById("pass")).value).Substring(0, 16)
                        User.Remove = False
                        ' activeElement is the clicked button, whose caption becomes "Update"
                        ' after EditUser. In that case the login is matched by the remembered key
                        ' and may be renamed; otherwise the new name also becomes its key.
                        If DVInput(.activeElement).value = "Update" Then
                            User.User = UserName
                        Else
                            User.User = User.Name
                        End If
                        ' UpdateUser replaces the entry with the same key or appends a new one.
                        ' ShowDeviceLogins then rebuilds the input row, which clears the fields
                        ' and resets the button caption.
                        UpdateUser(User)
                        ShowDeviceLogins()
                        ShowError("Please record your passwords. After saving, they cannot be retrieved")
                    Else
                        ShowError("Passwords do not match")
                    End If
                Else
                    ShowError("Please enter a password")
                End If
            Else
                ShowError("Please enter a username")
            End If
        End With
    End Sub

    Private Sub EditUser()
        With Ren.WebDoc
            ' The clicked Edit button sits in a cell of the row, so two parentElement steps reach
            ' the row, and its first cell holds the login name.
            UserName = .activeElement.parentElement.parentElement.firstElementChild.textContent
            DVInput(.getElementById("name")).value = UserName
            ' The displayed name is turned into the stored key so that a rename still matches the
            ' original entry in UpdateUser. If no entry has this name, the name itself is used.
            UserName = LoginKey(UserName)
            DVInput(.getElementById("pass")).value = ""
            DVInput(.getElementById("conf")).value = ""
            ShowUpdate(True)
            ShowError("Please record your passwords. After saving, they cannot be retrieved")
        End With
    End Sub

    ''' <summary>
    ''' Both structures are refreshed on each call. A failed lookup puts a structure into the "Not
    ''' subscribed" state.
    ''' </summary>
    Public Sub GetClientDeviceStatus()
        GetDeviceStatus("client_applications", PackingStatus)
        GetDeviceStatus("mobile_picking", PickingStatus)
    End Sub

    Private Sub GetDeviceStatus(Name As String, ByRef Status As DeviceStruct)
        ' Any error, such as a missing key or a failed cast while reading the JSON, resumes at the
        ' next statement. Fields already set keep their values and the routine does not throw.
        On Error GoTo Msg
        Dim Response As String = ""
        If AccountAPI.GetSubscription(Name, Response) Then
            Dim Dict As Dictionary(Of String, Object) = FromJson(Response)
            Status.Description = CStr(Dict("sub_description"))
            Status.Renewal = MngAccount.Renewal(Dict, True)
            Status.BillingId = CStr(Dict("billing_agreement_id"))
            If CBool(Dict("sub_active")) Then
                Status.Status = MngAccount.StatusEnum.Active
            Else
                Status.Status = MngAccount.StatusEnum.Expired
            End If
            Status.Devices = CInt(Dict("max_active_apps"))
            Status.Active = CInt(Dict("total_active_apps"))
        Else
            Status.Description = "Not subscribed"
            Status.Devices = 0
            ' Renewal is a String field, so Date.MinValue is stored here in its string form.
            Status.Renewal = Date.MinValue
            Status.Status = MngAccount.StatusEnum.None
        End If
        Exit Sub
Msg:
        Resume Next
    End Sub

    ''' <summary>
    ''' Opens the login page first; the UserSignedIn event then moves the dialog to manage.html.
    ''' Returns True only when DialogResult is OK, which the "close" click sets.
    ''' </summary>
    Friend Function Manage() As Boolean
        Ren = New AccountDlg
        Ren.Navigate("login.html")
        Dim Rtn As Boolean
        Rtn = Ren.ShowDialog() = DialogResult.OK
        Ren.Dispose()
        Return Rtn
    End Function

    ''' <summary>
    ''' Each read makes a new token: 32 random bytes are Base64-encoded, passed through MD5UTF,
    ''' split with a hyphen after the 16th character, and saved to the ini file before being
    ''' returned. SendDeviceConnect splits on that hyphen.
    ''' </summary>
    Private ReadOnly Property NewToken
        Get
            Dim Seed(31) As Byte
            Using Rng As RandomNumberGenerator = RandomNumberGenerator.Create()
                Rng.GetBytes(Seed)
            End Using
            Dim GUID As Object = MD5UTF(Convert.ToBase64String(Seed)).Insert(16, "-")
            Ini.Str("Client", "Token", "") = GUID
            Return GUID
        End Get
    End Property

    ''' <summary>
    ''' Returns True only when the user answers Yes (Button1) and the request succeeds. Any other
    ''' answer falls out of the Select and returns the default False.
    ''' </summary>
    Public Function QueryResetPassword() As Boolean
        Select Case Msg.Show("Send a password reset to your registered email?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Case ExtMsgBox.MsgResult.Button1
                Dim Request As String = AccountAPI.UserJson("ResetUserPassword", False) & "}}"
                Dim Response As String = ""
                If AccountAPI.GetResponse(Request, Response) Then
                    Msg.Show($"A new password has been sent to {Ini.Str("Account", "User", "")}", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                    Return True
                Else
                    Msg.Show("There was an error sending your password. Please contact Gartefen Software\nError: " & JsonValue(Response, "errormsg"), "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                    Return False
                End If
        End Select
    End Function

    ''' <summary>
    ''' Runs when a row's Remove checkbox is clicked. It rebuilds the login from the row's cells
    ''' plus the checkbox state, and UpdateUser overwrites the entry with the same key.
    ''' </summary>
    Private Sub RemoveUser()
        Dim User As ClientApps.LoginStruct
        With Ren.WebDoc
            With DVTableRow(.activeElement.closest("tr"))
                User.User = LoginKey(.cells(0).textContent)
                User.Name = .cells(0).textContent
                User.Hash = .cells(1).textContent
            End With
            User.Remove = DVInput(.activeElement).checked
            UpdateUser(User)
        End With
    End Sub

    Private Sub Ren_DocumentClick(Sender As DOMView2.DVWindow, e As DOMView2.DVAfterEventArgs) Handles Ren.DocumentClick
        With Ren.WebDoc
            ' Every row repeats the ids "edit" and "remove", so those handlers find their row from
            ' activeElement rather than by id.
            Select Case e.target.id
                Case "add"  ' Add a new user
                    AddUser()
                Case "edit"
                    EditUser()
                Case "cancel"
                    ShowDeviceLogins()
                Case "remove"
                    RemoveUser()
                ' "user" and "link" switch between the login form and the device-link form. The
                ' Save button is shown only with the login form.
                Case "user"
                    .getElementById("usr_form").style.display = ""
                    .getElementById("lnk_form").style.display = "none"
                    .getElementById("save").style.display = ""
                Case "link"
                    .getElementById("lnk_form").style.display = ""
                    .getElementById("usr_form").style.display = "none"
                    .getElementById("save").style.display = "none"
                Case "renew" ' renew device connection access code
                    RenewClientToken()
                Case "code" ' send connection code to server
                    SendDeviceConnect()
                Case "save"
                    UpdateDeviceUsers()
                Case "close"
                    Ren.DialogResult = DialogResult.OK
            End Select
        End With
    End Sub

    Private Sub Ren_NavigationCompleted(Sender As DOMView2.DOMView) Handles Ren.NavigationCompleted
        ' Only the page whose title contains "Manage" loads logins. The login page also raises
        ' this event and is passed over here.
        If Ren.WebDoc.title.Contains("Manage") Then
            If ClientApps.GetClientUsers(Logins) Then
                ShowDeviceLogins()
                ShowDeviceToken()
            Else
                ShowError("Error retrieving user logins")
            End If
        End If
    End Sub

    Private Sub Ren_UserSignedIn() Handles Ren.UserSignedIn
        Ren.Navigate("manage.html")
    End Sub

    ''' <summary>
    ''' A new token is made only after a Yes answer. NewToken writes it to the ini file at once,
    ''' while the server learns of it only when SendDeviceConnect runs.
    ''' </summary>
    Private Sub RenewClientToken()
        Select Case Msg.Show("Create a new device access token?\nCreating a new token will invalidate the current one", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Case ExtMsgBox.MsgResult.Button1
                DVInput(Ren.WebDoc.getElementById("lnk_token")).value = NewToken()
                ShowError("Please create a new one time connect code and reconnect all your devices")
        End Select
    End Sub

    ' Sent to the server for activation
    ' To protect the text values from simple browsing the code is converted to hex
    Private Sub SendDeviceConnect()
        Dim ClientGUID As String = DVInput(Ren.WebDoc.getElementById("lnk_token")).value
        ' Splits on the hyphen NewToken inserts: the part before it is sent as the key and the
        ' part after it, hex-encoded, as the secret. For example, "aaaa-bbbb" gives key "aaaa" and
        ' secret "bbbb" as hex.
        Dim Key() As String = ClientGUID.Split("-"c)
        Dim Request As String = AccountAPI.APIJson("SetClientConnect", True)
        Request &= JsonPair("client_app_key", Key.First, True)
        Request &= JsonPair("client_app_secret", Key.Last.ToHex, False)
        Request &= "}}"
        Dim Response As String = ""
        If AccountAPI.GetResponse(Request, Response) Then
            ' The returned access_code is the one-time code the user enters on each device.
            DVInput(Ren.WebDoc.getElementById("lnk_code")).value = JsonValue(Response, "access_code")
            Msg.Show("To connect, enter the connect code on all active devices", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            ShowError("")
        Else
            ShowError(AccountAPI.APIError(Response))
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds both tables from scratch, so unsaved typing in the input row is discarded. The
    ''' element ids here match those tested in Ren_DocumentClick.
    ''' </summary>
    Private Sub ShowDeviceLogins()
        Dim Script As New StringBuilder
        Script.Append("<table><thead><th>Name</th><th>Password</th><th>Confirm</th><th width=170></th></thead>")
        Script.Append("<tr><td><input id=name type=text></td><td><input id=pass type=text></td><td><input id=conf type=text></td><td style=white-space:nowrap><input id=add type=button value='Add User'><input disabled id=cancel type=button value='Cancel'></td></tr></table>")
        Ren.WebDoc.getElementById("input").innerHTML = Script.ToString
        Script.Clear()
        Script.Append("<table><thead><th width=410>Name</th><th>Key</th><th class=bc width=80>Remove</th><th class=bc width=80>Edit</th></thead><tbody>")
        For Each Login As ClientApps.LoginStruct In Logins
            ' The checked attribute mirrors the local Remove flag, so pending removals stay
            ' visible until saved.
            Script.AppendFormat("<tr name=user><td>{0}</td><td>{1}</td><td class=bc><input type=checkbox id=remove {2}></td><td><input id=edit type=button value='Edit'></td></tr>", Login.Name, Login.Hash, If(Login.Remove, "checked", ""))
        Next
        Script.Append("</tbody></table>")
        Ren.WebDoc.getElementById("users").innerHTML = Script.ToString()
        ShowUpdate(False)
    End Sub

    Private Sub ShowDeviceToken()
        Dim token As String = Ini.Str("Client", "Token", "")
        ' A token is generated and saved only when the ini file has none, so later openings show
        ' the same token.
        If token = "" Then token = NewToken()
        DVInput(Ren.WebDoc.getElementById("lnk_token")).value = token
    End Sub

    Private Sub ShowError(Msg As String)
        Ren.WebDoc.getElementById("error").textContent = Msg
    End Sub

    ''' <summary>
    ''' Switches the first button between "Update" and "Create". AddUser reads this caption to
    ''' decide which key the login gets.
    ''' </summary>
    Private Sub ShowUpdate(Update As Boolean)
        With Ren.WebDoc
            If Update Then
                DVInput(.getElementById("add")).value = "Update"
                DVInput(.getElementById("cancel")).disabled = False
            Else
                DVInput(.getElementById("add")).value = "Create"
                DVInput(.getElementById("cancel")).disabled = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sends the whole local list in one request. Each entry is keyed by its stored username and
    ''' carries the possibly new name, the hash and the remove flag. On success the list is replaced
    ''' from the reply and redrawn; on failure the local edits remain.
    ''' </summary>
    Private Sub UpdateDeviceUsers()
        Dim Request As String = AccountAPI.APIJson("UpdateClientUsers", True)
        Request &= """users"":["
        For Each Login As ClientApps.LoginStruct In Logins
            Request &= "{" & JsonPair("c_username", Login.User, True)
            Request &= """fields"":" & JsonSet("c_username", Login.Name, "c_password", Login.Hash, "remove", Login.Remove) & "},"
        Next
        Request = Request.TrimList & "]}}"
        Dim Response As String = ""
        If AccountAPI.GetResponse(Request, Response) Then
            ClientApps.GetLogins(Response, Logins)
            ShowDeviceLogins()
            ShowError("Success saving client logins")
        Else
            ShowError("Error saving client logins")
        End If
    End Sub

    ''' <summary>
    ''' Linear search by display name in which the first match wins. An unknown name is returned
    ''' unchanged, so new users are keyed on their own name.
    ''' </summary>
    Private Function LoginKey(Name As String) As String
        For Each Login As ClientApps.LoginStruct In Logins
            If Login.Name = Name Then Return Login.User
        Next
        Return Name
    End Function

    ''' <summary>
    ''' Matches on the key field User, not on Name, so a renamed login replaces its old entry. A key
    ''' that is not present is appended.
    ''' </summary>
    Private Sub UpdateUser(User As ClientApps.LoginStruct)
        For i = 0 To Logins.Count - 1
            If Logins(i).User = User.User Then
                Logins(i) = User
                Exit Sub
            End If
        Next
        Logins.Add(User)
    End Sub

End Module
