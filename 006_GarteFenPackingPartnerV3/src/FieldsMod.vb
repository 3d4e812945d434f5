Imports MSScriptControl

Public Module FieldsMod

    ' ----------------------------------------------------------------------------------- Scripting

    Private _VBS As ScriptControl
    ''' <summary>
    ''' Created on first use and then kept for the module's lifetime, so every EvalVBS call shares
    ''' one script engine and the IIf function added below stays defined for all later expressions.
    ''' </summary>
    Private ReadOnly Property VBS() As ScriptControl
        Get
            If _VBS Is Nothing Then
                _VBS = New ScriptControl
                _VBS.UseSafeSubset = True
                _VBS.Language = "VBScript"
                ' VBScript has no IIf, so a three-argument version is added as script code;
                ' ReplaceIf depends on it by turning each {If(...)} field into an IIf(...) call.
                _VBS.AddCode(String.Format("Function IIf(e,t,f){0}If e Then IIf=t Else IIf=f{1}End Function", vbLf, vbLf))
            End If
            Return _VBS
        End Get
    End Property

    ' ------------------------------------------------------------------------------- String Fields

    Private UseBreak As Boolean

    ''' <summary>
    ''' Inserted for {TrackText} only when the template also contains {TrackLink}, so a template
    ''' without a link gets no tracking sentence.
    ''' </summary>
    Private TrackText As String = "You can track your parcel online here:"

    ''' <summary>
    ''' Copies carrier fields into a template, changing the caller's string through ByRef;
    ''' placeholders that are not found are left as they are.
    ''' </summary>
    Public Sub ReplaceCarrier(Carrier As CarrierStruct, ByRef Text As String)
        Dim str As New System.Text.StringBuilder(Text)
        str.Replace("{Carrier}", Carrier.Name)
        str.Replace("{Name}", Carrier.Name)
        str.Replace("{Account}", Carrier.Account)
        str.Replace("{Method}", Carrier.Method)
        str.Replace("{Export}", Carrier.Export)
        str.Replace("{APIAccount}", Carrier.APIAccount)
        str.Replace("{SenderName}", Carrier.SenderName)
        str.Replace("{Service}", Carrier.Service)
        str.Replace("{Format}", Carrier.FormatName)
        str.Replace("{CodeNo}", Carrier.FormatCode)
        str.Replace("{Class}", Carrier.FormatClass)
        str.Replace("{Signature}", Carrier.Signature)
        str.Replace("{Parcels}", Carrier.Parcels.ToString)
        str.Replace("{ShipNote}", Carrier.Notes1)
        ' Weight appears twice: {Weight} in the fKgs form and {Grams} in the fGms form of the same
        ' value.
        str.Replace("{Weight}", Carrier.Weight.fKgs)
        str.Replace("{Grams}", Carrier.Weight.fGms)
        str.Replace("{Height}", Carrier.Height)
        str.Replace("{Width}", Carrier.Width)
        str.Replace("{Depth}", Carrier.Depth)
        str.Replace("{Volume}", Carrier.Volume)
        str.Replace("{SendDate}", Carrier.SendDate.ToString)
        str.Replace("{TrackNo}", Carrier.TrackNo)
        str.Replace("{TrackId}", Carrier.TrackId)
        ' The test is made on the original Text, not on the builder, so the outcome does not
        ' depend on any earlier replacement.
        If Text.Contains("{TrackLink}") Then
            str.Replace("{TrackText}", TrackText)
            ' The about: prefix is removed first so that both "about:{TrackLink}" and a bare
            ' "{TrackLink}" become the tracking URL itself; for example "about:{TrackLink}" with
            ' TrackUrl U gives just U.
            str.Replace("about:{TrackLink}", "{TrackLink}").Replace("{TrackLink}", Carrier.TrackUrl)
        End If

        Text = str.ToString
    End Sub

    ''' <summary>
    ''' The order matters: existing double quotes are doubled first, and only then is {Q} turned
    ''' into a single quote, so the quotes that {Q} inserts are not doubled again. For example
    ''' a"b{Q} becomes a""b".
    ''' </summary>
    Friend Sub ReplaceCodes(Str As System.Text.StringBuilder)
        Str.Replace("""", """""")
        Str.Replace("{Q}", """")
        Str.Replace("{C}", ",")
        Str.Replace("{T}", "~")
        Str.Replace("{P}", "|")
        Str.Replace("{Unused}", "")
    End Sub

    ''' <summary>
    ''' Pre is the opening of each placeholder including its brace; with Pre "{X", for example, the
    ''' fields {XName}, {XEmail} and so on are filled. The whole pass is skipped when the prefix
    ''' does not occur.
    ''' </summary>
    Public Sub ReplaceContact(Contact As ContactStruct, Pre As String, ByRef Text As String)
        ' Replace fields in 'Text' starting with 'Prefix' with contact fields
        If Text.Contains(Pre) Then
            Dim str As New System.Text.StringBuilder(Text)
            ' The address goes through AmendAddress, which drops a trailing sender country and
            ' turns line breaks into <br>.
            str.Replace(Pre + "Address}", AmendAddress(Contact.Address))
            str.Replace(Pre + "Company}", Contact.Company)
            str.Replace(Pre + "Name}", Contact.Name)
            str.Replace(Pre + "Email}", Contact.Email)
            str.Replace(Pre + "Mobile}", Contact.Mobile)
            str.Replace(Pre + "Phone}", Contact.Phone)
            str.Replace(Pre + "Score}", Contact.Score)
            str.Replace(Pre + "Postcode}", Contact.PostCode)
            str.Replace(Pre + "Country}", Contact.Country)
            str.Replace(Pre + "ISO2}", Contact.ISO2)
            Text = str.ToString
        End If
    End Sub
    ''' <summary>
    ''' Unlike ReplaceContact, this takes the address, postcode and country from the split lines
    ''' that Fmt.Carrierlines returns, not from the contact's own Postcode and Country fields. It
    ''' also runs even when the prefix is absent.
    ''' </summary>
    Public Sub ReplaceContactLines(Contact As ContactStruct, Pre As String, ByRef Text As String)
        Dim str As New System.Text.StringBuilder(Text)
        str.Replace(Pre + "Company}", Contact.Company)
        str.Replace(Pre + "Name}", Contact.Name)
        str.Replace(Pre + "Email}", Contact.Email)
        str.Replace(Pre + "Mobile}", Contact.Mobile)
        str.Replace(Pre + "Phone}", Contact.Phone)
        str.Replace(Pre + "Score}", Contact.Score)
        str.Replace(Pre + "ISO2}", Contact.ISO2)
        Dim line() As String = Fmt.Carrierlines(Contact.Address)
        ' Line1 - Line4 from formatted address extract
        str.Replace(Pre + "Line1}", line(1))
        str.Replace(Pre + "Line2}", line(2))
        str.Replace(Pre + "Line3}", line(3))
        str.Replace(Pre + "Line4}", line(4))
        str.Replace(Pre + "Postcode}", line(5))
        str.Replace(Pre + "Country}", line(6))

        Text = str.ToString
    End Sub

    ''' <summary>
    ''' Uses String.Replace directly; On Error Resume Next lets the second replacement still run if
    ''' the first one raises an error.
    ''' </summary>
    Public Sub ReplaceGroup(Group As GroupStruct, ByRef Text As String)
        ' Replace group fields in 'Text'
        On Error Resume Next
        Text = Text.Replace("{GrpTitle}", Group.Title)
        Text = Text.Replace("{GrpName}", Group.Name)
    End Sub
    ''' <summary>
    ''' Money values are formatted with fCur2. The X variants, such as {CarriageX}, are the values
    ''' without tax as VAT.Exc computes them from the invoice tax rate.
    ''' </summary>
    Public Sub ReplaceInvoice(Invoice As InvoiceStruct, ByRef Text As String)
        Dim str As New System.Text.StringBuilder(Text)
        str.Replace("{Carriage}", Invoice.Carriage.fCur2)
        str.Replace("{CarriageX}", VAT.Exc(Invoice.Carriage, Invoice.TaxRate).fCur2)
        str.Replace("{Charge}", Invoice.Charge.fCur2)
        str.Replace("{Cur}", Invoice.Currency)
        str.Replace("{Currency}", Invoice.Currency)
        str.Replace("{DiscName}", Invoice.DiscountName)
        str.Replace("{Discount}", Invoice.Discount.fCur2)
        str.Replace("{Exchange}", Invoice.Exchange.ToString)
        str.Replace("{InvTotal}", Invoice.Total.fCur2)
        str.Replace("{InvWeight}", Invoice.Weight.fKgs)
        str.Replace("{InvGrams}", Invoice.Weight.fGms)
        ' {ItemCount} comes from ItemCount over the items, while {ItemLen} is just the number of
        ' item entries in the array.
        str.Replace("{ItemCount}", ItemCount(Invoice.Items).ToString)
        str.Replace("{ItemLen}", Invoice.Items.Length.ToString)
        str.Replace("{Package}", Invoice.Package.fCur2)
        str.Replace("{PayRef}", Invoice.PayRef)
        str.Replace("{PayType}", Invoice.PayType)
        str.Replace("{SubTotal}", Invoice.SubTotal.fCur2)
        str.Replace("{SubTotalX}", Invoice.SubTotalX.fCur2)
        str.Replace("{Symbol}", Symbol(Invoice.Currency))
        str.Replace("{TaxRate}", Invoice.TaxRate.ToString)
        ' {TaxValue} is filled from TaxTotal, not from TaxValue; ReplaceDefaults sets TaxTotal, so
        ' it has to run first for the NoShipTax rule to take effect here.
        str.Replace("{TaxValue}", Invoice.TaxTotal.fCur2)
        str.Replace("{IOSSValue}", Invoice.IOSSValue.fCur2)
        str.Replace("{IOSSNumber}", Invoice.IOSSNumber)
        str.Replace("{IOSSType}", Invoice.IOSSType)
        ' At most one table is built. If a template contains both {TaxInvoice} and {RetInvoice},
        ' only {TaxInvoice} is filled and {RetInvoice} is left in place.
        If Text.Contains("{TaxInvoice}") Then
            Dim tbl As New System.Text.StringBuilder
            tbl.Append("<style>")
            tbl.Append(".itmtbl{width:100%;border-collapse:collapse}")
            tbl.Append(".invbdr{Border:1px solid black}")
            tbl.Append("</style>")
            tbl.Append("<table class=itmtbl cellpadding=2><tr><td colspan=3><table class=itmtbl>")
            tbl.Append("<thead><tr>")
            tbl.Append("<th class=invbdr>Qty<th class=invbdr>Item<th class=invbdr>Title<th class=invbdr>Cost<th class=invbdr>Tax<th class=invbdr>Total")
            tbl.Append("</thead><tbody>")
            For Each Itm As ItemStruct In Invoice.Items
                ' Each item's cost and line total are shown without tax through VAT.Exc at that
                ' item's own rate, with the rate printed as a percentage.
                tbl.AppendFormat("<tr><td class=invbdr align=center>{0}<td class=invbdr>{1}<td class=invbdr>{2}<td class=invbdr align=right>{3}<td class=invbdr align=center>{4}%<td class=invbdr align=right>{5}</tr>",
                Itm.Quantity, Itm.Code, Itm.FullLocal, VAT.Exc(Itm.Cost, Itm.TaxRate).fCur3, Itm.TaxRate, VAT.Exc(Itm.Total, Itm.TaxRate).fCur2)
            Next
            ' The subtotal is shown without tax at the invoice rate, while shipping is shown as
            ' stored.
            tbl.AppendFormat("</tbody><tfoot><tr><td colspan=5 align=right>Subtotal<td align=right class=invbdr>{0}</tr>", VAT.Exc(Invoice.SubTotal, Invoice.TaxRate).fCur2)
            tbl.AppendFormat("<tr><td colspan=5 align=right>Shipping<td align=right class=invbdr>{0}</tr>", Invoice.Carriage.fCur2)
            ' CBool of a decimal is False only for zero, so the charge and discount rows appear
            ' only when they are non-zero.
            If CBool(Invoice.Charge) Then tbl.AppendFormat("<tr><td colspan=5 align=right>{0}<td align=right class=invbdr>{1}</tr>", Invoice.ChargeName, Invoice.Charge.fCur2)
            If CBool(Invoice.Discount) Then tbl.AppendFormat("<tr><td colspan=5 align=right>{0}<td align=right class=invbdr>{1}</tr>", Invoice.DiscountName, Invoice.Discount.fCur2)
            ' When there is an IOSS value, it is shown as a GST row in place of the rate-based tax
            ' row; the two rows never appear together.
            If CBool(Invoice.IOSSValue) Then
                tbl.AppendFormat("<tr><td colspan=5 align=right>GST<td align=right class=invbdr>{0}</tr>", Invoice.IOSSValue.fCur2)
            Else
                tbl.AppendFormat("<tr><td colspan=5 align=right>Tax ({0}%)<td align=right class=invbdr>{1}</tr>", Invoice.TaxRate, Invoice.TaxTotal.fCur2)
            End If
            tbl.AppendFormat("<tr><td colspan=5 align=right>Total {0}<td align=right class=invbdr>{1}</tr></tfoot></table>", Invoice.Currency, Invoice.Total.fCur2)

            str.Replace("{TaxInvoice}", tbl.ToString)


        ElseIf Text.Contains("{RetInvoice}") Then
            Dim tbl As New System.Text.StringBuilder
            tbl.Append("<style>")
            tbl.Append(".itmtbl{width:100%;border-collapse:collapse}")
            tbl.Append(".invbdr{Border:1px solid black}")
            tbl.Append("</style>")
            tbl.Append("<table class=itmtbl cellpadding=2><tr><td colspan=3><table class=itmtbl>")
            tbl.Append("<thead><tr>")
            tbl.Append("<th class=invbdr>Qty<th class=invbdr>Item<th class=invbdr>Title<th class=invbdr>Total</thead><tbody>")
            For Each Itm As ItemStruct In Invoice.Items
                tbl.AppendFormat("<tr><td class=invbdr align=center>{0}<td class=invbdr>{1}<td class=invbdr>{2}<td class=invbdr align=right>{3}</tr>",
                     Itm.Quantity, Itm.Code, Itm.FullLocal, Itm.Total.fCur2)
            Next
            tbl.AppendFormat("</tbody><tfoot><tr><td colspan=3 align=right>Shipping<td align=right class=invbdr>{0}</tr>", Invoice.Carriage.fCur2)
            If CBool(Invoice.Charge) Then tbl.AppendFormat("<tr><td colspan=3 align=right>{0}<td align=right class=invbdr>{1}</tr>", Invoice.ChargeName, Invoice.Charge.fCur2)
            If CBool(Invoice.Discount) Then tbl.AppendFormat("<tr><td colspan=3 align=right>{0}<td align=right class=invbdr>{1}</tr>", Invoice.DiscountName, Invoice.Discount.fCur2)
            tbl.AppendFormat("<tr><td colspan=3 align=right>Total {0}<td align=right class=invbdr>{1}</tr></tfoot></table>", Invoice.Currency, Invoice.Total.fCur2)
            str.Replace("{RetInvoice}", tbl.ToString)
        End If
        Text = str.ToString
    End Sub
    ''' <summary>
    ''' Fills one item's fields and then evaluates any {Ev(...)} and {If(...)} fields. Because this
    ''' happens after the substitution, expressions can use item values; for example
    ''' "{If({Qty}&gt;1,'multi','one')}" with Qty 3 becomes IIf(3&gt;1,"multi","one") and gives
    ''' "multi".
    ''' </summary>
    Public Sub ReplaceItem(Item As ItemStruct, ByRef Text As String)
        Dim str As New System.Text.StringBuilder(Text)
        str.Replace("{Cat}", Item.Category)
        str.Replace("{Cmt}", Item.Comment)
        str.Replace("{Cnd}", Item.Condition)
        str.Replace("{Code}", Item.Code)
        str.Replace("{Cost}", Item.Cost.fCur3)
        str.Replace("{CostX}", Item.CostX.fCur3)
        str.Replace("{Custom}", Item.Custom)
        str.Replace("{Detail}", Item.Details)
        str.Replace("{Det}", Item.Details)
        str.Replace("{GiftMsg}", Item.GiftMessage)
        str.Replace("{GiftOpt}", Item.GiftOption)
        str.Replace("{HSCode}", Item.HSCode)
        ' When there is no HS name, the item title cut by MaxLength(50, True) is used in its
        ' place.
        If Item.HSName > "" Then
            str.Replace("{HSName}", Item.HSName)
        Else
            str.Replace("{HSName}", Item.Title.MaxLength(50, True))
        End If
        ' ImageUri is called only when the template asks for an image.
        If Text.Contains("{Img}") Then str.Replace("{Img}", ImageUri(Item.Image))
        str.Replace("{Idx}", Item.Index.ToString)
        str.Replace("{Item}", Item.Local)
        str.Replace("{ItemL}", Item.Local)
        str.Replace("{ItemN}", Item.Title)
        str.Replace("{Kgs}", Item.Weight.fKgs)
        str.Replace("{Gms}", Item.Weight.fGms)
        str.Replace("{Loc}", Item.Location)
        str.Replace("{Local}", Item.FullLocal)
        str.Replace("{Msg}", Item.Message)
        str.Replace("{Mrs}", Item.Measures)
        str.Replace("{Native}", Item.FullNative)
        str.Replace("{Origin}", Item.Origin)
        str.Replace("{Qty}", Item.Quantity.ToString)
        str.Replace("{Sku}", Item.SKU)
        str.Replace("{TaxR}", Item.TaxRate.ToString)
        str.Replace("{TaxV}", Item.TaxValue.fCur2)
        ' {Title} and {Local} both give FullLocal, while {ItemN} gives the raw Title.
        str.Replace("{Title}", Item.FullLocal)
        str.Replace("{Total}", Item.Total.fCur2)
        str.Replace("{TotalX}", Item.TotalX.fCur2)
        str.Replace("{Var}", Item.LocalVar)
        str.Replace("{VarL}", Item.LocalVar)
        str.Replace("{VarN}", Item.Variation)

        Text = str.ToString
        ReplaceExpression(Text)
    End Sub

    ''' <summary>
    ''' Each list placeholder maps to a one-field item template that is filled once per item by
    ''' ItemList or ItemNames; {PickList} combines title and location, for example "Mug [B2]".
    ''' </summary>
    Public Sub ReplaceItemList(Items() As ItemStruct, ByRef Text As String)
        ' Replace {ItemList} and {PickList} fields in 'Text' with list of values
        On Error Resume Next

        ' The Contains checks skip building lists that the template does not use.
        If Text.Contains("{CodeList}") Then Text = Text.Replace("{CodeList}", ItemList(Items, "{Code}"))
        If Text.Contains("{LocList}") Then Text = Text.Replace("{LocList}", ItemList(Items, "{Loc}"))
        If Text.Contains("{SkuList}") Then Text = Text.Replace("{SkuList}", ItemList(Items, "{Sku}"))
        If Text.Contains("{CusList}") Then Text = Text.Replace("{CusList}", ItemList(Items, "{Custom}"))
        If Text.Contains("{DetList}") Then Text = Text.Replace("{DetList}", ItemList(Items, "{Detail}"))
        If Text.Contains("{TitleList}") Then Text = Text.Replace("{TitleList}", ItemList(Items, "{Title}"))
        If Text.Contains("{ItemList}") Then Text = Text.Replace("{ItemList}", ItemList(Items, "{Item}"))
        If Text.Contains("{PickList}") Then Text = Text.Replace("{PickList}", ItemList(Items, "{Title} [{Loc}]"))
        If Text.Contains("{MsgList}") Then Text = Text.Replace("{MsgList}", ItemList(Items, "{Msg}"))
        If Text.Contains("{CmtList}") Then Text = Text.Replace("{CmtList}", ItemList(Items, "{Cmt}"))

        If Text.Contains("{CodeNames}") Then Text = Text.Replace("{CodeNames}", ItemNames(Items, "{Code}"))
        If Text.Contains("{LocNames}") Then Text = Text.Replace("{LocNames}", ItemNames(Items, "{Loc}"))
        If Text.Contains("{SkuNames}") Then Text = Text.Replace("{SkuNames}", ItemNames(Items, "{Sku}"))

    End Sub
    ''' <summary>
    ''' On Error Resume Next means a failing replacement is skipped and the remaining fields are
    ''' still filled.
    ''' </summary>
    Public Sub ReplaceRecord(Record As RecordStruct, ByRef Text As String)
        ' Replaces record fields in 'Text'
        On Error Resume Next
        Dim str As New System.Text.StringBuilder(Text)
        str.Replace("{BuyerID}", Record.BuyerID)
        ' The two buyer note fields are joined with <br> before ToBR, so {BuyerNotes} shows both
        ' on separate lines.
        str.Replace("{BuyerNotes}", String.Format("{0}<br>{1}", Record.BuyerNotes1, Record.BuyerNotes2).ToBR)
        str.Replace("{BuyerNotes1}", Record.BuyerNotes1.ToBR)
        str.Replace("{BuyerNotes2}", Record.BuyerNotes2.ToBR)
        str.Replace("{Channel}", Record.Channel)
        str.Replace("{CustomStr}", Record.CustomStr)
        ' CustomDec always has two decimals; for example 3.5 becomes "3.50".
        str.Replace("{CustomDec}", Format(Record.CustomDec, "0.00"))
        str.Replace("{CustomInt}", Record.CustomInt.ToString)
        str.Replace("{Group}", Record.GroupText)
        str.Replace("{Guid}", Record.Guid)
        str.Replace("{Index}", Record.Index.ToString)
        ' {LongDate} and {ShortDate} use today's date, not any date held in the record.
        str.Replace("{LongDate}", FmtDate(Today, DateFormatEnum.Long))
        str.Replace("{PaidDate}", FmtDate(Record.PaidDate, DateFormatEnum.Medium))
        str.Replace("{PaidDateS}", FmtDate(Record.PaidDate, DateFormatEnum.Short))
        str.Replace("{PaidDateL}", FmtDate(Record.PaidDate, DateFormatEnum.Long))
        str.Replace("{PaidTime}", Record.PaidDate.ToShortTimeString)
        str.Replace("{RecordID}", Record.Luid)
        str.Replace("{SaleDate}", FmtDate(Record.SaleDate, DateFormatEnum.Medium))
        str.Replace("{SaleDateS}", FmtDate(Record.SaleDate, DateFormatEnum.Short))
        str.Replace("{SaleDateL}", FmtDate(Record.SaleDate, DateFormatEnum.Long))
        str.Replace("{SaleTime}", Record.SaleDate.ToShortTimeString)
        str.Replace("{SaleID}", Record.SaleID)
        str.Replace("{SaleAlt}", Record.SaleAlt)
        str.Replace("{SaleRef}", Record.SaleRef)
        str.Replace("{ScanID}", Record.MatchID)
        str.Replace("{SellerID}", Record.SellerID)
        str.Replace("{SellerNotes1}", Record.SellerNotes1.ToBR)
        str.Replace("{SellerNotes2}", Record.SellerNotes2.ToBR)
        str.Replace("{SendByDate}", FmtDate(Record.SendByDate, DateFormatEnum.Medium))
        str.Replace("{SendByDateS}", FmtDate(Record.SendByDate, DateFormatEnum.Short))
        str.Replace("{SendByDateL}", FmtDate(Record.SendByDate, DateFormatEnum.Long))
        str.Replace("{SerialNo}", Record.Serial)
        str.Replace("{ShipExtra}", Record.ShipExtra)
        str.Replace("{ShipMethod}", Record.ShipMethod)
        str.Replace("{ShipSort}", Record.ShipSort)
        str.Replace("{ShortDate}", FmtDate(Today, DateFormatEnum.Short))
        ' ReplaceCarrier also fills {ShipNote} and {Volume}, from the carrier; whichever routine
        ' runs first on a text supplies the value.
        str.Replace("{ShipNote}", ShipNote(Record.BuyerNotes1, ""))
        str.Replace("{Store}", Record.Store)
        str.Replace("{Stream}", Record.Stream)
        str.Replace("{Volume}", Record.Invoice.Volume.fCur2)
        ' Find the unique sale reference from the sale url, used for feedback links
        Select Case Record.Channel
            ' Only this channel string gets {TransID} and {Feedback}; for any other channel those
            ' placeholders stay in the text.
            Case "eBay English"
                ' The transaction id is the part of the sale URL between "transid=" and the next
                ' "&".
                str.Replace("{TransID}", MidExc(Record.SaleURL, "transid=", "&"))
                str.Replace("{Feedback}", "http://feedback.ebay.co.uk/ws/eBayISAPI.dll?LeaveFeedback2&lookup_id=" + Record.SellerID)
        End Select
        Text = str.ToString
    End Sub
    ''' <summary>
    ''' Each status date is available in medium, short and long forms, plus a time-only form from
    ''' ToShortTimeString.
    ''' </summary>
    Public Sub ReplaceStatus(Status As StatusStruct, ByRef Text As String)
        Dim str As New System.Text.StringBuilder(Text)
        str.Replace("{DownDate}", FmtDate(Status.DownDate, DateFormatEnum.Medium))
        str.Replace("{DownDateS}", FmtDate(Status.DownDate, DateFormatEnum.Short))
        str.Replace("{DownDateL}", FmtDate(Status.DownDate, DateFormatEnum.Long))
        str.Replace("{DownTime}", Status.DownDate.ToShortTimeString)
        str.Replace("{PrintDate}", FmtDate(Status.PrintDate, DateFormatEnum.Medium))
        str.Replace("{PrintDateS}", FmtDate(Status.PrintDate, DateFormatEnum.Short))
        str.Replace("{PrintDateL}", FmtDate(Status.PrintDate, DateFormatEnum.Long))
        str.Replace("{PrintTime}", Status.PrintDate.ToShortTimeString)
        str.Replace("{ShipDate}", FmtDate(Status.ShipDate, DateFormatEnum.Medium))
        str.Replace("{ShipDateS}", FmtDate(Status.ShipDate, DateFormatEnum.Short))
        str.Replace("{ShipDateL}", FmtDate(Status.ShipDate, DateFormatEnum.Long))
        str.Replace("{ShipTime}", Status.ShipDate.ToShortTimeString)
        str.Replace("{Notation}", Status.Notation)
        Text = str.ToString
    End Sub
    ''' <summary>
    ''' Addresses that end with the sender's country, compared case-insensitively in the current
    ''' culture, lose that ending so domestic addresses print without a country. For example, with
    ''' sender country "UK", "1 Road" CRLF "Town" CRLF "UK" becomes "1
    ''' Road&lt;br&gt;Town&lt;br&gt;", which keeps the trailing break.
    ''' </summary>
    Private Function AmendAddress(Address As String) As String
        On Error Resume Next
        If Address.EndsWith(Gbl.SenderCountry, StringComparison.CurrentCultureIgnoreCase) Then
            AmendAddress = Address.Substring(0, Address.Length - Gbl.SenderCountry.Length).Replace(vbCrLf, "<br>")
        Else
            AmendAddress = Address.Replace(vbCrLf, "<br>")
        End If
    End Function

    ''' <summary>
    ''' Sets TaxTotal, which ReplaceInvoice reads for {TaxValue} and for the tax row of the tax
    ''' invoice.
    ''' </summary>
    Public Sub ReplaceDefaults(ByRef Rec As RecordStruct)
        ' Handle flag to remove tax from shipping
        Dim tax As Decimal
        ' With NoShipTax, the total is rebuilt from the item taxes plus the tax parts of the
        ' discount and the charge at the invoice rate, so tax on carriage is left out. Otherwise,
        ' or when TaxValue is zero, TaxTotal simply copies TaxValue.
        If Rec.Carrier.NoShipTax AndAlso Rec.Invoice.TaxValue > 0 Then
            ' Subtract any tax rates applied to shipping
            For Each Itm In Rec.Invoice.Items
                tax += Itm.TaxValue
            Next
            tax += VAT.Tax(Rec.Invoice.Discount, Rec.Invoice.TaxRate)
            tax += VAT.Tax(Rec.Invoice.Charge, Rec.Invoice.TaxRate)
            Rec.Invoice.TaxTotal = tax
        Else
            Rec.Invoice.TaxTotal = Rec.Invoice.TaxValue
        End If

        ' Turns a Nothing ShipExtra into an empty string, so {ShipExtra} is then replaced with
        ' nothing.
        Rec.ShipExtra = NullString(Rec.ShipExtra)
    End Sub

    ' ------------------------------------------------------------------------------- Code Fields

    Friend Sub ReplaceExpression(ByRef Text As String)
        ' {Ev(...)} fields are handled before {If(...)} fields.
        ReplaceEv(Text)
        ReplaceIf(Text)
    End Sub

    ''' <summary>
    ''' Finds each "{Ev(" and the next ")}" after it, unescapes the text in between and evaluates
    ''' it; for example "{Ev(2*3)}" gives "6".
    ''' </summary>
    Private Sub ReplaceEv(ByRef Text As String)
        Dim ex, fld As String, e, p As Integer
        e = 0
        Do
            p = Text.IndexOf("{Ev(", e)
            If p = -1 Then Return
            e = Text.IndexOf(")}", p)
            fld = Text.Substring(p, e - p + 2)
            ex = UnEscape(Text.Substring(p + 4, e - p - 4))
            ' Evaluate expression, replace field
            Text = Text.Replace(fld, EvalVBS(ex))
            ' The search restarts at the replaced position, so any "{Ev(" that the result itself
            ' contains is evaluated on the next pass.
            e = p
        Loop
    End Sub

    Private Sub ReplaceIf(ByRef Text As String)
        Dim ex, fld As String, e, p As Integer
        e = 0
        Do
            p = Text.IndexOf("{If(", e)
            If p = -1 Then Return
            e = Text.IndexOf(")}", p)
            fld = Text.Substring(p, e - p + 2)
            ' The substring runs from the "I" of "If(" through the closing ")". Adding "I" in
            ' front turns it into a call to the IIf defined in VBS. For example
            ' "{If(1>0,'yes','no')}" becomes IIf(1>0,'yes','no'), and after EvalVBS swaps quotes
            ' it gives "yes".
            ex = "I" + UnEscape(Text.Substring(p + 1, e - p))
            ' Evaluate expression, replace field
            Text = Text.Replace(fld, EvalVBS(ex))
            e = p
        Loop
    End Sub

    ' ----------------------------------------------------------------------------- Scripting Eval

    Friend Function EvalVBS(Expression As String) As String
        Try
            ' Apostrophes become double quotes before evaluation, so templates can write string
            ' literals as 'text'. As a result, a literal apostrophe cannot appear in an
            ' expression.
            EvalVBS = VBS.Eval(Expression.Replace("'", """"))
        Catch ex As Exception
            ' Up to five characters from where the error was found; Mid stops at the end of a short
            ' expression, where Substring threw (e.g. for "1/0").
            Return VBS.Error.Description + ": " + Strings.Mid(Expression, VBS.Error.Column + 1, 5) + "..."
        End Try
    End Function

    ' --------------------------------------------------------------------------------- Field Lists

    Public Function ItemList(Items() As ItemStruct, Field As String) As String
        ' Returns string of field values (quantity x field, ...)
        On Error Resume Next
        ' Builds entries such as "2 x" followed by a non-breaking space and the value, each ending
        ' with ", ". Items whose filled template is empty are left out.
        Dim t As String = ""

        For Each Itm In Items
            Dim t2 As String = Field
            ReplaceItem(Itm, t2)
            If t2 > "" Then t += String.Format("{0} x" + ChrW(160) + "{1}, ", Itm.Quantity, t2)
        Next
        ' After TrimList, every remaining ", " becomes <br>, so a comma followed by a space inside
        ' a value also starts a new line. For example, "2 x A, 1 x B" becomes "2 x A<br>1 x B".
        Return t.TrimList.Replace(", ", "<br>")
    End Function
    ''' <summary>
    ''' Works like ItemList but without the quantity prefix.
    ''' </summary>
    Public Function ItemNames(Items() As ItemStruct, Field As String) As String
        ' Returns string of field values
        On Error Resume Next
        Dim t As String = ""

        For Each Itm In Items
            Dim t2 As String = Field
            ReplaceItem(Itm, t2)
            If t2 > "" Then t += t2 + ", "
        Next
        Return t.TrimList.Replace(", ", "<br>")
    End Function

    Public Function LabelThumb(Carrier As CarrierStruct) As String
        LabelThumb = ""
        ' A label of "_" shows the fixed placeholder image from PrintUrl, and no documents are
        ' listed.
        If Carrier.Label = "_" Then
            LabelThumb = String.Format("<img class=lab src='{0}label_none.wmf'>", PrintUrl)
        Else
            ' An error label shows the label text itself in orange. Otherwise there is one image
            ' per label, taken from the carrier's default indexer from 1 to LabelCount.
            If Carrier.IsLabelError Then
                LabelThumb = String.Format("<div style='color:#d80'>{0}</div>", Carrier.Label)
            ElseIf Carrier.Label > "" Then
                For ln As Integer = 1 To Carrier.LabelCount
                    LabelThumb += String.Format("<div><img class=lab src='{0}'></div>", Carrier(ln))
                Next
            End If
            ' Documents follow the same pattern as labels and are appended after them, using
            ' DocumentPath from 1 to DocumentCount.
            If Carrier.IsDocumentError Then
                LabelThumb += String.Format("<div style='color:#d80'>{0}</div>", Carrier.Document)
            ElseIf Carrier.Document > "" Then
                For ln As Integer = 1 To Carrier.DocumentCount
                    LabelThumb += String.Format("<div><img class=lab  src='{0}'></div>", Carrier.DocumentPath(ln))
                Next
            End If
        End If
    End Function

    ' ------------------------------------------------------------------------------- Grouped Fields

    Public Function NullString(Text As String) As String
        If Text Is Nothing Then Return ""
        Return Text
    End Function

    Public Function Symbol(Text As String) As String
        ' MultiRep is given currency codes paired with their symbols; for example "GBP" becomes
        ' "£" and the dollar currencies listed all become "$".
        Return Text.MultiRep("AUD|$|CAD|$|GBP|£|HKD|$|USD|$|EUR|€")

    End Function

    Public Function Apos(Text As String) As String
        Try
            ' Apostrophes become the HTML entity; a Nothing Text makes Replace throw, and the
            ' catch returns an empty string.
            Apos = Text.Replace("'", "&apos;")
        Catch ex As Exception
            Apos = ""
        End Try
    End Function

End Module
