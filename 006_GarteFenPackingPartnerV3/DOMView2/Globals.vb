Imports System.IO
Imports System.Runtime.CompilerServices
Imports Microsoft.Web.WebView2.Core

''' <summary>
''' Settings of the browser engine that every DOMView shares. They are read once, when the first
''' view starts its engine, so they must be set before any view is shown or navigated.
''' </summary>
Public NotInheritable Class CoreOptions

    Public Shared UserDataFolder As String
    Public Shared BrowserArguments As New List(Of String)
    Public Shared Language As String

    Private Shared EnvTask As Task(Of CoreWebView2Environment)

    ''' <summary>
    ''' The one engine environment of the program, created on first use. Where the WebView2 runtime
    ''' is missing the task holds the error the engine gave.
    ''' </summary>
    Friend Shared Function Environment() As Task(Of CoreWebView2Environment)
        If EnvTask Is Nothing Then
            Try
                Dim Options As New CoreWebView2EnvironmentOptions(String.Join(" ", BrowserArguments), Language)
                EnvTask = CoreWebView2Environment.CreateAsync(Nothing, UserDataFolder, Options)
            Catch ex As Exception
                Dim Failed As New TaskCompletionSource(Of CoreWebView2Environment)
                Failed.SetException(ex)
                EnvTask = Failed.Task
            End Try
        End If
        Return EnvTask
    End Function

    ''' <summary>
    ''' Folder of the favicons the views have shown, one PNG per host.
    ''' </summary>
    Friend Shared Function FaviconFolder() As String
        Dim Root = If(UserDataFolder > "", UserDataFolder, Path.Combine(Path.GetTempPath, "DOMView2"))
        Return Path.Combine(Root, "Favicons")
    End Function

End Class

''' <summary>
''' Hooks the program sets so that autofill passwords are stored encrypted. Without them passwords
''' are kept as they are.
''' </summary>
Public NotInheritable Class Helpers

    Public Shared Encrypter As Func(Of String, String)
    Public Shared Decrypter As Func(Of String, String)

    Friend Shared Function Encrypt(Text As String) As String
        Return If(Encrypter Is Nothing, Text, Encrypter(Text))
    End Function

    Friend Shared Function Decrypt(Text As String) As String
        Return If(Decrypter Is Nothing, Text, Decrypter(Text))
    End Function

End Class

Public Module Globals

    ''' <summary>
    ''' One saved login: the page origin it belongs to, the user name and the password as
    ''' Helpers.Encrypter gave it.
    ''' </summary>
    Public Class AutoFillItem
        Public Property Domain As String
        Public Property UserValue As String
        Public Property PassValue As String
    End Class

    Public Enum AutoFillChangedType
        Added
        Changed
    End Enum

    ''' <summary>
    ''' What was right-clicked. Setting Handled keeps the engine's own menu from showing.
    ''' </summary>
    Public Class ContextMenuArgs
        Public Target As CoreWebView2ContextMenuTarget
        Public Handled As Boolean
    End Class

    ''' <summary>
    ''' The logins every view with AutoFillEnabled fills in and adds to.
    ''' </summary>
    Public AutoFillList As New List(Of AutoFillItem)

    Private _Instance As DOMView

    ''' <summary>
    ''' A view that is never shown, for work on the engine's profile such as clearing its cache.
    ''' </summary>
    Public ReadOnly Property DOMViewInstance As DOMView
        Get
            If _Instance Is Nothing OrElse _Instance.IsDisposed Then _Instance = New DOMView
            Return _Instance
        End Get
    End Property

    ''' <summary>
    ''' The favicon last shown for the host of Url, scaled to Size, or Nothing when none has been
    ''' shown yet.
    ''' </summary>
    Public Function GetFavicon(Url As String, Size As Integer) As Image
        Try
            Dim Icon = Path.Combine(CoreOptions.FaviconFolder, New Uri(Url).Host & ".png")
            If Not File.Exists(Icon) Then Return Nothing
            Using Source = Image.FromStream(New MemoryStream(File.ReadAllBytes(Icon)))
                Return New Bitmap(Source, Size, Size)
            End Using
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Chooses the option whose text is Text, as a user would (the select raises change). With no
    ''' such option the choice stays as it was.
    ''' </summary>
    <Extension()>
    Public Sub SelectByText(Element As DVSelect, Text As String)
        Element.View.Post($"(function(s,t){{for(var i=0;i<s.options.length;i++)if(s.options[i].text.trim()==t){{s.selectedIndex=i;s.dispatchEvent(new Event('change',{{bubbles:true}}));break}}}})({Element.Ref},{DOMView.Json(Text.Trim)})")
    End Sub

    ' The same element seen as a more specific kind; Nothing stays Nothing.

    Public Function DVHTMLElement(Node As DVNode) As DVHTMLElement
        Return DVNode.Recast(Of DVHTMLElement)(Node)
    End Function

    Public Function DVInput(Node As DVNode) As DVInput
        Return DVNode.Recast(Of DVInput)(Node)
    End Function

    Public Function DVSelect(Node As DVNode) As DVSelect
        Return DVNode.Recast(Of DVSelect)(Node)
    End Function

    Public Function DVAnchor(Node As DVNode) As DVAnchor
        Return DVNode.Recast(Of DVAnchor)(Node)
    End Function

    Public Function DVImg(Node As DVNode) As DVImg
        Return DVNode.Recast(Of DVImg)(Node)
    End Function

    Public Function DVForm(Node As DVNode) As DVForm
        Return DVNode.Recast(Of DVForm)(Node)
    End Function

    Public Function DVTable(Node As DVNode) As DVTable
        Return DVNode.Recast(Of DVTable)(Node)
    End Function

    Public Function DVTableRow(Node As DVNode) As DVTableRow
        Return DVNode.Recast(Of DVTableRow)(Node)
    End Function

    Public Function DVTableCell(Node As DVNode) As DVTableCell
        Return DVNode.Recast(Of DVTableCell)(Node)
    End Function

End Module

Namespace Global

    ''' <summary>
    ''' The conversions of DOMView2.Globals under their bare names. The element types carry the same
    ''' names in the DOMView2 namespace, and a type there wins over a module member, so a file that
    ''' imports DOMView2 finds the call DVInput(x) here, in the global namespace, while
    ''' "As DVInput" still names the type.
    ''' </summary>
    Public Module DOMView2Conversions

        Public Function DVHTMLElement(Node As DOMView2.DVNode) As DOMView2.DVHTMLElement
            Return DOMView2.Globals.DVHTMLElement(Node)
        End Function

        Public Function DVInput(Node As DOMView2.DVNode) As DOMView2.DVInput
            Return DOMView2.Globals.DVInput(Node)
        End Function

        Public Function DVSelect(Node As DOMView2.DVNode) As DOMView2.DVSelect
            Return DOMView2.Globals.DVSelect(Node)
        End Function

        Public Function DVAnchor(Node As DOMView2.DVNode) As DOMView2.DVAnchor
            Return DOMView2.Globals.DVAnchor(Node)
        End Function

        Public Function DVImg(Node As DOMView2.DVNode) As DOMView2.DVImg
            Return DOMView2.Globals.DVImg(Node)
        End Function

        Public Function DVForm(Node As DOMView2.DVNode) As DOMView2.DVForm
            Return DOMView2.Globals.DVForm(Node)
        End Function

        Public Function DVTable(Node As DOMView2.DVNode) As DOMView2.DVTable
            Return DOMView2.Globals.DVTable(Node)
        End Function

        Public Function DVTableRow(Node As DOMView2.DVNode) As DOMView2.DVTableRow
            Return DOMView2.Globals.DVTableRow(Node)
        End Function

        Public Function DVTableCell(Node As DOMView2.DVNode) As DOMView2.DVTableCell
            Return DOMView2.Globals.DVTableCell(Node)
        End Function

    End Module

End Namespace
