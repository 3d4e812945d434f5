Imports UglyToad.PdfPig.Content
Imports UglyToad.PdfPig.Core
Imports UglyToad.PdfPig.Fonts.Standard14Fonts
Imports UglyToad.PdfPig.Writer

''' <summary>
''' VAT invoices as PDF, made from a record and the seller's invoice settings (the Invoice section:
''' Title, Info, Footer, VATNo), and their upload to the channels that take them (Amazon).
''' </summary>
Public Module PDFInvoice

    ''' <summary>The logo file for PDF documents; the settings dialog saves the chosen logo there.</summary>
    Friend ReadOnly Property PDFImageFile As String
        Get
            Return $"{ResourceFolder}invoice.png"
        End Get
    End Property

    ''' <summary>The seller's details an invoice needs (its address lines and VAT number) are set.</summary>
    Friend Function CheckInvoiceDetails() As Boolean
        Return Ini.Str("Invoice", "Info", "").Trim > "" AndAlso Ini.Str("Invoice", "VATNo", "").Trim > ""
    End Function

    ''' <summary>Writes the record's invoice to FileName.</summary>
    Friend Sub CreatePDFInvoice(Rec As RecordMod.RecordStruct, FileName As String)
        IO.File.WriteAllBytes(FileName, InvoiceBytes(Rec))
    End Sub

    ''' <summary>The record's invoice as Base64 text, as an upload inside XML carries it.</summary>
    Friend Function CreatePDFInvoice(Rec As RecordMod.RecordStruct) As String
        Return System.Convert.ToBase64String(InvoiceBytes(Rec))
    End Function

    ''' <summary>
    ''' Uploads the invoice of each queued sale to the channel; the number uploaded. Only a channel
    ''' that takes invoices (Amazon) uploads any.
    ''' </summary>
    Friend Function UploadPDFInvoices(Channel As Object, Collect As CollectCls) As Integer
        Return UploadPDFInvoices(Channel, Collect.Records)
    End Function

    Friend Function UploadPDFInvoices(Channel As Object, Records() As RecordMod.RecordStruct) As Integer
        Dim Uploader = TryCast(Channel, Amazon)
        If Uploader Is Nothing OrElse Records Is Nothing Then Return 0
        Dim Count As Integer
        For Each Rec As RecordMod.RecordStruct In Records
            Prg.Caption = $"Uploading invoice {Count + 1} of {Records.Length}"
            If Uploader.UploadInvoice(InvoiceBytes(Rec), Rec) Then Count += 1
        Next
        Return Count
    End Function

    ''' <summary>
    ''' One A4 page: the title, the seller's lines and VAT number, the invoice number and date, the
    ''' buyer's address, one line an item, carriage, the total with its VAT, and the footer.
    ''' </summary>
    Friend Function InvoiceBytes(Rec As RecordMod.RecordStruct) As Byte()
        Dim Builder As New PdfDocumentBuilder
        Dim Page = Builder.AddPage(PageSize.A4)
        Dim Font = Builder.AddStandard14Font(Standard14Font.Helvetica)
        Dim Bold = Builder.AddStandard14Font(Standard14Font.HelveticaBold)
        Dim Y As Double = 790
        Dim Write = Sub(Text As String, X As Double, Size As Double) Page.AddText(PdfText(Text), Size, New PdfPoint(X, Y), Font)
        Dim WriteBold = Sub(Text As String, X As Double, Size As Double) Page.AddText(PdfText(Text), Size, New PdfPoint(X, Y), Bold)
        Dim Money = Function(Value As Decimal) $"{Rec.Invoice.Currency} {Value:0.00}".Trim

        WriteBold(Ini.Str("Invoice", "Title", "Invoice"), 40, 18)
        Y -= 26
        For Each Line In Ini.Str("Invoice", "Info", "").Replace(vbCr, "").Split(CChar(vbLf))
            Write(Line, 40, 10)
            Y -= 13
        Next
        Write($"VAT No: {Ini.Str("Invoice", "VATNo", "")}", 40, 10)
        Y -= 24
        WriteBold($"Invoice number: INV-{Rec.SaleID}", 40, 10)
        Write($"Date: {If(Rec.SaleDate = Date.MinValue, Today, Rec.SaleDate):dd/MM/yyyy}", 360, 10)
        Y -= 13
        Write($"Order: {Rec.SaleID}", 40, 10)
        Y -= 24
        WriteBold("Invoice to:", 40, 10)
        Y -= 13
        Dim Buyer = If(Rec.Customer.Address > "", Rec.Customer, Rec.Delivery)
        For Each Line In If(Buyer.Address, "").Replace(vbCr, "").Split(CChar(vbLf)).Where(Function(l) l.Trim > "")
            Write(Line, 40, 10)
            Y -= 13
        Next
        Y -= 16
        WriteBold("Qty", 40, 10) : WriteBold("Item", 80, 10) : WriteBold("Price", 400, 10) : WriteBold("Total", 480, 10)
        Y -= 15
        For Each Item In If(Rec.Invoice.Items, New RecordMod.ItemStruct() {})
            Write($"{Item.Quantity:0.##}", 40, 10)
            Write(Left(If(Item.Title, ""), 60), 80, 10)
            Write(Money(Item.Cost), 400, 10)
            Write(Money(Item.Total), 480, 10)
            Y -= 13
            If Y < 120 Then Exit For
        Next
        Y -= 10
        If Rec.Invoice.Carriage <> 0 Then
            Write("Carriage", 80, 10) : Write(Money(Rec.Invoice.Carriage), 480, 10)
            Y -= 13
        End If
        WriteBold("Total", 80, 10) : WriteBold(Money(Rec.Invoice.Total), 480, 10)
        Y -= 13
        Write("of which VAT", 80, 10) : Write(Money(Rec.Invoice.TaxTotal), 480, 10)
        Y = 50
        Write(Ini.Str("Invoice", "Footer", ""), 40, 9)
        Return Builder.Build
    End Function

    ''' <summary>The text a standard PDF font can write: one line, Latin characters only.</summary>
    Private Function PdfText(Text As String) As String
        Return New String(If(Text, "").Replace(vbCr, " ").Replace(vbLf, " ").
                          Select(Function(c) If(AscW(c) < 32 OrElse AscW(c) > 255, "?"c, c)).ToArray)
    End Function

End Module
