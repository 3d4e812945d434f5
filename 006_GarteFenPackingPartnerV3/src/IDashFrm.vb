Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar

Public Class IDashFrm
    ''' <summary>
    ''' Palette for the channel bar chart in DashBoardJson, picked by account position modulo 12, so
    ''' the 13th account reuses the first colour.
    ''' </summary>
    Public Colours() As String = {"#FF9632", "#3080D0", "#F04068", "#BA55D3", "#60A060", "#F0A0B0", "#A0A0C0", "#C0A0A0", "#C04080", "#30A8A8", "#3D603D", "#808080"}
    Private TabWidth As Integer

    ''' <summary>
    ''' True when the account page is the one to show: always when the chart button is hidden
    ''' (dashboard turned off in options), otherwise it follows the account button's checked state.
    ''' </summary>
    Private ReadOnly Property AccountView As Boolean
        Get
            If BtnChart.Visible Then
                Return BtnAccount.Checked
            Else
                Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' Runs off the UI thread. With the Dashboard Pro feature a script may build the JSON; if it
    ''' returns an empty result, the built-in DashBoardJson output is used instead.
    ''' </summary>
    Private Sub BGDash_DoWork(sender As Object, e As DoWorkEventArgs) Handles BGDash.DoWork
        If Features.ValidFeature("Dashboard Pro") Then e.Result = ScriptMod.InvokeScript("Dashboard_CreateJSON")
        If e.Result = "" Then e.Result = DashBoardJson()
    End Sub

    ''' <summary>
    ''' The result is pasted into the page as a raw JavaScript expression assigned to dashData, so
    ''' it must be valid JSON. showDash() then draws it, and Refresh and the wait cursor set in
    ''' LoadContent are restored.
    ''' </summary>
    Private Sub BGDash_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BGDash.RunWorkerCompleted
        CefView.ExecuteAsync(String.Format("dashData={0};showDash()", e.Result))
        BtnRefresh.Enabled = True
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Gathers account and subscription details on the worker thread and sends each stage as a
    ''' progress number from 1 to 6 with an optional payload. BGUser_ProgressChanged applies them to
    ''' the page on the UI thread, so the DOM is never touched here. Stages 4 and 5 come from
    ''' GetLabelSubscription and stage 6 from GetClientSubscription.
    ''' </summary>
    Private Sub BGUser_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BGUser.DoWork
        BGUser.ReportProgress(1, MngAccount.AccountSignedIn)
        Dim Response As String = InternetMod.DownloadText("http://download.vendor.example/version.txt", False)
        ' The latest published version is cut from the downloaded text between the VERSION "
        ' marker and the next quote, and compared with PPVersion in stage 2.
        BGUser.ReportProgress(2, ExtensionMod.Mid(Response, "VERSION """, """"))
        BGUser.ReportProgress(3)
        GetLabelSubscription("rm_labels", 4)
        GetLabelSubscription("dc_labels", 5)
        GetClientSubscription()
    End Sub

    Private Sub BGUser_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BGUser.ProgressChanged
        ' Each case only edits page elements by id; resuming on error lets a missing element skip
        ' one step without stopping the rest.
        On Error Resume Next
        Select Case e.ProgressPercentage

            Case 1 ' Account
                ' SetInputState sets the disabled flag, so passing False enables the button once
                ' its data has arrived.
                SetInputState("ac_btn", False)
                If CBool(e.UserState) Then
                    SetInputValue("ac_btn", "Update")
                    FadeIn("ac_inf", TrimList(String.Format("Registered as {0}, {1}, {2}", Ini.Str("Account", "User"), Ini.Str("Account", "Contact"), Ini.Str("Account", "Company"))))
                Else
                    SetInputValue("ac_btn", "Sign In")
                    FadeIn("ac_inf", "Please sign in or register as a user")
                End If

            Case 2 ' Packing Partner
                ' The version button is disabled when the latest version equals the running one,
                ' and stays enabled only when an update exists.
                SetInputState("pp_ver", e.UserState.ToString = PPVersion.ToString)
                SetInputState("pp_btn", False)
                SetInputState("pp_mng", False)
                FadeIn("pp_inf", String.Format("{0} version: {1} - latest version: {2}<br>{3}", My.Application.Info.Title, PPVersion.ToString, e.UserState.ToString, Reg.Subscription))
                If Reg.Level = "Trial" Then
                    SetInputValue("pp_btn", "Subscribe")
                Else
                    SetInputValue("pp_btn", "Change")
                End If

            Case 3 ' Express
                SetInputState("ex_btn", False)
                If ExpressTab.Status.State = MngAccount.StatusEnum.Active Then
                    SetInputValue("ex_btn", "Change")
                    SetInputState("ex_opt", False)
                Else
                    SetInputValue("ex_btn", "Subscribe")
                    SetInputState("ex_opt", True)
                End If
                FadeIn("ex_sub", ExpressTab.Status.HTMLDescription)

            Case 4 ' Royal Mail
                SetInputState("rm_btn", False)
                ' A Nothing payload means GetLabelSubscription found no subscription; only then is
                ' top-up enabled and the Subscribe caption used.
                If (e.UserState Is Nothing) Then
                    SetInputValue("rm_btn", "Subscribe")
                    SetInputState("rm_top", True)
                    FadeIn("rm_sub", "You are not subscribed for Royal Mail labels")
                Else
                    SetInputValue("rm_btn", "Change")
                    SetInputState("rm_top", False)
                    FadeIn("rm_sub", e.UserState.ToString)
                End If

            Case 5 ' Carriers
                SetInputState("dc_btn", False)
                If (e.UserState Is Nothing) Then
                    SetInputValue("dc_btn", "Subscribe")
                    SetInputState("dc_top", True)
                    FadeIn("dc_sub", "You are not subscribed for Carrier labels")
                Else
                    SetInputValue("dc_btn", "Change")
                    SetInputState("dc_top", False)
                    FadeIn("dc_sub", e.UserState.ToString)
                End If

            Case 6 ' Clients
                SetInputState("cl_btn", False)
                ' cl_man is enabled only when a client subscription exists; otherwise it keeps its
                ' state from the page.
                If (e.UserState Is Nothing) Then
                    SetInputValue("cl_btn", "Subscribe")
                    FadeIn("cl_sub", "You are not subscribed for Client Applications")
                Else
                    SetInputValue("cl_btn", "Change")
                    SetInputState("cl_man", False)
                    FadeIn("cl_sub", e.UserState.ToString)
                End If

        End Select
    End Sub

    Private Sub BGUser_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BGUser.RunWorkerCompleted
        BtnRefresh.Enabled = True
    End Sub

    ''' <summary>
    ''' Acts only when the account view is not already selected, so clicking the active view does
    ''' not reload the page.
    ''' </summary>
    Private Sub BtnAccount_Click(sender As Object, e As EventArgs) Handles BtnAccount.Click
        If Not BtnAccount.Checked Then ShowTab(True)
    End Sub

    Private Sub BtnChart_Click(sender As Object, e As EventArgs) Handles BtnChart.Click
        If Not BtnChart.Checked Then ShowTab(False)
    End Sub

    Private Sub BtnRefresh_Click(sender As Object, e As EventArgs) Handles BtnRefresh.Click
        LoadContent()
    End Sub

    ''' <summary>
    ''' Fires after each LoadHTML. The account page starts the subscription worker, and the
    ''' dashboard page first loads the chart and gauge scripts that showDash needs, then builds the
    ''' data in the background.
    ''' </summary>
    Private Sub CefView_DocumentComplete(sender As CSBrowser.DOMBase, e As CSBrowser.Structures.WindowLoadingArgs) Handles CefView.DocumentComplete
        If AccountView Then
            ' Outside debug builds the cloud section and the serial management button are hidden
            ' from the account page.
            If Not CommonMod.IsDebug Then
                CefView.document.getElementById("cloud").style.display = "none"
                CefView.document.getElementById("pp_mng").style.display = "none"
            End If
            BGUser.RunWorkerAsync()
        Else
            CefView.Evaluate(My.Resources.chart_min)
            CefView.Evaluate(My.Resources.gauge_min)
            BGDash.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Refresh stays off while a page loads. It is re-enabled when the worker started from
    ''' DocumentComplete finishes.
    ''' </summary>
    Private Sub CefView_DocumentLoading(sender As CSBrowser.DOMBase, e As CSBrowser.Structures.WindowLoadingArgs) Handles CefView.DocumentLoading
        BtnRefresh.Enabled = False
    End Sub

    ''' <summary>
    ''' Clicks are sent by the id of the element that has focus. Any handler that returns True
    ''' reloads the account page, which runs DocumentComplete again and so refreshes every
    ''' subscription panel.
    ''' </summary>
    Private Sub CefView_DOMMouseEvent(Browser As CSBrowser.DOMView, ByRef e As CSBrowser.Structures.CSMouseEventArgs) Handles CefView.DOMMouseEvent
        If e.Type = "click" Then
            Dim Update As Boolean
            Select Case CefView.document.activeElement.id
                Case "update"
                    Process.Start("https://vendor.example/forum/viewtopic.php?id=162")

                Case "ac_btn"
                    If CSBrowser.Utilities.CSInput(CefView.document.activeElement).value = "Sign In" Then
                        Update = MngAccount.ShowAccountDlg(AccountAPI.ModeEnum.Create)
                    Else
                        Update = MngAccount.ShowAccountDlg(AccountAPI.ModeEnum.Update)
                    End If
                Case "pp_btn"
                    Update = PayProgram.Subscribe()

                Case "pp_mng"
                    Update = MngSerial.Manage()

                Case "ex_opt"
                    ' Refresh is disabled while the Express settings are open and turns back on
                    ' after the next page load cycle.
                    BtnRefresh.Enabled = False
                    NonModal.ShowSettings("tpExpress", "")
                Case "ex_btn"
                    Update = PayExpress.Subscribe()

                Case "rm_btn"
                    Update = PayRMLabels.Subscribe()

                Case "rm_top"
                    ' rm_labels is the script element that GetLabelSubscription writes into the
                    ' panel (count and cost). Its text is handed to the top-up dialog; dc_labels
                    ' below works the same way.
                    PayRMLabels.Values = CefView.document.getElementById("rm_labels").innerText
                    Update = PayRMLabels.TopUp()

                Case "dc_btn"
                    Update = PayDemand.Subscribe()

                Case "dc_top"
                    PayDemand.Values = CefView.document.getElementById("dc_labels").innerText
                    Update = PayDemand.TopUp()

                Case "cl_btn"
                    Update = PayPacking.Subscribe()

                Case "cl_man"
                    Update = MngDevices.Manage()

            End Select

            If Update Then CefView.LoadHTML(My.Resources.account_min)

        End If
    End Sub

    ''' <summary>
    ''' Pop-ups are never opened inside the control. Only absolute http or https URLs go to the
    ''' system browser, and any other scheme or a relative URL is dropped.
    ''' </summary>
    Private Sub CefView_NewWindowRequested(Browser As CSBrowser.DOMView, ByRef e As CSBrowser.Structures.NewWindowRequestedArgs) Handles CefView.NewWindowRequested
        Dim Target As Uri = Nothing
        If Uri.TryCreate(e.Url, UriKind.Absolute, Target) AndAlso (Target.Scheme = Uri.UriSchemeHttp OrElse Target.Scheme = Uri.UriSchemeHttps) Then
            Process.Start(Target.AbsoluteUri)
        End If
    End Sub

    ''' <summary>
    ''' F1 pressed inside the browser raises the form's help request at point 0,0.
    ''' </summary>
    Private Sub CefView_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles CefView.PreviewKeyDown
        If e.KeyCode = Keys.F1 Then Me.OnHelpRequested(New System.Windows.Forms.HelpEventArgs(New System.Drawing.Point(0, 0)))
    End Sub

    ''' <summary>
    ''' The dashboard charts are redrawn at the new size; the account page needs no redraw.
    ''' </summary>
    Private Sub CefView_Resize(sender As Object, e As EventArgs) Handles CefView.Resize
        If Not AccountView Then CefView.ExecuteAsync("showDash()")
    End Sub

    Private Sub cmDash_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmDash.Opening
        ' Not binds tighter than Or: the menu is cancelled when Dashboard Pro is missing or the
        ' account page is shown, so it only opens over the Pro dashboard.
        e.Cancel = Not Features.ValidFeature("Dashboard Pro") Or AccountView
    End Sub

    Private Sub cmHtml_Click(sender As Object, e As EventArgs) Handles cmHtml.Click
        ScriptMod.ScriptDlg.ShowDialog()
        ScriptMod.ScriptDlg.ShowDashView()
    End Sub

    Private Sub cmScript_Click(sender As Object, e As EventArgs) Handles cmScript.Click
        ScriptMod.ScriptDlg.ShowMainView()
    End Sub

    Private Sub cmView_Click(sender As Object, e As EventArgs) Handles cmView.Click
        CefView.ShowDevTools()
    End Sub

    ''' <summary>
    ''' With Dashboard Pro, a dashboardpro.html in the resource folder replaces the built-in page
    ''' when the file exists; otherwise the embedded minified page is used.
    ''' </summary>
    Private Function DashboardHtml() As String
        If Features.ValidFeature("Dashboard Pro") Then
            Dim HtmlPath As String = String.Format("{0}dashboardpro.html", ResourceFolder())
            If FileExists(HtmlPath) Then Return ReadText(HtmlPath)
        End If
        Return My.Resources.dashboard_min
    End Function

    ''' <summary>
    ''' Builds four JSON sections, counts, channels, current and express, for showDash. A 30-day
    ''' line chart of value and item count, a bar per account of its sales total, and the item
    ''' counts behind each record and Express toolbar button. Script events may amend the final
    ''' text. On Error Resume Next lets a failing step be skipped and the build continue.
    ''' </summary>
    Private Function DashBoardJson() As String
        On Error Resume Next
        Dim Result As JSONBuilder
        Dim Counts(29) As Decimal
        Dim Values(29) As Decimal
        Dim Labels(29) As String
        Dim Accounts(-1) As String
        Dim Totals(-1) As String
        Dim Index As Integer
        Dim Record As RecordMod.RecordStruct
        ' Day slot 0 is 29 days ago and slot 29 is today. A sale dated 3 days ago gives Index 26.
        Dim Start As Date = Today.AddDays(-29)

        Index = 0
        For Each Record In ArchiveMod.ArchiveRecords(Start, Today)
            Index = Record.SaleDate.Date.Subtract(Start).Days
            Counts(Index) += RecordMod.ItemCount(Record.Invoice.Items)
            Values(Index) += Record.Invoice.Total
            ' Linear search by account name. After Exit For, Index is below Accounts.Length; when
            ' no name matches, the loop leaves Index equal to Accounts.Length (0 for the first
            ' record, because the loop over 0 To -1 never runs).
            For Index = 0 To UBound(Accounts)
                If Accounts(Index) = Record.Name Then
                    Totals(Index) += Record.Invoice.Total
                    Exit For
                End If
            Next
            ' Index equals Length only for a new account name: both arrays are grown before slot
            ' Index is filled, so Accounts(i) and Totals(i) always belong to the same account.
            If Index = Accounts.Length Then
                ExtensionMod.Resize(Accounts, Index)
                ExtensionMod.Resize(Totals, Index)
                Accounts(Index) = Record.Name
                Totals(Index) = Record.Invoice.Total
            End If
        Next

        For Index = 0 To 29
            ' Chart labels are day and month, for example "05 03", for each of the 30 slots.
            Labels(Index) = Start.AddDays(Index).ToString("dd MM")
        Next

        Result = New JSONBuilder
        Result.OpenBrace("counts")
        Result.AddPair("type", "line")
        Result.AddPair("name", "counts")
        Result.AddPair("title", "Sales last 30 days")
        Result.OpenBrace("data")
        Result.AddArray("labels", Labels)

        Result.OpenArray("datasets")

        Result.OpenBrace()
        Result.AddPair("label", "Value")
        Result.AddPair("borderColor", "#3080D0")
        Result.AddPair("borderWidth", 2)
        Result.AddArray("data", Values)
        Result.CloseBrace()

        Result.OpenBrace()
        Result.AddPair("label", "Count")
        Result.AddPair("borderColor", "#FF9632")
        Result.AddPair("borderWidth", 2)
        Result.AddArray("data", Counts)
        Result.CloseBrace()

        Result.CloseArray()

        Result.CloseBrace()
        Result.CloseBrace()

        Result.OpenBrace("channels")
        Result.AddPair("name", "channels")
        Result.AddPair("title", "Channels last 30 days")
        Result.AddPair("type", "bar")
        Result.OpenBrace("data")
        ' A single empty category label makes each account one bar in the same group; each dataset
        ' holds that account's one total.
        Result.AddArray("labels", {""})
        Result.OpenArray("datasets")

        For Index = 0 To UBound(Accounts)
            Result.OpenBrace()
            Result.AddPair("label", Accounts(Index))
            Result.AddPair("borderWidth", 0)
            Result.AddPair("backgroundColor", Colours(Index Mod 12))
            Result.AddArray("data", {Totals(Index)})
            Result.CloseBrace()
        Next
        Result.CloseArray()
        Result.CloseBrace()
        Result.CloseBrace()

        Result.OpenBrace("current")
        ' Each toolbar button becomes a name/count pair through ViewText and ViewCount.
        For Each ToolItem As ToolStripButton In RecordTab.TsMenu.Items.OfType(Of ToolStripButton)()
            Result.AddPair(ViewText(ToolItem), ViewCount(ToolItem))
        Next
        Result.CloseBrace()

        Result.OpenBrace("express")
        For Each ToolItem As ToolStripButton In ExpressTab.TsMenu.Items.OfType(Of ToolStripButton)()
            Result.AddPair(ViewText(ToolItem), ViewCount(ToolItem))
        Next
        Result.CloseBrace()

        Return ScriptEvents.Dashboard_AmendJSON(Result.ToString)
    End Function

    ''' <summary>
    ''' Replaces an element's HTML and gives its nearest enclosing table the fade class, so the
    ''' whole panel animates when its data arrives.
    ''' </summary>
    Private Sub FadeIn(Id As String, Html As String)
        Dim Element As CSBrowser.CSHTMLElement = CefView.document.getElementById(Id)
        Element.innerHTML = Html
        Element.closest("table").className = "fade"
    End Sub

    Private Sub FXWeb_StatusTextChanged(sender As Object, e As EventArgs)
        MainFrm.StatusGlobal = CefView.StatusText
    End Sub

    Private Sub GetClientSubscription()
        Dim Response As String = ""

        ' Trimming [ and ] from both ends turns a one-item JSON array such as [{...}] into the
        ' object that FromJson reads.
        If AccountAPI.GetSubscription("client_applications", Response) Then
            Dim Dict As Dictionary(Of String, Object) = FromJson(Response.Trim("[]".ToArray))
            Dim Message As String = String.Format("{0} - Renews {1}", Dict("sub_description"), ToDate(Dict("sub_renewal_date").ToString(), 2, 1, 0).ToShortDateString())
            Message &= (String.Format("<br>{0} maximum applications - {1} currently active", ToInt(Dict("max_active_apps").ToString), Dict("total_active_apps")))
            BGUser.ReportProgress(6, Message)
        Else
            BGUser.ReportProgress(6)
        End If
    End Sub

    ''' <summary>
    ''' Labels is both the subscription key sent to the account service and the id of the script
    ''' element written into the message. Index is the progress stage (4 or 5) that picks the panel
    ''' in BGUser_ProgressChanged.
    ''' </summary>
    Private Sub GetLabelSubscription(Labels As String, Index As Integer)
        On Error Resume Next
        Dim Response As String = ""
        Dim Dict As Dictionary(Of String, Object)

        If AccountAPI.GetSubscription(Labels, Response) Then
            Dict = FromJson(Response)
            Dim Message As String = String.Format("{0} - Renews {1}", Dict("sub_description"), ToDate(Dict("sub_renewal_date").ToString(), 2, 1, 0).ToShortDateString())
            Message &= String.Format("<br>{0} labels remaining - {1} Top-up remaining", Dict("sub_count"), Dict("persistent_count"))
            ' The count and cost are kept in a script element with id = Labels, which the rm_top
            ' and dc_top click handlers read back as innerText.
            Message &= String.Format("<script id={0}>count={1};cost={2}</script>", Labels, Dict("label_count"), Dict("cost_per_label"))
            BGUser.ReportProgress(Index, Message)
        Else
            BGUser.ReportProgress(Index)
        End If

        ' The demand label Active flag is set even when the subscription request failed; it is
        ' True when the cancelled value reads as 0.
        If Labels = "rm_labels" Then
            DemandLabel.DemandLabels.RoyalMail.Active = (Val(JsonValue(Response, "cancelled")) = 0)
        Else
            DemandLabel.DemandLabels.Carriers.Active = (Val(JsonValue(Response, "cancelled")) = 0)
        End If
    End Sub

    Private Sub IDashFrm_AppChanged(Type As NotifyChangeEnum) Handles Me.AppChanged
        ' The bitwise And tests the Settings flag, so a change notice that includes settings
        ' rebuilds the view from the ShowDash option.
        If Type And NotifyChangeEnum.Settings Then ShowAccountView()
    End Sub

    Private Sub IDashFrm_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        MainFrm.Title(Me) = "Dashboard"
    End Sub

    Private Sub IDashFrm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        WriteState(String.Format("Form Closed - {0}", Text))
    End Sub

    Private Sub IDashFrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SplashState = "Loading dashboard..."
        tStrip.Renderer = Render
        cmDash.Renderer = Render
        ' Starts loading the chosen page before the form is hidden, so the content is ready once
        ' the form is first shown.
        ShowAccountView()
        Hide()
    End Sub

    Private Sub IDashFrm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        MainFrm.Title(Me) = "Dashboard"
    End Sub

    ''' <summary>
    ''' The wait cursor is reset in BGDash_RunWorkerCompleted. Each LoadHTML ends in
    ''' CefView_DocumentComplete, which starts the matching worker.
    ''' </summary>
    Private Sub LoadContent()
        Cursor.Current = Cursors.WaitCursor
        If AccountView Then
            CefView.LoadHTML(My.Resources.account_min)
        Else
            CefView.LoadHTML(DashboardHtml())
        End If
    End Sub

    Private Sub SetInputState(Id As String, State As Boolean)
        CSBrowser.Utilities.CSInput(CefView.document.getElementById(Id)).disabled = State
    End Sub

    Private Sub SetInputValue(Id As String, Value As String)
        CSBrowser.Utilities.CSInput(CefView.document.getElementById(Id)).value = Value
    End Sub

    ''' <summary>
    ''' ShowDash defaults to True, which shows the chart button and unchecks the account button, so
    ''' the dashboard opens first. With it off, the chart button is hidden and AccountView is always
    ''' True.
    ''' </summary>
    Private Sub ShowAccountView()
        If Ini("Options", "ShowDash", True) Then
            BtnChart.Visible = True
            BtnAccount.Checked = False
        Else
            BtnChart.Visible = False
            BtnAccount.Checked = True
        End If
        LoadContent()
    End Sub

    ''' <summary>
    ''' Keeps the two toolbar buttons mutually exclusive before reloading the page for the chosen
    ''' view.
    ''' </summary>
    Friend Sub ShowTab(Account As Boolean)
        BtnAccount.Checked = Account
        BtnChart.Checked = Not Account
        LoadContent()
    End Sub

End Class
