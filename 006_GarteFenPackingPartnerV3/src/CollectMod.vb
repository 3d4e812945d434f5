' Turns scraped sales into checked records and moves them through the collect dialogs.
' ShowCollectDlg reopens CollectDlg until the outcome is final, and after each pass splits the
' records into a Success array of Ready sales and a shrinking Records array of those still
' failing. PrepareRecord normalises a record in a fixed order: contacts, totals and item keys,
' currency, VAT through ApplyVAT, and last CheckRecord, which sets the trail state to Ready or
' Failed. MapItems reads the Mapping that LoadMappingList must fill first. TransferToCollected
' sets the shared _Channel that ProcessChannel and SetProcessStatus read while its progress runs,
' then clears it.
Imports GarteFen.Extensions

Partial Public Module CollectMod

    ''' <summary>
    ''' Seller-wide VAT settings; ApplyVAT reads StdRate, SameEEC and the channel exclusions from
    ''' it.
    ''' </summary>
    Public VAT As VATStruct
    ''' <summary>
    ''' Per-country rates searched by GST and VATApplies; outside the GB and Northern Ireland
    ''' branches, VATApplies returns true only for entries with Registered set.
    ''' </summary>
    Friend VATRates() As VATRateStruct

    ''' <summary>
    ''' SettingList holds every settings line and ExpressList the dotted keys as folder.key.default;
    ''' LoadSettingsList rebuilds both.
    ''' </summary>
    Public SettingList As New List(Of String)
    Public ExpressList As New List(Of String)

    ''' <summary>
    ''' Channel being processed, read by SetProcessStatus and ProcessChannel; set by SetChannel, or
    ''' only for the duration of TransferToCollected.
    ''' </summary>
    Private _Channel As CollectCls
    ''' <summary>
    ''' Earliest sale date CheckRecord accepts; an earlier date is a critical error.
    ''' </summary>
    Private FirstDate As New Date(2010, 1, 1)
    ''' <summary>
    ''' The channel's item-map names, padded by LoadMappingList to at least three entries so
    ''' MapItems can index 0 to 2.
    ''' </summary>
    Private Mapping() As String

    Public Structure CollectQueueStruct
        Public NavState As DVManual.StateEnum
        Public Index As Integer
        Public Url As String
    End Structure

    Public Structure VATStruct
        Public ExChannels As String
        Public StdRate As Decimal
        Public RedRate As Decimal
        Public ShipExc As Boolean
        Public SameEEC As Boolean
        Friend AllExc As Boolean

        ''' <summary>
        ''' A sale is excluded when AllExc is set, or when its channel or seller ID occurs as a
        ''' substring of ExChannels; both are lowercased first, so an entry only matches if
        ''' ExChannels holds it in lowercase.
        ''' </summary>
        Default Public ReadOnly Property ChanExc(Channel As String, SellerID As String) As Boolean
            Get
                Return (AllExc OrElse ExChannels.Contains(Channel.ToLower)) _
                        Or ExChannels.Contains(SellerID.ToLower)
            End Get
        End Property

        ''' <summary>
        ''' Adds tax to a net value: 100 at 20 gives 120.
        ''' </summary>
        Public Function Inc(ExcValue As Decimal, TaxRate As Decimal) As Decimal
            Return ExcValue * (1 + TaxRate / 100)
        End Function
        ''' <summary>
        ''' Extracts the tax part of a gross value: 120 at 20 gives 120 / 120 × 20 = 20.
        ''' </summary>
        Public Function Tax(IncValue As Decimal, TaxRate As Decimal) As Decimal
            Return IncValue / (100 + TaxRate) * TaxRate
        End Function
        ''' <summary>
        ''' Removes tax from a gross value: 120 at 20 gives 100.
        ''' </summary>
        Public Function Exc(IncValue As Decimal, TaxRate As Decimal) As Decimal
            Return IncValue / (1 + TaxRate / 100)
        End Function
        ''' <summary>
        ''' Recovers a percentage from net and gross values; the ratio is rounded to one decimal
        ''' before scaling, so results come in steps of 10: 100 and 120 give 20.
        ''' </summary>
        Public Function Rate(ExcValue As Decimal, IncValue As Decimal) As Decimal
            Return Math.Round(IncValue / ExcValue - 1, 1) * 100
        End Function
        ''' <summary>
        ''' Tax contained in Total, using the first VATRates entry whose country name or ISO code
        ''' matches; a country with no entry yields 0.
        ''' </summary>
        Public Function GST(Total As Decimal, Country As String) As Decimal
            For Each VATRate As VATRateStruct In VATRates
                If Country = VATRate.Country _
                    Or Country = VATRate.ISO Then
                    Return Tax(Total, VATRate.Rate)
                End If
            Next
            Return 0
        End Function
    End Structure

    Public Structure VATRateStruct
        Public Registered As Boolean
        Public Country As String
        Public ISO As String
        Public Rate As Decimal
        Public Number As String
    End Structure

    ''' <summary>
    ''' Returns true only when conversions start, the collect dialog succeeds and at least one
    ''' record remains; otherwise the default False is returned. FinishConversions runs after the
    ''' dialog whatever its outcome, pairing with the StartConversions that succeeded.
    ''' </summary>
    Friend Function CollectRecords(ByRef Collect As CollectCls, Channel As DVChannel) As Boolean
        If Convert.StartConversions() Then
            If ShowCollectDlg(Collect, Channel) Then
                CollectRecords = (Collect.Records.Length <> 0)
            End If
            Convert.FinishConversions()
        End If
    End Function

    ''' <summary>
    ''' Keeps only the identity fields of a record, so a sale sent back for another collect pass
    ''' starts with no collected data or status.
    ''' </summary>
    Private Function ClearRec(Rec As RecordStruct) As RecordStruct
        Return New RecordStruct With {.Index = Rec.Index, .ViewIndex = Rec.ViewIndex, .SaleID = Rec.SaleID, .SaleURL = Rec.SaleURL, .SaleDate = Rec.SaleDate, .Channel = Rec.Channel, .SellerID = Rec.SellerID}
    End Function

    ''' <summary>
    ''' Splits records after a dialog pass. Sales that are not Ready are cleared and packed to the
    ''' front of Records with fresh indexes; Ready ones go into Success at their ViewIndex, their
    ''' original position. When InRecs is Records itself, the write position never passes the read
    ''' position. Example: states Ready, Failed, Ready, Failed fill Success slots 0 and 2 and leave
    ''' the two failed sales at indexes 0 and 1.
    ''' </summary>
    Private Sub MoveToSuccess(ByRef Records() As RecordStruct, ByRef Success() As RecordStruct, Optional InRecs() As RecordStruct = Nothing)
        Dim iStart As Integer = -1

        If InRecs Is Nothing Then InRecs = Records
        For Each CollectRec In InRecs
            If CollectRec.Status.TrailState <> TrailStateEnum.Ready Then
                iStart += 1
                CollectRec.Index = iStart
                Records(iStart) = ClearRec(CollectRec)
            Else
                CollectRec.Index = CollectRec.ViewIndex
                Success(CollectRec.Index) = CollectRec
            End If
        Next
        ' iStart is the last index written, and stays -1 when every record was Ready.
        Resize(Records, iStart, False)
    End Sub

    ''' <summary>
    ''' Rebuilds Records from the Ready entries of Success in their original order, renumbering
    ''' Index from 0; Success slots still holding non-Ready copies are left out. Records is sized to
    ''' all of Success first, then trimmed to the count copied.
    ''' </summary>
    Private Sub MoveToCollect(ByRef Records() As RecordStruct, Success() As RecordStruct)
        Dim Index As Integer = -1

        Resize(Records, UBound(Success), False)
        For Each SuccessRec In Success
            If SuccessRec.Status.TrailState = TrailStateEnum.Ready Then
                Index += 1
                SuccessRec.Index = Index
                Records(Index) = SuccessRec
            End If
        Next
        Resize(Records, Index, False)
    End Sub

    Private Sub SetProcessStatus()
        ' Records of any channel other than Transfer are marked Collected with no flags; Transfer
        ' records keep their trail state.
        Dim FakeCollect As Boolean = (_Channel.Channel <> "Transfer")
        Dim SyncDate As Date = Now
        For Each RecordRow In _Channel.Records
            With _Channel.Records(RecordRow.Index)
                ' Adding the index as ticks gives each record a distinct download time ordered by
                ' index: index 3 is 3 ticks after SyncDate. Records are addressed by Index, so it
                ' must match the array position, as MoveToCollect leaves it.
                .Status.DownDate = SyncDate.AddTicks(.Index)
                .Status.TrailDate = SyncDate
                .Selected = False
                .Filtered = False
                If FakeCollect Then
                    .Status.TrailState = TrailStateEnum.Collected
                    .Status.TrailFlags = TrailFlagsEnum.None
                End If
            End With
        Next
    End Sub

    Friend Sub SetChannel(Channel As ChannelCls)
        _Channel = CType(Channel, CollectCls)
    End Sub

    ''' <summary>
    ''' _Channel must be set before the progress runs, since ProcessChannel reads it, and is cleared
    ''' afterwards; folder sync stays disabled for the whole run.
    ''' </summary>
    Friend Sub TransferToCollected(Channel As CollectCls)
        _Channel = Channel
        DisableFolderSync(True)
        Pdg.ShowProgress(AddressOf ProcessChannel, False)
        EnableFolderSync()
        _Channel = Nothing
    End Sub

    ''' <summary>
    ''' Rewrites the item, carriage, discount and charge amounts and the invoice tax to suit the
    ''' delivery's VAT position. It acts only when both the seller's standard rate and the invoice
    ''' rate are nonzero, but SubTotal is recomputed from item totals in every case. Errors are
    ''' skipped statement by statement, so a failing step leaves earlier changes in place.
    ''' </summary>
    Friend Sub ApplyVAT(ByRef Rec As RecordStruct)
        On Error Resume Next
        Dim TaxRate As Decimal = Rec.Invoice.TaxRate
        Dim TaxValue As Decimal
        Dim OtherVAT As Decimal
        Dim Multiplier As Decimal
        Dim OldTotal As Decimal

        If VAT.StdRate <> 0 AndAlso TaxRate <> 0 Then
            ' TaxRate is passed by reference, so VATApplies may replace it with the registered
            ' rate for the delivery country.
            Dim VATInternational As Boolean = VATApplies(Rec, "GB", TaxRate)
            Dim VATExcluded As Boolean = VAT.ChanExc(Rec.Channel, Rec.SellerID)
            Dim VATSameEEC As Boolean = Not VATInternational AndAlso VAT.SameEEC

            ' Items below 19 percent keep their own rate, so a 5 percent item uses 1.05; all
            ' others use the invoice rate.
            For Each Item In Rec.Invoice.Items
                If Item.TaxRate < 19 Then
                    Multiplier = 1 + Item.TaxRate / 100
                Else
                    Multiplier = 1 + TaxRate / 100
                End If
                ' Excluded sales on which VAT is due are grossed up: a total of 10 at 20 becomes
                ' 12, with a tax value of 2.
                If VATExcluded And VATInternational Then
                    OldTotal = Item.Total
                    Item.Cost = Round(Item.Cost * Multiplier)
                    Item.Total = Round2(Item.Total * Multiplier)
                    Item.TaxValue = Item.Total - OldTotal
                ElseIf Not VATExcluded And Not VATInternational And Not VATSameEEC Then
                    Item.Cost = Round(Item.Cost / Multiplier)
                    Item.Total = Round2(Item.Total / Multiplier)
                Else
                    ' In the remaining cases the amounts stand and only the tax part is extracted:
                    ' 12 at 20 gives a tax value of 2. A same-EEC sale outside VATApplies instead
                    ' has its item rate zeroed.
                    If Not VATSameEEC Or VATInternational Then
                        OldTotal = Item.Total / Multiplier
                        Item.TaxValue = Item.Total - OldTotal
                    Else
                        Item.TaxRate = 0
                    End If
                End If
                TaxValue += Item.TaxValue
                Rec.Invoice.Items(Item.Index) = Item
            Next

            ' Carriage, discount and charge use the invoice rate and the same three cases as the
            ' items; discount tax is subtracted because a discount lowers the taxed amount.
            Multiplier = 1 + TaxRate / 100
            If VATExcluded And VATInternational Then
                Rec.Invoice.Carriage = Round(Rec.Invoice.Carriage * Multiplier)
                Rec.Invoice.Discount = Round(Rec.Invoice.Discount * Multiplier)
                Rec.Invoice.Charge = Round(Rec.Invoice.Charge * Multiplier)
                OtherVAT = VAT.Tax(Rec.Invoice.Carriage, TaxRate)
                OtherVAT -= VAT.Tax(Rec.Invoice.Discount, TaxRate)
                OtherVAT += VAT.Tax(Rec.Invoice.Charge, TaxRate)
            ElseIf Not VATExcluded And Not VATInternational And Not VATSameEEC Then
                Rec.Invoice.Carriage = Round2(Rec.Invoice.Carriage / Multiplier)
                Rec.Invoice.Discount = Round2(Rec.Invoice.Discount / Multiplier)
                Rec.Invoice.Charge = Round2(Rec.Invoice.Charge / Multiplier)
            Else
                If Not VATSameEEC Or VATInternational Then
                    OtherVAT = VAT.Tax(Rec.Invoice.Carriage, TaxRate)
                    OtherVAT -= VAT.Tax(Rec.Invoice.Discount, TaxRate)
                    OtherVAT += VAT.Tax(Rec.Invoice.Charge, TaxRate)
                End If
            End If
            ' The invoice carries a rate and a tax total only when VATApplies held; otherwise both
            ' are zero even though item amounts may have changed.
            If VATInternational Then
                Rec.Invoice.TaxRate = TaxRate
                Rec.Invoice.TaxValue = Round2(TaxValue + OtherVAT)
            Else
                Rec.Invoice.TaxRate = 0
                Rec.Invoice.TaxValue = 0
            End If
        End If

        Rec.Invoice.SubTotal = 0
        For Each Item In Rec.Invoice.Items
            Rec.Invoice.SubTotal += Item.Total
        Next
    End Sub

    ''' <summary>
    ''' Cuts the title at the first TitleTrim marker, then caps it at TitleLength characters plus an
    ''' ellipsis: TitleLength 10 on a 15-character title keeps 10 characters and adds three dots.
    ''' ReplaceCR then flattens the result to one line.
    ''' </summary>
    Private Sub CleanTitle(ByRef Title As String)

        If Gbl.TitleTrim > "" AndAlso Title.Contains(Gbl.TitleTrim) Then Title = UnEscape(Title.Substring(0, Title.IndexOf(Gbl.TitleTrim)))
        If Gbl.TitleLength <> 0 AndAlso Title.Length > Gbl.TitleLength Then Title = UnEscape(Title.Substring(0, Gbl.TitleLength) & "...")

        ReplaceCR(Title)
    End Sub

    ''' <summary>
    ''' A bare dollar sign becomes a currency code chosen by the customer country's upper-case name;
    ''' an unlisted country falls back to Gbl.DefaultDollar. Other currencies are left unchanged.
    ''' </summary>
    Friend Sub CheckDollars(ByRef Rec As RecordStruct)
        Dim Country As String

        If Rec.Invoice.Currency = "$" Then
            Country = Rec.Customer.Country
            Select Case Country
                Case "AUSTRALIA" : Rec.Invoice.Currency = "AUD"
                Case "CANADA" : Rec.Invoice.Currency = "CAD"
                Case "MEXICO" : Rec.Invoice.Currency = "MXN"
                Case "NEW ZEALAND" : Rec.Invoice.Currency = "NZD"
                Case "UNITED STATES", "UNITED STATES VIRGIN ISLANDS", "BRAZIL" : Rec.Invoice.Currency = "USD"
                Case Else : Rec.Invoice.Currency = Gbl.DefaultDollar
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Sorts problems into critical ones and fixable ones, the latter written as HTML anchors whose
    ''' name identifies the field to correct. Either kind sets the state to Failed, and critical
    ''' messages take precedence; only a record with neither becomes Ready with the message OK. Each
    ''' problem is appended with a leading comma separator.
    ''' </summary>
    Private Sub CheckRecord(ByRef Rec As RecordStruct)
        ' A failing check is logged and execution resumes at the next statement, so the later
        ' checks still run.
        On Error GoTo L_Error
        Dim Critical As String = ""
        Dim Fixable As String = ""

        If Rec.SaleDate < FirstDate Then Critical &= ", Sale Date earlier than 2010"
        If Rec.Channel = "" Then
            Critical &= ", No selling channel"
        Else
            Rec.Channel = TrimAll(Rec.Channel)
        End If
        If Rec.SellerID = "" Then
            Critical &= ", No Seller ID"
        Else
            Rec.SellerID = Rec.SellerID.Trim
        End If
        If Rec.BuyerID = "" Then
            Critical &= ", No Buyer ID"
        Else
            Rec.BuyerID = TrimAll(Rec.BuyerID)
        End If
        If Rec.SaleID = "" Then
            Critical &= ", No Sale ID"
        Else
            Rec.SaleID = TrimAll(Rec.SaleID)
        End If
        ' An address needs at least two CRLF-separated lines; the one-line No Address text from
        ' PrepareRecord fails here.
        If Split(Rec.Delivery.Address, vbCrLf).Length < 2 Then Critical &= ", No valid address"
        If Rec.Invoice.Items.Length = 0 Then Critical &= ", No invoice items"
        If Rec.Invoice.Currency = "" Then
            Critical &= ", No currency"
        Else
            ' An exchange rate is required only for a currency other than the sender's, and only
            ' when conversion and the exchange check are both enabled.
            If Convert.ConvertEnabled And Gbl.CheckExchange Then
                If Rec.Invoice.Currency <> Gbl.SenderCurrency Then
                    If Rec.Invoice.Exchange = 0 Then Critical &= ", No exchange rate for " & Rec.Invoice.Currency
                End If
            End If
        End If

        If Rec.SaleDate.ToFileTimeUtc < 125911584000000000 Then Fixable &= ", <a name=date href=''>Fix invalid date</a>"
        If Fmt.ISOCountry(Rec.Delivery.Country, FormatAdd.IsoTypeEnum.ISOSymbol) = "**" Then
            Fixable &= ", <a name=del_add href=''>No delivery country</a>"
        End If
        If Fmt.ISOCountry(Rec.Customer.Country, FormatAdd.IsoTypeEnum.ISOSymbol) = "**" Then
            Fixable &= ", <a name=cus_add href=''>No customer country</a>"
        End If
        For Each Line In SplitLines(Rec.Delivery.Address)
            If Line.Length > Gbl.AddressLength Then
                Fixable &= ", <a name=del_add href=''>Long address</a>"
                Exit For
            End If
        Next
        If Rec.ShipMethod = "" Or CompareMod.Like(Rec.ShipMethod, "Select*service") Then
            Fixable &= ", <a name=ship href=''>No shipping</a>"
        End If
        If Gbl.CheckEmail AndAlso Not Rec.Customer.Email.IsEmail() Then
            Fixable &= ", <a name=email href=''>No Email</a>"
        End If
        ' Raised only when neither the phone nor the mobile is a valid number.
        If Gbl.CheckPhone AndAlso Not Rec.Customer.Phone.IsPhone And Not Rec.Customer.Mobile.IsPhone Then
            Fixable &= ", <a name=phone href=''>No Phone</a>"
        End If
        If Rec.Invoice.PayType = "" Then
            Fixable &= ", <a name=pay href=''>No payment </a>"
        End If
        For Each Item In Rec.Invoice.Items
            If Item.Title = "" Then
                Fixable &= ", <a name=title href=''>No Item title</a>"
            End If
        Next
        If Gbl.CheckZero And Rec.Invoice.Total = 0 Then
            Fixable &= ", <a name=total href=''>No invoice total</a>"
        End If
        Rec.Status.SyncUser = Gbl.SyncUser

        ' The GUID is created before the verdict, so failed records get one too.
        CreateRecordGuid(Rec)
        If Critical > "" Then
            Rec.Status.Message = "Critical errors: " & TrimAll(Critical)
            Rec.Status.TrailState = TrailStateEnum.Failed
        ElseIf Fixable > "" Then
            Rec.Status.Message = "Fixable errors: " & TrimAll(Fixable)
            Rec.Status.TrailState = TrailStateEnum.Failed
        Else
            Rec.Status.TrailState = TrailStateEnum.Ready
            Rec.Status.TrailFlags = TrailFlagsEnum.None
            Rec.Status.Message = "OK"
        End If
        Exit Sub
L_Error:
        WriteError("")
        Resume Next
    End Sub

    ''' <summary>
    ''' Contacts and addresses come first, then totals and item keys, then the first script hook,
    ''' currency, conversion, metrics and VAT, and last CheckRecord, whose verdict the second script
    ''' hook can still change. Errors are logged and skipped statement by statement.
    ''' </summary>
    Public Sub PrepareRecord(ByRef Rec As RecordStruct)
        On Error GoTo L_Error
        Dim DelValid As Boolean
        Dim CusValid As Boolean
        Dim ItemNum As Integer
        Dim Prefix As String

        Init(Rec.SaleAlt)
        Init(Rec.BuyerNotes1)
        Init(Rec.BuyerNotes2)
        Init(Rec.SellerNotes1)
        Init(Rec.SellerNotes2)

        ' Addresses are put into line form before IsAddress judges them and before CheckRecord
        ' counts their lines.
        ToNewLine(Rec.Customer.Address)
        ToNewLine(Rec.Delivery.Address)

        CusValid = IsAddress(Rec.Customer.Address)
        DelValid = IsAddress(Rec.Delivery.Address)

        If Rec.Delivery.Name = "" Then
            Rec.Customer.Name = Fmt.FormatName(Rec.Customer.Name)
            Rec.Delivery.Name = Rec.Customer.Name
        Else
            Rec.Customer.Name = Fmt.FormatName(Rec.Customer.Name)
            Rec.Delivery.Name = Fmt.FormatName(Rec.Delivery.Name)
        End If
        ' Emails are lowercased and a missing side is copied from the other.
        If Rec.Customer.Email > "" Then
            Rec.Customer.Email = Rec.Customer.Email.ToLower
            If Rec.Delivery.Email > "" Then
                Rec.Delivery.Email = Rec.Delivery.Email.ToLower
            Else
                Rec.Delivery.Email = Rec.Customer.Email
            End If
        ElseIf Rec.Delivery.Email > "" Then
            Rec.Delivery.Email = Rec.Delivery.Email.ToLower
            Rec.Customer.Email = Rec.Delivery.Email
        Else
            Rec.Customer.Email = ""
            Rec.Delivery.Email = ""
        End If

        ' Phones are normalised before any contact is copied whole below, so copied contacts carry
        ' normalised numbers.
        RationalisePhone(Rec)
        If DelValid Then
            Rec.Delivery.Address = Fmt.FormatAddress(UnEscape(Rec.Delivery.Address))
            Rec.Delivery.Name = Fmt.FormatName(UnEscape(Rec.Delivery.Name))
        End If
        If CusValid Then
            Rec.Customer.Address = Fmt.FormatAddress(UnEscape(Rec.Customer.Address))
            Rec.Customer.Name = Fmt.FormatName(UnEscape(Rec.Customer.Name))
        End If
        ' With neither address valid, CheckAddress picks a one-line text that CheckRecord rejects
        ' as critical; otherwise a two-line text naming the buyer passes the address check. With
        ' one side valid, the whole contact is copied from it.
        If Not DelValid And Not CusValid Then
            If Gbl.CheckAddress Then
                Rec.Customer.Address = "No Address"
                Rec.Delivery.Address = Rec.Customer.Address
            Else
                Rec.Customer.Address = "No Address for:" & vbCrLf & Rec.BuyerID
                Rec.Delivery.Address = Rec.Customer.Address
            End If
        ElseIf Not CusValid Then
            Rec.Customer = Rec.Delivery
        ElseIf Not DelValid Then
            Rec.Delivery = Rec.Customer
        End If
        If Rec.Invoice.ChargeName = "" Then Rec.Invoice.ChargeName = "Charge"
        If Rec.Invoice.DiscountName = "" Then Rec.Invoice.DiscountName = "Discount"
        If Rec.ShipMethod = "" Then
            Rec.ShipMethod = Gbl.NoShipping
        Else
            Rec.ShipMethod = Rec.ShipMethod.Trim
        End If
        If Rec.Invoice.PayType = "" Then
            Rec.Invoice.PayType = Gbl.NoPayment
        Else
            Rec.Invoice.PayType = Rec.Invoice.PayType.Trim
        End If
        ' A zero total is derived: items of 20 and 10 with carriage 5, discount 3 and charge 1
        ' give 33.
        If Rec.Invoice.Total = 0 Then
            If Not Rec.Invoice.Items Is Nothing Then
                For Each Item In Rec.Invoice.Items
                    Rec.Invoice.Total += Item.Total
                Next
            End If
            Rec.Invoice.Total += Rec.Invoice.Carriage
            Rec.Invoice.Total -= Rec.Invoice.Discount
            Rec.Invoice.Total += Rec.Invoice.Charge
        End If

        If Not Rec.Invoice.Items Is Nothing Then
            ItemNum = 0
            ' Item keys hash the sale date, sale ID and item position, so a key depends only on
            ' those three values.
            Prefix = Rec.SaleDate & Rec.SaleID

            For Each Item In Rec.Invoice.Items
                ReplaceCR(Item.Variation)
                CleanTitle(Item.Title)
                Item.Index = ItemNum
                Item.Key = MD5Uni(Prefix & ItemNum)
                Rec.Invoice.Items(ItemNum) = Item
                ItemNum += 1
            Next
        End If

        Rec = ScriptEvents.Collect_PrepareRecord(Rec)

        ' The dollar sign must be resolved to a code before the invoice joins the conversions.
        CheckDollars(Rec)
        Convert.AddConversion(Rec.Invoice)

        ' NoMetrics clears the scraped carrier dimensions before AddCarrierMetrics runs.
        If Gbl.NoMetrics Then
            With Rec.Carrier
                .Width = 0
                .Depth = 0
                .Height = 0
                .Weight = 0
                .Volume = 0
            End With
        End If
        AddLookupToItems(Rec.Invoice)
        AddCarrierMetrics(Rec)

        ApplyVAT(Rec)

        CheckRecord(Rec)
        Rec = ScriptEvents.Collect_RecordChecked(Rec)
        Exit Sub

L_Error:
        WriteError("")
        Resume Next
    End Sub

    ''' <summary>
    ''' Reads the channel's pipe-separated ItemMap and pads Mapping so that indexes 0 to 2 exist: an
    ''' empty setting splits to one entry and gains two empty ones. A map of three or more entries
    ''' is left as it is.
    ''' </summary>
    Friend Sub LoadMappingList(Channel As String)
        Mapping = Ini.Str(Channel & " Collect", "ItemMap", "").Split("|")
        Dim Need = Mapping.Length
        For Count As Integer = Need To 2
            Resize(Mapping, Count, False)
            Mapping(Count) = ""
        Next
    End Sub

    ''' <summary>
    ''' Builds a choice list with None first and puts an asterisk before entry Index + 1, counting
    ''' None as entry 0. For SKU|Code|Loc, index 0 gives None;*SKU;Code;Loc, index 1 gives
    ''' None;SKU;*Code;Loc, and index -1 marks None. An index past the last entry wraps the search
    ''' to the start: for a two-entry map, index 2 marks None.
    ''' </summary>
    Private Function MapList(Map As String, Index As Integer) As String
        Dim ItemStart As Integer

        Map = "None;" & Map.Replace("|", ";")
        For Count As Integer = 0 To Index
            ItemStart = Map.IndexOf(";", ItemStart + 1) + 1
        Next
        Return Map.Substring(0, ItemStart) & "*" & Map.Substring(ItemStart)
    End Function

    ''' <summary>
    ''' Rebuilds both lists from the built-in feature options, followed by any settings.txt in the
    ''' resource folder. A line without a leading tab starts a new folder, and tabbed lines belong
    ''' to the current one. An ItemMap line is also saved to that folder's ini section and expanded
    ''' into four choice lines whose defaults MapList marks.
    ''' </summary>
    Friend Sub LoadSettingsList()
        Dim FolderDir As String
        Dim CurrFolder As String
        Dim FolderSettings As String
        Dim Value() As String

        ExpressList.Clear()
        SettingList.Clear()
        CurrFolder = ""
        FolderSettings = ""

        FolderDir = ResourceFolder & "settings.txt"
        If FileExists(FolderDir) Then FolderSettings = ReadText(FolderDir)

        For Each Line In SplitLines(My.Resources.Feature_Options & vbCrLf & FolderSettings)
            If Line.StartsWith(vbTab & "ItemMap=") Then
                ' Only the text between the first and second equals signs is kept as the map.
                Line = Line.Split("=")(1)
                Ini.Str(CurrFolder, "ItemMap", "") = Line
                SettingList.Add(vbTab & "ItemSKU=" & MapList(Line, 0) & "=Value collected into Item SKU")
                SettingList.Add(vbTab & "ItemCode=" & MapList(Line, 1) & "=Value collected into Item Code")
                SettingList.Add(vbTab & "ItemLocation=" & MapList(Line, 2) & "=Value collected into Item Location")
                SettingList.Add(vbTab & "ItemLookup=" & MapList(Line, -1) & "=Field that contains product lookup")
            Else
                Value = Line.Split("=")
                If Not Line.StartsWith(vbTab) Then
                    CurrFolder = Value(0)
                ElseIf Value(0).Contains(".") Then
                    ' Substring(1) drops the leading tab, and DefVal picks the asterisk-marked
                    ' choice: key a.b with value Off;*On in folder F gives F.a.b.On.
                    ExpressList.Add(CurrFolder & "." & Value(0).Substring(1) & "." & DefVal(Value(1)))
                End If
                SettingList.Add(Line)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the text after the first asterisk up to the next semicolon or colon, or up to the
    ''' end: None;*SKU;Code gives SKU. A value without an asterisk has no default.
    ''' </summary>
    Private Function DefVal(Value As String) As String
        Dim ValueStart As Integer = Value.IndexOf("*") + 1

        If ValueStart > 0 Then
            Dim ValueEnd As Integer = Value.IndexOfAny(";:".ToArray, ValueStart)

            If ValueEnd = -1 Then ValueEnd = Value.Length
            Return Value.Substring(ValueStart, ValueEnd - ValueStart)
        End If
        Return ""
    End Function

    ''' <summary>
    ''' An eBay shipping service code ("UK_RoyalMailSecondClassStandard"), which eBay sales give as
    ''' or beside their shipping method, moves to the carrier's service; the method keeps the rest.
    ''' </summary>
    Friend Sub MoveEbayShipCode(ByRef Record As RecordStruct)
        ' The pattern needs two or three capitals, an underscore and a run of letters or digits,
        ' optionally in parentheses. Standard (UK_RoyalMailSecondClassStandard) yields that code
        ' as the service and leaves Standard as the method.
        Dim Code = System.Text.RegularExpressions.Regex.Match(If(Record.ShipMethod, ""), "\(?\b([A-Z]{2,3}_[A-Za-z0-9]+)\)?")
        If Not Code.Success Then Exit Sub
        Record.Carrier.Service = Code.Groups(1).Value
        ' Spaces, dashes and colons left at the ends by the removal are trimmed; a method that
        ' held only the code keeps the code.
        Dim Rest = Record.ShipMethod.Remove(Code.Index, Code.Length).Trim(" "c, "-"c, ":"c)
        Record.ShipMethod = If(Rest > "", Rest, Code.Groups(1).Value)
    End Sub

    ''' <summary>
    ''' An item listed as a lot ("Lot of 6", "Pack of 3", "10 pcs") counts the lot's pieces: its
    ''' quantity is multiplied by the lot size its title gives.
    ''' </summary>
    Friend Sub AmendLots(ByRef Item As ItemStruct)
        ' Group 1 catches the lot, pack, set or bundle of N form and group 2 the N pack, pcs or
        ' pieces form, without regard to case: Pack of 3 at quantity 2 becomes 6, and a size of 1
        ' leaves the quantity unchanged.
        Dim Lot = System.Text.RegularExpressions.Regex.Match(If(Item.Title, ""), "\b(?:lot|pack|set|bundle) of (\d+)\b|\b(\d+) ?(?:pack|pcs|pieces)\b",
                                                      System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        If Not Lot.Success Then Exit Sub
        Dim Size = CInt(If(Lot.Groups(1).Success, Lot.Groups(1).Value, Lot.Groups(2).Value))
        If Size > 1 Then Item.Quantity *= Size
    End Sub

    ''' <summary>Extracts product codes from collected fields according to the channel's mapping</summary>
    <Runtime.CompilerServices.Extension>
    Friend Sub MapItems(ByRef Item As ItemStruct, Channel As String, Field1 As String, Optional Field2 As String = "", Optional Field3 As String = "")
        ' Each target reads its choice from the channel's Collect ini section, defaulting to the
        ' matching Mapping entry, and takes whichever of the three fields that choice names; the
        ' first matching entry wins. With Mapping SKU, Code, Loc and ItemCode set to SKU, Field1
        ' goes to Item.Code. A choice that matches no entry leaves the target unchanged.
        ' LoadMappingList must run first.
        Dim MapSKU As String
        Dim MapCode As String
        Dim MapLocation As String
        Dim LookupMap As String

        Channel &= " Collect"
        MapSKU = Ini.Str(Channel, "ItemSKU", Mapping(0))
        MapCode = Ini.Str(Channel, "ItemCode", Mapping(1))
        MapLocation = Ini.Str(Channel, "ItemLocation", Mapping(2))
        LookupMap = Ini.Str(Channel, "ItemLookup", "")

        If MapSKU = Mapping(0) Then
            Item.SKU = Field1
        ElseIf MapSKU = Mapping(1) Then
            Item.SKU = Field2
        ElseIf MapSKU = Mapping(2) Then
            Item.SKU = Field3
        End If
        If MapCode = Mapping(0) Then
            Item.Code = Field1
        ElseIf MapCode = Mapping(1) Then
            Item.Code = Field2
        ElseIf MapCode = Mapping(2) Then
            Item.Code = Field3
        End If
        If MapLocation = Mapping(0) Then
            Item.Location = Field1
        ElseIf MapLocation = Mapping(1) Then
            Item.Location = Field2
        ElseIf MapLocation = Mapping(2) Then
            Item.Location = Field3
        End If
        If LookupMap = Mapping(0) Then
            MapLookup(Field1, Item)
        ElseIf LookupMap = Mapping(1) Then
            MapLookup(Field2, Item)
        ElseIf LookupMap = Mapping(2) Then
            MapLookup(Field3, Item)
        End If

        ' The script hook sees the item after mapping and may replace it.
        Item = ScriptEvents.Collect_MapItems(Item)
    End Sub

    ''' <summary>
    ''' Reads letter-tagged values: each colon-separated piece ends with the letter that labels the
    ''' next piece, matched without regard to case. S:ABC1 K:1.5 splits into S, ABC1 K and 1.5 with
    ''' the appended space, giving SKU ABC1 and a weight from 1.5. Text before the first letter is
    ''' ignored.
    ''' </summary>
    Private Sub MapLookup(Field As String, ByRef Item As ItemStruct)
        Dim EndChar As String = ""
        Dim Group As String = ""

        ' The appended space gives the last piece a final character to drop, so its value is not
        ' cut short.
        Field &= " "
        For Each Lookup In Field.Split(":")
            Group = Lookup.Substring(0, Lookup.Length - 1).Trim
            Select Case EndChar.ToUpper
                Case "S" : Item.SKU = Group
                Case "C" : Item.Code = Group
                Case "L" : Item.Location = Group
                Case "T" : Item.TaxRate = Nval(Group)
                ' Per-unit figures are scaled by quantity. K 1.5 at quantity 2 gives 3, and G 500
                ' at quantity 2 gives 1.
                Case "K" : Item.Weight = Nval(Group * Item.Quantity)
                Case "G" : Item.Weight = Nval(Group / 1000 * Item.Quantity)
                Case "P" : Item.Package = Group
                Case "W" : Item.Width = Group
                Case "H" : Item.Height = Group
                Case "D" : Item.Depth = Group
            End Select
            EndChar = Lookup.Last
        Next
    End Sub

    ''' <summary>
    ''' Moves a mobile number into Mobile and a non-mobile one into Phone: a mobile found in Phone
    ''' is swapped out, and if Mobile then holds no mobile number the two are swapped again. An
    ''' empty Phone finally takes the Mobile value.
    ''' </summary>
    Private Sub PreparePhone(ByRef Contact As ContactStruct)

        Fmt.FormatPhone(Contact.Phone)
        Fmt.FormatPhone(Contact.Mobile)
        If Contact.Phone.IsMobile Then Swap(Contact.Mobile, Contact.Phone)
        If Not Contact.Mobile.IsMobile Then Swap(Contact.Mobile, Contact.Phone)
        If Contact.Phone = "" Then Contact.Phone = Contact.Mobile
    End Sub

    ''' <summary>
    ''' Each contact is normalised first, then an empty phone or mobile on one side is filled from
    ''' the other.
    ''' </summary>
    Friend Sub RationalisePhone(ByRef Record As RecordStruct)

        PreparePhone(Record.Customer)
        PreparePhone(Record.Delivery)
        If Record.Delivery.Phone = "" Then
            Record.Delivery.Phone = Record.Customer.Phone
        ElseIf Record.Customer.Phone = "" Then
            Record.Customer.Phone = Record.Delivery.Phone
        End If
        If Record.Delivery.Mobile = "" Then
            Record.Delivery.Mobile = Record.Customer.Mobile
        ElseIf Record.Customer.Mobile = "" Then
            Record.Customer.Mobile = Record.Delivery.Mobile
        End If
    End Sub

    ''' <summary>
    ''' Flattens text to one line: non-breaking spaces become spaces, and carriage returns, line
    ''' feeds and tabs are removed before trimming. Empty text is left as it is.
    ''' </summary>
    Friend Sub ReplaceCR(ByRef Text As String)
        If Text > "" Then Text = Text.Replace(ChrW(160), " ").Replace(vbCr, "").Replace(vbLf, "").Replace(vbTab, "").Trim
    End Sub

    ''' <summary>
    ''' Runs under the progress started by TransferToCollected and relies on the _Channel set there.
    ''' SetProcessStatus runs first, so the records are stamped before they are exported or
    ''' transferred.
    ''' </summary>
    Friend Sub ProcessChannel()

        Pdg.Text = "Processing " & _Channel.Records.Length & " sales"
        SetProcessStatus()
        If AbacusEnabled() Then
            AbacusExport(_Channel.Records)
        Else
            TransferChannel(_Channel)
            ' Ends the progress this runs under, as AbacusExport does.
            Pdg.Close(DialogResult.OK)
        End If
    End Sub

    ''' <summary>Display error dialog when sales collecting fails</summary>
    Friend Function ShowErrorDialog(ByRef Records() As RecordStruct, Title As String) As DialogResult
        ' Works on a clone, so a cancelled dialog leaves the caller's records untouched; only on
        ' OK are the edited records copied back and each one's trail status refreshed.
        Using Dlg As New CollectErrorDlg
            Dlg.Text = Title
            Dlg.Records = Cloned(Records)
            Dlg.BtnRetry.Visible = False
            If Dlg.ShowDialog = DialogResult.OK Then
                Records = Cloned(Dlg.Records)
                For Each Rec In Records
                    SetTrailStatus(Rec.Status, Rec.TrailID)
                Next
            End If
            Return Dlg.DialogResult
        End Using
    End Function

    ''' <summary>Display error dialog when sales collecting fails</summary>
    Private Function ShowErrorDialog(Collect As CollectCls, ByRef Success() As RecordStruct) As DialogResult
        ' OK splits the edited records and rebuilds Collect.Records from every Ready entry in
        ' Success. Retry only splits them, leaving the still-failing sales for the next pass in
        ' ShowCollectDlg. Cancel leaves both arrays unchanged.
        Using Dlg As New CollectErrorDlg
            Dlg.Text = String.Format("Collect errors from {0}", Collect.SellerId)
            Dlg.Records = Collect.Records.Clone
            Select Case Dlg.ShowDialog(MainWindow)
                Case DialogResult.OK
                    MoveToSuccess(Collect.Records, Success, Dlg.Records)
                    MoveToCollect(Collect.Records, Success)
                Case DialogResult.Retry
                    MoveToSuccess(Collect.Records, Success, Dlg.Records)
                Case DialogResult.Cancel
            End Select
            Return Dlg.DialogResult
        End Using
    End Function

    Private Function QueryKeepRecords(Count As Integer, Cancel As Boolean) As Boolean
        ' Count And Cancel is a bitwise And of the count with True, which is -1, so it is nonzero
        ' exactly when the count is nonzero and Cancel is set. Both questions return true only for
        ' the first button; with nothing to keep, the user is only told to retry.
        If Count And Cancel Then
            Return Msg.Show("Collecting cancelled\nTransfer successfully collected records?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1
        ElseIf Count Then
            Return Msg.Show("Collecting error, please retry\nTransfer successfully collected records?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1
        Else
            Msg.Show("Collecting error, please retry", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Return False
        End If
    End Function

    ''' <summary>
    ''' Writes the delivery country's ISO code to Iso and decides whether VAT is due. For GB it is
    ''' due unless IsChannelIsles accepts the postcode; a Northern Ireland sender owes it for
    ''' countries listed in ECCountries; any other sender owes it only where a Registered VATRates
    ''' entry has that code, and Rate then takes that entry's rate. Rate is left unchanged in the
    ''' first two branches.
    ''' </summary>
    Friend Function VATApplies(Rec As RecordStruct, ByRef Iso As String, ByRef Rate As Decimal) As Boolean

        Iso = Fmt.ISOCountry(Rec.Delivery.Country, FormatAdd.IsoTypeEnum.ISOSymbol)
        If Iso = "GB" Then
            Return Not IsChannelIsles(Rec.Delivery.PostCode, Iso)
        ElseIf Gbl.SenderCountry = "Northern Ireland" Then
            Return ECCountries.Contains(Iso & "=")
        Else
            For Each VATRate In VATRates
                If VATRate.ISO = Iso And VATRate.Registered Then
                    Rate = VATRate.Rate
                    Return True
                End If
            Next
            Return False
        End If
    End Function

    ''' <summary>
    ''' ViewIndex records each sale's position and Success starts as a full-length snapshot, so
    ''' MoveToSuccess can put each Ready record back in its own slot. Each loop opens a fresh
    ''' CollectDlg on the shrinking Records, and Retry, whether chosen here or in the error dialog,
    ''' loops again with only the failed sales.
    ''' </summary>
    Friend Function ShowCollectDlg(ByRef Collect As CollectCls, Channel As DVChannel) As Boolean
        Dim Success() As RecordStruct

        If ScriptEvents.Collect_Start(Collect, Channel) Then
            Cursor.Current = Cursors.Default
            For Each CollectRec In Collect.Records
                Collect.Records(CollectRec.Index).ViewIndex = CollectRec.Index
            Next
            Success = Cloned(Collect.Records)
            Do
                Using Dlg As New CollectDlg
                    Dlg.Collect = Collect
                    Dlg.Channel = Channel
                    Collect.LoggedOut = False
                    Select Case Dlg.ShowDialog(MainWindow)
                        Case DialogResult.OK
                            MoveToSuccess(Collect.Records, Success)
                            MoveToCollect(Collect.Records, Success)
                            Return True
                        Case DialogResult.No
                            Select Case ShowErrorDialog(Collect, Success)
                                Case DialogResult.OK
                                    Return True
                                Case DialogResult.Cancel
                                    Return False
                                Case DialogResult.Retry
                            End Select
                        Case DialogResult.Cancel
                            MoveToSuccess(Collect.Records, Success)
                            ' Success has one slot per original sale, so its length minus the
                            ' remaining records counts the sales collected so far: 10 sales with 3
                            ' left gives 7.
                            If QueryKeepRecords(Success.Length - Collect.Records.Length, True) Then
                                MoveToCollect(Collect.Records, Success)
                                Return True
                            End If
                            Return False
                        Case DialogResult.Abort
                            Return False
                        Case DialogResult.Ignore
                            ' Ignore marks the session as logged out before offering to keep what
                            ' was collected.
                            Collect.LoggedOut = True
                            MoveToSuccess(Collect.Records, Success)
                            If QueryKeepRecords(Success.Length - Collect.Records.Length, False) Then
                                MoveToCollect(Collect.Records, Success)
                                Return True
                            End If
                            Return False
                        Case DialogResult.Retry
                            MoveToSuccess(Collect.Records, Success)
                    End Select
                End Using
            Loop
        End If
        Return False
    End Function

End Module
