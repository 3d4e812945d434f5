''' <summary>
''' Wraps a GraphQL order API behind a cached OAuth client-credentials token. WayfairGetToken must
''' run first for an account. It reads that account's credential section, chooses test or live mode,
''' and keeps the token in module state. WayfairSetHeaders reads that state on every later request.
''' WayfairGetData and WayfairGetLabel then post or download through the shared DemandReq object
''' with those headers.
''' </summary>
Module WayfairMod

#Region "API"

    ''' <summary>
    ''' Reloaded from the credential section on each new token fetch; when True, WayfairGetData
    ''' posts to the sandbox endpoint instead of the live one.
    ''' </summary>
    Private Test As Boolean
    Private ClientID As String
    Private ClientSecret As String
    Private Endpoint = "https://api.wayfair.com/v1/graphql"
    Private AuthEndpoint = "https://sso.auth.wayfair.com/oauth/token"
    Private TestEndpoint = "https://sandbox.api.wayfair.com/v1/graphql"
    ''' <summary>
    ''' Empty means no token is held, which WayfairGetToken treats as a cache miss.
    ''' </summary>
    Private SessionToken = ""
    Private SessionAccount As String = ""

    Function WayfairGetData(ByVal Query As String) As String
        WayfairSetHeaders()
        If Test Then
            ' The test path sends the query unchanged, while the live path form-encodes it first.
            Return DemandReq.PostData(TestEndpoint, Query)
        Else
            Return DemandReq.PostData(Endpoint, ExtensionMod.FormEncode(Query))
        End If
    End Function

    Function WayfairGetLabel(Url As String) As Byte()
        WayfairSetHeaders()
        Try
            Return DemandReq.DownloadData(Url)
        Catch ex As Exception
            ' Any download failure yields an empty array, so callers check its length rather than
            ' catching an exception.
            Return {}
        End Try
    End Function

    ''' <summary>
    ''' The token is cached for the last account used. Later calls for the same AccountName skip
    ''' the lookup; a different AccountName fetches a new token. Returns True only when a token is held.
    ''' </summary>
    Function WayfairGetToken(AccountName As String) As Boolean
        If SessionToken = "" OrElse SessionAccount <> AccountName Then
            ' Cleared first so that an unknown account or a failed request leaves no token from
            ' the previous account, and the function returns False.
            SessionToken = ""
            Dim SectionName = ""
            For Each Section In Credentials.SectionNames("WayfairAPI")
                If Ini.Str(Section, "Account") = AccountName Then
                    SectionName = Section
                    Exit For
                End If
            Next
            ' When no section matches, the token stays empty and the next call repeats the lookup.
            If SectionName > "" Then
                ClientID = Ini.Str(SectionName, "ClientID")
                ClientSecret = Ini.Enc(SectionName, "ClientSecret")
                Test = Ini(SectionName, "Test", False)
                Dim JsonString As String
                JsonString = "{"
                JsonString &= JsonPair("grant_type", "client_credentials", True)
                JsonString &= JsonPair("client_id", ClientID, True)
                JsonString &= JsonPair("client_secret", ClientSecret, True)
                JsonString &= JsonPair("audience", "https://api.wayfair.com/", False)
                JsonString &= "}"
                DemandReq.Header = "Content-Type: application/json"
                DemandReq.Header = "Cache-Control: no-cache"
                DemandReq.Header = "Accept: application/json"
                Dim Request = DemandReq.PostData(AuthEndpoint, JsonString)
                SessionToken = JsonValue(Request, "access_token")
                ' The account is recorded even if the reply held no access_token, but the empty
                ' token still forces a fresh request next time.
                SessionAccount = AccountName
            End If
        End If
        Return (SessionToken > "")
    End Function

    Private Sub WayfairSetHeaders()
        DemandReq.Header = "Content-Type: application/json"
        DemandReq.Header = "Cache-Control: no-cache"
        DemandReq.Header = "Accept: application/json"
        ' SessionToken is read at call time, so a request made before WayfairGetToken succeeds
        ' sends an empty bearer value.
        DemandReq.Header = $"Authorization: Bearer {SessionToken}"
    End Sub

#End Region

End Module
