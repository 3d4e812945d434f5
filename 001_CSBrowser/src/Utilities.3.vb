' Sets up CefSharp from a DOMViewOptions value and records process-wide results that other code
' reads: CacheFolder for cached favicons, SuggestLanguage, and the auto-URL list. Nothing is
' configured unless the licence check passes. The exit handlers that save the URL list, and the
' TLS 1.2 default, are set only when Cef.Initialize succeeds. The file also maps a browser control
' back to its DOMBase host. It checks a site's certificate with its own HTTP request, separate
' from the browser.
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports CefSharp
Imports CefSharp.WinForms

Partial Public Module Utilities

    Public Delegate Function DecryptCallback(Encrypted As String) As String
    Public Delegate Function EncryptCallback(Password As String) As String

    Public Decrypter As DecryptCallback
    Public Encrypter As EncryptCallback

    ''' <summary>
    ''' Returns InstanceAuto's list object itself, so edits to the returned list change it directly,
    ''' and the setter replaces it.
    ''' </summary>
    Public Property AutoFillList As List(Of Structures.AutoFillItem)
        Get
            Return InstanceAuto.AutoList
        End Get
        Set(value As List(Of Structures.AutoFillItem))
            InstanceAuto.AutoList = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the list that InitializeDOMView fills through LoadAutoUrls and that ThreadExit saves
    ''' through SaveAutoUrlList.
    ''' </summary>
    Public Property AutoUrlItems As List(Of Structures.AutoUrlItem)
        Get
            Return AutoUrlList
        End Get
        Set(value As List(Of Structures.AutoUrlItem))
            AutoUrlList = value
        End Set
    End Property

    Public ReadOnly Property Is64BitProcess As Boolean
        Get
            Return Environment.Is64BitProcess
        End Get
    End Property

    Public Function InitializeDOMView(Options As Structures.DOMViewOptions) As Boolean

        GetVersionInfo()

        If CheckLicence(Options.LicenceKey) Then

            ' With no path given, CEF files are expected in a CEF folder beside the application,
            ' such as C:\App\CEF.
            If Options.CEFPath = "" Then
                Options.CEFPath = $"{My.Application.Info.DirectoryPath}\CEF"
            End If

            ' set CEF settings
            Dim CSettings As New CefSettings

            Dim CefCoreLib As New CefLibraryHandle($"{Options.CEFPath}\libcef.dll")

            CSettings.BrowserSubprocessPath = $"{Options.CEFPath}\DOMView.exe"
            CSettings.LogSeverity = LogSeverity.Default

            ' In incognito mode no CachePath is set, so CEF keeps its cache in memory and
            ' CacheFolder is not assigned here.
            If Options.Incognito = False Then
                If Options.CachePath = "" Then
                    CSettings.CachePath = Path.Combine(ProfileFolder, "DOMView", "Cache")
                Else
                    ' Trailing backslashes are trimmed so the combined path has single separators:
                    ' D:\Cache\ gives a CacheFolder of D:\Cache\DOMView\.
                    CSettings.CachePath = Options.CachePath.TrimEnd("\"c)
                End If
                ' Built with the system's separator: GDI+ opens the icon files by this path itself.
                CacheFolder = Path.Combine(CSettings.CachePath, "DOMView") & Path.DirectorySeparatorChar
                Directory.CreateDirectory(CacheFolder)
            End If

            ' Comparing with > "" is true only for a non-empty string, because VB treats Nothing
            ' as "".
            If Options.LocalePath > "" Then
                CSettings.LocalesDirPath = Options.LocalePath
            ElseIf Directory.Exists($"{Options.CEFPath}\locales") Then
                CSettings.LocalesDirPath = $"{Options.CEFPath}\locales"
            Else
                CSettings.LocalesDirPath = $"{Options.CEFPath}\locales"
            End If

            If Options.CEFLogPath > "" Then CSettings.LogFile = Options.CEFLogPath

            ' Tokens are split on whitespace, and each is key=value or a bare switch. The first
            ' occurrence of a key wins. A token with more than one = is added as a bare switch
            ' named by its text before the first =.
            If Options.CommandLineArgs > "" Then
                ' set custom command line args
                Dim Args As String() = Options.CommandLineArgs.Split()
                For Each KVString As String In Args
                    Dim KV As String() = KVString.Split("="c)
                    If Not CSettings.CefCommandLineArgs.ContainsKey(KV(0)) Then
                        If KV.Length = 2 Then
                            CSettings.CefCommandLineArgs.Add(KV(0), KV(1))
                        Else
                            CSettings.CefCommandLineArgs.Add(KV(0))
                        End If
                    End If
                Next
            End If

            If Options.UserAgent > "" Then CSettings.UserAgent = Options.UserAgent
            If Options.UserAgentProduct > "" Then CSettings.UserAgentProduct = Options.UserAgentProduct

            If Options.Locale > "" Then
                CSettings.Locale = Options.Locale
            Else
                CSettings.Locale = CultureInfo().IetfLanguageTag
            End If

            ' Keeps only the primary language subtag, so en-US gives en and de stays de.
            SuggestLanguage = CSettings.Locale.Split("-"c).First

            If Options.DisableGPU Then
                CSettings.DisableGpuAcceleration()
            End If

            If Options.EnablePDFJS Then
                InitializePDFJS(CSettings)
                ' disable bundled PDF reader
                Options.DisablePDF = True
            End If

            ' disable the bundled PDF reader (if not done already)
            If Options.DisablePDF Then
                ' The key may already be present from CommandLineArgs; checking first avoids
                ' adding the same key twice.
                If Not CSettings.CefCommandLineArgs.ContainsKey("disable-pdf-extension") Then
                    CSettings.CefCommandLineArgs.Add("disable-pdf-extension")
                End If
            End If

            ' enable print preview
            If Not Options.DisablePrintPreview Then
                CSettings.EnablePrintPreview()
            End If

            ' even if cache is disabled in incognito mode, auto URL history is still stored
            LoadAutoUrls()

            ' The handlers and the TLS setting are applied only when CEF started, so a failed
            ' start returns False with no handlers registered.
            If Cef.Initialize(CSettings) Then

                AddHandler Application.ThreadExit, AddressOf ThreadExit
                AddHandler Application.ApplicationExit, AddressOf ApplicationExit

                ' Sets the process-wide protocol for WebRequest, which GetSSLStatus relies on; any
                ' earlier value is replaced.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                Return True
            Else

                Return False
            End If
        Else
            Console.WriteLine(LastMessage)
            Return False
        End If

    End Function

    ''' <summary>
    ''' Expects a WinForms ChromiumWebBrowser placed directly inside a DOMBase; any other type or
    ''' parent raises InvalidCastException.
    ''' </summary>
    Public Function GetDOMBase(Browser As IWebBrowser) As DOMBase
        Return DirectCast(DirectCast(Browser, ChromiumWebBrowser).Parent, DOMBase)
    End Function

    Friend Function GetSSLStatus(Url As String) As SslStatus

        Try

            ' Get the certificate

            Dim Request As HttpWebRequest = HttpRequest(Url)

            ' GetResponse throws for failed connections and HTTP error codes, which the Catch
            ' below turns into an invalid status. The certificate on ServicePoint is read only
            ' after this exchange.
            Request.GetResponse().Close()

            If Request.ServicePoint.Certificate IsNot Nothing Then

                Dim X509Certificate2 As New X509Certificate2(Request.ServicePoint.Certificate)
                Dim Status As CertStatus

                ' Validity dates are compared with local time; a certificate inside its dates is
                ' then checked with Verify, which builds its chain.
                If (Now() < X509Certificate2.NotBefore) Or (Now() > X509Certificate2.NotAfter) Then
                    Status = CertStatus.DateInvalid
                Else
                    If Not X509Certificate2.Verify() Then
                        Status = CertStatus.Invalid
                    Else
                        Status = CertStatus.None
                    End If
                End If

                ' Reports TLS 1.2, the protocol InitializeDOMView sets, rather than a version read
                ' from the connection.
                Return New SslStatus(True, Status, SslVersion.Tls1_2, SslContentStatus.NormalContent, X509Certificate2)

            Else

                ' No certificate, as with a plain http URL, is reported as not secure, with no
                ' certificate error.
                Return New SslStatus(False, CertStatus.None, SslVersion.Unknown, SslContentStatus.NormalContent, Nothing)

            End If

        Catch ex As Exception

            Return New SslStatus(False, CertStatus.Invalid, SslVersion.Unknown, SslContentStatus.NormalContent, Nothing)

        End Try

    End Function

    Private Function HttpRequest(Url As String) As HttpWebRequest

        ' WebRequest.Create returns the base type; for a scheme other than http or https, the
        ' conversion to HttpWebRequest fails inside GetSSLStatus's Try and gives an invalid
        ' status.
        Return WebRequest.Create(Url)

    End Function

End Module
