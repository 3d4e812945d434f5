' Stand-in for MessagingToolkit.Barcode (namespace MessagingToolkit.Barcode): BarcodeEncoder draws
' a barcode image and BarcodeDecoder reads one, handing on to ZXing.Net.

Imports ZXing
Imports ZXing.Common
Imports ZXing.Rendering

Public Enum BarcodeFormat
    Code39
    Code128
    EAN8
    EAN13
    QR_CODE
    DATAMATRIX
    PDF417
End Enum

Public Enum AlignmentPositions
    CENTER
End Enum

Public Enum DecodeOptions
    TryHarder
    PureBarcode
End Enum

Namespace DataMatrix.Encoder

    Public Enum DataMatrixScheme
        AUTO
    End Enum

End Namespace

Friend Module Formats

    Friend Function ToZXing(Format As BarcodeFormat) As ZXing.BarcodeFormat
        Select Case Format
            Case BarcodeFormat.Code39 : Return ZXing.BarcodeFormat.CODE_39
            Case BarcodeFormat.Code128 : Return ZXing.BarcodeFormat.CODE_128
            Case BarcodeFormat.EAN8 : Return ZXing.BarcodeFormat.EAN_8
            Case BarcodeFormat.EAN13 : Return ZXing.BarcodeFormat.EAN_13
            Case BarcodeFormat.QR_CODE : Return ZXing.BarcodeFormat.QR_CODE
            Case BarcodeFormat.DATAMATRIX : Return ZXing.BarcodeFormat.DATA_MATRIX
            Case Else : Return ZXing.BarcodeFormat.PDF_417
        End Select
    End Function

End Module

''' <summary>
''' Draws a barcode of the size set, centred, with the text under it when IncludeLabel is set
''' (1D codes).
''' </summary>
Public Class BarcodeEncoder
    Implements IDisposable

    Public Property Width As Integer = 200
    Public Property Height As Integer = 100
    Public Property Alignment As AlignmentPositions = AlignmentPositions.CENTER
    ''' <summary>The quiet zone around the code.</summary>
    Public Property Margin As Integer
    Public Property MarginSize As Integer
    Public Property IncludeLabel As Boolean
    Public Property LabelFont As Font
    Public Property DataMatrixScheme As DataMatrix.Encoder.DataMatrixScheme = DataMatrix.Encoder.DataMatrixScheme.AUTO
    Public ReadOnly Property EncodedImage As Image

    Public Function Encode(Format As BarcodeFormat, Content As String) As Image
        Dim Renderer As New BitmapRenderer
        If LabelFont IsNot Nothing Then Renderer.TextFont = LabelFont
        Dim Writer As New BarcodeWriter With {
            .Format = ToZXing(Format),
            .Renderer = Renderer,
            .Options = New EncodingOptions With {
                .Width = Width,
                .Height = Height,
                .Margin = Math.Max(Margin, MarginSize),
                .PureBarcode = Not IncludeLabel}}
        _EncodedImage?.Dispose()
        _EncodedImage = Writer.Write(Content)
        Return _EncodedImage
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _EncodedImage?.Dispose()
        _EncodedImage = Nothing
    End Sub

End Class

''' <summary>
''' The text a barcode holds.
''' </summary>
Public Class Result

    Friend Sub New(Text As String, Format As ZXing.BarcodeFormat)
        Me.Text = Text
        Me.Format = Format.ToString
    End Sub

    Public ReadOnly Property Text As String
    Public ReadOnly Property Format As String

End Class

''' <summary>
''' Reads the barcode in an image; throws when none is found.
''' </summary>
Public Class BarcodeDecoder

    Public Function Decode(Image As Bitmap, Options As Dictionary(Of DecodeOptions, Object)) As Result
        Dim Reader As New BarcodeReader
        If Options IsNot Nothing Then
            Dim Value As Object = Nothing
            If Options.TryGetValue(DecodeOptions.TryHarder, Value) Then Reader.Options.TryHarder = CBool(Value)
            If Options.TryGetValue(DecodeOptions.PureBarcode, Value) Then Reader.Options.PureBarcode = CBool(Value)
        End If
        Dim Found = Reader.Decode(Image)
        If Found Is Nothing Then Throw New InvalidOperationException("No barcode was found in the image.")
        Return New Result(Found.Text, Found.BarcodeFormat)
    End Function

End Class
