Imports System.Text

Partial Public Module CarrierMod

    ''' <summary>
    ''' CarrierNames, CarrierExports and BankHolidays are each split into lines once, when the
    ''' module is first used. They hold the entries for the two dropdowns and the dates that
    ''' IsBankHoliday checks.
    ''' </summary>
    Private CarrierNames() As String = My.Resources.Carrier_Names.SplitLines
    Private CarrierExports() As String = My.Resources.Carrier_Export.SplitLines
    ''' <summary>
    ''' Each line must be written exactly as dd-MM-yyyy, because IsBankHoliday matches the whole
    ''' formatted string, not a parsed date.
    ''' </summary>
    Private BankHolidays() As String = My.Resources.bank_hols.SplitLines
    ''' <summary>
    ''' UserHolidays is Nothing until LoadUserHolidays runs. LoadUserHolidays must therefore be
    ''' called before NextWeekDay, which calls IsUserHoliday on every loop pass.
    ''' </summary>
    Private UserHolidays() As String

    ''' <summary>
    ''' This one shared export state is filled by ExportCarrier and then read by every exporter, by
    ''' ShipRef, by TNTDate and by ShipAtEaseWeb. Those calls see whatever records and settings the
    ''' last ExportCarrier call stored.
    ''' </summary>
    Private CE As New CarrierExportCls


    ''' <summary>
    ''' Builds an HTML select from the CarrierExports lines. Only an entry exactly equal to Export,
    ''' case included, gets the selected attribute, so an unknown value leaves no option marked.
    ''' </summary>
    Friend Function CarrierExportList(Export As String) As String
        On Error Resume Next

        'Make sure we have a Valid Carrier
        If Export = "" Then Export = "None"

        'Need a Dropdown list of Exports
        Dim CL As New Text.StringBuilder
        CL.Append("<select class=inp>")

        'Load the names
        For Each CX As String In CarrierExports
            If CX = Export Then
                CL.AppendFormat("<option selected>{0}</option>", CX)
            Else
                CL.AppendFormat("<option>{0}</option>", CX)
            End If
        Next

        CL.Append("</select>")
        Return CL.ToString

    End Function

    ''' <summary>
    ''' Builds an HTML select from the CarrierNames lines, the same way as CarrierExportList. An
    ''' empty name falls back to the default carrier before the lines are compared.
    ''' </summary>
    Friend Function CarrierNameList(Name As String) As String
        On Error Resume Next

        'Make sure we have a Valid Name
        If Name = "" Then Name = "Royal Mail"

        'Need a Dropdown list of Name
        Dim CL As New Text.StringBuilder
        CL.Append("<select class=inp>")

        'Load the names
        For Each CN In CarrierNames
            If CN = Name Then
                CL.AppendFormat("<option selected>{0}</option>", CN)
            Else
                CL.AppendFormat("<option>{0}</option>", CN)
            End If
        Next

        CL.Append("</select>")
        Return CL.ToString

    End Function

    ''' <summary>
    ''' The column order here must stay in step with the five AppendFormat calls in
    ''' ExportClicknDrop. Adding or moving a header means moving the matching value there too.
    ''' </summary>
    Private Sub CnDAddHeader(ByRef Data As StringBuilder)
        Data.Append("Full name,Address line 1,Address line 2,City,County,Postcode,Country,Phone,Email,")
        Data.Append("Order reference,Special instructions,Weight,Package size,Service code,Unit price,Unit weight,Quantity,")
        Data.Append("Name,Customs code,Customs description,Country of origin,Shipping cost,Total,Currency code,")
        Data.Append("Planned despatch date,")
        Data.Append("Department,Obtain a signature,Email notification,SMS notification,Guaranteed Saturday delivery,Consequential loss")
        Data.Append(",Trading Name,Tag,Identifier (SKU),IOSS Number")
        Data.AppendLine()
    End Sub

    ''' <summary>
    ''' Chooses the Country column value. A postcode starting "JE" or "GY" overrides the country
    ''' with the island name; for example, "JE2 3AB" gives "JERSEY" whatever country was given. Any
    ''' other country is passed through MultiRep with the listed name variants.
    ''' </summary>
    Private Function CnDExc(PostCode As String, Country As String) As String

        If PostCode.StartsWith("JE") Then
            Return "JERSEY"
        ElseIf PostCode.StartsWith("GY") Then
            Return "GUERNSEY"
        End If
        Return MultiRep(Country, "BOSNIA AND |BOSNIA-|MACEDONIA|MACEDONIA (THE FORMER YUGOSLAV REP. OF)")
    End Function

    ''' <summary>
    ''' Shifts address lines into the City slot (index 3). It runs only when that slot is empty.
    ''' </summary>
    Private Function CnDLines(Address As String) As String()
        On Error Resume Next

        Dim Lines = Fmt.CarrierLines(Address)

        'Fix Address to match Click & Drop...
        If Lines(3) = "" Then
            If Lines(2) = "" Or Lines(2) Like "#* *" Or Lines(2) Like "* *#" Then
                Swap(Lines(3), Lines(4))
            Else
                Swap(Lines(2), Lines(3))
            End If
        End If

        Return Lines
    End Function

    ''' <summary>
    ''' Turns FormatClass into the Consequential loss number. Any text CInt cannot convert,
    ''' including an empty string, gives 0; for example, "500" gives 500 and "" gives 0.
    ''' </summary>
    Private Function CnDLoss(Text As String) As Integer
        Try
            Return CInt(Text)
        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Gives "Y" if the format code contains the letter Find. For example, FormatCode "SE" gives
    ''' signature Y, email Y, SMS N and Saturday N. A missing code counts as "N".
    ''' </summary>
    Private Function CnDYN(Code As String, Find As String) As String
        If Code Is Nothing Then Return "N"
        Return If(Code.Contains(Find), "Y", "N")
    End Function

    ''' <summary>
    ''' Sets up the shared CE, then runs the script hook and each licensed exporter in turn. Because
    ''' of On Error Resume Next, an exception escaping one exporter, such as ExportMyHermes which
    ''' has no handler of its own, skips only that call, and the next exporter still runs.
    ''' </summary>
    Friend Sub ExportCarrier(Records() As RecordStruct, AddDays As Integer)
        On Error Resume Next

        'Load other Details  - Note the Carrier and Account Number are already set in the Records
        CE.UseSaleID = Ini("Carrier Export", "UseSaleID", False)
        ' SaveAll is the inverse of OnceOnly. When OnceOnly is True, the exporters that check it
        ' skip records whose Carrier.Saved is already set.
        CE.SaveAll = Not Ini("Carrier Import", "OnceOnly", True)

        CE.Records = Records                                                'Load the Records.
        CE.SendDate = Today.AddDays(AddDays)                                'Add days to start.

        ' The script receives CE before any built-in exporter runs, so anything it changes in
        ' CE.Records or the settings is what the exporters below see.
        InvokeScript("Carrier_Export", CE)                                  'Let the Script take over.
        If ValidFeature("Click & Drop") Then ExportClicknDrop()
        If ValidFeature("DPD") Then ExportDPD()
        If ValidFeature("Fedex UK") Then ExportFedExUK()
        If ValidFeature("MyHermes") Then ExportMyHermes()
        If ValidFeature("MyDPD") Then ExportMyDPD()
        If ValidFeature("ParcelDen") Then ExportParcelDen()
        ' Net Despatch writes two separate files, one for domestic services and one for
        ' international services. They are split by NetDespatchInt.
        If ValidFeature("NetDespatch") Then
            ExportNetDespatchDom()
            ExportNetDespatchInt()
        End If
        If ValidFeature("UKMail") Then ExportUKMail()
    End Sub

    ''' <summary>
    ''' Writes one Click &amp; Drop CSV row per invoice item whose Total is zero or more. The
    ''' order-level values (address, weight, service and totals) repeat on each item row. This loop
    ''' filters only on the Export name; it does not check SaveAll or Saved.
    ''' </summary>
    Private Function ExportClicknDrop() As Integer
        On Error Resume Next

        'Added 1.7.0.0 - Ship at Ease ... 
        Dim Count As Integer
        Dim Data As New StringBuilder
        CnDAddHeader(Data)

        'Get the Layouts...
        For Each Rec In CE.Records
            Select Case Rec.Carrier.Export
                Case "Click & Drop"

                    'A lot to deal with
                    With Rec.Carrier

                        Dim Add = CnDLines(Rec.Delivery.Address)

                        ' A one-word name gets "To " in front, so "Smith" becomes "To Smith".
                        Dim Nam = If(Add(0).Contains(" "), Add(0), "To " & Add(0))
                        ' Unit weight is the parcel weight spread evenly over the items. For
                        ' example, 1.5 kg with an ItemCount of 3 gives 0.5 per unit.
                        Dim Wgt = .Weight / Rec.Invoice.ItemCount
                        Dim Svc = CarrierAPI.ExportCode(Rec.Carrier)
                        For Each Item In Rec.Invoice.Items
                            If Item.Total >= 0 Then
                                Data.AppendFormat("{0},{1},{2},{3},{4},{5},{6},{7},{8}", Nam, Add(1), Add(2), Add(3), Add(4), Add(5), CnDExc(Add(5), Add(6)), ShipPhone(Rec.Delivery), Rec.Delivery.Email)
                                ' The reference always comes from the Luid, not from ShipRef, so
                                ' UseSaleID has no effect on this file. Special instructions are
                                ' cut to 25 characters and quoted.
                                Data.AppendFormat(",{0},""{1}"",{2},{3},{4},{5},{6},{7}", Initial(Rec.Luid), MaxLength(ShipNote(Rec.BuyerNotes1), 25, False), fWgt(.Weight, "0.000"), .FormatName, Svc, fDec2(Item.Cost), fWgt(Wgt, "0.000"), Item.Quantity)
                                Data.AppendFormat(",""{0}"",""{1}"",""{2}"",{3},{4},{5},{6}", ClicknDropAPI.ItemId(Item), Item.HSCode, MaxLength(Item.HSName, 50, False), Item.Origin, fDec2(Rec.Invoice.Carriage), fDec2(Rec.Invoice.Total), Rec.Invoice.Currency)
                                ' Planned despatch date stays blank for today or earlier. The four
                                ' Y/N flags follow the header order: signature S, email E, SMS M,
                                ' Saturday G. The loss value comes from FormatClass.
                                Data.AppendFormat(",{0},{1},{2},{3},{4},{5},{6}", If(CE.SendDate <= Today, "", CE.SendDate.ToString("dd/MM/yyyy HH:mm:ss")), .Account, CnDYN(.FormatCode, "S"), CnDYN(.FormatCode, "E"), CnDYN(.FormatCode, "M"), CnDYN(.FormatCode, "G"), CnDLoss(.FormatClass))
                                ' The Identifier column is the 1-based item position padded to
                                ' three digits, followed by the SKU. For example, Index 0 with SKU
                                ' "AB" gives "001 AB".
                                Data.AppendFormat(",""{0}"",""{1}"",""{2:000} {3}"",{4}", "", .Notes1, Item.Index + 1, Item.SKU, Rec.Invoice.IOSSNumber)
                                Data.AppendLine()
                                Count += 1
                            End If
                        Next
                    End With
            End Select
        Next

        'Created file OK.
        CE.CarrierName = "Click & Drop"
        ' No file is written when no rows were added. A failed write also reports 0, so callers
        ' cannot tell a failure from having nothing to export.
        If Count = 0 Then Return 0
        If Not ExportCarrierFile(CE, Data, True) Then Return 0   '05.09.16 - DUAL Carrier
        Return Count

    End Function

    ''' <summary>
    ''' Writes DPD's pipe-delimited layout, one row per unsaved (or, with SaveAll, every) DPD
    ''' record. Job Type is fixed at 1. The header row is written only when the DPD IncludeHeader
    ''' setting is true.
    ''' </summary>
    Private Function ExportDPD() As Integer
        On Error Resume Next

        'Need to Format for DPD
        Dim Data As New StringBuilder
        If Ini("DPD", "IncludeHeader", True) Then _
           Data.AppendLine("Job Reference|Job Type|Customer Code|Name|Address 1|Address 2|Town|" &
                           "County|Postcode|Instructions|Instructions 2|Qty of Labels|Service|" &
                           "Country|Weight|Delivery Date|User Field 1|User Field 2|User Field 3|" &
                           "User Field 4|Workstation|Contact|Telephone|Description|" &
                           "Con Value|Insurance|Timeslot|Email|SMS|Vat Number|Insured Value|" &
                           "Length|Width|Height|Reserve-it Reference")

        Dim Count As Integer
        'Get the Layouts...
        For Each Rec In CE.Records
            Select Case Rec.Carrier.Export
                Case "DPD"

                    'A lot to deal with
                    If CE.SaveAll OrElse Not Rec.Carrier.Saved Then
                        With Rec.Carrier
                            Dim Add = Fmt.CarrierLines(Rec.Delivery.Address)

                            Data.AppendFormat("{0}|1|{1}|{2}|{3}|{4}|{5}|{6}|{7}|", ShipRef(Rec), .Account, Add(0), Add(1), Add(2), Add(3), Add(4), Add(5))
                            Data.AppendFormat("{0}||{1}|{2}|{3}|", ShipNote(Rec.BuyerNotes1), .Parcels, .Service, Rec.Delivery.ISO2)
                            Data.AppendFormat("{0}||||||||{1}|||||{2}|{3}||||||", .Weight, ShipPhone(Rec.Delivery), Rec.Delivery.Email, Rec.Delivery.Mobile)
                            Data.AppendLine()
                            Count += 1
                        End With
                    End If
            End Select
        Next

        'Created file OK.
        CE.CarrierName = "DPD"
        If Count = 0 Then Return 0
        If Not ExportCarrierFile(CE, Data, True) Then Return 0   '05.09.16 - DUAL Carrier
        Return Count

    End Function

    ''' <summary>
    ''' Writes FedEx UK's tilde-delimited rows with no header. Each row starts with a tilde, and
    ''' slashes in the reference become hyphens.
    ''' </summary>
    Private Function ExportFedExUK() As Integer
        On Error Resume Next

        Dim Data As New StringBuilder
        Dim Count As Integer

        'Get the Layouts...
        For Each Rec In CE.Records
            Select Case Rec.Carrier.Export
                Case "FedEx UK"
                    If CE.SaveAll OrElse Not Rec.Carrier.Saved Then
                        With Rec.Carrier
                            Dim Add = Fmt.CarrierLines(Rec.Delivery.Address)
                            Data.AppendFormat("~{0}~{1}~{2}~{3}~{4}~{5}~{6}", Add(0), Add(1), Add(2), Add(3), Add(4), Fmt.PostTown(Add(5)), Add(5))
                            Data.AppendFormat("~{0}~{1}~{2}~{3}~{4}~{5}~{6}~{7}~{8}", Rec.Delivery.Name, ShipPhone(Rec.Delivery), Rec.Delivery.Email, .Parcels, .Weight, .Account, .Service, .FormatName, .FormatCode)
                            Data.AppendFormat("~~~{0}~{1}~~~~{2}~~~~~", ShipNote(Rec.BuyerNotes1), ShipNote(Rec.BuyerNotes2), ShipRef(Rec).Replace("/", "-"))
                            Data.AppendLine()
                            Count += 1
                        End With
                    End If
            End Select
        Next

        'Created file OK.
        CE.CarrierName = "Fedex UK"
        If Count = 0 Then Return 0
        If Not ExportCarrierFile(CE, Data, True) Then Return 0   '05.09.16 - DUAL Carrier
        Return Count

    End Function

    Private Function ExportMyDPD() As Integer
        On Error Resume Next

        Dim Data As New StringBuilder
        Data.Append("Address Line 1, Address Line 2, Address Line 3, Address Line 4, Postcode, Country Code, Service Code, Weight, Description,")
        Data.AppendLine("Contact Name, Contact Telephone, Customer Ref 1, Customs Value, Notification SMS, Notification Email, Extended Liability, Extended Liability Val")

        Dim Count As Integer
        'Get the Layouts...
        For Each Rec In CE.Records
            Select Case Rec.Carrier.Export
                Case "MyDPD"
                    If CE.SaveAll OrElse Not Rec.Carrier.Saved Then
                        With Rec.Carrier
                            Dim Add = Fmt.CarrierLines(Rec.Delivery.Address)

                            Data.AppendFormat("{0},{1},{2},{3},{4},{5},{6},{7},{8},", Add(1), Add(2), Add(3), Add(4), Add(5), Rec.Delivery.ISO2, .Service, fWgt(.Weight, "0.00"), .Account)
                            Data.AppendFormat("{0},{1},{2},{3},{4},{5},{6},{7}", Add(0), Rec.Delivery.Phone, ShipRef(Rec), Rec.Invoice.Total, ShipPhone(Rec.Delivery, True), Rec.Delivery.Email, .FormatCode, .FormatClass)
                            Data.AppendLine()
                            Count += 1
                        End With
                    End If
            End Select
        Next

        'Created file OK.
        CE.CarrierName = "MyDPD"
        If Count = 0 Then Return 0
        If Not ExportCarrierFile(CE, Data, True) Then Return 0   '05.09.16 - DUAL Carrier
        Return Count

    End Function

    ''' <summary>
    ''' Writes every field quoted. The address and name parts go through CsvQuote; the other fields
    ''' are wrapped in quotes as they are.
    ''' </summary>
    Private Function ExportMyHermes() As Integer

        Dim Data As New StringBuilder
        Data.AppendLine("Address_line_1,Address_line_2,Address_line_3,Address_line_4,Postcode," &
                        "First_name,Last_name,Email,Weight(Kg),Compensation(£),Signature(y/n)," &
                        "Reference,Contents,Parcel_value(£),Delivery_phone,Delivery_safe_place," &
                        "Delivery_instructions,Service")

        Dim Count As Integer
        Dim Add() As String

        'Get the Layouts...
        For Each Rec In CE.Records
            Select Case Rec.Carrier.Export
                Case "MyHermes"
                    If CE.SaveAll OrElse Not Rec.Carrier.Saved Then
                        Add = Fmt.CarrierLines(Rec.Delivery.Address)
                        Data.AppendFormat("""{0}"",""{1}"",""{2}"",""{3}"",""{4}""," &
                                          """{5}"",""{6}"",", MyHermesWeb.CsvQuote(Add(1)), MyHermesWeb.CsvQuote(Add(2)), MyHermesWeb.CsvQuote(Add(3)), MyHermesWeb.CsvQuote(Add(4)), MyHermesWeb.CsvQuote(Add(5)),
                                          MyHermesWeb.CsvQuote(Rec.Delivery.FirstName), MyHermesWeb.CsvQuote(Rec.Delivery.LastName))
                        ' A FormatCode of "Postable" sends "p" in the weight column instead of the
                        ' weight. Service and FormatName then fill the Compensation and Signature
                        ' columns.
                        Data.AppendFormat("""{0}"",""{1}"",""{2}"",""{3}"",",
                                          Rec.Delivery.Email,
                                          If(Rec.Carrier.FormatCode = "Postable", "p", Rec.Carrier.Weight),
                                          Rec.Carrier.Service, Rec.Carrier.FormatName)
                        ' Against the header, the shipping note (cut to 255 characters) lands
                        ' under Delivery_safe_place and the empty quoted field under
                        ' Delivery_instructions. FormatCode fills the Service column.
                        Data.AppendFormat("""{0}"",""{1}"",""{2}"",""{3}"",""{4}"",""""," &
                                          """{5}""",
                                          ShipRef(Rec), Rec.Carrier.Account, Rec.Invoice.Total,
                                          ShipPhone(Rec.Delivery), MyHermesWeb.CsvQuote(MaxLength(ShipNote(Rec.BuyerNotes1), 255, False)),
                                          Rec.Carrier.FormatCode)
                        Data.AppendLine()
                        Count += 1
                    End If
            End Select
        Next

        'Created file OK.
        CE.CarrierName = "MyHermes"
        If Count = 0 Then Return 0
        If Not ExportCarrierFile(CE, Data, True) Then Return 0   '05.09.16 - DUAL Carrier
        Return Count

    End Function

    ''' <summary>
    ''' Exports only Net Despatch records whose service is not listed by NetDespatchInt.
    ''' ExportNetDespatchInt takes the rest, so each Net Despatch record goes into exactly one of
    ''' the two files.
    ''' </summary>
    Private Function ExportNetDespatchDom() As Integer
        On Error Resume Next

        'Ship at Ease Export - 1.7.0.0
        '** Doesn't include International - needs a separate Carrier > Net Despatch Int

        'Set Headers...
        Dim Data As New StringBuilder
        Data.AppendLine("Job Type,Your Reference,Description,RM Service,Value,Weight," &
                        "Del. Company,Del. Street,Del. Location,Del. Town,Del. County," &
                        "Del. PostCode,Del. Country,Del. Contact,Del. Telephone,Del. Email," &
                        "Del. Email Alert,Safe Place")

        Dim Count As Integer
        Dim Add() As String

        'Get the Layouts...
        For Each Rec In CE.Records
            Select Case Rec.Carrier.Export
                Case "Net Despatch"
                    If Not NetDespatchInt(Rec.Carrier.Service) Then
                        If CE.SaveAll OrElse Not Rec.Carrier.Saved Then
                            Add = Fmt.CarrierLines(Rec.Delivery.Address)
                            ' Job Type is the literal "HT", and the account fills the Description
                            ' column.
                            Data.AppendFormat("HT,{0},{1},{2},{3},{4}", ShipRef(Rec), Rec.Carrier.Account, Rec.Carrier.Service, Rec.Invoice.Total, Rec.Carrier.Weight)
                            Data.AppendFormat(",{0},{1},{2},{3},{4},{5},{6},{7},", Rec.Delivery.Company, Add(1), Add(2), Add(3), Add(4), Add(5), Add(6), Rec.Delivery.Name)
                            ' Email Alert is "Yes" only for a non-empty email. A Nothing email
                            ' compares as empty in VB and gives "No". The ship note fills Safe
                            ' Place.
                            Data.AppendFormat("{0},{1},{2},{3}", ShipPhone(Rec.Delivery), Rec.Delivery.Email, If(Rec.Delivery.Email > "", "Yes", "No"), ShipNote(Rec.BuyerNotes1))
                            Data.AppendLine()
                            Count += 1
                        End If
                    End If
            End Select
        Next

        'Created file OK.
        CE.CarrierName = "Net Despatch"
        If Count = 0 Then Return 0
        If Not ExportCarrierFile(CE, Data, True) Then Return 0   '05.09.16 - DUAL Carrier
        Return Count

    End Function

    ''' <summary>
    ''' Same layout as ExportNetDespatchDom, but keeps only services that NetDespatchInt lists. Both
    ''' set the same CarrierName, and each calls ExportCarrierFile separately.
    ''' </summary>
    Private Function ExportNetDespatchInt() As Integer
        On Error Resume Next

        'Ship at Ease Export - 1.7.0.0
        '** Exports International Only.

        'Set Headers...
        Dim Data As New StringBuilder
        Data.AppendLine("Job Type,Your Reference,Description,RM Service,Value,Weight," &
                        "Del. Company,Del. Street,Del. Location,Del. Town,Del. County," &
                        "Del. PostCode,Del. Country,Del. Contact,Del. Telephone,Del. Email," &
                        "Del. Email Alert,Safe Place")

        Dim Count As Integer
        Dim Add() As String

        'Get the Layouts...
        For Each Rec In CE.Records
            Select Case Rec.Carrier.Export
                Case "Net Despatch"
                    If NetDespatchInt(Rec.Carrier.Service) Then
                        If CE.SaveAll OrElse Not Rec.Carrier.Saved Then
                            Add = Fmt.CarrierLines(Rec.Delivery.Address)
                            Data.AppendFormat("HT,{0},{1},{2},{3},{4}", ShipRef(Rec), Rec.Carrier.Account, Rec.Carrier.Service, Rec.Invoice.Total, Rec.Carrier.Weight)
                            Data.AppendFormat(",{0},{1},{2},{3},{4},{5},{6},{7},", Rec.Delivery.Company, Add(1), Add(2), Add(3), Add(4), Add(5), Add(6), Rec.Delivery.Name)
                            Data.AppendFormat("{0},{1},{2},{3}", ShipPhone(Rec.Delivery), Rec.Delivery.Email, If(Rec.Delivery.Email > "", "Yes", "No"), ShipNote(Rec.BuyerNotes1))
                            Data.AppendLine()
                            Count += 1
                        End If
                    End If
            End Select
        Next

        'Created file OK.
        CE.CarrierName = "Net Despatch"
        If Count = 0 Then Return 0
        If Not ExportCarrierFile(CE, Data, True) Then Return 0   '05.09.16 - DUAL Carrier
        Return Count

    End Function

    ''' <summary>
    ''' Each ParcelDen row, like the header, is one double-quoted string with tildes between fields.
    ''' The fifth address slot is always empty, the order number is the SaleID and the reference is
    ''' the Luid.
    ''' </summary>
    Private Function ExportParcelDen() As Integer
        On Error Resume Next

        Dim Data As New StringBuilder
        Data.AppendLine("""DeliveryAdd1~DeliveryAdd2~DeliveryAdd3~DeliveryAdd4~" &
                        "DeliveryAdd5~DeliveryPostcode*~DeliveryName*~DeliveryPhone~" &
                        "DeliveryEmail*~OrderNo/SKU~YourReference""")

        Dim Count As Integer
        Dim Add() As String

        'Get the Layouts...
        For Each Rec In CE.Records
            Select Case Rec.Carrier.Export
                Case "ParcelDen"
                    If CE.SaveAll OrElse Not Rec.Carrier.Saved Then
                        Add = Fmt.CarrierLines(Rec.Delivery.Address)
                        Data.AppendFormat("""{0}~{1}~{2}~{3}~{4}~{5}~{6}~{7}~{8}~{9}~{10}""",
                                          Add(1), Add(2), Add(3), Add(4), "", Rec.Delivery.PostCode,
                                          Rec.Delivery.Name, ShipPhone(Rec.Delivery), Rec.Delivery.Email,
                                          Rec.SaleID, Initial(Rec.Luid))
                        Data.AppendLine()
                        Count += 1
                    End If
            End Select
        Next

        'Created file OK.
        CE.CarrierName = "ParcelDen"
        If Count = 0 Then Return 0
        If Not ExportCarrierFile(CE, Data, True) Then Return 0   '05.09.16 - DUAL Carrier
        Return Count

    End Function

    ''' <summary>
    ''' Writes UKMail comma rows with no header. The last field is "P" when a mobile number exists
    ''' and "E" otherwise.
    ''' </summary>
    Private Function ExportUKMail() As Integer
        On Error Resume Next

        Dim Data As New StringBuilder

        Dim Count As Integer
        Dim Add() As String

        'Get the Layouts...
        For Each Rec In CE.Records
            Select Case Rec.Carrier.Export
                Case "UKMail"
                    If CE.SaveAll OrElse Not Rec.Carrier.Saved Then
                        Add = Fmt.CarrierLines(Rec.Delivery.Address)
                        Data.AppendFormat("{0},{1},,{2},{3},,{4},{5},{6},{7},", Rec.Carrier.Account, Add(0), Add(1), Add(2), Add(3), Add(4), Add(5), Add(6))
                        Data.AppendFormat("{0},{1},,{2},{3},", ShipPhone(Rec.Delivery), Rec.Delivery.Email, Rec.Carrier.Service, Rec.Carrier.FormatClass)
                        Data.AppendFormat("{0},1,{1},{2},,,{3},{4},{5}", Rec.Carrier.Weight, Rec.Carrier.FormatCode, ShipNote(Rec.BuyerNotes1), ShipRef(Rec), Rec.Carrier.FormatName, If(Rec.Delivery.Mobile > "", "P", "E"))
                        Data.AppendLine()
                        Count += 1
                    End If
            End Select
        Next

        'Created file OK.
        CE.CarrierName = "UKMail"
        If Count = 0 Then Return 0
        If Not ExportCarrierFile(CE, Data, True) Then Return 0   '05.09.16 - DUAL Carrier
        Return Count

    End Function

    ''' <summary>
    ''' Returns the first line of the notes that contains any of the listed delivery phrases,
    ''' ignoring case. If no line matches, the function ends without assigning a value and returns
    ''' Nothing, which ShipNote treats as empty.
    ''' </summary>
    Private Function GetShipNote(Notes As String) As String
        On Error Resume Next

        Dim Lines() As String = Notes.SplitLines
        For Each Line As String In Lines
            Dim L = Line.ToLower
            If L.Contains("if out") Then Return Line
            If L.Contains("leave at") Then Return Line
            If L.Contains("leave by") Then Return Line
            If L.Contains("leave in") Then Return Line
            If L.Contains("leave on") Then Return Line
            If L.Contains("leave under") Then Return Line
            If L.Contains("leave with") Then Return Line
            If L.Contains("leave parcel") Then Return Line
            If L.Contains("not home") Then Return Line
            If L.Contains("not in") Then Return Line
            If L.Contains("not at") Then Return Line
        Next

    End Function

    ''' <summary>
    ''' Matches the date against the bank holiday lines as text in dd-MM-yyyy form. Time of day
    ''' plays no part.
    ''' </summary>
    Private Function IsBankHoliday(Day As Date) As Boolean
        Return BankHolidays.Contains(Day.ToString("dd-MM-yyyy"))
    End Function

    Friend Function IsCustomsNeeded(Record As RecordStruct) As Boolean
        Return (Record.Selected) Or (Record.IsCN22) And (Record.Carrier.Export > "")
    End Function

    Private Function IsUserHoliday(Day As Date) As Boolean
        Return UserHolidays.Contains(Day.ToString("dd-MM-yyyy"))
    End Function

    ''' <summary>
    ''' The Holidays setting is a tilde-separated list of dd-MM-yyyy dates. The trailing tilde is
    ''' trimmed so a final separator does not add an empty entry; an empty setting still leaves one
    ''' empty entry, which no formatted date can match.
    ''' </summary>
    Friend Sub LoadUserHolidays()
        Dim U As String = Ini.Str("Shipping", "Holidays", "").TrimEnd("~"c)
        UserHolidays = U.Split("~"c)
    End Sub

    ''' <summary>
    ''' Compares the start of the first delivery address line, after ToMatch, with Match. Any
    ''' exception is logged against the SaleID and counts as no match.
    ''' </summary>
    Friend Function MatchAddress(Record As RecordStruct, Match As String) As Boolean

        'First Line of address should start with match...
        Try
            Return Record.Delivery.Address.FirstLine.ToMatch.StartsWith(Match)
        Catch ex As Exception
            WriteCatch(ex, Record.SaleID)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes spaces and replaces every letter O with zero before comparing, so Match must be
    ''' normalised the same way. For example, "E1 6OA" becomes "E160A". The comparison is exact and
    ''' case-sensitive.
    ''' </summary>
    Friend Function MatchPostCode(Record As RecordStruct, Match As String) As Boolean

        'Postcode without spaces should equal match...
        Try
            Return Record.Delivery.PostCode.Replace(" ", "") _
                                           .Replace("O", "0") _
                                           .Equals(Match)
        Catch ex As Exception
            WriteCatch(ex, Record.SaleID)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The Carrier_MatchRecord script can accept a record first. Otherwise a non-empty Match must
    ''' occur inside the Luid. With an empty Match and no script match, the function falls through
    ''' and returns False.
    ''' </summary>
    Friend Function MatchRecord(Record As RecordStruct, Match As String) As Boolean

        'Allow the User to Match on whatever they want ...
        If InvokeReturn("Carrier_MatchRecord", Record, Match, False) Then Return True

        'Else just Look at the Luid - might want more refined here.
        If Match > "" Then
            'Is Match inside RecordID - ?
            Try
                Return Record.Luid.Contains(Match)
            Catch ex As Exception
                WriteCatch(ex, Record.SaleID)
                Return False
            End Try
        End If

    End Function

    ''' <summary>
    ''' An empty Match is contained in any SaleID and so matches every record. An exception is
    ''' logged, and the function then returns False by default.
    ''' </summary>
    Friend Function MatchSaleID(Record As RecordStruct, Match As String) As Boolean

        'Is Match inside SaleID - ?
        Try
            Return Record.SaleID.Contains(Match)
        Catch ex As Exception
            WriteCatch(ex, Record.SaleID)
        End Try

    End Function

    ''' <summary>
    ''' Exact, case-sensitive membership test against the three service codes that send a Net
    ''' Despatch record to the international file.
    ''' </summary>
    Private Function NetDespatchInt(Service As String) As Boolean
        Return Array.IndexOf("MP1E|MP5E|IE1E".Split("|"c), Service) >= 0
    End Function

    Public Function NextWeekDay(NumberDays As Integer) As Date
        Return NextWeekDay(Today, NumberDays)
    End Function

    ''' <summary>
    ''' Counts NumberDays working days forward from Start, skipping user holidays, bank holidays and
    ''' weekends. Trace: a Friday with NumberDays 1 steps to Saturday (NumberDays 0), which jumps
    ''' two days to Monday; Monday is a working day with 0 left, so Monday is returned. With
    ''' NumberDays 0, a non-working Start still moves to the next working day.
    ''' </summary>
    Public Function NextWeekDay(Start As Date, NumberDays As Integer) As Date

        'Move to next Working day if Saturday/Sunday.

        Dim Check As Date = Start

        'Deal with Bank Holidays
        Do

            'Allow for additional Holidays.
            If IsUserHoliday(Check) Then ' User holiday.
                Check = Check.AddDays(1)
            ElseIf IsBankHoliday(Check) Then ' Bank Holiday
                Check = Check.AddDays(1)
            ElseIf Check.DayOfWeek = DayOfWeek.Saturday Then
                Check = Check.AddDays(2)
            ElseIf Check.DayOfWeek = DayOfWeek.Sunday Then
                Check = Check.AddDays(1)
            Else
                If NumberDays = 0 Then Exit Do
                Check = Check.AddDays(1)
                NumberDays -= 1
            End If
        Loop

        Return Check
    End Function

    Public Function SendDate(Index As Integer) As Date
        Return Today.AddDays(Index)
    End Function

    ''' <summary>
    ''' Reverses SendList. "Today" and "Tomorrow" are fixed; any other name is matched against the
    ''' weekday names 2 to 6 days ahead. An unknown name gives Today.
    ''' </summary>
    Public Function SendDate(Name As String) As Date
        On Error Resume Next

        'Get the Name and return the Date
        Select Case Name
            Case "Today"
                Return Today
            Case "Tomorrow"
                Return Today.AddDays(1)
            Case Else
                For Index As Integer = 2 To 6
                    If Name = Today.AddDays(Index).DayOfWeek.ToString Then
                        Return Today.AddDays(Index)
                    End If
                Next
                Return Today
        End Select

    End Function

    ''' <summary>
    ''' Any date up to today gives "Today". "Tomorrow" needs Send minus one day to equal Today
    ''' exactly, time of day included. Anything else gives the weekday name, which SendDate(String)
    ''' maps back only within the next six days.
    ''' </summary>
    Public Function SendDate(Send As Date) As String

        'Get the Date and return the Day Name
        If Send.Date <= Today Then
            Return "Today"
        ElseIf Send.AddDays(-1) = Today Then
            Return "Tomorrow"
        Else
            Return Send.DayOfWeek.ToString
        End If

    End Function

    ''' <summary>
    ''' Returns seven entries: "Today", "Tomorrow", then the weekday names for 2 to 6 days ahead.
    ''' Each entry's position equals its day offset, so an index chosen from this list can go
    ''' straight to SendDate(Integer).
    ''' </summary>
    Public Function SendList() As String()
        On Error Resume Next

        Dim Data As String = "Today Tomorrow"
        For Index As Integer = 2 To 6
            Data = Data & " " & Today.AddDays(Index).DayOfWeek.ToString

        Next
        Return Data.Split
    End Function

    ''' <summary>
    ''' Appends the same column layout as ExportMyDPD to the caller's builder, except that the
    ''' weight is left unformatted. It covers records whose Export equals Name and returns the row
    ''' count; no file is written here.
    ''' </summary>
    Friend Function ShipAtEaseWeb(Name As String, Data As StringBuilder) As Integer
        On Error Resume Next

        'Added v3.3.9.9 - Export for ShipAtEase. ...
        Data.Append("Address Line 1, Address Line 2, Address Line 3, Address Line 4, Postcode, Country Code, Service Code, Weight, Description,")
        Data.AppendLine("Contact Name, Contact Telephone, Customer Ref 1, Customs Value, Notification SMS, Notification Email, Extended Liability, Extended Liability Val")

        Dim Count As Integer
        Dim Add() As String

        'Get the Layouts...
        For Each Rec In CE.Records
            If Rec.Carrier.Export = Name Then
                If CE.SaveAll OrElse Not Rec.Carrier.Saved Then
                    Add = Fmt.CarrierLines(Rec.Delivery.Address)
                    Data.AppendFormat("{0},{1},{2},{3},{4},{5},{6},{7},{8},", Add(1), Add(2), Add(3), Add(4), Add(5), Rec.Delivery.ISO2, Rec.Carrier.Service, Rec.Carrier.Weight, Rec.Carrier.Account)
                    Data.AppendFormat("{0},{1},{2},{3},{4},{5},{6},{7}", Add(0), Rec.Delivery.Phone, ShipRef(Rec), Rec.Invoice.Total, ShipPhone(Rec.Delivery, True), Rec.Delivery.Email, Rec.Carrier.FormatCode, Rec.Carrier.FormatClass)
                    Data.AppendLine()
                    Count += 1
                End If
            End If
        Next

        'Return the Count...
        Return Count

    End Function

    ''' <summary>
    ''' A Required email that fails IsEmail is swapped for a placeholder address, so that columns
    ''' that must be filled are never blank.
    ''' </summary>
    Public Function ShipEmail(Email As String, Optional Required As Boolean = False) As String
        If Email.IsEmail Then Return Email
        If Required Then
            Return "dummy@dummy.com"
        Else
            Return ""
        End If
    End Function

    <Runtime.CompilerServices.Extension>
    Public Function ShipNote(Notes As String, Optional SafePlace As String = "") As String

        'If General Note set then Return.
        Dim Note = GetShipNote(Notes)
        ' Commas become spaces so the note cannot split a CSV column, and one pass collapses
        ' double spaces. For example, "Leave at door, thanks" becomes "Leave at door thanks". With
        ' no matching note line, the SafePlace text is used instead.
        If Note = "" Then Return SafePlace.Replace(",", " ").Replace("  ", " ")
        Return Note.Replace(",", " ").Replace("  ", " ")

    End Function

    <Runtime.CompilerServices.Extension>
    Public Function ShipPhone(Delivery As ContactStruct, Optional Required As Boolean = False) As String

        'Is it the Delivery Mobile?
        If Required Then
            'If there is Required then make it so!
            If Delivery.Mobile.IsMobile Then Return Delivery.Mobile.Replace(" ", "")
            ' With Required, only a number that passes IsMobile is sent, with spaces removed;
            ' anything else gets a placeholder mobile number. Without Required, a valid landline
            ' is sent or an empty string.
            Return "07700000000"
        End If

        'If we didn't require Strict then send whatever we have...
        If Delivery.Phone.IsPhone Then Return Delivery.Phone.Replace(" ", "")

        Return ""

    End Function

    ''' <summary>
    ''' CE.UseSaleID is set by ExportCarrier, so references built before that first call always use
    ''' the Luid.
    ''' </summary>
    Public Function ShipRef(Rec As RecordStruct) As String
        If Not CE.UseSaleID Then
            Return Rec.Luid.Initial
        Else
            Return Rec.SaleID.Initial
        End If
    End Function

    ''' <summary>
    ''' Fills the date box with SendList and selects index 0, "Today". Because the index equals the
    ''' day offset, SendDate(SelectedIndex) gives the matching date.
    ''' </summary>
    Friend Sub ShowShippingDate(Dlg As ConfirmDlg)
        On Error Resume Next

        'Get a list of the next few days...
        Dlg.spTracking.Visible = True
        Dlg.lbDate.Visible = True

        'Get the list of Dates...
        Dlg.BoxDate.Visible = True
        Dlg.BoxDate.Items.AddRange(SendList)
        Dlg.BoxDate.SelectedIndex = 0

    End Sub

    Private Function TNTCode(Rec As RecordStruct, Index As Integer) As String
        On Error Resume Next

        ' The code is the account number without spaces, then the TNTDate letters, then Index
        ' padded to six digits. For example, Index 42 adds "000042".
        TNTCode = Rec.Carrier.Account.Replace(" ", "")
        TNTCode &= TNTDate()
        TNTCode &= Format(Index, "000000")

    End Function

    Private Function TNTDate() As String
        On Error Resume Next

        'Returns a TNT Date
        If CE.SendDate.Day > 26 Then
            TNTDate = CStr(CE.SendDate.Day - 25)
        Else
            TNTDate = Chr(CE.SendDate.Day + 64)
        End If
        TNTDate &= Chr(CE.SendDate.Month + 64)
        TNTDate &= Chr(CE.SendDate.Year - 1945)
    End Function

    ''' <summary>
    ''' Holds a crop rectangle, a rotation and an image together with record, sale, address,
    ''' postcode and tracking identifiers, plus a label number and two indexes.
    ''' </summary>
    Private Structure PDFExtractStruct
        Dim CropRect As Rectangle
        Dim Rotate As RotateFlipType
        Dim Image As Image
        Dim RecordID As String
        Dim SaleID As String
        Dim AddressID As String
        Dim PostCodeID As String
        Dim TrackID As String
        Dim LabelNo As Integer
        Dim RecIndex As Integer
        Dim OutIndex As Integer
    End Structure

End Module
