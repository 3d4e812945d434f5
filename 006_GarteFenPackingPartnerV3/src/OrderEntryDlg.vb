' Lets the user view or edit one order's invoice in a dialog, covering billing and delivery
' contacts, shipping, payment, extra amounts and a list of line items. The caller fills Order and
' Preview before showing the dialog. The Shown handler then copies Order into the controls and
' renders the items as an HTML table in a WebBrowser, and CollectInvoice copies the controls back
' before Save validates them. Each item's Index equals its array slot and also serves as its table
' row id, so selecting, editing and deleting map a clicked row straight to an array slot. Item and
' amount edits rerun ShowItems or ShowTotal so the shown total follows the data.
Imports System.Text
Imports GarteFen.Extensions
Imports mshtml
''' <summary>
''' Invoicing Entry Dialog
''' </summary>
Public Class OrderEntryDlg

    ''' <summary>
    ''' The record being edited. It is read into the controls on Shown and written back by
    ''' CollectInvoice, so the caller reads it after a DialogResult of OK.
    ''' </summary>
    Public Order As RecordMod.RecordStruct
    ''' <summary>
    ''' When Preview is True, the dialog is view-only: Shown hides Save and disables the add, copy
    ''' and lookup buttons, and clicks and double-clicks on item rows are ignored.
    ''' </summary>
    Public Preview, UseSerial As Boolean

    ''' <summary>
    ''' The item list's body element, declared WithEvents so the click handlers below fire. It is
    ''' assigned only once the browser document has loaded.
    ''' </summary>
    Private WithEvents HTBody As System.Windows.Forms.HtmlElement
    ''' <summary>
    ''' High tracks and draws the selected item row. HTDoc stays Nothing until DocumentCompleted,
    ''' and ShowItems and ShowRow skip drawing while it is Nothing.
    ''' </summary>
    Private High As New HighlightCls, HTDoc As System.Windows.Forms.HtmlDocument

    Friend Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        LoadBrowser(wbItems, "<html><head><base target=_blank><style type='text/css' media='screen'>" &
                "td,th,p,div,span,body{font:" & Visual.HTMLFont & "}" &
                "table,td{border-bottom:1px solid gainsboro}" &
                "table{border-collapse:collapse;table-layout:fixed}" &
                "td{text-align:top;padding:2px}" &
                ".ac{text-align:center}" &
                ".ar{text-align:right}" &
                "img{width:50px}" &
                "</style></head><body style='margin:0;padding:0'></body><table></table>")

        ' Both country lists get the same entries, one per line of the resource. The Text of each
        ' combo is still set freely later, so a country outside the list is kept.
        cbBillingCountry.Items.AddRange(My.Resources.Countries_EN.SplitLines)
        cbDeliveryCountry.Items.AddRange(My.Resources.Countries_EN.SplitLines)
        AddTaxRates(cbTaxRate)
        ' Starts with an empty item array, so Length is 0 and the first item added lands in slot
        ' 0.
        Order.Invoice.Items.Clear

    End Sub

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click

        With ItemDlg
            .Item = Nothing 'clear
            .Item.Quantity = 1
            ' A new item defaults to the invoice's current tax rate and a quantity of 1, which the
            ' user can change in the item dialog.
            .Item.TaxRate = Order.Invoice.TaxRate
            ' Places the item dialog at a fixed offset from the top-left corner of the item list,
            ' converted to screen coordinates.
            .Location = wbItems.PointToScreen(New Point(-2, -48))
            .Text = "Add Item"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' U is the current length, and so it is the slot the new item takes. Resize grows
                ' the upper bound to U; for example, with 3 items U is 3, the bound becomes 3, and
                ' Index is set to 3 to keep Index equal to the slot.
                Dim U = Order.Invoice.Items.Length
                Order.Invoice.Items.Resize(U, False)
                Order.Invoice.Items(U) = .Item
                Order.Invoice.Items(U).Index = U
                ' Redraws the list first because redrawing clears the highlight, then highlights
                ' the new row.
                ShowItems()
                ShowRow(U)
            End If
        End With
    End Sub

    Private Sub btCopyBilling_Click(sender As Object, e As EventArgs) Handles btCopyBilling.Click

        With Me
            ' Copies all eight delivery fields from billing. The postcode is copied without
            ' CheckPostcode, because that check runs only on LostFocus.
            .txDeliveryCompany.Text = .txBillingCompany.Text
            .txDeliveryName.Text = .txBillingName.Text
            .txDeliveryAddress.Text = .txBillingAddress.Text
            .txDeliveryPostcode.Text = .txBillingPostcode.Text
            .cbDeliveryCountry.Text = .cbBillingCountry.Text
            .txDeliveryEmail.Text = .txBillingEmail.Text
            .txDeliveryPhone.Text = .txBillingPhone.Text
            .txDeliveryMobile.Text = .txBillingMobile.Text
        End With

    End Sub

    Private Sub btCopyDelivery_Click(sender As Object, e As EventArgs) Handles btCopyDelivery.Click

        With Me
            .txBillingCompany.Text = .txDeliveryCompany.Text
            .txBillingName.Text = .txDeliveryName.Text
            .txBillingAddress.Text = .txDeliveryAddress.Text
            .txBillingPostcode.Text = .txDeliveryPostcode.Text
            .cbBillingCountry.Text = .cbDeliveryCountry.Text
            .txBillingEmail.Text = .txDeliveryEmail.Text
            .txBillingPhone.Text = .txDeliveryPhone.Text
            .txBillingMobile.Text = .txDeliveryMobile.Text
        End With

    End Sub

    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click

        ' The selected row's id is the item's Index, which is also its array slot.
        Dim X = CInt(CType(High.SelectedRow, DispHTMLTableRow).id)

        With Order.Invoice
            ' Items after the deleted slot shift down one place and are renumbered. For example,
            ' with items in slots 0 to 3 and X = 1, slot 2 is copied into 1 and slot 3 into 2, and
            ' the resize then drops the old last slot.
            For Each Item In .Items
                If Item.Index > X Then
                    .Items(Item.Index - 1) = .Items(Item.Index)
                    .Items(Item.Index - 1).Index = Item.Index - 1
                End If
            Next
            .Items.Resize(UBound(.Items) - 1, False)
        End With

        ShowItems()
        ' Highlights the row that now sits at the deleted position. ShowRow clamps X, so deleting
        ' the last row highlights the new last row instead.
        ShowRow(X)

    End Sub

    Private Sub btEdit_Click(sender As Object, e As EventArgs) Handles btEdit.Click

        EditItem()

    End Sub

    Private Sub btLookupBilling_Click(sender As Object, e As EventArgs) Handles btLookupBilling.Click

        Using Dlg As New FindContactDlg
            ' FindDelivery False makes the lookup return billing contacts through
            ' SelectedCustomer; the delivery lookup below sets it True and reads SelectedDelivery
            ' instead.
            Dlg.FindDelivery = False
            Dlg.Text = "Find billing details"
            If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then

                With Dlg.SelectedCustomer()
                    Me.txBillingCompany.Text = .Company
                    Me.txBillingName.Text = .Name
                    Me.txBillingAddress.Text = .AddText
                    Me.txBillingPostcode.Text = .PostCode
                    Me.cbBillingCountry.Text = .Country
                    Me.txBillingEmail.Text = .Email
                    Me.txBillingPhone.Text = .Phone
                    Me.txBillingMobile.Text = .Mobile
                End With

            End If
        End Using

    End Sub

    Private Sub btLookupDelivery_Click(sender As Object, e As EventArgs) Handles btLookupDelivery.Click

        With New FindContactDlg With {.FindDelivery = True, .Text = "Find delivery details"}

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                With .SelectedDelivery()
                    Me.txDeliveryCompany.Text = .Company
                    Me.txDeliveryName.Text = .Name
                    Me.txDeliveryAddress.Text = .AddText
                    Me.txDeliveryPostcode.Text = .PostCode
                    Me.cbDeliveryCountry.Text = .Country
                    Me.txDeliveryEmail.Text = .Email
                    Me.txDeliveryPhone.Text = .Phone
                    Me.txDeliveryMobile.Text = .Mobile
                End With
            End If

        End With

    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click

        With Order

            ' The form is copied into Order first, so every check below tests the values just
            ' entered.
            CollectInvoice()

            ' The checks run in a fixed order, and only the first one that fails is reported, with
            ' focus moved to the field concerned. DialogResult is left unset in that case, so the
            ' dialog stays open for correction.
            If .Invoice.Items.Length = 0 Then

                Msg.Show("Please add items to the invoice", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")

            ElseIf .ShipMethod = "" Then

                Msg.Show("Please select a delivery method", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                cbShipMethod.Focus()

            ElseIf .Invoice.PayType = "" Then

                Msg.Show("Please select a payment type", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                cbPayment.Focus()

            ElseIf .Customer.Name = "" Then

                Msg.Show("Please enter a customer name", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                txBillingName.Focus()

            ElseIf .Customer.Address = "" Then

                Msg.Show("Please enter a customer address", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                txBillingAddress.Focus()

            ElseIf .Customer.PostCode = "" Then

                Msg.Show("Please enter a customer postcode", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                txBillingPostcode.Focus()

            ElseIf .Delivery.Name = "" Then

                Msg.Show("Please enter a delivery name", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                txDeliveryName.Focus()

            ElseIf .Delivery.Address = "" Then

                Msg.Show("Please enter a delivery address", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                txDeliveryAddress.Focus()

            ElseIf .Delivery.PostCode = "" Then

                Msg.Show("Please enter a delivery postcode", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                txDeliveryPostcode.Focus()

            ElseIf .Invoice.Currency = "" Then

                Msg.Show("Please enter a currency", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                cbCurrency.Focus()

            ' A carriage of zero is allowed but must be confirmed. Button1 (Yes) sends the user
            ' back to the carriage field, and No accepts the invoice.
            ElseIf .Invoice.Carriage = 0 Then

                If Msg.Show("Do you need to enter a carriage cost", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then

                    txCarriage.Focus()
                Else

                    Me.DialogResult = Windows.Forms.DialogResult.OK
                End If

            Else

                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If

        End With

    End Sub

    ''' <summary>
    ''' Re-entry guard for CheckPostcode. The message box and the Focus call can raise LostFocus
    ''' again while a check is still running, and the guard makes those nested calls do nothing.
    ''' </summary>
    Private cp As Boolean
    ''' <summary>
    ''' A postcode that passes IsPostCode is upper-cased. For any other text, the user is asked to
    ''' confirm it, and a confirmed value is stored in Tag so the same text is not queried again;
    ''' declining selects the text and returns focus to the box.
    ''' </summary>
    Private Sub CheckPostcode(Box As TextBox)

        If cp = False Then
            cp = True
            If Box.Text.IsPostCode Then

                Box.Text = Box.Text.ToUpper
            Else
                If Box.Text <> Box.Tag Then
                    If Msg.Show(Box.Text & " doesn't look like a valid postcode, is it correct?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then Box.Tag = Box.Text Else Box.SelectAll() : Box.Focus()
                End If
            End If
            cp = False
        End If

    End Sub

    ''' <summary>
    ''' Copies the form controls into Order. Save depends on it to refresh the fields it validates.
    ''' </summary>
    Private Sub CollectInvoice()
        With Order

            ' Builds a multi-line address of name, company, address, postcode and country.
            ' Replacing a double line break with a single one removes the blank line left by one
            ' empty field: "Ann\r\n\r\nStreet" becomes "Ann\r\nStreet".
            .Customer.Address = (txBillingName.Text & vbCrLf & txBillingCompany.Text & vbCrLf & txBillingAddress.Text & vbCrLf & txBillingPostcode.Text & vbCrLf & cbBillingCountry.Text).Replace(vbCrLf & vbCrLf, vbCrLf)
            .Customer.Company = txBillingCompany.Text
            .Customer.Name = txBillingName.Text
            .Customer.Email = txBillingEmail.Text
            .Customer.Phone = txBillingPhone.Text
            .Customer.Mobile = txBillingMobile.Text

            .Delivery.Address = (txDeliveryName.Text & vbCrLf & txDeliveryCompany.Text & vbCrLf & txDeliveryAddress.Text & vbCrLf & txDeliveryPostcode.Text & vbCrLf & cbDeliveryCountry.Text).Replace(vbCrLf & vbCrLf, vbCrLf)
            .Delivery.Company = txDeliveryCompany.Text
            .Delivery.Name = txDeliveryName.Text
            .Delivery.Email = txDeliveryEmail.Text
            .Delivery.Phone = txDeliveryPhone.Text
            .Delivery.Mobile = txDeliveryMobile.Text

            ' The billing name is also stored as the buyer ID.
            .BuyerID = txBillingName.Text
            .SellerNotes1 = txSellerNotes.Text
            .BuyerNotes1 = txBuyerNotes.Text
            .ShipMethod = cbShipMethod.Text

            ' CDec throws on text that is not numeric, so a bad tax rate stops Save here, before
            ' any check runs.
            .Invoice.TaxRate = CDec(cbTaxRate.Text)
            .Invoice.Currency = cbCurrency.Text
            .Invoice.PayType = cbPayment.Text
            .Invoice.PayRef = txReference.Text

            ' Status is written back only for entries starting with "Waiting"; any other selection
            ' leaves the stored TrailState as it was.
            If cbStatus.Text.StartsWith("Waiting") Then .Status.TrailState = StatusIndex(cbStatus.Text)

        End With

    End Sub

    Private Sub EditItem()

        ' The Catch also handles the case where no row is selected: the cast then yields Nothing,
        ' reading its id throws, and the error is shown as a message.
        Try
            With ItemDlg
                Dim X = CInt(CType(High.SelectedRow, DispHTMLTableRow).id)
                ' The dialog edits a copy of the item, and the array slot is overwritten only when
                ' the user confirms with OK.
                .Item = Order.Invoice.Items(X)
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    Order.Invoice.Items(X) = .Item
                    ShowItems()
                    ShowRow(X)
                End If
            End With
        Catch ex As Exception
            Msg.Show(ex.Message, "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End Try
    End Sub

    Private Sub HTBody_Click(sender As Object, e As HtmlElementEventArgs) Handles HTBody.Click
        ' Edit and Delete are enabled only when High has a selected row and the dialog is not in
        ' Preview. The button state therefore follows each click in the list.
        If Preview = True Or High.SelectedRow Is Nothing Then

            btEdit.Enabled = False
            btDelete.Enabled = False
        Else

            btEdit.Enabled = True
            btDelete.Enabled = True
        End If
    End Sub

    Private Sub HTBody_DoubleClick(sender As Object, e As HtmlElementEventArgs) Handles HTBody.DoubleClick
        If Preview = True Then Return
        EditItem()
    End Sub

    Private Sub OrderEntryDlg_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' The controls are filled at Shown rather than in the constructor, so Order and Preview
        ' set by the caller after construction are already in place.
        PopulateInvoice()

        If Preview = True Then

            BtnCancel.Text = "Close"
            BtnSave.Visible = False
            btCopyBilling.Enabled = False
            btCopyDelivery.Enabled = False
            btLookupBilling.Enabled = False
            btLookupDelivery.Enabled = False
            btAdd.Enabled = False
        Else

            BtnCancel.Text = "Cancel"
            BtnSave.Visible = True
            btCopyBilling.Enabled = True
            btCopyDelivery.Enabled = True
            btLookupBilling.Enabled = True
            btLookupDelivery.Enabled = True
            btAdd.Enabled = True
        End If

        ' Edit and Delete always start disabled, because no row is selected until the user clicks
        ' one.
        btEdit.Enabled = False
        btDelete.Enabled = False
    End Sub

    Private Sub PopulateInvoice()

        ' The default country is read from the settings file, falling back to "United Kingdom". It
        ' is used only when the stored contact has no country.
        Dim DefCountry As String = Ini.Str("Sales Invoice", "Country", "United Kingdom")

        With Order

            With .Customer
                txBillingCompany.Text = .Company
                txBillingName.Text = .Name
                txBillingEmail.Text = .Email
                txBillingPhone.Text = .Phone
                txBillingMobile.Text = .Mobile
                txBillingAddress.Text = .AddText
                txBillingPostcode.Text = .PostCode
                cbBillingCountry.Text = .Country
                If cbBillingCountry.Text = "" Then cbBillingCountry.Text = DefCountry
            End With

            With .Delivery
                txDeliveryCompany.Text = .Company
                txDeliveryName.Text = .Name
                txDeliveryEmail.Text = .Email
                txDeliveryPhone.Text = .Phone
                txDeliveryMobile.Text = .Mobile
                txDeliveryAddress.Text = .AddText
                txDeliveryPostcode.Text = .PostCode
                cbDeliveryCountry.Text = .Country
                If cbDeliveryCountry.Text = "" Then cbDeliveryCountry.Text = DefCountry
            End With

            txSellerNotes.Text = .SellerNotes1
            txBuyerNotes.Text = .BuyerNotes1
            cbShipMethod.Text = .ShipMethod
            cbPayment.Text = .Invoice.PayType
            ' The amounts are shown formatted with fCur2. The TextChanged handlers ignore these
            ' assignments because the boxes do not have focus while they are being filled.
            txCharges.Text = fCur2(.Invoice.Charge)
            txDiscount.Text = fCur2(.Invoice.Discount)
            txCarriage.Text = fCur2(.Invoice.Carriage)
            cbTaxRate.Text = CStr(.Invoice.TaxRate)
            cbCurrency.Text = .Invoice.Currency
            txReference.Text = .Invoice.PayRef
            cbPayment.Text = .Invoice.PayType
            cbStatus.Text = StatusName(.Status.TrailState)
            lbDate.Text = "Invoice Date: " & CStr(.SaleDate)

        End With

        ShowItems()

    End Sub

    Public Sub ShowItems()

        Dim SB As New StringBuilder
        ' The eight header cells carry only column widths; their text is empty. SizeHeader matches
        ' tlHeader's column layout to the rendered table.
        SB.AppendFormat("<table style='width:100%;{0}'><thead id=header><th width=6%><th width=11%><th width=11%><th width=11%><th width=40%><th width=8%><th width=4%><th width=8%></thead><tbody id=rows>", TopMargin)

        With Order.Invoice
            ' SubTotal is rebuilt from scratch on every call as the sum of the item totals, and
            ' ShowTotal then builds on it. For example, items totalling 40 and 60 give a SubTotal
            ' of 100.
            .SubTotal = 0
            For Each Item In .Items
                .SubTotal += Item.Total
                ' Each row's id is the item's Index, which lets btDelete, EditItem and ShowRow
                ' find the row again. Text fields are HTML-encoded so item data cannot break the
                ' markup, and the cost and total use fixed-point format.
                SB.AppendFormat("<tr name=selrow id={0}><td class=ac>{1}<td>{2}<td>{3}<td>{4}<td>{5}<td class=ar>{6:f}<td class=ac>{7}%<td class=ar>{8:f}",
                                {Item.Index, Item.Quantity, System.Net.WebUtility.HtmlEncode(Item.SKU), System.Net.WebUtility.HtmlEncode(Item.Location), System.Net.WebUtility.HtmlEncode(Item.Code), System.Net.WebUtility.HtmlEncode(Item.Title), Item.Cost, Item.TaxRate, Item.Total})
            Next
            SB.Append("</table>")
            ' Replacing the body also clears any highlight, so callers re-select with ShowRow.
            ' Mono's WebBrowser has no engine: with no document the item list stays blank.
            If HTDoc IsNot Nothing Then
                HTDoc.Body.InnerHtml = SB.ToString
                SizeHeader(tlHeader, HTDoc)
            End If
            ShowTotal()
        End With

    End Sub

    Private Sub ShowRow(Index As Integer)

        ' Clamps the index to the last item. With 3 items, an index of 3 becomes 2; with no items
        ' it becomes -1, no element matches that id, and nothing is highlighted.
        If Index >= Order.Invoice.Items.Length Then Index = Order.Invoice.Items.Length - 1
        If HTDoc IsNot Nothing AndAlso HTDoc.GetElementById(CStr(Index)) IsNot Nothing Then _
            High.HighlightRow(CType(HTDoc.GetElementById(CStr(Index)).DomElement, HTMLTableRow), False)

    End Sub

    Private Sub ShowTotal()
        With Order.Invoice
            ' Total = SubTotal + Charge + Carriage - Discount. For example, 100 + 5 + 10 - 3 gives
            ' 112. SubTotal must already be current, which ShowItems makes sure of.
            .Total = .SubTotal
            .Total += .Charge
            .Total += .Carriage
            .Total -= .Discount

            txTotal.Text = fCur2(.Total)
        End With
    End Sub

    Private Sub txBillingAddress_LostFocus(sender As Object, e As EventArgs) Handles txBillingAddress.LostFocus
        ' Reformats the address text as soon as the user leaves the box.
        txBillingAddress.Text = Fmt.FormatText(txBillingAddress.Text)
    End Sub

    Private Sub txBillingCompany_LostFocus(sender As Object, e As EventArgs) Handles txBillingCompany.LostFocus
        txBillingCompany.Text = Fmt.FormatName(txBillingCompany.Text)
    End Sub

    Private Sub txBillingMobile_LostFocus(sender As Object, e As EventArgs) Handles txBillingMobile.LostFocus
        Fmt.FormatPhone(txBillingMobile.Text)
    End Sub

    Private Sub txBillingName_LostFocus(sender As Object, e As EventArgs) Handles txBillingName.LostFocus
        txBillingName.Text = Fmt.FormatName(txBillingName.Text)
    End Sub

    Private Sub txBillingPhone_LostFocus(sender As Object, e As EventArgs) Handles txBillingPhone.LostFocus
        Fmt.FormatPhone(txBillingPhone.Text)
    End Sub

    Private Sub txBillingPostcode_LostFocus(sender As Object, e As EventArgs) Handles txBillingPostcode.LostFocus
        CheckPostcode(txBillingPostcode)
    End Sub

    Private Sub txCarriage_TextChanged(sender As Object, e As EventArgs) Handles txCarriage.TextChanged
        ' Text that CDec cannot convert, such as "" or "1a", raises an error. Resume Next then
        ' skips the assignment, so Carriage keeps its previous value while the total is
        ' recomputed.
        On Error Resume Next
        ' Only typing by the user updates the invoice. Programmatic assignments made while the box
        ' is not focused, as in PopulateInvoice, are ignored.
        If txCarriage.Focused Then
            Order.Invoice.Carriage = CDec(txCarriage.Text)
            ShowTotal()
        End If
    End Sub

    Private Sub txCharges_TextChanged(sender As Object, e As EventArgs) Handles txCharges.TextChanged
        On Error Resume Next
        If txCharges.Focused Then
            ' Updates Charges in the same way as carriage. Unconvertible text keeps the previous
            ' charge value.
            Order.Invoice.Charge = CDec(txCharges.Text)
            ShowTotal()
        End If
    End Sub

    Private Sub txDeliveryAddress_LostFocus(sender As Object, e As EventArgs) Handles txDeliveryAddress.LostFocus
        txDeliveryAddress.Text = Fmt.FormatText(txDeliveryAddress.Text)
    End Sub

    Private Sub txDeliveryCompany_LostFocus(sender As Object, e As EventArgs) Handles txDeliveryCompany.LostFocus
        txDeliveryCompany.Text = Fmt.FormatName(txDeliveryCompany.Text)
    End Sub

    Private Sub txDeliveryMobile_LostFocus(sender As Object, e As EventArgs) Handles txDeliveryMobile.LostFocus
        Fmt.FormatPhone(txDeliveryMobile.Text)
    End Sub

    Private Sub txDeliveryName_LostFocus(sender As Object, e As EventArgs) Handles txDeliveryName.LostFocus
        txDeliveryName.Text = Fmt.FormatName(txDeliveryName.Text)
    End Sub

    Private Sub txDeliveryPhone_LostFocus(sender As Object, e As EventArgs) Handles txDeliveryPhone.LostFocus
        Fmt.FormatPhone(txDeliveryPhone.Text)
    End Sub

    Private Sub txDeliveryPostcode_LostFocus(sender As Object, e As EventArgs) Handles txDeliveryPostcode.LostFocus
        CheckPostcode(txDeliveryPostcode)
    End Sub

    Private Sub txDiscount_TextChanged(sender As Object, e As EventArgs) Handles txDiscount.TextChanged
        On Error Resume Next
        If txDiscount.Focused Then
            ' Math.Abs stores every discount as a positive number, so ShowTotal always subtracts
            ' it; an entry of -3 lowers the total by 3, just as 3 does.
            Order.Invoice.Discount = Math.Abs(txDiscount.Text.ToDec(3))
            ShowTotal()
        End If
    End Sub

    Private Sub wbItems_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles wbItems.DocumentCompleted
        ' This is where the item document first becomes available. From here on, ShowItems and
        ' ShowRow can draw rows, and HTBody's click handlers start to fire.
        HTDoc = wbItems.Document
        HTBody = HTDoc.Body
        ' Connects the highlighter to the loaded document so it can track row selection.
        High.AttachView(HTDoc, Nothing)
    End Sub

    Private Sub wbItems_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles wbItems.PreviewKeyDown
        ' Routes F1 pressed inside the browser to the form's help handling, with a fixed point of
        ' (0, 0).
        If e.KeyCode = Keys.F1 Then OnHelpRequested(New HelpEventArgs(New Point(0, 0)))
    End Sub

End Class
