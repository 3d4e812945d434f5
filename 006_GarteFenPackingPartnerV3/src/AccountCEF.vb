' Wraps an embedded browser view as the account dialog that signs users in, creates or updates
' their account and starts payments, using pages loaded from BaseUrl. Page loads disable the view,
' and DocumentComplete re-enables it and acts on the page title that TitleChanged copied into the
' form's Text. Clicks on elements with known ids run the matching account action; each action
' copies the form inputs into User, checks them, calls AccountAPI and either shows an error on the
' page or raises UserSignedIn or closes the dialog. Settings under the Account section supply
' stored user details, the stored password and the autofill choice.
Imports CSBrowser

Partial Friend Class AccountCEF

    ' DESCRIPTION
    ' This form provides a user interface to the AccountAPI class

    Public Event UserSignedIn()
    Public Event CreatePayment()
    Public Event BeforeNavigate(ByVal Sender As CSBrowser.DOMView, ByVal Url As String, ByRef Cancel As Boolean)
    Public Event DocumentComplete(ByVal Sender As CSBrowser.DOMView)
    Public Event DocumentClick(ByVal Sender As CSBrowser.DOMView, ByRef e As CSBrowser.Structures.CSMouseEventArgs)
    Public Event TitleChanged(ByVal Sender As CSBrowser.DOMView, ByVal Title As String)
    Public Event InputChanged(ByVal Sender As CSBrowser.DOMView, ByVal e As CSBrowser.Structures.CSChangeEventArgs)
    Public Event NewWindowRequested(ByVal Sender As CSBrowser.DOMView, ByRef e As CSBrowser.Structures.NewWindowRequestedArgs)

    ''' <summary>
    ''' Set by the success or failure result pages, then read by the "close" click to choose the
    ''' dialog result.
    ''' </summary>
    Friend Success As Boolean
    Friend Custom As String
    Friend BaseUrl = "https://software.example/pay4/"
    ''' <summary>
    ''' Chooses which form section FillLoginForm reveals when the "User Account" page finishes
    ''' loading.
    ''' </summary>
    Friend Mode As AccountAPI.ModeEnum
    ''' <summary>
    ''' Holds the values last read from whichever form was submitted; it is passed to AccountAPI.
    ''' </summary>
    Friend User As AccountAPI.UserStruct

    Friend ReadOnly Property CEFDoc As CSDocument
        Get
            Return CEFView.document
        End Get
    End Property

    ''' <summary>
    ''' Cookies for any domain containing "paypal" are cleared each time the form loads.
    ''' </summary>
    Private Sub AccountCEF_Load(sender As Object, e As EventArgs) Handles Me.Load

        ClearPayPalCookies()

        CEFView.StartMonitor()
        CEFView.AutoFillEnabled = True
        CEFView.AutoLoginEnabled = False

    End Sub

    Friend Property Autofill As Boolean
        Get
            ' A missing or empty setting reads as True, so autofill is off only when "False" has
            ' been stored.
            Return Not (Ini.Enc("Account", "Enabled", "") = "False")
        End Get
        Set(value As Boolean)
            Ini.Enc("Account", "Enabled", "") = value
        End Set
    End Property


    Private Sub CEFView_AutoListChanged(AutoItem As CSBrowser.Structures.AutoFillItem, ChangeType As CSBrowser.Enums.AutoListChangedType) Handles CEFView.AutoListChanged
        CEFSupport.SaveAutoFillList()
    End Sub

    ''' <summary>
    ''' Cancel is ByRef, so a listener of the form's BeforeNavigate can stop the navigation.
    ''' </summary>
    Private Sub CEFView_BeforeNavigate(sender As CSBrowser.DOMBase, e As CSBrowser.Structures.RequestArgs, ByRef Cancel As Boolean) Handles CEFView.BeforeNavigate
        RaiseEvent BeforeNavigate(CEFView, e.Url, Cancel)
    End Sub

    Private Sub CEFView_DocumentComplete(Sender As DOMBase, e As CSBrowser.Structures.WindowLoadingArgs) Handles CEFView.DocumentComplete
        ' Me.Text holds the page title set by CEFView_TitleChanged, so the title of each page
        ' decides the branch. Only titles not listed here are passed on to listeners.
        If Me.Text = "User Account" Then
            FillLoginForm()

        ElseIf Me.Text = "Payment Successful" Then
            Success = True

        ElseIf Me.Text = "Change Successful" Then
            Success = True

        ElseIf Me.Text = "Payment Cancelled" Then
            ' The cancelled and failed pages receive their message through the "msg" query value
            ' of their own URL.
            CEFDoc.getElementById("msg").innerText = UrlValue(CEFView.Url.Query, "msg")
            Success = False

        ElseIf Me.Text = "Payment Failed" Then
            CEFDoc.getElementById("msg").innerText = UrlValue(CEFView.Url.Query, "msg")
            Success = False

        Else
            RaiseEvent DocumentComplete(Sender)
        End If

        ' Re-enables the view that DocumentLoading or the "payapi" click disabled.
        CEFView.Enabled = True
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub CEFView_DocumentLoading(Sender As DOMBase, e As Structures.WindowLoadingArgs) Handles CEFView.DocumentLoading
        CEFView.Enabled = False
    End Sub

    Private Sub CEFView_DOMChangeEvent(Sender As DOMView, ByRef e As Structures.CSChangeEventArgs) Handles CEFView.DOMChangeEvent
        RaiseEvent InputChanged(Sender, e)
    End Sub

    Private Sub CEFView_DOMMouseEvent(sender As Object, ByRef e As CSBrowser.Structures.CSMouseEventArgs) Handles CEFView.DOMMouseEvent
        ' Only click events are handled; listeners see each click before the id-based action runs.
        If e.Type <> "click" Then Return

        RaiseEvent DocumentClick(sender, e)

        Select Case e.MouseEvent.target.id

            Case "signin"
                SigninAccount()

            Case "update"
                TryUpdateAccount()

            Case "create"
                TryCreateAccount()

            Case "reset"
                ResetPassword()

            Case "payapi"
                ' The view stays disabled until the next page finishes loading.
                CEFView.Enabled = False
                RaiseEvent CreatePayment()

            Case "close"
                ' Setting DialogResult closes the modal form.
                If Success Then DialogResult = DialogResult.OK Else DialogResult = DialogResult.Cancel

            Case "_blank"
                ' The href is resolved against the current page URL, so relative links work; empty
                ' or missing hrefs are skipped, and only absolute http, https or mailto targets
                ' are opened in the system handler.
                Dim Url = e.MouseEvent.target.getAttribute("href")
                Dim Target As Uri = Nothing
                If Url > "" AndAlso Uri.TryCreate(CEFView.Url, Url, Target) AndAlso IsExternalLink(Target) Then Process.Start(Target.AbsoluteUri)

            Case "help"
                Process.Start("https://software.example/info/pricing.html")

        End Select

    End Sub

    Private Shared Function IsExternalLink(Target As Uri) As Boolean
        Return Target.IsAbsoluteUri AndAlso
               (Target.Scheme = Uri.UriSchemeHttp OrElse
                Target.Scheme = Uri.UriSchemeHttps OrElse
                Target.Scheme = Uri.UriSchemeMailto)
    End Function

    Private Sub CEFView_EnabledChanged(sender As Object, e As EventArgs) Handles CEFView.EnabledChanged
        CEFMod.ShowEnabled(CEFView)
    End Sub

    Private Sub CEFView_NewWindowRequested(Sender As DOMView, ByRef e As Structures.NewWindowRequestedArgs) Handles CEFView.NewWindowRequested
        RaiseEvent NewWindowRequested(Sender, e)
    End Sub

    Private Sub CEFView_TitleChanged(sender As Object, Title As String) Handles CEFView.TitleChanged
        Me.Text = Title
        RaiseEvent TitleChanged(CEFView, Title)
    End Sub

    Private Sub ClearPayPalCookies()
        For Each Cookie In Utilities.GetAllCookieDomains
            If Cookie.Contains("paypal") Then Utilities.ClearCookies(Cookie, "")
        Next
    End Sub

    ''' <summary>
    ''' Swaps the "payapi" image between the enabled and dimmed picture and sets its disabled flag
    ''' to match.
    ''' </summary>
    Friend Sub EnablePayPal(Value As Boolean)

        With Utilities.CSInput(CEFDoc.getElementById("payapi"))

            If Value Then
                .src = "paypal.png"
                .disabled = False
            Else
                .src = "paypald.png"
                .disabled = True
            End If

        End With

    End Sub

    Private Sub FillLoginForm()

        ' Each mode shows only its own section; Login hides the link inside the user form and
        ' Create hides the reset button.
        Select Case Mode

            Case AccountAPI.ModeEnum.Login
                CEFDoc.querySelector("#usr_form").style.display = ""
                CEFDoc.querySelector("#usr_form>div>a").style.display = "none"

            Case AccountAPI.ModeEnum.Create
                CEFDoc.querySelector("#new_form").style.display = ""
                CEFDoc.querySelector("#reset").style.display = "none"

            Case AccountAPI.ModeEnum.Update
                CEFDoc.querySelector("#upd_form").style.display = ""

        End Select

        ' fill in the login form
        Utilities.CSInput(CEFDoc.getElementById("user")).value = Ini.Str("Account", "User", "")

        ' tick autofill if required
        Dim Checked = Autofill
        Utilities.CSInput(CEFDoc.getElementById("upd_auto")).checked = Checked
        Utilities.CSInput(CEFDoc.getElementById("new_auto")).checked = Checked

        ' The stored password fills the sign-in, update and confirm fields only while autofill is
        ' on, so the update form's match check passes until the user edits one of them.
        If Checked Then
            Dim Value = Ini.Enc("Account", "Pass", "")
            Utilities.CSInput(CEFDoc.getElementById("pass")).value = Value
            Utilities.CSInput(CEFDoc.getElementById("upd_pass")).value = Value
            Utilities.CSInput(CEFDoc.getElementById("upd_confirm")).value = Value
        End If

        ' autofill the update form with known data
        Utilities.CSInput(CEFDoc.getElementById("upd_user")).value = Ini.Str("Account", "User", "")
        Utilities.CSInput(CEFDoc.getElementById("upd_email")).value = Ini.Str("Account", "Email", "")
        Utilities.CSInput(CEFDoc.getElementById("upd_contact")).value = Ini.Str("Account", "Contact", "")
        Utilities.CSInput(CEFDoc.getElementById("upd_company")).value = Ini.Str("Account", "Company", "")

    End Sub

    ''' <summary>
    ''' Colours the label of a field (the element just before the input's parent) dark red on error
    ''' or clears it, and returns the error flag so checks can be combined.
    ''' </summary>
    Private Function FormError(Name As String, Err As Boolean) As Boolean
        If Err Then
            Utilities.CSHTMLElement(CEFDoc.getElementById(Name).parentElement.previousElementSibling).style.color = "darkred"
        Else
            Utilities.CSHTMLElement(CEFDoc.getElementById(Name).parentElement.previousElementSibling).style.color = ""
        End If
        Return Err
    End Function

    Private Function InvalidNewForm(Data As AccountAPI.UserStruct) As Boolean
        ' Or does not short-circuit, so every field's label is coloured or cleared even after an
        ' earlier one fails.
        Return FormError("new_user", Data.User = "") Or
               FormError("new_contact", Data.Contact = "") Or
               FormError("new_email", Not Data.Email.IsEmail)
    End Function

    Private Function InvalidNewMatch(Pass As String) As Boolean
        Dim Err = Pass <> Utilities.CSInput(CEFDoc.getElementById("new_confirm")).value
        ' And does not short-circuit, so both the password and confirm labels are always updated
        ' together.
        Return FormError("new_pass", Err) And FormError("new_confirm", Err)
    End Function

    Private Function InvalidPass(Pass As String) As Boolean
        ' Requires more than six characters, an upper-case letter and a digit: "Secret12" passes,
        ' while "Secret" fails on length and digit.
        Return Not (Pass.Length > 6 And Pass Like "*[A-Z]*" And Pass Like "*[0-9]*")
    End Function

    Private Function InvalidUpdForm(Data As AccountAPI.UserStruct) As Boolean
        Return FormError("upd_user", Data.User = "") Or
               FormError("upd_contact", Data.Contact = "") Or
               FormError("upd_email", Not Data.Email.IsEmail)
    End Function

    Private Function InvalidUpdMatch(Pass As String) As Boolean
        Dim Err = Pass <> Utilities.CSInput(CEFDoc.getElementById("upd_confirm")).value
        Return FormError("upd_pass", Err) And FormError("upd_confirm", Err)
    End Function

    Private Function InvalidUser(Data As AccountAPI.UserStruct) As Boolean
        Return FormError("user", Data.User = "") Or
               FormError("pass", Data.Pass = "")
    End Function

    Public Sub Navigate(File As String)
        If File.StartsWith("http") Then
            CEFView.Navigate(File)
        Else
            ' A relative page is loaded from BaseUrl with the current file time as the query,
            ' giving each request a distinct URL, e.g. "login.html?133…".
            CEFView.Navigate($"{BaseUrl}{File}?{Now.ToFileTime}")
        End If
    End Sub

    Private Sub ResetPassword()
        ' Only after the user confirms is the stored password removed and saved; the form then
        ' switches to the login section and is refilled without it.
        If QueryResetPassword() Then
            ' clear password and fill in form
            Ini.DeleteValue("Account", "Pass")
            Ini.SaveSettings()
            Mode = AccountAPI.ModeEnum.Login
            FillLoginForm()
        End If
    End Sub

    Friend Sub SigninAccount()

        Dim Err As String = ""
        User.User = Utilities.CSInput(CEFDoc.getElementById("user")).value
        User.Pass = Utilities.CSInput(CEFDoc.getElementById("pass")).value

        ' Empty fields are reported with the same wording as a failed server check.
        If InvalidUser(User) Then
            CEFDoc.getElementById("user_error").innerText = "Username or password not correct"

        ElseIf Not AccountAPI.GetUser(User, Err) Then
            CEFDoc.getElementById("user_error").innerText = AccountAPI.APIError(Err)

        Else
            ' Listeners decide what follows a successful sign-in; the dialog stays open.
            RaiseEvent UserSignedIn()

        End If
    End Sub

    Friend Sub TryCreateAccount()

        Dim Err As String = ""
        User.User = Utilities.CSInput(CEFDoc.getElementById("new_user")).value
        User.Pass = Utilities.CSInput(CEFDoc.getElementById("new_pass")).value
        User.Contact = Utilities.CSInput(CEFDoc.getElementById("new_contact")).value
        User.Company = Utilities.CSInput(CEFDoc.getElementById("new_company")).value
        User.Email = Utilities.CSInput(CEFDoc.getElementById("new_email")).value

        ' The checks run in order: required fields, then password strength, then confirmation
        ' match, then registration; only the first failure is shown.
        If InvalidNewForm(User) Then
            CEFDoc.getElementById("new_error").innerText = "Please complete all required fields"

        ElseIf InvalidPass(User.Pass) Then
            CEFDoc.getElementById("new_error").innerText = "Password must be at least 6 letters, with one capital and one number"

        ElseIf InvalidNewMatch(User.Pass) Then
            CEFDoc.getElementById("new_error").innerText = "Passwords do not match"

        ElseIf Not AccountAPI.RegisterUser(User, Err) Then
            CEFDoc.getElementById("new_error").innerText = AccountAPI.APIError(Err)

        Else
            ' The autofill choice is saved only after registration succeeds.
            Autofill = Utilities.CSInput(CEFDoc.getElementById("new_auto")).checked
            RaiseEvent UserSignedIn()

        End If

    End Sub

    Friend Sub TryUpdateAccount()

        Dim Err As String = ""
        User.User = Utilities.CSInput(CEFDoc.getElementById("upd_user")).value
        User.Pass = Utilities.CSInput(CEFDoc.getElementById("upd_pass")).value
        User.Contact = Utilities.CSInput(CEFDoc.getElementById("upd_contact")).value
        User.Company = Utilities.CSInput(CEFDoc.getElementById("upd_company")).value
        User.Email = Utilities.CSInput(CEFDoc.getElementById("upd_email")).value

        If InvalidUpdForm(User) Then
            CEFDoc.getElementById("upd_error").innerText = "Please complete all required fields"

        ElseIf InvalidPass(User.Pass) Then
            CEFDoc.getElementById("upd_error").innerText = "Password must be at least 6 letters, with one capital and one number"

        ElseIf InvalidUpdMatch(User.Pass) Then
            CEFDoc.getElementById("upd_error").innerText = "Passwords do not match"

        ElseIf Not AccountAPI.UpdateUser(User, Err) Then
            CEFDoc.getElementById("upd_error").innerText = AccountAPI.APIError(Err)

        Else
            ' A successful update stores the autofill choice and closes the dialog with OK instead
            ' of raising UserSignedIn.
            Autofill = Utilities.CSInput(CEFDoc.getElementById("upd_auto")).checked
            DialogResult = DialogResult.OK

        End If

    End Sub

End Class
