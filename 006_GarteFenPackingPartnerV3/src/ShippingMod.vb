' Works out shipping details for an order record: parcel dimensions from the invoice items, a
' space-separated string of location and export codes from the delivery country and postcode, and
' a carrier taken from the first matching rule in a text file. LoadShipRules must run first,
' because it fills the module-level MS sort table and ShipRules list that ShipSort and AddShipping
' read. AddShipping builds the codes only when ShipExtra is empty, then wraps rule matching in
' script hooks that run before and after. A record that matches no rule keeps only its size and
' weight, under a carrier named "NO MATCH". Dimensions come either from a 3D bin packer or from a
' quicker growth estimate, chosen by Gbl.BoxSize.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.IO
Imports GarteFen.PackingPartnerV3.Matching
Imports GarteFen.PackingPartnerV3.RecordMod
Imports GarteFen.PackingPartnerV3.ShipRulesDlg
Imports GarteFen.Extensions
Imports Sharp3DBinPacking
Imports System.Text

Public Module ShippingMod
	''' <summary>
	''' The path is fixed when the module initialises, so a later change to DataFolder is not seen.
	''' ShippingRules reads this path when given no file, and SaveShipRules writes it.
	''' </summary>
	Private ShipRuleFile As String = String.Format("{0}shipping.rules", DataFolder)

	''' <summary>
	''' These resource texts are searched with Contains for "ISO=" keys built in GetShipExtra, so a
	''' match anywhere in the text counts.
	''' </summary>
	Friend ECCountries As String = My.Resources.Countries_EEC
	Friend EUCountries As String = My.Resources.Countries_Europe
	Friend RM_AS As String = My.Resources.RM_Airsure
	Friend RM_FS As String = My.Resources.RM_Format
	Friend RM_TS As String = My.Resources.RM_TrackedSigned
	Friend RM_TK As String = My.Resources.RM_Tracked
	Friend RM_SD As String = My.Resources.RM_Signed

	Private ShipRules As New List(Of RuleStruct)

	''' <summary>
	''' The Static local keeps one dialog for the module's lifetime, so EditShippingRules can bring
	''' an open dialog forward instead of opening a second.
	''' </summary>
	Private ReadOnly Property ShipDlg As ShipRulesDlg
		Get
			Static Dlg As New ShipRulesDlg
			Return Dlg
		End Get
	End Property

	''' <summary>
	''' Holds the sort table in descending order. It is Nothing until LoadMailSort runs, and
	''' ShipSort scans it.
	''' </summary>
	Private MS As MailSortStruct()

	''' <summary>
	''' Filled by GetRule. ReplaceRule reads ShipBy(0) to (2) and Export(0) to (9), and reads
	''' Export(10) only when the array has 11 entries.
	''' </summary>
	Public Structure RuleStruct
		Public Title As String
		Public Rule As String
		Public ShipBy() As String
		Public Export() As String
	End Structure

	Public Structure MailSortStruct
		Public Area As String
		Public Code As String
	End Structure

	''' <summary>
	''' Adds one cuboid per unit of each item. A single item without three positive dimensions
	''' resets everything to zero, so the carrier gets zero size and ReplaceRule may take the size
	''' from the rule instead.
	''' </summary>
	Public Sub AddBinMetrics(ByRef Rec As RecordStruct)
		Dim Boxes As New List(Of Cuboid)
		Dim Width As Integer = 0
		Dim Height As Integer = 0
		Dim Depth As Integer = 0
		Dim Volume As ULong

		For Each Item In Rec.Invoice.Items
			If Item.Width > 0 And Item.Height > 0 And Item.Depth > 0 Then
				For i1 = 1 To Item.Quantity
					Dim aBox As New Cuboid
					aBox.Width = Item.Width
					aBox.Height = Item.Height
					aBox.Depth = Item.Depth
					Boxes.Add(aBox)
				Next

				Volume += Item.Width * Item.Height * Item.Depth * Item.Quantity

				If Item.Width > Width Then Width = Item.Width
				If Item.Height > Height Then Height = Item.Height
				If Item.Depth > Depth Then Depth = Item.Depth
			Else
				Width = 0
				Height = 0
				Depth = 0
				Volume = 0
				Exit For
			End If
		Next

		If Volume <> 0 Then
			' The bin side is the cube root of total volume plus the largest item side on each
			' axis. For example, two 10x10x10 units give a volume of 2000, Size is about 12.6, and
			' the bin is about 22.6 on each side.
			Dim Size = (Volume - 1) ^ (1 / 3)

			Dim Parameter = New BinPackParameter(Size + Width, Size + Height, Size + Depth, Boxes)
			Dim Result = BinPacker.GetDefault(BinPackerVerifyOption.NoVerify).Pack(Parameter)

			' Resets the maxima so the result is the extent of the packed layout, not the largest
			' item.
			Width = 0
			Height = 0
			Depth = 0

			' Takes the far corner of each placed box in the first bin of the best result, giving
			' the bounding box of the packing.
			For Each Box In Result.BestResult.First()
				If Box.X + Box.Width > Width Then Width = Box.X + Box.Width
				If Box.Y + Box.Height > Height Then Height = Box.Y + Box.Height
				If Box.Z + Box.Depth > Depth Then Depth = Box.Z + Box.Depth
			Next
		End If

		AddProductMetrics(Width, Height, Depth, Rec)
	End Sub

	Friend Sub AddCarrierMetrics(ByRef Rec As RecordStruct)
		' When ItemCount is zero, the carrier metrics are left untouched.
		If ItemCount(Rec.Invoice.Items) Then
			If Gbl.BoxSize Then
				AddBinMetrics(Rec)
			Else
				AddFastMetrics(Rec)
			End If
		End If
	End Sub

	''' <summary>
	''' Appends exactly one zone code, or none for a non-GB country that matches no list. Branch
	''' order decides priority: IE first, then the B, C and D postcode lists, then plain GB as DA.
	''' Lists are pipe-delimited, so a code must match a whole entry.
	''' </summary>
	Public Sub AddDHLZone(PartCode As String, ISO As String, ByRef Xtra As String)
		If ISO = "IE" Then
			Xtra += " DE"
		ElseIf My.Resources.EX_DHL_Zone_B.Contains(String.Format("|{0}|", PartCode)) Then
			Xtra += " DB"
		ElseIf My.Resources.EX_DHL_Zone_C.Contains(String.Format("|{0}|", PartCode)) Or IsNIreland(PartCode) Then
			Xtra += " DC"
		ElseIf My.Resources.EX_DHL_Zone_D.Contains(String.Format("|{0}|", PartCode)) Or PartCode.Substring(0, 2) = "HS" Or PartCode.Substring(0, 2) = "ZE" Or IsChannelIsles(PartCode, ISO) Or IsIsleMan(PartCode) Then
			Xtra += " DD"
		ElseIf ISO = "GB" Then
			Xtra += " DA"
		End If
	End Sub

	''' <summary>
	''' Estimates a box from the largest item sides. It then grows the smallest side by the smallest
	''' item size on that axis until the box holds the total volume.
	''' </summary>
	Public Sub AddFastMetrics(ByRef Rec As RecordStruct)
		On Error Resume Next
		Dim w, d, h, vol, wMin, hMin, dMin As ULong
		wMin = ULong.MaxValue
		hMin = ULong.MaxValue
		dMin = ULong.MaxValue
		For Each Item In Rec.Invoice.Items
			If Item.Width >= 1 And Item.Height >= 1 And Item.Depth >= 1 Then
				vol += Item.Width * Item.Height * Item.Depth * Item.Quantity
				If Item.Width > w Then w = Item.Width
				If Item.Height > h Then h = Item.Height
				If Item.Depth > d Then d = Item.Depth
				If Item.Width < wMin Then wMin = Item.Width
				If Item.Height < hMin Then hMin = Item.Height
				If Item.Depth < dMin Then dMin = Item.Depth
			Else
				w = 0 : h = 0 : d = 0 : vol = 0
				Exit For
			End If
		Next

		If vol Then
			Dim t As New List(Of Decimal)
			t.Add(w)
			t.Add(h)
			t.Add(d)
			' Sorting makes w the smallest side and d the largest. For example, two 10x20x30 items
			' give a volume of 12000 and a start of 10x20x30, which is 6000. Since w < h, w grows
			' by 10 to 20, and 20x20x30 = 12000 ends the loop.
			t.Sort()
			w = t(0)
			h = t(1)
			d = t(2)

			Do Until w * h * d >= vol
				If w < h Then
					w += wMin
				Else
					If h < d Then
						h += hMin
					Else
						d += dMin
					End If
				End If
			Loop
		End If

		AddProductMetrics(w, h, d, Rec)
	End Sub

	''' <summary>
	''' Only GB, GG and JE deliveries get a sort code. Other countries leave ShipSort as it was.
	''' </summary>
	Private Sub AddMailSortCode(ByRef Rec As RecordStruct, Iso As String)
		Select Case Iso
			Case "GB", "GG", "JE"
				Rec.ShipSort = ShipSort(Rec.Delivery.PostCode)
			Case Else
		End Select
	End Sub

	Public Sub AddProductMetrics(Width As Decimal, Height As Decimal, Depth As Decimal, ByRef Rec As RecordStruct)
		With Rec.Carrier
			.Weight = Rec.Invoice.Weight
			.Width = Width
			.Height = Height
			.Depth = Depth
			' Divides cubic units by 1,000,000,000, so 1000x1000x1000 gives a volume of 1.
			.Volume = (.Width * .Height * .Depth) / 1000000000
			.OriginS = OriginEnum.Items
			.OriginW = OriginEnum.Items
		End With
	End Sub

	Friend Sub AddShipExtra(ByRef Rec As RecordStruct)
		' GetShipExtra takes Iso ByRef, and IsChannelIsles can change it to GG or JE for GY or JE
		' postcodes. That is why AddMailSortCode sees the corrected code.
		Dim Iso = Fmt.ISOCountry(Rec.Delivery.Country, FormatAdd.IsoTypeEnum.Alpha2)

		GetShipExtra(Rec, Iso)

		AddMailSortCode(Rec, Iso)
	End Sub

	Friend Sub AddShipping(ByRef Record As RecordStruct)
		If Record.ShipExtra = "" Then AddShipExtra(Record)

		AddStoredMetricsToRecord(Record)

		' The script hook may return a different record, so the result replaces the whole record.
		Record = Records_BeforeShipping(Record)

		' Matching.MatchType is shared state that MatchRule reads, so it must be set before the
		' loop.
		Matching.MatchType = MatchTypeEnum.Shipping

		Dim Ok As Boolean

		' The first matching rule wins, so the order of lines in the rules file sets priority.
		For Each Rule In ShipRules
			If MatchShipRule(Rule, Record) Then
				Ok = True
				Exit For
			End If
		Next

		If Ok Then
			Record.Flags.UnSet(RecordFlagEnum.User)
			Record.Flags.Set(RecordFlagEnum.Rule)
		Else
			Record.Flags.UnSet(RecordFlagEnum.User)
			Record.Flags.UnSet(RecordFlagEnum.Rule)

			ClearCarrier(Record.Carrier)
		End If

		Record = Records_AfterShipping(Record)
	End Sub

	Private Sub AddSize(v As Decimal, ByRef List As List(Of Decimal))
		If Not List.Contains(v) Then List.Add(v)
	End Sub

	''' <summary>
	''' Reads a Name=value token, such as Q or XT in ShipBy(2), as the text between "Name=" and the
	''' next space.
	''' </summary>
	Private Function Attr(Rule As String, Name As String) As String
		Return MidExc(Rule, Name & "=", " ")
	End Function

	''' <summary>
	''' Copies the carrier, clears it to Nothing, and restores only the measurements and their
	''' origins. Every other carrier field ends up empty.
	''' </summary>
	Private Sub ClearCarrier(ByRef Carrier As CarrierStruct)
		Dim c As CarrierStruct = Carrier
		Carrier = Nothing

		Carrier.Name = "NO MATCH"

		Carrier.Weight = c.Weight
		Carrier.Height = c.Height
		Carrier.Width = c.Width
		Carrier.Depth = c.Depth
		Carrier.Volume = c.Volume
		Carrier.OriginS = c.OriginS
		Carrier.OriginW = c.OriginW
	End Sub

	Friend Sub EditShippingRules()
		If ShipDlg.Visible Then
			ShipDlg.Select()
		Else
			ShowCentre(ShipDlg, Nothing)
		End If
	End Sub

	''' <summary>
	''' Always includes XD, and adds XU or XE when the "ISO=" key appears in the matching country
	''' text.
	''' </summary>
	Private Function ExportCodes(Find As String) As String
		Dim s As String = " XD"

		If ECCountries.Contains(Find) Then s += " XU"

		If EUCountries.Contains(Find) Then s += " XE"

		Return s
	End Function

	Friend Function ExportDAP(Term As String) As Boolean
		Return Term = "DAP"
	End Function

	Friend Function ExportTerm(Checked As Boolean) As String
		Return If(Checked, "DAP", "DDP")
	End Function

	''' <summary>
	''' Lines of three characters or fewer give an empty RuleStruct. With tabs, the title is the
	''' text before the first tab and the rule is the text after the last tab. The first three
	''' characters of the rule are skipped. The condition runs up to " SH=", and the ShipBy and
	''' Export fields are split on non-breaking spaces.
	''' </summary>
	Friend Function GetRule(Line As String) As RuleStruct
		GetRule = Nothing
		If Line.Length > 3 Then
			If Line.Contains(vbTab) Then
				Dim p = Line.Split(vbTab)

				GetRule.Title = p.First
				Line = p.Last
			Else
				GetRule.Title = "No title"
			End If

			Dim s As String = Line.Substring(3)

			GetRule.Rule = NewRule(MidExc(s, "", " SH="))
			GetRule.ShipBy = Split(MidExc(s, " SH=", " EX="), ChrW(160))
			GetRule.Export = Split(MidExc(s, " EX=", vbCrLf), ChrW(160))
			GetRule.ShipBy.Resize(2, False)
			GetRule.Export.Resize(9, False)
		End If
	End Function

	''' <summary>
	''' Builds a string starting "IC:" plus the country code. Part is the first space-separated
	''' token of the postcode. On error, WriteError logs it and execution resumes at the next
	''' statement.
	''' </summary>
	Private Sub GetShipExtra(ByRef Rec As RecordStruct, ByRef Iso As String)
		On Error GoTo L3

		Dim Find As String = $"{Iso}="

		' GB endcode
		Dim Full = Rec.Delivery.PostCode
		Dim Part = Full.Split.First

		Dim Xtra = $"IC:{Iso}"

		Select Case Gbl.SenderCountry
			Case "United Kingdom", "Northern Ireland"
				If Iso = "GB" Then
					' These are for GB delv
					If IsHighlands(Part) Then
						Xtra += " HI"
					ElseIf IsIsleMan(Part) Then
						Xtra += " IM"
					ElseIf IsIsleWight(Part) Then
						Xtra += " IW"
					ElseIf IsNIreland(Part) Then
						Xtra += " NI"
					ElseIf IsChannelIsles(Part, Iso) Then
						Xtra += " CH"
					End If

					If IsDPDScottish(Part) Then Xtra += " DS"
					If IsFedexExtra(Part, Full) Then Xtra += " FX"
					If IsHermesExtra(Part) Then Xtra += " HX"
					If IsInterlinkExtra(Part) Then Xtra += " IX"
					If IsParcelforceExtra(Part) Then Xtra += " PX"
					If IsUPSExtra(Part) Then Xtra += " UX"
					AddDHLZone(Part, Iso, Xtra)

					' Northern Ireland and Channel Island deliveries within GB also need a customs
					' form.
					If Xtra.Contains(" NI") Or Xtra.Contains(" CH") Then Xtra += " CN22"
				Else
					' Here are stuff for international delv
					Xtra += ExportCodes(Find)
					If RM_TS.Contains(Find) Then Xtra += " XTS"
					If RM_TK.Contains(Find) Then Xtra += " XT"
					If RM_SD.Contains(Find) Then Xtra += " XS"
					' Exactly one of XA, XF or XZ is added, with XZ as the fallback.
					If RM_AS.Contains(Find) Then
						Xtra += " XA"
					ElseIf RM_FS.Contains(Find) Then
						Xtra += " XF"
					Else
						Xtra += " XZ"
					End If

					' And customs declarations
					If IsCN22(Find) OrElse Part = "BFPO" Then Xtra += " CN22"
				End If
			' With a Channel Islands sender, any delivery outside the islands counts as export and
			' needs CN22.
			Case "Channel Islands"
				' Here is the code for sender = CI
				If IsChannelIsles(Part, Iso) Then
					Xtra += " CH"
				Else
					Xtra += $"{ExportCodes(Find)} CN22"
				End If
			Case Else
				' Other senders compare full country names, not ISO codes.
				If Rec.Delivery.Country <> Gbl.SenderCountry Then Xtra += $"{ExportCodes(Find)} CN22"
		End Select

		' A script hook has the final say on the stored string.
		Rec.ShipExtra = ScriptEvents.Records_ShipExtra(Rec, Part, Xtra)
		Exit Sub
L3:
		WriteError("")
		Resume Next
	End Sub

	''' <summary>
	''' Sets Iso ByRef to GG or JE as a side effect when it returns True.
	''' </summary>
	Friend Function IsChannelIsles(PartCode As String, ByRef Iso As String) As Boolean
		On Error Resume Next

		Select Case PartCode.Substring(0, 2)
			Case "GY"
				Iso = "GG"

				Return True
			Case "JE"
				Iso = "JE"

				Return True
			Case Else
				Return False
		End Select
	End Function

	''' <summary>
	''' A Northern Ireland sender needs CN22 only for countries missing from the EC list. Every
	''' other sender always needs it.
	''' </summary>
	Private Function IsCN22(Find As String) As Boolean
		If Gbl.SenderCountry = "Northern Ireland" Then
			Return Not ECCountries.Contains(Find)
		Else
			Return True
		End If
	End Function

	Public Function IsDPDScottish(PartCode As String) As Boolean
		Return My.Resources.EX_DPD_Scottish.Contains(String.Format("|{0}|", PartCode))
	End Function

	Public Function IsFedexExtra(PartCode As String, FullCode As String) As Boolean
		If My.Resources.EX_Fedex_Full.Contains(String.Format("|{0}|", FullCode)) Then Return True

		Return My.Resources.EX_Fedex_Part.Contains(String.Format("|{0}|", PartCode))
	End Function

	Public Function IsHermesExtra(PartCode As String) As Boolean
		If "|IM|HS|ZE|GY|JE".Contains(PartCode.Substring(0, 2)) Then Return True

		Return My.Resources.EX_Hermes.Contains(String.Format("|{0}|", PartCode))
	End Function

	Public Function IsHighlands(PartCode As String) As Boolean
		Return My.Resources.Ex_Highlands.Contains(String.Format("|{0}|", PartCode))
	End Function

	Public Function IsInterlinkExtra(PartCode As String) As Boolean
		On Error Resume Next

		If "|GY|JE|IM|BT".Contains(PartCode.Substring(0, 2)) Then Return True

		Return String.Concat(My.Resources.Ex_IsleWight, My.Resources.Ex_Interlink).Contains(String.Format("|{0}|", PartCode))
	End Function

	Public Function IsIsleMan(PartCode As String) As Boolean
		Return PartCode.StartsWith("IM")
	End Function

	Public Function IsIsleWight(PartCode As String) As Boolean
		Return My.Resources.Ex_IsleWight.Contains(String.Format("|{0}|", PartCode))
	End Function

	Public Function IsNIreland(PartCode As String) As Boolean
		Return PartCode.StartsWith("BT")
	End Function

	Public Function IsParcelforceExtra(PartCode As String) As Boolean
		Return My.Resources.Ex_ParcelForce.Contains(String.Format("|{0}|", PartCode))
	End Function

	Public Function IsUPSExtra(PartCode As String) As Boolean
		Return My.Resources.Ex_UPS.Contains(String.Format("|{0}|", PartCode))
	End Function

	''' <summary>
	''' The Ini setting chooses the source, defaulting to MailSort120. An unknown type leaves d
	''' empty, so MS has no entries. Every line needs an "=", because p(1) is read.
	''' </summary>
	Friend Sub LoadMailSort()
		Dim d() As String = {}
		Dim p() As String = {}
		Dim e As Integer

		Select Case Ini.Str("Mailsort Codes", "Type", "MailSort120")
			Case "MailSort120"
				d = Split(My.Resources.MAILSORT120, vbCrLf)
			Case "MailSort132"
				d = Split(My.Resources.MAILSORT132, vbCrLf)
			Case "PacketSort 10"
				d = PacketSort10()
			Case "PacketSort.txt"
				d = PacketSort()
		End Select

		Array.Sort(d)
		' Descending order matters because ShipSort returns the first area that prefixes the
		' postcode.
		Array.Reverse(d)

		ReDim MS(d.Length - 1)

		For Each s In d
			p = Split(s, "=")
			MS(e).Area = p(0)
			MS(e).Code = p(1)
			e += 1
		Next
	End Sub

	Private Sub LoadRuleData()
		ShipRules.Clear()

		Dim r() As String = ShippingRules()

		For Each line In r
			ShipRules.Add(GetRule(line))
		Next
	End Sub

	Friend Sub LoadShipRules()
		LoadMailSort()

		LoadRuleData()
	End Sub

	Private Function MatchShipRule(Rule As RuleStruct, ByRef Record As RecordStruct) As Boolean
		If MatchRule(Rule.Rule, Record) Then
			ReplaceRule(Record, Rule)

			Return True
		Else
		End If
	End Function

	''' <summary>
	''' Each line of the file is "code=areas", and areas are space-separated. A token like "AB-1-3"
	''' expands to AB1, AB2 and AB3, all with that code.
	''' </summary>
	Private Function PacketSort() As String()
		Dim fn = ResourceFolder & "PacketSort.txt"

		Dim d = ReadText(fn)
		Dim r() As String = Split(d, vbCrLf)
		Dim p() As String
		Dim f As String
		Dim s As String

		' A file without "=" gets each line numbered by its index, and the file is written back so
		' the numbering stays the same on later loads.
		If Not d.Contains("=") Then
			For i = 0 To r.UBound
				r(i) = i & "=" & r(i)
			Next

			WriteText(fn, Join(r, vbCrLf))
		End If

		Dim Expanded As New StringBuilder

		For Each z In r
			p = Split(z, "=", 2)
			f = p(0)
			s = p(1)

			For Each t In s.Split
				If t.Contains("-") Then
					p = Split(t, "-")

					For i As Integer = p(1) To p(2)
						Expanded.AppendLine(p(0) & i & "=" & f)
					Next
				Else
					Expanded.AppendLine(t & "=" & f)
				End If
			Next
		Next

		Return Split(Expanded.ToString.TrimCR, vbCrLf)
	End Function

	''' <summary>
	''' Only the first ten resource lines are used. Line i gives the code i, with the same range
	''' expansion as PacketSort.
	''' </summary>
	Private Function PacketSort10() As String()
		Dim d = Split(My.Resources.PACKETSORT10, vbCrLf)
		Dim r As New StringBuilder
		Dim p() As String

		For i = 0 To 9
			For Each s In d(i).Split
				If s.Contains("-") Then
					p = Split(s, "-")

					For j As Integer = p(1) To p(2)
						r.AppendLine(p(0) & j & "=" & i)
					Next
				Else
					r.AppendLine(s & "=" & i)
				End If
			Next
		Next

		Return Split(r.ToString.TrimCR, vbCrLf)
	End Function

	''' <summary>
	''' Copies the rule's carrier and export fields. Weight and size come from the rule only when
	''' the record's own values are zero, and the origin flags then mark them as coming from rules.
	''' </summary>
	Private Sub ReplaceRule(ByRef Record As RecordStruct, Rule As RuleStruct)
		With Record.Carrier
			.Name = Rule.ShipBy(0)
			.Method = Rule.ShipBy(1)
			.Export = Rule.Export(0)
			.Account = Rule.Export(1)
			.Service = Rule.Export(2)
			.FormatName = Rule.Export(3)
			.FormatCode = Rule.Export(4)
			.FormatClass = Rule.Export(5)

			If .Weight = 0 Then
				.Weight = ToDec(Rule.Export(6), 3)
				.OriginW = OriginEnum.Rules
			End If

			If .Volume = 0 Then
				.Height = ToDec(Rule.Export(7), 3)
				.Width = ToDec(Rule.Export(8), 3)
				.Depth = ToDec(Rule.Export(9), 3)
				.Volume = (.Width * .Height * .Depth) / 1000000000
				.OriginS = OriginEnum.Rules
			End If

			.NoShipTax = Attr(Rule.ShipBy(2), "XT") = "Y"
			.NumParcels = ToInt(Attr(Rule.ShipBy(2), "Q"))
			.RuleTitle = Rule.Title

			' When the rule holds no eleventh export field, the term defaults to DDP.
			If Rule.Export.Length = 11 Then
				.ExportTerm = Rule.Export(10)
			Else
				.ExportTerm = "DDP"
			End If
		End With
	End Sub

	Friend Sub SaveShipRules(Rules As String)
		WriteText(ShipRuleFile, Rules)
	End Sub

	''' <summary>
	''' An empty file gives an empty array, so no rule matches and every record ends up as "NO
	''' MATCH". The Replace calls map two export names onto the names used elsewhere.
	''' </summary>
	Friend Function ShippingRules(Optional File As String = "") As String()
		File = If(File = "", ShipRuleFile, File)

		Dim s As String = ReadText(File).Replace("EX=2D Label", "EX=Royal Mail").Replace("EX=API Label", "EX=Other Carrier")

		If s > "" Then
			Return s.SplitLines
		Else
			Return {}
		End If
	End Function

	''' <summary>
	''' Returns the code of the first area that prefixes the postcode, then the "*" entry. If
	''' neither exists, it returns Nothing.
	''' </summary>
	Friend Function ShipSort(PostCode As String) As String
		On Error Resume Next

		For Each m In MS
			If PostCode.Substring(0, m.Area.Length) = m.Area Then Return m.Code
		Next

		For Each m In MS
			If m.Area = "*" Then Return m.Code
		Next
	End Function

	''' <summary>
	''' A non-empty TrackNo is required, but the link is built from TrackId. Carrier names not
	''' listed go to a script hook, and a few carriers get a fixed page with no id.
	''' </summary>
	Friend Function TrackUrl(Carrier As CarrierStruct) As String
		If Carrier.TrackNo > "" Then
			Select Case Carrier.Name
				Case "Amazon Shipping"
					Return "https://track.amazon.co.uk/tracking/" & Carrier.TrackId
				Case "Asendia"
					Return "https://tracking.asendia.com/tracking/" & Carrier.TrackId
				Case "DHL"
					Return "https://www.dhl.com/global-en/home/tracking.html?submit=1&tracking-id=" & Carrier.TrackId
				Case "DPD"
					Return "http://www.dpd.co.uk/service/tracking?parcel=" & Carrier.TrackId
				Case "DPD Local"
					Return "http://www.dpdlocal.co.uk/service/tracking?parcel=" & Carrier.TrackId
				Case "DX"
					Return "http://www.dxdelivery.com/"
				Case "FedEx UK"
					Return "https://www.fedexuk.net/accounts/QuickTrack.aspx?consignment=" & Carrier.TrackId
				Case "Interlink Express", "Interlink-Web"
					Return "http://www.interlinkexpress.com/tracking/trackingSearch.do?search.searchType=1&search.consignmentNumber=" & Carrier.TrackId
				Case "Low Cost Parcels"
					Return "http://dispatch.lowcostparcels.co.uk/tracking/ByTrackID.aspx?trackID=" & Carrier.TrackId
				Case "MyDPD"
					Return "http://www.dpd.co.uk/apps/tracking/?reference=" & Carrier.TrackId
				Case "MyHermes"
					Return "http://www.myhermes.co.uk/tracking-results.html?trackingNumber=" & Carrier.TrackId
				Case "Passport"
					Return "https://track.passportglobal.com/" & Carrier.TrackId
				Case "Parcelforce"
					Return "https://www.parcelforce.com/portal/pw/track?trackNumber=" & Carrier.TrackId
				Case "Royal Mail"
					' This carrier's id is stripped of hyphens and spaces before being appended.
					Return "http://www.royalmail.com/portal/rm/track?trackNumber=" & Carrier.TrackId.Replace("-", "").NoSpaces
				Case "TNT"
					Return "http://www.tnt.com/express/en_gb/site/home/applications/application_panel-trackinguk-input.html"
				Case "UKMail"
					Return "https://www.ukmail.com/applications/ConsignmentStatus/ConsignmentSearchResults.aspx?SearchType=Consignment&SearchString=" & Carrier.TrackId
				Case "UPS"
					Return "http://wwwapps.ups.com/WebTracking/track?ReferenceNumber=" & Carrier.TrackId
				Case "Yodel"
					Return "http://parceltracking.yodel.co.uk/?upi=" & Carrier.TrackId
				Case Else
					Return ScriptEvents.Carrier_TrackUrl(Carrier)
			End Select
		Else
			Return ""
		End If
	End Function
End Module
