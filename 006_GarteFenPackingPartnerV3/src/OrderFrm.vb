''' <summary>
''' Manages a list of locally created sales orders held in the OrderRecs array, which is loaded in
''' the background from the orders file and shown through the rView record view, with toolbar menus
''' filtering it by trail state. Creating, editing, deleting, completing and transferring orders all
''' change OrderRecs, then save it through the asynchronous writer and refresh the counts and view
''' through ShowViewChange and ShowViewInfo. Most members assume that each record's Index equals its
''' position in the array, so every step that inserts or compacts records renumbers Index as it
''' goes. New invoice numbers come from a serial file next to the orders file, and other modules use
''' the Friend members to merge incoming updates, statuses and Luids.
''' </summary>
Public Class OrderFrm
    Dim OrderRecs() As RecordStruct
    Dim OrdersFile As String = FileMod.OrdersFolder & "current.orders"
    Dim IndexFile As String = FileMod.OrdersFolder & "invoice.serial"
    ''' <summary>
    ''' Raises the ReadStart, ReadFiles, ReadComplete and WriteFiles events handled below; every
    ''' save goes through its BeginWrite.
    ''' </summary>
    Private WithEvents FileAsync As New AsyncFileCls(Me)

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Inserts the new order at the top. Resize grows the upper bound to the old length, and the
    ''' loop shifts each record up one slot and renumbers it. With three records at 0..2, they move
    ''' to 1..3 and the new order takes slot 0.
    ''' </summary>
    Private Sub AddOrder(Order As RecordStruct)
        OrderRecs.Resize(OrderRecs.Length, False)
        For i = UBound(OrderRecs) To 1 Step -1
            OrderRecs(i) = OrderRecs(i - 1)
            OrderRecs(i).Index = i
        Next

        Order.Index = 0
        ' SaveOrder stamps, syncs and writes the whole file, so the new order is saved as soon as
        ' it is inserted.
        SaveOrder(Order, 0)
        ' Switches to the Ready view, where a newly created order appears.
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
        If rView.SelectedIndex < 0 Then Exit Sub
        ShowOrder(rView.SelectedIndex)
    End Sub

    Private Sub btFilters_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles btFilters.DropDownItemClicked
        If e.ClickedItem.Text = "Edit filters" Then
            EditTextFilters("orders")
        Else
            rView.txFilter.Focus()
            rView.txFilter.Text = e.ClickedItem.Tag
        End If
    End Sub

    Private Sub btFilters_DropDownOpening(sender As Object, e As EventArgs) Handles btFilters.DropDownOpening
        ListTextFilters(btFilters, "orders")
    End Sub

    Private Sub btInvert_Click(sender As Object, e As EventArgs) Handles btInvert.Click
        rView.Inverted = btInvert.Checked
        rView.ShowRecords()
        ShowViewInfo()
    End Sub

    Private Sub btNew_Click(sender As Object, e As EventArgs) Handles btNew.Click
        If CheckFeatureValid("Orders") Then
            ' False starts a blank order; btRepeat passes True to copy the selected one.
            CreateOrder(False)
        Else
            QuerySubscribeFeature("Silver or Gold subscription is required to create orders")
        End If
    End Sub

    Private Sub btProducts_Click(sender As Object, e As EventArgs) Handles btProducts.Click
        If CheckFeatureValid("Orders") Then
            EditProducts()
        Else
            QuerySubscribeFeature("Silver or Gold subscription is required to add products")
        End If
    End Sub

    Private Sub btUpdate_Click(sender As Object, e As EventArgs) Handles btDespatch.Click
        CompleteOrders()
    End Sub

    Private Sub ChangeViewMenu(Mode As ViewModeEnum)
        Select Case Mode
            Case ViewModeEnum.Ready : TsMenu.CheckedItem = mnCreated
            Case ViewModeEnum.Errors : TsMenu.CheckedItem = mnErrors
            Case ViewModeEnum.Processing : TsMenu.CheckedItem = mnProcess
            Case ViewModeEnum.Completed : TsMenu.CheckedItem = mnComplete
            Case ViewModeEnum.All : TsMenu.CheckedItem = mnAll
        End Select
    End Sub

    Private Sub cmContext_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmContext.Opening
        Dim act As mshtml.IHTMLElement

        cmTransfer.Enabled = btTransfer.Enabled
        ' The error count is read back from the Errors menu, so it is only current after
        ' ShowViewInfo has run.
        cmFix.Enabled = ViewCount(ViewModeEnum.Errors)
        cmDelete.Enabled = rView.Selected
        mnCopy.Enabled = False
        mnUrl.Visible = False
        ' Prefers the text selected in the view. Otherwise the element under the cursor is used,
        ' offering its inner text when it has a title and its link when it is an anchor.
        If rView.SelectedText > "" Then
            mnCopy.Text = "Copy Selection"
            mnCopy.Tag = rView.SelectedText
            mnCopy.Enabled = True
        Else
            act = rView.ActiveElm

            If act.title > "" Then
                mnCopy.Text = "Copy " & act.title
                mnCopy.Tag = act.innerText
                mnCopy.Enabled = True
            End If

            If act.tagName = "A" Then
                ' Late-bound through CObj, because href is not a member of the generic element
                ' interface.
                mnUrl.Tag = CObj(act).href
                mnUrl.Visible = True
            End If

            act = Nothing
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

    Private Sub CompleteOrders()
        Dim Prompt As String
        Dim Selected As Integer
        Dim dt As DateTime
        Dim ExportRecords As New List(Of RecordStruct)

        ' A count of zero means nothing is selected; the check below then treats every shipped
        ' order as chosen.
        Selected = rView.Selected
        If Selected Then
            Prompt = "Mark all shipped and selected orders as complete?"
        Else
            Prompt = "Mark all shipped as complete?"
        End If

        If Msg.Show(Prompt, "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
            ' One timestamp is taken for the whole batch, so all records completed together share
            ' the same UpdateDate.
            dt = Now
            For Each rec In OrderRecs
                If rec.Status.TrailState = TrailStateEnum.Shipped Then
                    If Selected = 0 Or rec.Selected Then
                        rec.Status.TrailState = TrailStateEnum.Complete
                        rec.Status.UpdateDate = dt
                        ExportRecords.Add(rec)
                    End If
                End If
            Next

            ' Only the records that changed state are collected and handed on; shipped orders
            ' outside the selection are left as they are.
            RecordTab.MarkAllComplete(ExportRecords.ToArray, False)

            ShowViewChange(True)
        End If
    End Sub

    ''' <summary>
    ''' With Repeat, copies the selected record and clears its group, Guid and status so that it
    ''' becomes a separate order. Otherwise it starts with an empty item list and takes the currency
    ''' and tax rate from the ini file.
    ''' </summary>
    Private Sub CreateOrder(Repeat As Boolean)
        Dim Order As RecordStruct
        Dim NewNo As Integer

        ' Folder sync stays off until EnableFolderSync below, whether or not the dialog is
        ' confirmed.
        DisableFolderSync(True)

        ' Prepare new record
        Order = Nothing
        If Repeat Then
            Order = ActiveRecord.Cloned
            Order.GroupText = ""
            Order.Guid = ""
            Order.Status = Nothing
        Else
            Order.Invoice.Items.Clear()
            Order.Invoice.Currency = Ini.Str("Sales Invoice", "Currency", "GBP")
            Order.Invoice.TaxRate = Ini.Dec("VAT", "Rate", "20")
        End If

        ' Create initial order number
        NewNo = NextOrderNo
        Order.SaleID = UserIdent & Thousands(NewNo)
        Order.SaleURL = "inv:" & Order.SaleID
        ' A placeholder Luid; UpdateLuids later replaces it with a real value.
        Order.Luid = "-"

        ' Set flags and starting state
        Order.Flags = RecordFlagEnum.Order
        Order.Channel = "Local"
        Order.SellerID = "Invoice"
        Order.SaleDate = Now
        Order.Status.TrailState = TrailStateEnum.Ready

        EditDlg.Preview = False
        EditDlg.UseSerial = True
        EditDlg.Order = Order

        EditDlg.Text = "New Order: " & Order.SaleID

        ScriptEvents.Order_BeforeCreate(EditDlg)
        If EditDlg.ShowDialog = DialogResult.OK Then
            ScriptEvents.Order_AfterCreate(EditDlg)

            ' Only keep created serial if used
            If EditDlg.UseSerial Then NextOrderNo = NewNo
            AddOrder(EditDlg.Order)
        End If

        EnableFolderSync()
    End Sub

    ''' <summary>
    ''' A single dialog is created on first use and reused for every create and edit. ViewOrder uses
    ''' its own short-lived dialog instead.
    ''' </summary>
    Private ReadOnly Property EditDlg As OrderEntryDlg
        Get
            Static dlg As New OrderEntryDlg
            Return dlg
        End Get
    End Property

    Private Sub EditOrder(Index As Integer)
        TimeIn()

        EditDlg.Order = OrderRecs(Index)
        EditDlg.Text = "Edit Order: " & OrderRecs(Index).SaleID
        EditDlg.Preview = False

        ScriptEvents.Order_BeforeEdit(EditDlg)
        If EditDlg.ShowDialog = DialogResult.OK Then
            ScriptEvents.Order_AfterEdit(EditDlg)

            ' Saves back to the same slot, so the record keeps its Index.
            SaveOrder(EditDlg.Order, Index)

            rView.UpdateView()
        End If
    End Sub

    Private Sub EditProducts()
        Using dlg As New ProductDlg
            ' The dialog works on a cloned array, so cancelling leaves ProductData untouched.
            dlg.Products = CType(ProductData.Clone, ProductStruct())
            If dlg.ShowDialog = DialogResult.OK Then
                ProductData = CType(dlg.Products.Clone, ProductStruct())
                ' Marks the item dialog as not loaded, so it reloads the changed product list the
                ' next time it is used.
                ProductMod.ItemDlg.Loaded = False

                BGSaveProducts()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Last step of the background load: selects the Processing view and tells the main form this
    ''' tab has finished loading.
    ''' </summary>
    Private Sub FileAsync_ReadComplete() Handles FileAsync.ReadComplete
        ChangeViewMenu(ViewModeEnum.Processing)

        MainFrm.NotifyTabLoaded()
    End Sub

    ''' <summary>
    ''' Runs as part of the background read: the raw records are pruned of aged orders before
    ''' sorting, and pruning also fills in the SortText the sort may rely on.
    ''' </summary>
    Private Sub FileAsync_ReadFiles() Handles FileAsync.ReadFiles
        ReadRecords(OrdersFile, OrderRecs)
        RemoveAgedOrders()
        SortRecords(OrderRecs, True, True)
        LoadProducts()
    End Sub

    Private Sub FileAsync_ReadStart() Handles FileAsync.ReadStart
        ' Disabling the form also disables the HTML view and shows the wait cursor, through the
        ' EnabledChanged handler.
        Me.Enabled = False
    End Sub

    Private Sub FileAsync_WriteFiles() Handles FileAsync.WriteFiles
        RecordMod.WriteRecords(OrdersFile, OrderRecs)
    End Sub

    Private Sub FixErrorRecords()
        ' Any error is skipped, so a failure inside the dialog or the save does not stop
        ' FinishConversions from running.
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
    ''' Passes a one-record array to the error dialog. The edited copy is only taken back if the
    ''' dialog returned it to the Ready state; its Index is restored to the slot it came from.
    ''' </summary>
    Private Sub FixSingleRecord(Index As Integer)
        Dim recs() As RecordStruct

        On Error Resume Next

        recs = RecordMod.ToArray(OrderRecs(Index))

        If ShowErrorDialog(recs, "Manual order issues") = DialogResult.OK Then
            If recs(0).Status.TrailState = TrailStateEnum.Ready Then
                OrderRecs(Index) = recs(0)
                OrderRecs(Index).Index = Index
                ShowViewChange()
                SaveOrderRecords()
            End If
        End If
    End Sub

    Private Sub IOrderFrm_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged
        If Me.Enabled Then
            Enable(rView.wbView.Document, True)
            Cursor.Current = Cursors.Default
        Else
            Enable(rView.wbView.Document, False)
            Cursor.Current = Cursors.WaitCursor
        End If
    End Sub

    Private Sub IOrderFrm_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        MainFrm.Title(Me) = "Local orders"
        UILogger.LogRecordCounts(TsMenu)
        rView.Focus()
    End Sub

    Public ReadOnly Property ActiveRecord As RecordStruct
        Get
            Try
                Return OrderRecs(rView.SelectedIndex)
            Catch
                Return Nothing
            End Try
        End Get
    End Property

    Private Sub IOrderFrm_Load(sender As Object, e As EventArgs) Handles Me.Load
        SplashState = "Loading orders..."
        TsMenu.SetCollapse()
        rView.Editable = True
        rView.txFilter = txFilter
    End Sub

    ''' <summary>
    ''' Setting Text raises this event again, but the trimmed text plus one space is then unchanged,
    ''' so the second pass stops.
    ''' </summary>
    Private Sub LblView_TextChanged(sender As Object, e As EventArgs) Handles LblView.TextChanged
        LblView.Text = LblView.Text.Trim & " "
    End Sub

    ''' <summary>
    ''' Replaces the order with the same SaleID, writing to the slot given by its Index, or adds it
    ''' at the end when no order matches. Nothing is saved or redrawn here; that is left to the
    ''' caller.
    ''' </summary>
    Friend Sub MergeOrderUpdate(File As String)
        Dim rec As RecordStruct
        Dim Count As Integer

        rec = ReadRecord(File)

        For Each g As RecordStruct In OrderRecs
            If g.SaleID = rec.SaleID Then
                rec.Index = g.Index
                OrderRecs(g.Index) = rec
                Exit Sub
            End If
        Next

        Count = OrderRecs.Length
        ' Resize takes the new upper bound, so passing the old length adds exactly one slot.
        OrderRecs.Resize(Count, False)
        rec.Index = Count
        OrderRecs(Count) = rec

    End Sub

    Friend Sub OrderChanged()
        rView.UpdateView()
        SaveOrderRecords()
    End Sub

    ''' <summary>
    ''' The serial file holds the last number used; reading returns that value plus one. A missing
    ''' or unreadable file gives 1.
    ''' </summary>
    Private Property NextOrderNo As Integer
        Get
            Try
                Return CDbl(ReadText(IndexFile)) + 1
            Catch
                Return 1
            End Try
        End Get
        Set(value As Integer)
            WriteText(IndexFile, CStr(value))
        End Set
    End Property

    Private Sub OrderTab_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        MainFrm.StatusGlobal = "Closing orders..."
    End Sub

    ''' <summary>
    ''' KeepFor is a number of months, and 0 turns pruning off. With KeepFor = 6, only orders that
    ''' are both Complete and dated more than six months ago are dropped. The kept records are moved
    ''' down in place and renumbered, and their SortText is set to the sale date's file time.
    ''' </summary>
    Private Sub RemoveAgedOrders()
        Dim del As Integer
        Dim DeleteDate As Date
        Dim months As Integer

        months = Ini.Int("Sales Invoice", "KeepFor", 0)
        If months = 0 Then Exit Sub

        del = -1
        DeleteDate = DateAdd(DateInterval.Month, -months, Today)

        For Each rec In OrderRecs
            If Not (rec.Status.TrailState = TrailStateEnum.Complete And rec.SaleDate < DeleteDate) Then
                del += 1
                rec.Index = del
                rec.SortText = rec.SaleDate.ToFileTimeUtc
                OrderRecs(del) = rec
            End If
        Next

        ' Only shrinks when something was dropped; del is the upper bound of the kept records.
        If del < OrderRecs.Length - 1 Then OrderRecs.Resize(del, False)

    End Sub

    Private Sub RemoveOrders()
        Dim i As Integer

        If Msg.Show("Do you want to delete the selected sales?\nThis action cannot be undone", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
            Me.Enabled = False

            ' Compacts the unselected records to the front in their original order, renumbering
            ' them, then cuts the array to the last kept index.
            i = -1
            For Each rec In OrderRecs
                If rec.Selected = False Then
                    i += 1
                    rec.Index = i
                    OrderRecs(i) = rec
                End If
            Next
            OrderRecs.Resize(i, False)

            SaveOrderRecords()
            ' ShowViewChange re-enables the form that was disabled at the start of this block.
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
        btEdit.Enabled = (Index >= 0)
    End Sub

    Private Sub rView_KeyPreview(e As HtmlElementEventArgs) Handles rView.KeyPreview
        ' Cancels F5 inside the HTML view, so the key is not passed on to the page.
        If e.KeyPressedCode = Keys.F5 Then e.ReturnValue = False
    End Sub

    Private Sub rView_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles rView.PreviewKeyDown
        CheckShortcutMenu(e)
    End Sub

    ''' <summary>
    ''' Clicking the Errors marker in a row opens the fix dialog for that record only; any other
    ''' click opens the order.
    ''' </summary>
    Private Sub rView_ViewClicked(Text As String, Index As Integer) Handles rView.ViewClicked
        If Text = "Errors" Then
            FixSingleRecord(Index)
        Else
            ShowOrder(Index)
        End If
    End Sub

    Private Sub SaveOrder(Order As RecordStruct, Index As Integer)
        ' EditDate is set before SaveToSync, because it forms part of the sync file name.
        Order.EditDate = Now
        OrderRecs(Index) = Order

        SaveToSync(Order)
        SaveOrderRecords()
    End Sub

    Private Sub SaveOrderRecords()
        FileAsync.BeginWrite()
    End Sub

    Public Sub SaveToSync(Record As RecordStruct)
        ' The file name is the edit time as a UTC file time, then an underscore and the SaleID, so
        ' each save of an order writes a new file.
        FileMod.WriteSerial(Gbl.LocalInvoice & Record.EditDate.ToFileTimeUtc & "_" & Record.SaleID & ".invoice", Record)
    End Sub

    ''' <summary>
    ''' Finds the order by SaleID and writes the new status back through its Index. The
    ''' SyncOrdersChanged flag is set only when a match is found, and the file is not saved here.
    ''' </summary>
    Friend Sub SetStatus(Status As StatusStruct, SaleID As String)
        For Each lrec In OrderRecs
            If lrec.SaleID = SaleID Then
                SyncOrdersChanged = True

                lrec.Status = Status
                OrderRecs(lrec.Index) = lrec

                Exit Sub
            End If
        Next
    End Sub

    Public Sub ShowHintPage()
        ' When the current view has records, the hint pane is cleared; otherwise it shows the hint
        ' page for this view mode.
        If ViewCount(rView.ViewMode) Then
            rView.wbHint.Navigate("", "")
        Else
            rView.wbHint.Navigate("Orders", rView.ViewMode.ToString)
        End If
    End Sub

    Private Sub ShowOrder(Index As Integer)
        ' An order can only be edited from this tab while its trail state is below Gbl.EditUntil;
        ' otherwise it opens read-only.
        If MainFrm.ActiveTab Is OrdersTab And OrderRecs(Index).Status.TrailState < Gbl.EditUntil Then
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
        ' Points the view at the array again when it is no longer the same object.
        If Not rView.Records Is OrderRecs Then rView.Records = OrderRecs

        If Clear Then rView.ClearSelected()

        rView.ShowRecords()

        ShowViewInfo()
        ShowHintPage()

        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Counts each trail state into the menu badges. Any state other than Ready, Failed, Shipped or
    ''' Complete counts as processing. ViewNumber and ViewCount read these badges back later, so
    ''' they depend on this method having run.
    ''' </summary>
    Private Sub ShowViewInfo()
        Dim ReadyCount, ErrorCount, ProcessCount, ShipCount, ComplCount As Integer

        ' Count view subsets
        For Each rec In OrderRecs
            Select Case rec.Status.TrailState
                Case TrailStateEnum.Ready : ReadyCount += 1
                Case TrailStateEnum.Failed : ErrorCount += 1
                Case TrailStateEnum.Shipped : ShipCount += 1
                Case TrailStateEnum.Complete : ComplCount += 1
                Case Else : ProcessCount += 1
            End Select
        Next

        ' Set menus
        SetViewMenuCount(mnCreated, ReadyCount, 0)
        SetViewMenuCount(mnErrors, ErrorCount, 0)
        SetViewMenuCount(mnProcess, ProcessCount, 0)
        SetViewMenuCount(mnShipped, ShipCount, 0)
        SetViewMenuCount(mnComplete, ComplCount, 0)
        SetViewMenuCount(mnAll, OrderRecs.Length, 0)

        tsInfo.SuspendLayout()

        LblView.Text = TsMenu.CheckedItem.ViewText
        LblView.Image = TsMenu.CheckedItem.Image

        lbInfo.Text = $"{ViewNumber(rView.ViewMode)} orders  - "

        If btCheck.Checked Then
            lbInfo.Text &= "selected only"
        ElseIf rView.txFilter.Text = "" Then
            lbInfo.Text &= "no filter"
        Else
            lbInfo.Text &= rView.Filtered & " filtered by " & rView.txFilter.Text
        End If
        If btInvert.Checked Then lbInfo.Text = lbInfo.Text & " (inverted)"
        ' Gives text such as "12 orders - 3 filtered by smith (inverted) - 1 selected".
        lbInfo.Text &= " - " & rView.Selected & " selected"

        tsInfo.ResumeLayout()

        ' A non-zero count of working records becomes True, so Transfer is enabled whenever the
        ' current view holds anything.
        btTransfer.Enabled = rView.Working.Count
        btDespatch.Enabled = ShipCount > 0

    End Sub

    Friend Sub TrailChanged()
        ShowViewChange()
        SaveOrderRecords()
    End Sub

    ''' <summary>
    ''' Transfers the selected orders, or every record in the current working view when none is
    ''' selected. Each record is prepared and placed by its Index into a CollectCls for the Local
    ''' channel. If any record fails preparation, the error dialog must be confirmed; cancelling
    ''' ends the conversions, re-enables the form and transfers nothing.
    ''' </summary>
    Private Sub TransferOrders()
        Dim tr As CollectCls
        Dim recs(-1) As RecordStruct
        Dim Err As Boolean

        If rView.Selected Then
            recs = RecordMod.Selected(OrderRecs, False)
        Else
            recs = RecordMod.Cloned(rView.Working)
        End If

        If StartConversions() Then
            Me.Enabled = False

            tr = New CollectCls
            tr.Channel = "Local"
            tr.Records.Resize(UBound(recs), False)

            For Each rec In recs
                PrepareRecord(rec)
                If rec.Status.TrailState = TrailStateEnum.Failed Then Err = True
                tr.Records(rec.Index) = rec
            Next

            If Err Then
                If ShowErrorDialog(tr.Records, "Manual order issues") = DialogResult.Cancel Then
                    FinishConversions()
                    Me.Enabled = True
                    Exit Sub
                End If
            End If

            FinishConversions()

            TransferToCollected(tr)
            ' After a transfer the selection is cleared, so the same orders are not picked again
            ' by mistake.
            RecordMod.ClearSelected(OrderRecs)
            Me.Enabled = True
        End If

    End Sub

    Private Sub TsMenu_ViewChanged(Item As ToolStripButton) Handles TsMenu.ViewChanged
        Select Case Item.Name
            Case "mnCreated" : rView.ViewMode = ViewModeEnum.Ready
            Case "mnErrors" : rView.ViewMode = ViewModeEnum.Errors
            Case "mnProcess" : rView.ViewMode = ViewModeEnum.Processing
            Case "mnShipped" : rView.ViewMode = ViewModeEnum.Shipped
            Case "mnComplete" : rView.ViewMode = ViewModeEnum.Completed
            Case "mnAll" : rView.ViewMode = ViewModeEnum.All
        End Select

        ' Passing True also clears the selection, so records chosen in the old view are not
        ' carried into the new one.
        ShowViewChange(True)
    End Sub

    ''' <summary>
    ''' Maps each SaleID to its Index and copies the Luid from matching incoming records. Incoming
    ''' records with unknown SaleIDs are ignored. Dictionary.Add throws if two local orders share a
    ''' SaleID.
    ''' </summary>
    Friend Sub UpdateLuids(Records() As RecordStruct)
        ' Update Luids for complete records
        Dim ht As New Dictionary(Of String, Integer)
        Dim recno As Integer

        For Each rec In OrderRecs
            ht.Add(rec.SaleID, rec.Index)
        Next

        recno = 0
        For Each rec In Records
            If ht.ContainsKey(rec.SaleID) Then
                recno = ht(rec.SaleID)
                OrderRecs(recno).Luid = rec.Luid
            End If
        Next
    End Sub

    Friend Sub UpdateRecords(Records() As RecordStruct)
        UpdateOriginalStatus(OrderRecs, Records)
    End Sub

    Private ReadOnly Property ViewCount(Mode As ViewModeEnum) As Integer
        Get
            ' Val turns the badge text into a number, so a blank badge counts as 0.
            Return Val(ViewNumber(Mode))
        End Get
    End Property

    Private ReadOnly Property ViewNumber(Mode As ViewModeEnum) As String
        Get
            Select Case Mode
                Case ViewModeEnum.Ready : Return mnCreated.ViewCount
                Case ViewModeEnum.Errors : Return mnErrors.ViewCount
                Case ViewModeEnum.Processing : Return mnProcess.ViewCount
                Case ViewModeEnum.Shipped : Return mnShipped.ViewCount
                Case ViewModeEnum.Completed : Return mnComplete.ViewCount
                ' Any other mode, including All, reads the All badge.
                Case Else : Return mnAll.ViewCount
            End Select
        End Get
    End Property

    Private Sub ViewOrder(Index As Integer)
        Using dlg As New OrderEntryDlg
            dlg.Order = OrderRecs(Index)
            dlg.Preview = True
            dlg.Text = "View Order: " & OrderRecs(Index).SaleID
            dlg.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Looks up an order by its SaleURL, the "inv:" link set in CreateOrder, and opens it. When the
    ''' order has since been deleted or pruned, a message is shown instead.
    ''' </summary>
    Friend Sub ViewOrder(Url As String)
        For Each rec In OrderRecs
            If rec.SaleURL = Url Then
                ShowOrder(rec.Index)
                Exit Sub
            End If
        Next

        Msg.Show("This order is no longer available", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
    End Sub

    Private Sub btRepeat_Click(sender As Object, e As EventArgs) Handles btRepeat.Click
        If CheckFeatureValid("Orders") Then
            CreateOrder(True)
        Else
            QuerySubscribeFeature("Silver or Gold subscription is required to create orders")
        End If
    End Sub

End Class
