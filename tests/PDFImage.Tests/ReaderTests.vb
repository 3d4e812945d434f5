Imports System.Collections.Concurrent
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Xunit

Public Class ReaderTests

    Private Shared ReadOnly PdfPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "two-pages.pdf")

    ' The reader is ready once its page says so; it sends the PDF as base64 and takes the page
    ' count from "loaded", then chooses a page and reads its size in pixels and millimetres. A call
    ' the page does not answer gives up with an empty result.
    <Fact>
    Public Sub OpensPdfAndReadsPages()
        Run(Sub()
                Dim Page As New ReaderPage
                Dim Reader = Page.Reader
                Assert.False(Reader.Initialized)
                Page.Post("status", "ready")
                Assert.True(WaitFor(Function() Reader.Initialized))
                Dim Load = $"loadPDF('{Convert.ToBase64String(File.ReadAllBytes(PdfPath))}')"
                Page.Answer = Function(Script)
                                  Select Case Script
                                      Case Load : Page.Post("status", "loaded", "value", 2)
                                      Case "setActivePage(2)" : Page.Post("status", "page", "value", 2)
                                      Case "getPageSize()" : Page.Post("status", "size", "width", 793, "height", 1123)
                                      Case "getPageSizeF()" : Page.Post("status", "sizeF", "width", 210.0, "height", 297.0)
                                  End Select
                                  Return Nothing
                              End Function
                Assert.True(Reader.OpenPDF(PdfPath))
                Assert.Equal(2, Reader.PageCount)
                Assert.True(Reader.SetActivePage(2))
                Assert.Equal(2, Reader.PageIndex)
                Assert.Equal(New Size(793, 1123), Reader.GetPageSize)
                Assert.Equal(New SizeF(210, 297), Reader.GetPageSizeMM)
                Page.Answer = Function(Script) Nothing
                Assert.Equal(Size.Empty, Reader.GetPageSize)
            End Sub)
    End Sub

    ' Text items take their box from the "items" post (the baseline less the height), the page
    ' text keeps the line ends, and a find measures the text before each match on the canvas (the
    ' page plays a font 10 px wide a character).
    <Fact>
    Public Sub ReadsAndFindsPageText()
        Run(Sub()
                Dim Page As New ReaderPage
                Dim Measured As New ConcurrentDictionary(Of String, String)
                Page.Answer = Function(Script)
                                  If Script.StartsWith("getPageItems(") Then
                                      Page.Post("status", "items", "value", ReaderPage.Js("items", New List(Of Object) From {
                                          ReaderPage.Js("str", "Order 1234 shipped", "font", "20px g_d0_f1, sans-serif", "transform", New List(Of Object) From {1, 0, 0, 1, 96, 60}, "width", 180, "height", 20, "hasEOL", True),
                                          ReaderPage.Js("str", "Total 12.50", "font", "20px g_d0_f1, sans-serif", "transform", New List(Of Object) From {1, 0, 0, 1, 96, 100}, "width", 110, "height", 20, "hasEOL", False)}))
                                  End If
                                  If Script.Contains("getElementById(""pdfpage"")") Then Return "CANVAS"
                                  Dim Measure = Regex.Match(Script, "^(DOM\.Ref\['\d+'\])=.*\.measureText\(`(.*)`\)$")
                                  If Measure.Success Then Measured(Measure.Groups(1).Value) = Measure.Groups(2).Value
                                  Dim Width = Regex.Match(Script, "^(DOM\.Ref\['\d+'\])\.width$")
                                  If Width.Success AndAlso SpinWait.SpinUntil(Function() Measured.ContainsKey(Width.Groups(1).Value), 2000) Then
                                      Return 10 * Measured(Width.Groups(1).Value).Length
                                  End If
                                  Return Nothing
                              End Function
                Dim Items = Page.Reader.GetPageItems
                Assert.Equal({"Order 1234 shipped", "Total 12.50"}, Items.Select(Function(I) I.Text))
                Assert.Equal(New Rectangle(96, 40, 180, 20), Items(0).Rect)
                Assert.Equal("20px g_d0_f1, sans-serif", Items(0).Font)
                Assert.Equal($"Order 1234 shipped{Environment.NewLine}Total 12.50", Page.Reader.GetPageText)
                Dim Found = Page.Reader.FindPageText("1234|total", WholeWord:=True)
                Assert.Equal({"1234", "Total"}, Found.Select(Function(F) F.Text))
                Assert.Equal(New Rectangle(156, 40, 40, 20), Found(0).Rect)
                Assert.Empty(Page.Reader.FindPageText("ship", WholeWord:=True))
            End Sub)
    End Sub

    ' The page renders at the DPI set, whole or an area, and the canvas picture is saved as an
    ' image file.
    <Fact>
    Public Sub RendersAndSavesPage()
        Run(Sub()
                Dim Page As New ReaderPage
                Dim Png As String
                Using Picture As New Bitmap(30, 40), Stream As New MemoryStream
                    Picture.Save(Stream, ImageFormat.Png)
                    Png = "data:image/png;base64," & Convert.ToBase64String(Stream.ToArray)
                End Using
                Page.Answer = Function(Script)
                                  If Script.StartsWith("renderPage(") Then Page.Post("status", "render")
                                  If Script.Contains("getElementById(""pdfpage"")") Then Return "CANVAS"
                                  If Script.EndsWith(".toDataURL(""image/png"")") Then Return Png
                                  Return Nothing
                              End Function
                Page.Reader.SetRenderDPI(150)
                Assert.True(Page.Reader.RenderPage)
                Assert.True(Page.Reader.RenderPage(New Rectangle(10, 20, 300, 400)))
                Assert.Equal({"setRenderDPI(150)", "renderPage()", "renderPage(10,20,300,400)"}, Page.Scripts.Take(3))
                Dim Saved = Path.Combine(Path.GetTempPath, $"{Guid.NewGuid:N}.png")
                Assert.True(Page.Reader.SavePageImage(Saved))
                Using Image = Drawing.Image.FromFile(Saved)
                    Assert.Equal(New Size(30, 40), Image.Size)
                End Using
                File.Delete(Saved)
            End Sub)
    End Sub

End Class
