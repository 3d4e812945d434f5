Imports Gecko
Imports MessagingToolkit.Barcode
Imports System.IO
Imports System.Runtime.InteropServices
Imports GarteFen.PackingPartnerV3.ExtMsgBox
Imports System.Security.Permissions
Imports System.Security

''' <summary>
''' Passes collect and despatch work to an external executable through two serialised temp files. On
''' the sending side, CallExternal snapshots the active site, its cookies and its saved sign-in into
''' an ExternalStruct, writes that to the send file, runs the executable and waits, then reads the
''' channel back from the return file. On the receiving side, StartExternal reads the send file,
''' restores cookies, credentials and user agent into a new Gecko engine, and writes the result of a
''' collect or despatch dialog to the return file.
''' </summary>
Module External

  Friend ReturnFile As String = TempFolder & "external.return"
  Friend SendFile As String = TempFolder & "external.send"
  Public ExternalChannel As Boolean = True
  Private ExternalFile As String = "Packing Partner XT.exe"

  ''' <summary>
  ''' Settings are saved first so the ini on disk matches memory, and reloaded afterwards to pick up
  ''' changes. A non-zero exit code counts as success, and the result is True only when the return
  ''' file yields a channel.
  ''' </summary>
  Friend Function CallExternal(ByRef Data As ExternalStruct, Args As String) As Boolean

    If FileExists($"{ExeFolder}{ExternalFile}") Then
      Ini.SaveSettings()
      Data.SetSharedData()
      WriteDirect(SendFile, Data)
      Using Proc As New Process
        With Proc.StartInfo
          .CreateNoWindow = True
          .UseShellExecute = False
          .FileName = ExternalFile
          .Arguments = Args
          Proc.Start()
          Proc.WaitForExit()
          If Proc.ExitCode <> 0 Then
            Ini.LoadSettings()
            Data.External = ReadSerial(ReturnFile)
            CallExternal = Data.External IsNot Nothing
          End If
        End With
      End Using
    Else
      Msg.Show("A required external file is missing, please contact Packing Partner support")
    End If

  End Function

  Private Function ExternalCollect(Data As ExternalStruct) As Boolean

    ' The finally block stops the script and finishes conversions even when the dialog throws; a
    ' thrown error is logged and returns False.
    If Convert.StartConversions() Then
      Try
        If ShowCollectDlg(Data.External, Data.Channel) Then
          ExternalCollect = WriteDirect(ReturnFile, Data.External)
        End If
      Catch ex As Exception
        WriteCatch(ex, "")
      Finally
        InvokeScript("Script_Stop")
        Convert.FinishConversions()
      End Try
    End If

  End Function

  Private Function ExternalDespatch(Data As ExternalStruct) As Boolean

    Try
      If ShowDespatchDlg(Data.External, Data.Channel) Then
        ExternalDespatch = WriteDirect(ReturnFile, Data.External)
      End If
    Catch ex As Exception
      WriteCatch(ex, "")
    Finally
      InvokeScript("Script_Stop")
    End Try

  End Function

  ''' <summary>The sign-in saved for a host (as GeckoPrompt keeps it); left blank when there is none.</summary>
  Friend Sub GetAuth(Host As String, ByRef User As String, ByRef Pass As String)
    ' The first autofill entry whose Action equals the host wins. If nothing matches, User and
    ' Pass keep their earlier values.
    For Each Fill As AutoAction.AutoFillStruct In AutoAction.AutoFills
      If Fill.Action = Host Then
        User = Fill.User.Value
        Pass = Fill.Pass.Value
        Exit Sub
      End If
    Next
  End Sub

  Friend Function LaunchExternal() As Boolean
    ' And and AndAlso share precedence left to right, so the ini option (default True) is tested
    ' before the debug checks. Holding Ctrl makes this False.
    Return ExternalChannel And Ini("Options", "UseExternal", True) AndAlso Not (IsDebug Or DebugView.ShowDebug Or ScriptMod.StepMode = ScriptMod.StepModeEnum.Stepping Or My.Computer.Keyboard.CtrlKeyDown)
  End Function

  Private Sub LoadCookies(Cookies As List(Of CookieStruct))

    For Each Cookie As CookieStruct In Cookies
      CookieManager.Add(Cookie.Host, Cookie.Path, Cookie.Name, Cookie.Value, Cookie.Secure, Cookie.HttpOnly, Cookie.Session, Cookie.Expiry)
    Next

  End Sub

  Private Sub SetBasicAuth(Data As ExternalStruct)

    Dim Factory = New BasicPromptFactory With {
      .User = Data.User,
      .Pass = Data.Pass
    }
    ' Every later prompt service is this single instance, so each authentication challenge gets
    ' the same sign-in.
    PromptFactory.PromptServiceCreator = Function() Factory
  End Sub

  Public Function StartExternal(Type As String) As Boolean

    ProgramMode = ProgramEnum.External

    ' Nothing runs without a site, and a Type other than "collect" or "despatch" returns False.
    Dim Data As ExternalStruct = ReadSerial(SendFile)
    If Data.Site IsNot Nothing Then
      InitialiseGecko()
      SetBasicAuth(Data)
      LoadCookies(Data.Cookies)
      SetUserAgent(Data.Site.ToString)
      ScriptMod.StartScript(True)
      Msg.Owner = Data.External.Handle
      Select Case Type
        Case "collect"
          StartExternal = ExternalCollect(Data)
        Case "despatch"
          StartExternal = ExternalDespatch(Data)
      End Select
    End If
  End Function

End Module

<Serializable> Friend Structure ExternalStruct
  Public Cookies As List(Of CookieStruct)
  Public External As ChannelCls
  Public Channel As FXChannel
  Public Lookup As LookupMod.LookupStruct
  Public User As String
  Public Pass As String
  Public Site As Uri

  Friend Sub SetSharedData()

    ' Only cookies for the active browser's host are captured, copied field by field into
    ' serialisable structures.
    Site = BrowseTab.ActiveBrowser.Url
    Cookies = New List(Of CookieStruct)
    Dim Cookie As CookieStruct
    Using HostCookies = CookieManager.GetCookiesFromHost(Site.Host)
      With HostCookies
        Do While .MoveNext
          Dim Item = .Current
          Cookie.Host = Item.Host
          Cookie.Path = Item.Path
          Cookie.Name = Item.Name
          Cookie.Value = Item.Value
          Cookie.Secure = Item.IsSecure
          Cookie.HttpOnly = Item.IsHttpOnly
          Cookie.Session = Item.IsSession
          Cookie.Expiry = Item.Expiry
          Cookies.Add(Cookie)
          Item = Nothing
        Loop
      End With
    End Using
    GetAuth(Site.Host, User, Pass)

  End Sub

End Structure

<Serializable> Friend Class BasicPromptFactory
  Inherits PromptService
  Friend User As String
  Friend Pass As String

  Public Overrides Function PromptAuth(aChannel As nsIChannel, level As UInteger, authInfo As nsIAuthInformation) As Boolean

    authInfo.SetUsernameAttribute(ToNS(User))
    ' The password is stored encrypted and decrypted only here. Returning True accepts the
    ' credentials without showing any dialog.
    authInfo.SetPasswordAttribute(ToNS(SecurityMod.Decrypt(Pass)))
    Return True

  End Function

End Class
