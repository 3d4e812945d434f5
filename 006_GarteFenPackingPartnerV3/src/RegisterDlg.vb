Imports System.Runtime.InteropServices
Imports GarteFen.Extensions.ExtMsgBox
''' <summary>
''' Checks this machine's subscription against a remote registration service and also acts as the
''' dialog that collects an email to register a trial. CheckRegState is the entry point: LoadSerial
''' picks a serial, RegistrationState fetches the registration through GetReg, caches it or falls
''' back to the settings file, and then classifies it. The shared RD structure holds the last
''' registration read and backs every public property, so RegistrationState must run before those
''' properties mean anything. Registered subscriptions go through CheckExpired and ShowSubscribe.
''' Unregistered ones open this dialog, whose OK button runs RegisterTrial.
''' </summary>
Friend Class RegisterDlg
    ''' <summary>
    ''' Credit allowance per level. RegCredits maps a level name to one of these values, and
    ''' RegLevel maps a count back to a name.
    ''' </summary>
    Private Enum RegCount
        Basic = 8
        Bronze = 16
        Silver = 32
        Gold = 1000
    End Enum
    ''' <summary>
    ''' Outcome of RegistrationState. Registered also requires the stored serial to match this
    ''' machine's serial.
    ''' </summary>
    Private Enum RegState
        UnRegistered
        Registered
        Corrupted
        Cancelled
    End Enum

    ''' <summary>
    ''' Settings file holding the cached RegStruct. It is rewritten after each server check that
    ''' gets an answer and read back when the server cannot be reached.
    ''' </summary>
    Private RegFile As String = AppFolder & "\settings.dat"
    Private RD As RegStruct
    ''' <summary>
    ''' This machine's serial as chosen by LoadSerial. It is kept apart from RD.SerialNo, which
    ''' comes from the server or the cache.
    ''' </summary>
    Private Serial As String
    ''' <summary>
    ''' Only the volume serial number output is used. HexVolume passes 32-character space-filled
    ''' buffers for the name outputs.
    ''' </summary>
    Private Declare Function GetVolumeInformation Lib "kernel32.dll" _
          Alias "GetVolumeInformationA" (ByVal lpRootPathName As String, ByVal lpVolumeNameBuffer As String,
          ByVal nVolumeNameSize As UInt32, ByRef lpVolumeSerialNumber As UInt32, ByVal lpMaximumComponentLength As UInt32,
          ByVal lpFileSystemFlags As UInt32, ByVal lpFileSystemNameBuffer As String, ByVal nFileSystemNameSize As UInt32) As UInt32


    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If txEmail.Text Like "[a-z]*@*.*?" Then
            RegisterTrial()
        Else
            Msg.Show("Please enter a valid email address", "", "", MsgButtons.OK, MsgIcons.None, MsgBeeps.Beep, "", "")
        End If
    End Sub
    ''' <summary>
    ''' Returns True when more than one day remains, or when the user accepts renewal and
    ''' ShowSubscribe succeeds. Declining skips every Return, so the function yields False.
    ''' </summary>
    Private Function CheckExpired() As Boolean
        If DaysLeft = 1 Then
            If Msg.Show("Your subscription expires today, would you like to renew it now?", "Serial No: " & SerialNo & " expires today", "", MsgButtons.YesNo, MsgIcons.None, MsgBeeps.Beep, "", "") = MsgResult.Yes Then
                Return ShowSubscribe()
            End If
        ElseIf DaysLeft < 1 Then
            If Msg.Show("Your subscription expired on " & EndDate.ToLongDateString & ", would you like to renew it now?", "Serial No " & SerialNo & " has expired", "", MsgButtons.YesNo, MsgIcons.None, MsgBeeps.Beep, "", "") = MsgResult.Yes Then
                Return ShowSubscribe()
            End If
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Errors are skipped by On Error Resume Next. The Corrupted and Cancelled cases, a declined
    ''' renewal, and a cancelled dialog all end without a Return, so the result is False.
    ''' </summary>
    Friend Function CheckRegState() As Boolean
        On Error Resume Next
        'Get serialNo from File
        LoadSerial()

        'Select Case
        Select Case RegistrationState()
            Case RegState.Registered
                If CheckExpired() Then
                    ShowRegStatus()
                    Return True
                End If

            Case RegState.UnRegistered
                ' ShowDialog yields OK only when RegisterTrial sets DialogResult after a confirmed
                ' registration.
                If ShowDialog() = DialogResult.OK Then
                    ShowRegStatus()
                    Return True
                End If

            Case RegState.Corrupted
                Msg.Show("Packing Partner Registration is not valid, please contact GarteFen Software", "", "", MsgButtons.OK, MsgIcons.None, MsgBeeps.Beep, "", "")

            Case RegState.Cancelled
                Msg.Show("This subscription has been cancelled. If that is an error, please contact GarteFen Software", "", "", MsgButtons.OK, MsgIcons.None, MsgBeeps.Beep, "", "")

        End Select
    End Function
    Public ReadOnly Property Count As Integer
        Get
            Return RD.Credits
        End Get
    End Property

    Public ReadOnly Property DaysLeft As Integer
        Get
            ' DateDiff counts day boundaries from now to EndDate, and the +1 counts the end date
            ' itself. An end date of today gives 0+1=1, which CheckExpired treats as "expires
            ' today". Yesterday gives 0, which means expired.
            Return DateDiff(DateInterval.Day, Now, RD.EndDate) + 1
        End Get
    End Property

    Private Sub DlgRegister_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Serial is already set here because CheckRegState calls LoadSerial before ShowDialog.
        lbSerial.Text = "Serial No: " & Serial
    End Sub

    Private Sub DlgRegister_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
        ' Makes later message boxes belong to this dialog window.
        Msg.Owner = Handle

    End Sub

    Public ReadOnly Property Email As String
        Get
            Return RD.Email
        End Get
    End Property

    Public ReadOnly Property EndDate As Date
        Get
            Return RD.EndDate
        End Get
    End Property

    ''' <summary>
    ''' A reply with more than one element means success. The first element is the email, and the
    ''' last is tab-separated start filetime, end filetime and level. A single "not found" becomes
    ''' Not Registered, and any other single reply becomes Not Connected, which makes
    ''' RegistrationState use the cached file instead. The raw reply is always stored, joined with
    ''' "~".
    ''' </summary>
    Friend Function GetReg(ByVal Serial As String) As RegStruct
        On Error Resume Next
        Dim state(), Info() As String, Temp As New RegStruct

        'Check The Registration on the Web
        state = SecurityMod.Ext.Reg(Serial)

        'Check Returned Values
        If state.Length > 1 Then
            Info = state(state.Length - 1).Split({CChar(vbTab)})
            'data returned correctly
            Temp.Email = state(0)
            Temp.SerialNo = Serial
            Temp.StartDate = Date.FromFileTimeUtc(CType(Info(0), Long))
            Temp.EndDate = Date.FromFileTimeUtc(CType(Info(1), Long))
            ' The level is title-cased so a reply like "GOLD" becomes "Gold" and matches
            ' RegCredits and RegistrationState.
            Temp.Level = StrConv(Info(2), vbProperCase)
            Temp.Credits = RegCredits(Temp.Level)
        Else
            'there was an error
            If state(0) = "not found" Then 'unknown serial no
                Temp.Level = "Not Registered"
            Else
                Msg.Show(String.Concat("Error connecting to the registration server.\n", state(0), "\nIf this problem persists, please contact GarteFen Software."), "Packing Partner V3", "", MsgButtons.OK, MsgIcons.None, MsgBeeps.Beep, "", "")
                Temp.Level = "Not Connected"
            End If

        End If
        WriteState("Registration", Join(state, "~"))
        Return Temp

    End Function

    Private Function HexUser() As String
        ' Keeps the first eight characters of the hash of machine and user name, with a dash after
        ' the fourth, giving the form XXXX-XXXX.
        Return MD5Uni(Environment.MachineName & Environment.UserName).Substring(0, 8).Insert(4, "-")
    End Function
    Private Function HexVolume() As String
        On Error Resume Next
        Dim vsn As UInt32
        Dim vstrName As String = New String(" "c, 32)
        Dim vstrFileSysName As String = New String(" "c, 32)

        ' If the call fails, vsn stays 0 and the result is "0000-0000".
        GetVolumeInformation("c:\", vstrName, 32, vsn, 0, 0, vstrFileSysName, 32)
        ' X8 pads to eight hex digits, so 0x1A2B3C4D becomes "1A2B-3C4D".
        Return String.Format("{0:X8}", vsn).Substring(0, 8).Insert(4, "-")
    End Function

    Public ReadOnly Property Level As String
        Get
            Return RD.Level
        End Get
    End Property

    Private Sub LoadSerial()
        ' A serial read from the file wins. A missing file or an empty stored serial falls through
        ' to the generated form XXXX-XXXX-YYYY-YYYY (volume part, then user part).
        If FileExists(RegFile) Then Serial = ReadSerial(RegFile).SerialNo
        If Serial = "" Then Serial = HexVolume() & "-" & HexUser()
    End Sub

    ''' <summary>
    ''' Trial gets the Gold allowance and Cancelled gets -1. Any other name matches no case and
    ''' returns 0.
    ''' </summary>
    Private Function RegCredits(ByVal Name As String) As Integer
        Select Case Name
            Case "Basic" : Return RegCount.Basic
            Case "Bronze" : Return RegCount.Bronze
            Case "Silver" : Return RegCount.Silver
            Case "Gold", "Trial" : Return RegCount.Gold
            Case "Cancelled" : Return -1
        End Select
    End Function

    ''' <summary>
    ''' Sends this serial, the email and "Trial" to the service. Only a reply that echoes the serial
    ''' is checked again. On a confirmed registration the features are renewed or enabled, the time
    ''' is written to the ini, and the dialog closes with OK. "Pending" and unrecognised replies
    ''' return without setting DialogResult, so the dialog stays open.
    ''' </summary>
    Private Sub RegisterTrial()
        On Error Resume Next
        Dim Reply() As String, Result As String

        'we need to register this as a trial serialNo
        Do
            Reply = Ext.PP_Req(Serial, txEmail.Text, "Trial")
            'Select Case
            Result = Reply(0)
            Select Case Result
                Case Serial
                    'registration succeeded
                    If RegistrationState() = RegState.Registered Then
                        ' FeatureCount is read as a Boolean: a nonzero count renews the existing
                        ' features, and zero enables them all.
                        If Features.FeatureCount() Then
                            Features.RenewAllFeatures()
                        Else
                            Features.EnableAllFeatures()
                        End If
                        Ini("system", "ld") = Now.ToFileTimeUtc
                        Msg.Owner = Handle
                        Msg.Show(String.Concat("Thank you, Packing Partner is now registered until ", EndDate.ToLongDateString), "", "", MsgButtons.OK, MsgIcons.None, MsgBeeps.Beep, "", "")
                        DialogResult = DialogResult.OK
                        Return

                    ElseIf Msg.Show(Reply(0) & "\nThere was an error during registration, what would you like to do?", "", "", MsgButtons.YesNoCancel, MsgIcons.Question, MsgBeeps.Beep, "", "") = MsgResult.Yes Then
                        ' Yes deletes the cached file and loops to send the request again with the
                        ' same Serial. No or Cancel leaves the loop and shows the retry-later
                        ' message.
                        DeleteFile(RegFile)
                    Else
                        Exit Do
                    End If

                Case "Pending"
                    Return

                Case "Invalid"
                    Msg.Show("The serial number is invalid, please contact GarteFen Software", "Serial No: " & Reply(1), "", MsgButtons.OK, MsgIcons.None, MsgBeeps.Beep, "", "")
                    DialogResult = DialogResult.Cancel
                    Return

                Case Else
                    Return

            End Select

        Loop

        Msg.Show("Please wait a few minutes, then try registering again.\nIf this problem persists, please contact GarteFen Software.", "", "", MsgButtons.OK, MsgIcons.None, MsgBeeps.Beep, "", "")

    End Sub
    ''' <summary>
    ''' Overwrites the shared RD. When the server cannot be reached, RD becomes the cached file
    ''' contents. Otherwise the server result, including Not Registered, is written to the cache.
    ''' </summary>
    Private Function RegistrationState() As RegState
        On Error Resume Next
        'get registration for this PC
        RD = GetReg(Serial)


        If RD.Level = "Not Connected" Then
            RD = ReadSerial(RegFile)
        Else
            WriteSerial(RegFile, RD)
        End If



        'Select Case
        Select Case RD.Level
            Case "Cancelled"
                Return RegState.Cancelled
            Case "Not Registered"
                Return RegState.UnRegistered
            Case "Trial", "Basic", "Bronze", "Silver", "Gold"
                ' If the serial does not start with this volume's hex or differs from Serial, no
                ' Return runs. The function then yields the default value 0, which is
                ' UnRegistered, so CheckRegState shows the dialog.
                If RD.SerialNo.StartsWith(HexVolume) And RD.SerialNo = Serial Then Return RegState.Registered
            Case Else
                Return RegState.Corrupted
        End Select

    End Function

    ''' <summary>
    ''' Counts of 8 or less (including zero and negatives) give Basic, 9–16 give Bronze, 17–32 give
    ''' Silver, and anything above gives Gold. For example, 20 gives Silver.
    ''' </summary>
    Friend Function RegLevel(ByVal Count As Integer) As String
        'Select Case
        Select Case Count
            Case <= RegCount.Basic
                Return "Basic"
            Case <= RegCount.Bronze
                Return "Bronze"
            Case <= RegCount.Silver
                Return "Silver"
            Case Else
                Return "Gold"
        End Select
    End Function

    Public ReadOnly Property SerialNo As String
        Get
            Return RD.SerialNo
        End Get
    End Property
    Private Sub ShowRegStatus()
        On Error Resume Next
        Dim days As Integer = DaysLeft
        Dim note As String = ""
        Dim lvl As NotificationMod.NotifyStatusEnum
        ' Fewer than 7 days left is red and fewer than 28 is yellow. Math.Abs keeps the shown
        ' count positive after expiry, so -3 displays as "3 days".
        If days < 7 Then
            lvl = NotificationMod.NotifyStatusEnum.Red
            note = $"Expires: {EndDate.ToLongDateString} ({Math.Abs(days)} days)"
        ElseIf days < 28 Then
            lvl = NotificationMod.NotifyStatusEnum.Yellow
            note = $"Expires: {EndDate.ToLongDateString} ({Math.Abs(days)} days)"
        Else
            lvl = NotificationMod.NotifyStatusEnum.Green
            note = $"Valid until: {EndDate.ToLongDateString} ({Math.Abs(days)} days)"

        End If

        NotificationMod.AddNotifyItem("expiry", "!Subscription", note, lvl, Nothing)

    End Sub

    Private Sub ShowSame()
        ' OK is enabled only while both email boxes match. The format check happens later in
        ' btnOK_Click.
        If txEmail.Text = txConfirm.Text Then
            lbSame.Enabled = True
            btnOK.Enabled = True
        Else
            lbSame.Enabled = False
            btnOK.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' use this to change the registration,
    ''' </summary>
    Friend Function ShowSubscribe() As Boolean
        On Error Resume Next
        If PayProgram.Subscribe Then
            ' The copy is taken before RegistrationState overwrites RD, so the old and new
            ' registrations can be compared. The function returns True only when the end date
            ' moved later. If credits dropped, the user is told, the level name is replaced in the
            ' main window title, and feature selection is reopened. An equal or earlier end date
            ' shows a notice and returns False.
            Dim r As RegStruct = RD
            'Check Registration
            If RegistrationState() = RegState.Registered Then
                'Ensure EndDate Extended
                If r.EndDate < RD.EndDate Then
                    'Handle Features for change in reg level
                    If RD.Credits < r.Credits Then
                        Msg.Show(String.Concat("Thank you, the subscription has changed from ", r.Level, " to ", RD.Level, ", please select up to ", CType(RD.Credits, String), " credits"), "", "", MsgButtons.OK, MsgIcons.None, MsgBeeps.Beep, "", "")
                        MainFrm.Text = MainFrm.Text.Replace(r.Level, RD.Level)
                        Features.ShowFeatureDlg(False, True)
                    End If
                    Return True
                ElseIf r.EndDate = RD.EndDate Then
                    Msg.Show("The subscription expiry date has not changed, please contact GarteFen Software", "", "", MsgButtons.OK, MsgIcons.None, MsgBeeps.Beep, "", "")
                Else
                    Msg.Show(String.Concat("Thank you, the subscription expiry date has changed to ", RD.EndDate.ToLongDateString), "", "", MsgButtons.OK, MsgIcons.None, MsgBeeps.Beep, "", "")
                End If
            End If
        End If
    End Function

    Public ReadOnly Property StartDate As Date
        Get
            Return RD.StartDate
        End Get
    End Property

    Friend ReadOnly Property Subscription As String
        Get
            ' More than seven days ahead shows the date. Otherwise the day count is shown, so an
            ' end date three days from today reads "expires in 3 days".
            If Date.Today.AddDays(7) < Reg.EndDate.Date Then
                Return Level & " subscription valid until " & Reg.EndDate.Date.ToLongDateString
            Else
                Return Level & " subscription expires in " & CType(DateDiff(DateInterval.Day, Date.Today, Reg.EndDate.Date), String) & " days"
            End If
        End Get
    End Property

    Private Sub txConfirm_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txConfirm.TextChanged
        ShowSame()
    End Sub

    Private Sub txEmail_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txEmail.TextChanged
        ShowSame()
    End Sub

    ''' <summary>
    ''' This is the record cached in the settings file. Level also carries the "Not Registered" and
    ''' "Not Connected" markers set by GetReg.
    ''' </summary>
    <Serializable>
    Friend Structure RegStruct
        Dim SerialNo As String
        Dim Email As String
        Dim StartDate As Date
        Dim EndDate As Date
        Dim Level As String
        Dim Credits As Integer
    End Structure
End Class
