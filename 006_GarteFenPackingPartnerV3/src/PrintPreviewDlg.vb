' A print preview dialog that shows the pages as iframes inside a web browser control, zooms them
' to one of four layouts and reports which page is in view. When the main document finishes
' loading, the first page's rectangle and the iframe collection are captured, a scroll handler is
' attached and one-page scaling is applied. Scaling, scrolling and the Prev/Next buttons all end
' by refreshing the page label. Any other document load only advances the progress bar. Print and
' Close just set the dialog result for the caller to act on.
Partial Friend Class PrintPreviewDlg
    Inherits HelpForm

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Dim PageRect As Rectangle
    Dim Iframes As HtmlElementCollection
    ''' <summary>
    ''' Scaled height of one page frame, set by ScalePages; it stays zero until the first scaling.
    ''' </summary>
    Dim FrameHeight As Integer
    ''' <summary>
    ''' Returns the first iframe whose top lies below the scroll position minus half a frame, e.g.
    ''' ScrollTop 1000 and FrameHeight 800 pick the first frame with top above 600; it yields
    ''' Nothing when none qualifies or an error occurs.
    ''' </summary>
    Private ReadOnly Property ActiveFrame As HtmlElement
        Get
            On Error Resume Next
            For Each el As HtmlElement In Iframes  ' The iframe in the top half
                If el.OffsetRectangle.Top > wbPrint.Document.Body.ScrollTop - FrameHeight / 2 Then Return el
            Next
        End Get
    End Property

    Private Sub AttachScrollHandler()
        wbPrint.Document.Window.AttachEventHandler("onscroll", AddressOf ShowPageNumber)
    End Sub

    Private Sub bt1Page_Click(sender As Object, e As EventArgs) Handles bt1Page.Click
        bt2Page.Checked = False
        bt4Page.Checked = False
        btFit.Checked = False
        ScalePages(ViewMode.One)
    End Sub

    Private Sub bt2Page_Click(sender As Object, e As EventArgs) Handles bt2Page.Click
        bt1Page.Checked = False
        bt4Page.Checked = False
        btFit.Checked = False
        ScalePages(ViewMode.Two)
    End Sub

    Private Sub bt4Page_Click(sender As Object, e As EventArgs) Handles bt4Page.Click
        bt1Page.Checked = False
        bt2Page.Checked = False
        btFit.Checked = False
        ScalePages(ViewMode.Four)
    End Sub

    Private Sub btClose_Click(sender As Object, e As EventArgs) Handles btClose.Click
        DialogResult = DialogResult.Cancel
    End Sub
    Private Sub btFit_Click(sender As Object, e As EventArgs) Handles btFit.Click
        bt1Page.Checked = False
        bt2Page.Checked = False
        bt4Page.Checked = False
        ScalePages(ViewMode.Fit)
    End Sub

    Private Sub btNext_Click(sender As Object, e As EventArgs) Handles btNext.Click
        ' Moving 80% of the visible height keeps some overlap between views.
        wbPrint.Document.Body.ScrollTop += wbPrint.Document.Body.ClientRectangle.Height * 0.8
        ShowPageNumber()
    End Sub

    Private Sub btPrev_Click(sender As Object, e As EventArgs) Handles btPrev.Click
        wbPrint.Document.Body.ScrollTop -= wbPrint.Document.Body.ClientRectangle.Height * 0.8
        ShowPageNumber()
    End Sub

    Private Sub btPrint_Click(sender As Object, e As EventArgs) Handles btPrint.Click
        DialogResult = DialogResult.OK
    End Sub

    Private Enum ViewMode
        Fit = 0
        One = 1
        Two = 2
        Four = 4
    End Enum
    Private Sub ScalePages(Mode As ViewMode)
        On Error Resume Next
        Dim Scale1, Scale2 As Decimal
        ' Width fit leaves room for the scrollbar and 16 pixels per page, e.g. (1017 - 17) / (984
        ' + 16) = 1.
        Scale1 = Round2((wbPrint.Document.Body.ClientRectangle.Width - SystemInformation.VerticalScrollBarWidth) / (PageRect.Width + 16))
        Scale2 = Round2(wbPrint.Document.Body.ClientRectangle.Height / (PageRect.Height + 16))
        Dim Scale3 As Decimal
        Select Case Mode
            Case ViewMode.Fit
                Scale3 = Scale1
            Case ViewMode.One
                Scale3 = Math.Min(Scale1, Scale2)
            Case ViewMode.Two
                ' Two pages side by side need half the width scale; Four halves the height scale
                ' so two pages stack in the view height.
                Scale3 = Scale1 / 2
            Case ViewMode.Four
                Scale3 = Scale2 / 2
            Case Else
                Exit Sub
        End Select

        For Each Page As HtmlElement In Iframes
            ' A scale of 0.75 becomes "zoom:75%".
            Page.Style = "zoom:" & Scale3 * 100 & "%"
        Next
        ' Every page is assumed to be as tall as the first one.
        FrameHeight = Iframes(0).ClientRectangle.Height * Scale3
        ShowPageNumber()

    End Sub
    Private Sub ShowPageNumber()
        Dim Frame As HtmlElement = ActiveFrame
        ' Past the last threshold no frame qualifies, so the last page is shown.
        If Frame Is Nothing AndAlso Iframes IsNot Nothing AndAlso Iframes.Count > 0 Then Frame = Iframes(Iframes.Count - 1)
        If Frame Is Nothing Then Return
        ' The frame Id serves as page number and the progress bar maximum as page count.
        lbPage.Text = "page " & Frame.Id & " of " & PrgPages.Maximum
    End Sub
    Private Sub tBar_Resize(sender As Object, e As EventArgs) Handles tStrip.Resize
        ' Reserves 300 pixels for the centre items and gives the left spacer half of the rest.
        lbLeft.Width = (tStrip.Width - 300) / 2
    End Sub
    Private Sub wbPrint_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles wbPrint.PreviewKeyDown
        'Display source when F6 is pressed. This helps in debugging templates and queries
        Select Case e.KeyCode
            Case Keys.F5
                wbPrint.Navigate(wbPrint.Url)
            Case Keys.F6
                Dim Frame As HtmlElement = ActiveFrame
                If Frame Is Nothing Then Exit Sub
                Dim ActivePath = Frame.GetAttribute("src")
                ' Loads the frame's source file from PrintFolder plus its src attribute.
                ShowHTMLSourceView(ReadText(PrintFolder & ActivePath))
        End Select
    End Sub
    Private Sub wbView_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles wbPrint.DocumentCompleted
        ' Happens when a web browser completed showing a document
        On Error Resume Next
        ' Each iframe raises its own completion with its own URL; only the main document's
        ' completion sets up the view.
        If e.Url = wbPrint.Url Then
            PrgPages.Visible = False
            lbPage.Visible = True
            PageRect = wbPrint.Document.GetElementById("1").OffsetRectangle ' All pages have the same dimensions
            Iframes = wbPrint.Document.GetElementsByTagName("iframe")
            AttachScrollHandler()
            ScalePages(ViewMode.One)
            ' Paging and multi-page layouts are pointless for a single page.
            Dim EnableNav As Boolean = (Iframes.Count > 1)
            btPrev.Enabled = EnableNav
            btNext.Enabled = EnableNav
            bt2Page.Enabled = EnableNav
            bt4Page.Enabled = EnableNav
        Else
            PrgPages.Value += 1 'Advance the progress bar
        End If
    End Sub

End Class
