''' <summary>
''' Lets the user divide one record's invoice items into several parcels, each carried as a split
''' with its own invoice. On load, the record's items are copied into a working list and shown in a
''' browser view. Quantities chosen in the select boxes move into a new split and are deducted from
''' the working list. Remove buttons on a split return items to that list. After each change the
''' whole view is rebuilt from Items and Splits. The confirm button is enabled only once every item
''' has been assigned, and Splits holds the result when the dialog closes.
''' </summary>
Friend Class SplitRecordDlg
    ''' <summary>
    ''' Must be set by the caller before the form loads, since Load clones its invoice items and
    ''' every charge is scaled against its invoice.
    ''' </summary>
    Friend Record As RecordMod.RecordStruct
    ''' <summary>
    ''' Working copy whose quantities fall as items are assigned to splits and rise again when they
    ''' are removed.
    ''' </summary>
    Friend Items() As RecordMod.ItemStruct
    ''' <summary>
    ''' Starts as an empty array so Extend and Count work before the first parcel is added.
    ''' </summary>
    Friend Splits() As RecordMod.SplitStruct = {}

    ''' <summary>
    ''' Total item count taken at load, used as the fixed denominator of the caption.
    ''' </summary>
    Private ItemCount As Integer
    ''' <summary>
    ''' Assigned on navigation; WithEvents lets one Click handler dispatch all button and select
    ''' clicks in the page.
    ''' </summary>
    Private WithEvents HTBody As HtmlElement
    Private ReadOnly Property MSDoc As mshtml.HTMLDocument
        Get
            MSDoc = CType(wbView.Document.DomDocument, mshtml.HTMLDocument)
        End Get
    End Property

    Private ReadOnly Property MSBody As mshtml.HTMLBody
        Get
            MSBody = CType(wbView.Document.Body.DomElement, mshtml.HTMLBody)
        End Get
    End Property
    Private Sub AddSplitItems()
        ' The index returned by Extend is used as the new split's slot and also as its Index.
        Dim ndxSplits As Integer = Splits.Extend(1)
        With Splits(ndxSplits)
            'setup split item
            .Index = ndxSplits
            .Carrier = Record.Carrier.Cloned

            'init
            Dim ndxItem As Integer = 0
            ' The nth select in document order is paired with Items(n), which holds because only
            ' the unassigned-items table renders selects, one per item in Items order.
            For Each elmQty As mshtml.IHTMLElement In MSHTMLMod.QueryAll(MSDoc, "select")
                Dim qty As Integer = MSHTMLMod.Text(CType(elmQty, mshtml.HTMLSelectElement)).ToInt
                If qty > 0 Then
                    'decrement quantity
                    Items(ndxItem).Quantity -= qty

                    'add inventory
                    With .Invoice
                        ' The new invoice line copies the source item and then overrides its
                        ' index, quantity and line total, e.g. cost 4.50 at qty 2 gives Total
                        ' 9.00, which is added to SubTotal.
                        Dim ndxInvoiceItem As Integer = .Items.Extend(1)
                        .Items(ndxInvoiceItem) = Items(ndxItem).Cloned
                        .Items(ndxInvoiceItem).Index = ndxInvoiceItem
                        .Items(ndxInvoiceItem).Quantity = qty
                        .Items(ndxInvoiceItem).Total = .Items(ndxInvoiceItem).Cost * qty
                        .SubTotal += .Items(ndxInvoiceItem).Total
                    End With
                End If

                'next
                ndxItem += 1
            Next
            ' Charges are portioned only after all lines are added, so the ratio uses the split's
            ' final subtotal.
            PortionCharges(.Invoice)

            'reload split items
            ShowSplitItems()
        End With
    End Sub
    Private Sub PortionCharges(ByRef Invoice As RecordMod.InvoiceStruct)
        With Invoice
            ' The split's share is its subtotal over the record's, e.g. 50 of 200 gives 0.25, so a
            ' discount of 10 becomes 2.5 and a total of 230 becomes 57.5; the record subtotal must
            ' be nonzero because Decimal division by zero throws.
            Dim dPorPortion As Decimal = .SubTotal / Record.Invoice.SubTotal
            .Discount = Record.Invoice.Discount * dPorPortion
            .Charge = Record.Invoice.Charge * dPorPortion
            .Carriage = Record.Invoice.Carriage * dPorPortion
            .Total = Record.Invoice.Total * dPorPortion
        End With
    End Sub
    ''' <summary>
    ''' Dispatch depends on the element that received focus: a select only refreshes the Add button,
    ''' while the Add button and any Remove button change the data.
    ''' </summary>
    Private Sub HTBody_Click(sender As Object, e As HtmlElementEventArgs) Handles HTBody.Click
        If MSDoc.activeElement.tagName = "SELECT" Then
            UpdateEnabledState()
            Exit Sub
        End If
        If MSDoc.activeElement.id = "add" Then
            AddSplitItems()
            Exit Sub
        End If
        If MSHTMLMod.Name(MSDoc.activeElement) = "rem" Then
            RemoveSplitItem()
            Exit Sub
        End If
    End Sub
    Private Sub RemoveSplitItem()
        'get ndx
        Dim ndxSplit As Integer = MSDoc.activeElement.getAttribute("spl", 0).ToString.ToInt
        Dim ndxItem As Integer = MSDoc.activeElement.getAttribute("itm", 0).ToString.ToInt
        With Splits(ndxSplit).Invoice
            'increment original quantity
            IncrementItems(.Items(ndxItem).Key, .Items(ndxItem).Quantity)
            .SubTotal -= .Items(ndxItem).Total

            'validate
            .Items.Remove(ndxItem)
            ' A nonzero count is treated as True; the remaining lines are renumbered and the
            ' charges re-portioned for the smaller subtotal.
            If .Items.Count Then
                .Items.SetIndex()
                PortionCharges(Splits(ndxSplit).Invoice)
            Else
                'remove whole split if no remaining items
                Splits.Remove(ndxSplit)
                ' Renumbering keeps each split's Index equal to its position, which the parcel
                ' labels and Remove attributes depend on.
                Splits.SetIndex()
            End If

            'reload 
            ShowSplitItems()
        End With
    End Sub
    ''' <summary>
    ''' Finds the first working item with the same key and returns the quantity to it, writing
    ''' through Items(itm.Index), so an item's Index must equal its position in Items.
    ''' </summary>
    Private Sub IncrementItems(Key As String, Qty As Decimal)
        For Each itm As RecordMod.ItemStruct In Items
            If itm.Key = Key Then
                Items(itm.Index).Quantity += Qty
                Exit For
            End If
        Next
    End Sub
    Private Sub ShowSplitItems()
        'start
        With New System.Text.StringBuilder
            'add header html
            .Append("<style>" &
                    "table.items{width:100%}" &
                    "table.items,table.items td{padding:4px;border-bottom:none}" &
                    "</style>")
            ' The outer table has four columns: address, ship method, dates, and a nested table
            ' holding the items.
            .AppendFormat("<div style=padding:4px><table><tr><td width=15%></td><td width=15%></td><td width=15%></td><td></td></tr>")

            'choose address, date and default 
            .AppendFormat("<tr valign=top><td>{0}</td>", System.Net.WebUtility.HtmlEncode(Fmt.ShortAddress(Record.Delivery.Address)))
            .AppendFormat("<td>{0}</td><td>{1}</td><td>", System.Net.WebUtility.HtmlEncode(Record.ShipMethod), RecordMod.DateList(Record))

            'add items
            .Append("<table class=items><thead><th width=5%>Qty</th><th>Title</th><th width=10%>Value</th><th width=15%>Assign</th></thead>")
            ' Weight and cost are summed only over quantities still unassigned.
            Dim nWeight As Decimal = Nothing, nTotal As Decimal = Nothing
            For Each itm As RecordMod.ItemStruct In Items
                .AppendFormat("<tr><td name=qty>{0}</td>" &
                              "<td>{1}</td>" &
                              "<td>{2}</td>" &
                              "<td class=ctr>Add&nbsp;{3}</td></tr>",
                              itm.Quantity, System.Net.WebUtility.HtmlEncode(itm.FullLocal), (itm.Weight * itm.Quantity).fWgt("0.000"), MSHTMLMod.ToSelect(itm.Quantity, 0))

                'increment total weight
                nWeight += itm.Quantity * itm.Weight
                ' The unassigned total scales the record total by that cost's share of the
                ' subtotal, e.g. total 230, subtotal 200 and cost 100 show 115.
                nTotal += itm.Quantity * itm.Cost
            Next

            'add original total
            .AppendFormat("<tr><td></td>" &
                          "<td>Weight:</td>" &
                          "<td>{0}</td>" &
                          "<td class=ctr><input id=add type=button value='Add Parcel' disabled=true></td></tr>" &
                          "<td></td><td>Total:</td><td>{1}</td></table></td></tr>" _
                          , nWeight.fWgt("0.000"), (Record.Invoice.Total * nTotal / Record.Invoice.SubTotal).fCur2)

            'add split invoices
            For Each spl As RecordMod.SplitStruct In Splits
                'add start of Invoice
                .AppendFormat("<tr><td colspan=3 style='font-weight:bold;color:forestgreen'>Parcel: {0}</td>" &
                              "<td><table Class=items>", spl.Index + 1)

                'add invoice items
                nWeight = Nothing
                ' Each Remove button carries its split and line positions so RemoveSplitItem can
                ' locate the exact line.
                For Each itm As RecordMod.ItemStruct In spl.Invoice.Items
                    .AppendFormat("<tr><td name=qty width=5%>{0}</td>" &
                                  "<td>{1}</td>" &
                                  "<td width=10%>{2}</td>" &
                                  "<td class=ctr width=15%><input name=rem spl={3} itm={4} type=button value='Remove'></td></tr>" _
                                  , itm.Quantity, System.Net.WebUtility.HtmlEncode(itm.FullLocal), (itm.Weight * itm.Quantity).fWgt("0.000"), spl.Index, itm.Index)

                    'increment total weight
                    nWeight += itm.Quantity * itm.Weight
                Next

                'add invoice total
                .AppendFormat("<tr><td></td>" &
                              "<td>Weight:</td>" &
                              "<td>{0}</td>" &
                              "</tr><td></td><td>Total:</td><td>{1}</td></tr>" &
                              "</table></td></tr>",
                              nWeight.fWgt("0.000"), spl.Invoice.Total.fCur2)

            Next

            'finalize
            .Append("</table></div>")

            'show in browser
            HTBody.InnerHtml = .ToString
        End With

        'set caption
        Dim nRemaining As Decimal = ItemCount - RecordMod.ItemCount(Items)
        ' With 5 items at load and RecordMod.ItemCount returning 2, the caption reads 3 of 5, and
        ' confirm stays off until the working list counts zero.
        lbCaption.Text = $"{nRemaining} of {ItemCount} assigned to split records"

        'set confirm based on remaining items
        btConfirm.Enabled = (nRemaining = ItemCount)

    End Sub
    Private Sub SplitRecordDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' An OK close with fewer than two parcels asks again; Yes cancels the close so the user
        ' stays in the dialog, and No turns the result into Cancel so the caller does not treat it
        ' as a split.
        If Me.DialogResult = DialogResult.OK And Splits.Count < 2 Then
            If Msg.Show("You have not split this order, do you want to try again?", "", "", GarteFen.Extensions.ExtMsgBox.MsgButtons.YesNo, GarteFen.Extensions.ExtMsgBox.MsgIcons.None, GarteFen.Extensions.ExtMsgBox.MsgBeeps.Beep, "", "") = GarteFen.Extensions.ExtMsgBox.MsgResult.btYes Then
                'cancel and start over
                e.Cancel = True
            Else
                'accept that user wants to quit
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If
        End If
    End Sub
    ''' <summary>
    ''' Items must be cloned before ItemCount is taken and before the view is drawn, as both read
    ''' the working list.
    ''' </summary>
    Private Sub SplitRecordDlg_Load(sender As Object, e As EventArgs) Handles Me.Load
        'load browser
        MSHTMLMod.LoadBrowser(wbView, My.Resources.base_html)

        'get record items
        Items = Record.Invoice.Items.Clone

        'get total items
        ItemCount = RecordMod.ItemCount(Items)

        'show items
        ShowSplitItems()
    End Sub
    ''' <summary>
    ''' The Add button is enabled as soon as any select shows a quantity above zero, and disabled
    ''' again otherwise.
    ''' </summary>
    Private Sub UpdateEnabledState()
        'look for any items
        For Each elmQty As mshtml.IHTMLElement In MSHTMLMod.QueryAll(MSDoc, "select")
            'if really any
            If MSHTMLMod.Text(CType(elmQty, mshtml.HTMLSelectElement)).ToInt > 0 Then
                'set enabled
                MSDoc.getElementById("add").setAttribute("disabled", False, 1)
                ' The first nonzero select is enough, so the scan stops there.
                Exit Sub
            End If
        Next
        'reset disabled
        MSDoc.getElementById("add").setAttribute("disabled", True, 1)
    End Sub
    Private Sub wbView_Navigated(sender As Object, e As WebBrowserNavigatedEventArgs) Handles wbView.Navigated
        ' Rebinding after each navigation attaches the Click handler to the current page's body.
        HTBody = wbView.Document.Body
    End Sub
    Private Sub wbView_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles wbView.PreviewKeyDown
        ' F1 raises the form's help request, and F6 opens the generated HTML in the source viewer.
        Select Case e.KeyCode
            Case Keys.F1
                Me.OnHelpRequested(New HelpEventArgs(New Point(0, 0)))
            Case Keys.F6
                CommonMod.ShowHTMLSourceView(MSHTMLMod.SourceHTML(wbView))
        End Select
    End Sub

End Class
