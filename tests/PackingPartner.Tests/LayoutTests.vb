Imports System.Threading
Imports System.Windows.Forms
Imports GarteFen.PackingPartnerV3
Imports GarteFen.PackingPartnerV3.RecordMod
Imports mshtml
Imports Moq
Imports Xunit

''' <summary>
''' Layouts, printing and reports. Mono's WebBrowser has no engine, so the layout
''' editor's document and the print pages, which are built in one, can't be had here; these tests
''' run what works without one: the screens and their handlers, the fields a label is filled with,
''' barcode images and reports built from the archive.
''' </summary>
Public Class LayoutTests

  ''' <summary> A sale delivered to Leeds. </summary>
  Private Shared Function Sale(Id As String, Day As Date, Currency As String, ParamArray Items() As ItemStruct) As RecordStruct
    Dim Rec As New RecordStruct With {.Channel = "Shop", .SaleID = Id, .SaleDate = Day, .Luid = "L" & Id, .Guid = "G" & Id}
    Rec.Delivery.Name = "Ann Smith"
    Rec.Delivery.Address = $"Ann Smith{vbCrLf}1 High St{vbCrLf}Leeds{vbCrLf}LS1 1AA{vbCrLf}UNITED KINGDOM"
    Rec.Invoice.Currency = Currency
    Rec.Invoice.TaxRate = 20
    Rec.Invoice.Items = Items
    Rec.Invoice.SubTotal = Items.Sum(Function(i) i.Total)
    Rec.Invoice.Total = Rec.Invoice.SubTotal
    Return Rec
  End Function

  Private Shared Function Item(Sku As String, Quantity As Decimal, Total As Decimal, Optional TaxRate As Decimal = 20) As ItemStruct
    Return New ItemStruct With {.SKU = Sku, .Title = "Title " & Sku, .Quantity = Quantity, .Total = Total,
                                .Cost = Total / Quantity, .TaxRate = TaxRate}
  End Function

  ''' <summary>
  ''' Reports are made with the main window's Reports tab in front, which progress (Prg) greys
  ''' while it works.
  ''' </summary>
  Private Shared Sub SelectReportsTab()
    MainFrm.SelectTab(IMainFrm.TabEnum.Reports)
  End Sub

  ''' <summary> Shows the forms and collects what goes to the program's unhandled-error handler. </summary>
  Private Shared Function ShowForms(Action As Action) As List(Of Exception)
    Dim Errors As New List(Of Exception)
    Dim Handler As ThreadExceptionEventHandler = Sub(s, e) Errors.Add(e.Exception)
    AddHandler Application.ThreadException, Handler
    Try
      Action()
    Finally
      RemoveHandler Application.ThreadException, Handler
    End Try
    Return Errors
  End Function

  ''' <summary> Menu texts of a drop-down. </summary>
  Private Shared Function Texts(Menu As ToolStripDropDownItem) As IEnumerable(Of String)
    Return Menu.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray
  End Function

  ' The main window hosts each tab inside its panel (IMainFrm_Load): the layout and report tabs
  ' load to the end, their tool strips come to rest (the layout tab's input boxes and Mono's
  ' tool strip layout once resized each other for ever), a report picked from its menu offers
  ' its sort options, and the report button builds it and shows its title although the view has
  ' no page to show it in.
  <Fact>
  Public Sub LayoutAndReportTabsOpenInTheMainWindow()
    CreateAppFolders()
    SelectReportsTab()
    Using Host As New Form With {.Size = New Size(1200, 800)}, Layout As New LayoutFrm, Report As New ReportFrm
      ' Past a few resizes a box is caught in a loop: hiding the strip ends it, so the test fails
      ' rather than runs for minutes.
      Dim Resizes As Integer
      For Each Box In Layout.tStrip.Items.OfType(Of TSInputBox)()
        AddHandler Box.Control.SizeChanged,
          Sub()
            Resizes += 1
            If Resizes = 50 Then Layout.tStrip.Visible = False
          End Sub
      Next
      Dim Errors = ShowForms(
        Sub()
          For Each Tab As TabForm In {Layout, Report}
            Tab.TopLevel = False
            Tab.FormBorderStyle = FormBorderStyle.None
            Tab.Dock = DockStyle.Fill
            Host.Controls.Add(Tab)
            Tab.Show()
          Next
          Host.Show()
          PumpUntil(Function() False, 1)
          ' A report is picked as a click in its menu picks it: the menu raises ItemClicked.
          Dim Menu = Report.cbReport.DropDown
          Dim Pick = Menu.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Product Sales")
          GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(Menu, {New ToolStripItemClickedEventArgs(Pick)})
          Report.btReport.PerformClick()
          ' With no table in the view, inverting the filter has no rows to filter.
          Report.btInvert.PerformClick()
        End Sub)
      Assert.Empty(Errors)
      Assert.InRange(Resizes, 0, 40)
      Assert.Contains("{SaleID}", Texts(Layout.mnRecord))
      Assert.Contains("{DelName}", Texts(Layout.mnDelivery))
      Assert.Contains("SKU", Texts(Report.cbOptions))
      Assert.StartsWith("Sales for 0 products in GBP", Report.lbInfo.Text)
    End Using
  End Sub

  ' The older screens, which nothing opens, construct and show; a few of ILayoutFrm's joined
  ' handlers run: the per-label tick shows its image, and opening the border menus sets their
  ' ticks afresh (no frame is active, so no side and no width is ticked); the report's invert
  ' button, before any report, has nothing to filter.
  <Fact>
  Public Sub OlderLayoutAndReportScreensOpenAndRunTheirHandlers()
    Using Layout As New ILayoutFrm, Report As New IReportFrm
      Dim Unticked As Image = Nothing
      Dim Errors = ShowForms(
        Sub()
          Layout.Show()
          Report.Show()
          PumpUntil(Function() False, 0.5)
          Unticked = Layout.mnPerLabel.Image
          Layout.mnPerLabel.Checked = True
          Layout.mnBdrLeft.Checked = True
          Layout.msBdr3mm.Checked = True
          Layout.mnBdrStyle.ShowDropDown()
          Layout.mnBdrWidth.ShowDropDown()
          PumpUntil(Function() False, 0.2)
          Layout.mnBdrWidth.HideDropDown()
          Layout.mnBdrStyle.HideDropDown()
          Report.btInvert.PerformClick()
        End Sub)
      Assert.Empty(Errors)
      Assert.True(Layout.Visible And Report.Visible)
      Assert.NotSame(Unticked, Layout.mnPerLabel.Image)
      Assert.False(Layout.mnBdrLeft.Checked)
      Assert.True(Layout.mnBdrNone.Checked)
      Assert.False(Layout.msBdr3mm.Checked)
    End Using
  End Sub

  ' A label's fields are filled from the record in the order PrintLayoutCls.FillLabel fills
  ' them: record, contact, invoice, carrier and status fields first, then the expression fields,
  ' which so can work on the record's values. The sender's own country is left off the address.
  <Fact>
  Public Sub InvoiceLabelIsFilledFromTheRecord()
    Dim Saved = Gbl.SenderCountry
    Gbl.SenderCountry = "United Kingdom"
    Try
      Dim Rec = Sale("S100", Today, "GBP", Item("W1", 2, 10D), Item("G1", 1, 2.5D))
      Dim Html = "<div>{SaleID}<br>{DelAddress}</div><div>{ItemList}</div><div>{Symbol}{InvTotal}</div>" &
                 "<div>{If({ItemCount} &gt; 2,'Large letter','Letter')}</div>"
      ReplaceDefaults(Rec)
      ReplaceRecord(Rec, Html)
      ReplaceGroup(Rec.PrintGroup, Html)
      ReplaceContact(Rec.Customer, "{Cus", Html)
      ReplaceContact(Rec.Delivery, "{Del", Html)
      ReplaceInvoice(Rec.Invoice, Html)
      ReplaceCarrier(Rec.Carrier, Html)
      ReplaceStatus(Rec.Status, Html)
      ReplaceItemList(Rec.Invoice.Items, Html)
      FieldsMod.ReplaceExpression(Html)
      Assert.Equal("<div>S100<br>Ann Smith<br>1 High St<br>Leeds<br>LS1 1AA<br></div>" &
                   $"<div>2 x{ChrW(160)}Title W1<br>1 x{ChrW(160)}Title G1</div><div>£12.50</div><div>Large letter</div>", Html)
    Finally
      Gbl.SenderCountry = Saved
    End Try
  End Sub

  ' A CN22 names the first five items; the rest are "Other Items", valued at what is left of
  ' the declared (discounted) item value, shipping not counted.
  <Fact>
  Public Sub CustomsOtherItemsTakeTheRestOfTheDeclaredValue()
    Dim Rec = Sale("S200", Today, "GBP", Item("A", 1, 10D), Item("B", 1, 10D), Item("C", 1, 10D), Item("D", 1, 10D), Item("E", 1, 10D), Item("F", 1, 10D))
    Rec.Invoice.Total += 3.5D
    Dim Args As Object() = {Rec.Invoice, False, 0D, 1D, "", "", ""}
    GetType(PrintLayoutCls).GetMethod("GetCNItems", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(New PrintLayoutCls, Args)
    Assert.EndsWith("1 x Other Items", CStr(Args(4)))
    Assert.EndsWith("<br>" & fDec2(10D), CStr(Args(6)))
  End Sub

  ' A barcode frame becomes a background image of the frame's text, drawn at twice the
  ' frame's size into the temp folder; a 1D code stretches over the frame with autofit, a 2D code
  ' is always shown whole.
  <Theory>
  <InlineData("code128", ZXing.BarcodeFormat.CODE_128, "cover")>
  <InlineData("codeQR", ZXing.BarcodeFormat.QR_CODE, "contain")>
  Public Sub BarcodeFrameShowsItsTextAsAnImage(Scheme As String, Format As ZXing.BarcodeFormat, Size As String)
    CreateAppFolders()
    Dim Style As New Mock(Of IHTMLStyle)
    Style.SetupAllProperties()
    Style.As(Of IBackgroundSize).SetupAllProperties()
    Dim Rect As New Mock(Of IHTMLRect)
    Rect.SetupAllProperties()
    Rect.Object.right = 150
    Rect.Object.bottom = 60
    Dim Frame As New Mock(Of IHTMLElement2)
    Frame.SetupAllProperties()
    Frame.Setup(Function(f) f.getAttribute(It.IsAny(Of String), It.IsAny(Of Integer))).Returns(DBNull.Value)
    Frame.Setup(Function(f) f.getAttribute("barcode", It.IsAny(Of Integer))).Returns(Scheme)
    Frame.Setup(Function(f) f.getAttribute("autofit", It.IsAny(Of Integer))).Returns("true")
    Frame.Setup(Function(f) f.style).Returns(Style.Object)
    Frame.Setup(Function(f) f.getBoundingClientRect).Returns(Rect.Object)
    Frame.Object.innerText = " A0000123 "

    LayoutMod.GetImageBarcode(Frame.Object)

    Assert.Equal("", Frame.Object.innerText)
    Assert.Equal(Size, CType(Style.Object, IBackgroundSize).backgroundSize)
    Dim File = New Uri(Style.Object.backgroundImage.Split("'"c)(1)).LocalPath
    Assert.StartsWith(FileMod.TempFolder, File)
    Using Image As New Bitmap(File)
      Assert.Equal(New Size(300, 120), Image.Size)
      Dim Result = New ZXing.BarcodeReader().Decode(Image)
      Assert.Equal(Format, Result.BarcodeFormat)
      Assert.Equal("A0000123", Result.Text)
    End Using
  End Sub

  ' A barcode font frame over an item list sets each line's code in the font, the quantity
  ' before " x " left as text; a line without one is a code too (it once stopped the print).
  <Fact>
  Public Sub FontBarcodeFrameSetsEachCodeInTheFont()
    Dim Style As New Mock(Of IHTMLStyle)
    Style.SetupAllProperties()
    Dim Frame As New Mock(Of IHTMLElement)
    Frame.SetupAllProperties()
    Frame.Setup(Function(f) f.getAttribute(It.IsAny(Of String), It.IsAny(Of Integer))).Returns(DBNull.Value)
    Frame.Setup(Function(f) f.getAttribute("barcode", It.IsAny(Of Integer))).Returns("3 of 9 Wide")
    Frame.Setup(Function(f) f.style).Returns(Style.Object)
    Frame.Object.innerText = "2 x AB 1" & vbCrLf & "CD2"

    LayoutMod.ReplaceBarcode(Frame.Object)

    Assert.Equal("2 x <span style=""font-family:'3 of 9 Wide'"">!AB_1!</span><br>" &
                 "<span style=""font-family:'3 of 9 Wide'"">!CD2!</span><br>", Frame.Object.innerHTML)
  End Sub

  ' The product sales report totals each product's sales within the dates and currency
  ' asked for, from the weekly archive files.
  <Fact>
  Public Sub ProductSalesReportIsBuiltFromTheArchive()
    CreateAppFolders()
    SelectReportsTab()
    Dim Day As New Date(2001, 3, 14)
    WriteRecords(ArchiveFolder() & YearWeekName(Day) & ".records", {
      Sale("R1", Day, "GBP", Item("SKU-A", 2, 10D), Item("SKU-B", 1, 5D)),
      Sale("R2", Day.AddHours(3), "GBP", Item("SKU-A", 3, 15D)),
      Sale("R3", Day, "USD", Item("SKU-C", 1, 9D)),
      Sale("R4", Day.AddDays(-1), "GBP", Item("SKU-D", 1, 9D))})
    Dim Report As New ReportCls With {.Name = "Product Sales", .Option = "SKU", .Currency = "GBP",
                                      .FromDate = Day, .ToDate = Day, .Find = ""}
    Report.GetFileList()
    Assert.True(ReportMod.CreateProductSales(Report))

    Dim Html = Report.ReportHtml
    Assert.StartsWith("Sales for 2 products in GBP", Report.Title)
    Assert.Contains("<td xml=sku class=tc>SKU-A<td xml=location class=tc><td xml=quantity class=tc>5<td xml=total class=tr>25.00</tr>", Html)
    Assert.Contains("<td xml=sku class=tc>SKU-B<td xml=location class=tc><td xml=quantity class=tc>1<td xml=total class=tr>5.00</tr>", Html)
    Assert.DoesNotContain("SKU-C", Html)
    Assert.DoesNotContain("SKU-D", Html)
    Assert.Equal(2, Report.SortIndex)
  End Sub

  ' The VAT on sales report puts a sale's nett within the UK under UK nett and one to another
  ' EC country under EC nett; a Northern Ireland sender charges VAT on both.
  <Fact>
  Public Sub VATReportSplitsUKAndECNett()
    Dim Saved = Gbl.SenderCountry
    Gbl.SenderCountry = "Northern Ireland"
    Try
      CreateAppFolders()
      SelectReportsTab()
      Dim Day As New Date(2001, 4, 11)
      Dim ToFrance = Sale("V2", Day, "GBP", Item("SKU-F", 1, 24D))
      ToFrance.Delivery.Address = $"Jean Dupont{vbCrLf}1 Rue Neuve{vbCrLf}75001 Paris{vbCrLf}FRANCE"
      WriteRecords(ArchiveFolder() & YearWeekName(Day) & ".records", {Sale("V1", Day, "GBP", Item("SKU-U", 1, 12D)), ToFrance})
      Dim Report As New ReportCls With {.Name = "VAT on Sales", .Currency = "GBP", .FromDate = Day, .ToDate = Day, .Find = ""}
      Report.GetFileList()
      Assert.True(ReportMod.CreateVATonSales(Report))

      Dim Html = Report.ReportHtml
      Assert.Contains("<td xml=country class=tc>GB<td xml=gross class=tr>12.00<td xml=intgross class=tr>0.00<td xml=zero class=tr>0.00<td xml=uknett class=tr>10.00<td xml=ecnett class=tr>0.00", Html)
      Assert.Contains("<td xml=country class=tc>FR<td xml=gross class=tr>24.00<td xml=intgross class=tr>0.00<td xml=zero class=tr>0.00<td xml=uknett class=tr>0.00<td xml=ecnett class=tr>20.00", Html)
    Finally
      Gbl.SenderCountry = Saved
    End Try
  End Sub

  ' {Ev()} and {If()} fields: the value takes the field's place, HTML entities of the layout
  ' decoded first; a failing expression shows the error and where it was found instead, also
  ' when that is at its very end (the five characters shown once ran past a short expression).
  <Fact>
  Public Sub ExpressionFieldsShowTheirValueOrError()
    Dim Text = "{Ev(2 * 3)}|{If('a' = 'b','same','differ')}|{Ev(2 &lt; 3)}|{Ev(1/0)}|{Ev(1 +)}|{Ev(Foo(1))}"
    FieldsMod.ReplaceExpression(Text)
    Assert.Equal("6|differ|True|Division by zero: /0...|Syntax error: ...|Type mismatch: 'Foo': Foo(1...", Text)
  End Sub

  ' Contact and item fields: an address abroad keeps its country; an item without an HS name
  ' gives its title cut to 50 characters; name lists leave out the quantities item lists give;
  ' a tracking link field becomes the carrier's tracking address.
  <Fact>
  Public Sub FieldsFollowTheirRules()
    Dim Saved = Gbl.SenderCountry
    Gbl.SenderCountry = "United Kingdom"
    Try
      Dim Contact As New ContactStruct With {.Address = $"Jean Dupont{vbCrLf}Paris{vbCrLf}FRANCE"}
      Dim Text = "{CusAddress}"
      ReplaceContact(Contact, "{Cus", Text)
      Assert.Equal("Jean Dupont<br>Paris<br>FRANCE", Text)

      Dim Long1 = Item("L1", 1, 1D)
      Long1.Title = New String("x"c, 60)
      Text = "{HSName}"
      ReplaceItem(Long1, Text)
      Assert.Equal(50, Text.Length)

      Dim Items = {Item("A", 2, 1D), Item("B", 1, 1D)}
      Assert.Equal("A<br>B", ItemNames(Items, "{Sku}"))
      Assert.Equal($"2 x{ChrW(160)}A<br>1 x{ChrW(160)}B", ItemList(Items, "{Sku}"))

      Dim Carrier As New CarrierStruct With {.Name = "Royal Mail", .TrackNo = "AB123"}
      Text = "<a href='about:{TrackLink}'>{TrackText}</a>"
      ReplaceCarrier(Carrier, Text)
      Assert.Equal($"<a href='{Carrier.TrackUrl}'>You can track your parcel online here:</a>", Text)
    Finally
      Gbl.SenderCountry = Saved
    End Try
  End Sub

End Class

''' <summary> The CSS background size the layout code sets late bound on a frame's style. </summary>
Public Interface IBackgroundSize
  Property backgroundSize As String
End Interface
