Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.Text
Imports System.Threading
Imports CSBrowser
Imports CSBrowser.Structures
Imports CSBrowser.Utilities
Imports Microsoft.Win32
Imports MSHTML
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports Microsoft.WindowsAPICodePack.Shell

''' <summary>
''' Program entry, single-copy check, startup and shutdown steps, and the handlers for unhandled
''' exceptions.
''' </summary>
Module MainModule

	'Windows Programming support -=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-

    Friend ProgramMode As ProgramEnum
	Friend AppClosing As Boolean

#Region "Startup"

	Public Enum ProgramEnum
		None
		Main
		Client
		External
	End Enum

	Dim MainForm As HelpForm
	''' <summary>
	''' Kept in a module field so the named mutex stays held for as long as the program runs.
	''' </summary>
	Private Mutex As Threading.Mutex
	Private WithEvents MyApp As Application

	'Return False if an instance is already running
	Private Function CheckInstance() As Boolean

		Dim IsOK As Boolean
		If ProgramMode = ProgramEnum.Client Then
			' The mutex name depends on the mode, so one Client and one Main copy can run side by
			' side, but not two of the same mode. IsOK is True only when this call created the
			' mutex.
			Mutex = New Threading.Mutex(True, "Packing Station", IsOK)
		Else
			Mutex = New Threading.Mutex(True, "Packing Partner", IsOK)
		End If


		If IsOK Then
			Return True
		Else
			'Instance already running - send a message to activate it
			PostMessage(CType(&HFFFF, IntPtr), PP_ACTIVATE, CType(CInt(ProgramMode), IntPtr), CType(0, IntPtr))
			Return False
		End If

	End Function

    'Initialise the application forms
    Public Sub CreateMainForm()

		If ProgramMode = ProgramEnum.Main Then
			SplScreen.Show()

			MainForm = MainFrm
		Else
			MainForm = ClientFrm
		End If

		InitialiseDialogs()

		StartScript(True)

	End Sub

	Private Sub InitialiseDialogs()

		Inp.Text = My.Application.Info.ProductName
		Inp.Owner = MainForm

		Msg.AppTitle = My.Application.Info.ProductName
		Msg.Renderer = Render
		Msg.Owner = MainForm.Handle
		AddHandler Msg.LinkClicked, AddressOf Msg_LinkClicked
		AddHandler Msg.HelpClicked, AddressOf Msg_HelpClicked

	End Sub

    Sub Main(Args() As String)

        If IsInternet() Then

            'Find out what program mode (simple!)
            If Application.ExecutablePath.Contains("Packing Station") Then
                ProgramMode = ProgramEnum.Client
            ElseIf Args.Count <> 0 Then
                If Args(0).ToLower = "client" Then
                    ProgramMode = ProgramEnum.Client
                Else
                    ProgramMode = ProgramEnum.Main
                End If
            Else
                ProgramMode = ProgramEnum.Main
            End If


            'Only allow a single instance
            If CheckInstance() Then

                'Configure the whole system
                ProgramStartup()


                CreateMainForm()

                'Run the application
                Application.Run(MainForm)

                'Clean up afterwards
                ProgramShutdown()

			End If
		Else
			Msg.Show("There doesn't appear to be an internet connection, which is required")
		End If

	End Sub

	Private Function IsInternet() As Boolean
		Try
			Return My.Computer.Network.Ping("8.8.8.8")
		Catch
			Return False
		End Try
	End Function

#End Region

	Private Sub Msg_HelpClicked(Topic As String)

		MainFrm.ShowHelpTopic(Topic)

	End Sub

	Private Sub Msg_LinkClicked(Url As String)
		Select Case Url
			Case "about:Cus"
			Case "about:Del"
			'Do nothing here (Click event will deal with it)
			Case Else
				ShowHtmlView(Url, Nothing)

		End Select
	End Sub

#Region "Shutdown"


    Private Sub ProgramShutdown()

        Ini.SaveSettings()

        RemoveHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnhandledDomainException
        RemoveHandler Application.ThreadException, AddressOf UnhandledThreadException

        WriteError("Shutdown Error")
        WriteState("Application Shutdown *****************************************************", "")
        FinishLogging()

        If IsDebug Then
            Beep()
        End If

    End Sub

#End Region

#Region "Hook to events"

    Public Sub ProgramStartup()

        'Must be the FIRST task -- to set the system up
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        ' Sends UI-thread exceptions to ThreadException, so they are logged and the program keeps
        ' running. Exceptions on other threads still reach the domain handler.
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)

        'Hook to error events
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnhandledDomainException
        AddHandler Application.ThreadException, AddressOf UnhandledThreadException

		WriteState("Application Startup ******************************************************", $"Version: {My.Application.Info.Version.ToString()}")
        'Utility function to create all external folders used by the program
        CreateAppFolders()


		'Initialise the logging file -- try to do this before any errors happen
		Ini.LoadSettings(True)
		StartFormatter()
        StartLogging()

        BGDeleteTemp()

		SetSecurityProtocol()

		JSResourceHelper.JSResourceData.Manager = My.Resources.ResourceManager
		JSResourceHelper.JSResourceData.BaseFolder = $"{JSResourceHelper.GetCallerFolder()}\Scripts"

		InitializeDOMView(New DOMViewOptions With {
						  .CachePath = FileMod.ResourceFolder & "Cache",
						  .CEFPath = ExeFolder & "CEF",
						  .DisableGPU = Ini("Browser", "GPU", False),
						  .Locale = "en-GB",
						  .DisablePDF = True,
						  .LicenceKey = "YOUR-LICENCE-KEY"
						})

	End Sub


	Private Sub UnhandledDomainException(sender As Object, e As UnhandledExceptionEventArgs)

		Dim Ex As Exception
		Ex = CType(e.ExceptionObject, Exception)

		'We are in the domain error handler.
		'If we are terminating on a crash (we are) and we are not closing
		'the application through a Windows quit request (we are not, otherwise
		'we wouldn't have a domain exception, we would have a cancel exception)

		WriteCatch(Ex, "Domain Exception")

		' No message is shown when the crash happens while the program is already closing.
		If e.IsTerminating And Not AppClosing Then

			MessageBox.Show("Packing Partner has encountered a problem, and needs to close." & vbLf &
						"Please report this error to GarteFen Software." & vbLf & vbLf &
						"Error: " & Ex.Message, "Application Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

			WriteState("Application Terminated **************************************************", "")

		End If

	End Sub

	Private Sub UnhandledThreadException(sender As Object, e As Threading.ThreadExceptionEventArgs)

		WriteCatch(e.Exception, "Thread Exception")
		' The program carries on after this, so the failure is only visible in the status.
		MainFrm.StatusGlobal = CatchStatus(e.Exception)

	End Sub


#End Region


End Module
