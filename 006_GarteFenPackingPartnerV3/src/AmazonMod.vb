''' <summary>
''' Talks to the Amazon Selling Partner API: it swaps a stored refresh token for an access token,
''' picks the regional endpoint from the marketplace, and sends JSON requests carrying that token in
''' a header. EndPoint, Region, AccessToken and RDTToken are module-wide, so AmazonGetSellerToken or
''' AmazonGetShippingToken must run before AmazonAPIRequest, and each token call redirects every
''' later request. The same shared state drives invoice PDF uploads as feeds and the dialog that
''' fetches a submitted feed's processing report. Other helpers rewrite carrier names, convert
''' Amazon order times with zone suffixes, split item lists and map site hosts to marketplace ids.
''' </summary>
Module AmazonMod

  ''' <summary>
  ''' One order line as parsed by AmazonGetItems.
  ''' </summary>
  Public Structure AmazonItemStruct
    Dim OrderId As String
    Dim ItemId As String
    Dim Quantity As Decimal
  End Structure

  ''' <summary>
  ''' Cache of access tokens, keyed by account name, or by "AmazonShipping" for the shipping
  ''' account. EndPoint, Region and AccessToken below are shared by all callers, so the most recent
  ''' token call decides them. A cached seller token brings back the endpoint it was fetched for.
  ''' </summary>
  Private Tokens As New Dictionary(Of String, String)
  ''' <summary>
  ''' Endpoint per account, stored next to Tokens only when a seller token is fetched and read back
  ''' on a cache hit; shipping tokens never use it, because AmazonGetShippingToken sets EndPoint
  ''' itself.
  ''' </summary>
  Private EndPoints As New Dictionary(Of String, String)
  Private EndPoint As String
  Private Region As String
  Private RefreshToken As String
  Private AccessToken As String
  ''' <summary>
  ''' Set by GetRestrictedToken and sent by AmazonAPIRequest only when UseRDT is True; every failed
  ''' path leaves it empty.
  ''' </summary>
  Private RDTToken As String

  ''' <summary>
  ''' Rewrites the carrier in place, since it is ByRef, and returns whether the resulting name is
  ''' one of CarrierNames(True); the pipe-separated lists are handed to ReplaceM as they stand.
  ''' </summary>
  Public Function AmazonAmendCarrier(ByRef Carrier As CarrierStruct) As Boolean
    With Carrier
      .Name = ReplaceM(.Name, "MyHermes|Hermes|Corporate|EVRI|Evri").Trim
      Select Case .Name
        Case "Amazon"
          .Name = "Amazon Shipping"
        Case "Royal Mail"
          Select Case .Method
            Case "Stamps"
              .Method = "Stamps/Franking"
            Case Else
              .Method = $"Royal Mail {ReplaceM(.Method, "First|1st|Second|2nd|Class|Class Stamps/Franking|Signed|Class Signed For|Special|Special Delivery Guaranteed| Hour|")}"
          End Select
      End Select
      ' Nothing compares equal to "" in VB, so a missing TrackId skips this block; DHL keeps its
      ' TrackNo, and every other carrier gets TrackNo rebuilt from TrackId.
      If .TrackId > "" Then
        If Not .Name.StartsWith("DHL") Then .TrackNo = ReplaceM(.TrackId, " ||-||(J)|")
      End If
      AmazonAmendCarrier = CarrierNames(True).Contains(.Name)
    End With
  End Function

  ''' <summary>
  ''' The URL is EndPoint plus the API path, so a token call must already have set EndPoint; callers
  ''' test the raw response text for field names rather than checking a status.
  ''' </summary>
  Public Function AmazonAPIRequest(API As String, Optional Data As String = "", Optional UseRDT As Boolean = False) As String
    Dim Host = HostName(EndPoint)
    Dim Token = If(UseRDT, RDTToken, AccessToken)
    Using HTTP As New HTTPReqCls
      HTTP.UserAgent = True
      HTTP.Header = $"host:{Host}"
      HTTP.Header = $"x-amz-access-token:{Token}"
      HTTP.Header = "accept:application/json"
      HTTP.Header = "content-type:application/json"
      ' A non-empty body means POST and anything else GET, so a POST with an empty body cannot be
      ' sent through here.
      If Data > "" Then
        Return HTTP.PostData($"{EndPoint}{API}", Data)
      End If
      Return HTTP.GetData($"{EndPoint}{API}")
    End Using
  End Function

  Public Sub AmazonCheckFeedSubmission(AccountName As String, MarketId As String)
    Dim FeedId As Object
    Dim Data As String
    ' Clearing the cache makes AmazonGetSellerToken fetch a new token, and fetching is the only
    ' path that sets EndPoint and Region for this market. A cached token would keep the endpoint
    ' of the market it was fetched for.
    AmazonClearAccessToken()
    If AmazonGetSellerToken(AccountName, MarketId) Then
      Using Dlg = New OpenFileDialog
        Dlg.InitialDirectory = HistoryFolder
        Dlg.Title = "Select file for date submitted"
        Dlg.Filter = "Despatch log files|despatch log*.txt|Invoice log files|invoice log*.txt"
        Dlg.FilterIndex = 0
        If Dlg.ShowDialog = DialogResult.OK Then
          Using Query As New QueryDlg
            Query.AddInput(New Label, "Select Submission Id", "", Nothing, 0, 1)
            Query.AddInput(New ListBox, "", "", ReadLines(Dlg.FileName, False), 120, 1)
            Query.SetButtonText("Select", "Cancel", "")
            If Query.ShowDialog = DialogResult.OK Then
              With Query
                ' The text after the last "=" on the chosen log line is the feed id, so a line
                ' ending "Id = 12345" gives "12345"; a line with no "=" gives the whole trimmed
                ' line.
                FeedId = .GetValue(0, 1).Split("=").Last.Trim
              End With
              If FeedId > "" Then
                Data = AmazonAPIRequest($"/feeds/2021-06-30/feeds/{FeedId}")
                ' Only the DONE status leads on to the result document; any other status,
                ' including an error reply, is reported as not yet processed.
                If JsonValue(Data, "processingStatus") = "DONE" Then
                  Data = AmazonAPIRequest($"/feeds/2021-06-30/documents/{JsonValue(Data, "resultFeedDocumentId")}")
                  ' The document URL is fetched with a fresh request that carries no access-token
                  ' header, and its content is shown as is.
                  Using HTTP As New HTTPReqCls
                    Data = HTTP.GetData(JsonValue(Data, "url"))
                    DebugView.ShowMarkupViewer(Data, $"Report for feed ID: {FeedId}")
                  End Using
                Else
                  Msg.Show("Amazon has not yet processed this submission ID", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                End If
              Else
                Msg.Show("Please select a submission ID", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
              End If
            End If
          End Using
        End If
      End Using
    End If
  End Sub

  ''' <summary>
  ''' EndPoints is left alone; its entries are overwritten when the next fetch succeeds.
  ''' </summary>
  Public Sub AmazonClearAccessToken()
    Tokens.Clear()
  End Sub

  ''' <summary>
  ''' Time must end in a zone word after a space; "10:30 PST" becomes DatePart plus 10:30 plus 8
  ''' hours, 18:30, and later hours roll into the next day before ToUKDate.
  ''' </summary>
  Public Function AmazonDate(DatePart As Date, Time As String) As Date
    Dim TimeZone = Time.Split.Last
    Dim Temp As Date
    'I think Amazon normalizes dates to the marketplace date, time is local though
    Time = Time.Replace(TimeZone, "").Trim
    Select Case TimeZone
      Case "PST"
        Temp = Date.Parse(Time)
        Temp = DatePart.Add(Temp.TimeOfDay)
        Return (Temp.AddHours(8)).ToUKDate
      Case "PDT"
        Temp = Date.Parse(Time)
        Temp = DatePart.Add(Temp.TimeOfDay)
        Return (Temp.AddHours(7)).ToUKDate
      Case "AEDT"
        Temp = Date.Parse(Time)
        Temp = DatePart.Add(Temp.TimeOfDay)
        Return (Temp.AddHours(-11)).ToUKDate
      Case "MET"
        Temp = Date.Parse(Time)
        Temp = DatePart.Add(Temp.TimeOfDay)
        Return (Temp.AddHours(-1)).ToUKDate
      ' Unlisted zones get no offset and skip ToUKDate; if Time has no zone word, the whole string
      ' is removed and Date.Parse("") throws.
      Case Else
        Temp = Date.Parse(Time)
        Return DatePart.Add(Temp.TimeOfDay)
    End Select
  End Function

  ''' <summary>
  ''' Data is comma-separated entries, each "order item quantity" split on spaces; "A 1 2,B 2 0"
  ''' gives one item, and an entry with fewer than three words throws.
  ''' </summary>
  Public Function AmazonGetItems(Data As String) As AmazonItemStruct()
    Dim Items As New List(Of AmazonItemStruct)
    For Each Item In Data.Split(",")
      Dim Bits = Item.Split
      If ToDec(Bits(2), 3) > 0 Then
        Items.Add(New AmazonItemStruct With {.OrderId = Bits(0), .ItemId = Bits(1), .Quantity = CDec(Bits(2))})
      End If
    Next
    Return Items.ToArray
  End Function

  ''' <summary>
  ''' A cache hit restores AccessToken and EndPoint but not Region or RefreshToken, so those keep
  ''' whatever the last fetch set.
  ''' </summary>
  Public Function AmazonGetSellerToken(Account As String, MarketId As String) As Boolean
    If Tokens.ContainsKey(Account) Then
      AccessToken = Tokens(Account)
      EndPoint = EndPoints(Account)
    Else
      ' In a single-line If, both statements after Then run only when the fetch succeeds; a failed
      ' fetch leaves AccessToken empty, so the function returns False.
      If GetAccountToken(Account, MarketId) Then Tokens.Add(Account, AccessToken) : EndPoints(Account) = EndPoint
    End If
    Return AccessToken > ""
  End Function

  Public Function AmazonGetShippingToken(APIAccount As String) As Boolean
    Dim Section = "AmazonShipping"
    ' Cleared first, so an unknown APIAccount returns False rather than the previous caller's
    ' token.
    AccessToken = ""
    If DemandLabel.GetAPIAccountSection(APIAccount, Section) Then
      RefreshToken = Ini.Enc(Section, "RefToken", "")
      AmazonShipping.AmazonExternal = Ini(Section, "External", False)
      ' Shipping always uses the EU endpoint and region, whatever marketplace the last seller call
      ' chose.
      EndPoint = "https://sellingpartnerapi-eu.amazon.com"
      Region = "eu-west-1"
      If Tokens.ContainsKey(Section) Then
        AccessToken = Tokens(Section)
      Else
        If GetAmazonAccessToken() Then Tokens.Add(Section, AccessToken)
      End If
    End If
    Return AccessToken > ""
  End Function

  ''' <summary>
  ''' Returns the first AmazonMWS section whose Account matches exactly and whose MarketID starts
  ''' with MarketId, or "" when none does; an empty MarketId matches any section of that account.
  ''' </summary>
  Public Function AmazonSection(Account As String, MarketId As String) As String
    For Each Sect In Credentials.SectionNames("AmazonMWS")
      If Ini.Str(Sect, "Account", "") = Account And Ini.Str(Sect, "MarketID", "").StartsWith(MarketId) Then Return Sect
    Next
    Return ""
  End Function

  ''' <summary>
  ''' Three calls in order: create a feed document to get its id and upload URL, PUT the PDF there,
  ''' then create an UPLOAD_VAT_INVOICE feed pointing at that document. Result holds the last
  ''' response for the caller, and any failed step falls through to the default False.
  ''' </summary>
  Public Function AmazonUploadInvoiceFeed(MarketId As String, PDF As Byte(), Rec As RecordStruct, ByRef Result As String) As Boolean
    Dim Json As New JSONBuilder
    Json.AddPair("contentType", "application/pdf; charset=UTF-8")
    Result = AmazonAPIRequest("/feeds/2021-06-30/documents", Json.ToString(True))
    If Result.Contains("feedDocumentId") Then
      Dim DocumentId = JsonValue(Result, "feedDocumentId")
      Dim Url = JsonValue(Result, "url")
      Using HTTP As New HTTPReqCls
        HTTP.Header = "Content-Type: application/pdf; charset=UTF-8"
        Result = HTTP.PutData(Url, PDF)
      End Using
      ' An empty reply to the PUT is taken as a successful upload.
      If Result = "" Then
        Json.Clear()
        Json.AddPair("inputFeedDocumentId", DocumentId)
        Json.AddPair("feedType", "UPLOAD_VAT_INVOICE")
        Json.OpenArray("marketplaceIds")
        Json.AddValue(MarketId)
        Json.CloseArray()
        Json.OpenBrace("feedOptions")
        Json.AddPair("metadata:orderid", Rec.SaleID)
        Json.AddPair("metadata:documenttype", "Invoice")
        Json.AddPair("metadata:invoicenumber", $"INV-{Rec.SaleID}")
        Json.AddPair("metadata:totalamount", Rec.Invoice.Total.ToString)
        Json.AddPair("metadata:totalvatamount", Rec.Invoice.TaxTotal.ToString)
        Json.CloseBrace()
        Result = AmazonAPIRequest("/feeds/2021-06-30/feeds", Json.ToString(True))
        Return Result.Contains("feedId")
      Else
      End If
    Else
    End If

  End Function

  ''' <summary>
  ''' Posts a refresh-token grant to the Amazon auth endpoint, using whatever RefreshToken the
  ''' caller set, and returns True only if the reply contains an access_token.
  ''' </summary>
  Private Function GetAmazonAccessToken() As Boolean
    ' A failed fetch leaves no token, so the last account's token is not used for this one.
    AccessToken = ""
    Dim Json As New JSONBuilder
    Json.OpenBrace(Nothing)
    Json.AddPair("grant_type", "refresh_token")
    Json.AddPair("client_id", $"amzn1.application-oa2-client.{Ext.Str("SPI")}")
    Json.AddPair("client_secret", $"amzn1.oa2-cs.v1.{Ext.Str("SPS")}")
    Json.AddPair("refresh_token", RefreshToken)
    Json.CloseBrace()
    Using HTTP As New HTTPReqCls
      HTTP.Header = "content:application/json"
      HTTP.Header = "content-type:application/json"
      HTTP.UserAgent = True
      Dim Result = HTTP.PostData("https://api.amazon.com/auth/o2/token", Json.ToString(True))
      If Result.Contains("access_token") Then
        AccessToken = JsonValue(Result, "access_token")
        Return True
      End If
    End Using
  End Function

  Private Function GetAccountToken(Account As String, MarketId As String) As Boolean
    Dim Section = AmazonSection(Account, MarketId)
    ' If AmazonSection finds no match, the section name is "" and the refresh token is read from
    ' that empty section name.
    RefreshToken = Ini.Enc(Section, "RefToken", "")
    Select Case MarketId
      Case "A1F83G8C2ARO7P", "A28R8C7NBKEWEA", "A1PA6795UKMFR9", "A13V1IB3VIYZZH", "APJ6JRA9NG5V4", "A1RKKUPIHCS9HS", "A21TJRUUN4KGV" 'UK, Germany, France, Italy, Spain, India
        EndPoint = "https://sellingpartnerapi-eu.amazon.com"
        Region = "eu-west-1"
      Case "A39IBJ37TRP1C6", "A1VC38T7YXB528" 'AUS, Japan
        EndPoint = "https://sellingpartnerapi-fe.amazon.com"
        Region = "us-west-2"
      ' Any market id not listed above, including "", falls to the North America endpoint.
      Case Else 'US
        EndPoint = "https://sellingpartnerapi-na.amazon.com"
        Region = "us-west-1"
    End Select
    Return GetAmazonAccessToken()
  End Function

  ''' <summary>
  ''' Asks for a restricted data token covering buyer info, shipping address and tax data on the
  ''' order GET path; the literal {orderId} placeholder is sent as is, and the token is only
  ''' requested when an access token exists.
  ''' </summary>
  Private Sub GetRestrictedToken()
    If AccessToken > "" Then
      Dim Json As New JSONBuilder
      Json.OpenBrace(Nothing)
      Json.OpenArray("restrictedResources")
      Json.OpenBrace(Nothing)
      Json.AddPair("method", "GET")
      Json.AddPair("path", "/orders/v0/orders/{orderId}")
      Json.OpenArray("dataElements")
      Json.AddValue("buyerInfo")
      Json.AddValue("shippingAddress")
      Json.AddValue("buyerTaxInformation")
      Json.CloseArray()
      Json.CloseBrace()
      Json.CloseArray()
      Json.CloseBrace()
      Dim API = "/tokens/2021-03-01/restrictedDataToken"
      Dim Result = AmazonAPIRequest(API, Json.ToString(True))
      If Result.Contains("restrictedDataToken") Then
        RDTToken = JsonValue(Result, "restrictedDataToken")
      Else
        RDTToken = ""
      End If
    Else
      RDTToken = ""
    End If
  End Sub

  ''' <summary>
  ''' Tests are ordered, and the first match wins: "amazon.com.au", "amazon.com.mx" and
  ''' "amazon.com.br" must come before "amazon.com", which every one of them contains. Unknown hosts
  ''' get the same id as amazon.co.uk.
  ''' </summary>
  Public Function MarketplaceId(Url As Uri) As String
    ' Lower-casing makes the host match ignore case.
    Dim Host = Url.Host.ToLower
    If Host.Contains("amazon.co.uk") Then
      Return "A1F83G8C2ARO7P"
    ElseIf Host.Contains("amazon.co.jp") Then
      Return "A1VC38T7YXB528"
    ElseIf Host.Contains("amazon.ca") Then
      Return "A2EUQ1WTGCTBG2"
    ElseIf Host.Contains("amazon.cn") Then
      Return "AAHKV2X7AFYLW"
    ElseIf Host.Contains("amazon.de") Then
      Return "A1PA6795UKMFR9"
    ElseIf Host.Contains("amazon.fr") Then
      Return "A13V1IB3VIYZZH"
    ElseIf Host.Contains("amazon.it") Then
      Return "APJ6JRA9NG5V4"
    ElseIf Host.Contains("amazon.es") Then
      Return "A1RKKUPIHCS9HS"
    ElseIf Host.Contains("amazon.in") Then
      Return "A21TJRUUN4KGV"
    ElseIf Host.Contains("amazon.com.au") Then
      Return "A39IBJ37TRP1C6"
    ElseIf Host.Contains("amazon.com.mx") Then
      Return "A1AM78C64UM0Y8"
    ElseIf Host.Contains("amazon.com.br") Then
      Return "A2Q3Y263D00KWC"
    ElseIf Host.Contains("amazon.com") Then
      Return "ATVPDKIKX0DER"
    Else
      Return "A1F83G8C2ARO7P"
    End If
  End Function

End Module
