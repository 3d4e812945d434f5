' Drives pdf.js inside an embedded browser page to open a PDF, render pages to a canvas and read
' page size and text back into .NET types. Each public call starts a script function with
' ExecuteAsync and then blocks in WaitPromise until the page posts a message.
' Browser_JavascriptMessage stores the message's payload in a field and releases the wait, so the
' caller reads that field afterwards. The constructor must finish its "ready" handshake first. A
' PDF must then be loaded before page calls, and a page rendered before GetPageImage or
' FindPageText read the canvas.
Imports System.Drawing
Imports System.Text.RegularExpressions
Imports System.IO
Imports CSBrowser.Structures
Imports System.Text
Imports CSBrowser

Public Class PDFReader

    ''' <summary>
    ''' These three are written only by the message handler, through their backing fields.
    ''' </summary>
    Public ReadOnly Property Initialized As Boolean
    Public ReadOnly Property PageCount As Integer
    Public ReadOnly Property PageIndex As Integer
    Private PDFError As String
    Private PageSize As Size
    Private PageSizeF As SizeF
    ''' <summary>
    ''' Holds the late-bound script object from the last "items" message; its members (items, str,
    ''' font, transform, hasEOL) are resolved at run time.
    ''' </summary>
    Private TextContent As Object

    Private Wait As New WaitEvent
    Private WithEvents Browser As New DOMBase
    ''' <summary>
    ''' The pdf.js library and its worker are inlined into the capture page at the placeholders,
    ''' written to a temporary .html file and loaded. Both temporary files are deleted only if the
    ''' page signals within the timeout.
    ''' </summary>
    Public Sub New()
        Dim BaseFile As String = Path.GetTempFileName
        Dim TempFile As String = String.Format("{0}.html", BaseFile)
        Dim HTML As String = My.Resources.capture.Replace("//pdf_js", My.Resources.pdf).Replace("//pdf_worker", My.Resources.pdf_worker)
        File.WriteAllText(TempFile, HTML)
        Browser.Navigate(New Uri(TempFile).ToString)
        If WaitPromise() Then
            File.Delete(TempFile)
            File.Delete(BaseFile)
        End If
    End Sub

    Public ReadOnly Property Canvas As CSCanvas
        Get
            ' Being Static, the element lookup runs once per instance and later calls reuse that
            ' object.
            Static _Canvas As Object = Browser.document.getElementById("pdfpage")
            Return CType(_Canvas, CSCanvas)
        End Get
    End Property
    Public Structure TextItem
        Public Text As String
        Public Rect As Rectangle
        Public Font As String
    End Structure

    ''' <summary>
    ''' Find is treated as a regex pattern, not literal text; WholeWord wraps it in word boundaries
    ''' without escaping it.
    ''' </summary>
    Public Function FindPageText(Find As String, Optional IgnoreCase As Boolean = True, Optional WholeWord As Boolean = False) As TextItem()
        Dim Context As CSCanvasRenderingContext2D = Canvas.getContext("2d")
        Dim Result As New List(Of TextItem)
        If WholeWord Then
            Find = String.Format("\b(?:{0})\b", Find)
        End If
        Dim RegexFlags As RegexOptions = RegexOptions.Singleline
        If IgnoreCase Then RegexFlags += RegexOptions.IgnoreCase
        Dim Items As TextItem() = GetPageItems()
        For index As Integer = 0 To Items.Length - 1
            With Items(index)
                Context.font = .Font
                For Each reg As Match In Regex.Matches(.Text, Find, RegexFlags)
                    ' The match's X offset comes from measuring the item's text before the match
                    ' in the item's font. For example, an item at X=100 with a 30 px prefix and a
                    ' 20 px match gives a rectangle at X=130 that is 20 wide and as tall as the
                    ' item.
                    Dim Size As CSTextMetrics = Context.measureText(.Text.Substring(0, reg.Index))
                    Dim X As Decimal = CDec(.Rect.X) + Size.width
                    Dim Y As Decimal = CDec(.Rect.Y) + Size.fontBoundingBoxDescent
                    Dim Width As Decimal = Context.measureText(reg.Value).width
                    Dim Height As Integer = .Rect.Height
                    Result.Add(New TextItem With {
                                .Rect = New Rectangle(CInt(X), CInt(Y), CInt(Width), Height),
                                .Text = reg.Value,
                                .Font = Items(index).Font
                               })
                Next
            End With
        Next
        Return Result.ToArray
    End Function

    Public Function GetPageImage() As Image
        Return Canvas.ToImage
    End Function

    ''' <summary>
    ''' Returns an empty array if the script does not answer within the wait timeout.
    ''' </summary>
    Public Function GetPageItems() As TextItem()
        Browser.ExecuteAsync("getPageItems(true)")
        Dim Result As New List(Of TextItem)
        If WaitPromise() Then
            For Each Item In TextContent.items
                Result.Add(New TextItem With {
                            .Text = Item.str,
                            .Font = Item.font,
                            .Rect = New Rectangle(Item.transform(4), Item.transform(5) - Item.height, Item.width, Item.height)
                           })
            Next
        End If
        Return Result.ToArray
    End Function

    ''' <summary>
    ''' Returns Size.Empty when the wait times out; GetPageSizeMM does the same with SizeF.Empty.
    ''' </summary>
    Public Function GetPageSize() As Size
        Browser.ExecuteAsync("getPageSize()")
        If WaitPromise() Then Return PageSize
        Return Size.Empty
    End Function

    Public Function GetPageSizeMM() As SizeF
        Browser.ExecuteAsync("getPageSizeF()")
        If WaitPromise() Then Return PageSizeF
        Return SizeF.Empty
    End Function

    Public Function GetPageText() As String
        Browser.ExecuteAsync("getPageItems(false)")
        If WaitPromise() Then
            Dim Str As New StringBuilder
            For Each Item In TextContent.items
                ' Items flagged hasEOL end a line, so the text keeps the page's line breaks.
                If Item.hasEOL Then
                    Str.AppendLine(Item.str)
                Else
                    Str.Append(Item.str)
                End If

            Next
            Return Str.ToString
        End If
        Return ""
    End Function

    Public Function LoadPDF(Base64Data As String) As Boolean
        ' The data is placed in a single-quoted script string.
        Browser.ExecuteAsync(String.Format("loadPDF('{0}')", Base64Data))
        If WaitPromise() Then Return True
        Return False
    End Function

    Public Function LoadPDF(ByteData As Byte()) As Boolean
        Return LoadPDF(Convert.ToBase64String(ByteData))
    End Function

    ''' <summary>
    ''' Each status fills one field, and every message, including "render" and unlisted statuses,
    ''' releases the pending wait.
    ''' </summary>
    Private Sub Browser_JavascriptMessage(sender As DOMBase, ByRef e As JavascriptMessageArgs) Handles Browser.JavascriptMessage
        Select Case e.Message.status
            Case "ready"
                _Initialized = True
            Case "loaded"
                _PageCount = e.Message.value
            Case "page"
                _PageIndex = e.Message.value
            Case "size"
                PageSize = New Size(e.Message.width, e.Message.height)
            Case "sizeF"
                PageSizeF = New SizeF(e.Message.width, e.Message.height)
            Case "items"
                TextContent = e.Message.value
            Case "render"

        End Select
        Wait.Continue()
    End Sub

    Public Function OpenPDF(Path As String) As Boolean
        Return LoadPDF(File.ReadAllBytes(Path))
    End Function

    Public ReadOnly Property PDFJSVersion As String
        Get
            ' Evaluated synchronously, so no wait is involved.
            Return Browser.Evaluate("pdfJS.version")
        End Get
    End Property

    Public Function RenderPage() As Boolean
        Browser.ExecuteAsync("renderPage()")
        Return WaitPromise()
    End Function

    Public Function RenderPage(Area As Rectangle) As Boolean
        Browser.ExecuteAsync($"renderPage({Area.Left},{Area.Top},{Area.Width},{Area.Height})")
        Return WaitPromise()
    End Function

    Public Function SavePageImage(Path As String) As Boolean
        Using Image As Image = GetPageImage()
            If Image Is Nothing Then
                Return False
            Else
                Image.Save(Path)
                ' Success is judged by whether the file now exists at Path.
                Return File.Exists(Path)
            End If
        End Using
    End Function

    Public Function SetActivePage(Page As Integer) As Boolean
        Browser.ExecuteAsync($"setActivePage({Page})")
        Return WaitPromise()
    End Function

    Public Sub SetRenderDPI(DPI As Integer)
        ' Runs through Evaluate without waiting for a message from the page.
        Browser.Evaluate($"setRenderDPI({DPI})")
    End Sub

    Public Sub ShowDevTools()
        Browser.ShowDevTools()
    End Sub

    Private Function WaitPromise() As Boolean
        ' The 2000 ms timeout is set before every wait.
        Wait.TimeOut = 2000
        Return Wait.Wait()
    End Function

End Class
