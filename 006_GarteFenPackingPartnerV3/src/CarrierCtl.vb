' Drives a carrier and export settings panel, in which the carrier combo fills a delivery-method
' list and the export combo relabels, enables and refills five option boxes (account, service,
' code, format, class). The lists come from embedded resources, inline strings, a courier API
' helper, or ScriptMod hooks for names that are not built in. Rebuilds happen in Load, when
' ChkAmazon toggles, and when either combo's selection changes. Each edit a user makes in a
' focused field raises BuildExpression, so subscribers hear only real edits and not the list
' refills done here.
Imports GarteFen.Extensions

Public Class CarrierCtl
    ''' <summary>
    ''' Raised only from handlers whose control has focus, so programmatic clears and refills never
    ''' trigger it.
    ''' </summary>
    Friend Event BuildExpression()

    ''' <summary>
    ''' ChkAmazon is set before the carrier list is built. If the stored value differs from the
    ''' designer default, CheckedChanged also runs ListCarriers, so the list may be built twice,
    ''' which is harmless.
    ''' </summary>
    Private Sub CarrierCtl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reads the stored flag through Ini with False as the fallback argument, so an unset key
        ' leaves the box unchecked.
        ChkAmazon.Checked = Ini("Carrier", "AmazonOnly", False)
        ListCarriers()
        ListExports()
    End Sub

    Private Sub cbCarrier_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCarrier.SelectedIndexChanged
        ' The Focused test separates a user pick from the SelectedIndexChanged fired while the
        ' lists are rebuilt.
        If cbCarrier.Focused Then RaiseEvent BuildExpression()
        ' The no-tax box is usable only when ListCarrierMethods returns True. Otherwise it is also
        ' unchecked, so a hidden tick cannot stay set.
        If ListCarrierMethods() Then
            chNoTax.Enabled = True
        Else
            chNoTax.Enabled = False
            chNoTax.Checked = False
        End If
    End Sub

    Private Sub cbExport_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbExport.SelectedIndexChanged
        If cbExport.Focused Then RaiseEvent BuildExpression()
        ListExportOptions()
    End Sub

    Private Sub ChkAmazon_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkAmazon.CheckedChanged
        ' The flag is persisted before the rebuild, so the next Load restores the same carrier
        ' set.
        Ini("Carrier", "AmazonOnly", False) = ChkAmazon.Checked
        ListCarriers()
    End Sub

    Private Sub chNoTax_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chNoTax.CheckedChanged
        If chNoTax.Focused Then RaiseEvent BuildExpression()
    End Sub

    ''' <summary>
    ''' Empties both the item lists and the typed text of the four option boxes, so a value picked
    ''' for one export cannot carry over to another.
    ''' </summary>
    Private Sub ClearExportLists()
        txService.Items.Clear()
        txFormat.Items.Clear()
        txCode.Items.Clear()
        txClass.Items.Clear()
        txService.Text = ""
        txFormat.Text = ""
        txCode.Text = ""
        txClass.Text = ""
    End Sub

    ''' <summary>
    ''' Refills txMethod for the current carrier text and returns True only in the one case that
    ''' assigns the function name. Every other case, including an error skipped by Resume Next,
    ''' leaves the Boolean default of False.
    ''' </summary>
    Friend Function ListCarrierMethods() As Boolean
        ' Any failing resource read or script call skips just that statement, which can leave
        ' txMethod empty rather than raising an error.
        On Error Resume Next
        txMethod.Items.Clear()
        Select Case cbCarrier.Text
            Case "Amazon"
                txMethod.Items.Add("Tracked")
            Case "City Link"
                txMethod.Items.AddRange(My.Resources.CL_Methods.SplitLines)
            Case "DPD", "MyDPD"
                txMethod.Items.AddRange(My.Resources.DP_Methods.SplitLines)
            Case "DX"
                txMethod.Items.Add("24")
            Case "eBay"
                txMethod.Items.Add("Click & Collect")
            Case "Interlink"
                txMethod.Items.AddRange(My.Resources.IL_Methods.SplitLines)
            Case "Hermes", "MyHermes"
                ' A pipe is the separator here because the method names contain spaces.
                txMethod.Items.AddRange("Standard|Next Day|Signed|Tracked|Postable|Saturday".Split("|"c))
            Case "Low Cost Parcels"
                txMethod.Items.AddRange("Economy|Express".Split("|"c))
            Case "Net Despatch"
                txMethod.Items.AddRange(My.Resources.ND_Methods.SplitLines)
            Case "Parcelforce"
                txMethod.Items.AddRange(My.Resources.PF_Methods.SplitLines)
            Case "Royal Mail"
                txMethod.Items.AddRange(My.Resources.RM_Methods.SplitLines)
                ' This is the only branch that enables the no-tax option in the caller.
                ListCarrierMethods = True
            Case "TNT"
                ' Split with no argument breaks on whitespace, so this one string becomes three
                ' items: "Packet", "Letter" and "International".
                txMethod.Items.AddRange("Packet Letter International".Split)
            Case "UKMail"
                txMethod.Items.AddRange(My.Resources.UK_Methods.SplitLines)
            Case "UPS"
                txMethod.Items.AddRange(My.Resources.UP_Method.SplitLines)
            Case "Yodel"
                txMethod.Items.AddRange(My.Resources.YL_Method.SplitLines)
            Case Else
                ' A carrier typed by hand or added by script falls here, and the script supplies
                ' its methods from the carrier text.
                txMethod.Items.AddRange(ScriptMod.InvokeScript("Carrier_AddMethod", cbCarrier.Text))
        End Select
    End Function

    ''' <summary>
    ''' Builds the carrier list. The first resource list is always added, and ChkAmazon decides
    ''' whether free text and extra carriers are allowed.
    ''' </summary>
    Private Sub ListCarriers()
        On Error Resume Next
        cbCarrier.Items.Clear()
        cbCarrier.Items.AddRange(My.Resources.Amazon_Names.SplitLines)
        If ChkAmazon.Checked Then
            ' DropDownList stops typing, so only the listed names or "None" can be chosen in this
            ' mode.
            cbCarrier.DropDownStyle = ComboBoxStyle.DropDownList
            cbCarrier.Items.Add("None")
        Else
            cbCarrier.DropDownStyle = ComboBoxStyle.DropDown
            cbCarrier.Items.AddRange(My.Resources.Carrier_Names.SplitLines)
            ' The hook is called only if the script defines it, so a script without it adds
            ' nothing.
            If ScriptMod.CanInvoke("Carrier_AddCarrier") Then cbCarrier.Items.AddRange(ScriptMod.InvokeScript("Carrier_AddCarrier"))
        End If
    End Sub

    ''' <summary>
    ''' Used for "API Label" exports once an account (courier) is picked. The captions for the code,
    ''' format and class boxes, the service list and their option lists are all fetched for that
    ''' courier.
    ''' </summary>
    Private Sub ListDCCarriersOptions()
        On Error Resume Next
        ClearExportLists()
        Dim Labels() As String = DemandLabel.CourierOptionLabels(txAccount.Text)
        ' The first two captions are fixed. The three courier-supplied captions map, in order, to
        ' the code, format and class boxes.
        SetLabelNames("Carrier", "Service", Labels(0), Labels(1), Labels(2))
        Labels = CarrierAPI.ServiceNames(txAccount.Text)
        txService.Items.AddRange(Labels)
        Labels = DemandLabel.CourierOptions(txAccount.Text)
        ' Each option set is a colon-joined string. For example, "A:B:C" becomes three items, and
        ' an empty string leaves the box's list empty.
        If Labels(0) > "" Then txCode.Items.AddRange(Labels(0).Split(":"c))
        If Labels(1) > "" Then txFormat.Items.AddRange(Labels(1).Split(":"c))
        If Labels(2) > "" Then txClass.Items.AddRange(Labels(2).Split(":"c))
        ' Repaints the options area so the new captions and enabled states show at once.
        opExport.Refresh()
    End Sub

    ''' <summary>
    ''' Rebuilds the account and option boxes for the chosen export. Every branch calls
    ''' SetLabelNames, so a blank caption always disables its box.
    ''' </summary>
    Public Sub ListExportOptions()
        On Error Resume Next
        ' Free typing is restored first, because only the "API Label" branch switches the account
        ' box to a fixed list.
        txAccount.DropDownStyle = ComboBoxStyle.DropDown
        txAccount.Items.Clear()
        txAccount.Text = ""
        ClearExportLists()
        Select Case cbExport.Text
            Case "Click & Drop", "2D Label"
                SetLabelNames("Dept", "Service", "Options", "Format", "Loss")
                txAccount.Items.AddRange(ScriptMod.InvokeScript("Carrier_AddAccount", cbExport.Text))
                txService.Items.AddRange(CarrierAPI.ServiceNames("RoyalMail"))
                txFormat.Items.AddRange(My.Resources.ClicknDropFormat.SplitLines)
                txCode.Items.AddRange(My.Resources.ClicknDropCodes.SplitLines)
                ' Whitespace split gives seven choices, from 0 to 10000.
                txClass.Items.AddRange("0 750 1000 2500 5000 7500 10000".Split)
            Case "API Label"
                ' The account box becomes a fixed courier list, and choosing one runs
                ' ListDCCarriersOptions through txAccount_SelectedIndexChanged.
                txAccount.DropDownStyle = ComboBoxStyle.DropDownList
                txAccount.Items.AddRange(CarrierAPI.CourierNames(False))
                SetLabelNames("Carrier", "", "", "", "")
            Case "DPD", "Interlink Express"
                SetLabelNames("Account", "Service", "", "", "")
                txService.Items.AddRange(My.Resources.DP_Services.SplitLines)
            Case "DPD Web"
                SetLabelNames("Account", "Service", "Insurance", "Email", "SMS")
                ' Insurance, Email and SMS label the code, format and class boxes, and each of
                ' them offers Y or N.
                txService.Items.AddRange(New String() {"O", "T", "S"})
                txFormat.Items.AddRange(New String() {"Y", "N"})
                txCode.Items.AddRange(New String() {"Y", "N"})
                txClass.Items.AddRange(New String() {"Y", "N"})
            Case "MyDPD", "Interlink-Web"
                ' The "Value" caption enables the class box even though no items are added, so it
                ' accepts typed input only.
                SetLabelNames("Goods", "Service", "Liab.", "", "Value")
                txService.Items.AddRange("11 12 13 14 16 17 18 07 15 22 59 32 33 34 36 37 38 35 80 58 42 43 44 49 46 47 48 53 45 56 55".Split)
                txCode.Items.AddRange("Y N".Split)
            Case "DX"
                SetLabelNames("", "Service", "", "", "")
                txService.Items.Add("MS24")
            Case "FedEx UK"
                SetLabelNames("Account", "Service", "Code", "Option", "")
                txService.Items.AddRange(My.Resources.FX_Services.SplitLines)
                txCode.Items.AddRange(My.Resources.FX_Codes.SplitLines)
            Case "Hermes Label"
                SetLabelNames("", "Service", "Signature", "Identify", "Timed")
                txService.Items.AddRange("Standard|Next Day|Monday|Tuesday|Wednesday|Thursday|Friday|Saturday|Sunday".Split("|"c))
                txCode.Items.AddRange("Signature|Household Sig.".Split("|"c))
                txFormat.Items.AddRange("Not Required|Required".Split("|"c))
                txClass.Items.AddRange("AM|PM|EVE|MIDDAY".Split("|"c))
            Case "Low Cost Parcels"
                SetLabelNames("", "Service", "", "", "")
                txService.Items.AddRange("Economy Express".Split)
            Case "MyHermes"
                SetLabelNames("Contents", "Cover", "Service", "Signed", "")
                txAccount.Items.AddRange(My.Resources.MH_Contents.SplitLines)
                txService.Items.AddRange("25 100 250".Split)
                txCode.Items.AddRange(New String() {"24", "48", "Postable"})
                txFormat.Items.AddRange("Y N".Split)
            Case "Net Despatch"
                SetLabelNames("Desc.", "Service", "", "", "")
                txService.Items.AddRange("24PD 24SPD 24LD 24SLD 48PD 48SPD 48LD 48SLD RMSD1A RMSG1A RMSD1B RMSG1B RMSD1C RMSG1C RMSD9A RMSD9B RMSD9C MP1E MP5E IE1E".Split)
            Case "Parcelforce"
                ' The stored Parcelforce flag decides whether the insurance choices in the code
                ' box are shown. Both variants offer the same five services.
                If Ini("Parcelforce", "International", False) Then
                    SetLabelNames("", "Service", "Insurance", "Sat Del", "")
                    txService.Items.AddRange("PF9 PF10 PF12 PF24 PF48".Split)
                    txCode.Items.AddRange("N 1 2 3 4 5".Split)
                    txFormat.Items.AddRange("Y N".Split)
                Else
                    SetLabelNames("", "Service", "", "Sat Del", "")
                    txService.Items.AddRange("PF9 PF10 PF12 PF24 PF48".Split)
                    txFormat.Items.AddRange("Y N".Split)
                End If
            Case "PPI Label"
                SetLabelNames("", "Service", "", "", "")
                txService.Items.AddRange(New String() {"24", "48"})
            Case "TNT"
                SetLabelNames("Cus ID", "Service", "Row ID", "Format", "")
                txService.Items.AddRange("UKPK UKLL INT".Split)
                txCode.Items.AddRange("RM CA".Split)
                txFormat.Items.AddRange("L F P C".Split)
            Case "UKMail"
                SetLabelNames("A/C No.", "Product", "Ext Liab", "Notify", "Signed")
                txService.Items.AddRange(My.Resources.UK_Services.SplitLines)
                txCode.Items.AddRange(My.Resources.UK_Extended.SplitLines)
                txFormat.Items.AddRange("Y N".Split)
                txClass.Items.AddRange("Yes No".Split)
            Case "UKMail Label"
                SetLabelNames("Content", "Service", "Notify", "Time", "")
                txAccount.Items.Add("Goods Description")
                txService.Items.AddRange(My.Resources.UL_Services.SplitLines)
                txFormat.Items.AddRange("0900 1000 1100 1200 1300 1400 1500 1600 1700 1800".Split)
                txCode.Items.AddRange(New String() {"N", "E", "P"})
            Case "UPS"
                SetLabelNames("Content", "Service", "Delivery", "Package", "")
                txAccount.Items.Add("Goods")
                txService.Items.AddRange(My.Resources.UP_Service.SplitLines)
                txCode.Items.AddRange("S N A V".Split)
                txFormat.Items.AddRange("S M L 1 4 3 21 2 30".Split)
            Case "Yodel Label"
                SetLabelNames("Content", "Service", "", "", "")
                txAccount.Items.Add("Goods Description")
                txService.Items.AddRange(My.Resources.YL_Service.SplitLines)
            Case "None"
                SetLabelNames("", "", "", "", "")
            Case Else
                ' An unknown export takes its five captions and all of its lists from script hooks
                ' keyed by the export name.
                Dim Lbls() As String = ScriptMod.InvokeScript("Carrier_AddLabels", cbExport.Text)
                If Lbls.Count <> 5 Then Lbls.Resize(4, False)
                ' Captions are read in SetLabelNames order: account, service, code, format and
                ' class.
                SetLabelNames(Lbls(0), Lbls(1), Lbls(2), Lbls(3), Lbls(4))
                txAccount.Items.AddRange(ScriptMod.InvokeScript("Carrier_AddAccount", cbExport.Text))
                txService.Items.AddRange(ScriptMod.InvokeScript("Carrier_AddService", cbExport.Text))
                txFormat.Items.AddRange(ScriptMod.InvokeScript("Carrier_AddFormat", cbExport.Text))
                txCode.Items.AddRange(ScriptMod.InvokeScript("Carrier_AddCode", cbExport.Text))
                txClass.Items.AddRange(ScriptMod.InvokeScript("Carrier_AddClass", cbExport.Text))
        End Select
        opExport.Refresh()
    End Sub

    Private Sub ListExports()
        On Error Resume Next
        cbExport.Items.Clear()
        ' Each line of the resource becomes one export name.
        cbExport.Items.AddRange(Split(My.Resources.Carrier_Export, vbNewLine))
        If ScriptMod.CanInvoke("Carrier_AddExport") Then cbExport.Items.AddRange(ScriptMod.InvokeScript("Carrier_AddExport"))
    End Sub

    Private Sub nmParcels_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nmParcels.ValueChanged
        If nmParcels.Focused Then RaiseEvent BuildExpression()
    End Sub

    ''' <summary>
    ''' Each caption both labels its box and gates it. A non-empty caption enables the box and an
    ''' empty one disables it, and the caption text is assigned either way.
    ''' </summary>
    Private Sub SetLabelNames(ByVal Account As String, ByVal Service As String, ByVal FCode As String, ByVal FName As String, ByVal FClass As String)
        ' The `> ""` test is False for an empty string and for Nothing, so either one disables the
        ' box.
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

    Private Sub txAccount_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txAccount.EnabledChanged
        ' Repaints the container when the account box is enabled or disabled, so its look updates
        ' along with the label.
        txAccount.Parent.Refresh()
    End Sub

    Private Sub txAccount_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txAccount.SelectedIndexChanged
        ' Only "API Label" exports pull per-courier options when an account is chosen. For other
        ' exports a selection simply changes the value.
        If cbExport.Text = "API Label" Then ListDCCarriersOptions()
    End Sub

    ''' <summary>
    ''' This handler also handles SelectedIndexChanged, so a focused pick both raises
    ''' BuildExpression here and may reload options in the handler above.
    ''' </summary>
    Private Sub txAccount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txAccount.TextChanged, txAccount.SelectedIndexChanged
        If txAccount.Focused Then RaiseEvent BuildExpression()
    End Sub

    Private Sub txClass_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txClass.TextChanged
        If txClass.Focused Then RaiseEvent BuildExpression()
    End Sub

    Private Sub txCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txCode.TextChanged
        If txCode.Focused Then RaiseEvent BuildExpression()
    End Sub

    Private Sub txFormat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txFormat.TextChanged
        If txFormat.Focused Then RaiseEvent BuildExpression()
    End Sub

    Private Sub txMethod_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txMethod.TextChanged
        If txMethod.Focused Then RaiseEvent BuildExpression()
    End Sub

    Private Sub txService_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txService.TextChanged
        ' The Focused guard comes first, so BuildExpression is raised before the dependent list
        ' below is rebuilt.
        On Error Resume Next
        If txService.Focused Then RaiseEvent BuildExpression()
        ' For the first matched export, the format box depends on the service. It is cleared on
        ' every change and then refilled only for service "A", which overrides the enabled state
        ' SetLabelNames set.
        Select Case cbExport.Text
            Case "FedEx UK"
                txFormat.Items.Clear()
                If txService.Text = "A" Then
                    txFormat.Enabled = True
                    txFormat.Items.AddRange(Split(My.Resources.FX_Options, vbNewLine))
                Else
                    txFormat.Enabled = False
                End If
            ' Matched but does nothing, so changing the service under "None" only raises the
            ' event.
            Case "None"
        End Select
    End Sub

    Private Sub TxtDepth_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDepth.TextChanged
        ' The dimension and weight boxes follow the same focus-guarded pattern as the other fields
        ' and feed only BuildExpression.
        If TxtDepth.Focused Then RaiseEvent BuildExpression()
    End Sub

    Private Sub TxtHeight_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHeight.TextChanged
        If TxtHeight.Focused Then RaiseEvent BuildExpression()
    End Sub

    Private Sub TxtWeight_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtWeight.TextChanged
        If TxtWeight.Focused Then RaiseEvent BuildExpression()
    End Sub

    Private Sub TxtWidth_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtWidth.TextChanged
        If TxtWidth.Focused Then RaiseEvent BuildExpression()
    End Sub

End Class
