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
		AddHandler Msg.HelpClicked, AddressOf Msg_LinkClicked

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

''' <summary>
''' WebClient that sends browser cookies with each request and reports progress either in a
''' notification or in the progress caption.
''' </summary>
Friend Class DownloadCls
	Inherits Net.WebClient

	Friend UseCEFCookies As Boolean = False
	Private UseProgress As Boolean = False
	Private Name As String = ""
	Private File As String = ""
	Private Watch As Stopwatch = New Stopwatch

	Public Sub New()
		Encoding = Text.Encoding.UTF8
	End Sub

	Private Function Cookies(Url As Uri) As String
		If UseCEFCookies Then
			Return GetCEFCookies(Url.Domain())
		Else
			Return GetIECookies(Url.Host)
		End If
	End Function

	Friend Sub CopyWithNotify(From As String, Path As String)
		File = Path
		Name = IO.Path.GetFileNameWithoutExtension(Path)
		CopyFile(From, Path)
		' A copy is finished on return, so the completed notice is posted straight away. Items are
		' keyed by GetHashCode, so later updates and removal reach this object's item.
		AddNotifyItem(GetHashCode, "Downloaded: " & Name, "<a href='' id='file'>Open File</a>  <a href='' id='folder'>Open Location</a>", NotifyStatusEnum.Flash, AddressOf NotifyClicked)
	End Sub

	Private Sub DownloadCls_DownloadFileCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs) Handles Me.DownloadFileCompleted
		Watch.Stop()
		' A cancelled download disposes itself and shows no completion notice.
		If e.Cancelled Then
			Me.Dispose()
			Exit Sub
		End If
		If UseProgress Then
			Prg.Caption = "Download complete"
		Else
			AddNotifyItem(GetHashCode, "Downloaded: " & Name, "<a href='' id='file'>Open File</a>  <a href='' id='folder'>Open Location</a>", NotifyStatusEnum.Flash, AddressOf NotifyClicked)
		End If
	End Sub

	Private Sub DownloadCls_DownloadProgressChanged(sender As Object, e As Net.DownloadProgressChangedEventArgs) Handles Me.DownloadProgressChanged
		' Static keeps the value between calls on this instance. Elapsed.Seconds is the 0–59
		' seconds part, so the display refreshes at most once for each change of that value.
		Static LastSecond = 0
		If Watch.IsRunning Then
			If LastSecond <> Watch.Elapsed.Seconds Then
				If UseProgress Then
					Prg.Caption = Progress(e.ProgressPercentage, e.BytesReceived, e.TotalBytesToReceive)
				Else
					UpdateNotifyItem(GetHashCode, Progress(e.ProgressPercentage, e.BytesReceived, e.TotalBytesToReceive))
				End If
				LastSecond = Watch.Elapsed.Seconds
			End If
		End If
	End Sub

	Friend Sub DownloadWithNotify(Url As String, Path As String)
		File = Path
		Name = IO.Path.GetFileNameWithoutExtension(Path)
		UseCEFCookies = True
		UseProgress = False
		Watch.Start()
		AddNotifyItem(GetHashCode, "Download: " & Name, Progress(0, 0, 0), NotifyStatusEnum.Yellow, AddressOf NotifyClicked)
		DownloadFileAsync(New Uri(Url), Path)
	End Sub

	Friend Sub DownloadWithProgress(Url As String, Path As String)
		File = Path
		Name = IO.Path.GetFileNameWithoutExtension(Path)
		UseCEFCookies = True
		UseProgress = True
		Watch.Start()
		Prg.Caption = Progress(0, 0, 0)
		DownloadFileAsync(New Uri(Url), Path)
		Dim Wait As New WaitingCls
		' Blocks the caller until the download ends, whether it succeeded, failed or was
		' cancelled.
		Do
			Wait.Pause(1)
		Loop While IsBusy
	End Sub

	Protected Overrides Function GetWebRequest(Url As Uri) As Net.WebRequest
		Dim Request As Net.HttpWebRequest
		Request = CType(MyBase.GetWebRequest(Url), Net.HttpWebRequest)
		' A fresh container is made for each request, filled from the CEF cookies for the domain
		' or the IE cookies for the host.
		Request.CookieContainer = New Net.CookieContainer
		Request.CookieContainer.SetCookies(Url, Cookies(Url))
		Request.AllowAutoRedirect = True
		Request.AutomaticDecompression = Net.DecompressionMethods.GZip Or Net.DecompressionMethods.Deflate
		Return Request
	End Function

	Friend Sub NotifyClicked(Sender As Object, e As NotifyEventArgs)
		Select Case e.Id
			Case "Remove"
				If IsBusy Then
					' Answering No leaves both the download and the notification in place.
					If Msg.Show("Cancel this download?", "", "", ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Button1 Then
						CancelAsync()
					Else
						Exit Sub
					End If
				Else
					Me.Dispose()
				End If
				e.Remove = True
			Case "file"
				Process.Start(File)
			Case "folder"
				' /select opens Explorer with the file highlighted.
				Process.Start("explorer.exe", "/select, " & File)
		End Select
	End Sub

	Private Function ProgBar(Percent As Integer) As String

		' The bar is 14px tall in the progress caption and 8px tall in a notification.
		Return $"<span style='display:inline-block;padding:2px;width:calc(100% - 2pt);background:gainsboro'><span style='display:inline-block;height:{If(UseProgress, 14, 8)}px;width:{Percent}%;background:steelblue'></span></span>"

	End Function

	Private Function Progress(Pc As Integer, Done As Long, Total As Long) As String
		' Time left is the projected total time minus the time elapsed. For example, 25 of 100
		' bytes after 10 s gives 100/25*10 - 10 = 30 s. With nothing received yet it shows zero.
		Dim Est As Double = If(Done <> 0, (Total / Done * Watch.Elapsed.TotalSeconds) - Watch.Elapsed.TotalSeconds, 0)
		Return $"<div style='text-align:left'>{ProgBar(Pc)}</div><div style='text-align:center'>{Done.ToSize} of {Total.ToSize} - {New TimeSpan(0, 0, CInt(Est)):hh\:mm\:ss}"
	End Function

End Class
