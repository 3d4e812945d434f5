' Starts the program in one of two modes, main or client, and lets only one copy of each mode run.
' The mode comes from the first argument or from the executable's path. A named mutex and a
' loopback listener mark a running copy, and a later copy signals that copy to come forward and
' then exits. After an internet check, startup loads settings, prepares folders, logging and
' browser options, then builds and runs the mode's main form. Shutdown saves settings and releases
' the mutex once that form closes, and global handlers log unhandled exceptions and the exit.
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports DOMView2

Module MainProgram

#Region "Declarations"

  ''' <summary>
  ''' Set once in Main before CheckInstance; its integer value (Main 1, Client 2) offsets the
  ''' activation port and is sent as the wParam of PP_ACTIVATE.
  ''' </summary>
  Friend ProgramMode As ProgramEnum
  ''' <summary>
  ''' When True, a terminating domain exception is logged without the error message box.
  ''' </summary>
  Friend AppClosing As Boolean

  Private Mutex As Mutex
  ''' <summary>
  ''' Accepts one connection at a time and re-arms itself in ActivateRequested; each connection is a
  ''' request to come forward.
  ''' </summary>
  Private Activator As Net.Sockets.TcpListener
  ' Loopback port held by a running copy, one for each mode: Main 51901, Client 51902.
  Private Const ActivatePort As Integer = 51900
#End Region

#Region "Main routines"

  Public Enum ProgramEnum
    None
    Main
    Client
    External
  End Enum

  ''' <summary>
  ''' Check if a version of the app is already running
  ''' </summary>
  Private Function CheckInstance() As Boolean
    ' Stays False for any mode other than Main or Client, so those modes create no mutex and the
    ' call returns False.
    Dim NewInstance As Boolean = False

    Select Case ProgramMode
      Case ProgramEnum.Main
        Mutex = New System.Threading.Mutex(True, "Packing Partner", NewInstance)
      Case ProgramEnum.Client
        Mutex = New System.Threading.Mutex(True, "Packing Station", NewInstance)
    End Select

    ' Mono keeps a named mutex inside its own process, so each mode also holds a loopback port
    ' that a second copy cannot take.
    If NewInstance Then
      ' Only a copy that gained the mutex tries the port; if the port is already taken, Start
      ' throws and the copy is treated as a second instance.
      Activator = New Net.Sockets.TcpListener(Net.IPAddress.Loopback, ActivatePort + ProgramMode)
      Try
        Activator.Start()
        Activator.BeginAcceptTcpClient(AddressOf ActivateRequested, Nothing)
      Catch ex As Net.Sockets.SocketException
        NewInstance = False
      End Try
    End If

    If NewInstance = False Then
      If Environment.OSVersion.Platform = PlatformID.Win32NT Then
        ' On Windows the request is broadcast, so every top-level window receives PP_ACTIVATE with
        ' this mode in wParam.
        PostMessage(HWND_BROADCAST, PP_ACTIVATE, ProgramMode, 0)
      Else
        ' There is no user32 to broadcast through under Mono: the running copy of this mode is
        ' asked through its port, and hands PP_ACTIVATE (wParam ProgramMode) to its windows.
        Try
          Using Client As New Net.Sockets.TcpClient
            Client.Connect(Net.IPAddress.Loopback, ActivatePort + ProgramMode)
          End Using
        Catch ex As Net.Sockets.SocketException
        End Try
      End If
      ' Returning False makes Main exit before any handlers are attached or settings loaded.
      Return False
    End If

    Return True

  End Function

  ''' <summary>
  ''' A second copy asked this one to come forward: PP_ACTIVATE goes to each top-level HelpForm, as
  ''' the broadcast delivers it, and HelpForm.WndProc brings the window forward.
  ''' </summary>
  Private Sub ActivateRequested(Result As IAsyncResult)
    Try
      Activator.EndAcceptTcpClient(Result).Close()
      ' The next accept is armed before this request is handled, so later requests still connect;
      ' once the listener is disposed, either call throws ObjectDisposedException and the loop
      ' ends.
      Activator.BeginAcceptTcpClient(AddressOf ActivateRequested, Nothing)
    Catch ex As ObjectDisposedException
      Exit Sub
    End Try
    ' A request that arrives before the main window has a handle is dropped, because BeginInvoke
    ' needs that handle.
    If MainWindow Is Nothing OrElse Not MainWindow.IsHandleCreated Then Exit Sub
    MainWindow.BeginInvoke(
      Sub()
        ' WndProc is protected on Control, so it is reached through reflection; Invoke dispatches
        ' to each HelpForm's override, just as the broadcast message would.
        Dim WndProc = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        ' ToArray takes a snapshot, so forms that open or close while messages are handled do not
        ' disturb the loop.
        For Each Window As HelpForm In Application.OpenForms.OfType(Of HelpForm).Where(Function(F) F.TopLevel).ToArray
          WndProc.Invoke(Window, {Message.Create(Window.Handle, PP_ACTIVATE, New IntPtr(ProgramMode), IntPtr.Zero)})
        Next
      End Sub)
  End Sub

  Friend MainWindow As Form
  Public Sub CreateMainForm()

    Select Case ProgramMode
      Case ProgramEnum.Main
        ' Only the main mode shows the splash screen; the client goes straight to its form.
        SplScreen.Show()
        MainWindow = MainFrm

      Case ProgramEnum.Client
        MainWindow = ClientFrm

    End Select

    ' Runs after MainWindow is set because the input dialog takes it as its owner.
    InitialiseDialogs()

  End Sub

  Private Sub InitialiseDialogs()
    Inp.Text = My.Application.Info.ProductName
    Inp.Owner = MainWindow

    Msg.AppTitle = My.Application.Info.ProductName
    Msg.Renderer = CommonMod.Render

    AddHandler Msg.HelpClicked, AddressOf Msg_HelpClicked

    ' F1 in the library's forms (HForm) opens its page in the program's help window.
    GarteFen.HelpViewer.Viewer = AddressOf HelpMod.ShowHelpView

  End Sub

  Private Function IsInternet() As Boolean
    Try
      Using client = New System.Net.WebClient()
        Dim html = client.DownloadString("http://www.msftncsi.com/ncsi.txt")
        ' Any other reply, and any download or network error, counts as no connection.
        Return html = "Microsoft NCSI"
      End Using
    Catch
      Return False
    End Try
  End Function

  <STAThread()> _
  Public Sub Main(Args() As String)
    Application.EnableVisualStyles()
    Application.SetCompatibleTextRenderingDefault(False)

    ' Exceptions on the UI thread go to Application.ThreadException instead of ending the process.
    Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)

    If Args.Count <> 0 Then
      Select Case Args.First()
        ' For example, "client" selects Client mode, and any other first argument selects Main
        ' mode.
        Case "client"
          ProgramMode = ProgramEnum.Client
        Case Else
          'Unknown parameter
          ProgramMode = ProgramEnum.Main
      End Select
    Else
      ' With no arguments, a path such as "...\Packing Station.exe" selects Client; the match is
      ' case-sensitive.
      If Application.ExecutablePath.Contains("Station") Then
        ProgramMode = ProgramEnum.Client
      Else
        ProgramMode = ProgramEnum.Main
      End If
    End If

    If CheckInstance() = False Then Exit Sub

    ' Attached only after the instance check, so a copy that exits at once never registers them.
    AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf Main_UnhandledDomainException
    AddHandler Application.ThreadException, AddressOf Main_UnhandledThreadException

    AddHandler Application.ApplicationExit, AddressOf Main_ApplicationExit
    AddHandler SystemEvents.SessionEnding, AddressOf Main_SessionEnding

    If IsInternet() Then

      Try
        ProgramStartup()

      Catch ex As Exception
        WriteCatch(ex)
        If IsDebug Then
          Msg.Show(ex.Message)
        End If
      Finally
        ' Runs after Application.Run returns or after startup throws, so settings are saved and
        ' the mutex is released on this same thread that took it.
        ProgramShutdown()

      End Try

    Else
      WriteState("No internet connection")
      Msg.Show("There doesn't appear to be an internet connection, which is required")
    End If

    RemoveHandler AppDomain.CurrentDomain.UnhandledException, AddressOf Main_UnhandledDomainException
    RemoveHandler Application.ThreadException, AddressOf Main_UnhandledThreadException

    RemoveHandler Application.ApplicationExit, AddressOf Main_ApplicationExit
    RemoveHandler SystemEvents.SessionEnding, AddressOf Main_SessionEnding

  End Sub

  Private Sub Main_ApplicationExit(sender As Object, e As EventArgs)
    WriteLeave()
    If IsDebug Then Beep()
  End Sub

  Private Sub Main_SessionEnding(sender As Object, e As SessionEndingEventArgs)
    WriteLeave()
  End Sub


#Region "Exception Handlers"

  Private Sub Main_UnhandledDomainException(sender As Object, e As UnhandledExceptionEventArgs)
    Dim myException As Exception = DirectCast(e.ExceptionObject, Exception)

    WriteCatch(myException, "Domain Exception")

    If e.IsTerminating And AppClosing = False Then
      MessageBox.Show(String.Format("Packing Partner has encountered a problem, and needs to close.{0}" _
            & "Please report this error to GarteFen Software.{1}" _
            & "Error: {2}", vbLf, vbLf & vbLf, myException.Message),
            "Application Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

      WriteState("Application Terminated **************************************************")
    End If

  End Sub

  Private Sub Main_UnhandledThreadException(sender As Object, e As Threading.ThreadExceptionEventArgs)
    WriteCatch(e.Exception, "Thread Exception")
    ' The exception is logged, its status text is shown in the main form, and the program keeps
    ' running.
    MainFrm.StatusGlobal = CatchStatus(e.Exception)
  End Sub

#End Region

#End Region

#Region "Startup & Shutdown Routines"

  Private Sub Msg_HelpClicked(Topic As String)
    MainFrm.ShowHelpTopic(Topic)
  End Sub

  Private Sub ProgramShutdown()

    'Save the program settings
    Ini.SaveSettings()
    WriteError("Shutdown Error")
    ' Releasing needs the mutex taken in CheckInstance, so shutdown must follow a successful
    ' instance check.
    Mutex.ReleaseMutex()
    RemoveHandler Msg.HelpClicked, AddressOf Msg_HelpClicked

  End Sub

  Public Sub ProgramStartup()

    'Load the program settings
    Ini.LoadSettings()

    'Set security protocol used by web access
    SetSecurityProtocol()

    CreateAppFolders()

    StartAppLogging()

    StartFormatter()

    ' The folder name is appended with no separator, so ResourceFolder is expected to end with
    ' one.
    CoreOptions.UserDataFolder = $"{ResourceFolder}Cache"

    ' A True value under Browser/GPU adds the --disable-gpu argument; by default no argument is
    ' added.
    If Ini("Browser", "GPU", False) Then
      CoreOptions.BrowserArguments.Add("--disable-gpu")
    End If
    CoreOptions.Language = "en-GB"

    CreateMainForm()
    BGDeleteTempFiles()

    ' Blocks until the main window closes; Main's Finally then runs ProgramShutdown.
    Application.Run(MainWindow)

  End Sub

#End Region

End Module
