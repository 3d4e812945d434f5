''' <summary>
''' Builds a JSON shipment request for a delivery group, where all of one buyer's orders travel
''' together. Its blocks come in a fixed order: shipment information, shipper, destination address,
''' packages, items and customs. Values are taken from the record's carrier, invoice and weight
''' fields. Every OpenBrace and OpenArray is matched by a close in strict nesting, which keeps the
''' builder's output balanced.
''' </summary>
Module DeliveryGroup

#Region "Carrier Labels"

  ''' <summary>
  ''' Create a delivery group label
  ''' This is a special cases where all orders for the same buyer are shipped
  ''' together in one parcel.
  ''' </summary>
  Public Sub CreateDeliveryGroupLabel(ByRef Rec As RecordStruct)

    Dim JSON As New JSONBuilder

#Region " Shipment Information "

    JSON.OpenBrace(Nothing)

    JSON.OpenBrace("ShipmentInformation")

    JSON.AddPair("ReturnLabelsAtPackageLevel", True)
    JSON.AddPair("LabelType", "PNG")
    JSON.AddPair("ContentType", "NDX")

    JSON.AddPair("ServiceCode", ExportCode(Rec.Carrier))
    JSON.AddPair("DescriptionOfGoods", "")
    JSON.AddPair("ShipmentDate", Rec.Carrier.SendDate)
    ' The carrier weight is converted by ToKG to two decimals, which matches the KG unit declared
    ' below.
    JSON.AddPair("DeclaredWeight", ToKG(Rec.Carrier.Weight, 2))
    JSON.AddPair("CurrencyCode", Rec.Invoice.Currency)

    JSON.AddPair("WeightUnitOfMeasure", "KG")
    JSON.AddPair("DimensionsUnitOfMeasure", "MM")

    JSON.CloseBrace()

#End Region

#Region " Shipper Information "

    JSON.OpenBrace("Shipper")

    JSON.AddPair("ShippingAccountId", "")
    JSON.AddPair("Reference1", "")
    JSON.AddPair("EoriNumber", "")
    JSON.AddPair("VatNumber", "")

    JSON.CloseBrace()

#End Region

#Region "Customer Information "

    JSON.OpenBrace("Destination")

    JSON.OpenBrace("Address")

    JSON.AddPair("ContactPhone", -1)
    JSON.AddPair("ContactName", "")
    JSON.AddPair("CompanyName", "")
    JSON.AddPair("ContactEmail", "")
    JSON.AddPair("Line1", "")
    JSON.AddPair("Town", "")
    JSON.AddPair("Postcode", -1)
    JSON.AddPair("County", "")
    JSON.AddPair("CountryCode", "")

    JSON.CloseBrace()

    JSON.CloseBrace()

#End Region

#Region " Package Information "

    ' Each package gets the same per-parcel weight and the carrier's dimensions, repeated once per
    ' parcel, and zero parcels leave the array empty.
    Dim ParcelWeight As Decimal = Rec.ParcelWeight

    JSON.OpenArray("Packages")

    For n As Integer = 1 To Rec.Carrier.Parcels

      JSON.OpenBrace(Nothing)

      JSON.AddPair("DeclaredWeight", ParcelWeight)

      JSON.OpenBrace("Dimensions")

      ' The carrier depth is sent as the package length.
      JSON.AddPair("Length", Rec.Carrier.Depth)
      JSON.AddPair("Width", Rec.Carrier.Width)
      JSON.AddPair("Height", Rec.Carrier.Height)

      JSON.CloseBrace()

      JSON.CloseBrace()

    Next

    JSON.CloseArray()

#End Region

    ' The same per-item weight from the record is used on every item line, whatever that item's
    ' quantity.
    Dim ItemWeight As Decimal = Rec.ItemWeight

#Region " Item Information "

    JSON.OpenArray("Items")

    For Each Item As ItemStruct In Rec.Invoice.Items

      JSON.OpenBrace(Nothing)

      JSON.AddPair("SkuCode", Item.SKU)
      JSON.AddPair("Quantity", Item.Quantity)
      JSON.AddPair("Description", Item.Title)
      JSON.AddPair("Value", Item.Total)
      JSON.AddPair("Weight", ItemWeight)
      JSON.AddPair("HSCode", Item.HSCode)
      JSON.AddPair("CountryOfOrigin", Item.Origin)

      JSON.CloseBrace()

    Next

    JSON.CloseArray()

#End Region

    JSON.OpenBrace("Customs")

    JSON.AddPair("ReasonForExport", "")
    JSON.AddPair("Incoterms", "")
    JSON.AddPair("PreRegistrationType", "")

    JSON.CloseBrace()

    JSON.CloseBrace()

  End Sub

#End Region

End Module
