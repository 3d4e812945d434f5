Imports mshtml
Imports System.Text
Imports GarteFen.PackingPartnerV3.PrintMod

''' <summary>
''' The class turns print records into one HTML document and then cuts it into printed pages. Every
''' list uses the same layout: each printable unit is a hidden tbody, placed between the
''' &lt;!--ROWS--&gt; and &lt;!--ENDROWS--&gt; markers of a table with id "table".
''' </summary>
Public Class PrintListCls
    '/// Properties, Declarations /////////////////////////////////////////////

    Public WithEvents Printer As New PrintDlg
    Public PrintType As PrintMod.PrintTypeEnum
    ''' <summary>
    ''' HtmlHead runs up to and including the &lt;!--ROWS--&gt; marker, and HtmlFoot runs from
    ''' &lt;!--ENDROWS--&gt; to the end. Every page wraps its rows between these two strings.
    ''' </summary>
    Public HtmlHead, HtmlFoot As String
    Public ListHtml As String
    Dim Body As HTMLBody
    ''' <summary>
    ''' The live table element in the printer's document. PrintPage shows, measures and removes its
    ''' sections. The Create methods each declare a local Table StringBuilder that hides this field.
    ''' </summary>
    Dim Table As mshtml.HTMLTable
    ''' <summary>
    ''' PrintPage tests the bottom of the table against this height to decide whether a section
    ''' still fits on the page.
    ''' </summary>
    Dim PageHigh As Integer
    ''' <summary>
    ''' These give the "n to m of total" range in each page subtitle. RowCount is one less than the
    ''' number of sections, so the subtitle adds 1 back.
    ''' </summary>
    Dim RowFirst, RowLast, RowCount As Integer
    Dim Row1Colour, Row2Colour, SpanColour As String
    ''' <summary>
    ''' This is a field, so the alternating row colours carry on across page breaks instead of
    ''' restarting on each page.
    ''' </summary>
    Dim RowToggle As Boolean
    ''' <summary>
    ''' Holds the title of the sections on the current page. A section with a different title ends
    ''' the page and becomes the next page's title.
    ''' </summary>
    Dim PageTitle As String

    ''' <summary>
    ''' Holds the running invoice total for one currency, for the optional sales-values line of the
    ''' packing list.
    ''' </summary>
    Private Structure ValueStruct
        Dim Value As Decimal
        Dim Currency As String
    End Structure

    '/// Public Methods ////////////////////////////////////////////////////////

    Public Sub PrintList(Optional ByVal SetFile As String = "", Optional ByVal Checked As Boolean = False)
        'show print dialog, set title, path, and header and print
        With Printer
            ' The ConfirmList case below turns this back off, so that list never offers the
            ' selected-only option.
            .chSelected.Enabled = Checked
            Select Case PrintType
                Case PrintTypeEnum.PackingList
                    .chReverse.Enabled = True
                    .Text = "Print Packing List"
                    ' Each known list type replaces any SetFile passed in with its own settings
                    ' file. The caller's value is only used when PrintType matches no case.
                    SetFile = DataFolder & "packing.printset"
                Case PrintTypeEnum.PickingList
                    .chReverse.Enabled = False
                    .Text = "Print Picking List"
                    SetFile = DataFolder & "picking.printset"
                Case PrintTypeEnum.PostalRecord
                    .chReverse.Enabled = True
                    .Text = "Print Postal Record"
                    SetFile = DataFolder & "postal.printset"
                Case PrintTypeEnum.ConfirmList
                    .chReverse.Enabled = False
                    .chSelected.Enabled = False
                    .Text = "Print Confirm List"
                    SetFile = DataFolder & "confirm.printset"
            End Select
            ' Saved settings are loaded before the dialog opens and written back afterwards, so
            ' each list type remembers its own last choices.
            If SetFile > "" Then .Settings = ReadSettings(SetFile)
            .Print(False, True)
            If SetFile > "" Then WriteSettings(SetFile, .Settings)
        End With
    End Sub

    '/// Private Methods /////////////////////////////////////////////////////////

    Private Sub CreateConfirmList()
        Dim s As New StringBuilder
        Dim Row As HTMLTableRow
        Dim Rows As IHTMLElementCollection

        ' Takes its rows from the "rows" element of the printer's existing document rather than
        ' from PrintRecs.
        Rows = Printer.PrintDoc.getElementById("rows").rows

        Prg.Start("Creating confirm list...")
        Prg.Maximum = Rows.length

        s.AppendLine(("<html unselectable=on><head>" &
                     "<style type='text/css'>" &
                     "body,td,th,div{font:{font}}" &
                     "body{margin:0;padding:0}" &
                     "table{width:100%;border-collapse:collapse}" &
                     "tr{vertical-align:top}" &
                     "td{border:1px solid black;padding:1px}" &
                     ".tc{text-align:center}" &
                     ".tt{border:none;text-align:right}" &
                     ".tn{border:none}" &
                     ".tr{text-align:right}" &
                     ".pr{padding-right:3px}" &
                     ".igm{font-weight:bold}" &
                     ".ito{font-weight:bold}" &
                     ".ivo{color:darkred}" &
                     "</style></head>" &
                     "<body style='pointer-events:none;{margin}'><div id=frame>" &
                     "<div id=title style='text-align:center;font-weight:bold'>{title}</div>").Replace("{font}", ListFont))

        s.AppendLine("<table id=table style=width: 100%;background-color:white><!--ROWS-->")
        For Each Row In Rows
            ' Each source row goes into its own hidden tbody, so PrintPage treats every row as an
            ' indivisible unit when it fills pages.
            s.AppendLine(String.Format("<tbody style=display:none>{0}</tbody>", CType(Row, DispHTMLTableRow).outerHTML))
        Next
        s.AppendLine("<!--ENDROWS--></table>" &
              "<div id=footer style='text-align:center;font-weight:bold'>page {page} of {pages}</div>" &
              "</div></body></html>")
        ListHtml = s.ToString
    End Sub

    Private Sub CreatePackingList()
        Dim DList As New StringBuilder
        Dim Table As New StringBuilder
        Dim Row As New StringBuilder
        Dim Values() As ValueStruct = {}
        Dim CurrentGroup As String = ""

        ' An Images value of "None" drops the image column. Any other value is used as the CSS
        ' width of that column.
        Dim imageSize As String = Ini.Str("PackingList", "Images", "20mm")
        Dim DeliveryCol As Boolean = Ini("PackingList", "Delivery", True)
        Dim AddressCol As Boolean = Ini("PackingList", "Address", False)
        Dim ImageCol As Boolean = (imageSize <> "None")
        Dim CodeTable As Boolean = Ini("PackingList", "CodeTable", True)
        Dim InvoiceTotals As Boolean = Ini("PackingList", "Totals", False)
        Dim MetricLine As Boolean = Ini("PackingList", "Metrics", True)
        Dim DetailCol As Boolean = Ini("PackingList", "Details", False)
        Dim NotesLines As Boolean = Ini("PackingList", "Notes", True)
        Dim CarrierCol As Boolean = Ini("PackingList", "Carrier", True)

        ' The totals, metrics and notes cells span every column. With the image column that is 6
        ' columns, without it 5.
        Dim ColSpan As Integer = If(ImageCol, 6, 5)
        ' Sums the quantities of all items on all records, for the "- n items" line at the end.
        Dim Total As Decimal
        Dim iValue As Integer

        Prg.Start("Creating packing list...")
        Prg.Maximum = Printer.PrintRecs.Length

        DList.Append(("<html unselectable=on><head>" &
                     "<style type='text/css'>" &
                     "body,td,th,div{font:{font}}" &
                     "body{margin:0;padding:0}" &
                     "table{width:100%;border-collapse:collapse}" &
                     "tr{vertical-align:top}" &
                     "td{border:1px solid black;padding:1px}" &
                     ".tc{text-align:center}" &
                     ".tt{border:none;text-align:right}" &
                     ".tn{border:none}" &
                     ".tr{text-align:right}" &
                     ".pr{padding-right:3px}" &
                     ".igm{font-weight:bold}" &
                     ".ito{font-weight:bold}" &
                     ".ivo{color:darkred}" &
                     "</style></head>" &
                     "<body style='pointer-events:none;{margin}'><div id=frame>" &
                     "<div id=title style='text-align:center;font-weight:bold'>{title}</div>").Replace("{font}", ListFont))

        ' BeginPrint finds this table by id="table", and splits HtmlHead off just after the
        ' <!--ROWS--> marker.
        DList.AppendLine("<table id=table style='background-color:white'><!--ROWS-->")

        'create a row for each cell in list
        For Each Rec As RecordStruct In Printer.PrintRecs
            If Rec.PrintGroup.Title <> CurrentGroup Then
                CurrentGroup = Rec.PrintGroup.Title
            End If
            ReplaceDefaults(Rec)

            ' The doubled braces come out as a literal {subtitle}. For example, group "A" gives
            ' the title "PACKING LIST A<br>{subtitle}". PrintPage puts this title into {title},
            ' then replaces {subtitle} with the print date and row range.
            Table.AppendFormat("<tbody style=display:none title='PACKING LIST {0}<br>{{subtitle}}'><tr>", CurrentGroup)

            ' When InvokeReturn returns True, none of the built-in cells are written, and only
            ' what that call added to Table is used for this record.
            If Not InvokeReturn("Print_CreatePackingRow", Rec, Table, False) Then

                If DeliveryCol Then
                    Table.AppendFormat("<td><div style='font-weight:bold;color:darkred' title='Group'>{0}</div><div title='Delivery address'>{1}</div>",
                                       Rec.GroupText, Fmt.CollapseAddress(Rec.Delivery.Address).Replace(vbNewLine, "<br>"))
                    If AddressCol Then
                        Table.AppendFormat("<div style='border-top:1px solid black;margin-top:2px;color:darkred' title='Customer Address'>{0}</div>",
                                  Fmt.CollapseAddress(Rec.Customer.Address).Replace(vbNewLine, "<br>"))
                    End If
                    Table.Append("</td>")
                End If
                If DetailCol Then
                    Table.AppendFormat("<td><div style='font-weight:bold' title='SaleID'>{0}</div>" &
                                       "<div title='Serial No'>{1}</div>" &
                                       "<div title='Sale Date'>{2}</div>" &
                                       "<div style='font-weight:bold' title='Carrier'>{3}</div>" &
                                       "<div title='Extra Codes'>{4}</div>" &
                                       "<div title='BuyerID'>{5}</div>" &
                                       "<div title='Phone'>{6}</div></td>",
                                       Rec.SaleID.Replace("||", ", "),
                                       Rec.Serial.Replace("||", ", "),
                                       FmtDate(Rec.SaleDate, DateFormatEnum.Medium),
                                       If(CarrierCol, CarrierMethod(Rec.Carrier), Rec.ShipMethod),
                                       ShipExtraLine(Rec),
                                       Rec.BuyerID,
                                       Rec.Delivery.Phone)
                End If

                Table.Append("<td style='padding-bottom:3px'><table style='margin:-2px -2px 0 -2px;width:100%' title='Products'>")

                ' Each item gets its own nested tbody. PrintPage can then split one record across
                ' pages item by item.
                For Each Item As ItemStruct In Rec.Invoice.Items
                    Row.Length = 0
                    ' An item whose Index is truthy starts hidden ("none"). Other items start as
                    ' "inline". PrintPage later shows and measures both kinds.
                    Row.AppendFormat("<tbody style=display:{0}><tr>" &
                                     "<td colspan=3>" &
                                         "<div class=ito title='Title' style='word-break:break-all'>{2}</div>" &
                                         "<div title='Product'>{1}</div>" &
                                         "<div class=icm title='Comment'>{3}</div></td>",
                                             If(Item.Index, "none", "inline"),
                                             ProductDiv(Item), Item.Local, Item.Comment)

                    If ImageCol Then Row.AppendFormat("<td rowspan=2 style=width:{0};text-align:center title='Image'>{1}</td>", imageSize, ImagesMod.PrintImg(Item.Image, imageSize))
                    If (Item.Quantity > 1) AndAlso Gbl.EnhanceQuantity Then
                        ' The cell width in em is the number of digits plus one. For example,
                        ' quantity 12 gives 3em. The enhQty span is only written for quantities
                        ' above 1 when EnhanceQuantity is on.
                        Row.AppendFormat("<td rowspan=2 class=tc style='width:{0}em;vertical-align:middle'>" &
                                         "<span id=enhQty style='font-weight:bold;font-size:150%' title='Qty'>{2}</span></td>",
                                         Item.Quantity.ToString.Length + 1, Item.Quantity.ToString.Length + 1, Item.Quantity)
                    Else
                        Row.AppendFormat("<td rowspan=2 class=tc style='width:{0}em;vertical-align:middle'>" &
                                         "<span style='font-weight:bold;font-size:150%' title='Qty'>{1}</span></td>",
                                         Item.Quantity.ToString.Length + 1, Item.Quantity)
                    End If
                    Row.Append("<td rowspan=2 class=tc style='width:7%;padding-right:2px;border-right:0' title='Packed'>PACKED</td>" &
                                   "</tr>")
                    ' With CodeTable, location, SKU and code each get a 25% cell. Without it, they
                    ' share one spanning cell, separated by non-breaking spaces.
                    If CodeTable Then
                        Row.AppendFormat("<tr style='word-break:break-all' title='Codes'>" &
                                             "<td width=25% title='Location'>{0}" & ChrW(160) & "</td>" &
                                             "<td width=25% title='SKU'>{1}" & ChrW(160) & "</td>" &
                                             "<td width=25% title='Code'>{2}" & ChrW(160) & "</td></tr>" &
                                             "</tbody>",
                                             Item.Location, Item.SKU, Item.Code)
                    Else
                        Row.AppendFormat("<tr style='overflow-wrap:break-word'>" &
                                         "<td title='codes' colspan=3 class=ito>" &
                                         "<span title='Location'>{0}</span>" & ChrW(160) &
                                         "<span title='SKU'>{1}</span>" & ChrW(160) &
                                         "<span title='Code'>{2}</span></td>",
                                         Item.Location, Item.SKU, Item.Code)
                    End If
                    InvokeScript("Print_AmendPackingItem", Item, Row)

                    Table.Append(Row.ToString)
                    Total += Item.Quantity
                Next

                ' The footer tbody holds the optional totals, metrics and notes rows. Like every
                ' nested tbody, it starts hidden, so it is paginated with the items.
                Table.AppendFormat("<tbody style=display:none><tr>" &
                                   "<td class=tt colspan={0}>", ColSpan)
                If InvoiceTotals Then
                    Table.AppendFormat("SubTotal:{0}  ", Rec.Invoice.SubTotal.fCur2)
                    ' Charge, discount and carriage are only listed when their value is non-zero.
                    ' Carriage turns red when the carrier has NoShipTax set.
                    If Rec.Invoice.Charge Then Table.AppendFormat("Charges:{0}  ", Rec.Invoice.Charge.fCur2)
                    If Rec.Invoice.Discount Then Table.AppendFormat(" Discount:{0}  ", Rec.Invoice.Discount.fCur2)
                    If Rec.Invoice.Carriage Then Table.AppendFormat("<span style='color:{0}'> Carriage: {1}  </span>", If(Rec.Carrier.NoShipTax, "red", "auto"), Rec.Invoice.Carriage.fCur2)
                    Table.AppendFormat("Tax({0}%):{1}  Total:{2} {3}</td></tr>",
                                       Rec.Invoice.TaxRate, Rec.Invoice.TaxTotal.fCur2, Rec.Invoice.Total.fCur2, Rec.Invoice.Currency)
                End If
                If MetricLine Then Table.AppendFormat("<tr><td class=tt colspan={0}>{1}</td></tr>", ColSpan, MetricSpan(Rec))
                If NotesLines Then Table.AppendFormat("<tr>" &
                               "<td colspan={0} title='Notes' class='tn' style='color:darkred'>" &
                               "<div title='Buyer 1'>{1}</div>" &
                               "<div title='Buyer 2'>{2}</div>" &
                               "<div title='Seller 1'>{3}</div>" &
                               "<div title='Seller 2'>{4}</div>" &
                               "<div title='Notation'>{5}</div></td></tr>",
                       ColSpan, ToView(Rec.BuyerNotes1), ToView(Rec.BuyerNotes2), ToView(Rec.SellerNotes1), ToView(Rec.SellerNotes2), Rec.Status.Notation)

                Table.AppendLine("</tbody>" &
                                 "</table></td>")

                InvokeScript("Print_AmendPackingRow", Rec, Table)

            End If

            ' The finished record is closed and appended to the document. Table is then emptied so
            ' the next record starts fresh.
            DList.AppendLine(Table.ToString & "</tr>" &
                 "<td colspan=3 style=border:0></td>" &
                 "</tr>" &
                 "</tbody>")
            Table.Length = 0

            Prg.IncValue()
            ' When Cancel.Check is true, the method exits before ListHtml is set, so ListHtml
            ' keeps whatever value it had before.
            If Cancel.Check Then Exit Sub
        Next

        DList.AppendLine("<!--ENDROWS--></table>" &
              "<div id=footer style='text-align:center;font-weight:bold'>page {page} of {pages}</div>" &
              "</div></body></html>")

        If Ini("PackingList", "SalesValue", False) Then
            For Each Rec In Printer.PrintRecs
                ' Finds the slot for this currency. If no slot matches, the loop ends with iValue
                ' equal to Values.Length. The same happens when the array is empty, since UBound
                ' is -1 and the loop body never runs.
                For iValue = 0 To UBound(Values)
                    If (Values(iValue).Currency = Rec.Invoice.Currency) Then
                        Values(iValue).Value += Rec.Invoice.Total
                        Exit For
                    End If
                Next
                ' A new currency gets a new slot. For example, invoices in GBP 10, EUR 5 and GBP 7
                ' give the line "GBP=17 EUR=5".
                If iValue = Values.Length Then
                    Resize(Values, iValue, False)
                    Values(iValue).Currency = Rec.Invoice.Currency
                    Values(iValue).Value = Rec.Invoice.Total
                End If
                If Cancel.Check Then Exit Sub
            Next

            DList.Append("- Sales Values: ")
            For Each vValue As ValueStruct In Values
                DList.Append(vValue.Currency & "=" & vValue.Value.fCur2 & ChrW(160))
            Next
        End If
        If Ini("PackingList", "ItemCount", True) Then DList.AppendFormat("- {0} items", Total)

        DList.Append("</div></div></body></html>")
        ListHtml = DList.ToString
    End Sub

    Private Sub CreatePickingList()
        Dim Matched As Boolean
        Dim Total, GrandTotal As Decimal
        Dim i As Integer
        Dim Items() As ItemStruct = {}
        Dim DList As New StringBuilder
        Dim Table As New StringBuilder

        Dim imageSize As String = Ini.Str("PickingList", "Images", "20mm")
        Dim ImageCol As Boolean = (imageSize <> "None")
        Dim MeasuresCol As Boolean = Ini("PickingList", "Measures", False)
        ' GroupField picks which item field merges items into one picking line. A value of
        ' "Script" hands the comparison to Print_GroupPickingItem.
        Dim GroupField As String = Ini.Str("PickingList", "Group", "Title")
        Dim SortField As String = Ini.Str("PickingList", "Sort", "Title")
        Dim Invert As Boolean = Ini("PickingList", "Invert", False)
        Dim ItemCodes As Boolean = Ini("PickingList", "ItemCodes", True)
        Dim CodeTable As Boolean = Ini("PickingList", "CodeTable", True)
        Dim CodeOrder As String = Ini.Str("PickingList", "CodeOrder", "Loc SKU Code")

        Prg.Start("Creating picking list...")
        Prg.Maximum = Printer.PrintRecs.Length

        'group items
        For Each Rec As RecordStruct In Printer.PrintRecs
            For Each Item In Rec.Invoice.Items
                ' Each item is compared with the lines collected so far. On the first match, its
                ' quantity and total are added to that line. If nothing matches, i ends at
                ' Items.Length.
                For i = 0 To UBound(Items)
                    Select Case GroupField
                        Case "Title"
                            Matched = (Items(i).FullLocal = Item.FullLocal)
                        Case "Location"
                            Matched = (Items(i).Location = Item.Location)
                        Case "Code"
                            Matched = (Items(i).Code = Item.Code)
                        Case "SKU"
                            Matched = (Items(i).SKU = Item.SKU)
                        Case "Script"
                            Matched = Print_GroupPickingItem(Items(i), Item)
                    End Select
                    If Matched Then
                        If MeasuresCol Then
                            ' Measures records each quantity that was merged in. For example,
                            ' quantities 2 then 3 give Measures "2, 3" and Quantity 5.
                            Items(i).Measures &= ", " & Item.Quantity
                        End If
                        Items(i).Quantity += Item.Quantity
                        Items(i).Total += Item.Total
                        Exit For
                    End If
                Next
                If i = Items.Length Then
                    Resize(Items, i, False)
                    ' Measures is seeded with the first quantity, so later merges can append ", n"
                    ' to it.
                    Item.Measures = Item.Quantity
                    Items(i) = Item
                End If

                ' GrandTotal counts every unit picked and is used for the "- n items" line. Total
                ' sums the item values.
                GrandTotal += Item.Quantity
                Total += Item.Total
            Next

            Prg.IncValue()
            If Cancel.Check Then Exit Sub
        Next

        'create sort text
        For i = 0 To UBound(Items)
            Select Case SortField
                Case "Title"
                    Items(i).SortText = Items(i).FullLocal
                Case "Location"
                    Items(i).SortText = Items(i).Location
                Case "Code"
                    Items(i).SortText = Items(i).Code
                Case "SKU"
                    Items(i).SortText = Items(i).SKU
                Case "Quantity"
                    ' The numbers are zero-padded so that text order matches numeric order. For
                    ' example, 5 becomes "000005.000000" and 12.5 becomes "000012.500000", so 5
                    ' sorts first.
                    Items(i).SortText = Format(Items(i).Quantity, "f6").PadLeft(13, "0"c)
                Case "Value"
                    Items(i).SortText = Format(Items(i).Total, "f6").PadLeft(13, "0"c)
                Case "Script"
                    Items(i).SortText = Print_SortPickingRow(Items(i))
            End Select
        Next

        'Sort items
        SortItems(Items, Invert)

        DList.Append(("<html unselectable=on><head>" &
                     "<style type='text/css'>" &
                     "body,td,th,div{font:{font}}" &
                     "body{margin:0;padding:0}" &
                     "table{width:100%;border-collapse:collapse}" &
                     "tr{vertical-align:top}" &
                     "td{border:1px solid black;padding:1px}" &
                     ".tc{text-align:center}" &
                     ".tt{border:none;text-align:right}" &
                     ".tn{border:none}" &
                     ".tr{text-align:right}" &
                     ".pr{padding-right:3px}" &
                     ".igm{font-weight:bold}" &
                     ".ito{font-weight:bold}" &
                     ".ivo{color:darkred}" &
                     "</style></head>" &
                     "<body style='pointer-events:none;{margin}'><div id=frame>" &
                     "<div id=title style='text-align:center;font-weight:bold'>{title}</div>").Replace("{font}", ListFont))

        DList.AppendLine("<table id=table style='background-color:white'><!--ROWS-->")
        For Each Item In Items
            ' The title uses plain braces because Append does no formatting. PrintPage replaces
            ' the literal {subtitle}.
            Table.Append("<tbody style='display:none' title='PICKING LIST <br>{subtitle}'><tr>")
            If Not InvokeReturn("Print_CreatePickingRow", Item, Table, False) Then
                If ImageCol Then Table.AppendFormat("<td title='Image' rowspan=2 style=width:{0};text-align:center>{1}</td>", imageSize, ImagesMod.PrintImg(Item.Image, imageSize))
                ' When MeasuresCol is on, the quantity cell shows the per-order breakdown from
                ' Measures instead of the summed Quantity.
                Table.AppendFormat("<td rowspan=2 class=tc style=width:10%;vertical-align:middle><span title='Quantity' style='font-size:150%;font-weight:bold'>{0}</span></td>" &
                                         "<td colspan=3><div title='Title' style='overflow-wrap:break-word'>{1}</div><div style='font-size:125%'>{2}</div></td>" &
                                         "<td title='Picked' rowspan=2 class=tc style=width:5%>PICKED</td></tr>",
                                         If(MeasuresCol, Item.Measures, Item.Quantity), Item.Local, ProductDiv(Item))

                If ItemCodes Then
                    Dim sRow As String
                    If CodeTable Then
                        ' The even placeholders fill the title attributes and the odd ones fill
                        ' the values. The Select below picks the order of the three codes.
                        sRow = "<tr style='overflow-wrap:break-word'>" &
                               "<td title='{0}' class=ito style=width:30%>{1}</td>" &
                               "<td title='{2}' class=ito style=width:30%>{3}</td>" &
                               "<td title='{4}' class=ito style=width:30%>{5}</td>"
                    Else
                        sRow = "<tr style='overflow-wrap:break-word'>" &
                               "<td title='codes' colspan=3 class=ito>" &
                               "<span title='{0}'>{1}</span>" & ChrW(160) &
                               "<span title='{2}'>{3}</span>" & ChrW(160) &
                               "<span title='{4}'>{5}</span></td>"
                    End If
                    ' A CodeOrder value other than these three writes no code row at all.
                    Select Case CodeOrder
                        Case "Loc SKU Code"
                            Table.AppendFormat(sRow, "Location", Item.Location, "SKU", Item.SKU, "Code", Item.Code)
                        Case "SKU Code Loc"
                            Table.AppendFormat(sRow, "SKU", Item.SKU, "Code", Item.Code, "Location", Item.Location)
                        Case "Code Loc SKU"
                            Table.AppendFormat(sRow, "Code", Item.Code, "Location", Item.Location, "SKU", Item.SKU)
                    End Select
                End If
            End If
            Table.AppendLine("</tr>" &
                 "<td colspan=3 style=border:0></td>" &
                 "</tr>" &
                 "</tbody>")

            Print_AmendPickingRow(Item, Table)
            DList.AppendLine(Table.ToString)
            ' Table is emptied after each item. Print_AppendPickingRow below therefore starts from
            ' an empty builder, and only what it writes is added after the last item.
            Table.Clear()

            Prg.IncValue()
            If Cancel.Check Then Exit Sub
        Next
        Print_AppendPickingRow(Table)
        DList.AppendLine(Table.ToString)

        DList.AppendLine("<!--ENDROWS--></table>" &
               "<div id=footer style='text-align:center;font-weight:bold'>page {page} of {pages}</div>" &
               "</div></body></html>")

        If Ini("PickingList", "ItemCount", True) _
          Then DList.AppendFormat(" - {0} items", GrandTotal)
        DList.Append("</div></div></body></html>")
        ListHtml = DList.ToString
    End Sub

    Private Sub CreatePostalRecord()
        Dim DList As New StringBuilder
        Dim Table As New StringBuilder
        Dim Track As Boolean

        ' This title goes on every postal tbody. It has no {subtitle} placeholder, so postal pages
        ' carry no print date or row range.
        Dim Title As String = Ini.Str("PostRecord", "Title", "POSTAL RECORD")
        Dim SaleIDCol As Boolean = Ini("PostRecord", "SaleID", False)
        Dim BarcodeCol As Boolean = Ini("PostRecord", "Barcodes", True)
        Dim TracknoCol As Boolean = Ini("PostRecord", "TrackNo", False)

        Prg.Start("Creating postal record...")
        Prg.Maximum = Printer.PrintRecs.Length

        DList.Append(("<html unselectable=on><head>" &
                     "<style type='text/css'>" &
                     "body,td,th,div{font:{font}}" &
                     "body{margin:0;padding:0}" &
                     "table{width:100%;border-collapse:collapse}" &
                     "tr{vertical-align:top}" &
                     "td{border:1px solid black;padding:1px}" &
                     ".tc{text-align:center}" &
                     ".tt{border:none;text-align:right}" &
                     ".tn{border:none}" &
                     ".tr{text-align:right}" &
                     ".pr{padding-right:3px}" &
                     ".igm{font-weight:bold}" &
                     ".ito{font-weight:bold}" &
                     ".ivo{color:darkred}" &
                     "</style></head>" &
                     "<body style='pointer-events:none;{margin}'><div id=frame>" &
                     "<div id=title style='text-align:center;font-weight:bold'>{title}</div>").Replace("{font}", ListFont))

        DList.Append("<table style='border-collapse:collapse;margin-bottom:5pt'>" &
                     "<tr><td colspan=2 style=border:0;font-size:150%>")
        DList.AppendFormat("Certificate of Posting {0}</td>" &
                           "<td align=center valign=bottom>Initials</td>" &
                           "</tr>",
                           Today.ToLongDateString)
        DList.AppendFormat("<tr><td align=center width=15%>Number of items<p><span style=font-size:200%>{0}</span><p>&nbsp;</td>",
                           Printer.PrintRecs.Length)
        ' When postal.png is not in ResourceFolder, the image is still referenced but hidden with
        ' display:none.
        DList.AppendFormat("<td style='border:0;text-align:center'><img src='{0}postal.png' style='height:25mm;{1}'></td>" &
                           "<td align=center valign=bottom width=15%>PO Date Stamp</td></tr>" &
                           "</table>",
               ResourceFolder, If(FileExists(ResourceFolder & "postal.png"), "", "display:none"))

        DList.AppendLine("<table id=table style=width:100%;background-color:white><!--ROWS-->")

        'create a row for each cell in list
        For Each Rec In Printer.PrintRecs
            Table.AppendFormat("<tbody style=display:none title='{0}'><tr style='vertical-align:middle'>", Title)
            If Not InvokeReturn("Print_CreatePostalRow", Rec, Table, False) Then
                If SaleIDCol Then
                    Table.AppendFormat("<td  title='SaleID'>{0}</td>", Rec.SaleID)
                End If
                If BarcodeCol Then
                    ' The tracking id is only printed in the barcode column when the TrackNo
                    ' option is on and the carrier's TrackNo is not empty. It is printed between
                    ' "!" characters.
                    Track = TracknoCol And Rec.Carrier.TrackNo > ""
                    Table.AppendFormat("<td title='Address'>{0}</td><td title='Method'>{1}</td>" &
                                       "<td  title='Barcode' style=""width:40%;white-space:nowrap;font:28pt '3 of 9 Narrow ASCII'"">&nbsp;{2}&nbsp;</td>" &
                                       "<td  title='TrackID' style=width:5%>&nbsp;</td></tr></tbody>",
                                       Fmt.ShortAddress(Rec.Delivery.Address), Rec.Carrier.Method, If(Track, "!" & Rec.Carrier.TrackId & "!", ""))
                Else
                    ' Without the barcode column, the short address is flattened onto one line by
                    ' turning "<br>" into ", ".
                    Table.AppendFormat("<td title='Address'>{0}</td><td title='Method'>{1}</td><td style=width:5%>&nbsp;</td>",
                                       Fmt.ShortAddress(Rec.Delivery.Address).Replace("<br>", ", "), Rec.Carrier.Method)
                End If
            End If

            DList.AppendLine("</tr></tbody>" & Table.ToString)
            Table.Length = 0

            Prg.IncValue()
            If Cancel.Check Then Exit Sub
        Next

        DList.AppendLine("<!--ENDROWS--></table>" &
              "<div id=footer style='text-align:center;font-weight:bold'>page {page} of {pages}</div>" &
              "</div></body></html>")

        ListHtml = DList.ToString
    End Sub

    Friend ReadOnly Property ListFont As String
        Get
            ' This value replaces {font} in the shared style sheet of every list. The default is
            ' 10pt Arial.
            Return Ini.Str("List", "Font", "10pt Arial")
        End Get
    End Property

    Private Sub Printer_BeginPrint(ByVal Preview As Boolean) Handles Printer.BeginPrint
        ' Print_BeginPrint gets the records and the list type before any list HTML is built.
        Print_BeginPrint(Printer.PrintRecs, PrintType)

        'prepare the list
        Select Case PrintType
            Case PrintMod.PrintTypeEnum.PackingList : CreatePackingList()
            Case PrintMod.PrintTypeEnum.PickingList : CreatePickingList()
            Case PrintMod.PrintTypeEnum.PostalRecord : CreatePostalRecord()
            Case PrintMod.PrintTypeEnum.ConfirmList : CreateConfirmList()
            ' For list types without a built-in builder, the whole list comes from
            ' Print_CreateList. It is expected to set ListHtml on this instance.
            Case Else : Print_CreateList(Me)
        End Select
        If Cancel.Check Then Exit Sub

        ' The DTD is added before the printer loads the HTML, so the table is laid out by the same
        ' rules that ShowRow measures against.
        Printer.ListHtml = AddDTD(ListHtml)

        Row1Colour = Ini.Str("Colours", "Row1Colour", "")
        Row2Colour = Ini.Str("Colours", "Row2Colour", "")
        SpanColour = Ini.Str("Colours", "SpanColour", "lightyellow")

        ' GetPrintMargins returns the usable page height, which is the limit ShowRow uses.
        PageHigh = PrintMod.GetPrintMargins(Printer)
        Body = CType(Printer.Document, DispHTMLDocument).body
        Table = CType(Printer.Document, DispHTMLDocument).getElementById("table")

        With Printer.ListHtml
            ' "<!--ROWS-->" is 11 characters long, so adding 11 keeps the whole marker inside
            ' HtmlHead.
            HtmlHead = .Substring(0, .IndexOf("<!--ROWS") + 11)
            HtmlFoot = .Substring(.IndexOf("<!--ENDROWS"))
        End With

        ' The first section's title becomes the first page title. The counters are reset, so the
        ' first subtitle starts at row 1.
        PageTitle = Table.tBodies(0).title
        RowCount = Table.tBodies.length - 1
        RowFirst = 1
        RowLast = 0
        Prg.Maximum = Table.tBodies.length
    End Sub

    Private Sub Printer_EndPrint(ByVal Preview As Boolean) Handles Printer.EndPrint
        ' Previews skip the after-print hook, so Print_AfterPrint only runs after a real print.
        If Preview Then Exit Sub
        Print_AfterPrint(Printer.PrintRecs, PrintType)
    End Sub

    Private Sub Printer_PrintPage(ByRef PageHtml As String) Handles Printer.PrintPage
        ' Any COM error inside this handler is skipped, and execution carries on with the next
        ' statement.
        On Error Resume Next
        Dim rTBodys As IHTMLElementCollection = Nothing
        Dim TBody As IHTMLElement
        ' The current PageTitle fills {title} here. Its {subtitle} placeholder is filled below
        ' only when the page has content.
        Dim NewHtml As String = HtmlHead.Replace("{title}", PageTitle)
        Dim PageBody As New StringBuilder 'content for next page
        Dim RowsReplaced As Boolean = False

        ' The children are copied into a list first, so removing nodes during the loop does not
        ' change the collection being walked.
        For Each Section As HTMLTableSection In CType(Table, IHTMLElement).ChildElements.ToList
            'remove previously printed rows
            If Section.style.display = "" Then
                Section.removeNode(True)
            ElseIf Section.title <> PageTitle Then 'Do this section in NextPage
                PageTitle = Section.title
                Exit For
            ElseIf Not ShowRow(Section) Then
                Exit For
            Else
                ' Only sections with no background yet get a row colour. A split section keeps
                ' SpanColour on its later pages.
                If Section.style.backgroundColor Is Nothing Then
                    If RowToggle Then
                        Section.style.backgroundColor = Row2Colour
                    Else
                        Section.style.backgroundColor = Row1Colour
                    End If
                    RowToggle = Not RowToggle
                End If
                RowLast += 1
                rTBodys = Section.getElementsByTagName("tbody")

                'remove printed items within tbodies and replace items not fitting
                If rTBodys.length Then
                    For Each TBody In CType(rTBodys, IEnumerable).Cast(Of Object)().ToList()
                        ' Items already printed as part of a split section are removed. Otherwise
                        ' they would be printed again on the continuation page.
                        If TBody.style.display = "" Then
                            RemoveNode(TBody, True)
                        ElseIf Not ShowRow(TBody) Then 'remove on test print
                            TBody.style.display = "none"
                            Section.style.display = "inline"
                            Section.style.backgroundColor = SpanColour
                            PageBody.AppendLine(Section.outerHTML)
                            RowsReplaced = True
                            Exit For
                        Else
                            EnhanceQuantity(TBody)
                        End If
                    Next
                    ' A split section has already been appended to PageBody, so the outer loop
                    ' stops here and the section is not appended a second time.
                    If RowsReplaced Then Exit For
                End If
                'Send remaining section to NextPage
                PageBody.AppendLine(Section.outerHTML)
                Prg.IncValue()
            End If
        Next

        ' When no section fit or was left, PageHtml is not changed.
        If PageBody.Length Then
            PageHtml = NewHtml.Replace("{subtitle}", String.Format("Printed {0} {1} - {2} to {3} of {4}", Now.ToLongDateString, Now.ToShortTimeString, RowFirst, RowLast, RowCount + 1))
            PageHtml &= PageBody.ToString & HtmlFoot
            ' A split section is counted again on the next page. For example, rows 1 to 5 printed
            ' with row 5 split set RowLast to 4 and RowFirst to 5.
            RowLast -= If(RowsReplaced, 1, 0)
            RowFirst = RowLast + 1
        End If
    End Sub

    ''' <summary>
    ''' Measures the whole visible table, not just this row. Because earlier rows stay shown, the
    ''' test checks whether everything shown so far fits above PageHigh.
    ''' </summary>
    Private Function ShowRow(ByVal Row As HTMLTableSection) As Boolean
        On Error Resume Next
        With Row.style
            .display = ""
            If Table.getBoundingClientRect.bottom < PageHigh Then
                Return True
            Else
                ' The row is hidden again when it does not fit. The function then ends without
                ' Return, so it yields False.
                .display = "none"
            End If
        End With
    End Function

End Class
