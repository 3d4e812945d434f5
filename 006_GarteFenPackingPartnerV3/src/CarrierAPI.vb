''' <summary>
''' The carrier and service catalogue the carrier screens read: the carrier names and their ship
''' methods, the couriers labels can be made with (the accounts DemandLabel knows) and each
''' courier's services with their codes. The services come from Courier.services in the resource
''' folder, laid out like Courier.options: a line naming the courier, then one tab-indented
''' "Service name=code" line a service. A service not listed is sent as typed.
''' </summary>
Public Module CarrierAPI

    Private ReadOnly ServicesFile As String = $"{ResourceFolder()}Courier.services"

    ''' <summary>The couriers with a label API, by their account name.</summary>
    Private ReadOnly Couriers() As String = {
        "Amazon SFP", "Amazon Shipping", "APC", "Asendia", "Boost", "Caribou", "DGInternational", "DHL",
        "DHLParcelUK", "DPD", "DPDLocal", "DX", "Evri", "Fedex", "GFS", "HermesCorporate", "Huxloe", "ITD",
        "Landmark", "OneWorld", "Parcel2Go", "Parcelforce", "Parcelhub", "Passport", "PostPackages",
        "ProCarrier", "Spring", "Transglobal", "UKMail", "UPS", "Wayfair", "Whistl", "WorldOptions", "Yodel"}

    ''' <summary>The carrier name a courier's labels ship under, where it differs from the account.</summary>
    Private ReadOnly CourierCarriers As New Dictionary(Of String, String) From {
        {"RoyalMail", "Royal Mail"}, {"DHLParcelUK", "DHL"}, {"DPDLocal", "DPD Local"}, {"HermesCorporate", "Evri"},
        {"Fedex", "FedEx UK"}}

    ''' <summary>
    ''' The courier accounts for the account box; with Royal Mail ("RoyalMail") first when
    ''' IncludeRoyalMail.
    ''' </summary>
    Public Function CourierNames(IncludeRoyalMail As Boolean) As String()
        If IncludeRoyalMail Then Return {"RoyalMail"}.Concat(Couriers).ToArray
        Return CType(Couriers.Clone, String())
    End Function

    ''' <summary>The carrier names: the Amazon ones, and the others unless AmazonOnly.</summary>
    Public Function CarrierNames(AmazonOnly As Boolean) As String()
        Dim Names As New List(Of String)(My.Resources.Amazon_Names.SplitLines)
        If AmazonOnly Then
            Names.Add("None")
        Else
            Names.AddRange(My.Resources.Carrier_Names.SplitLines)
        End If
        Return Names.Distinct.ToArray
    End Function

    ''' <summary>The ship methods of a carrier; the script gives those of carriers it adds.</summary>
    Public Function CarrierMethodNames(Carrier As String) As String()
        Select Case Carrier
            Case "Amazon" : Return {"Tracked"}
            Case "City Link" : Return My.Resources.CL_Methods.SplitLines
            Case "DPD", "MyDPD" : Return My.Resources.DP_Methods.SplitLines
            Case "DX" : Return {"24"}
            Case "eBay" : Return {"Click & Collect"}
            Case "Interlink" : Return My.Resources.IL_Methods.SplitLines
            Case "Hermes", "MyHermes" : Return "Standard|Next Day|Signed|Tracked|Postable|Saturday".Split("|"c)
            Case "Low Cost Parcels" : Return "Economy|Express".Split("|"c)
            Case "Net Despatch" : Return My.Resources.ND_Methods.SplitLines
            Case "Parcelforce" : Return My.Resources.PF_Methods.SplitLines
            Case "Royal Mail" : Return My.Resources.RM_Methods.SplitLines
            Case "TNT" : Return "Packet Letter International".Split
            Case "UKMail" : Return My.Resources.UK_Methods.SplitLines
            Case "UPS" : Return My.Resources.UP_Method.SplitLines
            Case "Yodel" : Return My.Resources.YL_Method.SplitLines
            Case Else
                Dim Names = TryCast(ScriptMod.InvokeScript("Carrier_AddMethod", Carrier), String())
                Return If(Names, {})
        End Select
    End Function

    ''' <summary>The service names of a courier, in catalogue order; none when it lists none.</summary>
    Public Function ServiceNames(Courier As String) As String()
        Return Services(Courier).Select(Function(s) s.Key).ToArray
    End Function

    ''' <summary>
    ''' The service names of a courier for the service box; a single "" when it lists none, so the
    ''' first entry can always be read.
    ''' </summary>
    Public Function CarrierServiceNames(Courier As String) As String()
        Dim Names = ServiceNames(Courier)
        Return If(Names.Length > 0, Names, {""})
    End Function

    ''' <summary>The code of a courier's service; the service itself when the catalogue has no code.</summary>
    Public Function CarrierServiceCode(Courier As String, Service As String) As String
        For Each Entry As KeyValuePair(Of String, String) In Services(Courier)
            If Entry.Key = Service Then Return Entry.Value
        Next
        Return Service
    End Function

    ''' <summary>
    ''' The service code a label is made with: from Royal Mail's services for 2D labels, from the
    ''' account's for API labels, the service as it stands for other exports.
    ''' </summary>
    Public Function ExportCode(Carrier As RecordMod.CarrierStruct) As String
        Select Case Carrier.Type
            Case DemandLabel.DemandEnum.RM2D : Return CarrierServiceCode("RoyalMail", Carrier.Service)
            Case DemandLabel.DemandEnum.API : Return CarrierServiceCode(Carrier.Account, Carrier.Service)
            Case Else : Return If(Carrier.Service, "")
        End Select
    End Function

    ''' <summary>The carrier a label is made with, as the courier's request names it.</summary>
    Public Function ExportName(Carrier As RecordMod.CarrierStruct) As String
        Return If(Carrier.Name, "")
    End Function

    ''' <summary>
    ''' The carrier a label was made with as the channel is told it: for 2D and API labels the
    ''' carrier of the courier and the service as the method; a send date in the past becomes today.
    ''' </summary>
    Public Function UpdateCarrier(Carrier As RecordMod.CarrierStruct) As RecordMod.CarrierStruct
        Dim Courier As String = ""
        Select Case Carrier.Type
            Case DemandLabel.DemandEnum.RM2D : Courier = "RoyalMail"
            Case DemandLabel.DemandEnum.API : Courier = Carrier.Account
        End Select
        If Courier > "" Then
            Carrier.Name = If(CourierCarriers.ContainsKey(Courier), CourierCarriers(Courier), Courier)
            If Carrier.Service > "" Then Carrier.Method = Carrier.Service
        End If
        If Carrier.SendDate < Today Then Carrier.SendDate = Today
        Return Carrier
    End Function

    Public Sub UpdateCarrierFromExport(Records() As RecordMod.RecordStruct)
        If Records Is Nothing Then Exit Sub
        For Index As Integer = 0 To Records.Length - 1
            Records(Index).Carrier = UpdateCarrier(Records(Index).Carrier)
        Next
    End Sub

    ''' <summary>The catalogue entries (service name, code) of a courier.</summary>
    Private Function Services(Courier As String) As List(Of KeyValuePair(Of String, String))
        Dim Result As New List(Of KeyValuePair(Of String, String))
        If Courier = "" OrElse Not FileExists(ServicesFile) Then Return Result
        Dim InCourier As Boolean
        For Each Line As String In ReadText(ServicesFile).SplitLines
            If Line.StartsWith(vbTab) Then
                If InCourier Then
                    Dim Parts = Line.Trim.Split({"="c}, 2)
                    Result.Add(New KeyValuePair(Of String, String)(Parts(0).Trim, If(Parts.Length > 1, Parts(1).Trim, Parts(0).Trim)))
                End If
            ElseIf Line.Trim > "" Then
                InCourier = Line.Trim = Courier
            End If
        Next
        Return Result
    End Function

End Module
