''' <summary>
''' Converts one JSON sale into a RecordStruct and keeps a map from channel names to platform ids,
''' alongside text formatting helpers that run scripts in a hidden browser control. ExtractRecord
''' parses the JSON and fills buyer, addresses, items and invoice totals. It then applies
''' channel-specific changes, runs SetExpressFields and passes the record through
''' Express_RecordExtracted. AddPlatformId fills the channel map from "name#id" strings, which
''' GetPlatformID and ChannelName then read. StartFormatter must run before any Formatting member,
''' since every one of them uses the browser it creates. Text moves in and out of the page through
''' window.name, and calls made from other threads are sent to the browser's thread with Invoke.
''' </summary>
Module Express
	''' <summary>
	''' The file name is appended with no separator added, so ExpressFolder must end with its own
	''' separator for the file to sit inside it.
	''' </summary>
	Friend ReadOnly Property ExprFile() As String
		Get
			Return String.Format("{0}express.records", ExpressFolder)
		End Get
	End Property
	Structure ExpressAccountStruct
		Implements IComparable(Of ExpressAccountStruct)
		Dim Channel As String
		Dim Account As String
		Dim Enabled, Download, Remove As Boolean
		Function Name() As String
			Name = String.Format("{0} - {1}", Channel, Account)
		End Function
		''' <summary>
		''' Sorting compares the "Channel - Account" text, so accounts of the same channel end up
		''' next to each other.
		''' </summary>
		Public Function CompareTo(other As ExpressAccountStruct) As Integer Implements IComparable(Of ExpressAccountStruct).CompareTo
			Return Name.CompareTo(other.Name)
		End Function
	End Structure
	Friend ExpressAccounts As New List(Of ExpressAccountStruct)
	''' <summary>
	''' Keyed by the first word of a channel name; filled only by AddPlatformId.
	''' </summary>
	Dim ChannelIds As New Dictionary(Of String, Integer)
	Dim APITrim() As Char = {"{", "}"}
	Friend Function ExtractRecord(Data As String, ByRef Record As RecordStruct) As Boolean
		' A failing line jumps to L4, which logs it and resumes at the next statement, so a
		' missing key or bad value leaves that field unset and the rest of the record is still
		' filled.
		On Error GoTo L4
		' A doubled backslash before n becomes a single one, so the serializer reads it as a
		' newline escape rather than a literal backslash and n.
		Dim Input = FromJson(Data.Replace("\\n", "\n"))
		Record.Luid = "-"
		Record.Flags = RecordFlagEnum.Express
		Record.BuyerID = CType(Input("BuyerID"), String)
		Record.Channel = CType(Input("Channel"), String)
		' The platform id of the sale's channel goes back with its despatch (p_id).
		Record.PlatformID = GetPlatformID(Record.Channel)
		Record.Stream = Input("Stream").ToString.ToLower
		Record.SellerID = CType(Input("SellerID"), String)
		Record.SaleID = CType(Input("SaleID"), String)
		Record.SaleAlt = CType(Input("SaleAlt"), String)
		Record.SaleRef = CType(Input("SaleRef"), String)
		Record.SaleURL = CType(Input("SaleURL"), String)
		Record.SaleDate = APIDate(Input("SaleDate"))
		Record.PaidDate = APIDate(Input("PaidDate"))
		Record.ShipMethod = CType(Input("ShipMethod"), String)
		Record.BuyerNotes1 = CType(Input("BuyerNote1"), String)
		Record.SellerNotes1 = CType(Input("SellerNote1"), String)
		Record.APIData = Input("APIData").ToString.Trim(APITrim)
		' SendByDate is the only field checked first; any other absent key throws and is skipped
		' through the error handler.
		If Input.ContainsKey("SendByDate") Then Record.SendByDate = APIDate(Input("SendByDate"))
		With Record.Customer
			.Company = Input("CCompany")
			.Name = Input("CName")
			.Email = Input("CEmail")
			.Phone = Input("CPhone")
			.Mobile = Input("CMobile")
			' Lines are added in a fixed order: name, company, five address lines, postcode, then
			' the country as a full name.
			.AddLine(.Name, -1)
			.AddLine(.Company, -1)
			.AddLine(Input("CAddress1"), -1)
			.AddLine(Input("CAddress2"), -1)
			.AddLine(Input("CAddress3"), -1)
			.AddLine(Input("CAddress4"), -1)
			.AddLine(Input("CAddress5"), -1)
			.AddLine(Input("CPostcode"), -1)
			.AddLine(Fmt.CountryName(Input("CCountry"), GarteFen.Extensions.FormatAdd.CountryEnum.Name), -1)
			.Score = Input("CScore")
		End With
		With Record.Delivery
			.Company = Input("DCompany")
			.Name = Input("DName")
			.Email = Input("DEmail")
			.Phone = Input("DPhone")
			.Mobile = Input("DMobile")
			.AddLine(.Name, -1)
			.AddLine(.Company, -1)
			.AddLine(Input("DAddress1"), -1)
			.AddLine(Input("DAddress2"), -1)
			.AddLine(Input("DAddress3"), -1)
			.AddLine(Input("DAddress4"), -1)
			.AddLine(Input("DAddress5"), -1)
			.AddLine(Input("DPostcode"), -1)
			.AddLine(Fmt.CountryName(Input("DCountry"), GarteFen.Extensions.FormatAdd.CountryEnum.Name), -1)
		End With
		' Only the eBay English case can turn this on, reading LotsFromTitle from the "eBay
		' English Collect" section with False as the default.
		Dim AmazonMergedLots = False
		Select Case Record.Channel
			Case "Amazon English"
				If Record.BuyerID = "" Then Record.BuyerID = "No BuyerID"
				Record.APIData = AmazonAPIData(Input)
			Case "eBay English"
				MoveEbayShipCode(Record)
				AmazonMergedLots = Ini("eBay English Collect", "LotsFromTitle", False)
		End Select
		With Record.Invoice
			' Called once per record, before any item of the same channel goes through MapItems.
			LoadMappingList(Record.Channel)
			For Each Item In Input("Items")
				Dim Index = .Items.Extend(1)
				With .Items(Index)
					.Condition = CType(Item("Condition"), String)
					.Comment = CType(Item("Comment"), String)
					.Cost = CType(Item("Price"), Decimal)
					.Custom = CType(Item("Custom"), String)
					.Details = CType(Item("Details"), String)
					.GiftMessage = CType(Item("GiftMessage"), String)
					.GiftOption = CType(Item("GiftOption"), String)
					.Image = CType(Item("ImageURL"), String)
					.Quantity = CType(Item("Quantity"), Decimal)
					.TaxRate = TaxRate(Record.Channel, Item("TaxRate"))
					.Title = CType(Item("Title"), String)
					.Total = CType(Item("Total"), Decimal)
					.Variation = CType(Item("Var"), String)
					' Dimensions are rounded up to whole units, so 12.1 becomes 13.
					.Height = Ceil(Item("Height"))
					.Width = Ceil(Item("Width"))
					.Depth = Ceil(Item("Depth"))
					.Weight = CType(Item("Weight"), Decimal)
				End With
				' AmendLots runs before MapItems, so mapping sees the amended item.
				If AmazonMergedLots Then AmendLots(.Items(Index))
				MapItems(.Items(Index), Record.Channel, Item("Code1"), Item("Code2"), CType(Item("Code3"), String))
			Next
			.Carriage = Input("Carriage")
			.Charge = Input("Chrg")
			.ChargeName = Input("ChrgName")
			.Discount = Input("Disc")
			.DiscountName = Input("DiscName")
			.Total = Input("InvoiceTotal")
			.Currency = Input("Currency")
			.PayType = Input("PayType")
			.PayRef = Input("PayRef")
			.PayUrl = Input("PayUrl")
			.TaxRate = VAT.StdRate
			' Only the first entry of Taxes is read, and only when Taxes is present and not empty.
			If IsIOSS(Input("Taxes")) Then
				.IOSSNumber = Input("Taxes")(0)("id")
				.IOSSType = Input("Taxes")(0)("type")
				.IOSSValue = Input("Taxes")(0)("value")
			End If
		End With
		Select Case Record.Channel
			Case "Fruugo English" : GetIOSSValue(Record)
			Case "Magento English" : GetMagentoExtra(Record)
		End Select
		SetExpressFields(Record)
		' The returned record replaces the local one, and success is judged on it: True whenever
		' its Luid is any non-empty text.
		Record = Express_RecordExtracted(Record)
		Return Record.Luid > ""
L4:
		WriteError("")
		Resume Next
	End Function
	Private Function AmazonAPIData(Sale As Dictionary(Of String, Object)) As String
		' Each item adds "SaleID Code3 Quantity,", so sale 123 with items A×1 and B×2 gives "123 A
		' 1,123 B 2," before TrimList.
		Dim SaleID = Sale("SaleID")
		For Each Item In Sale("Items")
			AmazonAPIData &= String.Format("{0} {1} {2},", SaleID, Item("Code3"), Item("Quantity"))
		Next
		AmazonAPIData = TrimList(AmazonAPIData)
	End Function
	Private Function IsIOSS(Value As Object) As Boolean
		' Count is read late-bound; a non-zero count converts to True, and zero or Nothing gives
		' False.
		Return Not Value Is Nothing AndAlso Value.Count
	End Function
	Private Function TaxRate(Channel As String, Rate As Decimal) As Decimal
		' When the channel's Collect section sets UseTaxRate, every item gets the standard VAT
		' rate instead of the rate sent.
		If Ini(Channel & " Collect", "UseTaxRate", False) Then Return VAT.StdRate Else Return Rate
	End Function
	Friend Sub SetExpressFields(ByRef Record As RecordStruct)
		' PrepareRecord runs first, so the flags and Luid set after it win over whatever it sets.
		PrepareRecord(Record)
		Record.Flags = RecordFlagEnum.Express
		Record.Luid = "-"
		' Records sort by paid time as file time; an unpaid record uses the current time instead.
		If Record.PaidDate.IsBlank Then Record.SortText = Now.ToFileTime Else Record.SortText = Record.PaidDate.ToFileTime
		Record.Status.TrailState = TrailStateEnum.Ready
		Record.Status.TrailDate = DateNow
		SetTrailStatus(Record.Status, Record.TrailID)
	End Sub
	Friend Sub AddPlatformId(Value As String)
		' "Amazon#3" stores Amazon→3; a repeated name keeps its first id, and a value with no "#"
		' throws when Parts(1) is read.
		Dim Parts() = Value.Split("#")
		If Not ChannelIds.ContainsKey(Parts(0)) Then ChannelIds.Add(Parts(0), Parts(1))
	End Sub
	Public Function ChannelName(Id As Integer) As String
		' Linear search that returns the first name holding this id, or "" when none does.
		For Each pair In ChannelIds
			If pair.Value = Id Then Return pair.Key
		Next
		Return ""
	End Function
	Friend Function GetPlatformID(Name As String) As Integer
		' Only the first whitespace-separated word is looked up, so "Amazon English" finds
		' "Amazon"; an unknown name gives 0.
		Name = Name.Split.First
		If ChannelIds.ContainsKey(Name) Then Return ChannelIds(Name) Else Return 0
	End Function
	Public Function Ceil(Number As Decimal) As Integer
		' Rounds towards positive infinity: 2.01 gives 3 and -1.5 gives -1.
		Ceil = Math.Ceiling(Number)
	End Function
End Module
Module Formatting
	Private WB As WebFormatter
	''' <summary>
	''' A JavaScript object literal that is placed straight into each beautifier call.
	''' </summary>
	Private Options As String = "{'indent-size':1,'indent-with-tabs':true,'indent-empty-lines':true}"
	Public Function IndentCSS(Text As String) As String
		Try
			Return Execute($"name=css_beautify(name,{Options})", Text)
		Catch ex As Exception
			Return Text
		End Try
	End Function
	Public Function IndentHTML(Text As String, Optional WrapAttributes As Boolean = False) As String
		Try
			' Wrapping inserts ",'wrap-attributes':'force'" just before the closing brace of the
			' shared options.
			Return Execute($"name=html_beautify(name,{If(WrapAttributes, Options.Replace("}", ",'wrap-attributes':'force'}"), Options)})", Text)
		Catch ex As Exception
			Return Text
		End Try
	End Function
	Public Function IndentJS(Text As String) As String
		Try
			Return Execute($"name=js_beautify(name,{Options})", Text)
		Catch ex As Exception
			Return Text
		End Try
	End Function
	Public Function IndentJSON(Text As String) As String
		Try
			' Indents with two spaces rather than tabs; whenever an exception reaches this catch,
			' the input comes back unchanged.
			Return Execute("name=JSON.stringify(JSON.parse(name),null,2)", Text)
		Catch ex As Exception
			Return Text
		End Try
	End Function
	Public Sub StartFormatter()
		WB = New WebFormatter
	End Sub
	Public Function DecodeEntities(Text As String) As String
		' The body's first child is used as scratch space: setting "&amp;" as HTML and then
		' reading the text gives "&". EncodeEntities does the reverse.
		WB.Document.Body.FirstChild.InnerHtml = Text
		Return WB.Document.Body.FirstChild.InnerText
	End Function
	Public Function EncodeEntities(Text As String) As String
		WB.Document.Body.FirstChild.InnerText = Text
		Return WB.Document.Body.FirstChild.InnerHtml
	End Function
	<System.Runtime.CompilerServices.Extension>
	Public Function ParseHTML(Html As String) As mshtml.IHTMLElement
		' The element is created but never attached to the page, so parsing leaves the document
		' unchanged.
		ParseHTML = WB.Document.CreateElement("parser").DomElement
		ParseHTML.innerHTML = Html
	End Function
	Private Function Execute(Script As String, Text As String) As String
		' A call from another thread is sent to the browser's thread, where the same method runs
		' again and takes the Else branch.
		If WB.InvokeRequired Then
			Return WB.Invoke(Function() As String
								 Return Execute(Script, Text)
							 End Function)
		Else
			' window.name carries the text both ways, so the text never has to be escaped into the
			' script source.
			WB.Document.Window.DomWindow.Name = Text
			WB.Document.Window.DomWindow.ExecScript(Script)
			Return WB.Document.Window.DomWindow.Name
		End If
	End Function
End Module
Friend Class WebFormatter : Inherits WebBrowser
	Sub New()
		ScriptErrorsSuppressed = True
		' Loading a blank page raises DocumentCompleted, which writes the polyfill and the three
		' beautifier scripts into the page.
		Navigate("")
	End Sub
	Private Sub WebFormatter_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles Me.DocumentCompleted
		Document.Write($"<script>{My.Resources.ms_polyfill_min}</script>")
		Document.Write($"<script>{My.Resources.Indent_css_min}</script>")
		Document.Write($"<script>{My.Resources.Indent_js_min}</script>")
		Document.Write($"<script>{My.Resources.Indent_html_min}</script>")
	End Sub
End Class
