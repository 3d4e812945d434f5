Imports System.IO
Imports System.Net
Imports CefSharp
Imports CefSharp.WinForms
Imports CefSharp.SchemeHandler
Imports Microsoft.VisualBasic.FileIO.FileSystem

''' <summary>Registration code base class types.</summary>
Friend Module Licensing
    ''' <summary>Version information.</summary>
    Friend Info As FileVersionInfo
    ''' <summary>Last message.</summary>
    Private Message As String
    ''' <summary>Licence file.</summary>
    Private LicFile As String
    ''' <summary>Developer file.</summary>
    Private DevFile As String

    ' NOTE: I no longer support keyed licensing

    ''' <summary>True if unlocked.</summary>
    Private Unlocked As Boolean

    ''' <summary>Unlock state.</summary>
    Public ReadOnly Property IsUnlocked As Boolean
        Get
            Return Unlocked
        End Get
    End Property
    ''' <summary>Checks the licence key. Will unlock runtime if valid.</summary>
    ''' <param name="Key">The licence key.</param>
    Public Function CheckLicence(ByVal Key As String) As Boolean
        Unlocked = True
        Return True
    End Function
    ''' <summary>Obtains informaiton only once.</summary>
    Public Sub GetVersionInfo()
        ' one only
        If Info Is Nothing Then
            ' get version info
            Info = FileVersionInfo.GetVersionInfo(String.Format("{0}\DOMView.dll", My.Application.Info.DirectoryPath))
            ' get licence file
            LicFile = String.Format("{0}\DOMView.lic", Path.GetDirectoryName(Info.FileName))
            ' get dev file
            DevFile = String.Format("{0}\DOMView.dev", Path.GetDirectoryName(Info.FileName))
        End If
    End Sub
    ''' <summary>True if current package is debug.</summary>
    Friend ReadOnly Property IsDebug As Boolean
        Get
#If DEBUG Then
            Return True
#Else
            Return False
#End If
        End Get
    End Property
    ''' <summary>True if current process is devenv.</summary>
    Friend ReadOnly Property IsDevEnv As Boolean
        Get
            Try
                ' The process is named devenv only while the code is hosted in the Visual Studio
                ' designer.
                Return Process.GetCurrentProcess.ProcessName = "devenv"
            Catch
                ' A failure to read process information counts as not running in the designer.
                Return False
            End Try
        End Get
    End Property
    ''' <summary>Gets the licence message.</summary>
    Public ReadOnly Property LastMessage As String
        Get
            ' Info must be set by GetVersionInfo before this is read; Message stays empty until a
            ' download fails.
            Return String.Format("DOMView {0}, {1}", Info.FileVersion, Message)
        End Get
    End Property
    ''' <summary>Fetches the current developer key.</summary>
    Friend Function DevToken(Key As String) As String
        ' load licence
        Using Client = New WebClient
            ' GetVersionInfo must have run first, because the request and the target path use Info
            ' and DevFile.
            Try
                ' download it
                Client.DownloadFile(String.Format("https://licensing.example/DOMView/reg/devlicence.php?v={0}&k={1}", Info.FileVersion, Key), DevFile)
            Catch Error1 As Exception
                ' log message
                Message = Error1.Message
            End Try
        End Using
        ' exists?
        If File.Exists(DevFile) Then
            ' A file left by an earlier download is still read when this download fails; only its
            ' absence gives the empty result.
            Return U1(File.ReadAllText(DevFile))
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Treats every character as one hex digit and writes one hex digit back, so the output is as
    ''' long as the input.
    ''' </summary>
    Friend Function U1(ByVal Text As String) As String
        ' result
        Dim Result = ""
        ' add the index
        Dim Index = 0
        ' process each character
        For Each c In Text
            ' get the value
            Dim v As Double = Val(String.Format("&h{0}", c))
            ' get to index
            Index = (Index + 1) Mod 16
            ' XOR
            Result &= (CLng(v) Xor Index).ToString("x1")
        Next
        Return Result
    End Function
    ''' <summary>Attempts to register the current application. Will return if unlocked.</summary>
    ''' <param name="Key">The licence key.</param>
    Friend Function LicToken(Key As String) As String
        ' load licence
        Using Client = New WebClient
            ' GetVersionInfo must have run first, because the request and the target path use Info
            ' and LicFile.
            Try
                ' download it
                Client.DownloadFile(String.Format("https://licensing.example/DOMView/reg/licence.php?v={0}&k={1}", Info.FileVersion, Key), LicFile)
            Catch Error1 As Exception
                ' log message
                Message = Error1.Message
            End Try
        End Using
        ' exists?
        If File.Exists(LicFile) Then
            ' get the token
            Dim Result = File.ReadAllText(LicFile)
            ' get the token
            Return New String(Result.Reverse().ToArray()).Substring(Info.FileBuildPart, 32)
        End If
        Return ""
    End Function
    ''' <summary>Obtains the major version part.</summary>
    Private Function MajorPart(ByVal Key As String) As Integer
        ' The key must contain "-"; without it IndexOf gives -1 and Substring throws. "2-abc"
        ' gives 2.
        Return CInt(Val(Key.Substring(0, Key.IndexOf("-"))))
    End Function
End Module

''' <summary>PDFJS functions.</summary>
Friend Module PDFJS
    ''' <summary>Files cache path.</summary>
    Friend PDFCachePath As String
    ''' <summary>True if supported.</summary>
    Friend PDFEnabled As Boolean = False
    ''' <summary>Checks the specified URL.</summary>
    ''' <param name="Url">A universal record locator.</param>
    Friend Function IsPDFUrl(ByVal Url As String) As Boolean
        ' VB string comparison treats Nothing as empty, so both Nothing and "" return False here.
        If Url > "" Then Return Url.StartsWith("pdfjs")
        Return False
    End Function
    ''' <summary>Gets the actual document URL.</summary>
    ''' <param name="Url">A universal record locator.</param>
    Friend Function PDFAmendedUrl(ByVal Url As String) As String
        ' Only pdfjs URLs are rewritten, to their "url" value; all others come back unchanged.
        Return If(Not IsPDFUrl(Url), Url, UrlValue(Url, "url"))
    End Function
    ''' <summary>Initializes a PDF reader.</summary>
    ''' <param name="Settings">The browser settings instance.</param>
    Friend Sub InitializePDFJS(ByRef Settings As CefSettings)
        ' Settings are only read by CefSharp at initialisation, so the scheme must be registered
        ' before Cef.Initialize runs.
        Try
            ' folder
            Dim Folder = Path.GetDirectoryName(Settings.BrowserSubprocessPath)
            ' copy PDF (always replace)
            CopyDirectory(String.Format("{0}\pdf.js", Folder), String.Format("{0}\pdf.js", Settings.CachePath), True)
            ' get scheme
            Dim Scheme = New CefCustomScheme()
            ' setup scheme
            Scheme.SchemeName = "pdfjs"
            Scheme.DomainName = "viewer"
            ' Files are served from the copied folder under the cache path, not from the install
            ' folder.
            Scheme.SchemeHandlerFactory = New FolderSchemeHandlerFactory(String.Format("{0}\pdf.js\", Settings.CachePath), Nothing, Nothing, "index.html", FileShare.Read)
            ' scheme added
            Settings.RegisterScheme(Scheme)
            ' path
            PDFCachePath = String.Format("{0}\pdf.js\cache\", Settings.CachePath)
            ' working
            PDFEnabled = True
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
End Module

''' <summary>Defines the window.speechSynthesis object.</summary>
Public Class CSSpeechSynthesis
    Inherits CSSpeechSynthesisEventTarget

    ''' <summary>Resumes the utterance queue.</summary>
    Public Sub [resume]()
        Exec(".resume")
    End Sub
    ''' <summary>Cancels the utterance queue.</summary>
    Public Sub cancel()
        Exec(".cancel")
    End Sub
    ''' <summary>Obtains the current voice list.</summary>
    Public ReadOnly Property getVoices As CSVoiceList
        Get
            Return DOMHost.NewVoiceList(String.Format("={0}.getVoices()", JSRef))
        End Get
    End Property
    Friend Sub New(ByVal Browser As DOMBase)
        ' The base must be constructed first so the browser is available before any script runs.
        MyBase.New(Browser)
        ' attach
        Exec("=speechSynthesis")
    End Sub
    ''' <summary>Pauses the utterance queue.</summary>
    Public Sub pause()
        Exec(".pause")
    End Sub
    ''' <summary>true if the utterance queue has been paused.</summary>
    Public ReadOnly Property paused As Boolean
        Get
            Return Me("paused")
        End Get
    End Property
    ''' <summary>true if there are utterances in the queue.</summary>
    Public ReadOnly Property pending As Boolean
        Get
            Return Me("pending")
        End Get
    End Property
    ''' <summary>Adds the utterance to the queue.</summary>
    ''' <param name="utterance">The utterance to add.</param>
    Public Sub speak(ByVal utterance As CSSpeechSynthesisUtterance)
        ' utterance must not be Nothing, because its JSRef is read to build the script.
        Exec(String.Format(".speak({0})", utterance.JSRef))
    End Sub
    ''' <summary>true if an utterance is being spoken.</summary>
    Public ReadOnly Property speaking As Boolean
        Get
            Return Me("speaking")
        End Get
    End Property
End Class

''' <summary>Defines a SpeechSynthesisEvent.</summary>
Public Class CSSpeechSynthesisEvent
    Inherits CSEvent

    ''' <summary>Construct the object.</summary>
    Public Sub New(ByVal Browser As DOMBase, ByVal Ref As String)
        MyBase.New(Browser, Ref)
    End Sub
    ''' <summary>The index of the next word to be spoken.</summary>
    Public ReadOnly Property charIndex As Integer
        Get
            Return [Int]("charIndex")
        End Get
    End Property
    ''' <summary>The total elapsed time from the start of speech in seconds.</summary>
    Public ReadOnly Property elapsedTime As Decimal
        Get
            Return [Dec]("elapsedTime")
        End Get
    End Property
    ''' <summary>Obtains the event name: start, end, word, sentence, marker, pause, resume, error.</summary>
    Public ReadOnly Property name As String
        Get
            Return Txt("name")
        End Get
    End Property
    ''' <summary>Creates the utterance object.</summary>
    Private Function NewUtterance() As CSSpeechSynthesisUtterance
        ' create it
        Dim Result = New CSSpeechSynthesisUtterance(Me.DOMBase)
        ' get it
        Result.Exec(String.Format("={0}.utterance", JSRef))
        ' ok
        Return Result
    End Function
    ''' <summary>The object that was used to create the utterance.</summary>
    Public ReadOnly Property utterance As CSSpeechSynthesisUtterance
        Get
            ' A Static local in an instance member is kept per object, so the utterance wrapper is
            ' built on first read and the same one is returned afterwards.
            Static value As CSSpeechSynthesisUtterance = NewUtterance()
            Return value
        End Get
    End Property
End Class

''' <summary>Specifies the CSSpeechSynthesisEventTarget object.</summary>
Public Class CSSpeechSynthesisEventTarget
    Inherits CSEventTarget

    ''' <summary>Define the event delegate prototype.</summary>
    Public Delegate Sub SpeechSynthesisEventAsyncEventHandler(ByVal Type As String, ByVal e As CSSpeechSynthesisEvent)

    ''' <summary>An event.</summary>
    Public Event SpeechSynthesisEventAsync As SpeechSynthesisEventAsyncEventHandler

    ''' <summary>Constructs the object.</summary>
    Public Sub New(ByVal Browser As DOMBase)
        MyBase.New(Browser)
    End Sub
    ''' <summary>Event created.</summary>
    ''' <param name="Type">The event type.</param>
    ''' <param name="Ref">The event reference.</param>
    Private Sub CSDOMEventTarget_EventAsync(ByVal Type As String, ByVal Ref As String) Handles MyBase.EventAsync
        ' create event
        Dim SpeechEvent = New CSSpeechSynthesisEvent(Me.DOMBase, Ref)
        ' exec event
        RaiseEvent SpeechSynthesisEventAsync(Type, SpeechEvent)
    End Sub
End Class

''' <summary>Defines the window.SpeechSynthesisUtterance object.</summary>
Public Class CSSpeechSynthesisUtterance
    Inherits CSSpeechSynthesisEventTarget

    ''' <summary>The lang to use during generation.</summary>
    Public Property lang As String
        Get
            Return Txt("lang")
        End Get
        Set(value As String)
            Txt("lang") = value
        End Set
    End Property
    ''' <summary>
    ''' Creates an utterance with no text; text is set through the text property.
    ''' </summary>
    Public Sub New(ByVal Browser As DOMBase)
        MyBase.New(Browser)
        ' create empty
        Exec("=new SpeechSynthesisUtterance()")
    End Sub
    Public Sub New(ByVal Browser As DOMBase, ByVal Text As String)
        MyBase.New(Browser)
        ' create with text
        Exec(String.Format("=new SpeechSynthesisUtterance('{0}')", EscapeS(Text)))
    End Sub
    ''' <summary>The pitch to use during generation.</summary>
    Public Property pitch As Decimal
        Get
            Return [Dec]("pitch")
        End Get
        Set(value As Decimal)
            [Dec]("pitch") = value
        End Set
    End Property
    ''' <summary>The rate to use during generation.</summary>
    Public Property rate As Decimal
        Get
            Return [Dec]("rate")
        End Get
        Set(value As Decimal)
            [Dec]("rate") = value
        End Set
    End Property
    ''' <summary>The text to be synthesized.</summary>
    Public Property text As String
        Get
            Return Txt("text")
        End Get
        Set(value As String)
            Txt("text") = value
        End Set
    End Property
    ''' <summary>The voice to use during generation.</summary>
    Public Property voice As CSSpeechSynthesisVoice
        Get
            Return DOMHost.NewVoice(String.Format("={0}.voice", JSRef))
        End Get
        Set(value As CSSpeechSynthesisVoice)
            ' value must not be Nothing, because its JSRef is read to build the script.
            Exec(String.Format(".voice={0}", value.JSRef))
        End Set
    End Property
    ''' <summary>The volume to use during generation.</summary>
    Public Property volume As Decimal
        Get
            Return [Dec]("volume")
        End Get
        Set(value As Decimal)
            [Dec]("volume") = value
        End Set
    End Property
End Class

''' <summary>Specifies the SpeechSynthesisVoice object.</summary>
Public Class CSSpeechSynthesisVoice
    Inherits CSScript

    Public Sub New(ByVal Browser As DOMBase)
        MyBase.New(Browser)
    End Sub
    ''' <summary>true if this voice is that used by the user&#39;s browser.</summary>
    Public ReadOnly Property [default] As Boolean
        Get
            Return Me("default")
        End Get
    End Property
    ''' <summary>The BCP 47 language tag indicating the language of the voice.</summary>
    Public ReadOnly Property lang As String
        Get
            Return Txt("lang")
        End Get
    End Property
    ''' <summary>A Boolean indicating whether the voice is synthesized locally to the device.</summary>
    Public ReadOnly Property localService As Boolean
        Get
            Return Me("localService")
        End Get
    End Property
    ''' <summary>The human-readable name that represents the voice.</summary>
    Public ReadOnly Property name As String
        Get
            Return Txt("name")
        End Get
    End Property
    ''' <summary>Returns the address of the speech synthesis service for this voice.</summary>
    Public ReadOnly Property voiceURI As String
        Get
            Return Txt("voiceURI")
        End Get
    End Property

End Class

''' <summary>Defines the VoiceList object.</summary>
Public Class CSVoiceList
    Inherits CSScript
    Implements IEnumerable(Of CSSpeechSynthesisVoice)

    ''' <summary>
    ''' Each call starts a new lazy iteration that reads the voices from the page again.
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator(Of CSSpeechSynthesisVoice) Implements IEnumerable(Of CSSpeechSynthesisVoice).GetEnumerator
        Return Enumerator
    End Function
    Friend Function GetVoiceList(ByVal Script As String) As CSVoiceList
        ' The assigning script and the length read run as one evaluation; the list is returned
        ' when the length is zero or more, and a failed read gives Nothing.
        Return If(Val(If(Eval(String.Format("{0};{1}.length", Script, JSRef)), -1)) >= 0, Me, Nothing)
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

    ''' <summary>Obtains a speech synthesis voice at the specified index.</summary>
    ''' <param name="Index">The index of an item in the Voice list. Range = 0 to length-1.</param>
    Default Public ReadOnly Property item(ByVal Index As Integer) As CSSpeechSynthesisVoice
        Get
            ' Index is not checked here; the caller keeps it within 0 to length-1.
            Return DOMHost.NewVoice(String.Format("={0}[{1}]", JSRef, Index))
        End Get
    End Property
    ''' <summary>The number of voices in the list.</summary>
    Public ReadOnly Property length As Integer
        Get
            Return [Int]("length")
        End Get
    End Property
    Friend Sub New(ByVal browser As DOMBase)
        MyBase.New(browser)
    End Sub
    ''' <summary>Obtains the interator.</summary>
    Private ReadOnly Iterator Property Enumerator As IEnumerator(Of CSSpeechSynthesisVoice)
        Get
            ' create
            For n = 0 To length - 1
                ' The loop bound is read once at the start, so voices added while iterating are
                ' not returned; a length of 0 yields nothing.
                Yield DOMHost.NewVoice(String.Format("={0}[{1}]", JSRef, n))
            Next
        End Get
    End Property
End Class
