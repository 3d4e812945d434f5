' Keeps the list of locally created sales orders for a form: it loads them from an orders file,
' displays them in a record view filtered by status, and lets the user create, edit, fix,
' complete, delete and transfer them. All work goes through the OrderRecs array, where each
' record's Index is kept equal to its array position so that lookups can write back by Index.
' Loading and saving run through the AsyncFileCls events: ReadStart disables the form, ReadFiles
' fills and prunes the array, and ReadComplete switches to the Ready view, which re-enables it.
' Each edit writes a separate sync file, and then the whole array is written again with
' BeginWrite. Menu shortcut texts hold the per-status counts, and other methods read those counts
' back.
Imports DOMView.mshtml
Imports System.Timers
Imports GarteFen.Extensions
Imports GarteFen.Extensions.ExtMsgBox
Public Class IOrderFrm
    ''' <summary>
    ''' Shared record array: its element order is the display and storage order, and Record.Index
    ''' must match the position, since MergeOrderUpdate, UpdateLuids and SetStatus write back
    ''' through it.
    ''' </summary>
    Private OrderRecs() As RecordMod.RecordStruct
    ''' <summary>
    ''' The full order list is saved to this file and loaded from it through the FileAsync read and
    ''' write events.
    ''' </summary>
    Private OrdersFile As String = FileMod.OrdersFolder() & "current.orders"
    ''' <summary>
    ''' Holds the last invoice serial number used, as plain text; NextOrderNo adds one to it and
    ''' SaveOrderNo overwrites it.
    ''' </summary>
    Private IndexFile As String = FileMod.OrdersFolder() & "invoice.serial"
    WithEvents FileAsync As New AsyncFileCls(Me)

#Region " View properties "

    ''' <summary>
    ''' Reads back the count that ShowViewCount stored in each view menu's shortcut display text; a
    ''' mode with no matching case returns Nothing.
    ''' </summary>
    Private ReadOnly Property ViewNumbers(ByVal Mode As RecordMod.ViewModeEnum) As String
        Get
            On Error Resume Next
            Select Case Mode
                Case RecordMod.ViewModeEnum.Ready
                    Return mnReady.ShortcutKeyDisplayString
                Case RecordMod.ViewModeEnum.Errors
                    Return mnErrors.ShortcutKeyDisplayString
                Case RecordMod.ViewModeEnum.Processing
                    Return mnProcess.ShortcutKeyDisplayString
                Case RecordMod.ViewModeEnum.Shipped
                    Return mnShipped.ShortcutKeyDisplayString
                Case RecordMod.ViewModeEnum.Completed
                    Return mnCompleted.ShortcutKeyDisplayString
                Case RecordMod.ViewModeEnum.All
                    Return mnAll.ShortcutKeyDisplayString
            End Select
        End Get
    End Property

    Private ReadOnly Property ViewCount(ByVal Mode As RecordMod.ViewModeEnum) As Integer
        Get
            ' Val takes the leading numeric part, so "12" gives 12 and an empty text gives 0,
            ' which callers treat as False.
            Return Val(ViewNumbers(Mode))
        End Get
    End Property

    Private ReadOnly Property ViewName() As String
        Get
            ' Turns the view mode name into a label word, e.g. All becomes "orders", Ready becomes
            ' "created" and Errors becomes "errors"; the label text and the hint page name both
            ' use it.
            Return rView.ViewMode.ToString.Replace("All", "Orders").Replace("Ready", "Created").ToLower
        End Get
    End Property

#End Region

#Region "Record update methods"

    ''' <summary>
    ''' New orders go at the front: every existing record moves up one slot and is renumbered before
    ''' the new one is saved at index 0.
    ''' </summary>
    Private Sub AddOrder(ByVal Order As RecordMod.RecordStruct)
        On Error Resume Next
        ' The loop below reads the new UBound, so the array must have grown by one slot before the
        ' shift runs.
        ExtensionMod.Resize(OrderRecs, OrderRecs.Length, False)
        For i As Integer = UBound(OrderRecs) To 1 Step -1
            OrderRecs(i) = OrderRecs(i - 1)
            OrderRecs(i).Index = i
        Next
        ' SaveOrder stamps the edit date, writes the sync file and starts the full save; the view
        ' then switches to Ready so that the new order is visible.
        SaveOrder(Order, 0)
        ChangeView(mnReady)
    End Sub

    ''' <summary>
    ''' The edited order is saved back at the same index, so its position and Index stay unchanged.
    ''' </summary>
    Private Overloads Sub EditOrder(ByVal Index As Integer)
        On Error Resume Next
        Using Dlg As New OrderEntryDlg
            Dlg.Order = OrderRecs(Index)
            Dlg.Text = "Edit Order: " & OrderRecs(Index).SaleID
            Dlg.Preview = False
            ' The script hooks run on either side of the dialog, so scripts can change the dialog
            ' before it shows and the result before it is saved.
            InvokeScript("Order_BeforeEdit", Dlg)
            If Dlg.ShowDialog = DialogResult.OK Then
                InvokeScript("Order_AfterEdit", Dlg)
                SaveOrder(Dlg.Order, Index)
                rView.UpdateView()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The conversion session opened by StartConversions is closed whether the dialog was accepted
    ''' or not; the array is redrawn and saved only on OK.
    ''' </summary>
    Private Sub FixErrorRecords()
        On Error Resume Next
        If StartConversions() Then
            If ShowErrorDialog(OrderRecs, "Manual order issues") = DialogResult.OK Then
                ShowViewChange()
                SaveOrderRecords()
            End If
            FinishConversions()
        End If
    End Sub

    ''' <summary>
    ''' Works on a one-element copy, so a cancelled dialog leaves OrderRecs untouched.
    ''' </summary>
    Private Sub FixSingleRecord(ByVal Index As Integer)
        On Error Resume Next
        Dim Records As RecordMod.RecordStruct() = RecordMod.ToArray(OrderRecs(Index))
        If ShowErrorDialog(Records, "Manual order issues") = DialogResult.OK Then
            ' The record is copied back and renumbered only when the dialog leaves its TrailState
            ' at zero; any other state discards the edit.
            If Records(0).Status.TrailState = 0 Then
                OrderRecs(Index) = Records(0)
                OrderRecs(Index).Index = Index
                ShowViewChange()
                SaveOrderRecords()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces the order with the same SaleID, keeping that order's Index, or appends the order as
    ''' a new last element when no SaleID matches. Nothing is saved or redrawn here.
    ''' </summary>
    Friend Sub MergeOrderUpdate(ByVal File As String)
        On Error Resume Next
        Dim Merged As RecordMod.RecordStruct = ReadRecord(File)
        Dim NewIndex As Integer
        For Each Order As RecordMod.RecordStruct In OrderRecs
            If Order.SaleID = Merged.SaleID Then
                Merged.Index = Order.Index
                OrderRecs(Order.Index) = Merged
                Exit Sub
            End If
        Next
        NewIndex = OrderRecs.Length
        ' The next line writes at index NewIndex, so Resize is used with its second argument as
        ' the new upper bound, which here grows the array by one.
        ExtensionMod.Resize(OrderRecs, NewIndex, False)
        Merged.Index = NewIndex
        OrderRecs(NewIndex) = Merged
    End Sub

    ''' <summary>
    ''' Drops completed orders older than the KeepFor setting, in months; a setting of 0 keeps
    ''' everything.
    ''' </summary>
    Private Sub RemoveAgedOrders()
        Dim Age As Integer = Ini.Int("Sales Invoice", "KeepFor", 0)
        If Age = 0 Then Exit Sub
        Dim Crossed As Integer = -1
        Dim AgeDate As Date = DateAdd(DateInterval.Month, -Age, Today())
        For Each Order As RecordMod.RecordStruct In OrderRecs
            ' With KeepFor set to 6, a Complete order sold more than six months before today is
            ' dropped, while a Shipped order of any age is kept. Kept orders are packed to the
            ' front in their original order.
            If Not (Order.Status.TrailState = TrailMod.TrailStateEnum.Complete And Order.SaleDate < AgeDate) Then
                Crossed += 1
                Order.Index = Crossed
                ' Each kept record's SortText is set to its sale date as a file time, so the
                ' SortRecords call that follows in ReadFiles can order by date.
                Order.SortText = Order.SaleDate.ToFileTimeUtc
                OrderRecs(Crossed) = Order
            End If
        Next
        ' Crossed is the last kept index, so if every order is removed it stays at -1 and the
        ' array is cut to empty.
        ExtensionMod.Resize(OrderRecs, Crossed, False)
    End Sub

    ''' <summary>
    ''' Packs the unselected orders to the front and renumbers them, so that the Index invariant
    ''' still holds after the removal.
    ''' </summary>
    Private Sub RemoveOrders()
        If Msg.Show("Do you want to delete the selected sales?\nThis action cannot be undone",
                    ,, MsgButtons.YesNo, MsgIcons.Question, MsgBeeps.Question) = MsgResult.Yes Then
            ' Disabling shows the wait cursor; ShowViewChange sets Enabled back to True when it
            ' finishes.
            Enabled = False
            Dim Crossed As Integer = -1
            For Each Order As RecordMod.RecordStruct In OrderRecs
                If Order.Selected = False Then
                    Crossed += 1
                    Order.Index = Crossed
                    OrderRecs(Crossed) = Order
                End If
            Next
            ExtensionMod.Resize(OrderRecs, Crossed, False)
            SaveOrderRecords()
            ShowViewChange()
        End If
    End Sub

    ''' <summary>
    ''' The sync file name includes EditDate, so the date must be stamped before SaveToSync runs.
    ''' </summary>
    Private Sub SaveOrder(ByVal Order As RecordMod.RecordStruct, ByVal Index As Integer)
        On Error Resume Next
        Order.EditDate = Now()
        OrderRecs(Index) = Order
        SaveToSync(Order)
        SaveOrderRecords()
    End Sub

    Private Sub SaveOrderNo(ByVal Number As Integer)
        WriteText(IndexFile, CStr(Number))
    End Sub

    ''' <summary>
    ''' Transfers the checked orders, or all orders in the current working view when none are
    ''' checked.
    ''' </summary>
    Private Sub TransferOrders()
        On Error Resume Next
        Dim Chosen As RecordMod.RecordStruct() = {}
        If rView.Selected Then
            Chosen = RecordMod.Selected(OrderRecs, False)
        Else
            Chosen = Cloned(rView.Working)
        End If
        If StartConversions() Then
            Enabled = False
            Dim Collect As New CollectCls
            With Collect
                .Channel = "Local"
                ' Collect.Records is sized to match the chosen set.
                ExtensionMod.Resize(.Records, UBound(Chosen), False)
                Dim Failed As Boolean = False
                For Each Record In Chosen
                    PrepareRecord(Record)
                    ' A single failed record is enough to bring up the error dialog for the whole
                    ' batch; cancelling it closes the conversion session, re-enables the form and
                    ' transfers nothing.
                    If Record.Status.TrailState = TrailMod.TrailStateEnum.Failed Then Failed = True
                    .Records(Record.Index) = Record
                Next
                If Failed Then
                    If ShowErrorDialog(.Records, "Manual order issues") = DialogResult.Cancel Then
                        FinishConversions()
                        Enabled = True
                        Exit Sub
                    End If
                End If
                ' The conversion session is closed before the hand-off, and the selection is
                ' cleared once the transfer is done.
                FinishConversions()
                TransferToCollected(Collect)
            End With
            RecordMod.ClearSelected(OrderRecs)
            Enabled = True
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The menu's Name picks the view mode, so an unmatched name leaves the mode as it was. The
    ''' menu icon is copied to the view button, and the selection is cleared on redraw.
    ''' </summary>
    Private Sub ChangeView(ByVal Menu As ToolStripMenuItem)
        On Error Resume Next
        Select Case Menu.Name
            Case "mnReady"
                rView.ViewMode = RecordMod.ViewModeEnum.Ready
            Case "mnErrors"
                rView.ViewMode = RecordMod.ViewModeEnum.Errors
            Case "mnProcess"
                rView.ViewMode = RecordMod.ViewModeEnum.Processing
            Case "mnShipped"
                rView.ViewMode = RecordMod.ViewModeEnum.Shipped
            Case "mnCompleted"
                rView.ViewMode = RecordMod.ViewModeEnum.Completed
            Case "mnAll"
                rView.ViewMode = RecordMod.ViewModeEnum.All
        End Select
        tsView.SuspendLayout()
        btView.Image = Menu.Image
        tsView.ResumeLayout()
        ShowViewChange(True)
    End Sub

    Private Sub CreateOrder()
        On Error Resume Next
        ' Sync stays off from here until EnableFolderSync at the end, so it covers the whole dialog.
        DisableFolderSync(True)
        Dim Order As RecordMod.RecordStruct = Nothing
        ExtensionMod.Clear(Order.Invoice.Items)
        ' The serial is reserved here but written to the index file only after OK with UseSerial
        ' still set, so a cancelled dialog lets the next new order reuse it. For example, a stored
        ' value of 41 gives 42.
        Dim SerialNo As Integer = NextOrderNo()
        Order.Flags = RecordMod.RecordFlagEnum.Order
        Order.Channel = "Local"
        Order.SellerID = "Invoice"
        Order.SaleDate = Now()
        ' SaleUrl is built from this SaleID, and ViewOrder(Url) looks orders up by that "inv:"
        ' URL.
        Order.SaleID = UserIdent & Thousands(SerialNo)
        Order.SaleUrl = "inv:" & Order.SaleID
        Order.Luid = "-"
        Order.Status.TrailState = TrailMod.TrailStateEnum.Ready
        Order.Invoice.Currency = Ini.Str("Sales Invoice", "Currency", "GBP")
        ' The currency and tax rate come from the ini settings, with GBP and 20 used when the keys
        ' are missing.
        Order.Invoice.TaxRate = Ini.Dec("VAT", "Rate", "20")
        Using Dlg As New OrderEntryDlg
            With Dlg
                .Preview = False
                .UseSerial = True
                .Order = Order
                .Text = "New Order: " & Order.SaleID
                InvokeScript("Order_BeforeCreate", Dlg)
                If .ShowDialog = DialogResult.OK Then
                    InvokeScript("Order_AfterCreate", Dlg)
                    If .UseSerial Then SaveOrderNo(SerialNo)
                    AddOrder(.Order)
                End If
            End With
        End Using
        EnableFolderSync()
    End Sub

    ''' <summary>
    ''' Orders whose trail state is still below Gbl.EditUntil open for editing; later states open in
    ''' read-only preview.
    ''' </summary>
    Private Sub ShowOrder(ByVal Index As Integer)
        If OrderRecs(Index).Status.TrailState < Gbl.EditUntil Then
            EditOrder(Index)
        Else
            ViewOrder(Index)
        End If
    End Sub

    Private Sub ViewOrder(ByVal Index As Integer)
        On Error Resume Next
        Using Dlg As New OrderEntryDlg
            Dlg.Order = OrderRecs(Index)
            Dlg.Preview = True
            Dlg.Text = "View Order: " & OrderRecs(Index).SaleID
            Dlg.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Looks an order up by SaleUrl. When none matches, the user is told it is gone and no dialog
    ''' opens.
    ''' </summary>
    Friend Sub ViewOrder(ByVal Url As String)
        On Error Resume Next
        For Each Order As RecordMod.RecordStruct In OrderRecs
            If Order.SaleUrl = Url Then
                ViewOrder(Order.Index)
                Exit Sub
            End If
        Next
        Msg.Show("This order is no longer available")
    End Sub

    Private Sub ShowCountOnMenu(ByVal Menu As ToolStripMenuItem, ByVal Count As Integer)
        ' The Integer is converted to text implicitly; ViewNumbers and ViewCount read this text
        ' back later.
        Menu.ShortcutKeyDisplayString = Count
    End Sub

    Private Sub CompleteOrders()
        On Error Resume Next
        Dim Q As String
        ' Selection holds the selected count, so any non-zero count counts as True below.
        Dim Selection As Integer = rView.Selected
        If Selection Then
            Q = "Mark all shipped and selected orders as complete?"
        Else
            Q = "Mark all shipped as complete?"
        End If
        If Msg.Show(Q, , , MsgButtons.YesNo, MsgIcons.Question, MsgBeeps.Question) = MsgResult.Yes Then
            Dim Listed As New List(Of RecordMod.RecordStruct)
            Dim DeliveredDate As Date = Now()
            For Each Order As RecordMod.RecordStruct In OrderRecs
                If Order.Status.TrailState = TrailMod.TrailStateEnum.Shipped Then
                    ' With no selection every Shipped order qualifies; otherwise only selected
                    ' Shipped orders do.
                    If Selection = False Or Order.Selected Then
                        Order.Status.TrailState = TrailMod.TrailStateEnum.Complete
                        Order.Status.UpdateDate = DeliveredDate
                        Listed.Add(Order)
                    End If
                End If
            Next
            ' Only the changed copies in Listed are passed on; OrderRecs itself is not written in
            ' this method.
            RecordTab.MarkAllComplete(Listed.ToArray, False)
            ShowViewChange(True)
        End If
    End Sub

    ''' <summary>
    ''' Enabling or disabling the form also switches the view's HTML document and the cursor, so
    ''' every path that sets Enabled to False must later set it back to True, as ShowViewChange
    ''' does.
    ''' </summary>
    Private Sub IOrderFrm_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Me.EnabledChanged
        If Enabled Then
            Enable(rView.wbView.Document, True)
            Cursor.Current = Cursors.Default
        Else
            Enable(rView.wbView.Document, False)
            Cursor.Current = Cursors.WaitCursor
        End If
    End Sub

    Private Sub IOrderFrm_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Enter
        MainFrm.Title(Me) = "Local orders"
    End Sub

    Private Sub IOrderFrm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) _
        Handles Me.FormClosed
        WriteState("Form Closed - " & Me.Text, "")
    End Sub

    Private Sub IOrderFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SplashState = "Loading orders..."
        tStrip.Renderer = Render
        tsView.Renderer = Render
        rView.Editable = True
        ' The view is given the toolbar's filter box so that it reads filter text from there.
        rView.txFilter = txFilter
    End Sub

    Friend Sub ShowTransfer(ByVal Enable As Boolean)
        btDespatch.Visible = Enable
        btTransfer.Visible = Enable
        spTransfer.Visible = Enable
    End Sub

    ''' <summary>
    ''' Builds a SaleID-to-Index map once and copies each matching Luid across. Records with no
    ''' matching SaleID are ignored, and under Resume Next a duplicate SaleID fails to be added, so
    ''' its first occurrence stays mapped.
    ''' </summary>
    Friend Sub UpdateLuids(ByVal Records As RecordMod.RecordStruct())
        On Error Resume Next
        Dim Index As New Dictionary(Of String, Integer)
        For Each Record As RecordMod.RecordStruct In OrderRecs
            Index.Add(Record.SaleID, Record.Index)
        Next
        Dim ArrayIndex As Integer = 0
        For Each Correspondant As RecordMod.RecordStruct In Records
            If Index.ContainsKey(Correspondant.SaleID) Then
                ArrayIndex = Index(Correspondant.SaleID)
                OrderRecs(ArrayIndex).Luid = Correspondant.Luid
            End If
        Next
    End Sub

    Friend Sub UpdateRecords(ByVal Records As RecordMod.RecordStruct())
        ChangeRecordStatus(OrderRecs, Records)
    End Sub

    Private Sub FileAsync_ReadComplete() Handles FileAsync.ReadComplete
        ChangeView(mnReady)
    End Sub

    ''' <summary>
    ''' Load order: read the file, drop aged orders (which also sets SortText), sort, then load
    ''' products; ReadComplete then shows the Ready view.
    ''' </summary>
    Private Sub FileAsync_ReadFiles() Handles FileAsync.ReadFiles
        ReadRecords(OrdersFile, OrderRecs)
        RemoveAgedOrders()
        SortRecords(OrderRecs, True, True)
        LoadProducts()
    End Sub

    Private Sub FileAsync_ReadStart() Handles FileAsync.ReadStart
        Enabled = False
    End Sub

    Private Sub FileAsync_WriteFiles() Handles FileAsync.WriteFiles
        WriteRecords(OrdersFile, OrderRecs)
    End Sub

    Private Sub btCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCheck.Click
        rView.Checked = btCheck.Checked
        rView.ShowRecords()
        ShowViewCount()
    End Sub

    Private Sub btCollect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btTransfer.Click
        On Error Resume Next
        If Features.CheckFeature("Sales Invoice") = False Then Exit Sub
        TransferOrders()
    End Sub

    Private Sub btEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEdit.Click
        If rView.SelectedIndex >= 0 Then ShowOrder(rView.SelectedIndex)
    End Sub

    Private Sub btFilters_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles btFilters.DropDownItemClicked
        ' The "Define filters" item opens the filter editor; any other item puts its Tag into the
        ' filter box as the filter text.
        If e.ClickedItem.Text = "Define filters" Then
            EditTextFilters("orders")
            Exit Sub
        End If
        rView.txFilter.Focus()
        rView.txFilter.Text = e.ClickedItem.Tag
    End Sub

    Private Sub btFilters_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles btFilters.DropDownOpening
        ListTextFilters(btFilters, "orders")
    End Sub

    Private Sub btInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btInvert.Click
        rView.Inverted = btInvert.Checked
        rView.ShowRecords()
        ShowViewCount()
    End Sub

    Private Sub btNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNew.Click
        If Features.CheckFeature("Sales Invoice") = False Then Exit Sub
        CreateOrder()
    End Sub

    Private Sub btProducts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btProducts.Click
        If Features.CheckFeature("Sales Invoice") = False Then Exit Sub
        Using Dlg As New ProductDlg
            Dlg.SizeToMain()
            ' The dialog edits a clone, so Cancel discards changes; on OK the clone becomes
            ' ProductData, the item dialog is marked not loaded and the products are saved in the
            ' background.
            Dlg.Products = ProductData.Clone
            If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                ProductData = Dlg.Products.Clone
                ProductMod.ItemDlg.Loaded = False
                BGSaveProducts()
            End If
        End Using
    End Sub

    Private Sub btUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDespatch.Click
        If Features.CheckFeature("Sales Invoice") = False Then Exit Sub
        CompleteOrders()
    End Sub

    Private Sub btView_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles btView.DropDownItemClicked
        ChangeView(e.ClickedItem)
    End Sub

    Private Sub cmContext_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles cmContext.Opening
        cmTransfer.Enabled = btTransfer.Enabled
        ' Fix is enabled only when the Errors count stored on its menu is non-zero.
        cmFix.Enabled = ViewCount(RecordMod.ViewModeEnum.Errors)
        cmDelete.Enabled = rView.Selected
        mnCopy.Enabled = False
        mnUrl.Visible = False
        ' Copy prefers selected text; otherwise it uses the clicked element's title as its label
        ' and its inner text as the copied value, and links also show the URL item.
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

    Private Sub cmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDelete.Click
        If rView.Selected Then
            RemoveOrders()
        Else
            Msg.Show("Please select the orders you want to delete")
        End If
    End Sub

    Private Sub cmFix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmFix.Click
        FixErrorRecords()
    End Sub

    Private Sub cmTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cmTransfer.Click
        TransferOrders()
    End Sub

    Private Function NextOrderNo() As Integer
        ' Adds one to the stored serial. If the text can't be converted, the error passes up to
        ' CreateOrder, whose Resume Next leaves SerialNo at 0.
        Return CDbl(ReadText(IndexFile)) + 1
    End Function

    Friend Sub OrderChanged()
        rView.UpdateView()
        SaveOrderRecords()
    End Sub

    Private Sub rView_CheckChanged() Handles rView.CheckChanged
        ShowViewCount()
    End Sub

    Private Sub rView_FilterChanged() Handles rView.FilterChanged
        ShowViewCount()
    End Sub

    Private Sub rView_ItemClicked(ByVal Index As Integer) Handles rView.ItemChanged
        btEdit.Enabled = (Index >= 0)
    End Sub

    Private Sub rView_KeyPreview(ByVal e As HtmlElementEventArgs) Handles rView.KeyPreview
        ' Setting ReturnValue to False stops the F5 key from reaching the web view's own handling.
        If e.KeyPressedCode = Keys.F5 Then e.ReturnValue = False
    End Sub

    Private Sub rView_ViewClicked(ByVal Text As String, ByVal Index As Integer) _
        Handles rView.ViewClicked
        If Text = "Errors" Then
            FixSingleRecord(Index)
        Else
            ShowOrder(Index)
        End If
    End Sub

    ''' <summary>
    ''' Saving is deferred to FileAsync, which raises WriteFiles to write the whole array to
    ''' OrdersFile.
    ''' </summary>
    Private Sub SaveOrderRecords()
        FileAsync.BeginWrite()
    End Sub

    Public Sub SaveToSync(ByVal Record As RecordMod.RecordStruct)
        ' Each save gets its own file, named with the edit time and SaleID, so several edits of
        ' one order produce separate files.
        WriteSerial(Gbl.LocalInvoice & CStr(Record.EditDate.ToFileTimeUtc) & "_" & Record.SaleID & ".invoice", Record)
    End Sub

    ''' <summary>
    ''' Flags the folder sync as changed and replaces the status of the first order with this
    ''' SaleID. It neither saves nor redraws.
    ''' </summary>
    Friend Sub SetStatus(ByVal Status As RecordMod.StatusStruct, ByVal SaleID As String)
        On Error Resume Next
        For Each Order As RecordMod.RecordStruct In OrderRecs
            If Order.SaleID = SaleID Then
                FolderSync.SyncOrdersChanged = True
                Order.Status = Status
                OrderRecs(Order.Index) = Order
                Exit For
            End If
        Next
    End Sub

    Public Sub ShowHintPage()
        On Error Resume Next
        ' With no orders at all the general hint page shows; when the current view has records the
        ' hint is cleared; otherwise a page named after the view shows, e.g. "orders-errors.html".
        If OrderRecs.Length Then
            If ViewCount(rView.ViewMode) Then
                rView.tHint.Navigate("")
            Else
                rView.tHint.Navigate("orders-" & ViewName.ToLower & ".html")
            End If
        Else
            rView.tHint.Navigate("orders.html")
        End If
    End Sub

    Private Sub ShowViewChange(Optional ByVal Clear As Boolean = False)
        On Error Resume Next
        ' The view is pointed at the array again whenever it differs, because resizing OrderRecs
        ' can replace it.
        If rView.Records IsNot OrderRecs Then rView.Records = OrderRecs
        If Clear Then rView.ClearSelected()
        rView.ShowRecords()
        ShowViewCount()
        ShowHintPage()
        ' Turning Enabled back on here ends the wait state set by ReadStart, RemoveOrders and the
        ' other callers.
        Enabled = True
    End Sub

    Private Sub ShowViewCount()
        On Error Resume Next
        Dim ReadyCount As Integer
        Dim ErrorCount As Integer
        Dim ProcessCount As Integer
        Dim ShippedCount As Integer
        Dim CompletedCount As Integer
        For Each Record As RecordMod.RecordStruct In OrderRecs
            Select Case Record.Status.TrailState
                Case TrailMod.TrailStateEnum.Ready
                    ReadyCount += 1
                Case TrailMod.TrailStateEnum.Failed
                    ErrorCount += 1
                Case TrailMod.TrailStateEnum.Shipped
                    ShippedCount += 1
                Case TrailMod.TrailStateEnum.Complete
                    CompletedCount += 1
                ' Every state other than Ready, Failed, Shipped and Complete is counted under
                ' Processing.
                Case Else
                    ProcessCount += 1
            End Select
        Next

        ShowCountOnMenu(mnReady, ReadyCount)
        ShowCountOnMenu(mnErrors, ErrorCount)
        ShowCountOnMenu(mnProcess, ProcessCount)
        ShowCountOnMenu(mnShipped, ShippedCount)
        ShowCountOnMenu(mnCompleted, CompletedCount)
        ShowCountOnMenu(mnAll, OrderRecs.Length)

        ' The label reads, for example, "12 created - no filter - 0 selected".
        lbInfo.Text = ViewNumbers(rView.ViewMode) & " " & ViewName & " - "
        If btCheck.Checked Then
            lbInfo.Text &= "selected only"
        ElseIf rView.txFilter.Text = "" Then
            lbInfo.Text &= "no filter"
        Else
            lbInfo.Text &= rView.Filtered & " filtered by " & rView.txFilter.Text
        End If
        If btInvert.Checked Then lbInfo.Text &= " (inverted)"
        lbInfo.Text &= " - " & rView.Selected & " selected"

        ' Transfer needs at least one record in the working view, and Despatch needs at least one
        ' Shipped order.
        btTransfer.Enabled = (rView.Working.Count <> 0)
        btDespatch.Enabled = (ShippedCount > 0)
    End Sub

    ''' <summary>
    ''' Redraws the view and starts a full save after an order's trail changes.
    ''' </summary>
    Friend Sub TrailChanged()
        ShowViewChange()
        SaveOrderRecords()
    End Sub

End Class
