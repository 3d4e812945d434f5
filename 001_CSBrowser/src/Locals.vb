Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.Collections.Concurrent
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Linq
Imports System.Net
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Web.Script.Serialization
Imports System.Dynamic
Imports System.Threading
Imports CefSharp
Imports CefSharp.WinForms
Imports System.Diagnostics
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.Net.Security
Imports System.Security.Authentication

''' <summary>
''' Gathers the browser's shared helpers and state in one module: Win32 interop declarations and
''' window-style constants, GDI+ path builders for rounded borders, menus and tabs, string escaping
''' for JavaScript and JSON, JSON and binary persistence, favicon caching and URL parsing.
''' Module-level fields, among them CacheFolder, AutoUrlList and the shared serializer, hash
''' provider and stopwatch, hold process-wide state that several methods read and write. AutoUrlPath
''' and SaveCache build file names by plain concatenation, so CacheFolder must end in a path
''' separator; while it is empty, LoadAutoUrls and SaveCache do nothing. LoadAutoUrls must run
''' before code reads AutoUrlList. Most file and network helpers swallow exceptions and return
''' Nothing, an empty string, False or a fallback image instead.
''' </summary>
Module Locals
#Region " Variables "
#Region " Private "
    ''' <summary>
    ''' QT is a one-character string holding a double quote; UnEscape trims it from both ends of its
    ''' result.
    ''' </summary>
    Private QT As String = """"
    Private A7Bit As Char = Chr(127)
    Private ASlash As Char = Chr(92)
    Private AQuote As Char = Chr(34)
    ''' <summary>
    ''' UrlValue splits on both separators, so the part before "?" and every "name=value" pair
    ''' become separate pieces.
    ''' </summary>
    Private QSplit() As Char = {"?", "&"}
    ''' <summary>
    ''' One provider shared by ToMD5 and ToMD5File.
    ''' </summary>
    Private MD5Crypt As New MD5CryptoServiceProvider
    ''' <summary>
    ''' Shared by FromJson, ToJson and ToType; LoadData and SaveData build their own serializer on
    ''' each call.
    ''' </summary>
    Private Serializer As New JavaScriptSerializer
    ''' <summary>
    ''' The single stopwatch behind StartWatch, StopWatch and ShowWatch, so starting a second timing
    ''' resets the first.
    ''' </summary>
    Private Watch As New Stopwatch
    ''' <summary>
    ''' Unix origin used by both FromUnix overloads and by ToUTC.
    ''' </summary>
    Private Epoch As New Date(1970, 1, 1)
#End Region
#Region " Constants "
    ''' <summary>
    ''' SslProtocols.Default is Ssl3 Or Tls (48 Or 192 = 240), so TLSAll is 240 Or 768 Or 3072 =
    ''' 4080; SetSecurityProtocol compares against and assigns this whole set.
    ''' </summary>
    Friend Const TLSAll As Integer = SslProtocols.Default Or SslProtocols.Tls11 Or SslProtocols.Tls12
    ''' <summary>
    ''' GetClassLong index for a window class's style bits, where CS_DROPSHADOW can be tested.
    ''' </summary>
    Friend Const GCL_STYLE As Integer = -26
    Friend Const CS_DROPSHADOW As Integer = &H20000
    ''' <summary>
    ''' WM_SYSCOMMAND with SC_RESTORE as wParam, sent through SendMessage or PostMessage, asks a
    ''' window to restore from minimized or maximized.
    ''' </summary>
    Friend Const WM_SYSCOMMAND As Integer = &H112
    Friend Const SC_RESTORE As Integer = &HF120
#End Region
#Region " Enumerations "
    ''' <summary>
    ''' Sequential layout keeps the four Integers in the order the Win32 RECT uses, so
    ''' NativeGetWindowRect can fill it by reference.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure RECT
        Public left As Integer
        Public top As Integer
        Public right As Integer
        Public bottom As Integer
    End Structure
    ''' <summary>
    ''' Before GetComboBoxInfo is called, cbSize must hold the marshalled size of this structure, as
    ''' Win32 requires.
    ''' </summary>
    Public Structure COMBOBOXINFO
        Public cbSize As Integer
        Public rcItem As RECT
        Public rcButton As RECT
        Public buttonState As ComboBoxButtonState
        Public hwndCombo As IntPtr
        Public hwndEdit As IntPtr
        Public hwndList As IntPtr
    End Structure
    Public Enum ComboBoxButtonState
        STATE_SYSTEM_NONE = 0
        STATE_SYSTEM_INVISIBLE = &H8000
        STATE_SYSTEM_PRESSED = &H8
    End Enum
    ''' <summary>
    ''' Values of the Win32 ShowWindow commands; Maximize and ShowMaximized share the value 3.
    ''' </summary>
    Public Enum SW_
        Hide = 0
        Normal = 1
        ShowMinimized = 2
        Maximize = 3
        ShowMaximized = 3
        ShowNoActivate = 4
        Show = 5
        Minimize = 6
        ShowMinNoActive = 7
        ShowNA = 8
        Restore = 9
        ShowDefault = 10
        ForceMinimize = 11
    End Enum
    ''' <summary>
    ''' Each member is a single bit, so SetWindowPos callers combine them with Or, e.g. NoSize Or
    ''' NoMove = 3.
    ''' </summary>
    Public Enum SWP_
        NoSize = 1
        NoMove = 2
        NoZOrder = 4
        NoRedraw = 8
        NoActivate = 16
        DrawFrame = 32
        ShowWindow = 64
        HideWindow = 128
        NoCopyBits = 256
        NoReposition = 512
        NoSendChanging = 1024
    End Enum
    ' main window style
    Friend Const WS_BORDER As UInteger = &H800000UI
    Friend Const WS_CAPTION As UInteger = &HC00000UI
    Friend Const WS_CHILD As UInteger = &H40000000UI
    Friend Const WS_CLIPCHILDREN As UInteger = &H2000000UI
    Friend Const WS_CLIPSIBLINGS As UInteger = &H4000000UI
    Friend Const WS_DISABLED As UInteger = &H8000000UI
    Friend Const WS_DLGFRAME As UInteger = &H400000UI
    Friend Const WS_GROUP As UInteger = &H20000UI
    Friend Const WS_HSCROLL As UInteger = &H100000UI
    Friend Const WS_MAXIMIZE As UInteger = &H1000000UI
    Friend Const WS_MAXIMIZEBOX As UInteger = &H10000UI
    Friend Const WS_MINIMIZE As UInteger = &H20000000UI
    Friend Const WS_MINIMIZEBOX As UInteger = &H20000UI
    Friend Const WS_OVERLAPPED As UInteger = &H0UI
    ''' <summary>
    ''' WS_SYSMENU and WS_SIZEFRAME are declared further down; constants may refer forward. The
    ''' combination works out to &amp;HC00000 Or &amp;H80000 Or &amp;H40000 Or &amp;H20000 Or
    ''' &amp;H10000 = &amp;HCF0000.
    ''' </summary>
    Friend Const WS_OVERLAPPEDWINDOW As UInteger = WS_OVERLAPPED Or WS_CAPTION Or WS_SYSMENU Or WS_SIZEFRAME Or WS_MINIMIZEBOX Or WS_MAXIMIZEBOX
    Friend Const WS_POPUP As UInteger = &H80000000UI
    ''' <summary>
    ''' Works out to &amp;H80880000.
    ''' </summary>
    Friend Const WS_POPUPWINDOW As UInteger = WS_POPUP Or WS_BORDER Or WS_SYSMENU
    Friend Const WS_SIZEFRAME As UInteger = &H40000UI
    Friend Const WS_SYSMENU As UInteger = &H80000UI
    Friend Const WS_TABSTOP As UInteger = &H10000UI
    Friend Const WS_VISIBLE As UInteger = &H10000000UI
    Friend Const WS_VSCROLL As UInteger = &H200000UI
    ''' <summary>
    ''' CS_DROPSHADOW (&amp;H20000) with bit &amp;H8 added, &amp;H20008 in all.
    ''' </summary>
    Friend Const SHADOWSTYLE As Integer = &H20000 Or &H8
#End Region
#Region " Instance "
    ''' <summary>
    ''' The Static local is created on the first Get and reused afterwards, so every caller shares
    ''' one AutoFill.
    ''' </summary>
    Public ReadOnly Property InstanceAuto As AutoFill
        Get
            Static Instance As New AutoFill
            Return Instance
        End Get
    End Property
    ''' <summary>
    ''' These handlers and the download map are built once, when the module is first touched, and
    ''' live for the rest of the process.
    ''' </summary>
    Friend Drag As New DragFrm
    Friend LifeSpanHandler As New LifeSpanHandler
    Friend RequestHandler As New RequestHandler
    Friend DownloadList As New Dictionary(Of Integer, DownloadBtn)
    Friend MenuHandler As New MenuHandler
#End Region
#Region " Shared "
    Friend ScriptsPending As Integer
    ''' <summary>
    ''' Joined to file names with no separator added, so it must end with one; while it is empty,
    ''' LoadAutoUrls and SaveCache do nothing.
    ''' </summary>
    Friend CacheFolder As String
    Friend SuggestLanguage As String
    ''' <summary>
    ''' Stays Nothing until LoadAutoUrls runs with CacheFolder set.
    ''' </summary>
    Friend AutoUrlList As List(Of Structures.AutoUrlItem)
#End Region
#End Region
#Region " Properties "
    Public ReadOnly Property AppFolder As String
        Get
            Return Application.StartupPath
        End Get
    End Property
    Public ReadOnly Property AutoUrlPath As String
        Get
            ' Example: a CacheFolder of "C:\Cache\" gives "C:\Cache\autourls.dat".
            Return CacheFolder & "autourls.dat"
        End Get
    End Property
    Public ReadOnly Property ProfileFolder As String
        Get
            Return SpecialFolder(Environment.SpecialFolder.UserProfile)
        End Get
    End Property
    ''' <summary>
    ''' Values live under HKEY_CURRENT_USER\Software\DOMView\Section. A missing key leaves Key as
    ''' Nothing, GetValue then throws, and the getter returns ""; an existing key without that value
    ''' returns Nothing instead. The setter creates the key when needed and drops any error
    ''' silently.
    ''' </summary>
    Public Property Registry(Section As String, Name As String) As String
        Get
            Try
                Using Key As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\DOMView\" & Section)
                    Return Key.GetValue(Name)
                End Using
            Catch ex As Exception
                Return ""
            End Try
        End Get
        Set(value As String)
            Try
                Using Key As RegistryKey = My.Computer.Registry.CurrentUser.CreateSubKey("Software\DOMView\" & Section)
                    Key.SetValue(Name, value)
                End Using
            Catch ex As Exception
            End Try
        End Set
    End Property
#End Region
#Region " Methods "
#Region " API "
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Function GetComboBoxInfo(hWnd As IntPtr, ByRef pcbi As COMBOBOXINFO) As Boolean
    End Function
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True, EntryPoint:="GetWindowRect")>
    Private Function NativeGetWindowRect(ByVal hWnd As IntPtr, ByRef lpRect As RECT) As Boolean
    End Function
    ''' <summary>
    ''' Wraps the native call so callers get a Rectangle; FromLTRB turns the right and bottom edges
    ''' into a size, e.g. 10,20,110,70 becomes 100 x 50 at (10,20). lpRect is left unchanged when
    ''' the call fails.
    ''' </summary>
    Public Function GetWindowRect(ByVal hWnd As IntPtr, ByRef lpRect As Rectangle) As Boolean
        Dim r As RECT
        If Not NativeGetWindowRect(hWnd, r) Then Return False
        lpRect = Rectangle.FromLTRB(r.left, r.top, r.right, r.bottom)
        Return True
    End Function
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Function ShowWindow(ByVal hwnd As IntPtr, ByVal nCmdShow As SW_) As Boolean
    End Function
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Function SetWindowPos(ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal uFlags As SWP_) As Boolean
    End Function
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Function MoveWindow(ByVal hWnd As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal bRepaint As Boolean) As Boolean
    End Function
    <DllImport("user32", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Function EnableWindow(ByVal hWnd As IntPtr, ByVal fEnable As Boolean) As Integer
    End Function
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Function BringWindowToTop(ByVal hWnd As IntPtr) As Boolean
    End Function
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Function PostMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Function DestroyIcon(ByVal hIcon As IntPtr) As Boolean
    End Function
    <DllImport("gdi32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Function CreateRoundRectRgn(ByVal nLeftRect As Integer, ByVal nTopRect As Integer, ByVal nRightRect As Integer, ByVal nBottomRect As Integer, ByVal nWidthEllipse As Integer, ByVal nHeightEllipse As Integer) As IntPtr
    End Function
    <DllImport("user32.dll", ExactSpelling:=True)>
    Public Function GetAncestor(ByVal hwnd As IntPtr, ByVal gaFlags As Integer) As IntPtr
    End Function
    <DllImport("user32.dll", CharSet:=CharSet.Auto)>
    Public Function GetClassLong(ByVal hwnd As IntPtr, ByVal nIndex As Integer) As Integer
    End Function
    <DllImport("user32.dll")>
    Public Function SetWindowRgn(ByVal hWnd As IntPtr, ByVal hRgn As IntPtr, ByVal Redraw As Boolean) As IntPtr
    End Function
#End Region
    ''' <summary>
    ''' Corners are 7 x 7 ellipse arcs inside a box 2 pixels smaller than Size, so a pen drawn along
    ''' the path stays within the control; for 100 x 50 the bottom-right arc ends at (98,48).
    ''' </summary>
    Public Function BorderPath(Size As Size) As GraphicsPath
        Dim w As Integer, h As Integer, d As Integer, r As New GraphicsPath
        w = Size.Width - 2
        h = Size.Height - 2
        d = 7
        r.AddArc(0, 0, d, d, 180, 90)
        r.AddArc(w - d, 0, d, d, 270, 90)
        r.AddArc(w - d, h - d, d, d, 0, 90)
        r.AddArc(0, h - d, d, d, 90, 90)
        r.CloseFigure()
        Return r
    End Function
    Public Function BorderRegion(Size As Size) As Region
        ' The rectangle with corners rounded by 6 x 6 ellipses, as a path.
        Dim w As Integer = Size.Width, h As Integer = Size.Height, d As Integer = 6, r As New GraphicsPath
        ' Unlike BorderPath it uses the full Size, so a window clipped to this region keeps its
        ' outermost pixels; for 200 x 100 the bottom-right arc sits in the box starting at
        ' (194,94).
        r.AddArc(0, 0, d, d, 180, 90)
        r.AddArc(w - d, 0, d, d, 270, 90)
        r.AddArc(w - d, h - d, d, d, 0, 90)
        r.AddArc(0, h - d, d, d, 90, 90)
        r.CloseFigure()
        Return New Region(r)
    End Function
    ''' <summary>
    ''' Only File is checked for existence, while SaveCache picks its own path from the MD5 of the
    ''' domain, so the two agree only when File is that same cache path. The icon is requested at 24
    ''' pixels for Domain(Url).
    ''' </summary>
    Public Sub CheckFaviconExists(File As String, Url As String)
        If Not System.IO.File.Exists(File) Then
            SaveCache(FetchFavicon(String.Format("https://t1.gstatic.com/faviconV2?client=SOCIAL&type=FAVICON&fallback_opts=TYPE,SIZE,URL&url={0}&size=24", Domain(Url))), Url)
        End If
    End Sub
    Public Function CheckFolder(Folder As String) As String
        ' CreateDirectory also makes any missing parent folders; returning Folder lets the call
        ' sit inside an expression.
        If Not System.IO.Directory.Exists(Folder) Then
            System.IO.Directory.CreateDirectory(Folder)
        End If
        Return Folder
    End Function
    Public Function CultureInfo() As Globalization.CultureInfo
        Return Thread.CurrentThread.CurrentCulture
    End Function
    Public Function Domain(Url As String) As String
        Dim location As Integer
        Try
            location = Url.IndexOf("/", Url.IndexOf("."))
            Return Url.Substring(0, If(location = -1, Url.Length, location))
        Catch ex As Exception
            Return Url
        End Try
    End Function
    Public Function Host(Url As String) As String
        Try
            Return Url.Split("/")(2)
        Catch ex As Exception
            Return Url
        End Try
    End Function
    ''' <summary>
    ''' Prefixes each backtick with a backslash so Text can sit inside a JavaScript template
    ''' literal; EscapeD and EscapeS do the same for double- and single-quoted strings.
    ''' </summary>
    Public Function EscapeB(Text As String) As String
        If Text Is Nothing Then Return ""
        Return Text.Replace("`", "\`")
    End Function
    Public Function EscapeD(Text As String) As String
        If Text Is Nothing Then Return ""
        Return Text.Replace("""", "\""")
    End Function
    Friend Function EscapeJson(Text As String) As String
        Dim res As StringBuilder = New StringBuilder()

        For Each chr As Char In Text
            Select Case chr
                Case vbLf : res.Append("\n")
                Case vbCr : res.Append("\r")
                Case ASlash : res.Append("\\")
                Case AQuote : res.Append("\""")
                Case Is <= A7Bit : res.Append(chr)
                Case Else : res.Append(String.Format("\u{0:x4}", AscW(chr)))
            End Select
        Next

        Return res.ToString()
    End Function
    Public Function EscapeS(Text As String) As String
        If Text Is Nothing Then Return ""
        Return Text.Replace("'", "\'")
    End Function
    Public Function FetchFavicon(Url As String) As Image
        ' Any failure, from the download to decoding the image, yields the built-in Internet_24
        ' image, so callers always get a picture; on success the image is redrawn as a new 24 x 24
        ' Bitmap that outlives the disposed stream and source image.
        Using Web As New WebClient()
            Try
                Using Stream As Stream = Web.OpenRead(Url)
                    Using img = Image.FromStream(Stream)
                        Dim res As New Bitmap(img, 24, 24)
                        Stream.Close()
                        Return res
                    End Using
                End Using
            Catch ex As Exception
                Return My.Resources.Internet_24
            End Try
        End Using
    End Function
    Public Function Form(Elem As CSHTMLElement) As CSForm
        ' Builds a string such as "=ref.form" from the element's JSRef and hands it to its
        ' DOMHost, casting the result to CSForm.
        Return Elem.DOMHost.NewElement(String.Format("={0}.form", Elem.JSRef))
    End Function
    Public Function FromBase64(Text As String) As Byte()
        Return Convert.FromBase64String(Text)
    End Function
    Public Function FromJson(Json As String) As Dictionary(Of String, Object)
        Try
            ' Parse errors are written to the console and give Nothing rather than an exception.
            Return Serializer.Deserialize(Of Dictionary(Of String, Object))(Json)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Return Nothing
        End Try
    End Function
    Public Function FromJson(Of T)(Json As String) As T
        Try
            Return Serializer.Deserialize(Of T)(Json)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            ' For a value type T, Nothing becomes its default, e.g. 0 for Integer, so a failed
            ' parse cannot be told apart from a real default.
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Fractional seconds are kept, so 1.5 gives one and a half seconds after Epoch.
    ''' </summary>
    Public Function FromUnix(Seconds As Double) As Date
        Return Epoch.AddSeconds(Seconds)
    End Function
    ''' <summary>
    ''' An Integer argument picks this Long overload over the Double one, so FromUnix(60) means 60
    ''' milliseconds; pass a Double for seconds.
    ''' </summary>
    Public Function FromUnix(Milliseconds As Long) As Date
        Return Epoch.AddMilliseconds(Milliseconds)
    End Function
    Public Function GetDOMView(Browser As IWebBrowser) As DOMView
        ' Nothing when the base object for Browser is not a DOMView.
        Return TryCast(GetDOMBase(Browser), DOMView)
    End Function
    Public Function GetPassword(ByRef Item As Structures.AutoFillItem) As String
        ' With no Decrypter set, PassValue is taken to be plain text; SetPassword follows the same
        ' rule, so the two stay paired.
        If Utilities.Decrypter Is Nothing Then Return Item.PassValue
        Return Utilities.Decrypter(Item.PassValue)
    End Function
    Public Function Handle(Browser As IWebBrowser) As IntPtr
        With CType(Browser, ChromiumWebBrowser)
            Dim res As IntPtr
            ' Invoke runs the lambda on the control's UI thread and waits, so res is set before it
            ' is returned, even when called from another thread.
            .Invoke(Sub() res = .Handle)
            Return res
        End With
    End Function
    Private Function Hex(Bytes() As Byte) As String
        Dim res As String = ""
        For Each b As Byte In Bytes
            ' Uppercase pairs, unlike the lowercase ones ToMD5 builds.
            res &= String.Format("{0:X2}", b)
        Next
        Return res
    End Function
    Public Function IsAvailable(Control As Control) As Boolean
        ' Created, not disposed and not disposing; the Nothing test short-circuits before any
        ' member is read.
        Return Control IsNot Nothing AndAlso (Control.Created And Not (Control.IsDisposed Or Control.Disposing))
    End Function
    Public Function IsClass(Value As String) As Boolean
        If Value Is Nothing Then Return False
        ' True for any text wrapped in braces, e.g. "{}" or "{a:1}"; a lone "{" is False.
        Return Value.StartsWith("{") And Value.EndsWith("}")
    End Function
    Public Function IsDevTools(Url As String) As Boolean
        If Url Is Nothing Then Return False
        Return Url.StartsWith("devtools")
    End Function
    Public Function IsHttpFrame(Frame As IFrame) As Boolean
        ' Every other URL, including file or about pages, counts as an HTTP frame.
        Return Not (Frame.Url.StartsWith("chrome") Or Frame.Url.StartsWith("devtools"))
    End Function
    Public Function IsSearch(Url1 As String, Url2 As String) As Boolean
        ' This is used to determine whether the Url2 can become a Search shortcut for this Url1
        ' Some sites assume the Search Url based on the extension e.g. Bing.com/..../Abc.aspx
        ' So any .aspx page on this site could become ".aspx"
        Return (Url1.Split("?").First.Split(".").Last.Equals(Url2.Split("?").First.Split(".").Last))
    End Function
    Public Sub LoadAutoUrls()
        ' True only for non-empty text; Nothing compares as empty.
        If CacheFolder > "" Then
            Try
                ' A missing file gives Nothing from ReadSerial, and a wrong type makes CType
                ' throw, which Catch swallows; Finally then makes sure AutoUrlList is never left
                ' Nothing.
                AutoUrlList = CType(ReadSerial(AutoUrlPath), List(Of Structures.AutoUrlItem))
            Catch
            Finally
                If AutoUrlList Is Nothing Then
                    AutoUrlList = New List(Of Structures.AutoUrlItem)
                End If
            End Try
        End If
    End Sub
    Public Function LoadData(Path As String) As Dictionary(Of String, Object)
        Try
            ' Nothing on a missing file or bad JSON.
            Dim Serializer As JavaScriptSerializer = New JavaScriptSerializer()
            Dim Text As String = File.ReadAllText(Path)
            Return Serializer.Deserialize(Of Dictionary(Of String, Object))(Text)
        Catch
            Return Nothing
        End Try
    End Function
    Public Function LoadData(Of T)(Path As String) As T
        Try
            Dim Serializer As JavaScriptSerializer = New JavaScriptSerializer()
            Dim Text As String = File.ReadAllText(Path)
            Return Serializer.Deserialize(Of T)(Text)
        Catch
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Like BorderPath, but inset 2 pixels on the left, 3 narrower overall, and with 5 x 5 corner
    ''' arcs.
    ''' </summary>
    Public Function MenuPath(Size As Size) As GraphicsPath
        Dim w As Integer, h As Integer, d As Integer, r As New GraphicsPath
        w = Size.Width - 3
        h = Size.Height - 2
        d = 5
        r.AddArc(2, 0, d, d, 180, 90)
        r.AddArc(w - d, 0, d, d, 270, 90)
        r.AddArc(w - d, h - d, d, d, 0, 90)
        r.AddArc(2, h - d, d, d, 90, 90)
        r.CloseFigure()
        Return r
    End Function
    Public Function NeedsNew(Form As Form) As Boolean
        Return Form Is Nothing OrElse Form.IsDisposed
    End Function
    ''' <summary>
    ''' Reads an object written by WriteSerial with BinaryFormatter; any failure, including a
    ''' missing file, gives Nothing.
    ''' </summary>
    Private Function ReadSerial(ByVal File As String) As Object
        Try
            Using Stream As New FileStream(File, FileMode.Open)
                Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ReadSerial = bf.Deserialize(Stream)
                Stream.Close()
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Public Function ReadText(Path As String) As String
        Try
            Return File.ReadAllText(Path)
        Catch
            Return ""
        End Try
    End Function
    Public Function RemoveD(Text As String) As String
        If Text Is Nothing Then Return ""
        Return Text.Replace("""", "")
    End Function
    Public Sub Reset(Timer As System.Windows.Forms.Timer)
        ' Stopping and then starting restarts the interval, so the next Tick comes a full interval
        ' from now.
        Timer.Stop()
        Timer.Start()
    End Sub
    Public Sub SaveAutoUrlList()
        WriteSerial(AutoUrlPath, AutoUrlList)
    End Sub
    Public Sub SaveCache(Img As Image, Url As String)
        Try
            If CacheFolder > "" Then
                ' The file name is the lowercase hex MD5 of the domain, with no extension; an
                ' existing file is kept, so the first image saved for a domain stays.
                Dim p As String = String.Format("{0}{1}", CacheFolder, ToMD5(Domain(Url)))
                If Not File.Exists(p) Then Img.Save(p)
            End If
        Catch
        End Try
    End Sub
    Public Sub SaveData(Data As Object, Path As String)
        Try
            Dim Serializer As JavaScriptSerializer = New JavaScriptSerializer()
            ' Errors while serializing or writing are dropped silently.
            Dim Text As String = Serializer.Serialize(Data)
            File.WriteAllText(Path, Text)
        Catch
        End Try
    End Sub
    Public Function SpecialFolder(Folder As Environment.SpecialFolder) As String
        Return Environment.GetFolderPath(Folder)
    End Function
    Public Sub SetPassword(ByRef Item As Structures.AutoFillItem, Value As String)
        ' Without an Encrypter the value is stored as given; GetPassword reverses whichever path
        ' is taken here.
        If Utilities.Encrypter Is Nothing Then
            Item.PassValue = Value
        Else
            Item.PassValue = Utilities.Encrypter(Value)
        End If
    End Sub
    Public Sub SetSecurityProtocol()
        ' https://docs.microsoft.com/en-us/dotnet/api/system.net.security.sslprotocols?view=net-5.0
        ' None = 0
        ' Ssl2 = 12
        ' Ssl3 = 48
        ' Tls = 192
        ' Tls11 = 768
        ' Tls12 = 3072
        ' TLS 1.3 = 12288
        If ServicePointManager.SecurityProtocol <> TLSAll Then
            ServicePointManager.SecurityProtocol = TLSAll
        End If
    End Sub
    Public Sub SetValue(Data As Dictionary(Of String, Object), Key As String, Value As Object)
        ' Dots split Key into a path of nested dictionaries, created as needed. Example: "a.b.c"
        ' on an empty Data gives {"a":{"b":{"c":Value}}}, and a later "a.x" adds x beside b. An
        ' intermediate value that is not a Dictionary(Of String, Object) makes CType throw.
        Dim keys() As String = Key.Split(".")
        For i As Integer = 0 To keys.Length - 1
            Key = keys(i)
            If i = keys.Length - 1 Then
                If Data.ContainsKey(Key) Then
                    Data(Key) = Value
                Else
                    Data.Add(Key, Value)
                End If
            Else
                If Not Data.ContainsKey(Key) Then
                    Data.Add(Key, New Dictionary(Of String, Object))
                End If
                Data = CType(Data(Key), Dictionary(Of String, Object))
            End If
        Next
    End Sub
    Public Sub ShowWatch(Optional Msg As String = "")
        ' Prints Msg and the elapsed time, e.g. "load: 00:00:01.2345678"; the watch keeps running.
        Console.WriteLine(String.Format("{0}: {1}", Msg, Watch.Elapsed))
    End Sub
    Public Sub StartWatch(Optional Msg As String = "")
        ' Starts the Stopwatch and calls ShowWatch
        Watch.Reset()
        ShowWatch(Msg)
        Watch.Start()
    End Sub
    Public Sub StopWatch(Optional Msg As String = "")
        ' Stops the Stopwatch and calls ShowWatch
        Watch.Stop()
        ShowWatch(Msg)
    End Sub
    Public Function TabPath(Size As Size, Radius As Integer) As GraphicsPath
        Dim w As Integer, h As Integer, d As Integer, r As New GraphicsPath
        w = Size.Width - 1
        h = Size.Height - 1
        d = Radius
        ' The path runs up the left side, across the rounded top and down the right, with no
        ' CloseFigure, so no bottom edge is drawn. Example, 100 x 30 with radius 8: line
        ' (0,29)-(0,8), two arcs, then line (99,8)-(99,29).
        r.AddLine(0, h, 0, d)
        ' A radius of 0 gives square corners: GDI+ refuses an arc of no size.
        If d > 0 Then r.AddArc(0, 0, d, d, 180, 90)
        If d > 0 Then r.AddArc(w - d, 0, d, d, 270, 90)
        r.AddLine(w, d, w, h)
        Return r
    End Function
    Public Function ToBase64(Bytes() As Byte) As String
        Return Convert.ToBase64String(Bytes)
    End Function
    Public Function ToBase64(Text As String) As String
        ' Encodes UTF-16 little-endian bytes, so "A" becomes "QQA="; ToText decodes ASCII, so it
        ' does not undo this overload.
        Return Convert.ToBase64String(Encoding.Unicode.GetBytes(Text))
    End Function
    Public Function ToDots(Text As String) As String
        ' One bullet per character, so the length of the text stays visible.
        Return New String("•", Text.Length)
    End Function
    Public Function ToHTML(Text As String) As String
        ' Removes CR, LF and TAB
        If Text Is Nothing Then Return ""
        Return Text.Replace(vbCr, "").Replace(vbLf, "").Replace(vbTab, "")
    End Function
    Public Function ToIcon(Image As Bitmap) As Icon
        ' This will free the handle used by the Image
        Dim h As IntPtr = Image.GetHicon
        ' Clone copies the icon so it stays valid after DestroyIcon frees the handle GetHicon
        ' made.
        ToIcon = Icon.FromHandle(h).Clone
        Try
            DestroyIcon(h)
        Catch ex As TypeLoadException
            ' DestroyIcon is missing where there is no user32 (Mono).
        End Try
    End Function
    Public Function ToIcon(Image As Image) As Icon
        Return ToIcon(CType(Image, Bitmap))
    End Function
    Public Function ToJS(Value As Boolean) As String
        ' Boolean.ToString gives "True" or "False"; lowering turns these into JavaScript literals.
        Return Value.ToString.ToLower
    End Function
    Public Function ToJson(Data As Object) As String
        Return Serializer.Serialize(Data)
    End Function
    Public Function ToMD5(Text As String) As String
        Dim res As String = ""
        ' ASCII encoding turns any non-ASCII character into "?" before hashing; the result is 32
        ' lowercase hex digits.
        For Each b As Byte In MD5Crypt.ComputeHash(Encoding.ASCII.GetBytes(Text))
            res &= b.ToString("x2")
        Next
        Return res
    End Function
    Public Function ToMD5File(Path As String) As String
        Dim res As String = ""
        For Each b As Byte In MD5Crypt.ComputeHash(File.ReadAllBytes(Path))
            res &= b.ToString("x2")
        Next
        Return res
    End Function
    Public Function ToMenu(Item As Structures.AutoFillItem) As String
        ' Two lines: the user name, then one dot per password character.
        Return String.Format("{0}{1}{2}", Item.UserValue, vbLf, ToDots(GetPassword(Item)))
    End Function
    Public Function ToText(Bytes() As Byte) As String
        Return Encoding.ASCII.GetString(Bytes)
    End Function
    Public Function ToType(Of T)(Data As ExpandoObject) As T
        Try
            ' ConvertToType reads the ExpandoObject as a name/value dictionary; failures are
            ' printed and give T's default.
            Return Serializer.ConvertToType(Of T)(Data)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Return Nothing
        End Try
    End Function
    Public Function ToUTC(Time As Date) As Double
        ' Inverse of FromUnix(Double): whole and fractional seconds since Epoch.
        Return Time.Subtract(Epoch).TotalSeconds
    End Function
    Public Function UnEscape(Text As String) As String
        If Text > "" Then
            Dim CharList As New StringBuilder
            For i As Integer = 0 To Text.Count - 1
                If Text(i) = "\" Then
                    i += 1
                    ' After a backslash, i points at the escape letter.
                    Select Case Text(i)
                        Case "u"c
                            ' Next 4 chars are unicode
                            CharList.Append(ChrW(CInt("&h" & Text.Substring(i + 1, 4))))
                            i += 4
                        Case "n"c : CharList.Append(vbLf)
                        Case "r"c : CharList.Append(vbCr)
                        Case "t"c : CharList.Append(vbTab)
                        Case Chr(34)
                            CharList.Append(Chr(34))
                        Case Else ' includes "'"
                            CharList.Append(Text(i))
                    End Select
                Else
                    CharList.Append(Text(i))
                End If
            Next
            ' Doubled quotes collapse to one, then quote characters are trimmed from both ends.
            Return CharList.Replace("""""", """").ToString.Trim(QT)
        Else
            Return ""
        End If
    End Function
    Public Function UrlValue(Url As String, Name As String) As String
        ' This returns the value of the specified Name in the Url
        Name &= "="
        ' Example: "x.com/s?q=cat&p=2" with Name "q" tests "x.com/s", "q=cat" and "p=2" and
        ' returns "cat", not URL-decoded; the first match wins, and a missing name gives "".
        For Each x As String In Url.Split(QSplit)
            If x.StartsWith(Name) Then Return x.Substring(Name.Length)
        Next
        Return ""
    End Function
    Public Function WindowArgs(Frame As IFrame) As Structures.WindowLoadingArgs
        Return New Structures.WindowLoadingArgs With {.Url = Frame.Url, .Name = Frame.Name}
    End Function
    Private Function WriteSerial(ByVal Path As String, ByVal Data As Object) As Boolean
        Try
            ' FileMode.Create overwrites any existing file; any failure returns False.
            Using Stream As New FileStream(Path, FileMode.Create)
                Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                bf.Serialize(Stream, Data)
                Stream.Close()
                Return True
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Sub WriteSerialAsync(Path As String, Data As Object)
        ' The result is discarded and the caller is not told when writing ends, so Data is read on
        ' another thread while the caller carries on.
        Dim Task As New Task(Sub() WriteSerial(Path, Data))
        Task.Start()
    End Sub
    Public Function WriteText(Path As String, Text As String) As Boolean
        Try
            ' True once written, False on any error.
            File.WriteAllText(Path, Text)
            Return True
        Catch
            Return False
        End Try
    End Function
#End Region
End Module
