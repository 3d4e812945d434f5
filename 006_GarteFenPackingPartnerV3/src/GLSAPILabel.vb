' Creates one order's shipping label through the carrier's SOAP web service and records the result
' on the record passed in. CreateGLSLabel first gets a cached session from GetSessionID. It then
' posts one insert request that holds the recipient, sender, parcels, customs data, a PDF invoice
' and the articles. The id that comes back drives GetGLSLabel, which fetches the label PDF, saves
' it as an image through SaveLabel and then fetches the tracking number. Credentials and the
' session id are module state set by StartGLSLabels, which must run before the first label;
' failures go to Rec.Carrier.LabelError instead of being raised.
Imports GarteFen.Extensions

Module GLSAPILabel

    ''' <summary>
    ''' Filled by StartGLSLabels from the GLSAPI_1 ini section; the password is read through
    ''' Ini.Enc.
    ''' </summary>
    Dim User As String
    Dim Pass As String
    ''' <summary>
    ''' Cached after the first login and reused for every later request until StartGLSLabels resets
    ''' it to empty.
    ''' </summary>
    Dim SessionID As String
    ''' <summary>
    ''' Region of page 1 that SaveLabel passes to GetImage when it renders the label PDF.
    ''' </summary>
    Dim Rect As New Rectangle(32, 0, 1192, 795)

    Friend Sub CreateGLSLabel(ByRef Rec As RecordStruct)

        ' Any runtime error here, including one raised inside GetGLSLabel, jumps to Failed, which
        ' stores the error as the label error.
        On Error GoTo Failed

    ' A failed login ends here with a fixed message and sends nothing else.
    If GetSessionID() = False Then
      Rec.Carrier.LabelError = "Cannot get session token from GLS"
      Exit Sub
    End If

    ' The tags below use these indexes: 0, 2 and 3 are name lines, 1 is the street, 4 the city and
    ' 5 the postcode.
    Dim Add() As String = Fmt.Carrierlines(Rec.Delivery.Address)
    ' Any destination other than GB or US keeps the default None.
    Dim IntType As IntISO

    If Rec.Delivery.ISO2 = "GB" Then IntType = IntISO.GB
    If Rec.Delivery.ISO2 = "US" Then IntType = IntISO.US

    Dim X As New XMLBuilder

    With X

      .OpenBranch("s:Envelope", "xmlns:s=http://schemas.xmlsoap.org/soap/envelope/")
      .OpenBranch("s:Body", "xmlns:xsi=http://www.w3.org/2001/XMLSchema-instance")
      .OpenBranch("adePreparingBox_InsertExt", "xmlns=https://icontrol.gls-ireland.com/adeplus/pm1/ade_webapi2.php?wsdl")
      .AddTag("session", SessionID)

      'Delivery
      .OpenBranch("consign_prep_data")

      .AddTag("rname1", Add(0))
      .AddTag("rname2", Add(2))
      .AddTag("rname3", Add(3))
      .AddTag("rcountry", Rec.Delivery.ISO2)
      If IntType = IntISO.US Then
        .AddTag("rzipcode", USZip(Add(5)))
      Else
        .AddTag("rzipcode", Add(5))
      End If
      .AddTag("rcity", Add(4))
      .AddTag("rstreet", Add(1))
      If IntType = IntISO.US Then
        .AddTag("rphone", USPhone(Rec.Delivery))
      Else
        .AddTag("rphone", ShipPhone(Rec.Delivery, False))
      End If
      .AddTag("rcontact", Rec.Delivery.Email)
      .AddTag("references", Rec.SaleID)
      .AddTag("notes", ShipNote(Rec.BuyerNotes1, ""))

      'Sender
      .OpenBranch("sendaddr")
      .AddTag("name1", APISender.Name)
      .AddTag("name2", APISender.Address2)
      .AddTag("name3", APISender.Address3)
      .AddTag("country", APISender.ISOCountry)
      .AddTag("city", APISender.City)
      .AddTag("street", APISender.Address1)
      .CloseBranch()

      'Parcels
      .OpenBranch("parcels")

      ' Total weight is split evenly and rounded to three decimals, so 10 over 3 parcels gives
      ' 3.333 each.
      Dim ParcelWeight As Decimal = Math.Round(Rec.Carrier.Weight / Rec.Carrier.NumParcels, 3)

      For P As Integer = 1 To Rec.Carrier.NumParcels

        .OpenBranch("items")
        .AddTag("number", P)
        ' Each parcel reference is the sale id plus the parcel number, so sale 500 with two
        ' parcels gives 500:1 and 500:2.
        .AddTag("reference", String.Format("{0}:{1}", Rec.SaleID, P))
        .AddTag("weight", ParcelWeight)
        .AddTag("srv_ade", Rec.Carrier.Service)
        .CloseBranch()

      Next

      .CloseBranch()

      'Customs declaration
      Dim Return_Add() As String = APICustoms.Address.Split("~"c)
      ' This branch stays open until the closes at the end, so it sits inside consign_prep_data.
      .OpenBranch("customs_dec")
      .AddTag("ename1", APICustoms.Signee)
      .AddTag("ecountry", Fmt.ISOCountry(APICustoms.Country, FormatAdd.IsoTypeEnum.ISO2))
      .AddTag("ezipcode", APICustoms.Postcode)
      .AddTag("ecity", Return_Add(2))
      .AddTag("estreet", Return_Add(1))
      .AddTag("ephone", APICustoms.Phone)
      If IntType <> IntISO.None Then
        .AddTag("etaxid", APICustoms.VATNo)
        .AddTag("eeori", APICustoms.EORI)
        .AddTag("ebn", APICustoms.IntlVAT(Rec.Delivery.ISO2))
      Else
        .AddTag("etaxid", "")
        .AddTag("eeori", "")
        .AddTag("ebn", "")
      End If
      .AddTag("iname1", Add(0))
      .AddTag("iname2", Add(2))
      .AddTag("iname3", Add(3))
      .AddTag("icountry", Rec.Delivery.ISO2)
      If IntType = IntISO.US Then
        .AddTag("izipcode", USZip(Add(5)))
      Else
        .AddTag("izipcode", Add(5))
      End If
      .AddTag("icity", Add(4))
      .AddTag("istreet", Add(1))
      If IntType = IntISO.US Then
        .AddTag("iphone", USPhone(Rec.Delivery))
      Else
        .AddTag("iphone", ShipPhone(Rec.Delivery, False))
      End If
      .AddTag("icontact", Rec.Delivery.Email)

      If IntType <> IntISO.None Then
        .AddTag("itaxid", "")
        .AddTag("ieori", "")
        .AddTag("reason", 10)
      Else
        Dim TaxId As String = APICustoms.IntlVAT(Rec.Delivery.ISO2)
        .AddTag("itaxid", TaxId)
        .AddTag("ieori", TaxId)
        .AddTag("reason", 10)
      End If

      .AddTag("invoice_num", Rec.Serial)
      .AddTag("invoice_date", Rec.Carrier.SendDate.ToString("yyyy-MM-dd"))
      .AddTag("invoice_curr", Rec.Invoice.Currency)
      .AddTag("invoice_value", Rec.Invoice.Total)

      'Prevent duties being raised on goods sent to Great Britain under 150 EUR for DDP
      If IntType = IntISO.GB Then
        ' Currencies other than EUR and GBP keep a threshold of 0, so a non-negative total always
        ' gets DDP. With EUR, 149 gives DAP and 150 gives DDP.
        Dim Threshold As Integer = 0
        If Rec.Invoice.Currency = "EUR" Then Threshold = 150
        If Rec.Invoice.Currency = "GBP" Then Threshold = 135
        If Rec.Invoice.Total < Threshold Then
          .AddTag("incoterm", 18) 'DAP
        Else
          .AddTag("incoterm", 10) 'DDP
        End If
      ElseIf IntType = IntISO.US Then
        .AddTag("incoterm", 20) 'DAF
      Else
        .AddTag("incoterm", 10) 'DDP - EU trade
      End If

      'Attach the invoice inside the XML (ONLY PDF supported)
      .OpenBranch("attachments")
      .OpenBranch("items")
      .AddTag("name", "invoice.pdf")
      .AddTag("bin", PDFInvoice.CreatePDFInvoice(Rec))
      .CloseBranch()
      .CloseBranch()

      'Articles
      .OpenBranch("articles")

      ' Every article gets the same record-level weight, whatever its quantity.
      Dim ItemWeight As Decimal = Rec.ItemWeight
      For Each Itm As ItemStruct In Rec.Invoice.Items

        .OpenBranch("items")
        .AddTag("quantity", Itm.Quantity)
        .AddTag("description", Itm.Title.MaxLength(40, True))
        .AddTag("country_origin", Itm.Origin)
        .AddTag("tariff", Itm.HSCode)
        .AddTag("weight_net", ItemWeight.ToKG(2))
        .AddTag("weight_gross", ItemWeight.ToKG(2))
        .AddTag("price", Itm.Cost.ToCur(2))
        .CloseBranch()

      Next

      .CloseBranch()

      'End body and envelope
      .CloseBranch()
      ' With the close just above, these five closes end customs_dec, consign_prep_data, the
      ' insert operation, Body and Envelope.
      .CloseBranch()
      .CloseBranch()
      .CloseBranch()
      .CloseBranch()

    End With

    DemandReq.Header = "Content-Type: text/xml"
    ' The SOAPAction fragment names the same operation as the body element; each request below
    ' follows this pattern.
    DemandReq.Header = "SOAPAction: https://icontrol.gls-ireland.com/adeplus/pm1/ade_webapi2.php?wsdl#adePreparingBox_InsertExt"
    Dim Received As String = DemandReq.PostData("https://icontrol.gls-ireland.com/adeplus/pm1/ade_webapi2.php?wsdl", X.ToString)

    ' An id in the reply means the consignment was created. Without one, the text after the fault
    ' code tag, up to the next tag, becomes the error.
    If Received.Contains("ns1:id") Then
      GetGLSLabel(Rec, Mid(Received, "<ns1:id>", "</ns1:id>"))
    Else
      Rec.Carrier.LabelError = Mid(Received, "<faultcode>", "<")
    End If
    Exit Sub

Failed:
    Rec.Carrier.LabelError = Err.Description

  End Sub


  ''' <summary>
  ''' Runs without its own handler, so runtime errors here land in CreateGLSLabel's Failed label.
  ''' Success returns early with Label and TrackNo set. A reply with no labels, or a tracking reply
  ''' with no number, falls through so that the fault code of the last reply becomes the error.
  ''' </summary>
  Private Sub GetGLSLabel(ByRef Rec As RecordStruct, Id As String)

    Dim Received As String = GLSConsignLabels(Id)
    If Received.Contains("ns1:labels") Then

      ' The label name is set before saving, so MatchID A12 gives A12_001 even if a later step
      ' fails.
      Rec.Carrier.Label = String.Format("{0}_001", Rec.MatchID)

      ' Clearing Err means that any description read after a False return comes from the save
      ' attempt and not from an earlier error.
      Err.Clear()
      If SaveLabel(Mid(Received, "<ns1:labels>", "</ns1:labels>"), Rec.Carrier.Label) Then

        Received = GLSConsignId(Id)
        If Received.Contains("ns1:number") Then
          Rec.Carrier.TrackNo = Mid(Received, "<ns1:number>", "</ns1:number>")
          Exit Sub
        End If

      Else

        'Unsure as to whether the label was created
        If Err.Description > "" Then
          Rec.Carrier.LabelError = Err.Description
        Else
          Rec.Carrier.LabelError = "Unknown error creating GLS label"
        End If
        Exit Sub

      End If

    End If

    Rec.Carrier.LabelError = Mid(Received, "<faultcode>", "</faultcode>")

  End Sub

  Private Function GetSessionID() As Boolean

    ' A cached session skips the login, so only the first label after StartGLSLabels posts
    ' credentials.
    If SessionID <> "" Then Return True

    Try

      Dim X As New XMLBuilder

      X.OpenBranch("s:Envelope", "xmlns:s=http://schemas.xmlsoap.org/soap/envelope/")
      X.OpenBranch("s:Body", "xmlns:xsi=http://www.w3.org/2001/XMLSchema-instance", "xmlns:xsd=http://www.w3.org/2001/XMLSchema")
      X.OpenBranch("adeLogin", "xmlns=https://icontrol.gls-ireland.com/adeplus/pm1/ade_webapi2.php?wsdl")
      X.AddTag("user_name", User)
      X.AddTag("user_password", Pass)
      X.CloseBranch()
      X.CloseBranch()
      X.CloseBranch()

      DemandReq.Header = "Content-Type: text/xml"
      DemandReq.Header = "SOAPAction: https://icontrol.gls-ireland.com/adeplus/pm1/ade_webapi2.php?wsdl#adeLogin"
      ' Takes the text after the session tag, up to the next tag; with no session tag, SessionID
      ' is left without a usable value and the function reports False.
      SessionID = Mid(DemandReq.PostData("https://icontrol.gls-ireland.com/adeplus/pm1/ade_webapi2.php?wsdl", X.ToString), "ns1:session>", "<")

    Catch ex As Exception
      ' Exceptions are logged and swallowed, so the caller only sees the False result.
      WriteCatch(ex, "")
    End Try

    Return SessionID > ""

  End Function


  Private Function GLSConsignId(Id As String) As String

    Dim X As New XMLBuilder

    X.OpenBranch("s:Envelope", "xmlns:s=http://schemas.xmlsoap.org/soap/envelope/")
    X.OpenBranch("s:Body", "xmlns:xsi=http://www.w3.org/2001/XMLSchema-instance", "xmlns:xsd=http://www.w3.org/2001/XMLSchema")
    X.OpenBranch("adePreparingBox_GetConsign", "xmlns=https://icontrol.gls-ireland.com/adeplus/pm1/ade_webapi2.php?wsdl")
    X.AddTag("session", SessionID)
    X.AddTag("id", Id)
    X.CloseBranch()
    X.CloseBranch()
    X.CloseBranch()

    DemandReq.Header = "Content-Type: text/xml"
    DemandReq.Header = "SOAPAction: https://icontrol.gls-ireland.com/adeplus/pm1/ade_webapi2.php?wsdl#adePreparingBox_GetConsign"
    Return DemandReq.PostData("https://icontrol.gls-ireland.com/adeplus/pm1/ade_webapi2.php?wsdl", X.ToString)

  End Function

  Private Function GLSConsignLabels(ByVal Id As String) As String

    Dim X As New XMLBuilder
    X.OpenBranch("s:Envelope", "xmlns:s=http://schemas.xmlsoap.org/soap/envelope/")
    X.OpenBranch("s:Body", "xmlns:xsi=http://www.w3.org/2001/XMLSchema-instance", "xmlns:xsd=http://www.w3.org/2001/XMLSchema")
    X.OpenBranch("adePreparingBox_GetConsignLabels", "xmlns=https://icontrol.gls-ireland.com/adeplus/pm1/ade_webapi2.php?wsdl")
    X.AddTag("session", SessionID)
    X.AddTag("id", Id)
    ' Asks for the label as a PDF, which SaveLabel then renders as a bitmap.
    X.AddTag("mode", "roll_160x100_pdf")
    X.CloseBranch()
    X.CloseBranch()
    X.CloseBranch()

    DemandReq.Header = "Content-Type: text/xml"
    DemandReq.Header = "SOAPAction: https://icontrol.gls-ireland.com/adeplus/pm1/ade_webapi2.php?wsdl#adePreparingBox_GetConsignLabels"
    Return DemandReq.PostData("https://icontrol.gls-ireland.com/adeplus/pm1/ade_webapi2.php?wsdl", X.ToString)

  End Function

  Private Function SaveLabel(Data As String, Name As String) As Boolean

    ' The base64 label is loaded into the shared PDFJS object, and page 1 is rendered to a bitmap
    ' for SaveCarrierImage under the given name.
    If LoadBase64(PDFJS, Data) Then
      Dim Bmp As Bitmap = PDFImageMod.GetImage(PDFJS, 1, Rect)
      Return SaveCarrierImage(Bmp, Name, "")
    Else
      Return False
    End If

  End Function


  ''' <summary>
  ''' Decides the US zip and phone trimming, which export tax fields are filled and the incoterm
  ''' chosen.
  ''' </summary>
  Private Enum IntISO
    None
    GB
    US
  End Enum

  Friend Sub StartGLSLabels()
    ' If the section is missing, the earlier credentials and the cached session are kept.
    If Ini.SectionExists("GLSAPI_1") Then
      User = Ini.Str("GLSAPI_1", "Account", "")
      Pass = Ini.Enc("GLSAPI_1", "Pass", "")
      SessionID = ""
    End If
  End Sub

  Private Function USPhone(Delivery As ContactStruct) As String
    Dim P As String = ShipPhone(Delivery, False)
    ' Keeps the last 11 characters, so 0015551234567 becomes 15551234567.
    If P.Length > 11 Then Return P.Substring(P.Length - 11)
    Return P
  End Function

  Private Function USZip(Code As String)
    ' Keeps the first five characters, so 12345-6789 becomes 12345.
    If Code.Length > 5 Then Return Code.Substring(0, 5)
    Return Code
  End Function

End Module
