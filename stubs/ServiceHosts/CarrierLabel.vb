' Part of the carrier stand-ins (ClicknDrop, UKMail, Yodel): the labels a carrier hands back for
' its shipments, made the way a carrier prints them — 4 x 6 inch pages with the service, the
' tracking number and the delivery address — as a PDF (through PdfPig's builder) or as PNG images.

Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports UglyToad.PdfPig.Core
Imports UglyToad.PdfPig.Fonts.Standard14Fonts
Imports UglyToad.PdfPig.Writer

Public Module CarrierLabel

  ''' <summary>A one-page PDF label: the title and tracking number, then the address lines.</summary>
  Public Function LabelPdf(Title As String, TrackNo As String, Lines As IEnumerable(Of String)) As Byte()
    Return LabelsPdf({New String() {Title, TrackNo}.Concat(Lines)})
  End Function

  ''' <summary>A PDF of labels, a page each: its first line as the heading, then the others.</summary>
  Public Function LabelsPdf(Pages As IEnumerable(Of IEnumerable(Of String))) As Byte()
    Dim Builder As New PdfDocumentBuilder
    Dim Font = Builder.AddStandard14Font(Standard14Font.Helvetica)
    Dim Bold = Builder.AddStandard14Font(Standard14Font.HelveticaBold)
    For Each Lines In Pages
      Dim Page = Builder.AddPage(288, 432)
      Page.DrawRectangle(New PdfPoint(14, 200), 260, 160)
      Dim Y As Double = 400
      For Each Line In Lines.Where(Function(l) l > "")
        Page.AddText(Plain(Line), If(Y = 400, 16, 11), New PdfPoint(18, Y), If(Y = 400, Bold, Font))
        Y -= If(Y = 400, 22, 15)
      Next
    Next
    Return Builder.Build
  End Function

  ''' <summary>The same label as a PNG image (carriers that answer with label images).</summary>
  Public Function LabelPng(Title As String, TrackNo As String, Lines As IEnumerable(Of String)) As Byte()
    Using Img As New Bitmap(400, 600), Gr = Graphics.FromImage(Img), Big As New Font(FontFamily.GenericSansSerif, 20, FontStyle.Bold),
          Small As New Font(FontFamily.GenericSansSerif, 14), Out As New MemoryStream
      Gr.Clear(Color.White)
      Gr.DrawString(Title, Big, Brushes.Black, 20, 20)
      Gr.DrawString(TrackNo, Small, Brushes.Black, 20, 60)
      Gr.DrawRectangle(Pens.Black, 15, 100, 370, 220)
      Dim Y = 110
      For Each Line In Lines.Where(Function(l) l > "")
        Gr.DrawString(Line, Small, Brushes.Black, 25, Y)
        Y += 24
      Next
      Img.Save(Out, ImageFormat.Png)
      Return Out.ToArray
    End Using
  End Function

  ''' <summary>Text a standard PDF font can write.</summary>
  Private Function Plain(Text As String) As String
    Return New String(If(Text, "").Select(Function(c) If(AscW(c) < 32 OrElse AscW(c) > 126, "?"c, c)).ToArray)
  End Function

End Module
