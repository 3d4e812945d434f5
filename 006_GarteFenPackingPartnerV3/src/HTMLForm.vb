' Hosts the Web browser control as a small HTML surface. On first use it loads a fixed skeleton
' page with empty style and script elements. Callers can then set the body markup, read and write
' element attributes by id, and replace the page's CSS. Clicks on the body are forwarded as
' FormClick with the document's active element.
Imports System.Windows.Forms
Imports mshtml

Public Class HTMLForm

    Public Delegate Sub FormClickEventHandler(Element As HtmlElement)
    Public Event FormClick As FormClickEventHandler

    '! Base HTML for communication.
    Private Html As String = "<!doctype html><html>" & _
        "<head>" & _
        "<style>html,body{margin:0;padding:0}</style>" & _
        "<style id=style></style>" & _
        "<script id=script></script>" & _
        "</head>" & _
        "<body></body>" & _
        "</html>"

    '! The working variable for Script
    Private _Script As String

    '! The working variable for Style
    Private _Style As String

    ''' <summary>
    ''' Declared WithEvents so Body_Click runs once the Document getter assigns the loaded body.
    ''' </summary>
    Private WithEvents Body As HtmlElement

    '! Read and write attributes of elements in the HTML.
    Default Public Property Attribute(Id As String, Name As String) As String
        Get
            Return Element(Id).GetAttribute(Name)
        End Get
        Set(Value As String)
            Element(Id).SetAttribute(Name, Value)
        End Set
    End Property

    Private Sub Body_Click(sender As Object, e As HtmlElementEventArgs) Handles Body.Click
        ' Passes the active element, which is the focused element rather than necessarily the one
        ' under the pointer.
        RaiseEvent FormClick(Web.Document.ActiveElement)
    End Sub

    Public Property Content() As String
        Get
            Return Document.Body.InnerHtml
        End Get
        Set(ByVal value As String)
            Document.Body.InnerHtml = value
        End Set
    End Property

    ''' <summary>
    ''' Lazily loads the skeleton page the first time any member needs the document. It pumps the
    ''' message loop until the browser reports Complete, so later lookups find the style element and
    ''' body.
    ''' </summary>
    Private ReadOnly Property Document() As System.Windows.Forms.HtmlDocument
        Get
            If Web.Document Is Nothing Then
                ' Load blank HTML
                Web.DocumentText = Html
                ' Wait for it to initialise
                Do
                    Application.DoEvents()
                Loop Until Web.ReadyState = WebBrowserReadyState.Complete
                ' Bind the body click event
                Body = Web.Document.Body
            End If

            Return Web.Document
        End Get
    End Property

    Public ReadOnly Property Element(Id As String) As HtmlElement
        Get
            Return Document.GetElementById(Id)
        End Get
    End Property

    Private Sub HTMLForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        SetBrowserEmulation()

    End Sub

    '! The script in the head of the document.
    Public ReadOnly Property Script() As String
        Get
            Return _Script
        End Get
    End Property

    '! The style of the document.
    Public Property Style() As String
        Get
            Return _Style
        End Get
        Set(ByVal value As String)
            ' Writes the CSS through the style sheet of the element with id "style", replacing its
            ' whole text.
            DirectCast(MSElement(Element("style")), IHTMLStyleElement).styleSheet.cssText = value
            _Style = value
        End Set
    End Property

End Class
