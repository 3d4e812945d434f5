''' <summary>
''' Builds JSON requests for the account web API, posts them, and unpacks the replies. Each request
''' starts from APIJson (stored API key and secret) or from a UserJson overload (username and hex
''' password). Callers then append action-specific pairs and close the braces, and GetResponse posts
''' the text to APIEndpoint. CheckAPIResponse splits the reply into a header object and a payload,
''' and accepts it only when the payload's MD5 matches the header's data_md5; callers then see the
''' payload alone. Successful sign-in, registration and update calls store the account details
''' through SaveAccountUser, and product prices are fetched once and cached in Prices.
''' </summary>
Module AccountAPI
    Friend APIMax As Integer = 500

    Friend APIEndpoint As String = "https://account.vendor.example/acc/mt/api.php"

    ''' <summary>
    ''' GetSubscription trims these characters from both ends, so a one-element array payload such
    ''' as [{...}] becomes the bare object.
    ''' </summary>
    Private TrimBrace As Char() = New Char() {"["C, "]"C}
    ''' <summary>
    ''' Each read makes six new letters. Randomize reseeds from the timer, and CInt rounds each 65 +
    ''' Rnd*24 to a code from 65 to 89, so every character is between A and Y.
    ''' </summary>
    Private ReadOnly Property UniqueID() As String
        Get
            UniqueID = ""
            Randomize()
            For C As Integer = 1 To 6
                UniqueID &= Chr(CInt(65.0! + Rnd(C) * 24.0!))
            Next
        End Get
    End Property

    ''' <summary>
    ''' On the first read there is no stored value, so the UniqueID default is returned and written
    ''' back. Later reads return that same stored ID.
    ''' </summary>
    Public ReadOnly Property AddonId() As String
        Get
            AddonId = Ini.Str("Addons", "Local", UniqueID)
            Ini.Str("Addons", "Local") = AddonId
        End Get
    End Property


    ''' <summary>
    ''' Holds the parsed GetProducts payload. It stays Nothing until GetProductPrices succeeds.
    ''' </summary>
    Friend Prices As Dictionary(Of String, Object)
    Friend StaySignedIn As DateTime

    Friend Enum ModeEnum
        Login
        Update
        Create
    End Enum
    ''' <summary>
    ''' Text that does not parse gives Nothing, which for a DateTime is its default minimum value
    ''' rather than an exception.
    ''' </summary>
    Friend Function APIDate(ByVal Value As String) As DateTime
        Try
            APIDate = DateTime.Parse(Value)
        Catch
            APIDate = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Turns a failed reply into readable text. For example, "Error: bad key" becomes "bad key",
    ''' because Substring(6) skips "Error" and the character after it. A JSON reply with errormsg
    ''' gives that field, and anything else is returned unchanged.
    ''' </summary>
    Friend Function APIError(ByVal Response As String) As String
        If Response.StartsWith("Error") Then Return Response.Substring(6).Trim
        If Response.Contains("errormsg") Then Return JsonValue(Response, "errormsg")
        Return Response
    End Function


    ''' <summary>
    ''' The data object ends with the version pair. With Comma True it is left open so the caller
    ''' can append pairs and close it with "}}"; with False both objects are closed here.
    ''' </summary>
    Friend Function APIJson(ByVal Action As String, Optional Comma As Boolean = True) As String
        APIJson = "{" & JsonPair("action", Action)
        APIJson &= """data"":{"
        APIJson &= JsonPair("username", Ini.Enc("Account", "APIKey"))
        APIJson &= JsonPair("password", Ini.Enc("Account", "APISecret"))
        APIJson &= JsonPair("version", PPVersion.ToString, Comma)
        Return APIJson & If(Comma, "", "}}")
    End Function


    ''' <summary>
    ''' Expects a reply shaped like {"h":{...,"data_md5":"..."},"data":payload}. On success Data is
    ''' replaced, through ByRef, with the payload alone.
    ''' </summary>
    Friend Function CheckAPIResponse(ByRef Data As String, ByRef Head As String) As Boolean
        Dim I As Integer = Data.IndexOf(":{") + 1
        Dim J As Integer = Data.IndexOf("},", I) + 1
        Head = If(J > I, Data.Substring(I, J - I), "")
        If Head > "" Then
            ' Skips the eight characters ,"data": and drops the final outer brace. In the example
            ' this takes Substring(29, 3), which is "[1]".
            Data = Data.Substring(J + 8, Data.Length - J - 9)
            ' Accepts the reply only when the lower-cased MD5 of the payload's UTF-8 bytes equals
            ' the header's data_md5.
            Return SecurityMod.MD5Bytes(System.Text.Encoding.UTF8.GetBytes(Data)).ToLower = JsonValue(Head, "data_md5")
        End If
        ' With no header, Data keeps the raw reply so callers can show it through APIError, and
        ' the function returns False.
        LoggingMod.WriteFail(Data)
    End Function

    Friend Function CreateSinglePayment(ByVal Code As String, ByRef Response As String) As Boolean
        Dim Json As String = UserJson("CreateSinglePayment")
        ' String.Format turns each "}}" into a single "}", so this closes the product_codes array,
        ' the data object and the root object.
        Json &= String.Format("""product_codes"":[""{0}""]}}}}", Code)
        Return GetResponse(Json, Response)
    End Function

    Friend Function CreateSinglePayment(ByVal IPNUrl As String, ByVal Items As String, ByVal Total As Decimal, ByRef Response As String) As Boolean
        Dim Json As String = UserJson("CreateSinglePayment")
        ' Writes the basket as a nested object. The six closing braces in the format become three,
        ' closing the basket, data and root.
        Json &= String.Format("""basket"":{{""ipn_url"":""{0}"",""products"":[{1}],""total"":{2}}}}}}}", IPNUrl, Items, Total)
        Return GetResponse(Json, Response)
    End Function

    Friend Function CreateSubscription(ByVal Name As String, ByVal Code As String, ByRef Response As String) As Boolean
        Dim Json As String = UserJson("CreateSubscription")
        Json &= JsonPair("sub_name", Name)
        Json &= String.Format("""product_codes"":[""{0}""]}}}}", Code)
        Return GetResponse(Json, Response)
    End Function

    ''' <summary>
    ''' Closes the request with "}}" itself, because the last pair is written with Comma False.
    ''' </summary>
    Friend Function CreateSubscription(ByVal Name As String, ByVal Count As Integer, ByVal Multiplier As Decimal, ByRef Response As String) As Boolean
        Dim Json As String = UserJson("CreateSubscription")
        Json &= JsonPair("sub_name", Name)
        Json &= JsonPair("num_accounts", Count)
        Json &= JsonPair("multiplier", Multiplier, False)
        CreateSubscription = GetResponse(Json & "}}", Response)
    End Function

    ''' <summary>
    ''' Name is used as the action. The reply's auth_url is returned on success; on failure the user
    ''' sees the raw reply and "" is returned.
    ''' </summary>
    Friend Function GetAuthUrl(Name As String) As String
        GetAuthUrl = ""
        Dim Json As String = APIJson(Name, False)
        Dim Resp As String = ""
        If GetResponse(Json, Resp) Then
            Return FromJson(Resp)("auth_url")
        End If
        Msg.Show("There was an error, please contact support if this continues.", "", "", , , , , Resp)
    End Function
    ''' <summary>
    ''' Prices is fetched only while it is Nothing. A failed fetch leaves it Nothing, so the next
    ''' call tries again.
    ''' </summary>
    Friend Sub GetProductPrices()
        If Prices Is Nothing Then
            Dim Json As String = APIJson("GetProducts", False)
            Dim Resp As String = ""
            If GetResponse(Json, Resp) Then Prices = FromJson(Resp)
        End If
    End Sub
    Friend Function GetResponse(ByVal Json As String, ByRef Data As String) As Boolean
        Using Postreturn As New HTTPReqCls
            Postreturn.Header = "Accept: application/json"
            Postreturn.Header = "Content-Type: application/x-www-form-urlencoded"
            Data = Postreturn.PostData(APIEndpoint, Json)
            ' The literal passed as Head is discarded. Data is the payload on success and the raw
            ' reply otherwise.
            Return CheckAPIResponse(Data, "")
        End Using
    End Function
    ''' <summary>
    ''' With no stored username and password, nothing is sent and the result is False. Either way,
    ''' product prices are loaded afterwards.
    ''' </summary>
    Friend Function GetSubscription(ByVal Name As String, ByRef Response As String) As Boolean
        If HasAccount Then
            Dim Json As String = UserJson("GetSubscription") & JsonPair("sub_name", Name, False) & "}}"
            GetSubscription = GetResponse(Json, Response)
            Response = Response.Trim(TrimBrace)
        End If
        GetProductPrices()
    End Function

    ''' <summary>
    ''' Authenticates with the supplied credentials rather than the stored ones. Only a verified
    ''' reply saves them as the account.
    ''' </summary>
    Friend Function GetUser(User As UserStruct, ByRef Response As String) As Boolean
        Dim Json As String = UserJson(User, "GetUser", False) & "}}"
        If GetResponse(Json, Response) Then
            SaveAccountUser(User, Response)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Both the stored username and the stored password must be non-empty.
    ''' </summary>
    Private Function HasAccount() As Boolean
        Return Ini.Str("Account", "User") > "" And Ini.Str("Account", "Pass") > ""
    End Function


    Friend Function RegisterUser(User As UserStruct, ByRef Response As String) As Boolean
        Dim Json As String = UserJson(User, "RegisterUser")
        Json &= JsonPair("contact_name", User.Contact)
        Json &= JsonPair("contact_email", User.Email)
        Json &= JsonPair("company_name", User.Company, False) & "}}"
        RegisterUser = GetResponse(Json, Response)
        If RegisterUser Then
            SaveAccountUser(User, Response)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Sends the report with the API key and this PC's serial. Line breaks become &lt;br&gt;, and
    ''' the result is ignored.
    ''' </summary>
    Public Sub ReportError(Title As String, Message As String)
        Dim Json As String = APIJson("ReportError", True)
        Json &= JsonPair("serial", RegStatus.Serial, True)
        Json &= JsonPair("title", Title, True)
        Json &= JsonPair("message", Message.Replace(vbNewLine, "<br>"), False) & "}}"
        Dim Resp As String = ""
        GetResponse(Json, Resp)
    End Sub

    ''' <summary>
    ''' Stores the username and password the caller supplied, plus the profile fields from the
    ''' reply, then saves the settings.
    ''' </summary>
    Private Sub SaveAccountUser(ByVal User As UserStruct, ByRef Response As String)
        Ini.Str("Account", "User") = User.User
        Ini.Enc("Account", "Pass") = User.Pass
        Ini.Str("Account", "Email") = JsonValue(Response, "contact_email")
        Ini.Str("Account", "Contact") = JsonValue(Response, "contact_name")
        Ini.Str("Account", "Company") = JsonValue(Response, "company_name")
        Ini.Str("Account", "ClientID") = JsonValue(Response, "client_id")
        ' The API key and secret are replaced only when the reply carries a non-empty api_key;
        ' otherwise the stored ones are kept.
        If JsonValue(Response, "api_key") > "" Then
            Ini.Enc("Account", "APIKey") = JsonValue(Response, "api_key")
            Ini.Enc("Account", "APISecret") = JsonValue(Response, "api_secret")
        End If
        Ini.SaveSettings()
    End Sub

    ''' <summary>
    ''' Authenticates with the stored credentials and sends the new password. On success, saving
    ''' makes User.Pass the stored password.
    ''' </summary>
    Friend Function UpdateUser(User As UserStruct, ByRef Response As String) As Boolean
        Dim Json As String = UserJson("UpdateUser")
        Json &= JsonPair("new_password", User.Pass.ToHex)
        Json &= JsonPair("contact_email", User.Email)
        Json &= JsonPair("contact_name", User.Contact)
        Json &= JsonPair("company_name", User.Company, False) & "}}"
        UpdateUser = GetResponse(Json, Response)
        If UpdateUser Then
            SaveAccountUser(User, Response)
            Return True
        End If
    End Function


    ''' <summary>
    ''' Unlike APIJson, this never closes the objects, so every caller appends "}}" even when it
    ''' passes Comma False.
    ''' </summary>
    Friend Function UserJson(ByVal Action As String, Optional Comma As Boolean = True) As String
        UserJson = "{" & JsonPair("action", Action)
        UserJson &= """data"":{"
        UserJson &= JsonPair("username", Ini.Str("Account", "User"))
        UserJson &= JsonPair("password", Ini.Enc("Account", "Pass").ToHex)
        UserJson &= JsonPair("version", PPVersion.ToString, Comma)
    End Function

    ''' <summary>
    ''' Same request prefix as the other UserJson, but it uses credentials that have not been saved
    ''' yet, as in register and sign-in.
    ''' </summary>
    Private Function UserJson(ByVal User As UserStruct, ByVal Action As String, Optional Comma As Boolean = True) As String
        UserJson = "{" & JsonPair("action", Action)
        UserJson &= """data"":{"
        UserJson &= JsonPair("username", User.User)
        UserJson &= JsonPair("password", User.Pass.ToHex)
        UserJson &= JsonPair("version", PPVersion.ToString, Comma)
    End Function

    Friend Structure UserStruct
        Dim User As String
        Dim Pass As String
        Dim Email As String
        Dim Contact As String
        Dim Company As String
    End Structure

End Module
