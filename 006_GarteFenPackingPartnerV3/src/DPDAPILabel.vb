' Books a DPD shipment for one order record and saves the returned label as images. StartDPDLabels
' loads the account credentials from the INI file. CreateDPDLabel then gets a session token, posts
' the JSON that GetDPDJson builds from the record, and asks for the new shipment's label as HTML.
' The token is kept in the module and reused. SaveLabel renders that HTML in an off-screen browser
' and saves one image per top-level element. Results go back onto the record: TrackNo and Label on
' success, LabelError otherwise.
Imports System.Windows.Forms
Imports System.Text
Imports System.Drawing.Imaging
Imports System.Drawing

Friend Module DPDAPILabel
	
	''' <summary>
	''' StartDPDLabels fills these credentials. They must be loaded before the first login, because
	''' GetSessionLogin builds the Basic authorization and the GEOClient value from them.
	''' </summary>
	Dim Acct As String
	Dim User As String
	Dim Pass As String
	Dim Client As String
	''' <summary>
	''' Holds the token from the login reply. While it is non-empty, GetSessionLogin skips the
	''' login, so one token serves every later label in this module.
	''' </summary>
	Dim Session As String
	
	Dim EndParcel As String = "https://api.dpd.co.uk/shipping/shipment"
	''' <summary>
	''' The {bc} placeholder is replaced by the shipmentId returned when the shipment is created.
	''' </summary>
	Dim EndLabel As String = "https://api.dpd.co.uk/shipping/shipment/{bc}/label/"
	
	''' <summary>
	''' Runs login, create shipment, fetch label and save images in that order. Rec is passed by
	''' reference so the results land on the caller's record.
	''' </summary>
	Friend Sub CreateDPDLabel(ByRef Rec As RecordStruct)
		' Any error is logged and recorded in LabelError, and no later steps run.
		On Error GoTo EH
		
		If GetSessionLogin() Then
			
			Dim Data As String = GetDPDJson(Rec)
			DemandReq.Header = "Content-Type: application/json"
			DemandReq.Header = "Accept: application/json"
			DemandReq.Header = "GEOClient: " & Client
			DemandReq.Header = "GEOSession: " & Session
			
			Data = DemandReq.PostData(EndParcel, Data)
			' A reply starting with "Error: " is treated as a failed request. The text from ": "
			' up to the first line break becomes the error.
			If Data.StartsWith("Error: ") Then
				Rec.Carrier.LabelError = Mid(Data, ": ", vbCrLf)
			Else
				
				' A reply that mentions errorMessage carries DPD's own error, and its obj and
				' errorMessage values are joined as "obj: message".
				If Data.Contains("errorMessage") Then
					Rec.Carrier.LabelError = $"{JsonValue(Data, "obj")}: {JsonValue(Data, "errorMessage")}"
				Else
					Dim bc As String = JsonValue(Data, "shipmentId")
					' The tracking number is taken as the text between the first [" and the next
					' quote in the reply.
					Dim TrackNo As String = Mid(Data, "[""", """")
					' The label is requested as HTML, and only a reply beginning with <div is
					' treated as a label.
					DemandReq.Header = "Accept: text/html"
					Data = DemandReq.GetData(EndLabel.Replace("{bc}", bc))
					If Data.StartsWith("<div") Then
						' SaveLabel writes the saved image name into Rec.Carrier.Label. TrackNo is
						' set only once every image has been saved.
						If SaveLabel(Data, Rec.MatchID, TrackNo, Rec.Carrier.Label) Then
							Rec.Carrier.TrackNo = TrackNo
						Else
							Rec.Carrier.LabelError = "Saving label from DPD"
						End If
					Else
						Rec.Carrier.LabelError = "Downloading label from DPD"
					End If
				End If
			End If
		Else
			Rec.Carrier.LabelError = "Getting Session Token"
		End If
		Exit Sub
		
EH:
		Rec.Carrier.LabelError = "Creating label from DPD: " & Err.Description
		WriteError("CreateDPDLabel")
		Exit Sub
	End Sub
	
	''' <summary>
	''' Builds the shipment request as JSON. Index 0 of Line is the organisation, and indexes 1 to 5
	''' are street, locality, town, county and postcode. Customs sections are added only for CN22
	''' records. The function is Public so the DPD Local module can send the same body.
	''' </summary>
	Public Function GetDPDJson(Rec As RecordStruct) As String

		Dim Line As String()
		Line = Fmt.Carrierlines(Rec.Delivery.Address)

		Dim IsCN22 As Boolean = Rec.IsCN22

		Dim JSON As New JSONBuilder
		JSON.AddPair("jobId", Nothing)
		JSON.AddPair("collectionOnDelivery", False)

		If IsCN22 Then
			JSON.AddPair("generateCustomsData", "Y")

			JSON.OpenBrace("invoice")
			JSON.AddPair("countryOfOrigin", APISender.ISOCountry)
			JSON.AddPair("invoiceCustomsNumber", "")
			JSON.AddPair("invoiceExportReason", "01")
			' Only an export term of exactly "DAP" is sent as DAP. Any other value, including an
			' empty one, becomes DT1.
			If Rec.Carrier.ExportTerm = "DAP" Then
				JSON.AddPair("invoiceTermsOfDelivery", "DAP")
			Else
				JSON.AddPair("invoiceTermsOfDelivery", "DT1")
			End If
			JSON.AddPair("invoiceReference", Initial(Rec.SaleID))
			JSON.AddPair("invoiceType", 2)
			JSON.AddPair("shippingCost", Rec.Invoice.Carriage)

			JSON.OpenBrace("invoiceShipperDetails")
			JSON.OpenBrace("contactDetails")
			JSON.AddPair("contactName", APISender.Name)
			JSON.AddPair("telephone", APISender.Phone)
			JSON.CloseBrace()

			JSON.OpenBrace("address")
			JSON.AddPair("organisation", APISender.Company)
			JSON.AddPair("street", APISender.Address1)
			JSON.AddPair("locality", APISender.Address2)
			JSON.AddPair("town", APISender.City)
			JSON.AddPair("county", APISender.County)
			JSON.AddPair("postcode", APISender.PostCode)
			JSON.AddPair("countryCode", APISender.ISOCountry)
			JSON.CloseBrace()
			JSON.AddPair("valueAddedTaxNumber", APICustoms.VATNo)
			JSON.AddPair("eoriNumber", APICustoms.EORI)
			JSON.AddPair("pidNumber", "")
			JSON.CloseBrace()

			JSON.OpenBrace("invoiceDeliveryDetails")
			JSON.OpenBrace("contactDetails")
			JSON.AddPair("contactName", Rec.Delivery.Name)
			JSON.AddPair("telephone", ShipPhone(Rec.Delivery, True))
			JSON.CloseBrace()

			JSON.OpenBrace("address")
			JSON.AddPair("organisation", Rec.Delivery.Company)
			JSON.AddPair("street", Line(1))
			JSON.AddPair("locality", Line(2))
			JSON.AddPair("town", Line(3))
			JSON.AddPair("county", Line(4))
			JSON.AddPair("postcode", Line(5))
			JSON.AddPair("countryCode", Rec.Delivery.ISO2)
			JSON.CloseBrace()
			JSON.CloseBrace() ' Del
			JSON.CloseBrace() ' Inv
		End If

		' Only the date part of SendDate is used; the time is always sent as 12:00:00.
		JSON.AddPair("collectionDate", Rec.Carrier.SendDate.ToString("yyyy-MM-ddT12:00:00"))
		JSON.AddPair("consolidate", False)

		JSON.OpenArray("consignment")
		JSON.OpenBrace(Nothing)
		JSON.AddPair("consignmentNumber", Nothing)
		JSON.AddPair("consignmentRef", Initial(Rec.SaleID))

		JSON.OpenArray("parcel")
		' Every product in every parcel reports this same record-level ItemWeight as its unit
		' weight.
		Dim Weight As Decimal = Rec.ItemWeight
		' Adds one entry per parcel, numbered from 1, and each entry repeats the full item list.
		' With Parcels at 0 the array stays empty.
		For d As Integer = 1 To Rec.Carrier.Parcels
			JSON.OpenBrace(Nothing)

			JSON.AddPair("packageNumber", d)
			JSON.OpenArray("parcelProduct")
			For Each Item As ItemStruct In Rec.Invoice.Items
				JSON.OpenBrace(Nothing)
				JSON.AddPair("countryOfOrigin", Item.Origin)
				JSON.AddPair("numberOfItems", Item.Quantity)
				JSON.AddPair("productCode", "")
				JSON.AddPair("productItemsDescription", Item.Title)
				JSON.AddPair("productTypeDescription", Item.HSName)
				JSON.AddPair("productHarmonisedCode", Item.HSCode)
				JSON.AddPair("unitWeight", Weight)
				JSON.AddPair("unitValue", Item.Cost)
				JSON.CloseBrace()
			Next
			JSON.CloseArray() ' product
			JSON.CloseBrace() ' parcel
		Next
		JSON.CloseArray() ' parcel

		JSON.OpenBrace("collectionDetails")
		JSON.OpenBrace("contactDetails")
		JSON.AddPair("contactName", APISender.Name)
		JSON.AddPair("telephone", APISender.Phone)
		JSON.CloseBrace()

		JSON.OpenBrace("address")
		JSON.AddPair("organisation", APISender.Company)
		JSON.AddPair("street", APISender.Address1)
		JSON.AddPair("locality", APISender.Address2)
		JSON.AddPair("town", APISender.City)
		JSON.AddPair("county", APISender.County)
		JSON.AddPair("postcode", APISender.PostCode)
		JSON.AddPair("countryCode", APISender.ISOCountry)
		JSON.CloseBrace()
		JSON.CloseBrace()

		JSON.OpenBrace("deliveryDetails")
		JSON.OpenBrace("contactDetails")
		JSON.AddPair("contactName", Rec.Delivery.Name)
		JSON.AddPair("telephone", ShipPhone(Rec.Delivery, True))
		JSON.CloseBrace()

		JSON.OpenBrace("address")
		JSON.AddPair("organisation", Line(0))
		JSON.AddPair("street", Line(1))
		JSON.AddPair("locality", Line(2))
		JSON.AddPair("town", Line(3))
		JSON.AddPair("county", Line(4))
		JSON.AddPair("postcode", Line(5))
		JSON.AddPair("countryCode", Rec.Delivery.ISO2)
		JSON.CloseBrace()

		JSON.OpenBrace("notificationDetails")
		' Customs shipments always get both email and mobile notification. Otherwise FormatName
		' chooses Both, Text or Email, and any other value leaves notificationDetails empty.
		If Rec.Carrier.FormatName = "Both" Or IsCN22 Then
			JSON.AddPair("email", ShipEmail(Rec.Delivery.Email, True))
			JSON.AddPair("mobile", ShipPhone(Rec.Delivery, True))
		ElseIf Rec.Carrier.FormatName = "Text" Then
			JSON.AddPair("mobile", ShipPhone(Rec.Delivery, True))
		ElseIf Rec.Carrier.FormatName = "Email" Then
			JSON.AddPair("email", ShipEmail(Rec.Delivery.Email, True))
		End If
		JSON.CloseBrace()

		' Closes deliveryDetails, so the pairs that follow belong to the consignment object.
		JSON.CloseBrace()

		JSON.AddPair("networkCode", ExportCode(Rec.Carrier))
		JSON.AddPair("numberOfParcels", Rec.Carrier.Parcels)
		' The total weight is raised to at least 0.1: a weight of 0 goes out as 0.1, while 2.5
		' stays 2.5.
		JSON.AddPair("totalWeight", Math.Max(System.Convert.ToDouble(Rec.Carrier.Weight), 0.1))
		JSON.AddPair("shippingRef1", Initial(Rec.SaleID))
		JSON.AddPair("deliveryInstructions", ShipNote(Rec.BuyerNotes1, "").MaxLength(50, True))
		JSON.AddPair("liabilityValue", 0)
		JSON.AddPair("liability", False)

		If IsCN22 Then
			JSON.AddPair("customsValue", Rec.Invoice.Total)
			JSON.AddPair("customsCurrency", Rec.Invoice.Currency)
			JSON.AddPair("parcelDescription", "Sale Goods")
			' A non-empty IOSS number is sent as the destination tax id with VAT marked as paid.
			' Without one, the id is empty and vatPaid is N.
			If Rec.Invoice.IOSSNumber > "" Then
				JSON.AddPair("shippersDestinationTaxId", Rec.Invoice.IOSSNumber)
				JSON.AddPair("vatPaid", "Y")
			Else
				JSON.AddPair("shippersDestinationTaxId", "")
				JSON.AddPair("vatPaid", "N")
			End If
		End If

		' Closes the single consignment object and the array opened before the parcels.
		JSON.CloseBrace()
		JSON.CloseArray()
		Return JSON.ToString(True)
	End Function
	
	''' <summary>
	''' Returns True at once if a token is already held. Otherwise it posts an empty login with
	''' Basic credentials and keeps the geoSession value. An empty value gives False, and the next
	''' call tries the login again.
	''' </summary>
	Private Function GetSessionLogin() As Boolean
		If Session = "" Then
			DemandReq.Header = "Content-Type: application/json"
			DemandReq.Header = "Accept: application/json"
			DemandReq.Header = "Authorization: Basic " & $"{User}:{Pass}".ToBase64UTF
			Dim rply As String = DemandReq.PostData("https://api.dpd.co.uk/user/?action=login", "")
			Session = JsonValue(rply, "geoSession")
			Client = $"{User}/{Acct}"
			Return Session > ""
		End If
		Return True
	End Function
	
	''' <summary>
	''' Renders the label HTML in an 800 by 1200 browser at 200 percent zoom and saves one image per
	''' child element of the body. Name is set to each image name in turn, so after success it holds
	''' the last one. On an exception the error is logged and the function returns the default
	''' False.
	''' </summary>
	Public Function SaveLabel(Data As String, Luid As String, TrackId As String, ByRef Name As String) As Boolean
		Try
			Using wbr As New WebBrowser With {
				.ScrollBarsEnabled = False,
				.Size = New Size(800, 1200)}

				LoadBrowser(wbr, Data.Replace("&nbsp;", ""))
				SetScreenZoom(wbr, 200)

				For x As Integer = 1 To wbr.Document.Body.Children.Count
					Name = $"{Luid}_{x:000}"
					' Each image is drawn from a vertical offset of 800 pixels times the index
					' minus one, so the third element starts at 1600.
					If Not SaveCarrierImage(DrawImage(wbr, 800 * (x - 1)), Name, TrackId) Then
						' On failure, Name holds this message instead of an image name.
						Name = $"Failed to save image {x} from PDF"
						Return False
					End If
				Next

				Return True
			End Using
		Catch ex As Exception
			WriteCatch(ex, "")
		End Try
	End Function
	
	''' <summary>
	''' Loads credentials from the DPDAPI_1 section, reading the password through Ini.Enc. If the
	''' section is absent, the fields keep their earlier values.
	''' </summary>
	Friend Sub StartDPDLabels()
		'populate values
		If Ini.SectionExists("DPDAPI_1") Then
			Acct = Ini.Str("DPDAPI_1", "Account")
			User = Ini.Str("DPDAPI_1", "User")
			Pass = Ini.Enc("DPDAPI_1", "Pass")
		End If
	End Sub
	
End Module
