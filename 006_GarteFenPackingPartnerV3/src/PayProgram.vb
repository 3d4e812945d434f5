' Runs a modal account dialog in which the user reviews and changes licence tiers for the
' packing_partner subscription, then submits a create or update request. After sign-in the serial
' page is loaded, ListSubscription reads the current subscription and prices, and every input
' change rebuilds the pending cart with GetNewCart and redraws the totals with ShowNewCart.
' ShowNewCart must run before ListCheckout because it fills the cart's CreditDays and NextPayment,
' which the checkout view then shows. The module fields hold the active subscription and the
' pending cart, and all event handlers share them.
#Region "imports"

Imports Extensions
Imports DOMView2

#End Region

Friend Module PayProgram

    ''' <summary>
    ''' Pending order built from the serial page; GetNewCart replaces it whole, so CreditDays and
    ''' NextPayment start at zero values until ShowNewCart sets them.
    ''' </summary>
    Private Structure Cart

#Region "data"

        Public Items() As CartItem
        Public Monthly As Boolean
        Public Legacy As Boolean
        Public CreditDays As Integer
        Public NextPayment As Date
        Public Total As Decimal

#End Region

#Region "properties"

        ''' <summary>
        ''' Counts the items whose cost is above a threshold (2 for monthly, 20 for yearly) and maps
        ''' that count to a rate. For example, three yearly items at 50 give q = 3, so the rate is
        ''' 0.1.
        ''' </summary>
        Public ReadOnly Property DiscRate As Decimal
            Get
                Dim q = 0
                For Each itm In Items
                    If Monthly Then
                        ' CInt(True) is -1 in Visual Basic, so subtracting it adds one for each
                        ' item above the threshold.
                        q -= CInt(itm.Cost > 2)
                    Else
                        q -= CInt(itm.Cost > 20)
                    End If
                Next
                ' More than five qualifying items give 20%, two to five give 10%, and fewer give
                ' none.
                If q > 5 Then
                    Return 0.2D
                ElseIf q > 1 Then
                    Return 0.1D
                Else
                    Return 0
                End If

            End Get
        End Property

        ''' <summary>
        ''' The discount is taken from the whole total, not only from the qualifying items; a total
        ''' of 150 at rate 0.1 gives 15.
        ''' </summary>
        Public ReadOnly Property DiscValue As Decimal
            Get
                Return DiscRate * Total
            End Get
        End Property

        Public ReadOnly Property Period As String
            Get
                If Monthly Then Return "Monthly" Else Return "Yearly"
            End Get
        End Property

        ''' <summary>
        ''' One-letter code sent as the subscription frequency, the same code read back from
        ''' frequency_code.
        ''' </summary>
        Public ReadOnly Property Frequency As String
            Get
                If Monthly Then Return "m" Else Return "y"
            End Get
        End Property

#End Region

    End Structure

    ''' <summary>
    ''' One licence row, used both for the current subscription list and for the pending cart.
    ''' </summary>
    Private Structure CartItem
        Implements IComparable(Of CartItem)

#Region "data"

        Public Serial As String
        Public PCName As String
        Public Level As String
        Public Cost As Decimal
        Public Expiry As Date

#End Region

#Region "properties"

        ''' <summary>
        ''' Ranks tiers for sorting; Gold and Silver share rank 4, and unknown levels such as
        ''' Inactive or Trial rank 0.
        ''' </summary>
        Public ReadOnly Property SortIndex As Integer
            Get
                Select Case Level
                    Case "Gold"
                        Return 4
                    Case "Silver"
                        Return 4
                    Case "Bronze"
                        Return 2
                    Case "Basic", "Light"
                        Return 1
                    Case Else
                        Return 0
                End Select
            End Get
        End Property

#End Region

#Region "methods"

        ''' <summary>
        ''' The comparison is reversed, other against this, so sorting puts higher ranks first;
        ''' items of equal rank have no guaranteed order.
        ''' </summary>
        Public Function CompareTo(other As CartItem) As Integer Implements IComparable(Of CartItem).CompareTo
            CompareTo = other.SortIndex.CompareTo(SortIndex)
        End Function

#End Region

    End Structure

#Region "data"

    ''' <summary>
    ''' Sum of current licence costs, compared with the new cart total to decide whether a new
    ''' subscription is needed.
    ''' </summary>
    Private ActiveTotal As Decimal
    ''' <summary>
    ''' Prorated value of the time left on current licences, turned into credit days for a new
    ''' subscription.
    ''' </summary>
    Private ActiveValue As Decimal
    Private ActiveLegacy As Boolean
    Private ActiveMonthly As Boolean
    Private ActivePayment As Date
    ''' <summary>
    ''' Current licences as loaded from the subscription, used to detect per-serial cost changes.
    ''' </summary>
    Private Serials As New List(Of CartItem)
    Private Dict As New Dictionary(Of String, Object)
    Private NewCart As Cart
    ''' <summary>
    ''' Yearly tier prices filled by GetProgramPrices; monthly prices are derived from them in
    ''' LevelValue.
    ''' </summary>
    Private Light As Decimal
    Private Bronze As Decimal
    Private Silver As Decimal
    Private Gold As Decimal
    Private WithEvents Ren As AccountDlg

#End Region

#Region "Properties"

    ''' <summary>
    ''' Decides whether a row joins the cart. Legacy subscriptions, paid items and Trial items
    ''' always join. A zero-cost item joins only if its cost differs from the current one, such as a
    ''' paid licence being set inactive.
    ''' </summary>
    Private Function AddItem(Itm As CartItem) As Boolean
        If ActiveLegacy Or Itm.Cost > 0 Or Itm.Level = "Trial" Then Return True
        Return ItemChanged(Itm)
    End Function

    Private ReadOnly Property Changed As Boolean
        Get
            Return Not NoChange()
        End Get
    End Property

    Private ReadOnly Property CreateNew As Boolean
        Get
            ' A new subscription is needed when the total changes, the billing period changes, or
            ' the current one is non-recurring.
            Return ActiveTotal <> NewCart.Total Or ActiveMonthly <> NewCart.Monthly Or ActiveLegacy
        End Get
    End Property

#End Region

#Region "Methods"

    Private Sub EnableNext(Enable As Boolean)
        If Enable Then
            DVInput(Ren.WebDoc.querySelector("#btn_next")).disabled = False
            Ren.WebDoc.querySelector("#cart").style.display = ""
        Else
            DVInput(Ren.WebDoc.querySelector("#btn_next")).disabled = True
            Ren.WebDoc.querySelector("#cart").style.display = "none"
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds NewCart from the rendered table. The XPath spans rely on the markup
    ''' ListSubscription writes: serial, PC name and expiry in that order.
    ''' </summary>
    Private Sub GetNewCart()
        NewCart = New Cart With {
            .Items = {},
            .Monthly = DVInput(Ren.WebDoc.querySelector("#monthly")).checked
        }
        For Each row As DVTableRow In Ren.WebDoc.querySelectorAll("#serials>table>tbody>tr")
            Dim Itm As New CartItem With {
                .Serial = CType(row.QueryXPath("td[1]/span[1]"), DVElement).innerText,
                .PCName = CType(row.QueryXPath("td[1]/span[2]"), DVElement).innerText,
                .Level = DVSelect(row.QueryXPath("td[2]/select")).value,
                .Cost = LevelValue(.Level, NewCart.Monthly)
            }
            ' Legacy rows keep their shown expiry, Inactive rows get yesterday so they lapse at
            ' once, and other rows align with the active renewal date.
            If ActiveLegacy Then
                Itm.Expiry = ToDate(CType(row.QueryXPath("td[1]/span[3]"), DVElement).innerText, "en-GB")
            ElseIf Itm.Level = "Inactive" Then
                Itm.Expiry = Today.AddDays(-1)
            Else
                Itm.Expiry = ActivePayment
            End If
            If AddItem(Itm) Then
                NewCart.Items.Add(Itm)
                NewCart.Total += Itm.Cost
            End If
            ' Writes each row's new cost into its third cell whether or not the item joined the
            ' cart.
            CType(row.QueryXPath("td[3]"), DVElement).innerText = fPound(Itm.Cost)
        Next
    End Sub

    ''' <summary>
    ''' Compares by serial with the loaded licences; if no serial matches, the loop ends and the
    ''' function returns False.
    ''' </summary>
    Private Function ItemChanged(Itm As CartItem) As Boolean
        For Each CurItm In Serials
            If CurItm.Serial = Itm.Serial Then
                Return CurItm.Cost <> Itm.Cost
            End If
        Next
    End Function

    ''' <summary>
    ''' Fixed yearly prices used only for non-recurring subscriptions; any unknown tier yields zero.
    ''' </summary>
    Private Function LegacyValue(Tier As String) As Decimal
        Select Case Tier.ToLower
            Case "basic"
                Return 96.0
            Case "bronze"
                Return 144.0
            Case "silver"
                Return 180.0
            Case "gold"
                Return 216.0
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Builds a select from resource lines of the form name=title, marks the current level as
    ''' selected, and lists Trial only when it is the current level.
    ''' </summary>
    Private Function LevelSelect(Level As String) As String
        Dim Opts = "<Select name='levels'>"
        For Each Item In My.Resources.SubLevels.SplitLines
            Dim sa = Item.Split("="c)
            If sa.First = Level Then
                Opts &= $"<option selected title='{sa.Last}'>{sa.First}</option>"
            ElseIf sa.First <> "Trial" Then
                Opts &= $"<option title='{sa.Last}'>{sa.First}</option>"
            End If
        Next
        Return $"{Opts}</select>"
    End Function

    ''' <summary>
    ''' Looks up the yearly price and divides by ten for monthly billing, so a yearly price of 120
    ''' becomes 12 per month. Any tier not listed, such as Inactive, costs zero.
    ''' </summary>
    Private Function LevelValue(Tier As String, Monthly As Boolean) As Decimal
        Dim q As Decimal
        Select Case Tier.ToLower
            Case "light"
                q = Light
            Case "bronze"
                q = Bronze
            Case "silver"
                q = Silver
            Case "gold"
                q = Gold
            Case Else
                Return Nothing
        End Select
        If Monthly Then q /= 10
        Return q
    End Function

    ''' <summary>
    ''' Fills the checkout view from the cart. It relies on ShowNewCart having already set
    ''' CreditDays and NextPayment.
    ''' </summary>
    Private Sub ListCheckout()
        Array.Sort(NewCart.Items)
        Dim nGold = 0
        Dim nSilver = 0
        Dim nBronze = 0
        Dim nLight = 0
        Dim sb As New Text.StringBuilder
        sb.AppendFormat("<table><thead><tr><th width:90%>New licences</th><th width=10% class=br>{0}</th></tr></thead><tbody>", NewCart.Period)
        For Each q In NewCart.Items
            sb.AppendFormat("<tr><td>{0} for {1} ({2})</td><td class=br>{3}</td><tr>", System.Net.WebUtility.HtmlEncode(q.Level), System.Net.WebUtility.HtmlEncode(q.Serial), System.Net.WebUtility.HtmlEncode(q.PCName), fPound(q.Cost))
            ' The counts cover only the four paid tiers; other levels are listed in the table but
            ' not counted.
            Select Case q.Level
                Case "Gold"
                    nGold += 1
                Case "Silver"
                    nSilver += 1
                Case "Bronze"
                    nBronze += 1
                Case "Light"
                    nLight += 1
            End Select
        Next
        sb.Append("</tbody></table>")
        Ren.WebDoc.querySelector("#cart_serial").innerHTML = sb.ToString
        Ren.WebDoc.querySelector("#cart_new").innerText = $"{nGold} Gold, {nSilver} Silver, {nBronze} Bronze, {nLight} Light"
        Ren.WebDoc.querySelector("#cart_disc").innerText = $"Discount: {fPound(NewCart.DiscValue)}"
        DVInput(Ren.WebDoc.querySelector("#payapi")).disabled = False
        ' A nonzero integer counts as True here, so credit days take priority over the other two
        ' descriptions.
        If NewCart.CreditDays Then
            Ren.WebDoc.querySelector("#cart_desc").innerText = $"Starts today, next payment in {NewCart.CreditDays} days (current subscription credit)"
        ElseIf CreateNew Then
            Ren.WebDoc.querySelector("#cart_desc").innerText = "Starts today, next payment is today"
        Else
            Ren.WebDoc.querySelector("#cart_desc").innerText = "Change status only, no change to the cost or payment date"
        End If
        If NewCart.Monthly Then
            Ren.WebDoc.querySelector("#cart_cycle").innerText = "Total per month:"
        Else
            Ren.WebDoc.querySelector("#cart_cycle").innerText = "Total per year:"
        End If
        Ren.WebDoc.querySelector("#cart_total").innerText = fPound(NewCart.Total - NewCart.DiscValue)
        Ren.WebDoc.querySelector("#cart_start").innerText = NewCart.NextPayment.ToShortDateString
    End Sub

    ''' <summary>
    ''' Loads the subscription JSON, rebuilds Serials and the active totals, renders the licence
    ''' table with a tier selector per row, and then computes the first cart.
    ''' </summary>
    Private Sub ListSubscription()
        Dim js As String = ""
        If GetSubscription("packing_partner", js) Then
            GetProgramPrices()
            Dict = FromJson(js)
            ' A subscription with no billing agreement is treated as legacy, meaning
            ' non-recurring.
            ActiveLegacy = (Dict("billing_agreement_id") Is Nothing)
            ActivePayment = ToDate(Dict("sub_renewal_date").ToString, "en-GB")
            ' Legacy subscriptions are always treated as yearly.
            ActiveMonthly = Dict("frequency_code") = "m" And Not ActiveLegacy
            ActiveTotal = Nothing
            ActiveValue = Nothing
            Serials.Clear()
            For Each dictionary As Dictionary(Of String, Object) In Dict("licences")
                Dim Itm As New CartItem With {
                    .Serial = dictionary("serial"),
                    .PCName = dictionary("pc_name"),
                    .Expiry = ToDate(dictionary("expiry_date").ToString, "en-GB"),
                    .Level = ToCase(dictionary("tier").ToString, VbStrConv.ProperCase)
                }
                If ActiveLegacy Then
                    Itm.Cost = LegacyValue(Itm.Level)
                Else
                    Itm.Cost = LevelValue(Itm.Level, ActiveMonthly)
                End If
                Serials.Add(Itm)
                ' Whole days left, rounded up; expired licences count as zero, so they add no
                ' credit.
                Dim Days = CInt(Math.Ceiling(Itm.Expiry.Subtract(Today).TotalDays))
                If Days < 0 Then Days = 0
                ActiveTotal += Itm.Cost
                If ActiveMonthly Then
                    ' Prorates by average month length. A monthly cost of 12 with 15 days left
                    ' adds 12 / 30.437 * 15, about 5.91.
                    ActiveValue += Itm.Cost / 30.437 * Days
                    ' Sets the period radio on each pass; every licence shares the same frequency,
                    ' so the result is the same.
                    DVInput(Ren.WebDoc.getElementById("monthly")).checked = True
                Else
                    ' Prorates by average year length. A yearly cost of 120 with 73 days left adds
                    ' about 23.98.
                    ActiveValue += Itm.Cost / 365.25 * Days
                    DVInput(Ren.WebDoc.getElementById("yearly")).checked = True
                End If
            Next
            Serials.Sort()
            If ActiveLegacy Then
                Ren.WebDoc.querySelector("#active").innerText = "Non recurring (new subscription will be recurring)"
            Else
                Ren.WebDoc.querySelector("#active").innerText = $"Recurring, next payment date: {ActivePayment.ToShortDateString}"
            End If
            Ren.WebDoc.querySelector("#atotal").innerText = fPound(ActiveValue)
            Dim sb As New Text.StringBuilder("<table><thead><tr><th width=70%>Current licences</th><th width=20% class=bc>New Level</th><th width=10% class=br>New Cost</th></tr></thead><tbody>")
            For Each Itm In Serials
                ' Tags the row for this computer's serial and writes Expired or Expires depending
                ' on whether the date has passed. The third span holds the date that GetNewCart
                ' parses for legacy rows.
                sb.AppendFormat("<tr><td style='color:{0}'>{1} <span>{2}</span> (<span>{3}</span>{4})<br>Expire{5}: <span>{6}</span></td><td>{7}</td><td class=br>0.00</td></tr>", RowColor(Itm.Level), System.Net.WebUtility.HtmlEncode(Itm.Level), System.Net.WebUtility.HtmlEncode(Itm.Serial), System.Net.WebUtility.HtmlEncode(Itm.PCName), If(Itm.Serial = RegStatus.Serial, " - This PC", ""), If(Itm.Expiry < Today, "d", "s"), Itm.Expiry.ToShortDateString, LevelSelect(Itm.Level))
            Next
            sb.Append("<tbody></table>")
            Ren.WebDoc.querySelector("#serials").innerHTML = sb.ToString
            GetNewCart()
            ShowNewCart()
        End If
    End Sub

    ''' <summary>
    ''' Legacy subscriptions always count as changed; otherwise the cart changes if any item's cost
    ''' differs from its current cost.
    ''' </summary>
    Private Function NoChange() As Boolean
        If ActiveLegacy Then Return False
        For Each Itm In NewCart.Items
            If ItemChanged(Itm) Then Return False
        Next
        Return True
    End Function

#Region "Events"

    ''' <summary>
    ''' Builds the request JSON by concatenation: a create request with name and frequency when
    ''' CreateNew holds, otherwise a licence update, followed by the cart's licences.
    ''' </summary>
    Private Sub Ren_CreatePayment() Handles Ren.CreatePayment
        Dim Json As String
        If CreateNew Then
            Json = UserJson("CreateSubscription", True)
            Json &= JsonPair("sub_name", "packing_partner", True)
            Json &= JsonPair("frequency", NewCart.Frequency, True)
        Else
            Json = UserJson("UpdateLicences", True)
        End If
        Json &= """licences"":["
        ' The first licence object opens with a brace and later ones with a comma and a brace, so
        ' no stray separator appears.
        Dim c = "{"
        For Each Item In NewCart.Items
            Json &= c
            Json &= JsonPair("serial", Item.Serial, True)
            Json &= JsonPair("pc_name", Item.PCName, True)
            Json &= JsonPair("tier", Item.Level.ToLower, True)
            Json &= JsonPair("expiry_date", Item.Expiry.ToAPIDate, False)
            Json &= "}"
            c = ",{"
        Next
        Json &= "]}}"
        Dim js As String = ""
        ' On success a new subscription goes to the authorisation URL from the response, and an
        ' update goes to a fixed confirmation page.
        If AccountAPI.GetResponse(Json, js) Then
            If CreateNew Then
                Ren.Navigate(JsonValue(js, "auth_url"))
            Else
                Ren.Navigate("https://vendor.example/pay4/update.html")
            End If
        Else
            Msg.Show($"Error creating subscription: {APIError(js)}\nIf this problem continues, please contact GarteFen Software.", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If
    End Sub

    ''' <summary>
    ''' Switches between the licence form and the checkout view; layout is deferred so all
    ''' visibility changes apply together.
    ''' </summary>
    Private Sub Ren_DocumentClick(Sender As DVWindow, e As DVAfterEventArgs) Handles Ren.DocumentClick
        Select Case CType(e.target, DVElement).id
            Case "form", "btn_back"
                Ren.WebView.document.DeferLayout()
                Ren.WebDoc.querySelector("#ser_form").style.display = ""
                Ren.WebDoc.querySelector("#btn_next").style.display = ""
                Ren.WebDoc.querySelector("#ser_cart").style.display = "none"
                Ren.WebDoc.querySelector("#payapi").style.display = "none"
                Ren.WebDoc.querySelector("#btn_back").style.display = "none"
                Ren.WebView.document.ApplyLayout()
            Case "cart", "btn_next"
                Ren.WebView.document.DeferLayout()
                Ren.WebDoc.querySelector("#ser_cart").style.display = ""
                Ren.WebDoc.querySelector("#btn_back").style.display = ""
                Ren.WebDoc.querySelector("#payapi").style.display = ""
                Ren.WebDoc.querySelector("#ser_form").style.display = "none"
                Ren.WebDoc.querySelector("#btn_next").style.display = "none"
                ' Checkout is built while layout is still deferred, so it appears along with the
                ' view switch.
                ListCheckout()
                Ren.WebView.document.ApplyLayout()
        End Select
    End Sub

    ''' <summary>
    ''' Only the serial page triggers loading the subscription; other pages in the dialog are
    ''' ignored.
    ''' </summary>
    Private Sub Ren_NavigationCompleted(Sender As DOMView2.DOMView) Handles Ren.NavigationCompleted
        If Ren.WebDoc.URL?.Contains("serial.html") Then ListSubscription()
    End Sub

    ''' <summary>
    ''' Any input change on the serial page, such as a tier select or period radio, recomputes the
    ''' cart.
    ''' </summary>
    Private Sub Ren_InputChanged(Sender As DVWindow, e As DVAfterEventArgs) Handles Ren.InputChanged
        If Ren.WebDoc.URL?.Contains("serial.html") Then
            GetNewCart()
            ShowNewCart()
        End If
    End Sub

    Private Sub Ren_UserSignedIn() Handles Ren.UserSignedIn
        Ren.Navigate("serial.html")
    End Sub

#End Region

    Private Function RowColor(Level As String) As String
        Select Case Level
            Case "Inactive"
                Return "#88a"
            Case "Trial"
                Return "#446"
            Case Else
                Return "#224"
        End Select
    End Function

    ''' <summary>
    ''' Shows totals and the payment description and enables Next only when the cart is nonzero and
    ''' differs from the current subscription.
    ''' </summary>
    Private Sub ShowNewCart()
        If NewCart.Monthly Then
            Ren.WebDoc.querySelector("#cycle").innerText = "Total per month:"
        Else
            Ren.WebDoc.querySelector("#cycle").innerText = "Total per year:"
        End If
        ' Compares against the exact rates DiscRate returns to choose the label.
        If NewCart.DiscRate = 0.2 Then
            Ren.WebDoc.querySelector("#disc").innerText = $"6+ discount: {fPound(NewCart.DiscValue)}"
        ElseIf NewCart.DiscRate = 0.1 Then
            Ren.WebDoc.querySelector("#disc").innerText = $"2+ discount: {fPound(NewCart.DiscValue)}"
        Else
            Ren.WebDoc.querySelector("#disc").innerText = ""
        End If
        Ren.WebDoc.querySelector("#ntotal").innerText = fPound(NewCart.Total - NewCart.DiscValue)
        ' A nonzero Decimal converts to True, so this branch runs when at least one paid item is
        ' in the cart.
        If NewCart.Total Then
            If Changed Then
                If CreateNew Then
                    ' Turns remaining value into days of the new cost. Remaining value 60 against
                    ' a new yearly total of 240 gives 60 * 365.25 / 240 = 91.31, rounded to 91
                    ' days.
                    NewCart.CreditDays = CInt(If(NewCart.Monthly, ActiveValue * 30.437 / NewCart.Total, ActiveValue * 365.25 / NewCart.Total))
                    If NewCart.CreditDays Then
                        Ren.WebDoc.querySelector("#desc").innerText = $"Starts today, credit for current subscription: {NewCart.CreditDays} days"
                    Else
                        Ren.WebDoc.querySelector("#desc").innerText = "Starts today, first payment is today"
                    End If
                    ' With zero credit days, the next payment is today.
                    NewCart.NextPayment = Today.AddDays(NewCart.CreditDays)
                Else
                    ' When no new subscription is needed, the renewal date carries over and
                    ' CreditDays stays zero.
                    NewCart.NextPayment = ActivePayment
                    Ren.WebDoc.querySelector("#desc").innerText = "No change to the cost or payment date"
                End If
                EnableNext(True)
            Else
                Ren.WebDoc.querySelector("#desc").innerText = "No licences have changed"
                EnableNext(False)
            End If
            Ren.WebDoc.querySelector("#start").innerText = CStr(NewCart.NextPayment)
        Else
            Ren.WebDoc.querySelector("#desc").innerText = "No licences have been activated"
            Ren.WebDoc.querySelector("#start").innerText = "None"
            EnableNext(False)
        End If
    End Sub

    ''' <summary>
    ''' Opens the sign-in dialog modally. On OK it refreshes registration state and usage counts and
    ''' returns True, otherwise it returns False; the dialog is disposed in either case.
    ''' </summary>
    Public Function Subscribe() As Boolean
        Ren = New AccountDlg
        Ren.Navigate("login.html")
        If Ren.ShowDialog = DialogResult.OK Then
            ReloadRegStatus()
            ResetUsageCounts()
            Subscribe = True
        End If
        Ren.Dispose()
    End Function

    ''' <summary>
    ''' Copies yearly tier prices from the shared price data by product code; a code that is not
    ''' listed leaves its field unchanged.
    ''' </summary>
    Private Sub GetProgramPrices()
        For Each item In AccountAPI.Prices("products")("packing_partner")("licences")
            Select Case item("code")
                Case "ppli"
                    Light = item("price_yearly")
                Case "ppbr"
                    Bronze = item("price_yearly")
                Case "pps"
                    Silver = item("price_yearly")
                Case "ppg"
                    Gold = item("price_yearly")
            End Select
        Next
    End Sub

#End Region

End Module
