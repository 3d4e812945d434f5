' Loads saved label layouts, fills them with sample data for preview, and replaces HTML fields
' with barcodes, item cells and rule-based inserts. GetLayout deserialises a LayoutStruct, repairs
' its printer settings and loads its HTML into a WebBrowser. ExtractFields then writes the stored
' images to the temp folder and points the markup at them. The Images array is used in the order
' fields appear, with one index shared across all fields. PreviewLayout gives one page of dummy
' records to a PrintLayoutCls, and ReplaceBarcode hands each barcode field to the image or font
' renderer.
Imports System.Text
Imports System.Drawing.Printing
Imports mshtml
Imports System.IO
Imports MessagingToolkit.Barcode
Imports System.Drawing.Imaging

Module LayoutMod

    ''' <summary>
    ''' Each read creates a new PrintLayoutCls, so callers keep the result in a local (as
    ''' PreviewLayout does) in order to configure and print the same instance.
    ''' </summary>
    Friend ReadOnly Property LayoutPrinter As PrintLayoutCls
        Get
            Return New PrintLayoutCls
        End Get
    End Property
    ''' <summary>
    ''' Saved and restored whole through ReadSerial in GetLayout; Images are matched to fields only
    ''' by their order, through ExtractFields and WriteImage.
    ''' </summary>
    <Serializable> Friend Structure LayoutStruct
        Public Title As String
        Public FileName As String
        Public PaperSize As PaperSize
        Public Landscape As Boolean
        Public MarginLeft As Single
        Public MarginTop As Single
        Public LabelWidth As Single
        Public LabelHeight As Single
        ''' <summary>
        ''' CountAcross times CountDown is the number of labels per page; PreviewLayout sizes its
        ''' sample data from this product.
        ''' </summary>
        Public CountAcross As Single
        Public CountDown As Single
        Public GapAcross As Single
        Public GapDown As Single
        ''' <summary>
        ''' Holds the full page HTML; GetLayout replaces it with the markup after images are
        ''' extracted.
        ''' </summary>
        Public Document As String
        Public Fields As String
        Public Images() As Image
        Public Settings As PrinterSettings
    End Structure
    ''' <summary>
    ''' The first pass of the loop moves up again before testing, so the search starts at the
    ''' grandparent and never tests the element itself or its direct parent.
    ''' </summary>
    Friend Function AbsParent(Elem As IHTMLElement) As IHTMLElement
        Dim Parent As mshtml.IHTMLElement = Elem.parentElement
        Do
            Parent = Parent.parentElement
        Loop While Parent.style.position <> "absolute"
        Return Parent
    End Function
    ''' <summary>
    ''' Each sorted line is wrapped in braces after the prefix, so Prefix "Item." and name "SKU" add
    ''' the entry "{Item.SKU}".
    ''' </summary>
    Public Sub AddMenuItems(Menu As ToolStripMenuItem, Names As String, Optional Prefix As String = "")
        Dim A As String() = Names.SplitLines
        Array.Sort(A)
        For Each S In A
            Menu.DropDownItems.Add($"{{{Prefix}{S}}}")
        Next
    End Sub
    ''' <summary>
    ''' Reduces or enlarges the frame's font so its text fits
    ''' </summary>
    Friend Sub AutoSizeFrame(ByRef Frame As IHTMLElement)
        ' Empty frames are left unchanged; otherwise the set width and height and the rendered
        ' pixel size are saved before measuring.
        If Frame.innerText > "" Then
            Dim W As String = Frame.style.width
            Dim H As String = Frame.style.height
            Dim Wpx As Integer = Frame.offsetWidth
            Dim Hpx As Integer = Frame.offsetHeight
            ' Absolute positioning makes auto width shrink to the text, so the measurement below
            ' gives the text's natural size rather than the container's.
            If Frame.style.position <> "absolute" Then
                RuntimeStyle(Frame).setAttribute("position", "absolute", 1)
            End If
            Frame.style.fontSize = "11.5pt" : Frame.style.width = "auto" : Frame.style.height = "auto"
            ' Compares the original pixel size with the natural size of the text at 11.5pt; values
            ' below 1 mean the text overflows.
            Dim ResizeW As Single = Wpx / Frame.offsetWidth
            Dim ResizeH As Single = Hpx / Frame.offsetHeight
            ' The smaller ratio limits the font; for example a 200×50 px frame whose text measures
            ' 400×40 gives ratios 0.5 and 1.25, so the size becomes 0.5 × 11 = 5.5pt.
            Dim Resize As Decimal = If(ResizeW < ResizeH, ResizeW * 11, ResizeH * 11)
            Dim MinFont As Decimal = GetDec(Frame, "minfont")
            ' The "minfont" attribute sets a lower limit, so in the example above a minfont of 7
            ' would give 7pt instead of 5.5pt.
            Resize = If(Resize < MinFont, MinFont, Resize)
            Frame.style.fontSize = Resize & "pt"
            ' The saved sizes and runtime styles are put back, so only the font size stays
            ' changed.
            Frame.style.width = W : Frame.style.height = H
            RuntimeStyle(Frame).whiteSpace = "" : RuntimeStyle(Frame).removeAttribute("position", 1)
        End If
    End Sub

    ''' <summary>
    ''' Sample carrier for previews; the tracking number gets a random suffix of up to four digits.
    ''' </summary>
    Private Function DummyCarrier() As CarrierStruct
        Return New CarrierStruct With {
            .Name = "Royal Mail",
            .Account = "Account",
            .Service = "First Class",
            .Method = "Method",
            .FormatClass = "Class",
            .FormatCode = "Code",
            .FormatName = "Name",
            .Export = "Click & Drop",
            .TrackNo = "TRACKID" & Format(Rnd() * 9999, "####"),
            .Label = "dummy"
        }
    End Function
    ''' <summary>
    ''' Builds a six-line sample address from the given name, with a random house number and
    ''' postcode and one of four countries.
    ''' </summary>
    Private Function DummyContact(ByVal Name As String) As ContactStruct
        Dim Contact As New ContactStruct
        With Contact
            .Address = Format(RndNum(99), "## ") & Name & " Road" & vbCrLf &
                    Name & " Address 2" & vbCrLf &
                    Name & " Town" & vbCrLf &
                    "County" & vbCrLf &
                    "CP" & Format(RndNum(99), "##") & Format(RndNum(9), " #") & "AB"
            ' RndNum(3) gives 0 to 3, so adding 1 covers all four choices.
            .Address &= vbCrLf & Choose(RndNum(3) + 1, "UNITED KINGDOM", "CANADA", "AUSTRALIA", "NEW ZEALAND")
            .Company = Name & " Company"
            .Name = Name & " Name"
            .Phone = "01234 567890"
            .Email = LCase(Name) & "@email.com"
            Return Contact
        End With
    End Function
    ''' <summary>
    ''' Sample invoice with two items; image names come from a random seed, for example Item1 = 7
    ''' gives Item2 = 21 Mod 5 = 1 and Rec2 = 3, so "image1" and "image3".
    ''' </summary>
    Private Function DummyInvoice() As InvoiceStruct
        Dim Item1, Item2 As Single
        Dim Cost1, Cost2 As Decimal
        Dim Qty1, Qty2 As Decimal
        Dim SubTot As Decimal
        Item1 = Int(Rnd() * 20) : Item2 = (Item1 * 3) Mod 5
        Dim Rec2 As Single = (Item2 + 2) Mod 5
        Dim Invoice As New InvoiceStruct
        With Invoice
            .Key = "InvoiceKey"
            .Items = New ItemStruct(1) {}
            .Items(0).Image = "image" & Item2
            .Items(1).Image = "image" & Rec2
            .Items(0).Key = MD5Uni("Key1") : .Items(1).Key = MD5Uni("Key2")
            .Items(0).Location = "Loc1" : .Items(1).Location = "Loc2"
            .Items(0).Condition = "New" : .Items(1).Condition = "Used"
            .Items(0).SKU = "SKU1" : .Items(1).SKU = "SKU2"
            .Items(0).Code = "Code1" : .Items(1).Code = "Code3"
            .Items(0).Title = "Long handled widget"
            .Items(1).Title = "Party stopping gadget"
            .Items(0).HSCode = "123456" : .Items(1).HSCode = "345678"
            .Items(0).HSName = "HS Description for this widget"
            .Items(1).HSName = "HS Description for this gadget"
            .Items(0).Origin = "UK" : .Items(1).Origin = "EU"
            ' Invoice Item 1
            Qty1 = Int(1 + Rnd() * 20) : Cost1 = Math.Round(3 + Rnd() * 20, 2)
            SubTot = Qty1 * Cost1
            .Items(0).Quantity = Qty1 : .Items(0).Cost = Cost1
            .Items(0).Total = Qty1 * Cost1
            ' Invoice Item 2
            Qty2 = Int(2 + Rnd() * 3) : Cost2 = Math.Round(5 + Rnd() * 10)
            SubTot += Qty2 * Cost2
            .Items(1).Quantity = Qty2 : .Items(1).Cost = Cost2
            .Items(1).Total = Qty2 * Cost2
            .Items(0).TaxRate = 20 : .Items(1).TaxRate = 20
            .SubTotal = SubTot
            .Carriage = Math.Round(2 + Rnd() * 5, 2)
            .Charge = Int(Rnd() * 3)
            .Discount = Int(Rnd() * 2)
            ' The grand total is subtotal plus carriage plus charge, less the discount.
            .Total = .SubTotal + .Carriage + .Charge - .Discount
            .TaxRate = 20
            ' Tax is the share already included in the total, for example a total of 120 at 20%
            ' gives 120 − 120/1.2 = 20.
            .TaxValue = Math.Round((.Total) - (.Total / (1 + .TaxRate / 100)), 2)
            .Currency = "GBP"
            Return Invoice
        End With
    End Function
    ''' <summary>
    ''' Builds one complete sample order for layout previews.
    ''' </summary>
    Friend Function DummyRecord() As RecordStruct
        Dim Record As New RecordStruct
        With Record
            .Channel = "Sales Channel"
            .SellerID = "Seller ID"
            .Filtered = True
            .SaleDate = Now
            .SendByDate = Now.AddDays(1)
            .Serial = "A0000123"
            .SaleID = "Sale0001"
            .Luid = "A002300" & Hex(Rnd() * 16)
            .BuyerID = "Buyer ID"
            .BuyerNotes1 = "Buyer Notes One"
            .BuyerNotes2 = "Buyer Notes Two"
            .Customer = DummyContact("Customer")
            .Delivery = DummyContact("Delivery")
            .Invoice = DummyInvoice()
            .Carrier = DummyCarrier()
            .ShipMethod = If(Rnd() < 0.5, "First Class", "Second Class")
            ' The customs extra "XD CN22" is set only when the delivery country differs from the
            ' sender's country.
            .ShipExtra = If(Gbl.SenderCountry = .Delivery.Country, "", "XD CN22")
            Return Record
        End With
    End Function
    ''' <summary>
    ''' VB array bounds are upper indexes, so Count+1 records are returned, numbered 0 to Count;
    ''' PreviewLayout passes labels-per-page minus one to fill one page exactly.
    ''' </summary>
    Friend Function DummyRecords(Count As Integer) As RecordStruct()
        Dim R(Count) As RecordStruct
        For N As Integer = 0 To Count
            R(N) = DummyRecord() : R(N).Index = N
        Next
        Return R
    End Function
    ''' <summary>
    ''' Adds the red circle and the scaled font to a field's enhQty element; nothing changes when
    ''' the option is off or no such element exists.
    ''' </summary>
    Friend Sub EnhanceQuantity(Elem As IHTMLElement)
        If Gbl.EnhanceQuantity Then
            If Elem.all("enhQty") IsNot Nothing Then
                With Elem.all("enhQty")
                    Dim Style = .style : Style.cssText &= $";font-size:{Gbl.EnhancePercent}%;padding:2px;border:2px solid red;border-radius:50%"
                End With
            End If
        End If
    End Sub
    Private Function ExtractFields(Fields As HTMLDivElement, Images() As Image) As String
        Dim I As Integer = 0
        ' The timestamp makes temp file names from this load distinct from earlier ones.
        Dim Stamp As Long = Now.ToFileTime
        ' Elements are removed from a copy of the list, so each of the others is still visited.
        For Each Elem As IHTMLElement In Fields.ChildElements.ToList
            If "BRIMGDIV".Contains(Elem.tagName) Then
                If Elem.tagName = "IMG" AndAlso Elem.getAttribute("src", 0).StartsWith("file") Then
                    Dim Src As String = $"{Stamp}_{I}"
                    ' WriteImage changes Src into the full temp path, so the src set below points
                    ' at the saved file.
                    WriteImage(Images, Src, I)
                    Elem.setAttribute("src", ToUrl(Src), 1)
                ElseIf Elem.innerText = "{Replace}" Then
                    ' A replace element holds several "~~"-separated rules, and each rule takes
                    ' one image whose name is the text inside "INSERT (" and ")".
                    For Each Enc As String In Split(Elem.getAttribute("replace", 0), "~~")
                        WriteImage(Images, ExtensionMod.Mid(Enc, "INSERT (", ")"), I)
                    Next
                ElseIf Elem.id = "cn22" Then
                    WriteImage(Images, Elem.getAttribute("image", 0), I)
                End If
            Else
                RemoveNode(Elem, True)
            End If
        Next
        Return Fields.innerHTML
    End Function
#Region "Replace Barcodes"
    Private Function GetBase64Image(BC As BarcodeEncoder) As String
        Return Base64Data(BC.EncodedImage)
    End Function
    ''' <summary>
    ''' The "barcode" attribute is used as a font name; " ASCII" is removed and added back only when
    ''' "barcodetext" is true.
    ''' </summary>
    Private Sub GetFontBarcode(Field As IHTMLElement)
        Dim SplitCode() As String
        ' Get font and add ASCII if needed
        Dim NewHTML As String = "", Font As String = GetStr(Field, "barcode").Replace(" ASCII", "")
        Font = If(GetBool(Field, "barcodetext"), Font & " ASCII", Font).QuoteS
        ' Text that starts with a digit and has " x " is read as lines of "quantity x code", so
        ' only the code part is set in the barcode font.
        If CompareMod.[Like](Field.innerText, "#* x *") Then
            For Each Code In SplitLines(Field.innerText)
                SplitCode = Split(Code, " x ", 2)
                If SplitCode.Length < 2 Then
                    If Code.Trim > "" Then
                        ' In quantity mode, a line without " x " becomes a full barcode line; for
                        ' example "AB 12" becomes !AB_12! in the font span.
                        NewHTML &= "<span style=""font-family:" & Font & """>!" & Code.Trim.Replace(" ", "_").Replace("#", "") & "!</span><br>"
                    End If
                    Continue For
                End If
                ' For example "2 x AB #12" becomes 2 x !AB_12!, with spaces turned into
                ' underscores, '#' removed and the code wrapped in '!' characters.
                NewHTML &= SplitCode(0) & " x <span style=""font-family:" & Font & """>!"
                NewHTML &= SplitCode(1).Trim.Replace(" ", "_").Replace("#", "") & "!</span><br>"
            Next
        Else
            For Each Code In SplitLines(Field.innerText)
                If Code.Trim > "" Then
                    NewHTML &= "!" & Code.Trim.Replace(" ", "_").Replace("#", "") & "!<br>"
                End If
            Next
            Field.style.fontFamily = Font
        End If
        ' nowrap keeps each code on a single line so the font glyphs stay together before the
        ' optional autofit.
        Field.innerHTML = NewHTML : Field.style.whiteSpace = "nowrap"
        If GetBool(Field, "autofit") Then AutoSizeFrame(Field)
    End Sub
    ''' <summary>
    ''' Renders the field text as a barcode image and sets it as the field background, either inline
    ''' as Base64 or as a temp PNG file.
    ''' </summary>
    Friend Sub GetImageBarcode(ByRef Field As IHTMLElement, Optional Base64 As Boolean = False)
        Dim Scheme As BarcodeFormat
        ' Get Barcode scheme
        Select Case GetStr(Field, "barcode")
            Case "code39" : Scheme = BarcodeFormat.Code39
            Case "code128" : Scheme = BarcodeFormat.Code128
            Case "codeEAN8" : Scheme = BarcodeFormat.EAN8
            Case "codeEAN13" : Scheme = BarcodeFormat.EAN13
            Case "codeQR" : Scheme = BarcodeFormat.QR_CODE
            Case "code2D" : Scheme = BarcodeFormat.DATAMATRIX
            Case "PDF417" : Scheme = BarcodeFormat.PDF417
        End Select
        Dim Is2D As Boolean = (Scheme = BarcodeFormat.QR_CODE) Or
            (Scheme = BarcodeFormat.DATAMATRIX) Or
            (Scheme = BarcodeFormat.PDF417)
        Dim HumanRead As Boolean = GetBool(Field, "barcodetext")
        Dim Barcode As String = ""
        Using Encoder As New BarcodeEncoder()
            ' The image is encoded at twice the field's client size.
            Encoder.Height = Height(ClientRect(Field)) * 2
            Encoder.Width = Width(ClientRect(Field)) * 2
            Encoder.Alignment = AlignmentPositions.CENTER
            Encoder.Margin = 0 : Encoder.MarginSize = 0
            ' The human-readable label is drawn only for linear codes; 2D schemes never get one.
            If Not Is2D And HumanRead Then
                Encoder.IncludeLabel = True
                Encoder.LabelFont = New Font("courier new", 20, FontStyle.Bold)
            Else
                Encoder.DataMatrixScheme = MessagingToolkit.Barcode.DataMatrix.Encoder.DataMatrixScheme.AUTO
                Encoder.IncludeLabel = False
            End If
            Encoder.Encode(Scheme, Field.innerText.Trim)
            If Base64 Then
                Barcode = GetBase64Image(Encoder)
            Else
                Dim File As String = TempFolder() &
                    MD5Uni(CType(Scheme, Integer) & HumanRead & Field.innerText)
                Encoder.EncodedImage.Save(File, ImageFormat.Png)
                Barcode = ToUrl(File)
            End If
        End Using
        Field.innerText = ""
        Field.style.backgroundImage = $"url('{Barcode}')"
        Field.style.backgroundRepeat = "no-repeat"
        ' An autofit linear code is stretched to fill the frame; everything else uses "contain",
        ' which keeps the aspect ratio.
        If Not Is2D And GetBool(Field, "autofit") Then
            CObj(Field.style).backgroundSize = "cover"
        Else
            CObj(Field.style).backgroundSize = "contain"
        End If
    End Sub
#End Region
    ''' <summary>
    ''' A missing or unreadable file gives an empty layout. The HTML is then re-parsed so
    ''' ExtractFields can edit the DOM before the document markup is read back.
    ''' </summary>
    Friend Function GetLayout(File As String) As LayoutStruct
        Dim Result As New LayoutStruct
        Dim Serial As Object = ReadSerial(File)
        Result = If(Serial Is Nothing, New LayoutStruct, CType(Serial, LayoutStruct))
        With Result

            ' Layouts without stored settings get a new PrinterSettings built from the saved paper
            ' size and orientation.
            If .Settings Is Nothing Then
                .Settings = New PrinterSettings
                .Settings.DefaultPageSettings.PaperSize = .PaperSize
                .Settings.DefaultPageSettings.Landscape = .Landscape
            ElseIf Not PrinterInstalled(.Settings.PrinterName) Then
                ' Printer not installed on this computer
                Dim Printer As New PrinterSettings
                ' A new PrinterSettings uses the default printer, so a layout saved on another
                ' machine still prints.
                .Settings.PrinterName = Printer.PrinterName
            End If
            Using Browser As New WebBrowser
                Browser.ScriptErrorsSuppressed = True
                Dim Doc As HTMLDocument
                LoadBrowser(Browser, .Document)
                Doc = Browser.Document.DomDocument
                ' This must run before outerHTML is read, so the stored document includes the
                ' removed elements and the rewritten image sources.
                .Fields = ExtractFields(Doc.getElementById("fields"), .Images)
                .Document = Doc.documentElement.outerHTML
            End Using
        End With
        Return Result
    End Function
    ''' <summary>
    ''' Rect needs at least four values, in the order left, top, width, height.
    ''' </summary>
    Private Function ImageRect(Rect() As Integer) As Rectangle
        Return New Rectangle(Rect(0), Rect(1), Rect(2), Rect(3))
    End Function
    ''' <summary>
    ''' Converting to Integer rounds, so the result runs from 0 to Highest inclusive and the two end
    ''' values come up half as often.
    ''' </summary>
    Private Function RndNum(Highest As Integer) As Integer
        Return Rnd() * Highest
    End Function
    ''' <summary>
    ''' Prints a preview of one page of dummy records using the layout's own printer settings.
    ''' </summary>
    Friend Sub PreviewLayout(File As String)
        Dim Layout As LayoutStruct = GetLayout(File)
        Dim Count As Single = Layout.CountAcross * Layout.CountDown - 1
        Dim LayoutPrint = LayoutPrinter
        With LayoutPrint
            .PreviewHtml = Layout.Document
            .Printer.Records = DummyRecords(Count)
            .Printer.Settings = Layout.Settings
            .Printer.Print(True, False)
        End With
    End Sub
    ''' <summary>
    ''' Returns False when no installed printer name matches exactly.
    ''' </summary>
    Friend Function PrinterInstalled(Name As String) As Boolean
        For Each Printer As String In PrinterSettings.InstalledPrinters
            If Printer = Name Then Return True
        Next
    End Function
    Friend Sub ReplaceBarcode(Field As IHTMLElement)
        ' A script handler that returns True has drawn the barcode itself, so the built-in
        ' rendering is skipped.
        If Not (ScriptEvents.Print_ReplaceBarcode(Field)) Then
            ' Schemes beginning with "code", and PDF417, are drawn as images. Any other value is
            ' treated as a barcode font name.
            If GetStr(Field, "barcode").StartsWith("code") OrElse GetStr(Field, "barcode") = "PDF417" Then
                GetImageBarcode(Field, False)
            Else
                GetFontBarcode(Field)
            End If
        End If
    End Sub
    Friend Sub ReplaceCell(Item As ItemStruct, Field As IHTMLElement)
        ' On any error the message is logged and execution resumes at the next statement, so one
        ' failed step does not stop the rest of the cell.
        On Error GoTo Bugout
        Dim NewHTML As StringBuilder = New StringBuilder(Field.innerHTML)
        ScriptEvents.Print_ReplaceCell(Item, NewHTML)
        ' The quantity is circled only when the option is on, the quantity is above one and the
        ' field's "circle" attribute is not "off".
        If Gbl.EnhanceQuantity And Item.Quantity > 1 Then
            If GetStr(Field, "circle") <> "off" Then
                NewHTML.Replace("{Qty}", $"<span id=enhQty style='vertical-align:middle;padding:0 2pt 0 2pt;font-size:{Gbl.EnhancePercent}%;padding:2px;border:2px solid red;border-radius:50%'>{Item.Quantity}</span>")
            End If
        End If
        ' The image is sized 10px narrower than the cell's rendered width.
        If NewHTML.ToString.Contains("{Img}") Then NewHTML.Replace("{Img}", PrintImg(Item.Image, $"{Field.offsetWidth - 10}px"))
        Field.innerHTML = NewHTML.ToString
        ReplaceItem(Item, Field.innerHTML)
        ' Children are scanned only after the HTML is rewritten, so barcode elements brought in by
        ' the replacements are rendered too.
        For Each Elem As IHTMLElement In Field.children
            If GetStr(Elem, "barcode") > "" Then ReplaceBarcode(Elem)
        Next
        Exit Sub
Bugout:
        WriteError("")
        Resume Next
    End Sub
    ''' <summary>
    ''' Applies the first "~~"-separated rule whose condition matches the record. An element with id
    ''' "replace" is cleared first, so it stays empty when no rule matches.
    ''' </summary>
    Friend Sub ReplaceRule(Rec As RecordStruct, Field As IHTMLElement)
        If Field.id = "replace" Then Field.innerText = ""
        Matching.MatchType = Matching.MatchTypeEnum.Replace
        For Each Rule In Split(GetStr(Field, "replace"), "~~")
            Dim Rules As String, InsertImg As String = "",
                InsertTxt As String = "", InsertCss As String = "", Vars() As String = {}
            ' The first three characters of each rule are dropped before it is parsed.
            Rule = Rule.Substring(3, Rule.Length - 3)
            ' A rule ending in "(...)" inserts an image from the temp folder; otherwise the quoted
            ' text between INSERT and CSS is inserted.
            If CompareMod.[Like](Rule, "*(*)") Then
                InsertImg = TempFolder() & MidExc(Rule, "' INSERT (", ")")
            Else
                InsertTxt = MidExc(Rule, " INSERT ", " CSS").Trim("'")
            End If
            InsertCss = MidExc(Rule, " CSS ", vbCrLf)
            ' The condition is the text before " INSERT ", built with MatchType set to Replace.
            Rules = Matching.NewRule(ExtensionMod.Left(Rule, " INSERT ", False))
            If Matching.MatchRule(Rules, Rec) Then
                If InsertTxt = "" Then
                    Field.style.background = $"url('{ToUrl(InsertImg)}')"
                    CObj(Field.style).backgroundSize = "contain"
                    Field.style.backgroundRepeat = "no-repeat"
                Else
                    Field.innerHTML = InsertTxt
                End If
                Field.style.cssText &= InsertCss
                ' Only the first matching rule is applied.
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Errors are logged instead of raised, so one failed image does not stop the others.
    ''' </summary>
    Private Sub SaveImage(Image As Image, Path As String)
        Try
            Image.Save(Path)
        Catch Except As Exception
            WriteCatch(Except, "Save Layout Image")
        End Try
    End Sub
    ''' <summary>
    ''' Remembers a label start position for each name in a ".start" file; a missing file or a 0
    ''' gives 1.
    ''' </summary>
    Friend Property StartLabel(Name As String) As Integer
        Get
            Dim Temp As String = PrintFolder() & Name & ".start"
            StartLabel = If(FileExists(Temp), ReadText(Temp).ToInt, 0)
            StartLabel = If(StartLabel = 0, 1, StartLabel)
        End Get
        Set(value As Integer)
            WriteText(PrintFolder() & Name & ".start", value)
        End Set
    End Property

    ''' <summary>
    ''' An empty Src writes nothing and leaves Index unchanged. Otherwise Src becomes the full temp
    ''' path for the caller, and Index moves forward even when the save fails. An index past the end
    ''' of Images is caught and logged.
    ''' </summary>
    Private Sub WriteImage(ByRef Images() As Image, ByRef Src As String, ByRef Index As Integer)
        If Src > "" Then
            Src = $"{TempFolder()}{Src}"
            Try
                SaveImage(Images(Index), Src)
            Catch Except As Exception
                WriteCatch(Except, "")
            End Try
            Index += 1
        End If
    End Sub


End Module
