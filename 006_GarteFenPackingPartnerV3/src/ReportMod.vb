' Builds HTML table reports from the sale records a ReportCls hands out through NextRecord: a
' product sales summary and a per-sale VAT breakdown. Each builder sets the header row, adds one
' row per product or sale, then sets the sort column, title and footer row on the report.
' SortProductSales and SortVATOnSales turn cell text into sort keys for the columns of those two
' tables. IncludeItem and Confined read the same Confine flags, one to filter items and one to
' describe the filter in the title. Errors are written to the log and execution resumes at the
' next statement.
Option Strict Off
Option Explicit On

Module ReportMod

    ''' <summary>
    ''' Each set flag adds its word plus ", " to the text, so Products and Shipped give "products,
    ''' shipped, ", which is then passed through TrimAll; with no flags set the text is " -
    ''' unconfined".
    ''' </summary>
    Private Function Confined(ByVal Confine As ReportCls.ConfineEnum) As String
    'Returns an account of what wheter the report is confined to by the user

        On Error Resume Next
        Dim s As String = ""

        ' Products is tested first and assigns rather than appends, because s is still empty at
        ' that point.
        If (Confine And ReportCls.ConfineEnum.Products) Then s = "products, "
        If (Confine And ReportCls.ConfineEnum.Printed) Then s += "printed, "
        If (Confine And ReportCls.ConfineEnum.Shipped) Then s += "shipped, "
        If (Confine And ReportCls.ConfineEnum.Updated) Then s += "updated, "
        ' A string comparison that is true whenever s holds any text.
        If s > "" Then
            Confined = " - confined to: " & s.TrimAll
        Else
            Confined = " - unconfined"
        End If
    End Function

    Public Function CreateProductSales(ByVal Report As ReportCls) As Boolean
    'Creates product sales reports and paints them on the browser

        On Error GoTo PROC_ERR
        ' Starts as an empty array, so UBound gives -1 and the first item skips the search loop.
        Dim p(-1) As ItemStruct
        Dim i As Int32
        Dim c As Int32

        Prg.Start("Creating product report...")

        For Each r In Report.NextRecord
            For Each Item In r.Invoice.Items
                ' Items are grouped by the field named in Report.Option, or by FullLocal when no
                ' option matches. For example, with Option "Code" and items A (qty 2), B (qty 1),
                ' A (qty 3), B is stored at index 1 and A ends at index 0 with quantity 5.
                If IncludeItem(Item, Report) Then
                    c = UBound(p)
                    For i = 0 To c
                        Select Case Report.Option
                            Case "Code" : If Item.Code = p(i).Code Then Exit For
                            Case "Location" : If Item.Location = p(i).Location Then Exit For
                            Case "SKU" : If Item.SKU = p(i).SKU Then Exit For
                            Case Else : If Item.FullLocal = p(i).FullLocal Then Exit For
                        End Select
                    Next
                    ' If the loop ran to the end without Exit For, i equals c + 1, which is
                    ' p.Length, so the item is new and is stored at index i after the Resize;
                    ' otherwise i points to the matching entry.
                    If i = p.Length Then
                        Resize(p, i, False)
                        p(i) = Item
                    Else
                        p(i).Quantity += Item.Quantity
                        p(i).Cost += Item.Cost
                        p(i).Total += Item.Total
                        p(i).TaxValue += Item.TaxValue
                    End If
                End If
                ' Cancelling leaves the function without setting its result, so it returns False
                ' and no header, title or footer is set.
                If Cancel.Check Then Exit Function
            Next
        Next

        Report.HeadRow = "<tr xml=ProductSales><th width=50% id='Title'><th width=12% id=Code><th width=12% id=SKU><th width=12% id=Location><th width=10% id=Quantity><th width=10% id='Total'></tr>"

        ' i is reused here to count the distinct products for the title.
        i = 0
        For Each Item In p
            Report.AddRow(String.Format("<tr xml=product name=selrow><td xml=title class=td>{0}<td xml=code class=tc>{1}<td xml=sku class=tc>{2}<td xml=location class=tc>{3}<td xml=quantity class=tc>{4}<td xml=total class=tr>{5:f}</tr>", System.Net.WebUtility.HtmlEncode(Item.FullLocal), System.Net.WebUtility.HtmlEncode(Item.Code), System.Net.WebUtility.HtmlEncode(Item.SKU), System.Net.WebUtility.HtmlEncode(Item.Location), Item.Quantity, Item.Total))
            i += 1
        Next

        Report.SortAToZ = True
        ' These indexes match the header columns: title 0, code 1, SKU 2, location 3, so the table
        ' starts sorted by the grouping field.
        Select Case Report.Option
            Case "Code" : Report.SortIndex = 1
            Case "Location" : Report.SortIndex = 3
            Case "SKU" : Report.SortIndex = 2
            Case Else : Report.SortIndex = 0
        End Select

        Report.Title = String.Format("Sales for {0} products in {1} - from {2} to {3} {4}", i, Report.Currency, Report.FromDate.ToShortDateString, Report.ToDate.ToShortDateString, Confined(Report.Confine))

        ' The col attributes point at column 4 (quantity) and column 5 (total) of each row, and
        ' fmt gives their number format.
        Report.FootRow = String.Format("<tr xml=totals style='background:lightyellow;padding:2px;font-weight:bold'><td colspan=4 xml=quantity class=tr>Total products for {0}<td xml=totalquantity col=4 fmt=0 class=tc><td xml=totalvalue col=5 fmt=0.00 class=tr></tr>", Report.Currency)

        Return True

PROC_ERR:
        LoggingMod.WriteError("")
        Resume Next
    End Function

    Friend Function CreateVATonSales(ByVal Report As ReportCls) As Boolean

        On Error GoTo PROC_ERR
        Dim iGross As Decimal
        Dim iNett As Decimal
        Dim iInternat As Decimal
        Dim iZero As Decimal
        Dim iUKNett As Decimal
        Dim iECNett As Decimal
        Dim iStandardTax As Decimal
        Dim iReducedTax As Decimal
        Dim st, tc As Decimal
        Dim i As Integer
        Dim StdRate As Decimal = Ini.Dec("VAT", "FlatRate", VAT.StdRate)
        Dim UseFlat As Boolean = Ini("VAT", "UseFlat", False)
        Dim cc As String = ""
        Dim c As Boolean

        ' VAT figures are only added up within a single currency, so the "ALL" choice is refused.
        If Report.Currency = "ALL" Then
            Msg.Show("VAT reports can only be created for a specific currency, please choose a currency other than 'all'.", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Return False
        End If
        If Report.UseCollect Then
            ' Choosing the second button of the Yes/No message stops the report.
            If Msg.Show("The collection date can only be used for VAT reports, if you use the cash accounting scheme.\nDo you want to continue?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button2 Then Return False
        End If

        ' The last column is labelled with the flat rate, for example "Due 16.5%", when UseFlat is
        ' set, otherwise "S+R" for standard plus reduced tax.
        Report.HeadRow = "<tr xml=VATOnSales><th id=Customer><th width=10% id='Sales ID'><th width=10% id=Date><th width=10% id=Country><th width=7% id=Gross><th width=7% id='Int Gross'><th width=7% id=Zero><th width=7% id='UK Nett'><th width=7% id='EC Nett'><th width=7% id=Standard><th width=7% id=Reduced><th width=7% id='Due " & If(UseFlat, StdRate & "%", "S+R") & "'></tr>"

        Prg.Start("Creating VAT report...")

        For Each Record In Report.NextRecord()
            ' All column sums are per sale and are cleared for each record, so every row shows
            ' only its own invoice.
            iGross = 0 : iNett = 0 : iInternat = 0 : iZero = 0 : iUKNett = 0 : iECNett = 0 : iStandardTax = 0 : iReducedTax = 0 : tc = 0
            With Record
                ' Sales for which VATApplies is false skip the breakdown and are put whole into
                ' the international column.
                If VATApplies(Record, cc, 0) Then 'Only sales within the EC are takin into acount
                    For Each Item In .Invoice.Items
                        If Item.TaxRate = 0 Then
                            iZero += Item.Total
                        Else
                            ' An item taxed below the invoice rate counts as reduced-rate; items
                            ' at or above it count as standard-rate, and both add their total to
                            ' iNett.
                            If Item.TaxRate < .Invoice.TaxRate Then 'Reduced rate
                                iNett += Item.Total
                                iReducedTax += VAT.Tax(Item.Total, Item.TaxRate)
                            Else 'Standard rate
                                iNett += Item.Total
                                iStandardTax += VAT.Tax(Item.Total, Item.TaxRate)
                            End If
                        End If
                    Next
                    'Adds the taxable charge
                    st = .Invoice.Charge - .Invoice.Discount
                    ' The charge minus the discount is taxed at the invoice rate and always
                    ' counted as standard-rate.
                    iStandardTax += VAT.Tax(st, .Invoice.TaxRate)
                    iNett += st
                    'Adds the carriage
                    If .Carrier.NoShipTax Then
                        ' When the carrier has NoShipTax set, carriage goes to the zero-rated
                        ' column and adds no tax.
                        iZero += .Invoice.Carriage
                    Else
                        iNett += .Invoice.Carriage
                        iStandardTax += VAT.Tax(.Invoice.Carriage, .Invoice.TaxRate)
                    End If
                    'Sets the UK or EC nett
                    c = ECCountries.Contains(cc & "=")
                    If c Then
                        ' The nett column is iNett with both taxes taken off; for example iNett
                        ' 120 with 20 standard tax gives 100. A country found in ECCountries as a
                        ' "code=" entry goes to the EC column, any other to the UK column.
                        iECNett = iNett - iStandardTax - iReducedTax
                    Else
                        iUKNett = iNett - iStandardTax - iReducedTax
                    End If
                    'Adds the totals
                    If UseFlat Then
                        ' The flat-rate scheme takes the tax at StdRate on the whole iNett,
                        ' ignoring the per-item rates.
                        tc = VAT.Tax(iNett, StdRate)
                    Else
                        tc = iStandardTax + iReducedTax
                    End If
                    ' Gross is the taxable nett plus the zero-rated amounts.
                    iGross = iNett + iZero
                Else
                    iInternat = .Invoice.Total
                    iGross = iInternat
                End If

                ' The date column shows the collection date (Status.DownDate) when UseCollect is
                ' set, otherwise the sale date, and the sale ID links to SaleURL.
                Report.AddRow(String.Format("<tr xml=row name=selrow><td xml=customer class=td>{0}" & _
                   "<td xml=salesid class=td><a href='{1}'>{2}</a>" & _
                   "<td xml=date class=tc>{3}<td xml=country class=tc>{4}" & _
                   "<td xml=gross class=tr>{5:f}<td xml=intgross class=tr>{6:f}<td xml=zero class=tr>{7:f}" & _
                   "<td xml=uknett class=tr>{8:f}<td xml=ecnett class=tr>{9:f}" & _
                   "<td xml=standard class=tr>{10:f}<td xml=reduced class=tr>{11:f}" & _
                   "<td xml=due class=tr>{12:f}</tr>", _
                       System.Net.WebUtility.HtmlEncode(Fmt.ShortAddress(.Customer.Address)), System.Net.WebUtility.HtmlEncode(.SaleURL), System.Net.WebUtility.HtmlEncode(.SaleID), If(Report.UseCollect, .Status.DownDate.ToShortDateString, .SaleDate.ToShortDateString), System.Net.WebUtility.HtmlEncode(cc), iGross, iInternat, iZero, iUKNett, iECNett, iStandardTax, iReducedTax, tc))
                i += 1
            End With
            ' Cancelling returns False at once, leaving the rows added so far without title or
            ' footer.
            If Cancel.Check Then Return False
        Next

        ' Column 2 is the date column, so the rows start in date order.
        Report.SortIndex = 2
        Report.SortAToZ = True
        Report.Title = String.Format("VAT on {0} sales in {1} - from {2} to {3}", i, Report.Currency, Report.FromDate.ToShortDateString, Report.ToDate.ToShortDateString)
        ' The col attributes 4 to 11 point at the gross, international, zero, UK nett, EC nett,
        ' standard, reduced and due columns of each row, in that order.
        Report.FootRow = String.Format("<tr xml=totals style=background:lightyellow;padding:2px>" & _
                                       "<td xml=currency colspan=4 class=tr>Totals in {0}" & _
                                       "<td xml=totalgross col=4 fmt=f class=tr>" & _
                                       "<td xml=totalinternational col=5 fmt=f class=tr>" & _
                                       "<td xml=totalzero col=6 fmt=f class=tr>" & _
                                       "<td xml=totaluk col=7 fmt=f class=tr style=background:palegreen>" & _
                                       "<td xml=totalec col=8 fmt=f class=tr style=background:palegreen>" & _
                                       "<td xml=totalstandard col=9 fmt=f class=tr>" & _
                                       "</td><td xml=totalreduced col=10 fmt=f class=tr>" & _
                                       "</td><td xml=totaldue col=11 fmt=f class=tr style=background:palegreen>" & _
                                       "</td></tr>", Report.Currency)

        Return True

PROC_ERR:
        LoggingMod.WriteError("")
        Resume Next
    End Function

    ''' <summary>
    ''' Opens a file with its default program (or runs a program) through the shell. With Wait
    ''' set, it returns once that program has ended.
    ''' </summary>
    Friend Sub Launch(ByVal FileName As String, Optional ByVal Arguments As String = "", Optional ByVal WorkingDir As String = "",
                      Optional ByVal Style As ProcessWindowStyle = ProcessWindowStyle.Normal, Optional ByVal Wait As Boolean = False)
        Dim Info As New ProcessStartInfo(FileName, Arguments) With {.UseShellExecute = True, .WorkingDirectory = WorkingDir, .WindowStyle = Style}
        ' Process.Start can return Nothing when the shell hands the file to a program that is
        ' already running, so waiting is skipped then. Disposing the Process object only releases
        ' the handle and does not end the program.
        Using Proc As Process = Process.Start(Info)
            If Wait AndAlso Proc IsNot Nothing Then Proc.WaitForExit()
        End Using
    End Sub

    Private Function IncludeItem(ByVal Item As ItemStruct, ByVal Report As ReportCls) As Boolean

        ' If an error occurs, IncludeItem keeps its default of False and the item is left out.
        On Error Resume Next

        If Report.Confine And ReportCls.ConfineEnum.Products Then
            ' With the Products flag set, only items whose search text matches Report.Find are
            ' counted; without it every item is included.
            IncludeItem = CompareMod.Like(Item.ToSearch, Report.Find)
        Else
            IncludeItem = True
        End If
    End Function

    ''' <summary>
    ''' Returns the sort key for a cell of the product sales table: columns 0 to 3 hold text and are
    ''' used as they are.
    ''' </summary>
    Friend Function SortProductSales(ByVal Column As Int32, ByVal Text As String) As String

        On Error Resume Next

        Select Case Column
            Case 0, 1, 2, 3 : SortProductSales = Text
            ' The quantity and total columns are padded with leading zeros to ten characters so
            ' that text order follows number order, for example "5" becomes "0000000005" and sorts
            ' before "0000000012".
            Case Else : SortProductSales = Text.PadLeft(10, "0"c)
        End Select

    End Function

    ''' <summary>
    ''' Returns the sort key for a cell of the VAT table, where columns 0, 1 and 3 are customer,
    ''' sales ID and country.
    ''' </summary>
    Friend Function SortVATOnSales(ByVal Column As Int32, ByVal Text As String) As String

        On Error Resume Next

        Select Case Column
            Case 0, 1, 3 : SortVATOnSales = Text
            ' The date text is turned into its UTC file-time count, so a later date gives a larger
            ' number.
            Case 2 : SortVATOnSales = CStr(DateValue(Text).ToFileTimeUtc)
            ' Amount columns are zero-padded to ten characters so that they sort by value as text.
            Case Else : SortVATOnSales = Text.PadLeft(10, "0"c)
        End Select

    End Function

End Module
