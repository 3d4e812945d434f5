' Lets the user divide one order record into several parcels, either by choosing a quantity per
' item in an HTML table or by packing single units automatically up to a chosen weight. ItemList
' is a working copy of the record's invoice items whose quantities count the units not yet
' assigned, and each move into or out of SplitList is mirrored by subtracting from or adding back
' to it. Each parcel holds cloned carrier and invoice data whose discount, charge, carriage and
' total are scaled by its share of the record's subtotal. ShowSplitParcels rebuilds the whole page
' after every change, and HTBody_Click routes clicks back through the attributes it writes.
Imports System.Text
Imports GarteFen.Extensions

Friend Class SplitParcelDlg
    Inherits HelpForm

    ''' <summary>
    ''' The order being split; its invoice is the reference for all proportional totals. Friend, so
    ''' it is visible outside the class within the assembly.
    ''' </summary>
    Friend Record As RecordStruct
    ''' <summary>
    ''' Parcels built so far; each parcel's Index is kept equal to its position, because the page's
    ''' spl attributes address parcels by that number.
    ''' </summary>
    Friend SplitList() As SplitStruct = {}
    Private ItemList() As ItemStruct = {}
    ''' <summary>
    ''' Total unit count of the record, taken once on load and compared with what is still
    ''' unassigned.
    ''' </summary>
    Private ItemCount As Integer
    Private AutoWeight As Decimal
    Private WithEvents HTBody As HtmlElement

    ''' <summary>
    ''' Adds one unit (auto entries have quantity 1) to the parcel, merging with an existing line of
    ''' the same Key. A merged line is written back at its Index, so line indexes must match array
    ''' positions.
    ''' </summary>
    Private Sub AddAutoItem(Add As ItemStruct, ByRef Split As SplitStruct)
        Dim Index As Integer

        Split.Carrier.Weight += Add.Weight
        For Each itm In Split.Invoice.Items
            If itm.Key = Add.Key Then
                itm.Quantity += 1
                itm.Total += itm.Cost
                Split.Invoice.Items(itm.Index) = itm
                Split.Invoice.SubTotal += itm.Cost
                Exit Sub
            End If
        Next
        Index = Split.Invoice.Items.Extend(1)
        Add.Total = Add.Cost
        Add.Index = Index
        Split.Invoice.Items(Index) = Add
        Split.Invoice.SubTotal += Add.Cost
    End Sub
    ''' <summary>
    ''' Builds one parcel from the quantities picked in the item table. The counter pairs the n-th
    ''' select element with the n-th ItemList entry, relying on ShowSplitParcels emitting one
    ''' selector per item in ItemList order. Example: an item of 0.5 kg with 3 left and 2 picked
    ''' leaves 1 in ItemList and adds a line of 2 units and 1.0 kg to the parcel.
    ''' </summary>
    Private Sub AddSplitItems()
        Dim Split As SplitStruct
        Dim items = 0

        Split = NewSplitItem()
        For Each env As mshtml.IHTMLElement In MSHTMLMod.QueryAll(MSDoc, "select")
            Dim sel As mshtml.HTMLSelectElement = env
            Dim Qty = MSHTMLMod.Text(sel).ToInt()

            If Qty > 0 Then
                Dim Item As ItemStruct

                ItemList(items).Quantity = ItemList(items).Quantity - Qty

                Dim Index = Split.Invoice.Items.Extend(1)

                Item = ItemList(items).Cloned()
                Item.Index = Index
                Item.Quantity = Qty
                Item.Total = Item.Cost * Qty
                Split.Invoice.Items(Index) = Item
                Split.Invoice.SubTotal += Item.Total
                Split.Carrier.Weight += Item.Weight * Qty
            End If
            items += 1
        Next
        UpdateInvoiceTotals(Split.Invoice)
        SplitList.Add(Split)
        ShowSplitParcels()
    End Sub
    ''' <summary>
    ''' Starts a parcel from copies of the record's carrier and invoice with weight, subtotal and
    ''' items emptied. Its Index equals the current count, matching the position it gets once
    ''' appended.
    ''' </summary>
    Public Function NewSplitItem() As SplitStruct
        Dim NewSplitParcel As SplitStruct

        NewSplitParcel.Index = SplitList.Count
        NewSplitParcel.Carrier = Record.Carrier.Cloned()
        NewSplitParcel.Invoice = Record.Invoice.Cloned()
        NewSplitParcel.Carrier.Weight = 0
        NewSplitParcel.Invoice.SubTotal = 0
        NewSplitParcel.Invoice.Items.Clear()
        Return NewSplitParcel
    End Function
    ''' <summary>
    ''' Discards all existing parcels and restarts from the full record. Each pass of the loop opens
    ''' a parcel, fills it greedily in sorted order, and carries the units that don't fit into the
    ''' next pass. Because GetSortedItems only succeeds when every unit weighs more than zero and no
    ''' more than AutoWeight, the first unit always fits an empty parcel, so each pass places at
    ''' least one and the loop ends. Example with a 2 kg limit and units sorted as 1.5, 0.4, 1.2:
    ''' parcel 1 takes 1.5 and 0.4, parcel 2 takes 1.2.
    ''' </summary>
    Public Sub AutoSplitItems()
        Dim Sorted() As ItemStruct

        If AutoWeight > 0 Then
            ItemList = CType(Record.Invoice.Items.Clone, ItemStruct())
            SplitList.Clear()
            ReDim Sorted(-1)
            If GetSortedItems(Sorted) Then
                Do
                    Dim Split As SplitStruct, Excess() As ItemStruct

                    ReDim Excess(-1)
                    Split = NewSplitItem()
                    For Each itm In Sorted

                        If Split.Carrier.Weight + itm.Weight <= AutoWeight Then
                            AddAutoItem(itm, Split)
                            DecrementItem(itm)
                        Else
                            Excess.Add(itm)
                        End If
                    Next
                    Sorted = Excess
                    UpdateInvoiceTotals(Split.Invoice)
                    SplitList.Add(Split)
                Loop Until Sorted.Count = 0
            End If
            ShowSplitParcels()
        Else
            Msg.Show("Please select the auto weight", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If
    End Sub
    Private Sub BtnAuto_Click(sender As Object, e As EventArgs) Handles BtnAuto.Click
        AutoSplitItems()
    End Sub
    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub
    Private Sub BtnReset_Click(sender As Object, e As EventArgs) Handles BtnReset.Click
        ResetItems()
    End Sub
    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        DialogResult = DialogResult.OK
    End Sub
    Private Sub CmbWeights_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbWeights.SelectedIndexChanged
        ' Parses the chosen text with three decimal places, so fractional limits such as 0.75 are
        ' kept.
        AutoWeight = CmbWeights.Text.ToDec(3)
    End Sub
    ''' <summary>
    ''' Subtracts the given quantity from the ItemList entry with the same Key, writing at that
    ''' entry's Index.
    ''' </summary>
    Private Sub DecrementItem(Item As ItemStruct)
        For Each itm In ItemList
            If itm.Key = Item.Key Then
                ItemList(itm.Index).Quantity -= Item.Quantity
                Exit Sub
            End If
        Next
    End Sub
    ''' <summary>
    ''' Expands every item into one entry per unit, each with quantity 1 and a three-decimal weight
    ''' as its sort text. It stops at the first item that has zero weight or is heavier than
    ''' AutoWeight, returning False with Sorted only partly filled.
    ''' </summary>
    Public Function GetSortedItems(ByRef Sorted() As ItemStruct) As Boolean

        For Each itm In ItemList

            If itm.Weight = 0 Then
                Msg.Show("To auto split, all items must have a weight greater than zero", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                Return False
            End If
            If itm.Weight > AutoWeight Then
                Msg.Show("To auto split, all items must be under the auto weight", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                Return False
            End If
            ' The upper bound is read once before the loop, so setting the quantity to 1 inside
            ' doesn't shorten it. A quantity of 0 adds nothing.
            For qty As Decimal = 1 To itm.Quantity
                itm.Quantity = 1
                itm.SortText = itm.Weight.fKgs("0.000")
                Sorted.Add(itm)
            Next
            RecordMod.SortItems(Sorted, True)
        Next
        Return True
    End Function

    ''' <summary>
    ''' Dispatches on the element that took the click: a selector refreshes the Add button, and the
    ''' add, remove and parcel buttons act on the state shown.
    ''' </summary>
    Private Sub HTBody_Click(sender As Object, e As HtmlElementEventArgs) Handles HTBody.Click

        With MSDoc
            If .activeElement.tagName = "SELECT" Then
                UpdateEnabledState()
            ElseIf .activeElement.id = "add" Then
                Call AddSplitItems()
            ElseIf MSHTMLMod.Name(.activeElement) = "remove" Then
                RemoveSplitItem()
            ElseIf MSHTMLMod.Name(.activeElement) = "parcel" Then
                RemoveSplitParcel()
            End If
        End With
    End Sub
    Private Sub IncrementItem(Item As ItemStruct)

        For Each itm In ItemList
            If itm.Key = Item.Key Then
                ItemList(itm.Index).Quantity += Item.Quantity
                Exit Sub
            End If
        Next
    End Sub
    ''' <summary>
    ''' Reads the parcel and line numbers written into the Remove button and returns that line's
    ''' units to ItemList. A parcel left empty is dropped and the rest renumbered; otherwise its
    ''' lines are reindexed and its subtotal, proportional totals and weight are reduced by the
    ''' removed line.
    ''' </summary>
    Private Sub RemoveSplitItem()
        Dim SplitIndex = MSDoc.activeElement.getAttribute("spl", 0).ToString.ToInt()
        Dim ItemIndex = MSDoc.activeElement.getAttribute("itm", 0).ToString.ToInt()

        With SplitList(SplitIndex).Invoice
            Dim Removed = .Items(ItemIndex)
            IncrementItem(.Items(ItemIndex))
            .Items.Remove(ItemIndex)
            If .Items.Count Then
                RecordMod.SetIndex(.Items)
                .SubTotal -= Removed.Total
                UpdateInvoiceTotals(SplitList(SplitIndex).Invoice)
                SplitList(SplitIndex).Carrier.Weight -= Removed.Weight * Removed.Quantity
            Else
                SplitList.Remove(SplitIndex)
                SplitList.SetIndex()
            End If
        End With
        ShowSplitParcels()
    End Sub
    ''' <summary>
    ''' Returns every line of the chosen parcel to ItemList, then drops the parcel and renumbers the
    ''' rest.
    ''' </summary>
    Private Sub RemoveSplitParcel()
        Dim SplitIndex = MSDoc.activeElement.getAttribute("spl", 0).ToString.ToInt()

        With SplitList(SplitIndex).Invoice
            For Each itm In .Items
                IncrementItem(itm)
            Next
            SplitList.Remove(SplitIndex)
            SplitList.SetIndex()
        End With
        ShowSplitParcels()
    End Sub
    ''' <summary>
    ''' Restores every unit as unassigned and clears all parcels.
    ''' </summary>
    Private Sub ResetItems()
        ItemList = CType(Record.Invoice.Items.Clone, ItemStruct())
        SplitList.Clear()
        ShowSplitParcels()
    End Sub
    ''' <summary>
    ''' Rebuilds the whole page from ItemList and SplitList, then updates the caption and Save
    ''' button.
    ''' </summary>
    Private Sub ShowSplitParcels()
        Dim html As New StringBuilder

        html.Append("<style>td{padding:4px}table.items{width:100%}table.items,table.items td{border-bottom:none}tr.dis{color:gray}tr.head>td{background:whitesmoke;color:steelblue;font-weight:500;font-size:10pt}tr.bold *{font-weight:bold}tr.green>td{color:forestgreen}</style>")
        html.Append("<table><tr class=head><td width=15%>Sales Record:</td></td><td width=5%></td><td width=15%></td><td></td></tr>")
        html.AppendFormat("<tr valign=top><td>{0}</td>", Fmt.ShortAddress(Record.Delivery.Address))
        html.AppendFormat("<td>{0}</td><td>{1}</td><td>", Record.ShipMethod, RecordMod.DateList(Record))
        html.Append("<table class=items><thead><th width=5%>Qty</th><th>Title</th><th width=10%>Weight</th><th width=15%>Assign</th></thead>")

        Dim Invoiced, Value, Assigned As Decimal

        For Each itm In ItemList
            ' Rows whose remaining quantity is zero get the grey dis class, because IIf treats a
            ' nonzero quantity as true.
            html.AppendFormat("<tr class={0}><td name=qty>{1}</td><td>{2}</td><td>{3}</td><td class=ctr>Add&nbsp;{4}</td></tr>",
                              IIf(itm.Quantity, "", "dis"),
                              itm.Quantity,
                              itm.FullLocal,
                              (itm.Weight * itm.Quantity).fKgs("0.000"),
                              itm.Quantity.ToSelect(0))
            Invoiced += itm.Quantity * itm.Weight
            Value += (itm.Quantity * itm.Cost)
        Next
        ' The remaining value is the record total scaled by the unassigned cost. Example: total
        ' 110, subtotal 100 and 40 of cost left show 44.00. The Add button starts disabled until a
        ' selector is above zero.
        html.AppendFormat("<tr class='bold {0}'><td></td><td>Remaining value: {1} <span style=float:right>Remaining weight:</span></td><td>{2}</td><td class=ctr><input id=add type=button value='Add Parcel' disabled=true></td></tr></table></td></tr>",
                          IIf(Value <> 0, "", "dis"),
                          (Record.Invoice.Total * Value / Record.Invoice.SubTotal).fDec2,
                          Invoiced.fKgs("0.000"))

        html.Append("<tr class=head><td colspan=4>Split Parcels:</td></tr>")
        For Each Split As SplitStruct In SplitList
            html.AppendFormat("<tr name=selrow><td colspan=3 style='font-weight:bold;color:forestgreen'>Parcel: {0}</td><td><table Class=items>", Split.Index + 1)
            Invoiced = 0
            For Each itm In Split.Invoice.Items
                ' spl and itm carry the parcel and line indexes that RemoveSplitItem reads back.
                html.AppendFormat("<tr><td name=qty width=5%>{0}</td><td>{1}</td><td width=10%>{2}</td><td class=ctr width=15%><input name=remove spl={3} itm={4} type=button value='Remove' title='Remove item'></td></tr>",
                                  itm.Quantity, itm.FullLocal, (itm.Weight * itm.Quantity).fKgs("0.000"), Split.Index, itm.Index)
                Invoiced += itm.Quantity * itm.Weight
            Next
            html.AppendFormat("<tr class='bold green'><td></td><td>Parcel value: {0} <span style=float:right>Parcel weight:</span></td><td>{1}</td><td class=ctr><input name=parcel spl={2} type=button value='Remove'  title='Remove parcel'></td></tr></table></td></tr>",
                              Split.Invoice.Total.fCur2(),
                              Invoiced.fKgs("0.000"),
                              Split.Index)
        Next
        html.Append("</table>")
        ' Mono's WebBrowser has no engine: with no document the parcels are not shown.
        If HTBody IsNot Nothing Then HTBody.InnerHtml = html.ToString

        ' Example: 5 units in the record and 2 still unassigned gives 3 of 5.
        Assigned = ItemCount - RecordMod.ItemCount(ItemList)

        LbCaption.Text = $"{Assigned} of {ItemCount} items split into {SplitList.Count} parcels"
        ' Saving needs every unit placed and at least two parcels.
        BtnSave.Enabled = (Assigned = ItemCount) And (SplitList.Count > 1)
    End Sub
    Private Sub SplitParcelDlg_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' CInt rounds to a whole number, so a chosen 0.75 is saved as 1.
        Ini.Int("Records", "AutoWeight", 0) = CInt(AutoWeight)
    End Sub
    Private Sub SplitRecordDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Closing with OK but fewer than two parcels asks the user. The first button keeps the
        ' dialog open; the other turns the result into Cancel.
        If (DialogResult = DialogResult.OK) And (SplitList.Count < 2) Then
            If Msg.Show("You have not split this order, do you want to try again?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
                e.Cancel = True
            Else
                DialogResult = DialogResult.Cancel
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads the base page, offers the weight limits, restores the last saved limit with 2 as the
    ''' default, and takes a fresh copy of the items.
    ''' </summary>
    Private Sub SplitRecordDlg_Load(sender As Object, e As EventArgs) Handles Me.Load

        wbView.LoadBrowser(My.Resources.base_html)

        CmbWeights.Items.AddRange(New Object() {0.75, 2, 5, 10, 15, 20, 30})
        CmbWeights.Text = Ini.Int("Records", "AutoWeight", 2)
        ItemList = CType(Record.Invoice.Items.Clone, ItemStruct())
        ItemCount = CInt(RecordMod.ItemCount(ItemList))

        ShowSplitParcels()
    End Sub
    ''' <summary>
    ''' Enables the Add button when any selector is above zero and disables it otherwise.
    ''' </summary>
    Private Sub UpdateEnabledState()

        For Each env As mshtml.IHTMLElement In MSHTMLMod.QueryAll(MSDoc, "select")
            Dim sel As mshtml.HTMLSelectElement = env

            If MSHTMLMod.Text(sel).ToInt > 0 Then
                MSDoc.getElementById("add").setAttribute("disabled", False, 1)
                Exit Sub
            End If
        Next
        MSDoc.getElementById("add").setAttribute("disabled", True, 1)
    End Sub
    ''' <summary>
    ''' Scales the record's discount, charge, carriage and total by the parcel's share of the record
    ''' subtotal. Example: subtotal 100, total 120 and a parcel subtotal of 25 give a ratio of 0.25
    ''' and a parcel total of 30.
    ''' </summary>
    Public Sub UpdateInvoiceTotals(ByRef Invoice As InvoiceStruct)
        Dim ratio As Decimal

        With Invoice
            ratio = .SubTotal / Record.Invoice.SubTotal
            .Discount = Record.Invoice.Discount * ratio
            .Charge = Record.Invoice.Charge * ratio
            .Carriage = Record.Invoice.Carriage * ratio
            .Total = Record.Invoice.Total * ratio

        End With
    End Sub
    Private Sub wbView_Navigated(sender As Object, e As WebBrowserNavigatedEventArgs) Handles wbView.Navigated
        ' HTBody is declared WithEvents, so assigning the loaded body here is what connects
        ' HTBody_Click and lets ShowSplitParcels render.
        HTBody = wbView.Document.Body
    End Sub
    Private Sub wbView_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles wbView.PreviewKeyDown
        ' F1 raises the form's help request and F6 shows the page's current HTML source.
        Select Case e.KeyCode
            Case Keys.F1
                OnHelpRequested(New HelpEventArgs(New Point(0, 0)))
            Case Keys.F6
                ShowHTMLSourceView(MSHTMLMod.SourceHTML(wbView))
        End Select

    End Sub
    ''' <summary>
    ''' Exposes the DOM as an mshtml document, which gives access to activeElement and attribute
    ''' calls.
    ''' </summary>
    Private ReadOnly Property MSDoc As mshtml.HTMLDocument
        Get
            Return wbView.Document.DomDocument
        End Get
    End Property
    Private ReadOnly Property MSBody As mshtml.HTMLBody
        Get
            Return wbView.Document.Body.DomElement
        End Get
    End Property
End Class
