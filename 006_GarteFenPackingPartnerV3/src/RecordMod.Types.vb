''' <summary>
''' The program's sales records: one RecordStruct a despatch, with its contacts, invoice, carrier
''' and status. Records are saved with BinaryFormatter (current.records, the weekly archive files,
''' the stored originals), so every structure here is Serializable and holds its data in fields;
''' the properties are worked out from those fields.
''' </summary>
Partial Public Module RecordMod

#Region " Enums "
    ''' <summary>
    ''' The record views, in the order of the stages; the code compares them with &lt; and &gt;.
    ''' Collected is the one view before printing (split and combine up to 2, Mark Printed up to 3,
    ''' labels below Printed); Printed to Issues are the packing views (4 to 8) and carriers can be
    ''' changed below Packed; Holding is 10 (records are held from the views below it); the pack
    ''' menus end below 13, and every view up to NextView shows current records. 2 and 3 belong to
    ''' no record view. The order views (Archive to Failed) are not compared.
    ''' </summary>
    Public Enum ViewModeEnum
        None = 0
        Collected = 1
        Printed = 4
        Picking = 5
        Packing = 6
        Notes = 7
        Issues = 8
        Packed = 9
        Holding = 10
        Shipped = 11
        Completed = 12
        All = 13
        NextView = 14
        Search = 15
        Archive = 16
        Express = 17
        Ready = 18
        Errors = 19
        Processing = 20
        Updating = 21
        Failed = 22
    End Enum

    ''' <summary>
    ''' What a tick of the browser does to the sales of a page. Ready to Selected keep the values of
    ''' TrailMod.TrailStateEnum (TickStatus casts one to the other, and the tick menus carry these
    ''' numbers); None (-1) is a sale with no trail, that is one not collected yet.
    ''' </summary>
    Public Enum TickActionEnum
        None = -1
        Ready = 0
        Queued = 1
        Cancelled = 2
        Failed = 3
        Collected = 4
        Printed = 5
        Shipped = 6
        Complete = 7
        All = 8
        Selected = 9
        Paint = 10
        Queue = 11
        [Select] = 12
        SelectAll = 13
    End Enum

    ''' <summary>
    ''' The record sort orders; SortNames holds their menu names at the same index.
    ''' </summary>
    Public Enum SortOrderEnum
        None
        SaleDate
        PaidDate
        SendBy
        Channel
        SaleID
        Buyer
        Name
        PostCode
        Country
        ShipMethod
        Carrier
        Service
        Weight
        Total
        Items
        Title
        SKU
        Code
        Location
    End Enum

    Public Enum DateFormatEnum
        [Short]
        Medium
        [Long]
    End Enum

    <Flags>
    Public Enum RecordFlagEnum
        None = 0
        User = 1
        Rule = 2
        Amended = 4
        NoCombine = 8
        Order = 16
        Express = 32
    End Enum

    ''' <summary>
    ''' Packing station states of a printed record. Picked lies between Picking and Packing.
    ''' </summary>
    Public Enum PackingStateEnum
        None
        Picking
        Picked
        Packing
        Packed
        Failed
    End Enum

    ''' <summary>
    ''' Where the carrier weight (OriginW) or size (OriginS) came from.
    ''' </summary>
    Public Enum OriginEnum
        None
        Items
        Rules
        Stored
        User
    End Enum

    ''' <summary>
    ''' What items must share to be merged when records are combined (Collect "Combine", in the
    ''' order of the settings list: None, Code, Location, SKU, Title, Script).
    ''' </summary>
    Public Enum CombineEnum
        None
        BuyerCode
        Location
        SKU
        NativeTitle
        ITM
    End Enum

    ''' <summary>
    ''' The lines AddLine fills in a contact's address.
    ''' </summary>
    Public Enum ContactLineEnum
        Name = 0
        Company = 1
        Line1 = 2
        Line2 = 3
        Line3 = 4
        Line4 = 5
        Postcode = 6
        Country = 7
    End Enum
#End Region

#Region " ContactStruct "
    ''' <summary>
    ''' A buyer or delivery contact. Address holds the whole address, one line a part (vbCrLf
    ''' between), with the postcode on the line before the country, which comes last.
    ''' </summary>
    <Serializable>
    Public Structure ContactStruct
        Public Name As String
        Public Company As String
        Public Address As String
        Public Phone As String
        Public Mobile As String
        Public Email As String
        Public Skype As String
        Public Score As String
        Public Notes As String

        ''' <summary>
        ''' The address lines; none for an empty address.
        ''' </summary>
        Public ReadOnly Property AddLines As String()
            Get
                If String.IsNullOrEmpty(Address) Then Return {}
                Return Address.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(ControlChars.Lf)
            End Get
        End Property

        ''' <summary>
        ''' Sets the address line at Index (ContactLineEnum), adding empty lines before it as needed;
        ''' an Index of -1 adds the line at the end. Empty lines are left for FormatAddress to drop.
        ''' </summary>
        Public Sub AddLine(Line As String, Optional Index As Integer = -1)
            Dim Lines As New List(Of String)(AddLines)
            If Index < 0 Then
                Lines.Add(If(Line, "").Trim)
            Else
                While Lines.Count <= Index
                    Lines.Add("")
                End While
                Lines(Index) = If(Line, "").Trim
            End If
            Address = String.Join(vbCrLf, Lines)
        End Sub

        Public ReadOnly Property Country As String
            Get
                Dim Lines = FilledLines()
                Return If(Lines.Count > 0, Lines(Lines.Count - 1), "")
            End Get
        End Property

        Public ReadOnly Property PostCode As String
            Get
                Dim Lines = FilledLines()
                Return If(Lines.Count > 1, Lines(Lines.Count - 2), "")
            End Get
        End Property

        ''' <summary>The address lines that hold text, trimmed.</summary>
        Private Function FilledLines() As List(Of String)
            Return AddLines.Select(Function(l) l.Trim).Where(Function(l) l > "").ToList
        End Function

        ''' <summary>
        ''' The street lines: the address (its lines that hold text) without the name and company
        ''' lines at the top and the postcode and country lines at the end.
        ''' </summary>
        Public ReadOnly Property AddText As String
            Get
                Dim Lines = FilledLines()
                If Lines.Count > 0 Then Lines.RemoveAt(Lines.Count - 1)
                If Lines.Count > 0 Then Lines.RemoveAt(Lines.Count - 1)
                If Lines.Count > 0 AndAlso Lines(0).Trim = If(Name, "").Trim Then Lines.RemoveAt(0)
                If Lines.Count > 0 AndAlso Company > "" AndAlso Lines(0).Trim = Company.Trim Then Lines.RemoveAt(0)
                Return String.Join(vbCrLf, Lines)
            End Get
        End Property

        Public ReadOnly Property ISO2 As String
            Get
                Return Fmt.ISOCountry(Country, GarteFen.Extensions.FormatAdd.IsoTypeEnum.Alpha2)
            End Get
        End Property

        Public ReadOnly Property ISO3 As String
            Get
                Return Fmt.ISOCountry(Country, GarteFen.Extensions.FormatAdd.IsoTypeEnum.Alpha3)
            End Get
        End Property

        Public ReadOnly Property FirstName As String
            Get
                Return RecordMod.FirstName(Name)
            End Get
        End Property

        Public ReadOnly Property LastName As String
            Get
                Return RecordMod.LastName(Name)
            End Get
        End Property

        Public ReadOnly Property ToSearch As String
            Get
                Return $"{Name}~{Company}~{Address}~{Phone}~{Mobile}~{Email}~{Skype}~{Notes}"
            End Get
        End Property
    End Structure
#End Region

#Region " ItemStruct "
    ''' <summary>
    ''' One invoice line. Weight, Package and the sizes are a unit's; Cost is the unit price and
    ''' Total the line's, both with tax.
    ''' </summary>
    <Serializable>
    Public Structure ItemStruct
        Public Index As Integer
        Public Key As String
        Public Quantity As Decimal
        Public SKU As String
        Public Code As String
        Public Location As String
        Public Title As String
        Public Variation As String
        Public Category As String
        Public Condition As String
        Public Comment As String
        Public Details As String
        Public Message As String
        Public Custom As String
        Public CustomStr As String
        Public CustomDec As Decimal
        Public CustomInt As Integer
        Public GiftMessage As String
        Public GiftOption As String
        Public Image As String
        Public Url As String
        Public ListId As String
        Public ListSKU As String
        Public ItemRef As String
        Public Vendor As String
        Public Document As String
        Public Cost As Decimal
        Public Total As Decimal
        Public TaxRate As Decimal
        Public TaxValue As Decimal
        Public Weight As Decimal
        Public Package As Decimal
        Public Width As Decimal
        Public Height As Decimal
        Public Depth As Decimal
        Public HSCode As String
        Public HSName As String
        Public Origin As String
        ''' <summary>Translated title and variation, and the language of the title.</summary>
        Public Trans As String
        Public TransVar As String
        Public Lang As String
        Public IsLookup As Boolean
        Public Measures As String
        Public SortText As String

        ''' <summary>The title in the user's language: the translation when there is one.</summary>
        Public ReadOnly Property Local As String
            Get
                Return If(Trans > "", Trans, Title)
            End Get
        End Property

        Public ReadOnly Property LocalVar As String
            Get
                Return If(TransVar > "", TransVar, Variation)
            End Get
        End Property

        ''' <summary>Title and variation, e.g. "Shirt (Red, XL)".</summary>
        Public ReadOnly Property FullLocal As String
            Get
                Return If(LocalVar > "", $"{Local} ({LocalVar})", Local)
            End Get
        End Property

        Public ReadOnly Property FullNative As String
            Get
                Return If(Variation > "", $"{Title} ({Variation})", Title)
            End Get
        End Property

        Public ReadOnly Property CostX As Decimal
            Get
                Return CollectMod.VAT.Exc(Cost, TaxRate)
            End Get
        End Property

        Public ReadOnly Property TotalX As Decimal
            Get
                Return CollectMod.VAT.Exc(Total, TaxRate)
            End Get
        End Property

        Public ReadOnly Property ToSearch As String
            Get
                Return $"{Title}~{Variation}~{SKU}~{Code}~{Location}~{Trans}~{Comment}~{Custom}~{Category}"
            End Get
        End Property

        ''' <summary>
        ''' The product this line describes, as the product list holds one.
        ''' </summary>
        Public Function GetProduct() As ProductMod.ProductStruct
            Return New ProductMod.ProductStruct With {
                .SKU = SKU, .Code = Code, .Location = Location, .Title = Title, .Image = Image,
                .SaleValue = Cost, .TaxRate = TaxRate, .Weight = Weight, .Package = Package,
                .Width = Width, .Height = Height, .Depth = Depth, .HSCode = HSCode, .HSName = HSName,
                .Origin = Origin, .CustomStr = CustomStr, .CustomDec = CustomDec, .CustomInt = CustomInt}
        End Function

        Public Function Cloned() As ItemStruct
            Return Me
        End Function
    End Structure
#End Region

#Region " InvoiceStruct "
    <Serializable>
    Public Structure InvoiceStruct
        Public Key As String
        Public Items() As ItemStruct
        Public Currency As String
        Public Exchange As Decimal
        Public SubTotal As Decimal
        Public Carriage As Decimal
        Public Charge As Decimal
        Public ChargeName As String
        Public Discount As Decimal
        Public DiscountName As String
        Public Total As Decimal
        Public TaxRate As Decimal
        Public TaxValue As Decimal
        Public TaxTotal As Decimal
        Public PayType As String
        Public PayRef As String
        Public PayUrl As String
        Public IOSSType As String
        Public IOSSNumber As String
        Public IOSSValue As Decimal
        ''' <summary>The shipping weight the channel gives; 0 when it gives none.</summary>
        Public ShipWeight As Decimal
        ''' <summary>Packaging weight added to the items.</summary>
        Public PackWeight As Decimal

        ''' <summary>The number of units of all lines.</summary>
        Public ReadOnly Property ItemCount As Decimal
            Get
                Return RecordMod.ItemCount(Items)
            End Get
        End Property

        ''' <summary>Packaging weight of all units.</summary>
        Public ReadOnly Property Package As Decimal
            Get
                Dim Sum As Decimal
                If Items IsNot Nothing Then
                    For Each Item As ItemStruct In Items
                        Sum += Item.Package * Item.Quantity
                    Next
                End If
                Return Sum
            End Get
        End Property

        ''' <summary>
        ''' The weight to ship: the channel's shipping weight, or the units with their packaging
        ''' plus PackWeight.
        ''' </summary>
        Public ReadOnly Property Weight As Decimal
            Get
                If ShipWeight > 0 Then Return ShipWeight
                Dim Sum As Decimal = PackWeight + Package
                If Items IsNot Nothing Then
                    For Each Item As ItemStruct In Items
                        Sum += Item.Weight * Item.Quantity
                    Next
                End If
                Return Sum
            End Get
        End Property

        ''' <summary>Volume of all units in cubic metres (sizes in mm).</summary>
        Public ReadOnly Property Volume As Decimal
            Get
                Dim Sum As Decimal
                If Items IsNot Nothing Then
                    For Each Item As ItemStruct In Items
                        Sum += Item.Width * Item.Height * Item.Depth * Item.Quantity
                    Next
                End If
                Return Sum / 1000000000D
            End Get
        End Property

        Public ReadOnly Property SubTotalX As Decimal
            Get
                Return CollectMod.VAT.Exc(SubTotal, TaxRate)
            End Get
        End Property

        Public ReadOnly Property ToSearch As String
            Get
                Dim Text As New Text.StringBuilder($"{Currency}~{Total}~{PayType}~{PayRef}~{IOSSNumber}")
                If Items IsNot Nothing Then
                    For Each Item As ItemStruct In Items
                        Text.Append("~").Append(Item.ToSearch)
                    Next
                End If
                Return Text.ToString
            End Get
        End Property

        ''' <summary>
        ''' Gives the invoice its own copy of the items, so changes to them leave the copy it was
        ''' taken from alone.
        ''' </summary>
        Public Sub CloneItems()
            If Items IsNot Nothing Then Items = CType(Items.Clone, ItemStruct())
        End Sub

        Public Function Cloned() As InvoiceStruct
            Dim Copy As InvoiceStruct = Me
            Copy.CloneItems()
            Return Copy
        End Function
    End Structure
#End Region

#Region " CarrierStruct "
    ''' <summary>
    ''' How a record ships. Label names the label images: "{MatchID}_003" for a three-page label
    ''' (PrintFolder holds {MatchID}_001.png to _003.png); "_" means no label is wanted, "dummy" the
    ''' sample record, and any other text is the error the carrier gave. Document names customs
    ''' pages the same way. Sizes are in mm, weights in kg.
    ''' </summary>
    <Serializable>
    Public Structure CarrierStruct
        Public Name As String
        Public Method As String
        Public Export As String
        Public Account As String
        Public APIAccount As String
        Public Service As String
        Public FormatName As String
        Public FormatCode As String
        Public FormatClass As String
        Public ExportTerm As String
        Public TrackNo As String
        Public Label As String
        Public Document As String
        Public Weight As Decimal
        Public Width As Decimal
        Public Height As Decimal
        Public Depth As Decimal
        Public Volume As Decimal
        Public OriginW As OriginEnum
        Public OriginS As OriginEnum
        Public NumParcels As Integer
        Public NoShipTax As Boolean
        Public SendDate As Date
        Public Saved As Boolean
        Public Signature As String
        Public SenderName As String
        Public DeliverTo As String
        Public Notes1 As String
        Public Notes2 As String
        Public Company As String
        Public CustomStr As String
        Public RuleTitle As String
        Public DocLines As Integer

        ''' <summary>
        ''' Full path of label page Index (1 to LabelCount).
        ''' </summary>
        Default Public ReadOnly Property Item(Index As Integer) As String
            Get
                Return PagePath(Label, Index)
            End Get
        End Property

        Public ReadOnly Property DocumentPath(Index As Integer) As String
            Get
                Return PagePath(Document, Index)
            End Get
        End Property

        Public ReadOnly Property LabelUrl(Index As Integer) As String
            Get
                Return FileUrl(Item(Index))
            End Get
        End Property

        Public ReadOnly Property DocumentUrl(Index As Integer) As String
            Get
                Return FileUrl(DocumentPath(Index))
            End Get
        End Property

        Public ReadOnly Property LabelCount As Integer
            Get
                Return PageCount(Label)
            End Get
        End Property

        Public ReadOnly Property DocumentCount As Integer
            Get
                Return PageCount(Document)
            End Get
        End Property

        Public ReadOnly Property IsLabelError As Boolean
            Get
                Return IsPageError(Label)
            End Get
        End Property

        Public ReadOnly Property IsDocumentError As Boolean
            Get
                Return IsPageError(Document)
            End Get
        End Property

        ''' <summary>
        ''' The carrier's error for the label, or ""; setting it puts the error in place of the label.
        ''' </summary>
        Public Property LabelError As String
            Get
                Return If(IsLabelError, Label, "")
            End Get
            Set(value As String)
                Label = value
            End Set
        End Property

        ''' <summary>Parcels to ship: NumParcels, at least one.</summary>
        Public ReadOnly Property Parcels As Integer
            Get
                Return Math.Max(1, NumParcels)
            End Get
        End Property

        ''' <summary>
        ''' How labels are made for this export: Click &amp; Drop for "2D Label" (Royal Mail), a carrier
        ''' API for "API Label" (Other Carrier), the script for an export the script adds.
        ''' </summary>
        Public ReadOnly Property Type As DemandLabel.DemandEnum
            Get
                Return CarrierMod.DemandType(Export)
            End Get
        End Property

        Public ReadOnly Property DemandType As DemandLabel.DemandEnum
            Get
                Return Type
            End Get
        End Property

        Public ReadOnly Property IsAPI As Boolean
            Get
                Return Type <> DemandLabel.DemandEnum.None
            End Get
        End Property

        ''' <summary>The tracking number with spaces taken out.</summary>
        Public ReadOnly Property TrackSans As String
            Get
                Return If(TrackNo, "").Replace(" ", "")
            End Get
        End Property

        ''' <summary>The first tracking number of a list.</summary>
        Public ReadOnly Property TrackId As String
            Get
                Return If(TrackNo, "").Initial
            End Get
        End Property

        Public ReadOnly Property TrackUrl As String
            Get
                Return ShippingMod.TrackUrl(Me)
            End Get
        End Property

        ''' <summary>The settings that choose the carrier, to tell whether any of them changed.</summary>
        Public ReadOnly Property Detail As String
            Get
                Return String.Join("~", {Name, Method, Export, Account, Service, FormatName, FormatCode, FormatClass, ExportTerm, CStr(NumParcels), CStr(NoShipTax)})
            End Get
        End Property

        Public ReadOnly Property ToSearch As String
            Get
                Return $"{Name}~{Method}~{Export}~{Account}~{Service}~{FormatName}~{FormatCode}~{FormatClass}~{TrackNo}"
            End Get
        End Property

        Public Function Self() As CarrierStruct
            Return Me
        End Function

        Public Function Cloned() As CarrierStruct
            Return Me
        End Function

        Private Shared Function PageCount(Name As String) As Integer
            If IsPageName(Name) Then Return CInt(Name.Substring(Name.Length - 3))
            Return 0
        End Function

        Private Shared Function PagePath(Name As String, Index As Integer) As String
            If Not IsPageName(Name) Then Return ""
            Return $"{PrintFolder()}{Name.Substring(0, Name.Length - 3)}{Index:000}.png"
        End Function

        Private Shared Function FileUrl(Path As String) As String
            If Path = "" Then Return ""
            Return New Uri(IO.Path.GetFullPath(Path)).AbsoluteUri
        End Function

        ''' <summary>A page name ends in "_" and three digits.</summary>
        Private Shared Function IsPageName(Name As String) As Boolean
            Return Name IsNot Nothing AndAlso Name Like "*_###"
        End Function

        Private Shared Function IsPageError(Name As String) As Boolean
            Return Name > "" AndAlso Name <> "_" AndAlso Name <> "dummy" AndAlso Not IsPageName(Name)
        End Function
    End Structure
#End Region

#Region " Status "
    <Serializable>
    Public Structure PackingStruct
        Public Status As PackingStateEnum
        Public Picker As String
        Public Packer As String
        Public PickTime As Date
        Public PackTime As Date
        ''' <summary>The note sent to the packers and the note they sent back.</summary>
        Public SendNote As String
        Public FromNote As String
        Public NoteTime As Date

        ''' <summary>True when Other differs from this in any part.</summary>
        Public Function HasChanged(Other As PackingStruct) As Boolean
            Return Status <> Other.Status OrElse Picker <> Other.Picker OrElse Packer <> Other.Packer OrElse
                   PickTime <> Other.PickTime OrElse PackTime <> Other.PackTime OrElse
                   SendNote <> Other.SendNote OrElse FromNote <> Other.FromNote OrElse NoteTime <> Other.NoteTime
        End Function
    End Structure

    ''' <summary>The sale IDs and URLs of the orders a combined despatch was made of.</summary>
    <Serializable>
    Public Structure CombinedStruct
        Public SaleID As String
        Public SaleURL As String
    End Structure

    ''' <summary>One parcel of a split despatch, kept on the original record.</summary>
    <Serializable>
    Public Structure ParcelStruct
        Public Status As StatusStruct
        Public Items() As ItemStruct
        Public Carrier As CarrierStruct
    End Structure

    <Serializable>
    Public Structure StatusStruct
        Public TrailState As TrailMod.TrailStateEnum
        Public TrailFlags As TrailMod.TrailFlagsEnum
        Public TrailDate As Date
        Public DownDate As Date
        Public PrintDate As Date
        Public ShipDate As Date
        Public UpdateDate As Date
        Public Message As String
        Public Notation As String
        Public Tags As String
        Public HoldName As String
        Public SyncUser As String
        Public Despatch As String
        Public ParcelID As Integer
        Public SendCount As Integer
        Public Email As String
        Public Packing As PackingStruct
        Public Combined As CombinedStruct
        Public Parcels() As ParcelStruct

        ''' <summary>The trail state as users see it, e.g. "Packing" for Printed.</summary>
        Public ReadOnly Property Title As String
            Get
                Dim Trail As New TrailMod.TrailStruct With {.Status = TrailState, .Flags = TrailFlags, .ColDate = TrailDate, .User = SyncUser}
                Return Trail.Title
            End Get
        End Property

        Public ReadOnly Property TrailColor As String
            Get
                Return TrailMod.TrailColor(TrailState, TrailFlags)
            End Get
        End Property

        Public ReadOnly Property TrailColour As String
            Get
                Return TrailColor
            End Get
        End Property

        ''' <summary>The packing state shown on the record's row; "" when there is none.</summary>
        Public ReadOnly Property PackingImage As String
            Get
                If Packing.Status = PackingStateEnum.None Then Return ""
                Return $"<span title='Packing status'>{Packing.Status}</span>"
            End Get
        End Property

        Public Function IsStatus(State As TrailMod.TrailStateEnum) As Boolean
            Return TrailState = State
        End Function

        Public ReadOnly Property ToSearch As String
            Get
                Return $"{Title}~{Message}~{Notation}~{Tags}~{HoldName}~{Despatch}~{Packing.SendNote}~{Packing.FromNote}"
            End Get
        End Property
    End Structure
#End Region

#Region " RecordStruct "
    ''' <summary>
    ''' One despatch. A combined record joins the identity fields of its orders with "||" (the nth
    ''' part of each belongs to the same order). Index is the record's position in the array it
    ''' is in; ViewIndex its position in the array it was taken from.
    ''' </summary>
    <Serializable>
    Public Structure RecordStruct
        Public Index As Integer
        Public ViewIndex As Integer
        Public Selected As Boolean
        Public Filtered As Boolean
        Public Luid As String
        Public Guid As String
        Public Serial As String
        Public Channel As String
        Public Store As String
        Public Stream As String
        Public SellerID As String
        Public BuyerID As String
        Public SaleID As String
        Public SaleAlt As String
        Public SaleRef As String
        Public SaleURL As String
        Public APIData As String
        Public PlatformID As String
        Public SaleDate As Date
        Public PaidDate As Date
        Public SendByDate As Date
        Public EditDate As Date
        Public ShipMethod As String
        Public ShipExtra As String
        Public ShipSort As String
        Public BuyerNotes1 As String
        Public BuyerNotes2 As String
        Public SellerNotes1 As String
        Public SellerNotes2 As String
        Public Message As String
        Public CustomStr As String
        Public CustomDec As Decimal
        Public CustomInt As Integer
        Public Customer As ContactStruct
        Public Delivery As ContactStruct
        Public Invoice As InvoiceStruct
        Public Carrier As CarrierStruct
        Public Status As StatusStruct
        Public Flags As RecordFlagEnum
        Public MergeType As RecordSearch.MergeEnum
        Public GroupText As String
        ''' <summary>The group a record is printed in; records of one group print together.</summary>
        Public PrintGroup As GroupStruct
        Public SortText As String
        Public Destock As Boolean

        ''' <summary>The trail ID of a sale is its Guid.</summary>
        Public ReadOnly Property TrailID As String
            Get
                Return Guid
            End Get
        End Property

        Public ReadOnly Property Luids As String()
            Get
                Return Parts(Luid)
            End Get
        End Property

        Public ReadOnly Property Guids As String()
            Get
                Return Parts(Guid)
            End Get
        End Property

        Public ReadOnly Property TrailIDs As String()
            Get
                Return Parts(Guid)
            End Get
        End Property

        Public ReadOnly Property SaleIDs As String()
            Get
                Return Parts(SaleID)
            End Get
        End Property

        Public ReadOnly Property SaleAlts As String()
            Get
                Return Parts(SaleAlt)
            End Get
        End Property

        ''' <summary>The number of orders in this despatch.</summary>
        Public ReadOnly Property Combined As Integer
            Get
                Return Math.Max(1, SaleIDs.Length)
            End Get
        End Property

        Public ReadOnly Property IsCombined As Boolean
            Get
                Return Combined > 1
            End Get
        End Property

        Public ReadOnly Property IsSplit As Boolean
            Get
                Return Status.ParcelID > 0
            End Get
        End Property

        ''' <summary>
        ''' The ID scanned or printed for the despatch and its labels: its first Luid, with the parcel
        ''' number of a split despatch ("2B61A0002A-2").
        ''' </summary>
        Public ReadOnly Property MatchID As String
            Get
                Return BarParts(Luid)(0) & If(Status.ParcelID > 0, "-" & Status.ParcelID, "")
            End Get
        End Property

        Public ReadOnly Property OrderID As String
            Get
                Return If(SaleID, "").Initial
            End Get
        End Property

        ''' <summary>The channel (the first one of a combined record).</summary>
        Public ReadOnly Property Name As String
            Get
                Return BarParts(Channel)(0)
            End Get
        End Property

        Public ReadOnly Property Grouping As String
            Get
                Return GroupText
            End Get
        End Property

        Public ReadOnly Property BuyerEmail As String
            Get
                Return If(Customer.Email > "", Customer.Email, Delivery.Email)
            End Get
        End Property

        ''' <summary>A customs declaration is needed (ShippingMod puts CN22 in ShipExtra).</summary>
        Public ReadOnly Property IsCN22 As Boolean
            Get
                Return Array.IndexOf(If(ShipExtra, "").Split(" "c), "CN22") >= 0
            End Get
        End Property

        ''' <summary>The weight of one parcel.</summary>
        Public ReadOnly Property ParcelWeight As Decimal
            Get
                Return Math.Round(Carrier.Weight / Carrier.Parcels, 3)
            End Get
        End Property

        ''' <summary>The weight of one unit, each parcel holding all the lines.</summary>
        Public ReadOnly Property ItemWeight As Decimal
            Get
                Dim Units As Decimal = Invoice.ItemCount
                If Units <= 0 Then Return ParcelWeight
                Return Math.Round(ParcelWeight / Units, 3)
            End Get
        End Property

        ''' <summary>
        ''' The share of item value left after the invoice discount, e.g. 0.8 for 20 off 100.
        ''' </summary>
        Public ReadOnly Property ItemDiscount As Decimal
            Get
                If Invoice.SubTotal <= 0 Then Return 1
                Return Math.Max(0, (Invoice.SubTotal - Invoice.Discount) / Invoice.SubTotal)
            End Get
        End Property

        ''' <summary>The first sale URL's host, e.g. "www.ebay.co.uk".</summary>
        Public ReadOnly Property Platform As String
            Get
                Dim Url As Uri = Nothing
                If Uri.TryCreate(If(SaleURL, "").Initial, UriKind.Absolute, Url) Then Return Url.Host
                Return ""
            End Get
        End Property


        Public ReadOnly Property ToSearch As String
            Get
                Return String.Join("~", {Luid, Serial, Channel, SellerID, BuyerID, SaleID, SaleAlt, SaleRef, ShipMethod,
                                         BuyerNotes1, BuyerNotes2, SellerNotes1, SellerNotes2, Customer.ToSearch,
                                         Delivery.ToSearch, Invoice.ToSearch, Carrier.ToSearch, Status.ToSearch})
            End Get
        End Property

        ''' <summary>
        ''' True when a shipped or completed record may stay in the current records past RemoveDate:
        ''' it is not finished yet or was changed after that date.
        ''' </summary>
        Public Function CanKeepShipped(RemoveDate As Date) As Boolean
            Select Case Status.TrailState
                Case TrailMod.TrailStateEnum.Shipped, TrailMod.TrailStateEnum.Complete
                    Return Status.TrailDate > RemoveDate
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>A copy that shares no arrays with this record.</summary>
        Public Function Cloned() As RecordStruct
            Dim Copy As RecordStruct = Me
            Copy.Invoice = Invoice.Cloned
            If Status.Parcels IsNot Nothing Then Copy.Status.Parcels = CType(Status.Parcels.Clone, ParcelStruct())
            Return Copy
        End Function

        ''' <summary>This record alone in an array, with Index 0 (its position there).</summary>
        Public Function ToArray() As RecordStruct()
            Return RecordMod.ToArray(Me)
        End Function

        Private Shared Function Parts(Text As String) As String()
            Return BarParts(Text)
        End Function
    End Structure

    ''' <summary>
    ''' The parts of a field of a combined record, joined with "||"; one (empty) part for none.
    ''' </summary>
    Friend Function BarParts(Text As String) As String()
        If String.IsNullOrEmpty(Text) Then Return {""}
        Return Text.Split({"||"}, StringSplitOptions.None)
    End Function

    <Serializable>
    Public Structure GroupStruct
        Public Title As String
        Public Name As String
    End Structure

    ''' <summary>
    ''' One parcel being built by the split dialogs: its carrier and invoice.
    ''' </summary>
    <Serializable>
    Public Structure SplitStruct
        Public Index As Integer
        Public Carrier As CarrierStruct
        Public Invoice As InvoiceStruct
    End Structure

    ''' <summary>A label image sent to packing stations (packing.labels).</summary>
    <Serializable>
    Public Structure LabelStruct
        Public Name As String
        Public Image As Byte()
    End Structure
#End Region

End Module
