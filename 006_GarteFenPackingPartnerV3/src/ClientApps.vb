''' <summary>
''' Connects a packing-station client to a shared folder and to the account service, gates its use
''' behind activation and a user login, and looks up records that other stations wrote to the shared
''' folder. ActivateClient first makes sure a shared folder exists and only then builds FolderInfo
''' on it, which the label and record lookups later depend on, before asking the service to activate
''' the client application. Login uses the Logins list that GetClientUsers fills and Dlg_UserClosing
''' checks, setting ClientLoginName on success. SharedRecord reloads SharedRecs from *.records files
''' only when one has changed, then scans them for a scanned code.
''' </summary>
Friend Module ClientApps
    ''' <summary>
    ''' Set by Dlg_UserClosing when a username and password match, and cleared to "" whenever that
    ''' handler cancels the close.
    ''' </summary>
    Friend ClientLoginName As String

    Public Structure ClientDialogColors
        Dim BackColor As Drawing.Color
        Dim ForeColor As Drawing.Color
        Dim TitleColor As Drawing.Color
        Dim ButtonForeColor As Drawing.Color
        Dim ButtonBackColor As Drawing.Color
    End Structure

    ''' <summary>
    ''' GetLogins fills User and Name from the same c_username value, and Hash from c_password;
    ''' Remove is never set in this module.
    ''' </summary>
    Public Structure LoginStruct
        Dim User As String
        Dim Name As String
        Dim Hash As String
        Dim Remove As Boolean
    End Structure

    ''' <summary>
    ''' Filled through ShowClientLogin's call to GetClientUsers and read by Dlg_UserClosing, so the
    ''' login check only knows users from the latest successful fetch.
    ''' </summary>
    Private Logins As New List(Of LoginStruct)
    ''' <summary>
    ''' Union of every *.records file in the shared folder, rebuilt by MergeSharedRecords; it starts
    ''' empty, so a search before any merge finds nothing.
    ''' </summary>
    Private SharedRecs() As RecordStruct = {}
    Private TimeOut As DateTime
    ''' <summary>
    ''' Assigned only in ActivateClient after the shared-folder check passes; GetSharedLabel and
    ''' MergeSharedRecords use it, so ActivateClient must have reached that step first.
    ''' </summary>
    Private FolderInfo As IO.DirectoryInfo
    Friend ClientColors As ClientDialogColors
    Friend MobileLocalFile As String = $"{ResourceFolder}mobile.ini"
    Friend ClientLocalFile As String = $"{ResourceFolder}client.ini"

    Friend Property ClientPrinterName As String
        Get
            Return Ini.RegStr("Client", "PrinterName", "")
        End Get
        Set(value As String)
            Ini.RegStr("Client", "PrinterName", "") = value
        End Set
    End Property

    ''' <summary>
    ''' The value passes through PathEnd("") both when stored and when read back.
    ''' </summary>
    Friend Property ClientSharedPath As String
        Get
            Return Ini.RegStr("Client", "NetworkPath", "").PathEnd("")
        End Get
        Set(value As String)
            Ini.RegStr("Client", "NetworkPath", "") = value.PathEnd("")
        End Set
    End Property

    ''' <summary>
    ''' If the user gives up choosing a folder, this returns False without contacting the service;
    ''' otherwise the result is CheckClientApplication's.
    ''' </summary>
    Public Function ActivateClient() As Boolean
        SetSecurityProtocol()
        If CheckClientSharedPath() Then
            GetDemandLabelCounts()
            LoadFormPos(ClientFrm, True)
            FolderInfo = New IO.DirectoryInfo(ClientSharedPath)
            Return CheckClientApplication()
        End If
    End Function

    ''' <summary>
    ''' On a failed call the API error is shown and False is returned, while Response still holds
    ''' the raw reply for the caller.
    ''' </summary>
    Private Function ActivateClient(ByRef Response As String) As Boolean
        Dim Json As String = APIJson("ActivateClientApplication", True)
        Json &= JsonPair("sub_name", "client_applications", True)
        Json &= JsonPair("app_id", AccountAPI.AddonId, False) & "}}"
        If GetResponse(Json, Response) Then Return True Else Call ShowClientMessage("Client Application", APIError(Response), False)
    End Function

    Public Sub BGDeleteClientLabels()
        Task.Run(Sub() DeleteUsedLabels())
    End Sub

    Public Function CheckClientApplication() As Boolean
        Dim Response As String = ""
        If ActivateClient(Response) Then
            ' Activation counts only when the reply's active value is exactly "true"; the two
            ' known error texts are replaced with plainer wording and any other text is shown as
            ' received.
            If JsonValue(Response, "active") = "true" Then
                Return True
            Else
                Dim Message As String = APIError(Response)
                If Message = "Max reached" Then
                    Message = "To use this app now, increase your subscription or close another app"
                ElseIf Message = "Subscription not active" Then
                    Message = "Client Application subscription is not active"
                End If
                Call ShowClientMessage("Client Application", $"This application cannot be activated:{vbLf}{Message}", False)
            End If
        End If
    End Function

    Public Function CheckClientSharedPath() As Boolean
        ' Loops until a folder exists or one is picked; declining the retry prompt is the only way
        ' out with False.
        Do
            If FolderExists(ClientSharedPath) Then Return True
            If BrowseForFolder("Choose Packing Station Shared Folder", ClientSharedPath) Then Return True
            If Not ShowClientMessage("Client Application", "Please choose a shared folder, try again?", True) Then Return False
        Loop
    End Function

    Public Function CheckClientStatus() As Boolean
        Dim Response As String = ""
        Dim Json As String = APIJson("CheckStatus", False)
        GetResponse(Json, Response)
        ' True only when the service's error text for the CheckStatus call begins with "Bad call
        ' name"; ClientConnected treats False as needing a connection code.
        Return APIError(Response).StartsWith("Bad call name")
    End Function

    Private Function CheckHash(User As String, Hash As String) As Boolean
        ' The stored hash is compared with the first 16 characters of MD5UTF's result;
        ' Dlg_UserClosing passes the typed password as the first argument.
        Return MD5UTF(User).Substring(0, 16) = Hash
    End Function

    Public Function ClientConnected() As Boolean
        If Not CheckClientStatus() Then Return ShowConnectDialog() Else Return True
    End Function

    Private Sub DeleteUsedLabels()
        ' Today is midnight, so a run at any time on the 10th deletes *_*.png labels in
        ' PrintFolder created before 00:00 on the 3rd.
        Dim Week As DateTime = Today.AddDays(-7)
        For Each File As IO.FileInfo In (New IO.DirectoryInfo(PrintFolder)).GetFiles("*_*.png")
            If File.CreationTime < Week Then File.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Only an OK close sends the request; on success the returned key and secret are stored under
    ''' Account through Ini.Enc, and on failure the error is shown in red and e.Cancel keeps the
    ''' dialog open for another try.
    ''' </summary>
    Private Sub Dlg_CodeClosing(Sender As Object, e As FormClosingEventArgs)
        Dim Dlg As ClientDlg = Sender
        If Dlg.DialogResult = DialogResult.OK Then
            Dim Code As String = Dlg.GetValue(1, 0)
            Using Http As New HTTPReqCls()
                Dim Json As String = "{"
                Json &= JsonPair("action", "CheckConnectCode", True)
                Json &= """data"":{"
                Json &= JsonPair("username", "", True)
                Json &= JsonPair("password", "", True)
                Json &= JsonPair("code", Code, False)
                Json &= "}}"
                Dim Response As String = ""
                If GetResponse(Json, Response) Then
                    Ini.Enc("Account", "APIKey", "") = JsonValue(Response, "client_app_key")
                    Ini.Enc("Account", "APISecret", "") = JsonValue(Response, "client_app_secret")
                Else
                    Dlg.SetValue(1, 1, APIError(Response))
                    Dlg.GetControl(1, 1).ForeColor = Color.Tomato
                    e.Cancel = True
                End If
            End Using
        End If
    End Sub

    Private Sub Dlg_UserClosing(Sender As Object, e As FormClosingEventArgs)
        Dim Dlg As ClientDlg = Sender
        If Dlg.DialogResult = DialogResult.OK Then
            If Dlg.GetValue(1, 0) > "" Then
                ' The first entry with the typed username decides: a wrong password for it ends
                ' the search through Exit For, so a later entry with the same username is never
                ' tried.
                For Each Login As LoginStruct In Logins
                    If Dlg.GetValue(1, 0) = Login.User Then
                        If CheckHash(Dlg.GetValue(1, 1), Login.Hash) Then
                            ClientLoginName = Dlg.GetValue(1, 0)
                            Return
                        End If
                        Exit For
                    End If
                Next
                Dlg.SetValue(1, 2, "Incorrect login")
                e.Cancel = True
            Else
                e.Cancel = True
                Dlg.SetValue(1, 2, "Select a username")
            End If
        End If
        ' Every rejected attempt clears the password field and the login name, shows the message
        ' in red and beeps.
        If e.Cancel Then
            ClientLoginName = ""
            Dlg.SetValue(1, 1, "")
            Dlg.GetControl(1, 2).ForeColor = Color.Tomato
            Beep()
        End If
    End Sub

    Public Function GetClientUsers(ByRef Logins As List(Of LoginStruct)) As Boolean
        Dim Response As String = ""
        Dim Json As String = APIJson("GetClientUsers", False)
        If GetResponse(Json, Response) Then
            GetLogins(Response, Logins)
            Return True
        End If
    End Function

    ''' <summary>
    ''' The caller's list is cleared first, so a reply that does not parse leaves it empty; each
    ''' element of users must be a dictionary holding c_username and c_password.
    ''' </summary>
    Public Sub GetLogins(Json As String, ByRef Logins As List(Of LoginStruct))
        Logins.Clear()
        Dim Obj = JSONMod.FromJson(Json)
        If Obj IsNot Nothing Then
            For Each User As Dictionary(Of String, Object) In Obj("users")
                Dim Login As New LoginStruct With {
                    .User = User("c_username"),
                    .Name = User("c_username"),
                    .Hash = User("c_password")
                }
                Logins.Add(Login)
            Next
        End If
    End Sub

    Public Sub GetPackingSettings()
        Dim Response As String = ""
        Dim Json As String = APIJson("GetSetting", True)
        Json &= JsonPair("setting_key", "packing", False)
        Json &= "}}"
        ' Settings are saved only when the call succeeds, and the text in setting_value is then
        ' parsed by SavePackingSettings.
        If GetResponse(Json, Response) Then SavePackingSettings(JsonValue(Response, "setting_value"))
    End Sub

    ''' <summary>
    ''' For each label in each *.labels file, every carrier label entry from 1 to LabelCount that
    ''' ends with the label's name causes the image to be written to PrintFolder; the function
    ''' returns True right after the first label that produced a write, so later labels and files
    ''' are not read.
    ''' </summary>
    Public Function GetSharedLabel(Record As RecordStruct) As Boolean
        Dim Succeeded As Boolean
        For Each File As IO.FileInfo In FolderInfo.GetFiles("*.labels")
            For Each Label As LabelStruct In ReadSerial(File.FullName)
                For I As Integer = 1 To Record.Carrier.LabelCount
                    If Record.Carrier(I).EndsWith(Label.Name) Then
                        If WriteBytes($"{PrintFolder}{Label.Name}", Label.Image) Then Succeeded = True
                    End If
                Next
                If Succeeded Then Return True
            Next
        Next
    End Function

    Public Function IsSaleId(SaleIds() As String, Find As String) As Boolean
        For Each SaleId As String In SaleIds
            If Find = SaleId Then Return True
        Next
    End Function

    ''' <summary>
    ''' Checks run in order, an exact MatchID, then the tracking number, then any sale id, and the
    ''' first hit wins.
    ''' </summary>
    Public Function IsScannedRecord(Rec As RecordStruct, Find As String) As Boolean
        If Rec.MatchID.Equals(Find) Then
            Return True
        ElseIf IsTrackNo(Rec.Carrier.TrackNo, Find) Then
            Return True
        ElseIf IsSaleId(Rec.SaleIDs, Find) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function IsTrackNo(TrackNo As String, Find As String) As Boolean
        If TrackNo > "" Then
            ' An empty TrackNo never matches; otherwise Find only has to occur within
            ' TrackNo.Initial, so a partial scan can match.
            Return TrackNo.Initial.Contains(Find)
        End If
    End Function

    Public Sub MergeSharedRecords()
        ' Static, so it persists across calls; it starts at Date.MinValue, so the first call
        ' reloads whenever any .records file exists.
        Static ChangeDate As Date
        Dim NewRecs As New List(Of RecordStruct)
        Dim Changed As Boolean
        FolderInfo.Refresh()
        For Each Info As IO.FileInfo In FolderInfo.GetFiles("*.records")
            If Info.LastWriteTime > ChangeDate Then
                Changed = True
                Exit For
            End If
        Next
        If Changed Then
            ExtensionMod.Clear(SharedRecs)
            For Each Info As IO.FileInfo In FolderInfo.GetFiles("*.records")
                Dim Recs() As RecordStruct = ReadRecords(Info.FullName)
                Append(SharedRecs, Recs)
            Next
            SetIndex(SharedRecs)
            ' Set one minute back, so a file last written in the minute before the reload still
            ' counts as changed; a reload at 10:00 stores 9:59, and a file stamped 9:59:30
            ' triggers another reload next call.
            ChangeDate = Now.AddMinutes(-1)
        End If
    End Sub

    ''' <summary>
    ''' Sections whose name matches *_*? (an underscore with at least one character after it, such
    ''' as A_B) become credentials that collect their key=value lines and are added at the next
    ''' section or at the end; lines in other sections go straight into Ini under that section. With
    ''' Resume Next, an error is logged and parsing continues.
    ''' </summary>
    Public Sub SavePackingSettings(Lines As String)
        On Error GoTo ErrorHandler
        Dim LineParts() As String = {}
        Dim Credential As New IniCls.SectionStruct
        Dim MainSection As String = ""
        For Each Line As String In Lines.SplitLines
            If Line.StartsWith("[") Then
                If Credential.Name > "" Then
                    Ini.AddCredential(Credential)
                    ' Resets the structure to its defaults, so the next section starts with an
                    ' empty name and no values.
                    Credential = Nothing
                End If
                MainSection = Line.TrimStart("["c).TrimEnd("]"c)
                If CompareMod.Like(MainSection, "*_*?") Then Credential.Name = MainSection
            Else
                ' First is used as the key and Last as the value; when the split yields one
                ' element, both are that element.
                LineParts = Line.TrimStart(vbTab).SplitStr("=", 2, CompareMethod.Binary)
                If Credential.Name > "" Then
                    Credential.AddValue(LineParts.First, LineParts.Last)
                Else
                    Ini.Str(MainSection, LineParts.First, "") = LineParts.Last
                End If
            End If
        Next
        If Credential.Name > "" Then Ini.AddCredential(Credential)
        Ini.SaveSettings()
        Exit Sub
ErrorHandler:
        WriteError("")
        Resume Next
    End Sub

    ''' <summary>
    ''' Records and metrics are refreshed before every search; a match gets its stored metrics and
    ''' an Index of 0, and no match returns a default RecordStruct.
    ''' </summary>
    Public Function SharedRecord(Find As String) As RecordStruct
        MergeSharedRecords()
        MergeSharedMetrics()
        For Each Rec In SharedRecs
            If IsScannedRecord(Rec, Find) Then
                AddStoredMetricsToRecord(Rec)
                Rec.Index = 0
                Return Rec
            End If
        Next
    End Function

    Public Function ShowClientLogin() As Boolean
        Dim Usernames As List(Of String)
        ' The dialog is shown only when the user list was fetched; otherwise the function returns
        ' False without showing anything.
        If GetClientUsers(Logins) Then
            Usernames = New List(Of String)
            For Each Login As LoginStruct In Logins
                Usernames.Add(Login.User)
            Next
            Using Dlg As New ClientDlg
                Dlg.Font = New Font(AppFontName, 20)
                Dlg.Width = 720
                Dlg.SetColumns(35, 65)
                Dlg.AddTitle("Login")
                Dlg.SetButtonText("Login", "Close", "")
                Dim User As New GarteFen.Extensions.DropBox With {.DropDownStyle = ComboBoxStyle.DropDown}
                User.Sorted = True
                User.UseSearch = True
                User.MaxDropDownItems = 10
                Dlg.AddInput(User, "", "Username", Usernames.ToArray, 0, 1, False)
                Dim Password As New TextBox
                Password.PasswordChar = "•"c
                Dlg.AddInput(Password, "", "Password", Nothing, 0, 1, False)
                Dim Label As New Label() With {.Font = New Font(Dlg.Font, FontStyle.Bold)}
                Label.TextAlign = ContentAlignment.MiddleCenter
                Dlg.AddInput(Label, "Enter username and password", " ", Nothing, 0, 1, False)
                ' Attached just for this dialog and removed after it closes, so a rejected login
                ' cancels the close and keeps the dialog open.
                AddHandler Dlg.FormClosing, AddressOf Dlg_UserClosing
                ShowClientLogin = Dlg.ShowDialog(ClientFrm) = DialogResult.OK
                RemoveHandler Dlg.FormClosing, AddressOf Dlg_UserClosing
            End Using
        End If
    End Function

    Public Function ShowClientMessage(Title As String, Message As String, YesNo As Boolean) As Boolean
        Using Dlg As New ClientDlg
            Dlg.Font = New Font(AppFontName, 20)
            Dlg.Width = 720
            My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Asterisk)
            ' Returns True only when ShowMessage gives OK.
            Return Dlg.ShowMessage(Title, Message, YesNo) = DialogResult.OK
        End Using
    End Function

    ''' <summary>
    ''' The code is masked and upper-cased as typed; Dlg_CodeClosing rejects a bad code before the
    ''' dialog can close with OK, so True means the key and secret were stored.
    ''' </summary>
    Public Function ShowConnectDialog() As Boolean
        Using Dlg As New ClientDlg
            Dlg.Font = New Font(AppFontName, 20)
            Dlg.Width = 640
            Dlg.SetColumns(50, 50)
            Dlg.AddTitle("Connect Packing Station")
            Dlg.SetButtonText("Connect", "Close", "")
            Dim ConnectCode As New TextBox
            ConnectCode.PasswordChar = "•"c
            ConnectCode.CharacterCasing = CharacterCasing.Upper
            Dlg.AddInput(ConnectCode, "", "Connection Code", Nothing, 0, 1, False)
            Dlg.AddLabel("", ContentAlignment.MiddleCenter, 2)
            AddHandler Dlg.FormClosing, AddressOf Dlg_CodeClosing
            ShowConnectDialog = Dlg.ShowDialog(ClientFrm) = DialogResult.OK
            RemoveHandler Dlg.FormClosing, AddressOf Dlg_CodeClosing
        End Using
    End Function
End Module
