' Stand-in for PDFLibNet's PDFWrapper and its pages (namespace PDFLibNet), handing on to PdfPig
' (page sizes, rotation, title, embedded images) and Docnet.Core (page text and page images,
' rendered by pdfium). Pages are numbered from 1.
'
' Taken from the callers: PageWidth and PageHeight give the page size in points until a page is
' chosen with CurrentPage, then its size in pixels as rendered at RenderDPI; CurrentX, CurrentY and
' ClientBounds pick the part of the rendered page that DrawPageHDC draws. Page text ends each line
' with a line break and the page with a form feed, so an empty page reads as vbFormFeed.

Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices
Imports Docnet.Core
Imports Docnet.Core.Models
Imports UglyToad.PdfPig

Public Class PDFWrapper
    Implements IDisposable

    Private Data As Byte()
    Private Document As PdfDocument
    Private _CurrentPage As Integer
    Private PageChosen As Boolean
    Private Rendered As Bitmap
    Private ReadOnly Texts As New Dictionary(Of Integer, String)
    Private ReadOnly _Pages As New PDFPageCollection(Me)

    Public Property RenderDPI As Integer = 72
    Public Property CurrentX As Integer
    Public Property CurrentY As Integer
    Public Property ClientBounds As Rectangle

    Public Function LoadPDF(FileName As String) As Boolean
        Return Load(File.ReadAllBytes(FileName))
    End Function

    Public Function LoadPDF(Stream As Stream) As Boolean
        Using Copy As New MemoryStream
            Stream.CopyTo(Copy)
            Return Load(Copy.ToArray)
        End Using
    End Function

    Private Function Load(Bytes As Byte()) As Boolean
        Close()
        Try
            Document = PdfDocument.Open(Bytes)
        Catch
            Return False
        End Try
        Data = Bytes
        _CurrentPage = If(Document.NumberOfPages > 0, 1, 0)
        Return True
    End Function

    Public ReadOnly Property PageCount As Integer
        Get
            Return If(Document Is Nothing, 0, Document.NumberOfPages)
        End Get
    End Property

    Public ReadOnly Property Title As String
        Get
            Return If(Document?.Information.Title, "")
        End Get
    End Property

    Public ReadOnly Property Pages As PDFPageCollection
        Get
            Return _Pages
        End Get
    End Property

    ''' <summary>A page number out of range leaves the current page as it was.</summary>
    Public Property CurrentPage As Integer
        Get
            Return _CurrentPage
        End Get
        Set(value As Integer)
            If value >= 1 AndAlso value <= PageCount Then
                _CurrentPage = value
                PageChosen = True
                Rendered?.Dispose()
                Rendered = Nothing
            End If
        End Set
    End Property

    Public ReadOnly Property PageWidth As Integer
        Get
            Return PageSize(True)
        End Get
    End Property

    Public ReadOnly Property PageHeight As Integer
        Get
            Return PageSize(False)
        End Get
    End Property

    Private Function PageSize(Width As Boolean) As Integer
        If _CurrentPage < 1 Then Return 0
        Dim Bounds = Document.GetPage(_CurrentPage).CropBox.Bounds
        Dim Points As Double = If(Width, Bounds.Width, Bounds.Height)
        Return CInt(Math.Round(If(PageChosen, Points * RenderDPI / 72, Points)))
    End Function

    ''' <summary>Renders the current page at RenderDPI.</summary>
    Public Sub RenderPage(Handle As IntPtr)
        If _CurrentPage < 1 Then Throw New InvalidOperationException("No document is loaded.")
        Rendered?.Dispose()
        Rendered = RenderImage(_CurrentPage - 1, RenderDPI)
    End Sub

    ''' <summary>Draws the part of the rendered page at CurrentX, CurrentY, of the size of
    ''' ClientBounds, onto a device context.</summary>
    Public Sub DrawPageHDC(Hdc As IntPtr)
        If Rendered Is Nothing Then RenderPage(IntPtr.Zero)
        Using Target As System.Drawing.Graphics = System.Drawing.Graphics.FromHdc(Hdc)
            Dim Area As New Rectangle(0, 0, ClientBounds.Width, ClientBounds.Height)
            Target.FillRectangle(Brushes.White, Area)
            Target.DrawImage(Rendered, Area, New Rectangle(CurrentX, CurrentY, Area.Width, Area.Height), GraphicsUnit.Pixel)
        End Using
    End Sub

    ''' <summary>A page drawn by pdfium on white, at the resolution asked for.</summary>
    Friend Function RenderImage(Index As Integer, Dpi As Integer) As Bitmap
        Using Reader = DocLib.Instance.GetDocReader(Data, New PageDimensions(Dpi / 72.0))
            Using Page = Reader.GetPageReader(Index)
                Dim Width As Integer = Page.GetPageWidth
                Dim Height As Integer = Page.GetPageHeight
                Dim Raw As Byte() = Page.GetImage
                Dim Result As New Bitmap(Width, Height, PixelFormat.Format32bppArgb)
                Using Layer As New Bitmap(Width, Height, PixelFormat.Format32bppArgb)
                    Dim Lock = Layer.LockBits(New Rectangle(0, 0, Width, Height), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb)
                    For Row As Integer = 0 To Height - 1
                        Marshal.Copy(Raw, Row * Width * 4, Lock.Scan0 + Row * Lock.Stride, Width * 4)
                    Next
                    Layer.UnlockBits(Lock)
                    Using Canvas As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(Result)
                        Canvas.Clear(Color.White)
                        Canvas.DrawImageUnscaled(Layer, 0, 0)
                    End Using
                End Using
                Return Result
            End Using
        End Using
    End Function

    Friend Function PageText(Index As Integer) As String
        If Texts.ContainsKey(Index) Then Return Texts(Index)
        Using Reader = DocLib.Instance.GetDocReader(Data, New PageDimensions(1.0))
            Using Page = Reader.GetPageReader(Index)
                Dim Text As New System.Text.StringBuilder
                For Each Line In Page.GetText.Replace(vbCrLf, vbLf).Split(ChrW(10))
                    If Line > "" OrElse Text.Length > 0 Then Text.Append(Line).Append(vbCrLf)
                Next
                Texts(Index) = Text.Append(vbFormFeed).ToString
                Return Texts(Index)
            End Using
        End Using
    End Function

    Friend ReadOnly Property PdfPage(Number As Integer) As Content.Page
        Get
            Return Document.GetPage(Number)
        End Get
    End Property

    Private Sub Close()
        Rendered?.Dispose()
        Rendered = Nothing
        Document?.Dispose()
        Document = Nothing
        Data = Nothing
        Texts.Clear()
        _CurrentPage = 0
        PageChosen = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Close()
    End Sub

End Class

Public Class PDFPageCollection

    Private ReadOnly Owner As PDFWrapper

    Friend Sub New(Owner As PDFWrapper)
        Me.Owner = Owner
    End Sub

    Default Public ReadOnly Property Item(Number As Integer) As PDFPage
        Get
            If Number < 1 OrElse Number > Owner.PageCount Then Throw New ArgumentOutOfRangeException(NameOf(Number))
            Return New PDFPage(Owner, Number)
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return Owner.PageCount
        End Get
    End Property

End Class

''' <summary>
''' One page: its text, rotation and embedded images.
''' </summary>
Public Class PDFPage

    Private ReadOnly Owner As PDFWrapper
    Private ReadOnly Number As Integer

    Friend Sub New(Owner As PDFWrapper, Number As Integer)
        Me.Owner = Owner
        Me.Number = Number
    End Sub

    Public ReadOnly Property Text As String
        Get
            Return Owner.PageText(Number - 1)
        End Get
    End Property

    ''' <summary>0, 90, 180 or 270 degrees.</summary>
    Public ReadOnly Property Rotation As Integer
        Get
            Return Owner.PdfPage(Number).Rotation.Value
        End Get
    End Property

    Public ReadOnly Property Width As Double
        Get
            Return Owner.PdfPage(Number).CropBox.Bounds.Width
        End Get
    End Property

    Public ReadOnly Property Height As Double
        Get
            Return Owner.PdfPage(Number).CropBox.Bounds.Height
        End Get
    End Property

    ''' <summary>An image held in the page, counted from 0, at its own resolution; Nothing when
    ''' there is no such image or it cannot be decoded.</summary>
    Public Function GetImage(Index As Integer) As Image
        Dim Images = Owner.PdfPage(Number).GetImages.ToList
        If Index < 0 OrElse Index >= Images.Count Then Return Nothing
        Dim Png As Byte() = Nothing
        If Images(Index).TryGetPng(Png) Then Return New Bitmap(New MemoryStream(Png))
        Try
            Return New Bitmap(New MemoryStream(Images(Index).RawBytes.ToArray))
        Catch
            Return Nothing
        End Try
    End Function

End Class
