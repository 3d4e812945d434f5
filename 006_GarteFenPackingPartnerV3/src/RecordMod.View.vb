Imports System.Runtime.CompilerServices
Imports System.Net

''' <summary>
''' The pieces of HTML the record views, confirm lists and picking lists build their rows from.
''' Every value is HTML-encoded.
''' </summary>
Partial Public Module RecordMod

    Private Function HtmlEnc(Value As Object) As String
        Return WebUtility.HtmlEncode(If(Value Is Nothing, "", Value.ToString))
    End Function

    ''' <summary>Text for a view: encoded, line breaks (and the "||" of combined notes) as &lt;br&gt;.</summary>
    Public Function ToView(Text As String) As String
        Return HtmlEnc(If(Text, "").TrimStart("|"c)).Replace("||", "<br>").Replace(vbCrLf, "<br>").Replace(vbLf, "<br>")
    End Function

    ''' <summary>The header colour of a view: the trail colour of its stage.</summary>
    Public Function ViewColor(ViewMode As ViewModeEnum) As Color
        Dim Colour As String
        Select Case ViewMode
            Case ViewModeEnum.Collected, ViewModeEnum.Processing : Colour = TrailMod.TrailColor(TrailMod.TrailStateEnum.Collected)
            Case ViewModeEnum.Printed To ViewModeEnum.Packed : Colour = TrailMod.TrailColor(TrailMod.TrailStateEnum.Printed)
            Case ViewModeEnum.Shipped : Colour = TrailMod.TrailColor(TrailMod.TrailStateEnum.Shipped)
            Case ViewModeEnum.Updating : Colour = TrailMod.TrailColor(TrailMod.TrailStateEnum.Shipped, TrailMod.TrailFlagsEnum.Updating)
            Case ViewModeEnum.Completed : Colour = TrailMod.TrailColor(TrailMod.TrailStateEnum.Complete)
            Case ViewModeEnum.Failed : Colour = TrailMod.TrailColor(TrailMod.TrailStateEnum.Complete, TrailMod.TrailFlagsEnum.Failed)
            Case ViewModeEnum.Holding : Colour = TrailMod.TrailColor(TrailMod.TrailStateEnum.Ready, TrailMod.TrailFlagsEnum.Holding)
            Case ViewModeEnum.Ready : Colour = TrailMod.TrailColor(TrailMod.TrailStateEnum.Ready)
            Case ViewModeEnum.Errors : Colour = TrailMod.TrailColor(TrailMod.TrailStateEnum.Failed)
            Case Else : Colour = TrailMod.TrailColor(TrailMod.TrailStateEnum.All)
        End Select
        Return ColorTranslator.FromHtml(Colour)
    End Function

    ''' <summary>The dates of a record, one a line, each titled.</summary>
    <Extension>
    Public Function DateList(Rec As RecordStruct) As String
        Dim Text As New Text.StringBuilder
        AddDate(Text, "Sale date", Rec.SaleDate)
        AddDate(Text, "Paid date", Rec.PaidDate)
        AddDate(Text, "Send by", Rec.SendByDate)
        AddDate(Text, "Collected", Rec.Status.DownDate)
        AddDate(Text, "Printed", Rec.Status.PrintDate)
        AddDate(Text, "Shipped", Rec.Status.ShipDate)
        Return Text.ToString
    End Function

    Private Sub AddDate(Text As Text.StringBuilder, Title As String, Value As Date)
        If Value <> Date.MinValue Then Text.AppendFormat("<div title='{0}'>{1:dd/MM/yy HH:mm}</div>", Title, Value)
    End Sub

    ''' <summary>A link to each sale of the record, titled with its sale reference.</summary>
    <Extension>
    Public Function ToLinks(Rec As RecordStruct) As String
        Dim Ids = BarParts(Rec.SaleID)
        Dim Urls = BarParts(Rec.SaleURL)
        Dim Text As New Text.StringBuilder
        For Index As Integer = 0 To Ids.Length - 1
            Dim Url As String = If(Index < Urls.Length, Urls(Index), "")
            If Url > "" Then
                Text.AppendFormat("<div><a href='{0}' title='Sale'>{1}</a></div>", HtmlEnc(Url), HtmlEnc(Ids(Index)))
            Else
                Text.AppendFormat("<div title='Sale'>{0}</div>", HtmlEnc(Ids(Index)))
            End If
        Next
        Return Text.ToString
    End Function

    ''' <summary>The tracking number of the record's carrier, linked to the carrier's tracking page.</summary>
    <Extension>
    Public Function CarrierLinks(Rec As RecordStruct) As String
        Return CarrierLinks(Rec.Carrier)
    End Function

    Public Function CarrierLinks(Carrier As CarrierStruct) As String
        If Carrier.TrackNo = "" Then Return ""
        Dim Url As String = ShippingMod.TrackUrl(Carrier)
        If Url > "" Then Return $"<a href='{HtmlEnc(Url)}' title='Track'>{HtmlEnc(Carrier.TrackNo)}</a>"
        Return HtmlEnc(Carrier.TrackNo)
    End Function

    ''' <summary>A parcel's carrier, method and tracking.</summary>
    Public Function CarrierLink(Carrier As CarrierStruct) As String
        Return $"<span title='Carrier'>{HtmlEnc(Carrier.Name)}</span> <span title='Method'>{HtmlEnc(Carrier.Method)}</span> {CarrierLinks(Carrier)}"
    End Function

    ''' <summary>How a carrier is exported (export, account and service), with its format when Detailed.</summary>
    Public Function CarrierExport(Carrier As CarrierStruct, Detailed As Boolean) As String
        If Carrier.Export = "" Then Return ""
        Dim Text As String = String.Join(" ", {Carrier.Export, Carrier.Account, Carrier.Service}.Where(Function(s) s > ""))
        If Detailed Then Text = String.Join(" ", {Text, Carrier.FormatName, Carrier.FormatCode, Carrier.FormatClass}.Where(Function(s) s > ""))
        Return $"<div title='Carrier export'>{HtmlEnc(Text)}</div>"
    End Function

    Public Function CarrierMethod(Carrier As CarrierStruct) As String
        Return $"<span title='Ship method'>{HtmlEnc(Carrier.Method)}</span>"
    End Function

    Public Function CarrierIcon(Rec As RecordStruct) As String
        If Rec.Carrier.Name = "" Then Return ""
        Return $"<span title='Carrier'>{HtmlEnc(Rec.Carrier.Name)}</span> "
    End Function

    ''' <summary>A mark for the label: ticked when made, crossed (red) when the carrier refused.</summary>
    Public Function LabelIcon(Carrier As CarrierStruct) As String
        If Carrier.IsLabelError Then Return "<span title='Label error' style='color:red'>&#10007;</span> "
        If Carrier.LabelCount > 0 Then Return $"<span title='{Carrier.LabelCount} label page(s)'>&#10003;</span> "
        Return ""
    End Function

    Public Function SellerSpan(Rec As RecordStruct) As String
        Return $"<span title='Channel'>{HtmlEnc(Rec.Channel)}</span> <span title='Seller ID'>{HtmlEnc(Rec.SellerID)}</span>"
    End Function

    Public Function ISOFlag(ISO As String) As String
        If ISO = "" Then Return ""
        Return $" <span title='Delivery country' style='font-size:80%'>{HtmlEnc(ISO)}</span>"
    End Function

    Public Function ShipExtraSpan(ShipExtra As String) As String
        If ShipExtra = "" Then Return ""
        Return $"<span title='Shipping extras'>{HtmlEnc(ShipExtra)}</span>"
    End Function

    ''' <summary>Shipping extras and mail sort code for a picking list line.</summary>
    Public Function ShipExtraLine(Rec As RecordStruct) As String
        Return HtmlEnc(String.Join(" ", {Rec.ShipExtra, Rec.ShipSort}.Where(Function(s) s > "")))
    End Function

    Public Function PackerDiv(Packing As PackingStruct) As String
        Dim Text = String.Join(", ", {If(Packing.Picker > "", "Picked by " & Packing.Picker, ""),
                                      If(Packing.Packer > "", "Packed by " & Packing.Packer, "")}.Where(Function(s) s > ""))
        If Text = "" Then Return ""
        Return $"<div title='Packing'>{HtmlEnc(Text)}</div>"
    End Function

    ''' <summary>The carrier weight and size, with where they came from.</summary>
    Public Function MetricSpan(Rec As RecordStruct) As String
        With Rec.Carrier
            Return $"<span title='Weight ({ .OriginW})'>{ .Weight:0.000}kg</span> <span title='Size ({ .OriginS})'>{ .Width:0}x{ .Height:0}x{ .Depth:0}mm</span>"
        End With
    End Function

    ''' <summary>The exchange rate of an invoice in another currency.</summary>
    Public Function ExchangeSpan(Invoice As InvoiceStruct) As String
        If Invoice.Exchange = 0 OrElse Invoice.Exchange = 1 Then Return ""
        Return $"<span title='Exchange rate'>@{Invoice.Exchange:0.0000}</span>"
    End Function

    Public Function SKUSpan(SKU As String) As String
        Return HtmlEnc(SKU)
    End Function

    ''' <summary>The language a translated title came from, with the title as it was.</summary>
    Public Function LanguageSpan(Item As ItemStruct) As String
        If Item.Trans = "" Then Return ""
        Return $" <span title='{HtmlEnc(Item.FullNative)}' style='color:gray'>({HtmlEnc(Item.Lang)})</span>"
    End Function

    ''' <summary>The variation and details of an item line.</summary>
    Public Function ProductDiv(Item As ItemStruct) As String
        Dim Text As New Text.StringBuilder
        If Item.LocalVar > "" Then Text.AppendFormat("<div class=var title='Variation'>{0}</div>", HtmlEnc(Item.LocalVar))
        If Item.Details > "" Then Text.AppendFormat("<div title='Details'>{0}</div>", HtmlEnc(Item.Details))
        Return Text.ToString
    End Function

    ''' <summary>The customs details of an item line (HS code, description, origin).</summary>
    Public Function PreAdviceDiv(Item As ItemStruct) As String
        Dim Text = String.Join(" ", {Item.HSCode, Item.HSName, Item.Origin}.Where(Function(s) s > ""))
        If Text = "" Then Return ""
        Return $"<div title='Customs' style='color:gray'>{HtmlEnc(Text)}</div>"
    End Function

End Module
