' Runs a dialog around an embedded web page used to sign in, create or update a shop account and
' show the outcome of a payment. Each time a page loads, its title is copied into the form's Text,
' and WebView_NavigationCompleted reads that Text to tell which page it is: the account page is
' filled from the Ini settings according to Mode, and payment result pages set Success. Clicks on
' the page are routed by element id to handlers that copy the inputs into the shared User
' structure, check them and call AccountAPI. Each handler then either writes an error into the
' page or raises UserSignedIn or closes the dialog. Other browser events are passed on as the
' dialog's own events. Mode should be set before the account page finishes loading, because
' FillLoginForm reads it at that point.
Imports DOMView2
Imports DOMView2.Globals

Friend Class AccountDlg
    Public Sub New()

        ' This call is required by the designer.
        Me.InitializeComponent()

    End Sub

    Friend Account As String
    ''' <summary>
    ''' Set to True when the payment or change result pages load and to False on the failure pages;
    ''' the page's close button uses it to pick OK or Cancel.
    ''' </summary>
    Friend Success As Boolean
    Friend Custom As String
    ''' <summary>
    ''' Prefix that Navigate puts in front of any page name that does not start with http.
    ''' </summary>
    Friend BaseUrl = "https://shop.example/pay4/"

    Event UserSignedIn()
    Event CreatePayment()
    Public Event NavigationStarting(Sender As DOMView, Url As String)
    Public Event NavigationCompleted(Sender As DOMView)
    Public Event DocumentClick(Sender As DVWindow, e As DVAfterEventArgs)
    Public Event InputChanged(Sender As DVWindow, e As DVAfterEventArgs)
    Public Event NewWindowRequested(Sender As DOMView, Url As String, ByRef NewDOMView As DOMView)

    ''' <summary>
    ''' Read fresh from the WebView on each access, so it always refers to the document currently
    ''' loaded.
    ''' </summary>
    Friend ReadOnly Property WebDoc As DVDocument
        Get
            Return WebView.document
        End Get
    End Property

    ''' <summary>
    ''' Stored through Ini.Enc under Account/Enabled. Autofill counts as on unless the stored text
    ''' is exactly False, so a missing setting leaves it enabled.
    ''' </summary>
    Friend Property Autofill As Boolean
        Set(value As Boolean)
            Ini.Enc("Account", "Enabled", "") = value
        End Set
        Get
            Return Ini.Enc("Account", "Enabled", "") <> "False"
        End Get
    End Property

    ''' <summary>
    ''' Swaps the button image and its disabled state together, so the look of the payment button
    ''' matches whether it can be clicked.
    ''' </summary>
    Friend Sub EnablePayPal(Value As Boolean)
        Dim PayApi = DVInput(WebDoc.getElementById("payapi"))
        If Value Then
            PayApi.src = "paypal.png"
            PayApi.disabled = False
        Else
            PayApi.src = "paypald.png"
            PayApi.disabled = True
        End If
    End Sub

    ''' <summary>
    ''' Shows the form that matches Mode by clearing its display style. It does not hide the other
    ''' forms, so the page is expected to start with them hidden.
    ''' </summary>
    Private Sub FillLoginForm()
        Select Case Mode

            Case AccountAPI.ModeEnum.Login

                WebDoc.querySelector("#usr_form").style.display = ""
                ' In Login mode the link inside the sign-in form is hidden; in other modes it
                ' keeps whatever display the page gives it.
                WebDoc.querySelector("#usr_form>div>a").style.display = "none"

            Case AccountAPI.ModeEnum.Create

                WebDoc.querySelector("#new_form").style.display = ""

            Case AccountAPI.ModeEnum.Update

                WebDoc.querySelector("#upd_form").style.display = ""

        End Select

        DVInput(WebDoc.getElementById("user")).value = Ini.Str("Account", "User", "")

        Dim Auto = Me.Autofill
        DVInput(WebDoc.getElementById("upd_auto")).checked = Auto
        DVInput(WebDoc.getElementById("new_auto")).checked = Auto
        ' Saved passwords go into the sign-in and update fields only when autofill is enabled;
        ' otherwise those fields keep what the page loaded with.
        If Auto Then
            Dim P = Ini.Enc("Account", "Pass", "")
            DVInput(WebDoc.getElementById("pass")).value = P
            DVInput(WebDoc.getElementById("upd_pass")).value = P
            DVInput(WebDoc.getElementById("upd_confirm")).value = P
        End If

        DVInput(WebDoc.getElementById("upd_user")).value = Ini.Str("Account", "User", "")
        DVInput(WebDoc.getElementById("upd_email")).value = Ini.Str("Account", "Email", "")
        DVInput(WebDoc.getElementById("upd_contact")).value = Ini.Str("Account", "Contact", "")
        DVInput(WebDoc.getElementById("upd_company")).value = Ini.Str("Account", "Company", "")
    End Sub

    ''' <summary>
    ''' Marks a field by colouring the label in front of its parent (the parent's previous sibling)
    ''' dark red, and clears that colour when the field is valid. It returns Err unchanged so calls
    ''' can be combined.
    ''' </summary>
    Private Function FormError(Name As String, Err As Boolean) As Boolean
        If Err Then
            Dim element = DVHTMLElement(WebDoc.getElementById(Name).parentElement.previousElementSibling)
            element.style.color = "darkred"
        Else
            Dim element = DVHTMLElement(WebDoc.getElementById(Name).parentElement.previousElementSibling)
            element.style.color = ""
        End If
        Return Err
    End Function

    Private Function InvalidNewForm(Data As AccountAPI.UserStruct) As Boolean
        ' The non-short-circuit Or evaluates every FormError call, so all bad fields are marked
        ' and fields that are now valid are cleared, not just the first one found.
        Return FormError("new_user", Data.User = "") Or
            FormError("new_contact", Data.Contact = "") Or
            FormError("new_email", Not Data.Email.IsEmail)
    End Function

    Private Function InvalidNewMatch(Pass As String) As Boolean
        Dim Invalid = (Pass <> DVInput(WebDoc.getElementById("new_confirm")).value)
        ' And is used rather than AndAlso so that both the password label and the confirm label
        ' are coloured or cleared.
        Return FormError("new_pass", Invalid) And FormError("new_confirm", Invalid)
    End Function

    Private Function InvalidPass(Pass As String) As Boolean
        ' All three conditions must hold: at least 6 characters, plus one match each for the two
        ' patterns passed to CompareMod.Like. For example, any 5-character password fails on
        ' length alone.
        Return Not (Pass.Length >= 6 And CompareMod.Like(Pass, "*[A-Z]*") And CompareMod.Like(Pass, "*[0-9]*"))
    End Function

    Private Function InvalidUpdForm(Data As AccountAPI.UserStruct) As Boolean
        Return FormError("upd_user", Data.User = "") Or
            FormError("upd_contact", Data.Contact = "") Or
            FormError("upd_email", Not Data.Email.IsEmail)
    End Function

    Private Function InvalidUpdMatch(Pass As String) As Boolean
        Dim Invalid = (Pass <> DVInput(WebDoc.getElementById("upd_confirm")).value)
        Return FormError("upd_pass", Invalid) And FormError("upd_confirm", Invalid)
    End Function

    Private Function InvalidUser(Data As AccountAPI.UserStruct) As Boolean
        Return FormError("user", Data.User = "") Or
            FormError("pass", Data.Pass = "")
    End Function

    Public Sub Navigate(File As String)
        ' Any full address, whether http or https, is used as given.
        If File.StartsWith("http") Then
            WebView.Navigate(File)
        Else
            ' Page names get BaseUrl in front and the current file time as the query, so each call
            ' asks for a different URL. For example, "login.html" becomes BaseUrl & "login.html?"
            ' followed by that number.
            WebView.Navigate($"{BaseUrl}{File}?{Now.ToFileTime}")
        End If
    End Sub

    Private Sub ResetPassword()
        ' Only if the reset is confirmed is the saved password removed and the settings written
        ' back, before the page switches back to the sign-in form.
        If MngDevices.QueryResetPassword() Then
            Ini.DeleteValue("Account", "Pass")
            Ini.SaveSettings()

            ' Return to Login screen
            Me.Mode = AccountAPI.ModeEnum.Login
            FillLoginForm()
        End If
    End Sub

    ''' <summary>
    ''' Shared by the sign-in, create and update handlers, which each overwrite the fields they read
    ''' before validating.
    ''' </summary>
    Friend User As AccountAPI.UserStruct
    Friend Mode As AccountAPI.ModeEnum

    Friend Sub SigninAccount()
        Dim ErrMsg As String = ""
        User.User = DVInput(WebDoc.getElementById("user")).value
        User.Pass = DVInput(WebDoc.getElementById("pass")).value
        ' The local check runs first, so AccountAPI.GetUser is called only when both the name and
        ' the password are filled in.
        If InvalidUser(User) Then
            DirectCast(WebDoc.getElementById("user_error"), DVElement).innerText = "Username or password not correct"
        ElseIf Not AccountAPI.GetUser(User, ErrMsg) Then
            DirectCast(WebDoc.getElementById("user_error"), DVElement).innerText = AccountAPI.APIError(ErrMsg)
        Else
            RaiseEvent UserSignedIn()
        End If
    End Sub

    Friend Sub TryCreateAccount()
        Dim ErrMsg As String = ""
        User.User = DVInput(WebDoc.getElementById("new_user")).value
        User.Pass = DVInput(WebDoc.getElementById("new_pass")).value
        User.Contact = DVInput(WebDoc.getElementById("new_contact")).value
        User.Company = DVInput(WebDoc.getElementById("new_company")).value
        User.Email = DVInput(WebDoc.getElementById("new_email")).value
        ' The checks run in a fixed order (required fields, password strength, confirmation match,
        ' then the server call), and only the first failure's message is shown.
        If InvalidNewForm(User) Then
            DirectCast(WebDoc.getElementById("new_error"), DVElement).innerText = "Please complete all required fields"
        ElseIf InvalidPass(User.Pass) Then
            DirectCast(WebDoc.getElementById("new_error"), DVElement).innerText = "Password must be at least 6 letters, with one capital and one number"
        ElseIf InvalidNewMatch(User.Pass) Then
            DirectCast(WebDoc.getElementById("new_error"), DVElement).innerText = "Passwords do not match"
        ElseIf Not AccountAPI.RegisterUser(User, ErrMsg) Then
            DirectCast(WebDoc.getElementById("new_error"), DVElement).innerText = AccountAPI.APIError(ErrMsg)

        Else
            ' The autofill choice is stored only after the account has been registered
            ' successfully.
            Me.Autofill = DVInput(WebDoc.getElementById("new_auto")).checked
            RaiseEvent UserSignedIn()
        End If
    End Sub

    Friend Sub TryUpdateAccount()
        Dim ErrMsg As String = ""
        User.User = DVInput(WebDoc.getElementById("upd_user")).value
        User.Pass = DVInput(WebDoc.getElementById("upd_pass")).value
        User.Contact = DVInput(WebDoc.getElementById("upd_contact")).value
        User.Company = DVInput(WebDoc.getElementById("upd_company")).value
        User.Email = DVInput(WebDoc.getElementById("upd_email")).value
        If InvalidUpdForm(User) Then
            DirectCast(WebDoc.getElementById("upd_error"), DVElement).innerText = "Please complete all required fields"
        ElseIf InvalidPass(User.Pass) Then
            DirectCast(WebDoc.getElementById("upd_error"), DVElement).innerText = "Password must be at least 6 letters, with one capital and one number"
        ElseIf InvalidUpdMatch(User.Pass) Then
            DirectCast(WebDoc.getElementById("upd_error"), DVElement).innerText = "Passwords do not match"
        ElseIf Not AccountAPI.UpdateUser(User, ErrMsg) Then
            DirectCast(WebDoc.getElementById("upd_error"), DVElement).innerText = AccountAPI.APIError(ErrMsg)
        Else
            Me.Autofill = DVInput(WebDoc.getElementById("upd_auto")).checked
            ' Setting DialogResult ends the dialog when it is shown with ShowDialog. Unlike
            ' sign-in or create, a successful update does not raise UserSignedIn.
            DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub WebView_AutoListChanged(AutoItem As AutoFillItem, ChangeType As AutoFillChangedType) Handles WebView.AutoListChanged
        ' Any change to the autofill list is saved right away.
        DOMViewMod.SaveAutoFillList()
    End Sub

    Private Sub WebView_DOMEvent(Sender As DVWindow, e As DVAfterEventArgs) Handles WebView.DOMEvent
        If e.type = "change" Then
            RaiseEvent InputChanged(Sender, e)

        ElseIf e.type = "click" Then
            ' Layout is deferred around the whole click handling, and the matching ApplyLayout
            ' comes after the Select, so the page changes made by the handlers are laid out once.
            WebDoc.DeferLayout()
            ' Outside listeners receive the click before the dialog's own handling by element id.
            RaiseEvent DocumentClick(Sender, e)

            Select Case DirectCast(e.target, DVElement).id
                Case "signin"
                    SigninAccount()
                Case "update"
                    TryUpdateAccount()
                Case "create"
                    TryCreateAccount()
                Case "reset"
                    ResetPassword()

                Case "payapi"
                    RaiseEvent CreatePayment()
                Case "close"
                    If Success Then
                        DialogResult = DialogResult.OK
                    Else
                        DialogResult = DialogResult.Cancel
                    End If
                Case "_blank"
                    Dim url = DirectCast(e.target, DVElement).getAttribute("href")
                    Dim target As Uri = Nothing
                    ' Only a non-empty href that parses as an absolute http or https URL is
                    ' opened; anything else is ignored without a message.
                    If url > "" AndAlso Uri.TryCreate(url, UriKind.Absolute, target) AndAlso
                        (target.Scheme = Uri.UriSchemeHttp OrElse target.Scheme = Uri.UriSchemeHttps) Then
                        Process.Start(target.AbsoluteUri)
                    End If
                Case "help"
                    Process.Start("https://shop.example/info/pricing.html")
            End Select

            WebDoc.ApplyLayout()
        End If
    End Sub

    Private Sub WebView_NavigationCompleted(Sender As DOMView) Handles WebView.NavigationCompleted
        ' Relies on the page title having been copied into Text by WebView_TitleChanged. Titles
        ' that are not listed here are forwarded as NavigationCompleted.
        Select Case Me.Text
            Case "User Account"
                FillLoginForm()

            Case "Payment Successful"
                Success = True

            Case "Change Successful"
                Success = True

            Case "Payment Cancelled"
                ' The failure and cancel pages show the msg value taken from their own URL query.
                DirectCast(WebDoc.getElementById("msg"), DVElement).innerText = WebView.Url.Query.UrlValue("msg")
                Success = False

            Case "Payment Failed"
                DirectCast(WebDoc.getElementById("msg"), DVElement).innerText = WebView.Url.Query.UrlValue("msg")
                Success = False

            Case Else
                RaiseEvent NavigationCompleted(Sender)
        End Select

        ' Clear wait cursor
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub WebView_NavigationStarting(Sender As DOMView, url As String) Handles WebView.NavigationStarting
        RaiseEvent NavigationStarting(Sender, url)
    End Sub

    Private Sub WebView_NewWindowRequested(sender As DOMView, Url As String, ByRef NewDOMView As DOMView) Handles WebView.NewWindowRequested
        RaiseEvent NewWindowRequested(sender, Url, NewDOMView)
    End Sub

    Private Sub WebView_TitleChanged(sender As Object, Title As String) Handles WebView.TitleChanged
        ' Copying the title into Text is what WebView_NavigationCompleted uses to recognise each
        ' page.
        Text = Title
    End Sub

End Class
