' Imports sales records from a CSV file, builds each one field by field, lets the user deal with
' failures and confirm, then hands the kept records on as an "Import" channel. StartImport resets
' the shared state and the day, month and year positions that GetDate later uses. The Fill
' routines map one named column and its value onto a contact, record, invoice or item. StoreItem
' and StoreRecord fill in missing totals and append to the arrays. FinishImport closes the
' conversions. ConfirmImportRecords then shows errors if the Failed count is nonzero, drops
' records that are not ready, and shows the HTML confirmation table.
Imports GarteFen.Extensions
Imports GarteFen.Extensions.FormatAdd

Module ImportRecords
    ''' <summary>
    ''' Declared with upper bound -1, so it starts as an empty array. StoreRecord grows it by one
    ''' slot per record, and each record's Index equals its position; RemoveFailedRecords restores
    ''' that after compacting.
    ''' </summary>
    Friend ImportRecs(-1) As RecordMod.RecordStruct
    ''' <summary>
    ''' Failed counts stored records whose TrailState is Failed. StartImport resets it, and
    ''' ConfirmImportRecords tests it.
    ''' </summary>
    Private Channel As CollectCls, Complete As Integer, Count As Integer, Failed As Integer
    ''' <summary>
    ''' Zero-based positions of the first lowercase d, m and y in the date format, or -1 when a
    ''' letter is absent. For "dd/mm/yyyy" they are 0, 3 and 6.
    ''' </summary>
    Private dIndex As Integer, mIndex As Integer, yIndex As Integer
    Public Sub ConfirmImportRecords()
        ' A nonzero count reads as True. Cancelling the error dialog stops the import before
        ' anything is confirmed.
        If Failed Then
            If Not ShowImportErrors() Then Return
        End If

        QueryConfirmImport()
    End Sub
    ''' <summary>
    ''' Builds one table row per record: a checked box carrying the record's Luid and TrailID, the
    ''' delivery address, the sale details, and a nested table of items and totals. Each row id is
    ''' the record's Index, which is its position in ImportRecs.
    ''' </summary>
    Private Function ConfirmHTML() As String
        Dim sb As New Text.StringBuilder
        sb.AppendFormat("<table style='width:100%;{0}'><thead id=header><th width=24px><th width=18% id='Delivery Address'><th width=18% id='Details'><th id='Products'></thead><tbody id=rows>", TopMargin)

        For Each R In ImportRecs
            ' The address is encoded before CR/LF pairs become <br>, so the added tags are not
            ' escaped.
            sb.AppendFormat("<tr valign=top id={0}><td style='text-align:center'><input type=checkbox checked=true name=check id={1} trailid={2}><td>{3}<td>", R.Index, R.Luid, R.TrailID, HtmlText(R.Delivery.Address).Replace(vbCrLf, "<br>"))
            sb.AppendFormat("<a href='{0}' target='viewer'>{1}</a>, ", HtmlText(R.SaleURL), HtmlText(R.SaleID))
            sb.AppendFormat("<br>{0}<br>{1}<br>{2}<br>{3}<td>", HtmlText(R.Channel), HtmlText(R.SellerID), FmtDate(R.SaleDate, RecordMod.DateFormatEnum.Medium), HtmlText(R.ShipMethod))
            sb.Append("<table style=width:100%;border:none>")
            For Each Item In R.Invoice.Items
                sb.AppendFormat("<tr class=non id=item:{0}>", Item.Index)
                ' When the item has an image reference, a loading placeholder is shown and the
                ' real address is kept in the title. Clicking copies the title into src, so remote
                ' images load only on demand.
                If Item.Image > "" Then
                    sb.AppendFormat("<td class=tnon style=width:42px><img style='width:40px;cursor:hand' onclick='this.src=this.title;' src='{0}' title='{1}'> ", ImageUri("imageload"), HtmlText(Item.Image))
                Else
                    sb.AppendFormat("<td class=tnon style=width:42px><img style='width:40px' src='{0}' title='No image in the import'> ", ImageUri("imagenone"))
                End If
                sb.AppendFormat("<td width=100% class=tnon><div><b>{0}</b> x {1} <span style=color:darkblue><span title='Loc'>{2}</span> <span title='Sku'>{3}</span> <span title='Code'>{4}</span></div>", Item.Quantity, HtmlText(Item.FullNative), HtmlText(Item.Location), HtmlText(Item.SKU), HtmlText(Item.Code))
                sb.AppendFormat("<td class='tnon rgt' width=12%>{0}<br>{1}%<br>{2}", fCur2(Item.Cost), Item.TaxRate, fCur2(Item.Total))
            Next
            ' The IOSS line appears only when the IOSS value is nonzero.
            If CBool(R.Invoice.IOSSValue) Then sb.AppendFormat("<tr class=non><td colspan=2 class='tnon rgt' style=color:darkmagenta>IOSS: {0} {1}</td></tr>", HtmlText(R.Invoice.IOSSNumber), fCur2(R.Invoice.IOSSValue))
            sb.AppendFormat("<tr class=non><td colspan=2 class='tnon rgt'>{0}Kgs, {1} {2}</td></tr></table>", fKgs(R.Carrier.Weight, "0.000"), HtmlText(R.Invoice.Currency), fCur2(R.Invoice.Total))
        Next
        sb.Append("</tbody></table>")

        Return sb.ToString
    End Function
    ''' <summary>
    ''' Encodes characters such as &lt;, &amp; and quotes, so imported text cannot break the markup
    ''' or the quoted attributes it is placed in.
    ''' </summary>
    Private Function HtmlText(ByVal Value As String) As String
        Return System.Net.WebUtility.HtmlEncode(Value)
    End Function
    ''' <summary>
    ''' Cancelling leaves ImportRecs as it is and transfers nothing. On OK, GetConfirmed is given
    ''' the array before it is wrapped in a new CollectCls named "Import" and passed to
    ''' TransferToCollected.
    ''' </summary>
    Private Sub QueryConfirmImport()
        Using dlg As New ConfirmDlg()
            dlg.InnerHtml = ConfirmHTML()

            dlg.Text = "Confirm import sales"
            dlg.Caption = "Confirm import of {0} sales"
            If dlg.ShowDialog = DialogResult.OK Then
                dlg.GetConfirmed(ImportRecs, Nothing, Nothing)
                Channel = New CollectCls()
                Channel.Channel = "Import"
                Channel.Records = ImportRecs
                TransferToCollected(Channel)
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Compacts ImportRecs in place, keeping only records whose state is Ready, so any other state
    ''' is dropped, not just Failed. The write slot i never passes the read position, so no unread
    ''' record is overwritten. Example: Ready, Failed, Ready moves the third record to slot 1 with
    ''' Index 1, leaves i at 2, and resizes to upper bound 1. With no Ready records, the upper bound
    ''' becomes -1.
    ''' </summary>
    Private Sub RemoveFailedRecords()
        Dim i As Integer = 0

        For Each R In ImportRecs
            If R.Status.TrailState = TrailMod.TrailStateEnum.Ready Then
                R.Index = i
                ImportRecs(i) = R
                i += 1
            End If
        Next
        Resize(ImportRecs, i - 1, False)
    End Sub
    Public Sub SetDateFormat(ByVal Format As String)
        dIndex = Format.IndexOf("d")
        mIndex = Format.IndexOf("m")
        yIndex = Format.IndexOf("y")
    End Sub
    ''' <summary>
    ''' The retry button is hidden. OK takes back the dialog's Records array before pruning it,
    ''' while any other result returns False and stops the import.
    ''' </summary>
    Private Function ShowImportErrors() As Boolean
        Using dlg As New CollectErrorDlg()
            dlg.Text = "Import record errors"
            dlg.Records = ImportRecs
            dlg.BtnRetry.Visible = False
            If dlg.ShowDialog = DialogResult.OK Then
                ImportRecs = dlg.Records
                RemoveFailedRecords()
                Return True
            Else
                Return False
            End If
        End Using
    End Function
    ''' <summary>
    ''' A zero length returns False before any conversion starts. If StartConversions fails, the
    ''' previous records and counters are left untouched.
    ''' </summary>
    Public Function StartImport(ByVal Length As Integer, ByVal DateFormat As String) As Boolean
        If Length = 0 Then Return False

        If StartConversions() = False Then Return False

        SetDateFormat(DateFormat)
        LoadLookup()

        ' Records and counters are cleared only after the date format and lookup are set up.
        ExtensionMod.Clear(ImportRecs)
        Count = Length
        Failed = 0
        Complete = 0
        Return True
    End Function
    ''' <summary>
    ''' FinishConversions runs even when nothing was imported. A nonzero length reads as True, and
    ''' the result then comes from CheckUsageCount on the record count.
    ''' </summary>
    Public Function FinishImport() As Boolean

        FinishConversions()

        If ImportRecs.Length Then
            Return CheckUsageCount(ImportRecs.Count)
        Else
            Msg.Show("No records were found that could be imported", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Return False
        End If
    End Function
    ''' <summary>
    ''' A zero invoice total is derived as SubTotal - Discount + Charge + Carriage. For example, 20
    ''' - 2 + 1 + 3.5 gives 22.5. An explicit InvTotal is kept as it is.
    ''' </summary>
    Public Sub StoreRecord(Record As RecordMod.RecordStruct)
        With Record.Invoice
            If .Total = 0 Then
                .Total = .SubTotal - .Discount + .Charge + .Carriage
            End If
        End With

        PrepareRecord(Record)

        Dim i As Integer = ImportRecs.Length

        Record.Index = i
        Resize(ImportRecs, i, False)
        ImportRecs(i) = Record

        ' The state is tested after PrepareRecord runs, so a failure that PrepareRecord marks is
        ' counted.
        If Record.Status.TrailState = TrailMod.TrailStateEnum.Failed Then
            Failed += 1
        End If

    End Sub
    ''' <summary>
    ''' The item goes into the next free slot. SubTotal then adds the total of the local Item, which
    ''' ItemDefaults changed through ByRef. For example, a cost of 4.5 and a quantity of 2 with no
    ''' total adds 9.
    ''' </summary>
    Public Sub StoreItem(ByRef Invoice As RecordMod.InvoiceStruct, Item As RecordMod.ItemStruct)
        Dim i As Integer = GetItemIndex(Invoice)

        Resize(Invoice.Items, i, False)
        Invoice.Items(i) = ItemDefaults(Item)
        Invoice.Items(i).Index = i

        Invoice.SubTotal += Item.Total
    End Sub
    ''' <summary>
    ''' A zero quantity becomes 1. A missing total is cost times quantity. Otherwise a missing cost
    ''' is the total divided by the quantity, rounded: a total of 10 over 3 gives 3.33. A rate of
    ''' zero is treated as absent and replaced by the standard VAT rate.
    ''' </summary>
    Private Function ItemDefaults(ByRef Item As RecordMod.ItemStruct) As RecordMod.ItemStruct

        If Item.Quantity = 0 Then Item.Quantity = 1

        If Item.Total = 0 Then
            Item.Total = Item.Cost * Item.Quantity
        ElseIf Item.Cost = 0 Then
            Item.Cost = Round2(Item.Total / Item.Quantity)
        End If

        If Item.TaxRate = 0 Then Item.TaxRate = VAT.StdRate

        Return Item
    End Function
    Public Sub FillContact(ByVal Field As String, ByVal Value As String, ByRef Contact As RecordMod.ContactStruct)
        ' Drops the first three characters of the field name. A name shorter than three characters
        ' throws.
        Dim Name As String = Field.Substring(3)

        Select Case Name
            ' Title resets Name, while First and Last append to it, so "Mr", "Jo", "Smith" give
            ' "Mr Jo Smith". Only Last adds the name line. Without Title, First appends to
            ' whatever Name already holds.
            Case "Title"
                Contact.Name = Value & " "
            Case "First"
                Contact.Name &= Value & " "
            Case "Last"
                Contact.Name &= Value
                Contact.AddLine(Contact.Name, ContactLineEnum.Name)
            Case "Name"
                Contact.Name = Value
                Contact.AddLine(Contact.Name, ContactLineEnum.Name)
            Case "Company"
                Contact.Company = Value
                Contact.AddLine(Contact.Company, ContactLineEnum.Company)
            Case "Address"
                Contact.Address = Value
            Case "Line1"
                Contact.AddLine(Value, ContactLineEnum.Line1)
            Case "Line2"
                Contact.AddLine(Value, ContactLineEnum.Line2)
            Case "Line3"
                Contact.AddLine(Value, ContactLineEnum.Line3)
            Case "Line4"
                Contact.AddLine(Value, ContactLineEnum.Line4)
            Case "Postcode"
                Contact.AddLine(Value, ContactLineEnum.Postcode)
            Case "Country"
                Contact.AddLine(Value, ContactLineEnum.Country)
            Case "Iso"
                ' The value is treated as a country code and converted to the country name.
                Contact.AddLine(Fmt.CountryName(Value, CountryEnum.NameOnly), ContactLineEnum.Country)
            Case "Phone"
                Contact.Phone = Value
            Case "Mobile"
                Contact.Mobile = Value
            Case "Email"
                Contact.Email = Value
            Case "Skype"
                Contact.Skype = Value
            Case "Score"
                Contact.Score = Value
            Case "Notes"
                Contact.Notes = Value
        End Select
    End Sub
    ''' <summary>
    ''' Fields not matched here fall through to FillInvoice. Fields matched nowhere are ignored.
    ''' </summary>
    Public Sub FillRecord(ByVal Field As String, ByVal Value As String, ByRef Record As RecordMod.RecordStruct)
        Select Case Field
            Case "BuyerID"
                Record.BuyerID = Value
            Case "BuyerNotes1"
                Record.BuyerNotes1 = Value
            Case "BuyerNotes2"
                Record.BuyerNotes2 = Value
            Case "Channel"
                Record.Channel = Value
            Case "PaidDate"
                Record.PaidDate = GetDate(Value)
            Case "SaleDate"
                Record.SaleDate = GetDate(Value)
            Case "SendByDate"
                Record.SendByDate = GetDate(Value)
            Case "SaleID"
                Record.SaleID = Value
            Case "SaleUrl"
                Record.SaleURL = Value
            Case "SellerID"
                Record.SellerID = Value
            Case "SellerNotes1"
                Record.SellerNotes1 = Value
            Case "SellerNotes2"
                Record.SellerNotes2 = Value
            Case "ShipMethod"
                Record.ShipMethod = Value
            Case "Stream"
                Record.Stream = Value
            Case Else
                FillInvoice(Field, Value, Record.Invoice)
        End Select
    End Sub
    ''' <summary>
    ''' Carriage, Charge, Discount, IOSS value, total and weight go through Nval. InvGms divides by
    ''' 1000, so 1500 becomes 1.5 kg. When both weight columns are present, the later one wins.
    ''' </summary>
    Public Sub FillInvoice(ByVal Field As String, ByVal Value As String, ByRef Invoice As RecordMod.InvoiceStruct)
        Select Case Field
            Case "Carriage"
                Invoice.Carriage = Nval(Value)
            Case "Charge"
                Invoice.Charge = Nval(Value)
            Case "ChrgName"
                Invoice.ChargeName = Value
            Case "Currency"
                Invoice.Currency = Value
            Case "Discount"
                Invoice.Discount = Nval(Value)
            Case "DiscName"
                Invoice.DiscountName = Value
            Case "PayRef"
                Invoice.PayRef = Value
            Case "PayType"
                Invoice.PayType = Value
            Case "PayUrl"
                Invoice.PayUrl = Value
            Case "TaxRate"
                Invoice.TaxRate = TaxRate(Value)
            Case "IOSSNumber"
                Invoice.IOSSNumber = Value
            Case "IOSSValue"
                Invoice.IOSSValue = Nval(Value)
            Case "InvTotal"
                Invoice.Total = Nval(Value)
            Case "InvKgs"
                Invoice.ShipWeight = Nval(Value)
            Case "InvGms"
                Invoice.ShipWeight = Nval(Value) / 1000
        End Select
    End Sub
    Public Sub FillItem(ByVal Field As String, ByVal Value As String, ByRef Invoice As RecordMod.InvoiceStruct, ByRef Item As RecordMod.ItemStruct)
        Select Case Field
            Case "Cat"
                Item.Category = Value
            Case "Chg"
                ' Value is converted through Nval, so a non-numeric or empty string adds zero.
                ' Item charges accumulate, but a later invoice-level Charge column replaces the
                ' sum.
                Invoice.Charge += Nval(Value)
            Case "Code"
                Item.Code = Value
            Case "Cmt"
                Item.Comment = Value
            Case "Cnd"
                Item.Condition = Value
            Case "Cost"
                Item.Cost = Nval(Value)
            Case "Custom"
                Item.Custom = Value
            ' Discounts on items add up on the invoice like charges. A later invoice-level
            ' Discount column replaces the sum.
            Case "Dsc"
                Invoice.Discount += Nval(Value)
            Case "GiftMsg"
                Item.GiftMessage = Value
            Case "GiftOpt"
                Item.GiftOption = Value
            Case "Img"
                Item.Image = Value
            Case "Loc"
                Item.Location = Value
            Case "Qty"
                Item.Quantity = Nval(Value)
            Case "Sku"
                Item.SKU = Value
            Case "TaxR"
                Item.TaxRate = TaxRate(Value)
            Case "TaxV"
                Item.TaxValue = Nval(Value)
            Case "Title"
                Item.Title = Value
            Case "Total"
                Item.Total = Nval(Value)
            Case "Url"
                Item.Url = Value
            Case "Var"
                Item.Variation = Value
            Case "Kgs"
                Item.Weight = Nval(Value)
            ' Grams become kilograms, so 250 becomes 0.25. Whichever of Kgs and Gms comes last
            ' wins.
            Case "Gms"
                Item.Weight = Nval(Value) / 1000
            Case "HSCode"
                Item.HSCode = Value
            Case "HSName"
                Item.HSName = Value
            Case "Origin"
                Item.Origin = Value
            Case "CustomStr"
                Item.CustomStr = Value
            Case "CustomInt"
                Item.CustomInt = Value
            Case "CustomDec"
                Item.CustomDec = Value
        End Select
    End Sub
    Private Function TaxRate(ByVal Value As String) As Decimal
        Dim Rate As Decimal = Nval(Value)

        ' Values below 1 are read as fractions, so 0.2 becomes 20. Rounding happens after
        ' scaling, so a fractional rate keeps its decimal places.
        If Rate < 1 Then Rate *= 100
        Rate = Round2(Rate)

        Return Rate
    End Function
    ''' <summary>
    ''' Returns the next free item slot, which is 0 when the invoice has no item array yet.
    ''' </summary>
    Public Function GetItemIndex(Invoice As RecordMod.InvoiceStruct) As Integer

        If Invoice.Items IsNot Nothing Then
            GetItemIndex = Invoice.Items.Length
        Else
            GetItemIndex = 0
        End If
    End Function
    ''' <summary>
    ''' Digits around a dot are read as an OLE Automation serial, so "45000.5" is noon on that day.
    ''' The two-dot check keeps dotted dates like 01.02.2023 out of that branch. Values starting
    ''' with a four-two-two dashed date use Date.Parse. Everything else, including whole numbers
    ''' without a dot, uses the stored day, month and year positions.
    ''' </summary>
    Private Function GetDate(ByVal Value As String) As Date
        If CompareMod.Like(Value, "#*#.#*#") AndAlso Not CompareMod.Like(Value, "*.*.*") Then
            Return Date.FromOADate(Value)
        ElseIf CompareMod.Like(Value, "####-##-##*") Then
            Return Date.Parse(Value)
        Else
            Return Value.ToDate(dIndex, mIndex, yIndex)
        End If
    End Function
    ''' <summary>
    ''' FinishAction runs whenever StartAction succeeded, even when the dialog is cancelled or the
    ''' import fails.
    ''' </summary>
    Public Sub ImportSalesFromCSV()
        If RecordTab.StartAction = False Then Exit Sub

        Using Dlg As New CSVImportDlg()
            If Dlg.ShowImport = DialogResult.OK Then
                If Dlg.StartRecordImport() Then
                    ConfirmImportRecords()
                End If
            End If
        End Using

        RecordTab.FinishAction()
    End Sub
End Module
