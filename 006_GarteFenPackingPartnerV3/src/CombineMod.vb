' Merges sale records that share a delivery and billing fingerprint into one record per group, or
' only sets view indexes when combining is turned off. CombineRecords hashes every record with
' CombineHash and buckets record indexes by hash. It then folds each multi-record bucket into its
' first record through CombineRecord, which merges invoices with CombineInvoice and matching items
' with ItemIsSame and CombineItem. Finally it compacts the array. The module-level SingleChannel
' flag is set at the start of CombineRecords, so CombineHash only reflects the current setting
' when called through that run. GroupRecords is a separate, looser path that labels and sorts
' records sharing an address and trail state without merging them.
Imports GarteFen.PackingPartnerV3.RecordMod
Imports GarteFen.PackingPartnerV3.TrailMod

Module CombineMod

    ''' <summary>
    ''' Refreshed from the CombineAll setting at each CombineRecords run. When true, seller and
    ''' channel join the hash, so records from different channels never merge. Direct CombineHash
    ''' calls see whatever the last run left.
    ''' </summary>
    Private SingleChannel As Boolean

    Public Sub CombineAndIndexRecords(ByRef Records() As RecordStruct)
        ' Any nonzero combine setting turns merging on. The specific value later picks the
        ' item-matching rule in ItemIsSame.
        If Gbl.Combine Then
            CombineRecords(Records)
        Else
            SetViewIndex(Records)
        End If
    End Sub

    ''' <summary>
    ''' Records whose hashes are equal end up in one merged record. The key string is built from
    ''' address, currency, trail state and tax number, plus the extras below, then hashed with
    ''' MD5Uni.
    ''' </summary>
    Public Function CombineHash(ByVal Record As RecordStruct, Optional ByVal Recombine As Boolean = False) As String
        Dim S As String

        S = Record.Delivery.Address & Record.Invoice.Currency & Record.Status.TrailState & Record.Invoice.IOSSNumber
        If SingleChannel Then S &= Record.SellerID & Record.Channel
        If Record.ShipMethod?.Contains("Prime") = True Then S &= Record.ShipMethod
        If Record.Channel = "Temu English" Then S &= Record.SaleID
        ' A random number makes the hash of a NoCombine record unique, so it stays alone unless
        ' Recombine is passed as true.
        If Not Recombine And Record.Flags.IsSet(RecordFlagEnum.NoCombine) Then S &= Rnd()

        ' Ready, Queued and Collected records all add the same text, so they group regardless of
        ' dates. Printed, shipped and complete records only merge when their matching date is
        ' equal. Any other state adds nothing.
        Select Case Record.Status.TrailState
            Case TrailStateEnum.Ready, TrailStateEnum.Queued, TrailStateEnum.Collected
                S &= True
            Case TrailStateEnum.Printed
                S &= Record.Status.PrintDate
            Case TrailStateEnum.Shipped
                S &= Record.Status.ShipDate
            Case TrailStateEnum.Complete
                S &= Record.Status.UpdateDate
        End Select

        S &= ScriptEvents.Records_CombineDetail(Record)

        Return MD5Uni(S)

    End Function

    Private Sub CombineInvoice(ByRef First As InvoiceStruct, ByVal Second As InvoiceStruct)
        ' A failing step is logged and the next statement runs, so the remaining totals and items
        ' are still merged.
        On Error GoTo ErrorHandler
        Dim CombinedIndex As Integer

        If Second.PayType > "" Then
            ' Values are joined with "||" only when not already present. For example, First "A"
            ' plus Second "A" stays "A", while Second "B" gives "A||B".
            If Not First.PayType.Contains(Second.PayType) Then First.PayType &= "||" & Second.PayType
        End If
        If Second.PayRef > "" Then
            If Not First.PayRef.Contains(Second.PayRef) Then First.PayRef &= "||" & Second.PayRef
        End If
        First.Carriage += Second.Carriage
        First.ShipWeight += Second.ShipWeight
        First.PackWeight += Second.PackWeight
        First.Charge += Second.Charge
        First.Discount += Second.Discount
        First.SubTotal += Second.SubTotal
        First.TaxValue += Second.TaxValue
        First.Total += Second.Total
        'items
        For Each PackageItem In Second.Items
            'match item
            For Each MasterItem In First.Items
                If ItemIsSame(MasterItem, PackageItem) Then
                    ' This writes through the array by the item's Index, so the element in
                    ' First.Items itself is updated. It relies on each item's Index equalling its
                    ' position.
                    CombineItem(First.Items(MasterItem.Index), PackageItem)
                    ' Marking the loop copy with -1 is what stops the matched item from also being
                    ' appended below.
                    PackageItem.Index = -1
                    Exit For
                End If
            Next
            'if not matched add it
            If PackageItem.Index >= 0 Then
                ' Appended items take their new position as Index, which keeps the
                ' Index-equals-position rule that the match step above depends on.
                CombinedIndex = First.Items.Length
                Resize(First.Items, CombinedIndex, False)
                First.Items(CombinedIndex) = PackageItem
                First.Items(CombinedIndex).Index = CombinedIndex
            End If
        Next

        Exit Sub
ErrorHandler:
        WriteError("")
        Resume Next

    End Sub

    Private Sub CombineItem(ByRef First As ItemStruct, ByVal Second As ItemStruct)
        First.Quantity += Second.Quantity
        First.Total += Second.Total
        ' Cost becomes the average unit price. For example, 2 units totalling 10 merged with 1
        ' unit totalling 8 gives quantity 3, total 18 and cost 6.
        First.Cost = First.Total / First.Quantity
        First.TaxValue += Second.TaxValue
        If First.Comment > "" Then First.Comment &= ", "
        First.Comment &= Second.Comment
        If First.Condition > "" Then First.Condition &= ", "
        First.Condition &= Second.Condition
    End Sub

    ''' <summary>
    ''' Identifier fields are joined with "||" in merge order, so the result lists every source
    ''' sale. Trail flags are OR'd, so a flag set on either record stays set.
    ''' </summary>
    Friend Sub CombineRecord(ByRef First As RecordStruct, ByRef Second As RecordStruct)
        On Error GoTo ErrorHandler
        'combine data
        First.APIData &= "||" & Second.APIData
        First.Channel &= "||" & Second.Channel
        First.Guid &= "||" & Second.Guid
        First.Luid &= "||" & Second.Luid
        First.SaleID &= "||" & Second.SaleID
        First.SaleAlt &= "||" & Second.SaleAlt
        First.SaleRef &= "||" & Second.SaleRef
        First.SaleURL &= "||" & Second.SaleURL
        First.Serial &= "||" & Second.Serial
        First.Status.TrailFlags = (First.Status.TrailFlags Or Second.Status.TrailFlags)

        CombineInvoice(First.Invoice, Second.Invoice)
        'remove the leading vertical bars we always introduce and add them back if we combined
        If Second.BuyerNotes1 > "" Then First.BuyerNotes1 &= "||" & Second.BuyerNotes1.TrimStart(CChar("|"))
        If Second.BuyerNotes2 > "" Then First.BuyerNotes2 &= "||" & Second.BuyerNotes2.TrimStart(CChar("|"))
        If Second.SellerNotes1 > "" Then First.SellerNotes1 &= "||" & Second.SellerNotes1.TrimStart(CChar("|"))
        If Second.SellerNotes2 > "" Then First.SellerNotes2 &= "||" & Second.SellerNotes2.TrimStart(CChar("|"))
        'carrier/method
        For Each V In Gbl.Priority
            If First.ShipMethod.Contains(V) Then
                Exit For
            ElseIf Second.ShipMethod.Contains(V) Then
                First.ShipMethod = Second.ShipMethod
                First.Carrier = Second.Carrier
                Exit For
            End If
        Next

        Exit Sub
ErrorHandler:
        WriteError("")
        Resume Next

    End Sub

    Private Sub CombineRecords(ByRef Records() As RecordStruct)

        On Error GoTo ErrorHandler
        Dim Hash As String
        Dim Combine As RecordStruct
        Dim CombinedIndex As Integer
        Dim Combined() As RecordStruct
        Dim RecordList As Dictionary(Of String, List(Of Integer))
        Dim CombinedList As New List(Of RecordStruct)

        ' The ini value is negated here: CombineAll true means records merge across channels.
        SingleChannel = Not Ini("Collect", "CombineAll", False)
        RecordList = New Dictionary(Of String, List(Of Integer))
        'group by Hash
        For Each Record In Records
            Hash = CombineHash(Record)
            If RecordList.ContainsKey(Hash) Then
                RecordList(Hash).Add(Record.Index)
            Else
                Dim IndexList As New List(Of Integer)
                IndexList.Add(Record.Index)
                RecordList.Add(Hash, IndexList)
            End If
        Next
        ' The stored list receives a clone of every source record of each merged group, and it is
        ' written back only if some group merged.
        Combined = ReadStored()
        CombinedIndex = -1
        For Each Group In RecordList
            ' The group's first record is the base. A single-record group passes through unchanged
            ' apart from its new index.
            Combine = Records(Group.Value.First)
            If Group.Value.Count > 1 Then
                ' Match 0 is stored but not combined with itself, since it is already the base.
                For Match As Integer = 0 To Group.Value.Count - 1
                    Dim Match2 As RecordStruct = Records(Group.Value(Match))
                    AddToStored(Match2.Cloned, Combined)
                    If Match > 0 Then CombineRecord(Combine, Match2)
                Next
                Combine.GroupText = CStr(Combine.Combined) & " Sales Combined"
                Combine.Status.Despatch = "Combined Despatch"
                Combine.Status.Combined.SaleID = Combine.SaleID
                Combine.Status.Combined.SaleURL = Combine.SaleURL

                ' Carrier metrics and ship/tag rules are reapplied to the merged record only when
                ' it lacks the User flag.
                If Combine.Flags.NotSet(RecordFlagEnum.User) Then
                    AddCarrierMetrics(Combine)
                    ApplyShipAndTagRules(Combine)
                End If
                CombinedList.Add(Combine)
            End If
            ' Groups are written back in order to positions 0, 1, 2 and so on, and each record's
            ' Index and ViewIndex are set to that position.
            CombinedIndex += 1
            Combine.Index = CombinedIndex
            Combine.ViewIndex = CombinedIndex
            Records(CombinedIndex) = Combine
        Next
        ' With no merge, the number of groups equals the number of records, so the array needs no
        ' trimming.
        If CombinedList.Count Then
            UpdateDespatchStatus(CombinedList.ToArray)
            WriteStored(Combined)
            Resize(Records, CombinedIndex, False)
        End If

        Exit Sub
ErrorHandler:
        WriteError("")
        Resume Next

    End Sub

    Private Function CustomIsSame(ByVal First As ItemStruct, ByVal Second As ItemStruct) As Boolean
        Return First.Custom = Second.Custom AndAlso
               First.GiftMessage = Second.GiftMessage AndAlso
               First.GiftOption = Second.GiftOption

    End Function

    ''' <summary>
    ''' This key uses only address and trail state, so it is looser than CombineHash and links
    ''' records that would not merge.
    ''' </summary>
    Private Function GroupHash(ByVal Record As RecordStruct) As String
        Dim S As String

        S = Record.Delivery.Address & Record.Status.TrailState
        Return MD5Uni(S)

    End Function

    ''' <summary>
    ''' Each record in a shared group gets text such as "Record 2 of 3". SortText numbers records
    ''' consecutively in group order (00000, 00001, ...), so SortRecords places group members next
    ''' to each other.
    ''' </summary>
    Friend Sub GroupRecords(ByRef Records() As RecordStruct)

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim Part As Integer
        Dim Hash As String
        Dim SortIndex As Integer
        Dim RecordList As New Dictionary(Of String, List(Of Integer))

        'group by Hash
        For Each Record In Records
            Hash = GroupHash(Record)
            If RecordList.ContainsKey(Hash) Then
                RecordList(Hash).Add(Record.Index)
            Else
                Dim IndexList As New List(Of Integer)
                IndexList.Add(Record.Index)
                RecordList.Add(Hash, IndexList)
            End If
        Next
        'number
        For Each Group In RecordList
            Part = 1
            For Each RecordIndex In Group.Value
                ' This writes through the array by Index, so the labels land on the stored records
                ' and not on copies.
                With Records(RecordIndex)
                    If Group.Value.Count > 1 Then
                        .GroupText = String.Format("Record {0} of {1}", Part, Group.Value.Count)
                    Else
                        .GroupText = ""
                    End If
                    .SortText = String.Format("{0:00000}", SortIndex)
                    SortIndex += 1
                    Part += 1
                End With
            Next
        Next

        SortRecords(Records, True, False)
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Custom and gift fields must match before the configured key is compared. An empty key never
    ''' matches, so items without one stay separate. The script rule decides for the ITM setting.
    ''' Any other setting, or a custom mismatch, returns the default False.
    ''' </summary>
    Private Function ItemIsSame(ByVal First As ItemStruct, ByVal Second As ItemStruct) As Boolean

        If CustomIsSame(First, Second) Then
            Select Case Gbl.Combine
                Case CombineEnum.BuyerCode
                    Return First.Code > "" AndAlso First.Code = Second.Code
                Case CombineEnum.Location
                    Return First.Location > "" AndAlso First.Location = Second.Location
                Case CombineEnum.SKU
                    Return First.SKU > "" AndAlso First.SKU = Second.SKU
                Case CombineEnum.NativeTitle
                    Return First.FullNative > "" AndAlso First.FullNative = Second.FullNative
                Case CombineEnum.ITM
                    Return CBool(InvokeReturn("Records_CombineItems", First, Second, False))
            End Select
        End If

    End Function

End Module
