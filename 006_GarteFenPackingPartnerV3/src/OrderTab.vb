' Keeps the local (manually created) orders in an array of records that is loaded and saved in the
' background, and shows them in a filterable record view. FileAsync drives loading: ReadStart
' disables the form, ReadFiles reads, prunes and sorts the records, and ReadComplete selects the
' Ready view. Edits, deletions, transfers and status merges change OrderRecs in place, then call
' SaveOrderRecords to queue an asynchronous write. Most code finds a record by using its Index
' field as its array position, so every method that inserts or removes records renumbers Index to
' match.
Imports System.ComponentModel
Imports System.IO
Imports System.Threading.Thread
Imports System.Xml
Imports mshtml

Public Class OrderTab
    ''' <summary>
    ''' Each element's Index must equal its position in the array, because MergeOrderUpdate,
    ''' SetStatus and UpdateLuids write back through OrderRecs(Rec.Index).
    ''' </summary>
    Private OrderRecs() As RecordStruct
    Private OrdersFile As String = OrdersFolder() & "current.orders"
    ''' <summary>
    ''' Holds the last order number used; NextOrderNo reads it and SaveOrderNo writes it.
    ''' </summary>
    Private IndexFile As String = OrdersFolder() & "invoice.serial"
    Private WithEvents FileAsync As New AsyncFileCls(Me)

    ''' <summary>
    ''' Inserts the new order at the top. With 3 orders, the array grows to upper bound 3, items
    ''' 2→3, 1→2 and 0→1 move down with their Index renumbered, and SaveOrder then fills slot 0.
    ''' </summary>
    Private Sub AddOrder(Order As RecordStruct)
        On Error Resume Next

        ' The second argument works as the new upper bound here, so passing Length adds exactly
        ' one slot.
        ExtensionMod.Resize(OrderRecs, OrderRecs.Length, False)
        For i = UBound(OrderRecs) To 1 Step -1
            OrderRecs(i) = OrderRecs(i - 1)
            OrderRecs(i).Index = i
        Next

        SaveOrder(Order, 0)
        ChangeViewMenu(ViewModeEnum.Ready)
    End Sub

    Private Sub btCheck_Click(sender As Object, e As EventArgs) Handles btCheck.Click
        rView.Checked = btCheck.Checked
        rView.ShowRecords()
        ShowViewInfo()
    End Sub

    Private Sub btCollect_Click(sender As Object, e As EventArgs) Handles btTransfer.Click
        TransferOrders()
    End Sub

    Private Sub btEdit_Click(sender As Object, e As EventArgs) Handles btEdit.Click
        If rView.SelectedIndex >= 0 Then ShowOrder(rView.SelectedIndex)
    End Sub

    Private Sub btFilters_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles btFilters.DropDownItemClicked
        If e.ClickedItem.Text = "Define filters" Then
            EditTextFilters("orders")
        Else
            rView.txFilter.Focus()
            rView.txFilter.Text = e.ClickedItem.Tag
        End If
    End Sub

    Private Sub btInvert_Click(sender As Object, e As EventArgs) Handles btInvert.Click
        rView.Inverted = btInvert.Checked
        rView.ShowRecords()
        ShowViewInfo()
    End Sub

    Private Sub btNew_Click(sender As Object, e As EventArgs) Handles btNew.Click
        If CheckFeatureValid("Orders") Then
            CreateOrder()
        Else
            Msg.Show("Silver or Gold subscriptiom is required to create orders", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If
    End Sub

    Private Sub btProducts_Click(sender As Object, e As EventArgs) Handles btProducts.Click
        If CheckFeatureValid("Orders") Then
            EditProducts()
        Else
            Msg.Show("Silver or Gold subscriptiom is required to add products", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If
    End Sub

    Private Sub btUpdate_Click(sender As Object, e As EventArgs) Handles btDespatch.Click
        CompleteOrders()
    End Sub

    Private Sub ChangeViewMenu(Mode As ViewModeEnum)
        Select Case Mode
            Case ViewModeEnum.Ready
                TsMenu.CheckedItem = mnCreated
            Case ViewModeEnum.Errors
                TsMenu.CheckedItem = mnErrors
            Case ViewModeEnum.Processing
                TsMenu.CheckedItem = mnProcess
            Case ViewModeEnum.Completed
                TsMenu.CheckedItem = mnComplete
            Case ViewModeEnum.All
                TsMenu.CheckedItem = mnAll
            ' No menu item is checked for these modes, so the current check stays as it is.
            Case ViewModeEnum.Holding, ViewModeEnum.Archive
        End Select
    End Sub

    Private Sub cmContext_Opening(sender As Object, e As CancelEventArgs) Handles cmContext.Opening
        cmTransfer.Enabled = btTransfer.Enabled
        ' The Integer count converts to Boolean, so the fix item is enabled only when at least one
        ' order is in the Errors view.
        cmFix.Enabled = ViewCount(ViewModeEnum.Errors)
        cmDelete.Enabled = rView.Selected
        mnCopy.Enabled = False
        mnUrl.Visible = False

        ' A text selection takes priority. Otherwise the element under the pointer offers its
        ' inner text when it has a title, and its href when it is a link.
        If rView.SelectedText > "" Then
            mnCopy.Text = "Copy Selection"
            mnCopy.Tag = rView.SelectedText
            mnCopy.Enabled = True
        Else
            With rView.ActiveElem
                If .title > "" Then
                    mnCopy.Text = "Copy " & .title
                    mnCopy.Tag = .innerText
                    mnCopy.Enabled = True
                End If

                If .tagName = "A" Then
                    mnUrl.Tag = .href
                    mnUrl.Visible = True
                End If
            End With
        End If
    End Sub

    Private Sub cmDelete_Click(sender As Object, e As EventArgs) Handles cmDelete.Click
        If rView.Selected Then
            RemoveOrders()
        Else
            Msg.Show("Please select the orders you want to delete", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If
    End Sub

    Private Sub cmFix_Click(sender As Object, e As EventArgs) Handles cmFix.Click
        FixErrorRecords()
    End Sub

    Private Sub cmTransfer_Click(sender As Object, e As EventArgs) Handles cmTransfer.Click
        TransferOrders()
    End Sub

    ''' <summary>
    ''' Completes only orders in the Shipped state. When some orders are ticked, only shipped orders
    ''' that are also ticked qualify; otherwise every shipped order does.
    ''' </summary>
    Private Sub CompleteOrders()
        On Error Resume Next

        Dim Msgtext As String
        Dim selected = rView.Selected

        If selected Then
            Msgtext = "Mark all shipped and selected orders as complete?"
        Else
            Msgtext = "Mark all shipped as complete?"
        End If

        If Msg.Show(Msgtext, "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
            ' One timestamp is shared, so every order completed in this batch gets the same
            ' UpdateDate.
            Dim Complete As Date = Now
            Dim Recs As New List(Of RecordStruct)

            For Each O In OrderRecs
                If O.Status.TrailState = TrailStateEnum.Shipped AndAlso (selected = False Or O.Selected) Then
                    O.Status.TrailState = TrailStateEnum.Complete
                    O.Status.UpdateDate = Complete
                    Recs.Add(O)
                End If
            Next

            ' The collected records are passed on for the status change; ShowViewChange(True) then
            ' redraws the view and clears the selection.
            RecordTab.MarkAllComplete(Recs.ToArray, False)
            ShowViewChange(True)
        End If
    End Sub

    Private Sub CreateOrder()
        On Error Resume Next

        ' Sync stays paused while the dialog is open. On Error Resume Next means a failing step
        ' still reaches EnableFolderSync.
        DisableFolderSync(True)

        Dim NewOrder As New RecordStruct
        ExtensionMod.Clear(NewOrder.Invoice.Items)
        ' The number is reserved only in memory here. It is written back only after the dialog is
        ' confirmed, so a cancelled order does not use up a serial.
        Dim ID = NextOrderNo()

        With NewOrder
            .Flags = RecordFlagEnum.Order
            .Channel = "Local"
            .SellerID = "Invoice"
            .SaleDate = Now
            .SaleID = UserIdent & Thousands(ID)
            .SaleURL = "inv:" & .SaleID
            .Luid = "-"
            .Status.TrailState = TrailStateEnum.Ready
            .Invoice.Currency = Ini.Str("Sales Invoice", "Currency", "GBP")
            ' Currency and VAT rate come from the ini file, with GBP and 20 as the defaults when
            ' no entry exists.
            .Invoice.TaxRate = Ini.Dec("VAT", "Rate", "20")

            Using Invdlg As New OrderEntryDlg
                Invdlg.Preview = False
                Invdlg.UseSerial = True
                Invdlg.Order = NewOrder
                Invdlg.Text = "New Order: " & NewOrder.SaleID

                InvokeScript("Order_BeforeCreate", Invdlg)
                If Invdlg.ShowDialog() = DialogResult.OK Then
                    InvokeScript("Order_AfterCreate", Invdlg)
                    ' The dialog may turn UseSerial off, and then the stored counter is left
                    ' unchanged.
                    If Invdlg.UseSerial Then SaveOrderNo(ID)
                    AddOrder(Invdlg.Order)
                End If
            End Using
        End With

        EnableFolderSync()
    End Sub

    Private Sub EditOrder(Index As Integer)
        On Error Resume Next

        Using Invdlg As New OrderEntryDlg
            ' The dialog works on this record, and the result is stored only if the user presses
            ' OK.
            Invdlg.Order = OrderRecs(Index)
            Invdlg.Text = "Edit Order: " & OrderRecs(Index).SaleID
            Invdlg.Preview = False

            InvokeScript("Order_BeforeEdit", Invdlg)
            If Invdlg.ShowDialog() = DialogResult.OK Then
                InvokeScript("Order_AfterEdit", Invdlg)
                SaveOrder(Invdlg.Order, Index)
                rView.UpdateView()
            End If
        End Using
    End Sub

    Private Sub EditProducts()
        Using pl As New ProductDlg
            ' The dialog edits a clone, so cancelling leaves ProductData untouched; on OK the
            ' edited list is cloned back and saved in the background.
            pl.Products = ProductData.Clone
            If pl.ShowDialog() = DialogResult.OK Then
                ProductData = pl.Products.Clone()
                ItemDlg.Loaded = False
                BGSaveProducts()
            End If
        End Using
    End Sub

    Private Sub FileAsync_ReadComplete() Handles FileAsync.ReadComplete
        ChangeViewMenu(ViewModeEnum.Ready)
        MainFrm.NotifyTabLoaded()
    End Sub

    ''' <summary>
    ''' Runs as the load step: read the file, drop expired completed orders (which also renumbers
    ''' Index), sort, then load products.
    ''' </summary>
    Private Sub FileAsync_ReadFiles() Handles FileAsync.ReadFiles
        ReadRecords(OrdersFile, OrderRecs)
        RemoveAgedOrders()
        SortRecords(OrderRecs, True, True)
        LoadProducts()
    End Sub

    Private Sub FileAsync_ReadStart() Handles FileAsync.ReadStart
        ' Disabling the form triggers IOrderFrm_EnabledChanged, which locks the browser document
        ' and shows the wait cursor until ShowViewChange enables it again.
        Enabled = False
    End Sub

    Private Sub FileAsync_WriteFiles() Handles FileAsync.WriteFiles
        WriteRecords(OrdersFile, OrderRecs)
    End Sub

    Private Sub FixErrorRecords()
        On Error Resume Next
        ' The error dialog runs only between StartConversions and FinishConversions, and
        ' FinishConversions is called whether or not the user confirms.
        If StartConversions() Then
            If ShowErrorDialog(OrderRecs, "Manual order issues") = DialogResult.OK Then
                ShowViewChange()
                SaveOrderRecords()
            End If

            FinishConversions()
        End If
    End Sub

    Private Sub FixSingleRecord(Index As Integer)
        On Error Resume Next

        ' The record is edited as a one-element copy. It replaces the original only if the fix
        ' returns it to Ready, so any other outcome discards the edits.
        Dim Recs = RecordMod.ToArray(OrderRecs(Index))
        If ShowErrorDialog(Recs, "Manual order issues") = DialogResult.OK Then
            If Recs(0).Status.TrailState = TrailStateEnum.Ready Then
                OrderRecs(Index) = Recs(0)
                OrderRecs(Index).Index = Index
                ShowViewChange()
                SaveOrderRecords()
            End If
        End If
    End Sub

    Private Sub IOrderFrm_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged
        If Enabled Then
            Enable(rView.wbView.Document, True)
            Cursor.Current = Cursors.Default
        Else
            Enable(rView.wbView.Document, False)
            Cursor.Current = Cursors.WaitCursor
        End If
    End Sub

    Private Sub IOrderFrm_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        MainFrm.Title(Me) = "Local orders"
    End Sub

    Private Sub IOrderFrm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        WriteState($"Form Closed - {Text}", "")
    End Sub

    Private Sub IOrderFrm_Load(sender As Object, e As EventArgs) Handles Me.Load
        SplashState = "Loading orders..."
        TsMenu.SetCollapse()
        rView.Editable = True
        rView.txFilter = txFilter
    End Sub

    ''' <summary>
    ''' Merges one record read from a file. A record with the same SaleID is replaced in place and
    ''' keeps its Index; with no match, the record is added at the end with Index set to the new
    ''' position.
    ''' </summary>
    Friend Sub MergeOrderUpdate(File As String)
        On Error Resume Next

        Dim InRec = ReadRecord(File)
        Dim Index As Integer
        For Each Rec In OrderRecs
            If Rec.SaleID = InRec.SaleID Then
                InRec.Index = Rec.Index
                OrderRecs(Rec.Index) = InRec
                Exit Sub
            End If
        Next

        Index = OrderRecs.Length
        ExtensionMod.Resize(OrderRecs, Index, False)
        InRec.Index = Index
        OrderRecs(Index) = InRec
    End Sub

    Private Function NextOrderNo() As Integer
        ' The stored text is converted and incremented, so a file holding "41" gives 42. On Error
        ' is not active here, so a file that cannot be parsed raises to the caller.
        Return CDbl(ReadText(IndexFile)) + 1
    End Function

    Friend Sub OrderChanged()
        rView.UpdateView()
        SaveOrderRecords()
    End Sub

    Private Sub RemoveAgedOrders()
        ' KeepFor is a number of months; 0 (the default) turns off pruning, because the Integer is
        ' read as a Boolean.
        Dim Period = Ini.Int("Sales Invoice", "KeepFor", 0)
        If Period Then
            Dim Index = -1
            ' With KeepFor = 6, completed orders dated earlier than six months before today are
            ' dropped, and every other order is kept whatever its age.
            Dim Expire As Date = DateAdd(DateInterval.Month, -Period, Today)

            For Each Rec In OrderRecs
                ' Kept records are compacted forward in place. Index counts only the kept ones, so
                ' after the loop it is the new upper bound, and -1 leaves the array empty.
                If Not (Rec.Status.TrailState = TrailStateEnum.Complete And Rec.SaleDate < Expire) Then
                    Index += 1
                    Rec.Index = Index
                    ' SortText receives the sale date as a file-time number, which SortRecords can
                    ' then use.
                    Rec.SortText = Rec.SaleDate.ToFileTimeUtc
                    OrderRecs(Index) = Rec
                End If
            Next

            ExtensionMod.Resize(OrderRecs, Index, False)
        End If
    End Sub

    Private Sub RemoveOrders()
        If Msg.Show("Do you want to delete the selected sales?\nThis action cannot be undone", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
            Enabled = False

            ' The same in-place compaction as RemoveAgedOrders, keeping the unselected records and
            ' renumbering Index. ShowViewChange re-enables the form afterwards.
            Dim Index = -1
            For Each Act In OrderRecs
                If Act.Selected = False Then
                    Index += 1
                    Act.Index = Index
                    OrderRecs(Index) = Act
                End If
            Next

            ExtensionMod.Resize(OrderRecs, Index, False)
            SaveOrderRecords()
            ShowViewChange()
        End If
    End Sub

    Private Sub rView_CheckChanged() Handles rView.CheckChanged
        ShowViewInfo()
    End Sub

    Private Sub rView_FilterChanged() Handles rView.FilterChanged
        ShowViewInfo()
    End Sub

    Private Sub rView_ItemClicked(Index As Integer) Handles rView.ItemChanged
        btEdit.Enabled = Index >= 0
    End Sub

    Private Sub rView_KeyPreview(e As HtmlElementEventArgs) Handles rView.KeyPreview
        ' Cancelling F5 in the browser stops it from reloading the generated view page.
        If e.KeyPressedCode = Keys.F5 Then e.ReturnValue = False
    End Sub

    Private Sub rView_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles rView.PreviewKeyDown
        ClickShortcutMenu(tStrip, e)
    End Sub

    ''' <summary>
    ''' Clicks the menu item of Strip whose shortcut is the key pressed, as the tabs do.
    ''' </summary>
    Private Sub ClickShortcutMenu(Strip As ToolStrip, e As PreviewKeyDownEventArgs)
        TabForm.FindShortcutMenu(Strip, e.KeyData)
    End Sub

    Private Sub rView_ViewClicked(Text As String, Index As Integer) Handles rView.ViewClicked
        ' A click on the Errors view opens the single-record fix dialog; any other view opens the
        ' order.
        If Text = "Errors" Then
            FixSingleRecord(Index)
        Else
            ShowOrder(Index)
        End If
    End Sub

    Private Sub SaveOrder(Order As RecordStruct, Index As Integer)
        On Error Resume Next

        ' Setting EditDate first gives the sync file below a new, time-stamped name for each save.
        Order.EditDate = Now
        OrderRecs(Index) = Order
        SaveToSync(Order)
        SaveOrderRecords()
    End Sub

    Private Sub SaveOrderNo(Number As Integer)
        WriteText(IndexFile, Number)
    End Sub

    Private Sub SaveOrderRecords()
        FileAsync.BeginWrite()
    End Sub

    Sub SaveToSync(Record As RecordStruct)
        ' The file name joins the LocalInvoice prefix, the edit time as a UTC file time, and the
        ' SaleID.
        WriteSerial(Gbl.LocalInvoice & Record.EditDate.ToFileTimeUtc & "_" & Record.SaleID & ".invoice", Record)
    End Sub

    Friend Sub SetStatus(Status As StatusStruct, SaleID As String)
        On Error Resume Next

        For Each Rec In OrderRecs
            If Rec.SaleID = SaleID Then
                ' The flag is raised only when a matching SaleID is found; for an unknown SaleID
                ' nothing changes.
                SyncOrdersChanged = True
                Rec.Status = Status
                OrderRecs(Rec.Index) = Rec
                Exit For
            End If
        Next
    End Sub

    Public Sub ShowHintPage()
        ' An empty view shows the hint page for its mode, and a view with records clears the hint.
        If ViewCount(rView.ViewMode) Then
            rView.tHint.Navigate("", "")
        Else
            rView.tHint.Navigate("Orders", rView.ViewMode.ToString)
        End If
    End Sub

    Private Sub ShowOrder(Index As Integer)
        ' States lower than Gbl.EditUntil open the editable dialog, and later states open the
        ' read-only preview.
        If OrderRecs(Index).Status.TrailState < Gbl.EditUntil Then
            EditOrder(Index)
        Else
            ViewOrder(Index)
        End If
    End Sub

    Friend Sub ShowTransfer(Enable As Boolean)
        btDespatch.Visible = Enable
        btTransfer.Visible = Enable
        spTransfer.Visible = Enable
    End Sub

    Private Sub ShowViewChange(Optional Clear As Boolean = False)
        On Error Resume Next

        ' The view is pointed at OrderRecs again when the two differ, because methods that resize
        ' the array can leave rView holding the old one.
        If rView.Records IsNot OrderRecs Then
            rView.Records = OrderRecs
        End If

        If Clear Then rView.ClearSelected()

        rView.ShowRecords()
        ShowViewInfo()
        ShowHintPage()
        ' This is the usual place where the form is re-enabled after RemoveOrders or an async read
        ' has disabled it.
        Enabled = True
    End Sub

    Private Sub ShowViewInfo()
        On Error Resume Next

        Dim Ready, Errors, Process, Shipped, Complete As Integer

        For Each Rec In OrderRecs
            Select Case Rec.Status.TrailState
                Case TrailStateEnum.Ready
                    Ready += 1
                Case TrailStateEnum.Failed
                    Errors += 1
                Case TrailStateEnum.Shipped
                    Shipped += 1
                Case TrailStateEnum.Complete
                    Complete += 1
                ' Every state not listed, including states between Ready and Shipped, is counted
                ' as processing.
                Case Else
                    Process += 1
            End Select
        Next

        SetViewMenuCount(mnCreated, Ready, 0)
        SetViewMenuCount(mnErrors, Errors, 0)
        SetViewMenuCount(mnProcess, Process, 0)
        SetViewMenuCount(mnComplete, Complete, 0)
        ' The All count is the total number of records, so it includes shipped orders, which have
        ' no separate menu item.
        SetViewMenuCount(mnAll, OrderRecs.Length, 0)

        tsInfo.SuspendLayout()
        LblView.Text = TsMenu.CheckedItem.ViewText
        LblView.Image = TsMenu.CheckedItem.Image

        lbInfo.Text = $"{ViewNumber(rView.ViewMode)} orders  - "

        With lbInfo
            If btCheck.Checked Then
                .Text &= "selected only"
            ElseIf rView.txFilter.Text = "" Then
                .Text &= "no filter"
            Else
                .Text &= rView.Filtered & " filtered by " & rView.txFilter.Text
            End If

            If btInvert.Checked Then .Text &= " (inverted)"
            .Text &= " - " & rView.Selected & " selected"
        End With

        tsInfo.ResumeLayout()

        ' Transfer is enabled when the working view holds any records (the count converts to
        ' Boolean); Despatch is enabled only when there are shipped orders.
        btTransfer.Enabled = rView.Working.Count
        btDespatch.Enabled = Shipped > 0
    End Sub

    Friend Sub TrailChanged()
        ShowViewChange()
        SaveOrderRecords()
    End Sub

    Private Sub TransferOrders()
        On Error Resume Next

        Dim Recs() As RecordStruct = {}
        ' Ticked orders are transferred when there are any; otherwise everything in the current
        ' working view is transferred.
        If rView.Selected Then
            Recs = RecordMod.Selected(OrderRecs, False)
        Else
            Recs = Cloned(rView.Working)
        End If

        Dim Issues As Boolean

        If StartConversions() Then
            Enabled = False
            Dim Deliv As New CollectCls
            Deliv.Channel = "Local"
            ExtensionMod.Resize(Deliv.Records, UBound(Recs), False)
            For Each Rec In Recs
                PrepareRecord(Rec)
                ' One failed preparation is enough to show the error dialog for the whole batch
                ' before anything is transferred.
                If Rec.Status.TrailState = TrailStateEnum.Failed Then Issues = True
                Deliv.Records(Rec.Index) = Rec
            Next

            If Issues Then
                ' Cancel abandons the whole transfer, and that exit path still balances
                ' StartConversions and re-enables the form.
                If ShowErrorDialog(Deliv.Records, "Manual order issues") = DialogResult.Cancel Then
                    FinishConversions()
                    Enabled = True
                    Exit Sub
                End If
            End If

            FinishConversions()

            TransferToCollected(Deliv)
            ' After a successful transfer, the ticks on all orders are cleared.
            RecordMod.ClearSelected(OrderRecs)
            Enabled = True
        End If
    End Sub

    Private Sub TsMenu_ViewChanged(Item As ToolStripButton) Handles TsMenu.ViewChanged
        ' Items are matched by control name; an unmatched name keeps the current mode but still
        ' redraws the view and clears the selection.
        Select Case Item.Name
            Case "mnCreated"
                rView.ViewMode = ViewModeEnum.Ready
            Case "mnErrors"
                rView.ViewMode = ViewModeEnum.Errors
            Case "mnProcess"
                rView.ViewMode = ViewModeEnum.Processing
            Case "mnComplete"
                rView.ViewMode = ViewModeEnum.Completed
            Case "mnAll"
                rView.ViewMode = ViewModeEnum.All
        End Select

        ShowViewChange(True)
    End Sub

    Friend Sub UpdateLuids(Records() As RecordStruct)
        On Error Resume Next

        Dim Links As New Dictionary(Of String, Integer)
        For Each Rec In OrderRecs
            ' With a duplicate SaleID, Add raises an error that On Error Resume Next skips, so the
            ' first record with that SaleID keeps the link.
            Links.Add(Rec.SaleID, Rec.Index)
        Next

        Dim Index = 0
        For Each Rec In Records
            If Links.ContainsKey(Rec.SaleID) Then
                Index = Links(Rec.SaleID)
                ' Only the Luid is copied, and incoming records with no local SaleID match are
                ' ignored.
                OrderRecs(Index).Luid = Rec.Luid
            End If
        Next
    End Sub

    Friend Sub UpdateRecords(Records() As RecordStruct)
        ChangeRecordStatus(OrderRecs, Records)
    End Sub

    Private ReadOnly Property ViewCount(Mode As ViewModeEnum) As Integer
        Get
            ' The menu count text is parsed with Val, so empty or non-numeric text counts as 0.
            Return Val(ViewNumber(Mode))
        End Get
    End Property

    Private ReadOnly Property ViewNumber(Mode As ViewModeEnum) As String
        Get
            Select Case Mode
                Case ViewModeEnum.Ready
                    Return ExtensionMod.ViewCount(mnCreated)
                Case ViewModeEnum.Errors
                    Return ExtensionMod.ViewCount(mnErrors)
                Case ViewModeEnum.Processing
                    Return ExtensionMod.ViewCount(mnProcess)
                Case ViewModeEnum.Completed
                    Return ExtensionMod.ViewCount(mnComplete)
                ' Any mode without its own item, including Holding and Archive, reports the All
                ' count.
                Case Else
                    Return ExtensionMod.ViewCount(mnAll)
            End Select
        End Get
    End Property

    Private Sub ViewOrder(Index As Integer)
        On Error Resume Next

        Using Invdlg As New OrderEntryDlg
            Invdlg.Order = OrderRecs(Index)
            ' Preview mode opens the order read-only, and the dialog result is ignored.
            Invdlg.Preview = True
            Invdlg.Text = "View Order: " & OrderRecs(Index).SaleID
            Invdlg.ShowDialog()
        End Using
    End Sub

    Friend Sub ViewOrder(Url As String)
        On Error Resume Next

        ' Orders are looked up by SaleURL (inv: followed by the SaleID for orders created here);
        ' when nothing matches, the user is told that the order is gone.
        For Each Rec In OrderRecs
            If Rec.SaleURL = Url Then
                ViewOrder(Rec.Index)
                Exit Sub
            End If
        Next

        Msg.Show("This order is no longer available", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
    End Sub
End Class
