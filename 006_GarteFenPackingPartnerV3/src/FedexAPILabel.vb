' Creates FedEx labels through the SOAP ship service, sending one request per parcel.
' StartFedexLabels loads the account, meter, key and password and picks the test or live endpoint.
' CreateFedexLabel builds each request with XMLBuilder, posts it, and passes the base64 image in
' the reply to SaveLabel. The first parcel's tracking number is sent as the master tracking id on
' every later parcel, so parcels must be requested in order. The record gets Label and TrackNo
' from the latest saved parcel, or LabelError on failure.
Imports System.Xml
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.IO

Friend Module FedexAPILabel
	
	Dim Account As String
	Dim Meter As String
	Dim Key As String
	Dim Pass As String
	
	Dim EndPoint As String
	
	Friend Sub CreateFedexLabel(ByRef Rec As RecordStruct)
		
		' Indexes 1 and 2 of Line are street lines, 3 is the town, 4 the county and 5 the
		' postcode; index 0 is not used here.
		Dim Line As String() = Fmt.Carrierlines(Rec.Delivery.Address)
		
		Dim rply As String
		Dim MasterTid As String = ""
		' Builds and sends the whole request once per parcel. With NumParcels at 0 nothing is
		' sent.
		For d As Integer = 1 To Rec.Carrier.NumParcels
		
			Dim XML As New XMLBuilder
			XML.OpenSOAP("http://schemas.xmlsoap.org/soap/envelope/", "http://fedex.com/ws/ship/v28")
			
			XML.OpenBranch("ProcessShipmentRequest")
			
			XML.OpenBranch("WebAuthenticationDetail")
			XML.OpenBranch("UserCredential")
			XML.AddTag("Key", Key)
			XML.AddTag("Password", Pass)
			XML.CloseBranch()
			XML.CloseBranch()

			XML.OpenBranch("ClientDetail")
			XML.AddTag("AccountNumber", Account)
			XML.AddTag("MeterNumber", Meter)
			XML.CloseBranch()

			XML.OpenBranch("Version")
			XML.AddTag("ServiceId", "ship")
			XML.AddTag("Major", "28")
			XML.AddTag("Intermediate", "0")
			XML.AddTag("Minor", "0")
			XML.CloseBranch()

			With Rec.Carrier
				XML.OpenBranch("RequestedShipment")
				XML.AddTag("ShipTimestamp", .SendDate.ToISO8601(False))
				XML.AddTag("DropoffType", "REGULAR_PICKUP")
				XML.AddTag("ServiceType", ExportCode(Rec.Carrier))
				XML.AddTag("PackagingType", "YOUR_PACKAGING")

				XML.OpenBranch("TotalWeight")
				XML.AddTag("Units", "KG")
				' Both this total weight and each package's weight below use the record's whole
				' weight.
				XML.AddTag("Value", .Weight)
				XML.CloseBranch()

				XML.OpenBranch("Shipper")
				XML.AddTag("AccountNumber", Account)
				XML.OpenBranch("Contact")
				XML.AddTag("CompanyName", APISender.Company)
				XML.AddTag("PhoneNumber", APISender.Phone)
				XML.CloseBranch()
				XML.OpenBranch("Address")
				XML.AddTag("StreetLines", APISender.Address1)
				XML.AddTag("StreetLines", APISender.Address2)
				XML.AddTag("City", APISender.City)
				XML.AddTag("StateOrProvinceCode", APISender.County)
				XML.AddTag("PostalCode", APISender.PostCode)
				XML.AddTag("CountryCode", APISender.ISOCountry)
				XML.CloseBranch()
				XML.CloseBranch()

				XML.OpenBranch("Recipient")
				XML.OpenBranch("Contact")
				XML.AddTag("PersonName", Rec.Delivery.Name)
				XML.AddTag("CompanyName", Rec.Delivery.Company)
				XML.AddTag("PhoneNumber", ShipPhone(Rec.Delivery, True))
				XML.CloseBranch()
				XML.OpenBranch("Address")
				XML.AddTag("StreetLines", Line(1))
				XML.AddTag("StreetLines", Line(2))
				' An empty town line falls back to the county line.
				XML.AddTag("City", If(Line(3) > "", Line(3), Line(4)))
				XML.AddTag("StateOrProvinceCode", Line(4))
				XML.AddTag("PostalCode", Line(5))
				XML.AddTag("CountryCode", Rec.Delivery.ISO2)
				XML.CloseBranch()
				XML.CloseBranch()

				XML.OpenBranch("ShippingChargesPayment")
				XML.AddTag("PaymentType", "SENDER")
				XML.OpenBranch("Payor")
				XML.OpenBranch("ResponsibleParty")
				XML.AddTag("AccountNumber", Account)
				XML.OpenBranch("Address")
				XML.AddTag("CountryCode", "GB")
				XML.CloseBranch()
				XML.CloseBranch()
				XML.CloseBranch()
				XML.CloseBranch()

				' Customs clearance data is sent only for the Economy service, with duties payable
				' by the recipient.
				If Rec.Carrier.Service = "Economy" Then
					XML.OpenBranch("CustomsClearanceDetail")
					XML.OpenBranch("DutiesPayment")
					XML.AddTag("PaymentType", "RECIPIENT")
					XML.OpenBranch("Payor")
					XML.OpenBranch("ResponsibleParty")
					XML.OpenBranch("AccountNumber")
					XML.CloseBranch()
					XML.CloseBranch()
					XML.CloseBranch()
					XML.CloseBranch()

					XML.AddTag("DocumentContent", "NON_DOCUMENTS")
					' A currency of GBP is sent as UKL, while a currency such as EUR is passed
					' unchanged.
					Dim Currency As String = Rec.Invoice.Currency.Replace("GBP", "UKL")

					XML.OpenBranch("CustomsValue")
					XML.AddTag("Currency", Currency)
					XML.AddTag("Amount", Rec.Invoice.Total)
					XML.CloseBranch()

					XML.OpenBranch("CommercialInvoice")
					XML.AddTag("Purpose", "SOLD")
					XML.AddTag("TermsOfSale", "DAP")
					XML.CloseBranch()


					' Adds one Commodities entry per invoice item, using the item cost as both
					' unit price and customs value.
					For Each itm As ItemStruct In Rec.Invoice.Items
						XML.OpenBranch("Commodities")
						XML.AddTag("NumberOfPieces", itm.Quantity)
						XML.AddTag("Description", itm.Title)
						XML.AddTag("CountryOfManufacture", itm.Origin)
						XML.OpenBranch("Weight")
						XML.AddTag("Units", "KG")
						XML.AddTag("Value", itm.Weight)
						XML.CloseBranch()
						XML.AddTag("Quantity", itm.Quantity)
						XML.AddTag("QuantityUnits", "EA")
						XML.OpenBranch("UnitPrice")
						XML.AddTag("Currency", Currency)
						XML.AddTag("Amount", itm.Cost)
						XML.CloseBranch()

						XML.OpenBranch("CustomsValue")
						XML.AddTag("Currency", Currency)
						XML.AddTag("Amount", itm.Cost)
						XML.CloseBranch()
						XML.CloseBranch()
					Next
					' Closes CustomsClearanceDetail.
					XML.CloseBranch()
				End If

				XML.OpenBranch("LabelSpecification")
				XML.AddTag("LabelFormatType", "COMMON2D")
				XML.AddTag("ImageType", "PNG")
				XML.AddTag("LabelStockType", "PAPER_4X6")
				XML.CloseBranch()
				' MasterTid holds the tracking number returned for the first parcel.
				If d > 1 Then
					' Fedex require Master Tracking Number for each subsequent label which is the first in the batch
					XML.OpenBranch("MasterTrackingId")
					XML.AddTag("TrackingNumber", MasterTid)
					XML.CloseBranch()
				End If
				XML.AddTag("PackageCount", Rec.Carrier.NumParcels)
				XML.OpenBranch("RequestedPackageLineItems")
				XML.AddTag("SequenceNumber", d)
				XML.OpenBranch("Weight")
				XML.AddTag("Units", "KG")
				XML.AddTag("Value", .Weight)
				XML.CloseBranch()
				XML.OpenBranch("Dimensions")
				XML.AddTag("Length", .Depth.ToCD(1D))
				XML.AddTag("Width", .Width.ToCD(1D))
				XML.AddTag("Height", .Height.ToCD(1D))
				XML.AddTag("Units", "CM")
				XML.CloseBranch()
				XML.OpenBranch("CustomerReferences")
				XML.AddTag("CustomerReferenceType", "CUSTOMER_REFERENCE")
				XML.AddTag("Value", Initial(Rec.SaleID))
				XML.CloseBranch()

				XML.OpenBranch("SpecialServicesRequested")
				XML.AddTag("SpecialServiceTypes", "SIGNATURE_OPTION")
				XML.OpenBranch("SignatureOptionDetail")
				' An empty or NONE format requests no signature. Any other value is passed through
				' as the signature option type.
				If Rec.Carrier.FormatName = "" Or Rec.Carrier.FormatName = "NONE" Then
					XML.AddTag("OptionType", "NO_SIGNATURE_REQUIRED")
				Else
					XML.AddTag("OptionType", Rec.Carrier.FormatName)
				End If
				XML.CloseBranch()
				XML.CloseBranch()

				XML.CloseBranch()
				XML.CloseBranch()
			End With

			XML.CloseBranch()
			XML.CloseSOAP()

			DemandReq.Header = "Content-Type: text/xml"
			DemandReq.Header = "Accept: text/xml"
			rply = DemandReq.PostData(EndPoint, XML.ToString)
			' A reply containing >ERROR< stops the loop, so parcels after a failed one are never
			' requested. An authentication failure gets a fixed message; other errors get the text
			' of the first Message element.
			If rply.Contains(">ERROR<") Then
				If rply.Contains("Authentication Failed") Then
					Rec.Carrier.LabelError = "Authentication Failed"
				Else
					Rec.Carrier.LabelError = Mid(rply, "<Message>", "</Message>")
				End If
				Exit For
			End If

			Dim tid As String = Mid(rply, "<TrackingNumber>", "</TrackingNumber>")
			' Only the first parcel's number becomes the master id for the parcels after it.
			If d = 1 Then MasterTid = tid
			' Label names follow the parcel number, so parcel 2 gives the match id followed by
			' _002. Each parcel overwrites the previous name on the record.
			Rec.Carrier.Label = $"{Rec.MatchID}_{d:000}"

			' A failed save sets LabelError, but the loop still goes on to the next parcel.
			If SaveLabel(Mid(rply, "<Image>", "</Image>"), tid, Rec.Carrier.Label) Then
				Rec.Carrier.TrackNo = tid
			Else
				Rec.Carrier.LabelError = "Error saving label from Fedex"
			End If

		Next

	End Sub
	

	''' <summary>
	''' Reads the FedexAPI_1 section, with the key and password read through Ini.Enc. The Test flag,
	''' false by default, selects the beta endpoint.
	''' </summary>
	Friend Sub StartFedexLabels()
		If Ini.SectionExists("FedexAPI_1") Then
			Account = Ini.Str("FedexAPI_1", "Account")
			Meter = Ini.Str("FedexAPI_1", "Meter")
			Key = Ini.Enc("FedexAPI_1", "Key")
			Pass = Ini.Enc("FedexAPI_1", "Pass")
			If Ini("FedexAPI_1", "Test", False) Then
				EndPoint = "https://wsbeta.fedex.com:443/web-services"
			Else
				EndPoint = "https://ws.fedex.com:443/web-services"
			End If
		End If
	End Sub

	''' <summary>
	''' Decodes the base64 label into an image and saves it under Name with the tracking id. Bad
	''' base64 or image data is logged, and the function returns the default False.
	''' </summary>
	Private Function SaveLabel(Data As String, TrackId As String, Name As String) As Boolean

		Try
			Using ms As New MemoryStream(Convert.FromBase64String(Data))

				Return SaveCarrierImage(Image.FromStream(ms), Name, TrackId)

			End Using

		Catch ex As Exception
			WriteCatch(ex, "")
		End Try
	End Function

End Module
