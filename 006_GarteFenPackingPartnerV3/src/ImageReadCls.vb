Imports MessagingToolkit.Barcode
Imports Tesseract

Public Class ImageReadCls
    Private BCD As New BarcodeDecoder
    Private Engine As TesseractEngine
    Private Options As New Dictionary(Of DecodeOptions, Object)

    ''' <summary>
    ''' Every decode uses both options: TryHarder, and PureBarcode, so the cropped region should
    ''' hold the barcode alone.
    ''' </summary>
    Public Sub New()
        Options.Add(DecodeOptions.TryHarder, True)
        Options.Add(DecodeOptions.PureBarcode, True)
    End Sub

    ''' <summary>
    ''' The OCR engine, started when a label is first read as text: label files with a text layer
    ''' and barcodes are read without it (its native library and tessdata may be absent).
    ''' </summary>
    Private ReadOnly Property OCR As TesseractEngine
        Get
            If Engine Is Nothing Then Engine = New TesseractEngine(CommonMod.ExeFolder & "tessdata", "eng")
            Return Engine
        End Get
    End Property

    Public Function GetBarcode(Image As Image, Rect As Rectangle) As String
        ' The region is copied at full size into its own bitmap, with its top-left corner at 0,0,
        ' so the decoder sees only that part of the label.
        Using Bitmap As New Bitmap(Rect.Width, Rect.Height)
            Using Gfx As Graphics = Graphics.FromImage(Bitmap)
                Gfx.DrawImage(Image, 0, 0, Rect, GraphicsUnit.Pixel)
                Try
                    Return BCD.Decode(Bitmap, Options).Text
                Catch
                    Return ""
                End Try
            End Using
        End Using
    End Function

    Public Function GetText(Image As Image, Rect As Rectangle) As String
        Dim ReadHeight As Integer = 120
        ' The region is scaled to 120 pixels high, with its width kept in proportion: a 600 by 40
        ' region is read at 1800 by 120. Rect.Height must be above zero.
        Dim ReadWidth As Integer = 120 * (Rect.Width / Rect.Height)
        Using Bitmap As New Bitmap(ReadWidth, ReadHeight)
            Using Gfx As Graphics = Graphics.FromImage(Bitmap)
                Gfx.DrawImage(Image, New Rectangle(0, 0, ReadWidth, ReadHeight), Rect, GraphicsUnit.Pixel)

                ' SingleLine mode reads the whole bitmap as one line of text.
                Using Result As Page = OCR.Process(Bitmap, New Rect(0, 0, ReadWidth, ReadHeight), PageSegMode.SingleLine)
                    Return Result.GetText.TrimCR
                End Using
            End Using
        End Using
    End Function

End Class 'ImageReadCls
