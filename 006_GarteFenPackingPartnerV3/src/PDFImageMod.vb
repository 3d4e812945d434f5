' Renders PDF pages, or a part of one, into bitmaps through a PDFLibNet wrapper. A PDF is first
' loaded from a file, a stream or base64 text, which also sets the render DPI. GetImage then uses
' ChangePage to move to a page and set the viewport, and draws the page into a bitmap through a
' GDI device context. Most failures are logged with WriteCatch and returned as Nothing or False
' instead of being thrown. PDFImage wraps the whole sequence for the first page of a file, using
' its own wrapper that it disposes afterwards.
Imports System.IO

Public Module PDFImageMod
    Public Structure PDFExtractStruct
        Dim RecordID, SaleID, AddressID, PostCodeID, TrackID As String
        Dim CropRect As Rectangle
        Dim Image As Image
        Dim LabelNo, Orient, RecIndex, OutIndex As Integer
    End Structure

    ''' <summary>
    ''' Rect is ByRef so that, when it is empty, the full page size filled in here sets the size of
    ''' the caller's bitmap. Success means the wrapper actually reports the page that was asked for.
    ''' </summary>
    Private Function ChangePage(PDF As PDFLibNet.PDFWrapper, Page As Integer, ByRef Rect As Rectangle) As Boolean
        Try
            PDF.CurrentPage = Page
            If Rect.Width = 0 Or Rect.Height = 0 Then
                Rect = PageBounds(PDF)
            End If
            PDF.CurrentX = Rect.X
            PDF.CurrentY = Rect.Y
            ' Bounds start at 0,0 with the crop size. The crop offset goes into CurrentX and
            ' CurrentY, so only that part of the page is drawn.
            PDF.ClientBounds = New Rectangle(0, 0, Rect.Width, Rect.Height)
            Return PDF.CurrentPage = Page
        Catch ex As Exception
            WriteCatch(ex, "")
            Return False
        End Try
    End Function

    Public Function GetImage(ByVal PDF As PDFLibNet.PDFWrapper, ByVal Page As Integer, Optional ByVal Rect As Rectangle = Nothing) As Image
        Dim bmp As Bitmap

        Try
            If ChangePage(PDF, Page, Rect) Then
                bmp = New Bitmap(Rect.Width, Rect.Height)
                Using gr As Graphics = Graphics.FromImage(bmp)
                    Dim hdc As IntPtr = IntPtr.Zero
                    Try
                        ' The page must be rendered before it is drawn. The HDC is taken only
                        ' after rendering, and released on both paths, because the Graphics cannot
                        ' be used while it holds an HDC.
                        PDF.RenderPage(IntPtr.Zero)
                        hdc = gr.GetHdc
                        PDF.DrawPageHDC(hdc)
                    Catch ex As Exception
                        WriteCatch(ex, Page)
                        If hdc <> IntPtr.Zero Then gr.ReleaseHdc(hdc)
                        hdc = IntPtr.Zero
                        ' The bitmap is disposed here because Nothing is returned instead. On
                        ' success the Using block disposes only the Graphics, and the caller owns
                        ' the bitmap.
                        bmp.Dispose()
                        Return Nothing
                    End Try
                    gr.ReleaseHdc(hdc)
                    Return bmp
                End Using
            Else
                Return Nothing
            End If
        Catch ex As Exception
            WriteCatch(ex, Page)
            Return Nothing
        End Try
    End Function

    Public Function LoadFile(ByVal PDF As PDFLibNet.PDFWrapper, ByVal File As String, Optional RenderDPI As Integer = 200) As Boolean
        If PDF.LoadPDF(File) Then
            ' The render DPI is set only after a successful load. Here a load failure gives False,
            ' but exceptions from LoadPDF are not caught.
            PDF.RenderDPI = RenderDPI
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>The reader that label PDFs sent as base64 text (GLS) are rendered through.</summary>
    Friend PDFJS As New PDFLibNet.PDFWrapper

    Public Function LoadBase64(ByVal PDF As PDFLibNet.PDFWrapper, ByVal Data As String, Optional RenderDPI As Integer = 200) As Boolean
        ' Invalid base64 throws in Convert.FromBase64String, before LoadStream's handler is
        ' reached.
        Return LoadStream(PDF, New MemoryStream(Convert.FromBase64String(Data)), RenderDPI)
    End Function

    Public Function LoadStream(ByVal PDF As PDFLibNet.PDFWrapper, ByVal Stream As Stream, Optional RenderDPI As Integer = 200) As Boolean
        Try
            If PDF.LoadPDF(Stream) Then
                PDF.RenderDPI = RenderDPI
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            WriteCatch(ex, "")
            Return False
        End Try
    End Function

    Private Function PageBounds(ByVal PDF As PDFLibNet.PDFWrapper) As Rectangle
        ' Pages turned by 90 or 270 degrees swap width and height, so the bitmap matches the
        ' upright result. Any other rotation value falls through to an empty rectangle.
        Select Case PDF.Pages(PDF.CurrentPage).Rotation
            Case 0, 180
                Return New Rectangle(0, 0, PDF.PageWidth, PDF.PageHeight)
            Case 90, 270
                Return New Rectangle(0, 0, PDF.PageHeight, PDF.PageWidth)
        End Select
    End Function

    Public Function PDFImage(ByVal File As String, Optional ByVal Rect As Rectangle = Nothing) As Image
        Try
            Using PDF As New PDFLibNet.PDFWrapper
                If LoadFile(PDF, File) Then
                    ' Page 1 is the first page. The wrapper is disposed when the Using block ends,
                    ' but the returned bitmap is a separate object.
                    Return GetImage(PDF, 1, Rect)
                Else
                    Return Nothing
                End If
            End Using
        Catch ex As Exception
            WriteCatch(ex, "")
            Return Nothing
        End Try
    End Function
End Module
