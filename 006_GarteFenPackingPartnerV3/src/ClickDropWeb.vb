''' <summary>
''' Adapts the Click &amp; Drop web pages in the embedded Gecko browser to the carrier interface.
''' URL suffixes and the page title decide which actions apply to the current page. XPath lookups
''' find and click the upload, browse and print controls. Export builds the CSV through the
''' ClicknDropLabel helpers and writes it with ExportCarrierFile. GetTracking reads the order tables
''' and hands the matched tracking numbers to RecordTab.ImportTrackIds.
''' </summary>
Friend Class ClickDropWeb
	Implements CarrierMod.ICarrier

	Public Function CanImport(Web As FXBrowser) As Boolean Implements CarrierMod.ICarrier.CanImport
		Return Web.Url.ToString.EndsWith("/batch-history/")
	End Function

	Public Function CanTrack(Web As FXBrowser) As Boolean Implements CarrierMod.ICarrier.CanTrack
		' Or evaluates both tests; either the orders list or the despatched-orders report enables
		' tracking.
		Return Web.Url.ToString.EndsWith("/orders/") Or Web.Url.ToString.EndsWith("/reports/despatched-orders/")
	End Function

	Public Function CanUpload(Web As FXBrowser) As Boolean Implements CarrierMod.ICarrier.CanUpload
		Return Web.Url.ToString.EndsWith("orders/import/") AndAlso GeckoMod.XPath(Web.Document, "//button[text()='Upload a file']") IsNot Nothing
	End Function

	Public Function Click(Web As FXBrowser, e As Gecko.DomMouseEventArgs) As Boolean Implements CarrierMod.ICarrier.Click
		On Error Resume Next

		With Web.Document
			With DirectCast(.ActiveElement, Gecko.GeckoElement)
				' Returns True only for a click on the element that opens the upload dialog, and
				' only when it lands less than 200 pixels from the left edge; every other click
				' returns the default False.
				If .GetAttribute("ng-click") = "vm.openUploadDialog()" Then
					If e.ClientX < 200 Then Return True
				End If
			End With
		End With
	End Function

	Public Function ClickBrowse(Web As FXBrowser) As Boolean Implements CarrierMod.ICarrier.ClickBrowse
		' The file input exists only after the upload dialog is open, so the dialog button is
		' clicked first when the input is absent.
		If GeckoMod.XPath(Web.Document, "//input[@name='uploadedFile']") Is Nothing Then
			GeckoMod.XPath(Web.Document, "//button[text()='Upload a file']").Click()
		End If

		GeckoMod.XPath(Web.Document, "//input[@name='uploadedFile']").Click()
		Return True
	End Function

	Public Function ClickUpload(Web As FXBrowser) As Boolean Implements CarrierMod.ICarrier.ClickUpload
		With GeckoMod.XPath(Web.Document, "//button[text()='Upload file']")
			' The button is clicked only while it has no disabled attribute; otherwise the
			' function returns the default False.
			If .GetAttribute("disabled") Is Nothing Then
				.Click()
				Return True
			End If
		End With
	End Function

	Public Function Export(CE As CarrierExportCls) As Integer Implements CarrierMod.ICarrier.Export
		On Error Resume Next

		Dim C As New System.Text.StringBuilder
		Dim Count As Integer

		ClicknDropLabel.AddCnDHeader(C)

		If CE.ForMapping Then
			' For mapping, one empty row is added with as many commas as the header holds, so it
			' has the header's field count; a header "a,b,c" has two commas and gives ",,", which
			' is three empty fields.
			C.Append(New String(","c, C.ToString.Where(Function(ch) ch = ",").Count))
			Count = 1
		Else
			For Each rec In CE.Records
				If rec.Carrier.Export = "Click & Drop" Then
					' A record is exported when SaveAll is set or the record has not been saved
					' yet.
					If CE.SaveAll OrElse rec.Carrier.Saved = False Then
						ClicknDropLabel.AddCnDRecord(rec, CE.SendDate, C)
						Count += 1
					End If
				End If
			Next rec
		End If

		' A nonzero Count converts to True. Count is returned only if ExportCarrierFile succeeds,
		' otherwise 0. The third argument is the Click & Drop "UTF8" ini value, which defaults to
		' True.
		If Count Then If ExportCarrierFile(CE, C, PublicMod.Ini("Click & Drop", "UTF8", True)) Then Return Count
	End Function

	Public Function Filename() As String Implements CarrierMod.ICarrier.Filename
		Return CarrierFolder & "clickndrop.csv"
	End Function

	''' <summary>
	''' Holds one running total per format name, for use by AddWeight.
	''' </summary>
	Private Structure TotalsStruct
		Dim Name As String
		Dim Weight As Decimal
		Dim Count As Integer
	End Structure

	Private Sub AddWeight(FormatName As String, Weight As Decimal, Parcels As Integer, ByRef Totals() As TotalsStruct)
		On Error Resume Next

		' Under VB string comparison, FormatName > "" is true for any non-empty name, and Nothing
		' counts as empty, so blank names add nothing.
		If FormatName > "" Then
			For Index As Integer = 0 To UBound(Totals)
				With Totals(Index)
					If .Name = FormatName Then
						.Count += Parcels
						.Weight += Weight
						Return
					End If
				End With
			Next

			' A new name goes into a new slot at the old length: with two totals, UB is 2, and
			' Totals(2) receives the name, parcels and weight.
			Dim UB As Integer = Totals.Length
			ExtensionMod.Resize(Totals, UB, False)
			With Totals(UB)
				.Name = FormatName
				.Count = Parcels
				.Weight = Weight
			End With
		End If
	End Sub

	Public Function GetCarrier(Web As FXBrowser) As Boolean Implements CarrierMod.ICarrier.GetCarrier
		On Error Resume Next

		' With Resume Next, an error reading the title leaves the function returning False.
		Return Web.Document.Title.EndsWith("Click & Drop")
	End Function

	Public Function GetLabels(Web As FXBrowser) As Boolean Implements CarrierMod.ICarrier.GetLabels
		On Error Resume Next

		' Val reads the leading number of the tray text. Labels are fetched only when it is
		' exactly 1, by clicking Print or Generate labels on the first checked row.
		Dim Pages As Double = Val(GeckoMod.XPath(Web.Document, "//h5[starts-with(@class,'tray-text')]").TextContent)

		If Pages = 1 Then
			For Each row In GeckoMod.XPathAll(Web.Document, "//tr[@class='sf-grid__row toggle']")
				If GeckoMod.DOMInput(GeckoMod.XPath(row, "td[1]/descendant::input")).Checked Then
					GeckoMod.XPath(row, "descendant::button[text()='Print' or text()='Generate labels']").Click()
					GeckoFile.AutoImport = True
					Return True
				End If
			Next
		Else
			Msg.Show("Please select one label batch to download")
		End If
	End Function

	Public Function GetTracking(Web As FXBrowser) As Boolean Implements CarrierMod.ICarrier.GetTracking
		Dim InfoList As New List(Of InsertTrackingCls.InfoStruct)
		Dim Info As New InsertTrackingCls.InfoStruct
		Dim Row As Gecko.GeckoHtmlElement
		Dim MatchIndex As Integer
		Dim TrackIndex As Integer

		Row = GeckoMod.XPath(Web.Document, "//thead[@class='sf-grid__header']/..")
		' XPath td positions start at 1, so each column index is shifted by one; TrackIndex > 0 is
		' the test that the tracking column was found.
		MatchIndex = GeckoMod.ColumnIndex(Row, "Channel reference") + 1
		TrackIndex = GeckoMod.ColumnIndex(Row, "Tracking number") + 1

		If TrackIndex > 0 Then
			Dim Tracking As InsertTrackingCls

			' Each main table is read as one order, taking its reference and tracking cells from
			' that table's body row.
			For Each tr In GeckoMod.XPathAll(Web.Document, "//table[@class='sf-grid__main-table']")
				Info.MatchID = GeckoMod.XPath(tr, $"tbody/tr/td[{MatchIndex}]").TextContent
				Info.TrackID = GeckoMod.XPath(tr, $"tbody/tr/td[{TrackIndex}]").TextContent
				InfoList.Add(Info)
			Next

			Tracking = New InsertTrackingCls
			With Tracking
				.Info = InfoList.ToArray
				.Name = Name()
			End With
			RecordTab.ImportTrackIds(Tracking)
		Else
			Msg.Show("Please make sure the Tracking number column is visible")
		End If
	End Function

	Public Function Name() As String Implements CarrierMod.ICarrier.Name
		Return "Click & Drop"
	End Function

	Public Function WaitUpload(Web As FXBrowser) As Boolean Implements CarrierMod.ICarrier.WaitUpload
		Return GeckoMod.XPath(Web.Document, "//div[@class='modal-content']") Is Nothing
	End Function
End Class
