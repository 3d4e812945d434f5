' Stand-in for the GeckoFX XPCOM layer (namespace Gecko): start-up, services, preferences, cookies,
' prompts, observers, strings, print settings and spell checking. Preferences and cookies are kept
' in memory; services that need the engine answer plainly (no printer, no dictionary, no sign-in
' dialog).

Public Interface nsISupports
End Interface

Public Interface nsIURI
    Function GetSpecAttribute() As String
End Interface

Public Interface nsIFile
    Function GetPathAttribute() As String
End Interface

Public Interface nsIChannel
    Inherits nsISupports
    Function GetURIAttribute() As nsIURI
End Interface

Public Interface nsIHttpHeaderVisitor
    Sub VisitHeader(aHeader As nsACStringBase, aValue As nsACStringBase)
End Interface

Public Interface nsIHttpChannel
    Inherits nsIChannel
    Function GetTopLevelOuterContentWindowIdAttribute() As ULong
    Sub GetRequestMethodAttribute(aRequestMethod As nsACStringBase)
    Sub VisitRequestHeaders(aVisitor As nsIHttpHeaderVisitor)
End Interface

Public Interface nsIObserver
    Sub Observe(aSubject As nsISupports, aTopic As String, aData As String)
End Interface

Public Interface nsIAuthInformation
    Sub GetUsernameAttribute(aUsername As nsAString)
    Sub SetUsernameAttribute(aUsername As nsAString)
    Sub GetPasswordAttribute(aPassword As nsAString)
    Sub SetPasswordAttribute(aPassword As nsAString)
End Interface

Public Interface mozIPersonalDictionary
    Sub AddWord(Word As String, Language As String)
    Sub IgnoreWord(Word As String)
    Function Check(Word As String, Language As String) As Boolean
End Interface

Public Interface mozISpellCheckingEngine
    Sub LoadDictionariesFromDir(Dir As nsIFile)
    Sub SetDictionaryAttribute(Dictionary As String)
    Sub SetPersonalDictionaryAttribute(Dictionary As mozIPersonalDictionary)
End Interface

Public Interface nsIEditorSpellCheck
    Sub InitSpellChecker(Editor As nsIEditor, EnableSelectionChecking As Boolean, Callback As Object)
    Sub SetCurrentDictionary(Dictionary As nsAString)
    Function CheckCurrentWord(SuggestedWord As nsAString) As Boolean
    Sub GetSuggestedWord(Word As nsAString)
End Interface

''' <summary>
''' A string passed to and from XPCOM calls.
''' </summary>
Public Class nsAString

    Private Data As String = ""

    Public Sub New()
    End Sub

    Public Sub New(Value As String)
        SetData(Value)
    End Sub

    Public Sub SetData(Value As String)
        Data = If(Value, "")
    End Sub

    Public Overrides Function ToString() As String
        Return Data
    End Function

End Class

Public Class nsACStringBase

    Private Data As String = ""

    Public Sub SetData(Value As String)
        Data = If(Value, "")
    End Sub

    Public Overrides Function ToString() As String
        Return Data
    End Function

End Class

Public Class nsACString
    Inherits nsACStringBase

    Public Sub New()
    End Sub

    Public Sub New(Value As String)
        SetData(Value)
    End Sub

End Class

Friend Class nsURIImpl
    Implements nsIURI

    Private ReadOnly Spec As String

    Friend Sub New(Spec As String)
        Me.Spec = Spec
    End Sub

    Public Function GetSpecAttribute() As String Implements nsIURI.GetSpecAttribute
        Return Spec
    End Function

End Class

Friend Class nsFileImpl
    Implements nsIFile

    Private ReadOnly Path As String

    Friend Sub New(Path As String)
        Me.Path = Path
    End Sub

    Public Function GetPathAttribute() As String Implements nsIFile.GetPathAttribute
        Return Path
    End Function

End Class

''' <summary>
''' Start-up and service lookup.
''' </summary>
Public NotInheritable Class Xpcom

    Private Shared ReadOnly Services As New Dictionary(Of Type, Object)

    Private Sub New()
    End Sub

    Public Shared Property ProfileDirectory As String = ""
    Public Shared ReadOnly Property IsInitialized As Boolean

    ''' <summary>Records the engine folder; there is no engine to load.</summary>
    Public Shared Sub Initialize(BinDirectory As String)
        _IsInitialized = True
    End Sub

    ''' <summary>The service for an interface this stand-in serves, else Nothing.</summary>
    Public Shared Function GetService(Of T)(ContractID As String) As T
        SyncLock Services
            Dim Service As Object = Nothing
            If Not Services.TryGetValue(GetType(T), Service) Then
                If GetType(T) Is GetType(mozIPersonalDictionary) Then
                    Service = New PersonalDictionary
                ElseIf GetType(T) Is GetType(mozISpellCheckingEngine) Then
                    Service = New SpellCheckingEngine
                ElseIf GetType(T) Is GetType(nsIEditorSpellCheck) Then
                    Service = New EditorSpellCheck
                End If
                If Service IsNot Nothing Then Services(GetType(T)) = Service
            End If
            Return CType(Service, T)
        End SyncLock
    End Function

    ''' <summary>The object as the interface asked for, or a print service for a window.</summary>
    Public Shared Function QueryInterface(Of T)(Obj As Object) As T
        If TypeOf Obj Is T Then Return CType(Obj, T)
        If GetType(T) Is GetType(nsIWebBrowserPrint) AndAlso TypeOf Obj Is GeckoWindow Then
            Return CType(CObj(New WebBrowserPrint), T)
        End If
        Return Nothing
    End Function

    Public Shared Function ToUri(Value As nsIURI) As Uri
        If Value Is Nothing Then Return Nothing
        Return New Uri(Value.GetSpecAttribute)
    End Function

    Public Shared Function NewNativeLocalFile(Path As String) As nsIFile
        Return New nsFileImpl(Path)
    End Function

End Class

''' <summary>
''' Engine preferences by name, kept in memory.
''' </summary>
Public Class GeckoPreferences

    Private Shared ReadOnly UserPrefs As New GeckoPreferences
    Private ReadOnly Values As New Dictionary(Of String, Object)

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property User As GeckoPreferences
        Get
            Return UserPrefs
        End Get
    End Property

    ''' <summary>Nothing for a preference never set.</summary>
    Default Public Property Item(Name As String) As Object
        Get
            SyncLock Values
                Dim Value As Object = Nothing
                Values.TryGetValue(Name, Value)
                Return Value
            End SyncLock
        End Get
        Set(value As Object)
            SyncLock Values
                Values(Name) = value
            End SyncLock
        End Set
    End Property

End Class

''' <summary>
''' A cookie of the cookie store.
''' </summary>
Public Class Cookie

    Friend Sub New(Host As String, Path As String, Name As String, Value As String, IsSecure As Boolean, IsHttpOnly As Boolean, IsSession As Boolean, Expiry As Long)
        Me.Host = Host
        Me.Path = Path
        Me.Name = Name
        Me.Value = Value
        Me.IsSecure = IsSecure
        Me.IsHttpOnly = IsHttpOnly
        Me.IsSession = IsSession
        Me.Expiry = Expiry
    End Sub

    Public ReadOnly Property Host As String
    Public ReadOnly Property Path As String
    Public ReadOnly Property Name As String
    Public ReadOnly Property Value As String
    Public ReadOnly Property IsSecure As Boolean
    Public ReadOnly Property IsHttpOnly As Boolean
    Public ReadOnly Property IsSession As Boolean
    Public ReadOnly Property Expiry As Long

End Class

''' <summary>
''' The cookie store, kept in memory: a cookie replaces one of the same host, path and name.
''' </summary>
Public NotInheritable Class CookieManager

    Private Shared ReadOnly Cookies As New List(Of Cookie)

    Private Sub New()
    End Sub

    Public Shared Sub Add(Host As String, Path As String, Name As String, Value As String, IsSecure As Boolean, IsHttpOnly As Boolean, IsSession As Boolean, Expiry As Long)
        SyncLock Cookies
            Remove(Host, Name, Path, False)
            Cookies.Add(New Cookie(Host, Path, Name, Value, IsSecure, IsHttpOnly, IsSession, Expiry))
        End SyncLock
    End Sub

    Public Shared Sub Remove(Host As String, Name As String, Path As String, Blocked As Boolean)
        SyncLock Cookies
            Cookies.RemoveAll(Function(C) C.Host = Host AndAlso C.Name = Name AndAlso C.Path = Path)
        End SyncLock
    End Sub

    Public Shared Sub RemoveAll()
        SyncLock Cookies
            Cookies.Clear()
        End SyncLock
    End Sub

    Public Shared Function GetEnumerator() As IEnumerator(Of Cookie)
        SyncLock Cookies
            Return Cookies.ToList.GetEnumerator
        End SyncLock
    End Function

    ''' <summary>Cookies of the host and of the domains above it.</summary>
    Public Shared Function GetCookiesFromHost(Host As String) As IEnumerator(Of Cookie)
        SyncLock Cookies
            Return Cookies.Where(Function(C)
                                     Dim Domain As String = C.Host.TrimStart("."c)
                                     Return String.Equals(Host, Domain, StringComparison.OrdinalIgnoreCase) OrElse
                                         Host.EndsWith("." & Domain, StringComparison.OrdinalIgnoreCase)
                                 End Function).ToList.GetEnumerator
        End SyncLock
    End Function

End Class

''' <summary>
''' The engine's dialogs (alert, confirm, prompt, sign-in). Without a page engine nothing calls
''' them; the sign-in dialog is never shown, so PromptAuth answers False.
''' </summary>
Public Class PromptService

    Private Shared ReadOnly BasicAuth As New Dictionary(Of String, KeyValuePair(Of String, String))(StringComparer.OrdinalIgnoreCase)

    Public Overridable Sub Alert(dialogTitle As String, text As String)
    End Sub

    Public Overridable Function Confirm(dialogTitle As String, text As String) As Boolean
        Return False
    End Function

    Public Overridable Function Prompt(dialogTitle As String, text As String, ByRef value As String, checkMsg As String, ByRef checkValue As Boolean) As Boolean
        Return False
    End Function

    Public Overridable Function PromptAuth(aChannel As nsIChannel, level As UInteger, authInfo As nsIAuthInformation) As Boolean
        Return False
    End Function

    ''' <summary>Keeps the sign-in for a host for later requests.</summary>
    Public Shared Sub AddBasicAuth(Host As String, User As String, Password As String)
        SyncLock BasicAuth
            BasicAuth(Host) = New KeyValuePair(Of String, String)(User, Password)
        End SyncLock
    End Sub

End Class

''' <summary>
''' The engine's download prompt: Download is raised for a file a page asks to save. The stand-in
''' loads no pages, so it raises none.
''' </summary>
Public NotInheritable Class LauncherDialog

    Private Sub New()
    End Sub

    Public Shared Event Download As EventHandler(Of LauncherDialogEvent)

End Class

Public NotInheritable Class PromptFactory

    Private Sub New()
    End Sub

    Public Shared Property PromptServiceCreator As Func(Of PromptService)

End Class

''' <summary>
''' Topic observers. The stand-in sends no requests, so no topic is ever notified.
''' </summary>
Public NotInheritable Class ObserverService

    Private Shared ReadOnly Observers As New List(Of KeyValuePair(Of String, nsIObserver))

    Private Sub New()
    End Sub

    Public Shared Sub AddObserver(Observer As nsIObserver, Topic As String, OwnsWeak As Boolean)
        SyncLock Observers
            Observers.Add(New KeyValuePair(Of String, nsIObserver)(Topic, Observer))
        End SyncLock
    End Sub

    Public Shared Sub RemoveObserver(Observer As nsIObserver, Topic As String)
        SyncLock Observers
            If Observers.RemoveAll(Function(P) P.Key = Topic AndAlso P.Value Is Observer) = 0 Then
                Throw New InvalidOperationException("The observer was not added.")
            End If
        End SyncLock
    End Sub

End Class

''' <summary>
''' Print settings of the engine, kept in memory (inches for sizes and margins).
''' </summary>
Public Interface nsIPrintSettings
    Function GetMarginTopAttribute() As Double
    Function GetMarginBottomAttribute() As Double
    Function GetMarginLeftAttribute() As Double
    Function GetMarginRightAttribute() As Double
    Sub SetMarginTopAttribute(Value As Double)
    Sub SetMarginBottomAttribute(Value As Double)
    Sub SetMarginLeftAttribute(Value As Double)
    Sub SetMarginRightAttribute(Value As Double)
    Function GetPaperWidthAttribute() As Double
    Function GetPaperHeightAttribute() As Double
    Function GetOrientationAttribute() As Integer
    Sub SetOrientationAttribute(Value As Integer)
    Function GetPaperDataAttribute() As Short
    Sub GetPaperNameAttribute(Value As nsAString)
    Sub GetPrinterNameAttribute(Value As nsAString)
    Sub SetShowPrintProgressAttribute(Value As Boolean)
    Sub GetHeaderStrLeftAttribute(Value As nsAString)
    Sub GetHeaderStrCenterAttribute(Value As nsAString)
    Sub GetHeaderStrRightAttribute(Value As nsAString)
    Sub GetFooterStrLeftAttribute(Value As nsAString)
    Sub GetFooterStrCenterAttribute(Value As nsAString)
    Sub GetFooterStrRightAttribute(Value As nsAString)
    Sub SetHeaderStrLeftAttribute(Value As nsAString)
    Sub SetHeaderStrCenterAttribute(Value As nsAString)
    Sub SetHeaderStrRightAttribute(Value As nsAString)
    Sub SetFooterStrLeftAttribute(Value As nsAString)
    Sub SetFooterStrCenterAttribute(Value As nsAString)
    Sub SetFooterStrRightAttribute(Value As nsAString)
End Interface

Public Interface nsIWebBrowserPrint
    Function GetGlobalPrintSettingsAttribute() As nsIPrintSettings
    Sub Print(Settings As nsIPrintSettings, Listener As Object)
End Interface

Friend Class PrintSettings
    Implements nsIPrintSettings

    Private MarginTop, MarginBottom, MarginLeft, MarginRight As Double
    Private Orientation As Integer
    Private ReadOnly Strings As New Dictionary(Of String, String)

    Friend Sub New()
        MarginTop = 0.5 : MarginBottom = 0.5 : MarginLeft = 0.5 : MarginRight = 0.5
    End Sub

    Private Sub GetString(Name As String, Value As nsAString)
        Dim Text As String = ""
        Strings.TryGetValue(Name, Text)
        Value.SetData(Text)
    End Sub

    Public Function GetMarginTopAttribute() As Double Implements nsIPrintSettings.GetMarginTopAttribute
        Return MarginTop
    End Function
    Public Function GetMarginBottomAttribute() As Double Implements nsIPrintSettings.GetMarginBottomAttribute
        Return MarginBottom
    End Function
    Public Function GetMarginLeftAttribute() As Double Implements nsIPrintSettings.GetMarginLeftAttribute
        Return MarginLeft
    End Function
    Public Function GetMarginRightAttribute() As Double Implements nsIPrintSettings.GetMarginRightAttribute
        Return MarginRight
    End Function
    Public Sub SetMarginTopAttribute(Value As Double) Implements nsIPrintSettings.SetMarginTopAttribute
        MarginTop = Value
    End Sub
    Public Sub SetMarginBottomAttribute(Value As Double) Implements nsIPrintSettings.SetMarginBottomAttribute
        MarginBottom = Value
    End Sub
    Public Sub SetMarginLeftAttribute(Value As Double) Implements nsIPrintSettings.SetMarginLeftAttribute
        MarginLeft = Value
    End Sub
    Public Sub SetMarginRightAttribute(Value As Double) Implements nsIPrintSettings.SetMarginRightAttribute
        MarginRight = Value
    End Sub

    ''' <summary>A4 in inches, turned with the orientation.</summary>
    Public Function GetPaperWidthAttribute() As Double Implements nsIPrintSettings.GetPaperWidthAttribute
        Return If(Orientation = 0, 8.27, 11.69)
    End Function
    Public Function GetPaperHeightAttribute() As Double Implements nsIPrintSettings.GetPaperHeightAttribute
        Return If(Orientation = 0, 11.69, 8.27)
    End Function
    Public Function GetOrientationAttribute() As Integer Implements nsIPrintSettings.GetOrientationAttribute
        Return Orientation
    End Function
    Public Sub SetOrientationAttribute(Value As Integer) Implements nsIPrintSettings.SetOrientationAttribute
        Orientation = Value
    End Sub
    Public Function GetPaperDataAttribute() As Short Implements nsIPrintSettings.GetPaperDataAttribute
        Return CShort(Drawing.Printing.PaperKind.A4)
    End Function
    Public Sub GetPaperNameAttribute(Value As nsAString) Implements nsIPrintSettings.GetPaperNameAttribute
        Value.SetData("A4")
    End Sub
    Public Sub GetPrinterNameAttribute(Value As nsAString) Implements nsIPrintSettings.GetPrinterNameAttribute
        Value.SetData("")
    End Sub
    Public Sub SetShowPrintProgressAttribute(Value As Boolean) Implements nsIPrintSettings.SetShowPrintProgressAttribute
    End Sub
    Public Sub GetHeaderStrLeftAttribute(Value As nsAString) Implements nsIPrintSettings.GetHeaderStrLeftAttribute
        GetString("HeaderLeft", Value)
    End Sub
    Public Sub GetHeaderStrCenterAttribute(Value As nsAString) Implements nsIPrintSettings.GetHeaderStrCenterAttribute
        GetString("HeaderCenter", Value)
    End Sub
    Public Sub GetHeaderStrRightAttribute(Value As nsAString) Implements nsIPrintSettings.GetHeaderStrRightAttribute
        GetString("HeaderRight", Value)
    End Sub
    Public Sub GetFooterStrLeftAttribute(Value As nsAString) Implements nsIPrintSettings.GetFooterStrLeftAttribute
        GetString("FooterLeft", Value)
    End Sub
    Public Sub GetFooterStrCenterAttribute(Value As nsAString) Implements nsIPrintSettings.GetFooterStrCenterAttribute
        GetString("FooterCenter", Value)
    End Sub
    Public Sub GetFooterStrRightAttribute(Value As nsAString) Implements nsIPrintSettings.GetFooterStrRightAttribute
        GetString("FooterRight", Value)
    End Sub
    Public Sub SetHeaderStrLeftAttribute(Value As nsAString) Implements nsIPrintSettings.SetHeaderStrLeftAttribute
        Strings("HeaderLeft") = Value.ToString
    End Sub
    Public Sub SetHeaderStrCenterAttribute(Value As nsAString) Implements nsIPrintSettings.SetHeaderStrCenterAttribute
        Strings("HeaderCenter") = Value.ToString
    End Sub
    Public Sub SetHeaderStrRightAttribute(Value As nsAString) Implements nsIPrintSettings.SetHeaderStrRightAttribute
        Strings("HeaderRight") = Value.ToString
    End Sub
    Public Sub SetFooterStrLeftAttribute(Value As nsAString) Implements nsIPrintSettings.SetFooterStrLeftAttribute
        Strings("FooterLeft") = Value.ToString
    End Sub
    Public Sub SetFooterStrCenterAttribute(Value As nsAString) Implements nsIPrintSettings.SetFooterStrCenterAttribute
        Strings("FooterCenter") = Value.ToString
    End Sub
    Public Sub SetFooterStrRightAttribute(Value As nsAString) Implements nsIPrintSettings.SetFooterStrRightAttribute
        Strings("FooterRight") = Value.ToString
    End Sub

End Class

''' <summary>
''' Printing of a window: there is no engine to print a page, so Print fails.
''' </summary>
Friend Class WebBrowserPrint
    Implements nsIWebBrowserPrint

    Private Shared ReadOnly GlobalSettings As New PrintSettings

    Public Function GetGlobalPrintSettingsAttribute() As nsIPrintSettings Implements nsIWebBrowserPrint.GetGlobalPrintSettingsAttribute
        Return GlobalSettings
    End Function

    Public Sub Print(Settings As nsIPrintSettings, Listener As Object) Implements nsIWebBrowserPrint.Print
        Throw New NotSupportedException("No page engine is present to print.")
    End Sub

End Class

''' <summary>
''' Words the user added or chose to ignore.
''' </summary>
Friend Class PersonalDictionary
    Implements mozIPersonalDictionary

    Private ReadOnly Words As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

    Public Sub AddWord(Word As String, Language As String) Implements mozIPersonalDictionary.AddWord
        Words.Add(Word)
    End Sub

    Public Sub IgnoreWord(Word As String) Implements mozIPersonalDictionary.IgnoreWord
        Words.Add(Word)
    End Sub

    Public Function Check(Word As String, Language As String) As Boolean Implements mozIPersonalDictionary.Check
        Return Words.Contains(Word)
    End Function

End Class

Friend Class SpellCheckingEngine
    Implements mozISpellCheckingEngine

    Public Sub LoadDictionariesFromDir(Dir As nsIFile) Implements mozISpellCheckingEngine.LoadDictionariesFromDir
    End Sub

    Public Sub SetDictionaryAttribute(Dictionary As String) Implements mozISpellCheckingEngine.SetDictionaryAttribute
    End Sub

    Public Sub SetPersonalDictionaryAttribute(Dictionary As mozIPersonalDictionary) Implements mozISpellCheckingEngine.SetPersonalDictionaryAttribute
    End Sub

End Class

''' <summary>
''' No dictionary is loaded here: every word passes and nothing is suggested.
''' </summary>
Friend Class EditorSpellCheck
    Implements nsIEditorSpellCheck

    Public Sub InitSpellChecker(Editor As nsIEditor, EnableSelectionChecking As Boolean, Callback As Object) Implements nsIEditorSpellCheck.InitSpellChecker
    End Sub

    Public Sub SetCurrentDictionary(Dictionary As nsAString) Implements nsIEditorSpellCheck.SetCurrentDictionary
    End Sub

    Public Function CheckCurrentWord(SuggestedWord As nsAString) As Boolean Implements nsIEditorSpellCheck.CheckCurrentWord
        Return False
    End Function

    Public Sub GetSuggestedWord(Word As nsAString) Implements nsIEditorSpellCheck.GetSuggestedWord
        Word.SetData("")
    End Sub

End Class
