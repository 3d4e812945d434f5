' Shows a multi-page preview in a web browser control, with each page in its own IFRAME, and lets
' the user zoom, scroll and page through it before choosing print or close. Each frame load
' advances a progress bar until the main document completes. At that point the first page is
' measured, the frames are collected, the scroll handler is attached and the pages are scaled.
' ScalePages, ActiveFrame and ShowPageNumber share PageRect, Iframes and FrameHeight, so they
' depend on that completion step having run.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Public Class PreviewDlg

    ''' <summary>
    ''' Bounds of the element with id "1", used as the unscaled size of one page.
    ''' </summary>
    Dim PageRect As Rectangle

    ''' <summary>
    ''' Filled only once the main document completes; Nothing before that.
    ''' </summary>
    Dim Iframes As HtmlElementCollection

    Private Enum ViewMode
        Fit = 0
        One = 1
        Two = 2
        Four = 4
    End Enum

    Private Sub wbView_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles wbView.DocumentCompleted
        'Every time a frame is loaded, this routine is run.
        'when the main document is loaded, we can check the progress variables and the control progress bar value.
        On Error Resume Next

        ' Each frame load reports its own URL, so only the main document's URL matches wbView.Url.
        If e.Url = wbView.Url Then ' this is true when the last iFrame has loaded
            PrgPages.Visible = False
            lbPage.Visible = True
            PageRect = wbView.Document.GetElementById("1").OffsetRectangle
            Iframes = wbView.Document.GetElementsByTagName("IFRAME")
            AttachScrollHandler()
            ScalePages(ViewMode.One)
            ' The paging and multi-page buttons are enabled only when there is more than one page
            ' frame.
            Dim EnableBt As Boolean = (Iframes.Count > 1)
            btPrev.Enabled = EnableBt
            btNext.Enabled = EnableBt
            bt2Page.Enabled = EnableBt
            bt4Page.Enabled = EnableBt
        Else
            PrgPages.Value += 1
        End If

    End Sub

    Private Sub AttachScrollHandler()
        wbView.Document.Window.AttachEventHandler("onscroll", AddressOf ShowPageNumber)
    End Sub

    Private Sub ShowPageNumber()
        Dim Frame As HtmlElement = ActiveFrame
        ' If no frame is near the top of the view, the view is past every frame's top, so the last
        ' frame is reported.
        If Frame Is Nothing AndAlso Iframes IsNot Nothing AndAlso Iframes.Count > 0 Then Frame = Iframes(Iframes.Count - 1)
        If Frame Is Nothing Then Return
        ' The page total comes from the progress bar maximum, not from the frame count.
        lbPage.Text = "page " & Frame.Id & " of " & PrgPages.Maximum
    End Sub

    ''' <summary>
    ''' Height of one page frame after zoom; ScalePages sets it and ActiveFrame reads it.
    ''' </summary>
    Private FrameHeight As Integer

    Private ReadOnly Property ActiveFrame As HtmlElement
       Get
            On Error Resume Next
            For Each frame As HtmlElement In Iframes
                ' A frame counts once its top is no more than half a page above the top of the
                ' view. For example, ScrollTop 1000 and FrameHeight 600 give 700, so the first
                ' frame whose top is below 700 wins. The property returns Nothing if no frame
                ' qualifies or if Iframes is not set.
                If frame.OffsetRectangle.Top > wbView.Document.Body.ScrollTop - FrameHeight / 2 Then
                    Return frame

                End If
            Next
        End Get
    End Property

    Private Sub ScalePages(ByVal Mode As ViewMode)
        On Error Resume Next
        Dim PageScale As Decimal
        ' Ratios of the viewport to one page plus 16 pixels. For example, a body 800 high over a
        ' page 1084 high gives 800 / 1100, about 0.73.
        Dim PagesDown As Decimal = Round2(wbView.Document.Body.ClientRectangle.Height / (PageRect.Height + 16))
        Dim PagesAcross As Decimal = Round2((wbView.Document.Body.ClientRectangle.Width - SystemInformation.VerticalScrollBarWidth) / (PageRect.Width + 16))
        ' Fit fills the width. One takes the smaller ratio so a whole page fits both ways. Two
        ' halves the width ratio for two pages across. Four halves the height ratio for two rows.
        Select Case Mode
            Case ViewMode.Fit
                PageScale = PagesAcross
            Case ViewMode.One
                PageScale = Math.Min(PagesDown, PagesAcross)
            Case ViewMode.Two
                PageScale = PagesAcross / 2
            Case ViewMode.Four
                PageScale = PagesDown / 2
        End Select
        For Each frame As HtmlElement In Iframes
            frame.Style = "zoom:" & PageScale * 100 & "%"
        Next
        ' Recomputed on each zoom so page detection matches the new size.
        FrameHeight = wbView.Document.GetElementsByTagName("IFRAME")(0).ClientRectangle.Height * PageScale
        ShowPageNumber()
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

    Private Sub btFit_Click(sender As Object, e As EventArgs) Handles btFit.Click
        bt1Page.Checked = False
        bt2Page.Checked = False
        bt4Page.Checked = False
        ScalePages(ViewMode.Fit)
    End Sub

    Private Sub tBar_Resize(sender As Object, e As EventArgs) Handles tBar.Resize
        ' Half of the toolbar width beyond 300 pixels; for example, a width of 900 gives 300.
        lbLeft.Width = (tBar.Width - 300) / 2
    End Sub

    Private Sub btPrint_Click(sender As Object, e As EventArgs) Handles btPrint.Click
        ' Setting DialogResult closes the modal dialog, and OK tells the caller to print.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btClose_Click(sender As Object, e As EventArgs) Handles btClose.Click
        DialogResult = DialogResult.Cancel
    End Sub


    Private Sub btNext_Click(sender As Object, e As EventArgs) Handles btNext.Click
        ' Moves by 80 percent of the visible height, so part of the previous view stays in sight.
        wbView.Document.Body.ScrollTop += wbView.Document.Body.ClientRectangle.Height * 0.8
        ShowPageNumber()
    End Sub

    Private Sub btPrev_Click(sender As Object, e As EventArgs) Handles btPrev.Click
        wbView.Document.Body.ScrollTop -= wbView.Document.Body.ClientRectangle.Height * 0.8
        ShowPageNumber()
    End Sub

    Private Sub wbView_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles wbView.PreviewKeyDown
        Select Case e.KeyCode
            Case Keys.F5
                ' Reloading re-runs the whole load, measure and scale sequence.
                wbView.Navigate(wbView.Url)
            Case Keys.F6

                Dim frame As HtmlElement = ActiveFrame
                If frame Is Nothing Then Exit Sub
                Dim src As String = frame.GetAttribute("src")
                ' The frame's src is relative to the print folder, and that file's HTML is shown
                ' as source.
                ShowHTMLSourceView(ReadText(FileMod.PrintFolder & src))
        End Select
    End Sub

    Private Sub PreviewDlg_Load(sender As Object, e As EventArgs) Handles Me.Load
        tBar.Renderer = Render
    End Sub
End Class
