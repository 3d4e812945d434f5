' Adapts the MyHermes web pages in the embedded Gecko browser to the carrier interface. Page URLs,
' titles and elements decide which actions apply. Export writes the selected records into the
' autohermes.csv format, and ClickUpload waits until that file name appears on the page. GetLabels
' hands the print link to RecordTab for PDF download. GetTracking fetches a detail page for each
' checked parcel to read its barcode before passing the matches to RecordTab.ImportTrackIds.
Imports Gecko, Gecko.DOM

Friend Class MyHermesWeb
	Implements CarrierMod.ICarrier

	''' <summary>
	''' True when either print control is present; otherwise the default False.
	''' </summary>
	Friend Function CanImport(Web As FXBrowser) As Boolean Implements CarrierMod.ICarrier.CanImport
		If GeckoMod.XPath(Web.Document, "//div[@id='print-selected-small']") IsNot Nothing Then Return True
		If GeckoMod.XPath(Web.Document, "//em[@class='fa fa-print']") IsNot Nothing Then Return True
	End Function

	Friend Function CanTrack(Web As FXBrowser) As Boolean Implements CarrierMod.ICarrier.CanTrack
		Return Web.Url.ToString.Contains("/active?")
	End Function

	Friend Function CanUpload(Web As FXBrowser) As Boolean Implements CarrierMod.ICarrier.CanUpload
		Return Web.Url.ToString.EndsWith("csv-browse")
	End Function

	Public Function Click(Web As FXBrowser, e As DomMouseEventArgs) As Boolean Implements CarrierMod.ICarrier.Click
		If Web.Document.ActiveElement IsNot Nothing Then
			With Web.Document.ActiveElement
				' And evaluates both sides, so both the name and the id must match.
				If .GetAttribute("name") = "csvFile" And .Id = "file-upload" Then Return True
				If .GetAttribute("accept") = ".csv" Then Return True
			End With
		End If
	End Function

	Friend Function ClickBrowse(Web As FXBrowser) As Boolean Implements CarrierMod.ICarrier.ClickBrowse
		' The trailing space is part of the button text, which XPath compares exactly.
		GeckoMod.XPath(Web.Document, "//button[text()='Browse files ']").Click()
		Return True
	End Function

	Friend Function ClickUpload(Web As FXBrowser) As Boolean Implements CarrierMod.ICarrier.ClickUpload
		' The upload link is clicked only once the page lists autohermes.csv, the same name
		' Filename gives the export.
		If GeckoMod.XPath(Web.Document, "//strong[text()='autohermes.csv']") IsNot Nothing Then
			GeckoMod.XPath(Web.Document, "//a[text()='Upload ']").Click()
			Return True
		End If
	End Function

	Friend Function Export(CE As CarrierExportCls) As Integer Implements CarrierMod.ICarrier.Export
		On Error Resume Next

		Dim C As New System.Text.StringBuilder
		Dim Address() As String
		Dim Count As Integer

		' The header has eighteen columns; each record below fills them in order across three
		' AppendFormat calls.
		C.AppendLine("Address_line_1,Address_line_2,Address_line_3,Address_line_4,Postcode,First_name,Last_name,Email," &
		             "Weight(Kg),Compensation(£),Signature(y/n),Reference,Contents,Parcel_value(£)," &
		             "Delivery_phone,Delivery_safe_place,Delivery_instructions,Service")

		For Each rec In CE.Records
			If rec.Carrier.Export = "MyHermes" Then
				If CE.SaveAll OrElse rec.Carrier.Saved = False Then
					' Elements 1 to 5 of the carrier lines fill the four address columns and the
					' postcode; element 0 is not written.
					Address = Fmt.CarrierLines(rec.Delivery.Address)
					C.AppendFormat("""{0}"",""{1}"",""{2}"",""{3}"",""{4}"",""{5}"",""{6}""," _
						& "", CsvQuote(Address(1)), CsvQuote(Address(2)), CsvQuote(Address(3)), CsvQuote(Address(4)), CsvQuote(Address(5)), CsvQuote(rec.Delivery.FirstName), CsvQuote(rec.Delivery.LastName))
					' A Postable format code writes "p" in the weight column instead of the
					' weight.
					C.AppendFormat("""{0}"",""{1}"",""{2}"",""{3}""," _
						& "", rec.Delivery.Email, If(rec.Carrier.FormatCode = "Postable", "p", rec.Carrier.Weight), rec.Carrier.Service, rec.Carrier.FormatName)
					' By position, this fills Reference through Service: the invoice total goes in
					' Parcel_value, the safe place is empty, and buyer notes are cut to 255
					' characters and then quote-escaped.
					C.AppendFormat("""{0}"",""{1}"",""{2}"",""{3}"",""{4}"",""""," _
						& """{5}""", ShipRef(rec), rec.Carrier.Account, rec.Invoice.Total, ShipPhone(rec.Delivery, False), CsvQuote(MaxLength(ShipNote(rec.BuyerNotes1, ""), 255, False)), rec.Carrier.FormatCode)
					C.AppendLine()

					Count += 1
				End If
			End If
		Next
		' Unlike Click & Drop, the third argument to ExportCarrierFile is fixed at False.
		If Count Then If ExportCarrierFile(CE, C, False) Then Return Count
	End Function

	''' <summary>
	''' Convert.ToString turns Nothing into an empty string, and each quote is doubled (a"b becomes
	''' a""b). The surrounding quotes are added by the format strings in Export.
	''' </summary>
	Friend Shared Function CsvQuote(Value As Object) As String
		Return Convert.ToString(Value).Replace("""", """""")
	End Function

	Friend Function Filename() As String Implements CarrierMod.ICarrier.Filename
		Return FileMod.CarrierFolder & "autohermes.csv"
	End Function

	Friend Function GetCarrier(Web As FXBrowser) As Boolean Implements CarrierMod.ICarrier.GetCarrier
		If Web.DocumentTitle = "Your shipments - Hermes" Then
			' If the page does not already show 100 per page, the first link with the text 100 is
			' clicked. Both shipment and import pages count as this carrier.
			If GeckoMod.InnerText(GeckoMod.XPath(Web.Document, "//input[@id='perPage_btn']")) <> "100" Then
				For Each element In Web.Document.GetElementsByTagName("a")
					If GeckoMod.InnerText(element) = "100" Then
						element.Click()
						Exit For
					End If
				Next
			End If
			Return True
		ElseIf Web.DocumentTitle = "Import shipments - Hermes" Then
			Return True
		End If
	End Function

	Public Function GetLabels(Web As FXBrowser) As Boolean Implements CarrierMod.ICarrier.GetLabels
		On Error Resume Next

		Dim printSelected As GeckoHtmlElement

		printSelected = GeckoMod.XPath(Web.Document, "//a[@id='print-selected-small']")
		' A disabled print link means no parcels are selected; otherwise its href is downloaded
		' and extracted to myhermes.pdf in the carrier folder.
		If printSelected.GetAttribute("disabled") = "disabled" Then
			Msg.Show("There are no parcels selected. Select the parcels for the labels you want to import")
		Else
			RecordTab.DownloadExtractPDF(GeckoMod.DOMAnchor(printSelected).Href, CarrierFolder & "myhermes.pdf")
		End If
	End Function

	''' <summary>
	''' Cleared at the start of each GetTracking, so it holds only the parcels from the latest call.
	''' </summary>
	Private TrackList As New List(Of InsertTrackingCls.InfoStruct)

	Public Function GetTracking(Web As FXBrowser) As Boolean Implements CarrierMod.ICarrier.GetTracking
		On Error Resume Next

		TrackList.Clear()
		Dim Info As InsertTrackingCls.InfoStruct
		Dim Tracking As InsertTrackingCls

		For Each chk As GeckoInputElement In GeckoMod.XPathAll(Web.Document, "//input[@ng-model='parcel.selected']")
			If chk.Checked Then
				' The item id is the last hyphen-separated part of the checkbox id, and one detail
				' page is downloaded for each checked parcel.
				Dim DetailUrl As String = "https://www.myhermes.co.uk/customer/view-order-item.html?itemId=" & chk.Id.Split("-").Last

				' Three levels up from the checkbox is its table row; the match id is that row's
				' sixth cell.
				Info.MatchID = GeckoMod.XPath(chk, "../../../td[6]").TextContent
				' The barcode is taken from the downloaded page between the Barcode header and the
				' next cell end, with the cell tag removed and whitespace trimmed.
				Info.TrackID = Mid(InternetMod.DownloadText(DetailUrl, True), "<th>Barcode</th>", "</td>").Replace("<td>", "").Trim
				TrackList.Add(Info)

				' Lets the UI process pending messages between the blocking downloads.
				Application.DoEvents()
			End If

		Next

		Tracking = New InsertTrackingCls
		With Tracking
			' Match type is set to Record here, while Click & Drop leaves it at its default.
			.Type = InsertTrackingCls.MatchEnum.Record
			.Info = TrackList.ToArray()
			.Name = Name()
		End With
		RecordTab.ImportTrackIds(Tracking)
	End Function

	Friend Function Name() As String Implements CarrierMod.ICarrier.Name
		Return "MyHermes"
	End Function

	Friend Function WaitUpload(Web As FXBrowser) As Boolean Implements CarrierMod.ICarrier.WaitUpload
		' Returns True once the cart icon is on the page.
		Return GeckoMod.XPath(Web.Document, "//em[@class='fa fa-shopping-cart']") IsNot Nothing
	End Function
End Class
