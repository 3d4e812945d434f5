Imports System.Runtime.InteropServices
Module MngAccount
    ''' <summary>
    ''' Serial comes from GetAccountSerial and the other fields from GetRegStatus. CheckFeatureValid
    ''' and the subscription prompts read it.
    ''' </summary>
    Friend RegStatus As RegStruct
    ''' <summary>
    ''' Declared WithEvents so the handlers below receive this dialog's events. ShowAccountDlg
    ''' replaces it on each call.
    ''' </summary>
    Private WithEvents Ren As AccountDlg

    ''' <summary>
    ''' Set by ShowAccountDlg. It tells Ren_UserSignedIn whether to continue to the update form or
    ''' close the dialog.
    ''' </summary>
    Private Update As Boolean

    ''' <summary>
    ''' CheckFeatureValid compares these values with "&gt;", so their order matters. Trial ranks
    ''' below Light but is granted every feature explicitly.
    ''' </summary>
    Friend Enum LevelEnum ' Users feature access - set in RegStruct
        None
        Trial
        Light
        Bronze
        Silver
        Gold
    End Enum

    Friend Enum StatusEnum
        None
        Active
        Expired
        Unknown
    End Enum

    ''' <summary>
    ''' Calls the ANSI Windows API. VBByRefStr passes the preallocated strings as writable buffers,
    ''' and the volume serial comes back through the ByRef UInt32.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="GetVolumeInformationA", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Private Function GetVolumeInformation(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpRootPathName As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpVolumeNameBuffer As String, ByVal nVolumeNameSize As UInt32, ByRef lpVolumeSerialNumber As UInt32, ByVal lpMaximumComponentLength As UInt32, ByVal lpFileSystemFlags As UInt32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpFileSystemNameBuffer As String, ByVal nFileSystemNameSize As UInt32) As UInt32
    End Function

    ''' <summary>
    ''' Checks the stored credentials against the server. Because this goes through GetUser, success
    ''' also refreshes the saved profile.
    ''' </summary>
    Public Function AccountSignedIn() As Boolean
        Dim Resp As String = ""
        Return GetUser(New AccountAPI.UserStruct With
            {.User = Ini.Str("Account", "User"),
            .Pass = Ini.Enc("Account", "Pass")}, Resp)
    End Function

    ''' <summary>
    ''' Registers this PC's serial with the account. The tier and expiry come from the local
    ''' registration data when it holds an email; otherwise the serial is a one-month trial.
    ''' </summary>
    Private Function AddNewSerial(ByRef Resp As String) As Boolean
        Dim Reg As String() = SecurityMod.Ext.Reg(MngAccount.RegStatus.Serial)
        Dim Json As String = AccountAPI.UserJson("AddSerial")
        If IsEmail(Reg(0)) Then
            Dim Parts As String() = Reg.Last.Split(vbTab)
            ' Parts(1) is read as a UTC file time for the expiry, and Parts(2) is the tier. A tier
            ' of "basic" is sent as "light".
            If Parts(2) = "basic" Then
                Json &= JsonPair("tier", "light")
            Else
                Json &= JsonPair("tier", Parts(2))
            End If
            Json &= JsonPair("email", Reg(0))
            Json &= JsonPair("pc_name", Environment.UserDomainName)
            Json &= JsonPair("expiry_date", DateTime.FromFileTimeUtc(CLng(Parts(1))).ToAPIDate)
            Json &= JsonPair("serial", MngAccount.RegStatus.Serial, False) & "}}"
        Else
            Json &= JsonPair("tier", "trial")
            Json &= JsonPair("pc_name", Environment.UserDomainName)
            Json &= JsonPair("expiry_date", Today.AddMonths(1).ToAPIDate)
            Json &= JsonPair("serial", MngAccount.RegStatus.Serial, False) & "}}"
        End If

        Return GetResponse(Json, Resp)
    End Function

    ''' <summary>
    ''' Loops back to Check after each fix the user accepts: signing in, registering the serial, or
    ''' subscribing. It returns True only for an active subscription whose end date is not before
    ''' today.
    ''' </summary>
    Public Function CheckAccountStatus() As Boolean
        ' The handler logs the error, turns off further trapping, and resumes at the statement
        ' after the one that failed.
        On Error GoTo L0 ' Catch if no internet access
Check:
        Dim Resp As String = GetSerial()
        ' Each check below matches text, because GetSerial returns the raw reply whenever
        ' verification fails.
        If Resp.Contains("The operation timed out") Then
            Msg.Show("Timeout trying to reach the registration server, please try again in a few minutes")
            Return False
        End If

        ' If the user closes the account dialog and declines to retry, control falls through to
        ' Exit Function and the result is False.
        If Resp.Contains("Failed to authenticate") Or Resp.Contains("Wrong username or password") Then
            If ShowAccountDlg(ModeEnum.Create) Then
                GoTo Check
            Else
                If Msg.Show("Please create or sign in to an existing account.\nWould you like to try again?",,, MsgButtons.YesNo) = MsgResult.Button1 Then
                    GoTo Check
                End If
            End If
        ElseIf Resp.Contains("updatemsg") Then
            Msg.Show(String.Format("Please update Packing Partner\n{0}", JsonValue(Resp, "updatemsg")))
            Process.Start("https://www.vendor.example/info/install.html")
            Return False
        ElseIf Resp.Contains("[]") Then
            If AddNewSerial(Resp) Then
                GoTo Check
            Else
                Msg.Show(String.Format("There was an error checking licence details for this PC\n{0}", AccountAPI.APIError(Resp)))
                Return False
            End If
        Else
            If GetRegStatus(Resp) Then
                If RegStatus.Name = "Inactive" Then
                    If QuerySubscribeInvalid("The subscription for this PC is inactive") Then GoTo Check
                ElseIf RegStatus.EndDate < Today Then
                    If QuerySubscribeInvalid($"The {RegStatus.Name} subscription expired on {RegStatus.EndDate.ToLongDateString}") Then GoTo Check
                Else
                    Return True
                End If
            Else
                Msg.Show(String.Format("Error checking account status\n{0}", AccountAPI.APIError(Resp)))
                Return False
            End If
        End If
        Exit Function
L0:
        LoggingMod.WriteError
        On Error GoTo 0
        Resume Next
    End Function

    ''' <summary>
    ''' Features not listed below return False for any level other than Gold or Trial.
    ''' </summary>
    Public Function CheckFeatureValid(ByVal Name As String) As Boolean
        If RegStatus.Level = LevelEnum.Gold Or RegStatus.Level = LevelEnum.Trial Then Return True

        Select Case Name
            Case "Express", "Orders", "Emails"
                ' Gold and Trial have already returned, so only Silver passes here.
                Return RegStatus.Level > LevelEnum.Bronze
            Case "Syncing", "Import", "Export", "Reports"
                ' No level left at this point is above Silver, so these features need Gold or
                ' Trial.
                Return RegStatus.Level > LevelEnum.Silver
            Case Else
                Return False
        End Select
    End Function

    Public Function GetRegItem(Dict As Dictionary(Of String, Object)) As RegStruct
        Return New RegStruct With
            {.Serial = CStr(Dict!serial),
            .Name = Dict!tier.ToString.ToCase(VbStrConv.ProperCase),
            .Email = Dict!legacy_email,
            .EndDate = Dict!expiry_date.ToString.ToDate("en-GB")}
    End Function

    ''' <summary>
    ''' Any failure is logged and returns False, leaving RegStatus unchanged. This includes bad
    ''' JSON, an empty list or a missing key.
    ''' </summary>
    Public Function GetRegStatus(ByVal Res As String) As Boolean
        Try
            ' Uses the first entry of the "serials" wrapper, so Res must be shaped as GetSerial
            ' returns it.
            Dim Dict = FromJson(Res)("serials")(0)
            RegStatus = GetRegItem(Dict)
            Return True
        Catch ex As Exception
            WriteCatch(ex)
            Return False
        End Try
    End Function

    Public Function GetSerial() As String
        GetSerial = AccountAPI.UserJson("GetSerial")
        GetSerial &= JsonPair("serial", RegStatus.Serial, False) & "}}"
        Dim Resp As String = ""
        If GetResponse(GetSerial, Resp) Then
            ' Wraps a verified payload as {"serials":payload} so GetRegStatus can index it.
            Return String.Format("{{""serials"":{0}}}", Resp)
        Else
            Return Resp
        End If
    End Function

    ''' <summary>
    ''' Returns the first eight characters of the MD5 of machine and user names, with a dash after
    ''' the fourth.
    ''' </summary>
    Private Function HexUser() As String
        Return MD5Uni($"{ClientSharing.PCMachine}{ClientSharing.PCUser}").Substring(0, 8).Insert(4, "-")
    End Function

    Private Function HexVolume() As String
        Dim SerialNum As UInt32
        ' The 32-character buffers match the sizes passed to the API, so it has room to write the
        ' names.
        Dim VolumeName As String = New String(" "c, 32)
        Dim TypeName As String = New String(" "c, 32)

        ' kernel32 is not there outside Windows: the machine id stands for the volume serial.
        If Environment.OSVersion.Platform = PlatformID.Unix Then Return IO.File.ReadAllText("/etc/machine-id").Substring(0, 8).ToUpper.Insert(4, "-")
        GetVolumeInformation("c:\", VolumeName, 32, SerialNum, 0, 0, TypeName, 32)
        ' For example, a volume serial of 0x1A2B3C4D gives "1A2B-3C4D".
        Return String.Format("{0:X8}", SerialNum).Substring(0, 8).Insert(4, "-")
    End Function

    ''' <summary>
    ''' The serial is created once, as volume part then user part (for example 1A2B-3C4D-ABCD-EF12).
    ''' It is stored, so later runs reuse it.
    ''' </summary>
    Public Sub GetAccountSerial()
        RegStatus.Serial = Ini.RegStr("System", "Serial")
        If RegStatus.Serial = "" Then
            RegStatus.Serial = $"{HexVolume()}-{HexUser()}"
            Ini.RegStr("System", "Serial") = RegStatus.Serial
        End If
    End Sub

    ''' <summary>
    ''' Builds an HTML link to the billing agreement page that opens in a window named paypal.
    ''' </summary>
    Public ReadOnly Property PayPalLink(BillingId As String) As String
        Get
            Return $"<a target ='paypal' href='https://www.paypal.com/myaccount/autopay/connect/{BillingId}'>{BillingId}</a>"
        End Get
    End Property

    Public Sub QuerySubscribeFeature(Message As String)
        If Msg.Show($"{Message}\nSee subscription options now?", "Feature not available",, MsgButtons.YesNo) = MsgResult.Button1 Then PayProgram.Subscribe()
    End Sub

    ''' <summary>
    ''' Returns True only when the user answers Yes and Subscribe has run. CheckAccountStatus uses
    ''' this to decide whether to check again.
    ''' </summary>
    Private Function QuerySubscribeInvalid(ByVal Message As String) As Boolean
        If Msg.Show($"{Message}.\nDo you want to change it now?",,, MsgButtons.YesNo) = MsgResult.Button1 Then
            PayProgram.Subscribe()
            Return True
        End If
    End Function

    ''' <summary>
    ''' Refreshes RegStatus without prompts. If the reply cannot be parsed, the previous status
    ''' stays.
    ''' </summary>
    Public Sub ReloadRegStatus()
        Dim Resp As String = GetSerial()
        GetRegStatus(Resp)
    End Sub

    ''' <summary>
    ''' In Create mode, clicking "new" shows the registration form and hides sign-in and reset;
    ''' clicking "usr" does the reverse.
    ''' </summary>
    Private Sub Ren_DocumentClick(Sender As DOMView2.DVWindow, e As DOMView2.DVAfterEventArgs) Handles Ren.DocumentClick
        If Ren.Mode = ModeEnum.Create Then
            With Ren.WebDoc
                Select Case CType(e.target, DOMView2.DVElement).id
                    Case "new"
                        .querySelector("#new_form").style.display = ""
                        .querySelector("#usr_form").style.display = "none"
                        .querySelector("#reset").style.display = "none"
                    Case "usr"
                        .querySelector("#usr_form").style.display = ""
                        .querySelector("#reset").style.display = ""
                        .querySelector("#new_form").style.display = "none"
                End Select
            End With
        End If
    End Sub
    ''' <summary>
    ''' In an update flow, signing in does not close the dialog. The dialog reloads in Update mode
    ''' to show the edit form; otherwise it closes with OK.
    ''' </summary>
    Private Sub Ren_UserSignedIn() Handles Ren.UserSignedIn
        If Update Then
            Ren.Mode = ModeEnum.Update
            Ren.Navigate("login.html")
        Else
            Ren.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Gives "expires" for a trial and "renews" for any other tier. State uses it in its summary
    ''' line.
    ''' </summary>
    Public ReadOnly Property Renew As String
        Get
            If RegStatus.Name = "Trial" Then Return "expires"
            Return "renews"
        End Get
    End Property

    ''' <summary>
    ''' With a billing agreement, the text shows renewal, cancellation or expiry. Expiry uses
    ''' cancelled_date. Without one, the subscription is reported as a trial using sub_renewal_date.
    ''' </summary>
    Public ReadOnly Property Renewal(Dict As Dictionary(Of String, Object), AddLink As Boolean) As String
        Get
            ' Example: billing_agreement_id "B-1", sub_active true and cancelled false give
            ' "renews <date> B-1", or the link instead of the bare ID when AddLink is set.
            If Dict!billing_agreement_id > "" Then
                Dim Bill As String = ""
                If AddLink Then Bill = PayPalLink(Dict!billing_agreement_id.ToString)
                If CBool(Dict!sub_active) Then
                    If CBool(Dict!cancelled) Then
                        Return $"expires {AccountAPI.APIDate(Dict!sub_renewal_date).ToShortDateString} {Bill} (cancelled)"
                    Else
                        Return $"renews {AccountAPI.APIDate(Dict!sub_renewal_date).ToShortDateString} {Bill}"
                    End If
                Else
                    Return $"expired {AccountAPI.APIDate(Dict!cancelled_date).ToShortDateString} {Bill}"
                End If
            End If

            ' Unparseable dates come through APIDate as the DateTime minimum and are shown as that
            ' date.
            If CBool(Dict!sub_active) Then
                Return $"expires {AccountAPI.APIDate(Dict!sub_renewal_date).ToShortDateString} (trial)"
            Else
                Return $"expired {AccountAPI.APIDate(Dict!sub_renewal_date).ToShortDateString} (trial)"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Update mode first opens in Login mode; Ren_UserSignedIn switches to Update after a
    ''' successful sign-in.
    ''' </summary>
    Public Function ShowAccountDlg(Mode As ModeEnum) As Boolean
        Update = (Mode = ModeEnum.Update)
        Ren = New AccountDlg
        Using (Ren)
            If Mode = AccountAPI.ModeEnum.Create Then
                Ren.Mode = AccountAPI.ModeEnum.Create
            Else
                Ren.Mode = AccountAPI.ModeEnum.Login
            End If
            Ren.Navigate("login.html")
            ' True only when a handler set DialogResult to OK. The Using block disposes the dialog
            ' on return.
            Return (Ren.ShowDialog = Windows.Forms.DialogResult.OK)
        End Using
    End Function

    Friend Structure RegStruct
        Dim Serial As String
        Dim Name As String
        Dim Email As String
        Dim Period As String
        Dim EndDate As Date
        ''' <summary>
        ''' Renew reads the module-level RegStatus, not this instance, to choose its wording.
        ''' </summary>
        Public Function State() As String
            Return $"{Name} subscription, {Renew} {EndDate.Date.ToShortDateString}"
        End Function

        ''' <summary>
        ''' The match is case-sensitive on the proper-cased tier name. Any other name gives None,
        ''' which fails every check in CheckFeatureValid.
        ''' </summary>
        Public ReadOnly Property Level As LevelEnum
            Get
                Select Case Name
                    Case "Gold"
                        Return LevelEnum.Gold
                    Case "Silver"
                        Return LevelEnum.Silver
                    Case "Bronze"
                        Return LevelEnum.Bronze
                    Case "Light"
                        Return LevelEnum.Light
                    Case "Trial"
                        Return LevelEnum.Trial
                    Case Else
                        Return LevelEnum.None
                End Select
            End Get
        End Property
    End Structure

End Module
