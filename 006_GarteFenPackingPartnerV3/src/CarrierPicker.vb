''' <summary>
''' A user control for choosing a carrier, an export type and the label options that go with that
''' export, plus parcel count and dimensions. Choosing an export refills the account, service, code,
''' format and class lists from resource text, carrier API lookups or script hooks, always between
''' BeginListUpdate and EndListUpdate. Edits raise BuildExpression only while the edited control has
''' focus, so refills done in code do not trigger a rebuild. The service list is owner-drawn, and
''' ServiceCodes is kept index-parallel to its items so that the highlighted row can show its code
''' in a tooltip.
''' </summary>
Friend Class CarrierPicker
    Inherits System.Windows.Forms.UserControl

    Friend Event BuildExpression()
    ''' <summary>
    ''' Raised from EndListUpdate after the lists are filled but while they are still in update
    ''' mode, so the host can add its own entries before the lists repaint.
    ''' </summary>
    Friend Event AddStoredItems()

    Private HighBrush = New SolidBrush(System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.HighlightText))
    ''' <summary>
    ''' The brush takes ForeColor when the control is constructed, so later changes to ForeColor do
    ''' not reach owner-drawn service rows.
    ''' </summary>
    Private NormBrush = New SolidBrush(Forecolor)

    ''' <summary>
    ''' Holds one code per txService item at the same index. It is rebuilt by AddServiceItems and
    ''' read by txService_DrawItem.
    ''' </summary>
    Private ServiceCodes As New List(Of String)

#Region "INITIALISATION"

    Public Sub New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' AmazonOnly is restored before the carriers are listed, because ListCarrierNames filters on
    ''' ChkAmazon. If the stored value differs from the current state, setting Checked also fires
    ''' ChkAmazon_CheckedChanged, which saves the value again and lists the carriers one extra time.
    ''' </summary>
    Private Sub CarrierCtl_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.SuspendLayout()

        ChkAmazon.Checked = Ini("Carrier", "AmazonOnly", False)

        ListCarrierNames()
        ListExportNames()

        Me.ResumeLayout()

    End Sub

#End Region


#Region "TEXT FORMAT"

    ''' <summary>
    ''' Used for the API Label and Other Carrier exports once a courier is picked in txAccount. The
    ''' code, format and class labels come from CourierOptionLabels. If the courier has no service
    ''' names, only the account stays enabled. Each option string is colon-separated, so "A:B"
    ''' becomes two items.
    ''' </summary>
    Private Sub ListAPICarriersOptions()

        Dim vOptions As String()

        BeginListUpdate()

        vOptions = DemandLabel.CourierOptionLabels(txAccount.Text)
        SetLabelNames("Carrier", "Service", vOptions(0), vOptions(1), vOptions(2))

        vOptions = CarrierAPI.CarrierServiceNames(txAccount.Text)
        ' A string comparison against "", so it is true for any non-empty first element.
        If vOptions(0) > "" Then
            AddServiceItems(vOptions)
        Else
            SetLabelNames("Carrier", "", "", "", "")
        End If

        vOptions = DemandLabel.CourierOptions(txAccount.Text)

        If vOptions(0) > "" Then
            txCode.Items.AddRange(vOptions(0).Split(":"c))
        End If

        If vOptions(1) > "" Then
            txFormat.Items.AddRange(vOptions(1).Split(":"c))
        End If

        If vOptions(2) > "" Then
            txClass.Items.AddRange(vOptions(2).Split(":"c))
        End If

        EndListUpdate()

    End Sub

    ''' <summary>
    ''' Replaces the method list with the methods for the carrier text. It runs on every carrier
    ''' change.
    ''' </summary>
    Friend Sub ListCarrierMethods()

        txMethod.Items.Clear()
        txMethod.Items.AddRange(CarrierAPI.CarrierMethodNames(cbCarrier.Text))

    End Sub

    Private Sub ListCarrierNames()

        'list the carrier names
        cbCarrier.Items.Clear()
        ' Built-in carriers come first and script-supplied carriers follow, and both are filtered
        ' by the Amazon-only flag.
        cbCarrier.Items.AddRange(CarrierAPI.CarrierNames(ChkAmazon.Checked))
        cbCarrier.Items.AddRange(ScriptEvents.Carrier_AddCarrier(ChkAmazon.Checked))

    End Sub

    Private Sub ListExportNames()

        'list the export names
        cbExport.Items.Clear()
        ' The resource holds one export name per CRLF-separated line, and script-added exports are
        ' appended after it.
        cbExport.Items.AddRange(Split(My.Resources.Carrier_Export, vbCrLf))
        cbExport.Items.AddRange(ScriptEvents.Carrier_AddExport())

    End Sub

    ''' <summary>
    ''' Resets the account box to an empty, editable field before each export fills its lists. Only
    ''' the API branch switches it to a fixed list.
    ''' </summary>
    Public Sub ListExportOptions()

        txAccount.DropDownStyle = ComboBoxStyle.DropDown
        txAccount.Items.Clear()
        txAccount.Text = ""

        BeginListUpdate()

        Select Case cbExport.Text

            ' These two exports share the same resource lists. The class list splits on spaces
            ' into seven values, "0" through "10000". Services are looked up under "RoyalMail",
            ' which matches CourierName for these exports, so the service codes line up with the
            ' items.
            Case "2D Label", "Royal Mail"

                SetLabelNames("Dept", "Service", "Options", "Format", "Loss")

                txAccount.Items.AddRange(ScriptEvents.Carrier_AddAccount(cbExport.Text))
                txFormat.Items.AddRange(My.Resources.ClicknDropFormat.SplitLines)
                txCode.Items.AddRange(My.Resources.ClicknDropCodes.SplitLines)
                txClass.Items.AddRange("0 750 1000 2500 5000 7500 10000".Split)

                AddServiceItems(CarrierAPI.CarrierServiceNames("RoyalMail"))

            ' The other fields stay disabled here. Picking a courier fires
            ' txAccount_SelectedIndexChanged, which calls ListAPICarriersOptions to fill them.
            Case "API Label", "Other Carrier"

                txAccount.DropDownStyle = ComboBoxStyle.DropDownList
                txAccount.Items.AddRange(CarrierAPI.CourierNames(False))

                SetLabelNames("Carrier", "", "", "", "")

            Case Else

                ' The script returns five label texts in the order account, service, code, format
                ' and class. An empty text disables the matching field.
                Dim vNames() As String = ScriptEvents.Carrier_AddLabels(cbExport.Text)
                SetLabelNames(vNames(0), vNames(1), vNames(2), vNames(3), vNames(4))

                txAccount.Items.AddRange(ScriptEvents.Carrier_AddAccount(cbExport.Text))
                txFormat.Items.AddRange(ScriptEvents.Carrier_AddFormat(cbExport.Text))
                txCode.Items.AddRange(ScriptEvents.Carrier_AddCode(cbExport.Text))
                txClass.Items.AddRange(ScriptEvents.Carrier_AddClass(cbExport.Text))

                AddServiceItems(ScriptEvents.Carrier_AddService(cbExport.Text))

        End Select

        EndListUpdate()

    End Sub

    ''' <summary>
    ''' Each label always takes its given text. An empty text also disables the paired input, so a
    ''' field with no label cannot be edited.
    ''' </summary>
    Private Sub SetLabelNames(Account As String, Service As String, FCode As String, FName As String, FClass As String)

        If Account > "" Then
            lbAccount.Text = Account
            txAccount.Enabled = True
        Else
            lbAccount.Text = Account
            txAccount.Enabled = False
        End If

        If Service > "" Then
            lbService.Text = Service
            txService.Enabled = True
        Else
            lbService.Text = Service
            txService.Enabled = False
        End If

        If FCode > "" Then
            lbCode.Text = FCode
            txCode.Enabled = True
        Else
            lbCode.Text = FCode
            txCode.Enabled = False
        End If

        If FName > "" Then
            lbFormat.Text = FName
            txFormat.Enabled = True
        Else
            lbFormat.Text = FName
            txFormat.Enabled = False
        End If

        If FClass > "" Then
            lbClass.Text = FClass
            txClass.Enabled = True
        Else
            lbClass.Text = FClass
            txClass.Enabled = False
        End If

    End Sub

#End Region

#Region "LIST EVENTS"

    Private Sub txAccount_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txAccount.SelectedIndexChanged

        ' This is a substring test on the combined text, so an empty export text or a fragment
        ' such as "Carrier" also matches.
        If "API Label|Other Carrier".Contains(cbExport.Text) Then

            ListAPICarriersOptions()

        End If

    End Sub

    Private Sub txService_DrawItem(sender As Object, e As DrawItemEventArgs) Handles txService.DrawItem

        ' The index is -1 when there is no item to draw.
        If e.Index < 0 Then Return

        Dim vOption As String = txService.Items(e.Index).ToString

        e.DrawBackground()

        If (e.State And DrawItemState.Selected) <> 0 Then

            e.Graphics.DrawString(vOption, txService.Font, HighBrush, e.Bounds.Location)
            ' Shows the code of the highlighted row just past the control's bottom-right corner
            ' for 2500 ms. ServiceCodes must have an entry at this index, which AddServiceItems
            ' ensures for items it adds.
            tTip.Show(ServiceCodes(e.Index), txService, txService.Width, txService.Height, 2500)

        Else

            e.Graphics.DrawString(vOption, txService.Font, NormBrush, e.Bounds.Location)

        End If

    End Sub

    Private Sub txService_DropDownClosed(sender As Object, e As EventArgs) Handles txService.DropDownClosed

        tTip.Hide(txService)

    End Sub

#End Region

#Region "CHANGE EVENTS"

    Private Sub cbCarrier_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbCarrier.SelectedIndexChanged

        If cbCarrier.Focused Then

            RaiseEvent BuildExpression()

        End If

        ' The method list is refreshed whether or not the change came from the user.
        ListCarrierMethods()

        If cbCarrier.Text = "Royal Mail" Then

            chNoTax.Enabled = True

        Else

            ' Unchecking here clears any stale choice when the carrier is not Royal Mail. Because
            ' the box is unfocused, no rebuild is raised for it.
            chNoTax.Enabled = False
            chNoTax.Checked = False

        End If

    End Sub

    Private Sub cbExport_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbExport.SelectedIndexChanged

        If cbExport.Focused Then
            RaiseEvent BuildExpression()
        End If

        ' Runs after BuildExpression, so any handler of that event sees the option lists from
        ' before the refill.
        ListExportOptions()

    End Sub

    Private Sub ChkAmazon_CheckedChanged(sender As Object, e As EventArgs) Handles ChkAmazon.CheckedChanged

        ' Saves the setting first, then relists the carriers with the new filter.
        Ini("Carrier", "AmazonOnly", False) = ChkAmazon.Checked
        ListCarrierNames()

    End Sub

    Private Sub chNoTax_CheckedChanged(sender As Object, e As EventArgs) Handles chNoTax.CheckedChanged

        If chNoTax.Focused Then
            RaiseEvent BuildExpression()
        End If

    End Sub

    Private Sub nmParcels_ValueChanged(sender As Object, e As EventArgs) Handles nmParcels.ValueChanged

        If nmParcels.Focused Then
            RaiseEvent BuildExpression()
        End If

    End Sub

    Private Sub txAccount_EnabledChanged(sender As Object, e As EventArgs) Handles txAccount.EnabledChanged

        txAccount.Parent.Refresh()

    End Sub

    ''' <summary>
    ''' Handles both TextChanged and SelectedIndexChanged, so a single user selection can raise
    ''' BuildExpression twice.
    ''' </summary>
    Private Sub txAccount_TextChanged(sender As Object, e As EventArgs) Handles txAccount.TextChanged, txAccount.SelectedIndexChanged

        If txAccount.Focused Then
            RaiseEvent BuildExpression()
        End If

    End Sub

    Private Sub txClass_TextChanged(sender As Object, e As EventArgs) Handles txClass.TextChanged

        If txClass.Focused Then
            RaiseEvent BuildExpression()
        End If

    End Sub

    Private Sub txCode_TextChanged(sender As Object, e As EventArgs) Handles txCode.TextChanged

        If txCode.Focused Then
            RaiseEvent BuildExpression()
        End If

    End Sub

    Private Sub txFormat_TextChanged(sender As Object, e As EventArgs) Handles txFormat.TextChanged

        If txFormat.Focused Then
            RaiseEvent BuildExpression()
        End If

    End Sub


    Private Sub txMethod_TextChanged(sender As Object, e As EventArgs) Handles txMethod.TextChanged

        If txMethod.Focused Then
            RaiseEvent BuildExpression()
        End If

    End Sub


    Private Sub txService_TextChanged(sender As System.Object, e As System.EventArgs) Handles txService.TextChanged

        If txService.Focused Then
            RaiseEvent BuildExpression()
        End If

        'set formatting options for Fedex label export
        Select Case cbExport.Text
            Case "FedEx UK"

                txFormat.Items.Clear()

                If txService.Text = "A" Then

                    txFormat.Enabled = True
                    txFormat.Items.AddRange(Split(My.Resources.FX_Options, vbCrLf))

                Else

                    txFormat.Enabled = False

                End If

        End Select

    End Sub

    Private Sub TxtDepth_TextChanged(sender As Object, e As EventArgs) Handles TxtDepth.TextChanged

        If TxtDepth.Focused Then
            RaiseEvent BuildExpression()
        End If

    End Sub

    Private Sub TxtHeight_TextChanged(sender As Object, e As EventArgs) Handles TxtHeight.TextChanged

        If TxtHeight.Focused Then
            RaiseEvent BuildExpression()
        End If

    End Sub

    Private Sub TxtWeight_TextChanged(sender As Object, e As EventArgs) Handles TxtWeight.TextChanged

        If TxtWeight.Focused Then
            RaiseEvent BuildExpression()
        End If

    End Sub

    Private Sub TxtWidth_TextChanged(sender As Object, e As EventArgs) Handles TxtWidth.TextChanged

        If TxtWidth.Focused Then
            RaiseEvent BuildExpression()
        End If

    End Sub

#End Region

#Region "SERVICE OPTIONS"

    ''' <summary>
    ''' Appends to the existing items. Callers clear the list first through BeginListUpdate. Codes
    ''' are rebuilt for every item using CourierName, so for API exports txAccount must already hold
    ''' the courier.
    ''' </summary>
    Public Sub AddServiceItems(Items() As String)

        txService.Items.AddRange(Items)

        Dim vCarrier As String = CourierName()
        ServiceCodes.Clear()

        For Each vServiceName In txService.Items
            ServiceCodes.Add(CarrierAPI.CarrierServiceCode(vCarrier, vServiceName.ToString))
        Next

    End Sub

    ''' <summary>
    ''' Must be paired with EndListUpdate, which resumes painting. Clearing the text as well as the
    ''' items keeps a selection from the previous export from staying in place.
    ''' </summary>
    Private Sub BeginListUpdate()

        txService.BeginUpdate()
        txFormat.BeginUpdate()
        txCode.BeginUpdate()
        txClass.BeginUpdate()

        txService.Items.Clear()
        txFormat.Items.Clear()
        txCode.Items.Clear()
        txClass.Items.Clear()

        'Clear any existing selections
        txService.Text = ""
        txFormat.Text = ""
        txCode.Text = ""
        txClass.Text = ""

    End Sub

    Private Sub EndListUpdate()

        ' The stored items are added before EndUpdate, so they appear in the same repaint as the
        ' listed ones.
        RaiseEvent AddStoredItems()

        txService.EndUpdate()
        txFormat.EndUpdate()
        txCode.EndUpdate()
        txClass.EndUpdate()

        'refresh carrier options
        opExport.Refresh()

    End Sub

    ''' <summary>
    ''' The "Royal Mail" and "2D Label" exports look up services under the key "RoyalMail". Every
    ''' other export uses the account text as the courier name.
    ''' </summary>
    Private Function CourierName() As String

        If cbExport.Text = "Royal Mail" OrElse cbExport.Text = "2D Label" Then

            Return "RoyalMail"

        Else

            Return txAccount.Text

        End If

    End Function

#End Region

End Class
