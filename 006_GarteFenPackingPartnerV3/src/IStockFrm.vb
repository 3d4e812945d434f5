' Keeps an inventory editor in step with a stock array shared with the rest of the program and an
' HTML product table. A file reader loads the array; Working then holds the array positions that
' pass the text filter. The table asks for each row's HTML and reports row, checkbox, header and
' cell events by position in Working. The selected item is copied into the edit controls, and an
' MD5 of those controls notes unsaved changes. Saving copies the controls back into the array and
' starts an asynchronous write of the whole array.
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports mshtml

Imports GarteFen.Extensions

Partial Public Class IStockFrm
    ' Formats the inventory listing and updates items from the stock tool
    Private Working As New List(Of Integer) ' Indexes of loaded items
    ''' <summary>
    ''' Position in StockData of the item loaded into the edit controls; -1 means none, and sorting
    ''' moves it along with its item.
    ''' </summary>
    Private EditIndex As Integer = -1 ' Selected product index

    ''' <summary>
    ''' Column last sorted ascending; resetting it to -1 after a descending sort makes the next
    ''' click on any column sort ascending again.
    ''' </summary>
    Private StockSort As Int32 = -1 ' Current column sorting on
    ''' <summary>
    ''' Empty means no item is loaded, so QuerySaveStockItem has nothing to compare and never
    ''' prompts.
    ''' </summary>
    Private StockHash As String = ""
    ' Hash value of product edit controls
    Private StockChanged As Boolean ' Stock items changed, invalidates the ordering display

    ''' <summary>
    ''' Raises ReadStart, ReadFiles and ReadComplete for loading and WriteFiles for saving, handled
    ''' further down.
    ''' </summary>
    Private WithEvents FileAsync As New AsyncFileCls(Me)

    Private ReadOnly Property FocusedControl As Control
        Get
            ' Searches the children of the active control, so a focused control nested inside
            ' containers is found rather than the outer container.
            Return HasFocus(ActiveControl)
        End Get
    End Property

    Private Sub BtAddListing_Click(sender As Object, e As EventArgs) _
    Handles BtAddListing.Click
        ' A new listing starts with empty fields and a deduct quantity of 1, which the dialog
        ' shows as its defaults.
        Dim Map As New ItemMapStruct
        With Map
            .Channel = ""
            .SellerId = ""
            .ListSKU = ""
            .ListId = ""
            .Deduct = 1
        End With
        ' The map is passed ByRef and is only filled in when the dialog returns OK; on cancel
        ' nothing is added.
        If Not EditListingMap(Map) Then Return

        ' Add product to bundle list
        For Each Item As ItemMapStruct In lbListings.Items
            ' Check if already listed
            If Item.ToString = Map.ToString Then
                ' Duplicates are found by comparing ToString text, so two maps that format alike
                ' count as the same listing.
                Msg.Show("This item is already in the bundle", "", "",
                         ExtMsgBox.MsgButtons.OK, ExtMsgBox.MsgIcons.None, ExtMsgBox.MsgBeeps.Default, "", "")
                Return
            End If
        Next
        lbListings.Items.Add(Map)
    End Sub

    Private Sub BtAddProduct_Click(sender As Object, e As EventArgs) _
    Handles btAddProduct.Click
        ' SKU starts empty and Deduct at 1; only Deduct is passed to the dialog as a preset.
        Dim Map As New BundleMapStruct
        Map.SKU = ""
        Map.Deduct = 1
        If Not EditBundleMap(Map) Then Return

        ' Same ToString comparison as listings, so the same SKU with a different text form would
        ' not be caught here.
        For Each Item In lbProducts.Items
            ' Check if already bundled
            If Map.ToString = Item.ToString Then
                Msg.Show($"{Map.SKU} is already included in this bundle", "", "",
                         ExtMsgBox.MsgButtons.OK, ExtMsgBox.MsgIcons.None, ExtMsgBox.MsgBeeps.Default, "", "")
                Return
            End If
        Next
        lbProducts.Items.Add(Map)
    End Sub

    Private Sub btClone_Click(sender As Object, e As EventArgs) _
    Handles btClone.Click
    End Sub

    Private Sub btView_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) _
    Handles btView.DropDownItemClicked
        ChangeView(e.ClickedItem.Text)
    End Sub

    Private Sub ChangeView(Name As String)
        ' Change the product list view
        Dim Item As ToolStripMenuItem = Nothing
        Dim Container As SplitContainer = Nothing
        ' Only "Products" and "Suppliers" are known; any other menu text leaves Container as
        ' Nothing and the view does not change.
        Select Case Name
        Case "Products"
            Item = mnProducts
            Container = spProducts
        Case "Suppliers"
            Item = mnSuppliers
            Container = spSuppliers
        End Select

        If Container Is Nothing Then Return
        ' Assign an internal form
        btView.Text = Item.Text
        btView.Image = Item.Image

        ' Both split containers share one area, and bringing one to the front hides the other.
        Container.BringToFront()
    End Sub

    Private Function CheckedProducts() As Int32
        ' Counts how many selected products there are
        For Each P As StockStruct In StockData
            ' The function's own return variable starts at zero and counts up, so an empty
            ' StockData returns 0.
            If P.Product.Checked Then CheckedProducts += 1
        Next
    End Function

    Private Sub ClearStockForm()
        ' Clears all controls in stock editing
        ListItems(Nothing, lbListings)
        ListItems(Nothing, lbProducts)
        ListItems(Nothing, lbSuppliers)
        txQuantity.Text = ""
        ' The quantity box loses the red, amber or green status colour set by EditStockItem.
        txQuantity.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.ButtonFace)
        txLowStock.Text = ""
        txTitle.Text = ""
        txCostValue.Text = ""
        txSaleValue.Text = ""
        txSKU.Text = ""
        txLocation.Text = ""
        txBarcode1.Text = ""
        txBarcode2.Text = ""
        txHeight.Text = ""
        txWidth.Text = ""
        txDepth.Text = ""
        txWeight.Text = ""
        pbImage.Image = Nothing
        ' Disabling the tab stops edits while no item is loaded.
        tbProducts.Enabled = False
        ' Clearing the hash tells QuerySaveStockItem there is nothing to save.
        StockHash = ""
    End Sub

    Private Function CtlValues(Ctl As Control) As String
        ' Return concatenated values of controls
        On Error Resume Next
        Dim S As String = ""
        ' Containers contribute only their children's values, in Controls order; a non-zero count
        ' is treated as True.
        If Ctl.Controls.Count Then
            For Each C As Control In Ctl.Controls
                S &= CtlValues(C)
            Next
        ElseIf TypeOf (Ctl) Is TextBox Then
            S = Ctl.Text
        ElseIf TypeOf (Ctl) Is RadioButton Then
            ' The Boolean becomes the text "True" or "False", so toggling a radio button changes
            ' the hash.
            S = DirectCast(Ctl, RadioButton).Checked
        ElseIf TypeOf (Ctl) Is ListBox Then
            For Each C In DirectCast(Ctl, ListBox).Items
                ' List contents add to the hash through each item's ToString, so adding or
                ' removing a map counts as a change.
                S &= C.ToString
            Next
        End If
        Return S
    End Function

    Private Function EditBundleMap(ByRef Map As BundleMapStruct) As Boolean
        ' Add or edit a bundle map
        Using Dlg As New BundleMapDlg
            ' Load unique list options
            For Each Stock As StockStruct In StockData
                ' Add Sku's
                If Not Dlg.cbSKU.Items.Contains(Stock.Product.SKU) _
                Then Dlg.cbSKU.Items.Add(Stock.Product.SKU)
            Next

            Dlg.udDeduct.Value = Map.Deduct ' Default quantity
            If Dlg.ShowDialog <> DialogResult.OK Then Return False

            ' Exit and save to database
            Map.SKU = Dlg.cbSKU.Text
            ' Changes reach the caller only on this OK path, because Map is ByRef.
            Map.Deduct = Dlg.udDeduct.Value
            Return True
        End Using
    End Function

    Private Function EditHash() As String
        ' Rebuilt from the current control values and compared with StockHash; an equal hash means
        ' nothing was edited since loading.
        Return MD5Uni(CtlValues(tbProducts))
    End Function

    Private Function EditListingMap(ByRef Map As ItemMapStruct) As Boolean
        ' Add or edit a item map
        Using Dlg As New ItemMapDlg
            ' Load unique list options
            For Each Stock As StockStruct In StockData
                ' Add channels, sellers, bundle and list items, skus...
                For Each Item As ItemMapStruct In Stock.Listings
                    ' Each combo box gets the unique values used by all existing listings, so the
                    ' user can pick a value already in use.
                    If Not Dlg.cbChannel.Items.Contains(Item.Channel) _
                    Then Dlg.cbChannel.Items.Add(Item.Channel)
                    If Not Dlg.cbSellerId.Items.Contains(Item.SellerId) _
                    Then Dlg.cbSellerId.Items.Add(Item.SellerId)
                    If Not Dlg.cbListSKU.Items.Contains(Item.ListSKU) _
                    Then Dlg.cbListSKU.Items.Add(Item.ListSKU)

                    If Not Dlg.cbListId.Items.Contains(Item.ListId) _
                    Then Dlg.cbListId.Items.Add(Item.ListId)
                Next
            Next

            ' Fill with current data
            Dlg.cbChannel.Text = Map.Channel
            Dlg.cbSellerId.Text = Map.SellerId
            Dlg.cbListSKU.Text = Map.ListSKU
            Dlg.cbListId.Text = Map.ListId
            Dlg.udDeduct.Value = Map.Deduct
            If Dlg.ShowDialog <> DialogResult.OK Then Return False

            ' Exit and save to database
            Map.Channel = Dlg.cbChannel.Text
            Map.SellerId = Dlg.cbSellerId.Text
            Map.ListSKU = Dlg.cbListSKU.Text
            Map.ListId = Dlg.cbListId.Text
            Map.Deduct = Dlg.udDeduct.Value
            Return True
        End Using
    End Function

    Private Sub EditStockItem()
        ' Load product into fields ready for editing
        With StockData(EditIndex)
            Dim Qty = .Quantity
            ListItems(.Listings, lbListings)
            ListItems(.Bundles, lbProducts)
            ListItems(.Suppliers, lbSuppliers)
            txQuantity.Text = .Quantity
            ' Status colour: below 1 is red, up to and including LowStock is amber, above it is
            ' green; for example Quantity 3 with LowStock 5 gives amber.
            If Qty < 1 Then
                txQuantity.BackColor = FromHtml("#f88")
            ElseIf Qty <= .LowStock Then
                txQuantity.BackColor = FromHtml("#fb6")
            Else
                txQuantity.BackColor = FromHtml("#9f6")
            End If
            txLowStock.Text = .LowStock
            With .Product
                txTitle.Text = .Title
                txCostValue.Text = fCur2(.CostValue)
                txSaleValue.Text = fCur2(.SaleValue)
                txSKU.Text = .SKU
                txLocation.Text = .Location
                txBarcode1.Text = .Barcode1
                txBarcode2.Text = .Barcode2
                txHeight.Text = fInt(.Height)
                txWidth.Text = fInt(.Width)
                txDepth.Text = fInt(.Depth)
                txWeight.Text = fWgt(.Weight, "0.000")
                ' ImageLocation loads the picture from the address ImageUri returns, not from an
                ' image already in memory.
                pbImage.ImageLocation = ImageUri(.Image)
            End With
        End With

        ' Record hash for saving
        StockHash = EditHash()
        tbProducts.Enabled = True
    End Sub

    Private Sub FileAsync_ReadComplete() _
    Handles FileAsync.ReadComplete
        ' Filters without keeping a scroll position, so the freshly loaded table starts at the
        ' top.
        FilterStock(False)
        ChangeView("Products")
        ' Turns the form back on after ReadStart turned it off during loading.
        Enabled = True
    End Sub

    Private Sub FileAsync_ReadFiles() _
    Handles FileAsync.ReadFiles
        ' Read cache and load into app memory
        LoadStockData()
    End Sub

    Private Sub FileAsync_ReadStart() _
    Handles FileAsync.ReadStart
        ' While loading
        Enabled = False
    End Sub

    Private Sub FileAsync_WriteFiles() _
    Handles FileAsync.WriteFiles
        ' Runs for each BeginWrite here, writing out the whole StockData array rather than a
        ' single item.
        SaveStockData()
    End Sub

    Private Sub FilterStock(Refresh As Boolean)
        ' Filters stock items live on list
        On Error Resume Next
        ' The filter text is lowercased and LikeText turns it into a Like pattern, which is tested
        ' against the lowercased search text of each item.
        Dim F = LikeText(txFilter.Text.ToLower) ' Wildcards filter
        Working.Clear()
        ' Stays 0 if the edited item is filtered out, so the table then selects its first row.
        Dim I As Int32 ' Find row index of edited item
        For Each S As StockStruct In StockData
            ' Add matching filter or all
            If (S.ToSearch.ToLower Like F) Xor btInvert.Checked Then
                ' Records the table row the edited item will take, so the selection follows it
                ' through filtering.
                If EditIndex = S.Product.Index Then I = Working.Count
                Working.Add(S.Product.Index)
            End If
        Next
        ' A refresh keeps the current scroll position; a new filter or sort scrolls back to the
        ' top.
        If Refresh Then
            ' Display takes the last row index, which is -1 when nothing matches.
            tProducts.Display(Working.Count - 1, tProducts.VScroll.Value, I)
        Else
            tProducts.Display(Working.Count - 1, 0, I)
        End If
        ' The caption counts come from the Working list just rebuilt.
        ShowCaption()
    End Sub

    Private Function GetItems(Of T)(Box As ListBox) As T()
        Dim Items As New List(Of T)
        For Each Item In Box.Items
            ' Each item is converted to T on Add, so the box must hold only items of that type.
            Items.Add(Item)
        Next
        Return Items.ToArray
    End Function

    Private Function HasFocus(Ctl As Control) As Control
        ' Test if control has a focus
        For Each C As Control In Ctl.Controls
            ' Searches children depth-first, following only the branch that contains focus; Ctl
            ' itself is never returned.
            If C.Focused Then Return C
            If C.ContainsFocus Then Return HasFocus(C)
        Next
        Return Nothing ' None focused
    End Function

    Private Sub IStockFrm_FormClosing(sender As Object, e As FormClosingEventArgs) _
    Handles MyBase.FormClosing
        ' Record view options for next time
        Ini.Int("StockFrm", "Splitter", 0) = spProducts.SplitterDistance
    End Sub

    Private Sub IStockFrm_Load(sender As Object, e As EventArgs) _
    Handles MyBase.Load
        ' Splash text shown while the inventory form loads.
        SplashState = "Loading inventory..."

        tStrip.Renderer = Render
        tsView.Renderer = Render
        cMenu.Renderer = Render

        ' LeftMax and RightMax go to the table control as column counts.
        tProducts.RightMax = 10
        tProducts.LeftMax = 3

        ' Header cell order sets the column numbers used by sorting and cell edits: 0 checkbox, 1
        ' Title, 2 SKU, 3 Price, 4 H, 5 W, 6 D, 7 Kgs, 8 Low and 9 In Stock.
        tProducts.LoadTable(My.Resources.table_html.Replace("{head}",
                                                            "<th width=60 name='chk'><input type=checkbox></th>" &
                                                            "<th name='Title'>Title</th>" &
                                                            "<th width=15% name='SKU'>SKU</th>" &
                                                            "<th width=60 name='Price'>Price</th>" &
                                                            "<th width=35 name='H'>H</th>" &
                                                            "<th width=35 name='W'>W</th>" &
                                                            "<th width=35 name='D'>D</th>" &
                                                            "<th width=35 name='Kgs'>Kgs</th>" &
                                                            "<th width=35 name='Low'>Low</th>" &
                                                            "<th width=35 name='In Stock'>Stock</th>"))
    End Sub

    Private Sub IStockFrm_Resize(sender As Object, e As EventArgs) _
    Handles MyBase.Resize
        ' Set list document height to align with screen
        spProducts.SplitterDistance = Ini.Int("StockFrm", "Splitter", tProducts.Height)
    End Sub

    Private Sub ListItems(Items As Object, Box As ListBox)
        ' Shows items in list box
        Box.Items.Clear()
        If Items Is Nothing Then Return
        ' Items is late bound, so any enumerable can be shown, such as the map arrays of a stock
        ' item.
        For Each Item In Items
            Box.Items.Add(Item)
        Next
    End Sub

    Friend Sub LoadStockData()
        ' Read sales data from file
        If FileExists(StockFile) _
        Then StockData = ReadSerial(StockFile)
        If StockData Is Nothing Then
            ' ReDim to -1 gives an empty array rather than Nothing, so later loops and Count work
            ' without null checks.
            ReDim StockData(-1)
        Else
            ' Loaded items are renumbered so each Product.Index equals its array position, which
            ' sorting and filtering rely on.
            SetStockIndex()
        End If
    End Sub

    Private Function QuerySaveStockItem() As Boolean
        ' Check if changes to product details were made and not saved
        If StockHash = "" Then Return True
        If StockHash = EditHash() Then Return True ' No change
        ' With Auto checked, edits are saved without asking.
        If btAuto.Checked Then
            SaveStockItem()
            Return True
        End If
        If Msg.Show("Stock item details have changed, do you want to save them?", "", "",
                    ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.None, ExtMsgBox.MsgBeeps.Default, "", "") = ExtMsgBox.MsgResult.Yes Then
            SaveStockItem()
            Return True
        End If
        ' Answering No leaves the edits unsaved, and loading the next item overwrites them.
        Return True ' Continue
    End Function

    Friend Sub QueueStockDeduct(ByRef Records As RecordStruct())
        ' Check for unstocked sales and deduct them from the database
        For Each R In Records
            ' Only records flagged for destocking are handled, so a record is never deducted twice
            ' once its flag is cleared.
            If Not R.Destock Then Continue For
            For Each Item In R.Invoice.Items
                ' Skips invoice items with an empty ListSKU, since they cannot be matched to a
                ' listing.
                If Not Item.ListSKU > "" Then Continue For

                ' has a list item, check it and deduct
                DeductListItem(R.Channel, R.SellerID, Item)
            Next
            ' For Each gives a copy of R, so the flag is cleared through the array using R.Index,
            ' which must equal the record's position in Records.
            Records(R.Index).Destock = False
        Next

        ' Saves all deducted quantities, then redraws the table with the scroll position kept.
        FileAsync.BeginWrite()
        FilterStock(True)
    End Sub

    Friend Sub SaveStockData()
        ' Write to database the current orders
        WriteSerial(StockFile, StockData)
    End Sub

    Private Sub SaveStockItem()
        ' Update the edited item in the list
        With StockData(EditIndex)
            ' List contents replace the stored arrays, so removals in the list boxes are saved
            ' too.
            .Listings = GetItems(Of ItemMapStruct)(lbListings)
            .Bundles = GetItems(Of BundleMapStruct)(lbProducts)
            .Suppliers = GetItems(Of SupplierMapStruct)(lbSuppliers)

            ' Numbers are parsed with ToDec(…, 3), while the size and weight boxes are assigned as
            ' text and converted by the language.
            .Quantity = ToDec(txQuantity.Text, 3)
            .LowStock = ToDec(txLowStock.Text, 3)
            With .Product
                .Title = txTitle.Text
                .SKU = txSKU.Text
                .Location = txLocation.Text
                .Barcode1 = txBarcode1.Text
                .Barcode2 = txBarcode2.Text
                .CostValue = ToDec(txCostValue.Text, 3)
                .SaleValue = ToDec(txSaleValue.Text, 3)
                .Height = txHeight.Text
                .Width = txWidth.Text
                .Depth = txDepth.Text
                .Weight = txWeight.Text
            End With
        End With

        ' Write data
        FileAsync.BeginWrite()
    End Sub

    Private Function SetEditIndex(Index As Int32) As Boolean
        ' Sets edit index to data item
        Try
            ' Maps a table row to a StockData position; a row outside Working raises, and False
            ' makes the caller clear the form.
            EditIndex = Working(Index)
            Return True
        Catch
            Return False
        End Try
    End Function

    Private Sub ShowCaption()
        ' Shows count of orders
        Dim S = $"{StockData.Count} products"
        ' The filtered count is shown only when filter text is present.
        If txFilter.Text > "" Then S &= $" - {Working.Count} filtered by {txFilter.Text}"

        ' Count of selected orders
        Dim C = CheckedProducts()
        S &= $" - {C} selected"
        lbInfo.Text = S
    End Sub

    Private Sub SortStockData(Column As Int32)
        ' Descending / Revert sort order of items

        ' Prepare sort strings
        Dim S(StockData.Count - 1) As String
        For Each P In StockData
            With P.Product
                ' Column numbers follow the table header, and number columns use ToSort so they
                ' order as text.
                Select Case Column
                Case 1 : S(.Index) = .Title.ToLower
                Case 2 : S(.Index) = .SKU.ToLower
                Case 3 : S(.Index) = .SaleValue.ToSort
                Case 4 : S(.Index) = .Height.ToSort
                Case 5 : S(.Index) = .Width.ToSort
                Case 6 : S(.Index) = .Depth.ToSort
                Case 7 : S(.Index) = .Weight.ToSort
                Case 8 : S(.Index) = P.LowStock.ToSort
                Case 9 : S(.Index) = P.Quantity.ToSort
                End Select
            End With
        Next

        ' Sort data
        Array.Sort(S, StockData)

        ' Clicking the same column again reverses the ascending order into a descending one; for
        ' example, clicking SKU twice gives ascending and then descending, and a third click
        ' ascends again.
        If StockSort = Column Then
            Array.Reverse(StockData)
            tProducts.SetSortColumn(Column, True)
            StockSort = -1
        Else
            tProducts.SetSortColumn(Column, False)
            StockSort = Column
        End If

        ' Follow the loaded product to its new position before indexes are renumbered
        If EditIndex >= 0 Then EditIndex = Array.FindIndex(StockData, Function(P) P.Product.Index = EditIndex)

        ' Update product indexes 
        SetStockIndex()
        ' Rebuilds Working from the new order and scrolls back to the top.
        FilterStock(False)
    End Sub

    Private Function StockColor(Value As Int32, Low As Int32) As String
        ' Same thresholds as EditStockItem; for example a value of 0 returns the red colour
        ' "#f88".
        Select Case Value
        Case Is < 1 : Return "#f88"
        Case Is <= Low : Return "#fb6"
        Case Else : Return "#9e6"
        End Select
    End Function

    Private Sub tProducts_CheckClicked(Index As Integer, Column As Integer, Checked As Boolean) _
    Handles tProducts.CheckClicked
        ' The row index is mapped through Working so the flag lands on the right item when the
        ' table is filtered.
        StockData(Working(Index)).Product.Checked = Checked
        ShowCaption()
    End Sub

    Private Sub tProducts_HeaderClicked(Sender As IHTMLElement) _
    Handles tProducts.HeaderClicked
        ' Sort products by column selected
        If Sender.tagName = "INPUT" Then
            Dim Chk = Sender.MSInput.checked
            ' Toggle checkboxes
            For Each S In Working : StockData(S).Product.Checked = Chk : Next
            tProducts.RefreshView(True)
            ShowCaption()
        Else
            Dim C = Sender.MSCell.cellIndex
            ' Column 0 holds the checkbox, so clicking that cell does not sort.
            If C = 0 Then Return
            SortStockData(C)
        End If
    End Sub

    Private Sub tProducts_RowChanged(Index As Integer) _
    Handles tProducts.RowChanged
        ' One of the item change selected index
        If QuerySaveStockItem() Then
            If SetEditIndex(Index) _
            Then EditStockItem() _
            Else ClearStockForm()
        End If
    End Sub

    Private Sub tProducts_RowHtml(Index As Integer, ByRef Value As String) _
    Handles tProducts.RowHtml
        With StockData(Working(Index))
            ' Add image, title, sku and note
            Value = $"<tr class='{If(Index And 1, "", "odd")}'>" &
            $"<td class=ctr><input name=check type=checkbox {If(.Product.Checked, "checked", "")}><br>{Working(Index) + 1}</td>" &
            $"<td style='padding-right:36px'>{ItemImg(.Product.Image)}{.Product.Title}</td>" &
            $"<td>{.Product.SKU}</td>"

            ' Add values
            Value &= $"<td><textarea>{fCur2(.Product.SaleValue)}</textarea></td>" &
            $"<td><textarea>{.Product.Height}</textarea></td>" &
            $"<td><textarea>{.Product.Width}</textarea></td>" &
            $"<td><textarea>{.Product.Depth}</textarea></td>" &
            $"<td><textarea>{.Product.Weight}</textarea></td>" &
            $"<td><textarea>{.LowStock}</textarea></td>" &
            $"<td><textarea style='background:{StockColor(CInt(.Quantity), CInt(.LowStock))}'>{.Quantity}</textarea></td></tr>"
        End With
    End Sub

    Private Sub tProducts_ValueChanged(Index As Integer, Column As Integer, Text As String) _
    Handles tProducts.ValueChanged
        With StockData(Working(Index))
            Select Case Column
            ' An edit in a table cell goes into the matching edit box rather than straight into
            ' StockData; the columns match the header order.
            Case 3 : txSaleValue.Text = ToCur(Text)
            Case 4 : txHeight.Text = ToDec(Text, 3)
            Case 5 : txWidth.Text = ToDec(Text, 3)
            Case 6 : txDepth.Text = ToDec(Text, 3)
            Case 7 : txWeight.Text = ToDec(Text, 3)
            Case 8 : txLowStock.Text = ToDec(Text, 3)
            Case 9 : txQuantity.Text = ToDec(Text, 3)
            End Select
        End With

        ' Save
        FileAsync.BeginWrite()
    End Sub

    Private Sub txFilter_TypingStopped(Enter As Boolean)
        ' Filters only while the filter box still has focus; each new filter scrolls to the top.
        If txFilter.Focused Then FilterStock(False)
    End Sub

    Private Sub tStrip_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tStrip.ItemClicked

    End Sub
End Class
