' Shows one of two pages in an embedded web view, either a sales dashboard of charts or an account
' page listing subscriptions, and switches between them from the toolstrip menu. Loading a page
' raises NavigationCompleted, which starts one of two background workers. BGDash builds the chart
' JSON and passes it to page script. BGUser queries each subscription in turn and reports each
' section by a progress index, which the UI thread writes into page elements. Title decides the
' current view, and RestartUser queues a new account run when a page loads while BGUser is still
' busy.
Imports DOMView2

Public Class AccountFrm
    ''' <summary>
    ''' Twelve chart colours; channel datasets take them by index Mod 12, so a 13th channel reuses
    ''' the first colour.
    ''' </summary>
    Public Colours As String() = {"#FF9632", "#3080D0", "#F04068", "#BA55D3", "#60A060", "#F0A0B0", "#A0A0C0",
        "#C0A0A0", "#C04080", "#30A8A8", "#3D603D", "#808080"}
    ''' <summary>
    ''' Empty at start, which AccountView counts as the account view, so the first switch to the
    ''' dashboard passes the check in ChangeView.
    ''' </summary>
    Private Title As String = ""
    Private TabWidth As Integer
    ''' <summary>
    ''' Set when an account page finishes loading while BGUser is busy; cleared and acted on in
    ''' BGUser_RunWorkerCompleted.
    ''' </summary>
    Private RestartUser As Boolean

    ''' <summary>
    ''' Runs off the UI thread; an empty result from Dashboard_CreateJSON falls back to the JSON
    ''' built locally by DashBoardJson.
    ''' </summary>
    Private Sub BGDash_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BGDash.DoWork
        e.Result = Dashboard_CreateJSON()
        If e.Result = "" Then e.Result = DashBoardJson()
    End Sub

    Private Sub BGDash_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BGDash.RunWorkerCompleted
        ' The result is inserted as a literal script assignment, so it must be a valid script
        ' expression; this also restores the refresh button and cursor changed by
        ' NavigationStarting and LoadContent.
        WebView.ExecuteAsync(String.Format("dashData={0};showDash()", e.Result))
        BtnRefresh.Enabled = True
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BGUser_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BGUser.DoWork
        ' Cancellation is checked before each step because NavigationStarting calls CancelAsync; a
        ' step already running still finishes. The steps report progress indexes 1 to 7 in this
        ' order.
        If Not BGUser.CancellationPending Then GetAccountDetails()
        If Not BGUser.CancellationPending Then GetProgramStatus()
        If Not BGUser.CancellationPending Then GetExpressSubscription()
        If Not BGUser.CancellationPending Then GetDemandSubscription()
        If Not BGUser.CancellationPending Then GetDeviceSubscription()
    End Sub

    Private Sub BGUser_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BGUser.ProgressChanged
        ' Once cancellation is requested a new page is loading, so late reports are dropped rather
        ' than written into it. SetInputState(id, False) clears disabled and enables that
        ' section's button.
        If Not BGUser.CancellationPending Then
            Select Case e.ProgressPercentage
                Case 1
                    SetInputState("ac_btn", False)
                    ' GetAccountDetails reports an empty string when no account is signed in,
                    ' which leaves this section unfilled; an error message is not empty and is
                    ' shown in ac_sub.
                    If e.UserState > "" Then
                        SetInputValue("ac_btn", "Account")
                        FadeIn("ac_inf", TrimList(String.Format("Registered as {0}, {1}, {2}", Ini.Str("Account", "User", ""),
                                                                Ini.Str("Account", "Contact", ""), Ini.Str("Account", "Company", ""))))
                        FadeIn("ac_sub", e.UserState)
                    End If
                Case 2
                    SetInputState("pp_mng", False)
                    FadeIn("pp_inf", String.Format("{0}<br>{1}<br>Installed version: {2} - latest version: {3}", RegStatus.State, MonthlyUsage,
                                                       PPVersion, e.UserState))
                Case 3
                    SetInputState("ex_btn", False)
                    ' The Express options button is enabled only while the Express status is
                    ' Active.
                    If ExpressTab.Status.State = MngAccount.StatusEnum.Active Then SetInputState("ex_opt", False) Else SetInputState("ex_opt", True)
                    FadeIn("ex_sub", ExpressTab.Status.HTMLDescription)
                Case 4
                    SetInputState("rm_btn", False)
                    ' GetLabelSubscription reports with no state when the subscription call fails,
                    ' which arrives here as Nothing.
                    If e.UserState Is Nothing Then
                        FadeIn("rm_sub", "You are not subscribed for Royal Mail labels")
                    Else
                        ' disabled = Not Active, so the top-up button is enabled only while Royal
                        ' Mail labels are active.
                        SetInputState("rm_top", Not DemandLabel.DemandLabels.RoyalMail.Active)
                        FadeIn("rm_sub", e.UserState.ToString)
                    End If
                Case 5
                    SetInputState("dc_btn", False)
                    If e.UserState Is Nothing Then
                        FadeIn("dc_sub", "You are not subscribed for Carrier labels")
                    Else
                        SetInputState("dc_top", Not DemandLabel.DemandLabels.Carriers.Active)
                        FadeIn("dc_sub", e.UserState.ToString)
                    End If
                Case 6
                    SetInputState("ps_btn", False)
                    If e.UserState Is Nothing Then
                        FadeIn("ps_sub", "You are not subscribed for Packing Stations")
                    Else
                        ' The manage button is enabled only when the packing status is Active;
                        ' case 7 does the same for picking.
                        SetInputState("ps_man", PackingStatus.Status <> MngAccount.StatusEnum.Active)
                        FadeIn("ps_sub", e.UserState.ToString)
                    End If
                Case 7
                    SetInputState("mp_btn", False)
                    If e.UserState Is Nothing Then
                        FadeIn("mp_sub", "You are not subscribed for Mobile Picking")
                    Else
                        SetInputState("mp_man", PickingStatus.Status <> MngAccount.StatusEnum.Active)
                        FadeIn("mp_sub", e.UserState.ToString)
                    End If
            End Select
        End If
    End Sub

    Private Sub BGUser_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BGUser.RunWorkerCompleted
        BtnRefresh.Enabled = True
        ' A page that loaded while the worker was still running is filled now.
        If RestartUser Then
            RestartUser = False
            ' The rerun happens only if the form is still on the account view; a switch to the
            ' dashboard in the meantime drops it.
            If AccountView Then BGUser.RunWorkerAsync()
        End If
    End Sub

    Private Sub BtnRefresh_Click(sender As Object, e As EventArgs) Handles BtnRefresh.Click
        LoadContent()
    End Sub

    Private ReadOnly Property AccountView As Boolean
        Get
            ' Any title other than "Dashboard", including the initial empty one, means the account
            ' view.
            Return Title <> "Dashboard"
        End Get
    End Property

    Private Sub ChangeView(Account As Boolean)
        ' Does nothing when the requested view is already shown, so repeated menu selection does
        ' not reload. Otherwise it sets Title, copies the checked menu item's image and text to
        ' lblView, passes the title to the main form and loads the new page.
        If Account <> AccountView Then
            SuspendLayout()
            If Account Then
                Title = "Subscription"
            Else
                Title = "Dashboard"
            End If
            lblView.Image = TSMenu.CheckedItem.Image
            lblView.Text = ViewText(TSMenu.CheckedItem)
            MainFrm.Title(Me) = Title
            ResumeLayout()
            LoadContent()
        End If
    End Sub

    Private Sub cmDash_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmDash.Opening
        ' The dashboard context menu is refused on the account view.
        e.Cancel = AccountView
    End Sub

    Private Sub cmHtml_Click(sender As Object, e As EventArgs) Handles cmHtml.Click
        ScriptDlg.ShowDialog()
        ScriptDlg.ShowDashView()
    End Sub

    Private Sub cmScript_Click(sender As Object, e As EventArgs) Handles cmScript.Click
        ScriptDlg.ShowDialog()
        ScriptDlg.ShowMainView()
    End Sub

    Private Sub cmView_Click(sender As Object, e As EventArgs) Handles cmView.Click
        WebView.OpenDevTools()
    End Sub

    Private Function DashBoardJson() As String
        '****
        'Count records for each day during last 30 days
        '****
        Dim Count(29), Cost(29) As Decimal, Labels(29) As String
        Dim Names() As String = {}, Values() As String = {}
        ' Day index 0 is the date 29 days ago and index 29 is today.
        Dim First As Date = Today.AddDays(-29)
        Dim Day As Integer = 0


        '****
        'Extract count, cost and names for each record
        '****
        For Each Rec In ArchiveRecords(First, Today, "", False)
            ' For example, with First on 1 March, a sale on 3 March lands in slot 2. Day is then
            ' reused as the channel loop variable.
            Day = (Rec.SaleDate.Date - First).Days
            Count(Day) += ItemCount(Rec.Invoice.Items)
            Cost(Day) += Rec.Invoice.Total
            ' Linear search for the channel name. A match exits early, leaving Day below
            ' Names.Length. With no match the loop ends at UBound + 1, which equals Names.Length;
            ' on empty arrays UBound is -1, so the body is skipped and Day is 0.
            For Day = 0 To UBound(Names)
                If Names(Day) = Rec.Name Then
                    Values(Day) += Convert.ToDouble(Rec.Invoice.Total)
                    Exit For
                End If
            Next
            If Day = Names.Length Then
                ' For a new channel both arrays are extended together and slot Day receives its
                ' name and first total, keeping Names and Values aligned by index.
                ExtensionMod.Resize(Names, Day, False)
                ExtensionMod.Resize(Values, Day, False)
                Names(Day) = Rec.Name
                Values(Day) = CStr(Rec.Invoice.Total)
            End If
        Next

        For Day = 0 To 29
            ' Labels read as day then month, for example "05 03".
            Labels(Day) = First.AddDays(Day).ToString("dd MM")
        Next

        '****
        'Create JSON
        '****
        Dim json As New JSONBuilder
        ' A line chart with two datasets, daily value (Cost) and item count, both keyed by the 30
        ' day labels.
        json.OpenBrace("counts")
        json.AddPair("type", "line")
        json.AddPair("name", "counts")
        json.AddPair("title", "Sales last 30 days")
        json.OpenBrace("data")
        json.AddArray("labels", Labels)
        json.OpenArray("datasets")
        json.OpenBrace(Nothing)
        json.AddPair("label", "Value")
        json.AddPair("borderColor", "#3080D0")
        json.AddPair("borderWidth", 2)
        json.AddArray("data", Cost)
        json.CloseBrace()
        json.OpenBrace(Nothing)
        json.AddPair("label", "Count")
        json.AddPair("borderColor", "#FF9632")
        json.AddPair("borderWidth", 2)
        json.AddArray("data", Count)
        json.CloseBrace()
        json.CloseArray()
        json.CloseBrace()
        json.CloseBrace()

        '****
        'Add channel totals
        '****
        json.OpenBrace("channels")
        json.AddPair("name", "channels")
        json.AddPair("title", "Channels last 30 days")
        json.AddPair("type", "bar")
        json.OpenBrace("data")
        json.AddArray("labels", {""})
        json.OpenArray("datasets")
        For Day = 0 To UBound(Names)
            json.OpenBrace(Nothing)
            json.AddPair("label", Names(Day))
            json.AddPair("borderWidth", 0)
            json.AddPair("backgroundColor", Colours(Day Mod 12))
            json.AddArray("data", {Values(Day)})
            json.CloseBrace()
        Next
        json.CloseArray()
        json.CloseBrace()
        json.CloseBrace()

        '****
        'Add current view counts
        '****
        json.OpenBrace("current")
        ' One pair per view button on the record tab, mapping the button's text to its count; the
        ' express block below does the same for ExpressTab.
        For Each Btn As ToolStripButton In RecordTab.TsMenu.Items.OfType(Of ToolStripButton)
            json.AddPair(ViewText(Btn), ViewCount(Btn))
        Next
        json.CloseBrace()

        json.OpenBrace("express")
        For Each Btn As ToolStripButton In ExpressTab.TsMenu.Items.OfType(Of ToolStripButton)
            json.AddPair(ViewText(Btn), ViewCount(Btn))
        Next
        json.CloseBrace()

        '****
        'Amend script block to use new JSON
        '****
        Return Dashboard_AmendJSON(json.ToString(True))

    End Function

    ''' <summary>
    ''' Writes the HTML and sets the class of the nearest enclosing table to "fade", replacing any
    ''' classes it had. An id not found on the page is ignored.
    ''' </summary>
    Private Sub FadeIn(Id As String, Html As String)
        Dim ele As DVHTMLElement = WebView.document.getElementById(Id)
        If ele IsNot Nothing Then
            ele.innerHTML = Html
            CType(ele.closest("table"), DVElement).className = "fade"
        End If
    End Sub

    Private Sub FXWeb_StatusTextChanged(sender As Object, e As EventArgs)
        MainFrm.StatusGlobal = WebView.StatusText
    End Sub

    Private Sub GetAccountDetails()
        ' Runs on the worker thread and builds HTML for progress index 1. Version is parsed
        ' afterwards as the subscription's JSON. A "Legacy" description shows a plain heading
        ' instead of a renewal.
        If AccountSignedIn() Then
            Dim Version As String = ""
            If AccountAPI.GetSubscription("packing_partner", Version) Then
                Dim html As String = ""
                Dim dict As Dictionary(Of String, Object) = FromJson(Version)
                Dim desc As String = dict("sub_description").ToString
                If desc.Contains("Legacy") Then
                    html = "<h2>No recurring subscription, current licences:</h2>"
                Else
                    html = String.Format("<h2>{0}, {1}</h2>", desc, Renewal(dict, True))
                End If
                html &= "<div Class=serial>"
                For Each lic As Dictionary(Of String, Object) In CType(dict("licences"), IEnumerable)
                    ' Each licence line shows the serial, then the PC name in brackets, then the
                    ' tier in proper case and the expiry date, parsed as en-GB and shown as a
                    ' short date.
                    html &= String.Format("{0} ({1}) - {2} {3}<br>", lic("serial"), lic("pc_name"),
                                          ToCase(lic("tier").ToString, VbStrConv.ProperCase), ToDate(lic("expiry_date").ToString, "en-GB").ToShortDateString)
                Next
                html &= "</div>"
                BGUser.ReportProgress(1, html)
            Else
                BGUser.ReportProgress(1, String.Format("Error: {0}", AccountAPI.APIError(Version)))
            End If
        Else
            BGUser.ReportProgress(1, "")
        End If
    End Sub

    Public Sub GetDemandSubscription()
        ' Royal Mail labels report as index 4 and carrier labels as index 5.
        GetLabelSubscription(4, "rm_labels")
        GetLabelSubscription(5, "dc_labels")
    End Sub

    Public Sub GetDeviceSubscription()
        ' Called before the two reports, which read PackingStatus and PickingStatus.
        GetClientDeviceStatus()
        ShowDeviceSubscription(6, PackingStatus)
        ShowDeviceSubscription(7, PickingStatus)
    End Sub

    Private Sub GetExpressSubscription()
        ExpressTab.GetAccountStatus()
        BGUser.ReportProgress(3)
    End Sub

    Private Sub GetLabelSubscription(Index As Integer, Name As String)
        Dim Version As String = ""
        If AccountAPI.GetSubscription(Name, Version) Then
            Dim dict As Dictionary(Of String, Object) = FromJson(Version)
            Dim html As String = String.Format("{0}, {1}", dict("sub_description"), Renewal(dict, True))
            html &= String.Format("<br>{0} labels remaining - {1} top-up remaining", dict("sub_count"), dict("persistent_count"))
            ' Embeds a script block with id equal to Name, holding count and cost. The rm_top and
            ' dc_top clicks read this block's text and pass it to the top-up.
            html &= String.Format("<script id={0}>count={1};cost={2}</script>", Name, dict("label_count"), dict("cost_per_label"))
            BGUser.ReportProgress(Index, html)
            ActivateDemandLabels(Name, JsonValue(Version, "sub_active"))
        Else
            ' A failed call reports no state, so the page shows "not subscribed", and the label
            ' service is deactivated.
            BGUser.ReportProgress(Index)
            ActivateDemandLabels(Name, False)
        End If
    End Sub

    Private Sub GetProgramStatus()
        MngUsage.GetUsageCounts()
        ' UpdateVersion is shown as the latest version next to the installed one.
        BGUser.ReportProgress(2, UpdateVersion)
    End Sub

    Private Sub IDashFrm_AppChanged(Type As NotifyChangeEnum) Handles Me.AppChanged
        ' Bitwise test of the Settings flag in the change mask.
        If Type And NotifyChangeEnum.Settings Then SetAccountTabs()
    End Sub

    Private Sub IDashFrm_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        MainFrm.Title(Me) = Title
    End Sub

    Private Sub IDashFrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SplashState = "Loading dashboard..."
        TSMenu.SetCollapse()
        SetAccountTabs()
        MainFrm.NotifyTabLoaded()
    End Sub

    Private Sub IDashFrm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Checking the dashboard item when the form is first shown selects the starting view.
        TSMenu.CheckedItem = mnDashboard
    End Sub

    Private Sub lblView_TextChanged(sender As Object, e As EventArgs) Handles lblView.TextChanged
        ' Normalises the label to trimmed text plus one trailing space; applying it again gives
        ' the same string.
        lblView.Text = lblView.Text.Trim & " "
    End Sub

    Friend Sub LoadContent()
        ' The wait cursor is reset when BGDash completes. Workers start only after the page raises
        ' NavigationCompleted.
        Cursor.Current = Cursors.WaitCursor
        If AccountView Then
            WebView.LoadHTML(My.Resources.account_min)
        Else
            WebView.LoadHTML(DashboardHtml)
        End If
    End Sub

    Friend Sub ReloadDashboard()
        If AccountView Then
            ' From the account view this switches through the menu, which also loads the page; on
            ' the dashboard it reloads in place.
            mnDashboard.PerformClick()
        Else
            LoadContent()
        End If
    End Sub

    Friend Sub SelectAccountTab()
        mnAccount.PerformClick()
        MainFrm.SelectTab(IMainFrm.TabEnum.Account)
    End Sub

    Friend Sub SelectDashboardTab()
        mnDashboard.PerformClick()
        MainFrm.SelectTab(IMainFrm.TabEnum.Account)
    End Sub

    Private Sub SetAccountTabs()
        ' The dashboard menu item is shown unless the option is False; it defaults to True.
        If Ini("Options", "ShowDash", True) Then mnDashboard.Visible = True Else mnDashboard.Visible = False
    End Sub

    Friend Sub SetAccountZoom()
        If AccountView Then
            Try
                ' Zoom scales with the font size against a 9 pt base, so 12 pt gives 133 percent.
                ' Failures are ignored.
                WebView.ZoomFactor = CInt(100 * Visual.FontSize / 9)
            Catch
            End Try
        End If
    End Sub

    Private Sub SetInputState(Id As String, State As Boolean)
        Try
            ' State is written to disabled, so True disables the input. Any failure, such as an id
            ' not found on the page, is written to the console.
            DVInput(WebView.document.getElementById(Id)).disabled = State
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    Private Sub SetInputValue(Id As String, Value As String)
        DVInput(WebView.document.getElementById(Id)).value = Value
    End Sub

    Friend Sub ShowAccountView()
        If AccountView Then
            LoadContent()
        Else
            mnAccount.PerformClick()
        End If
    End Sub

    Private Sub ShowDeviceSubscription(Index As Integer, Status As DeviceStruct)
        ' Status.Status decides between a filled report and an empty one, which shows as "not
        ' subscribed".
        If Status.Status Then
            Dim html As String = String.Format("{0}, {1}", Status.Description, Status.Renewal)
            html &= String.Format("<br>maximum {0} devices - {1} currently active", Status.Devices, Status.Active)
            BGUser.ReportProgress(Index, html)
        Else
            BGUser.ReportProgress(Index)
        End If
    End Sub

    Private Sub TSMenu_ViewChanged(Item As ToolStripButton) Handles TSMenu.ViewChanged
        Select Case Item.Name
            Case "mnDashboard" : ChangeView(False)
            Case "mnAccount" : ChangeView(True)
        End Select
    End Sub

    Private Sub WebView_ContextMenuRequested(Sender As DOMView, ByRef e As ContextMenuArgs) Handles WebView.ContextMenuRequested
        ' Always marked handled, so no default web menu appears; only the dashboard shows cmDash
        ' at the cursor.
        If Not AccountView Then cmDash.Show(Cursor.Position)
        e.Handled = True
    End Sub

    Private Sub WebView_Click(sender As Object, e As EventArgs) Handles WebView.Click
    End Sub

    Private Sub WebView_ContentLoading(sender As DOMView2.DOMView) Handles WebView.ContentLoading
    End Sub

    Private Sub WebView_DOMEvent(Sender As DVWindow, e As DVAfterEventArgs) Handles WebView.DOMEvent
        If e.type = "keydown" Then
            CheckShortcutMenu(e)
        ElseIf e.type = "click" Then
            Dim Ok As Boolean
            ' The action is chosen by the id of the focused element. A True result from a dialog
            ' reloads the account page and raises a Features change.
            Select Case CType(WebView.document.activeElement, DVElement).id
                Case "pp_ver" : ShowAbout()
                Case "ac_btn" : Ok = ShowAccountDlg(AccountAPI.ModeEnum.Update)
                Case "pp_mng" : Ok = PayProgram.Subscribe()
                Case "pp_use" : Ok = PayUsage.TopUp()
                Case "ex_opt" : ShowSettings("tpExpress", "")
                Case "ex_btn" : Ok = PayExpress.Subscribe()
                Case "rm_btn" : PayRMLabels.Current = CType(WebView.document.getElementById("rm_sub"), DVElement).innerHTML : Ok = PayRMLabels.Subscribe()
                ' Passes the text of the rm_labels script block written by GetLabelSubscription.
                Case "rm_top" : PayRMLabels.Values = CType(WebView.document.getElementById("rm_labels"), DVElement).innerText : Ok = PayRMLabels.TopUp()
                Case "dc_btn" : PayOCLabels.Current = CType(WebView.document.getElementById("dc_sub"), DVElement).innerHTML : Ok = PayOCLabels.Subscribe()
                Case "dc_top" : PayOCLabels.Values = CType(WebView.document.getElementById("dc_labels"), DVElement).innerText : Ok = PayOCLabels.TopUp()
                Case "ps_btn" : PayPacking.Current = CType(WebView.document.getElementById("ps_sub"), DVElement).innerHTML : Ok = PayPacking.Subscribe()
                Case "ps_man" : Ok = MngDevices.Manage()
                Case "mp_btn" : PayPacking.Current = CType(WebView.document.getElementById("mp_sub"), DVElement).innerHTML : Ok = PayPicking.Subscribe()
                Case "mp_man" : Ok = MngDevices.Manage()
            End Select
            If Ok Then
                WebView.LoadHTML(My.Resources.account_min)
                RaiseAppChanged(NotifyChangeEnum.Features)
            End If
        End If
    End Sub

    Private Sub WebView_NavigationCompleted(sender As DOMView) Handles WebView.NavigationCompleted
        If AccountView Then
            SetAccountZoom()
            ' If BGUser is still busy, the account data is fetched again after the current run
            ' ends.
            If Not BGUser.IsBusy Then BGUser.RunWorkerAsync() Else RestartUser = True
        Else
            ' Chart and gauge scripts are injected, joined by a newline, before data is fetched.
            ' While BGDash is busy no second run starts; the running one's completion feeds
            ' whatever page is loaded by then.
            WebView.Execute(String.Format("{0}{1}{2}", My.Resources.chart_min, vbLf, My.Resources.gauge_min))
            If Not BGDash.IsBusy Then BGDash.RunWorkerAsync()
        End If
        MainFrm.NotifyTabLoaded()
    End Sub

    Private Sub WebView_NavigationStarting(Sender As DOMView, Url As String) Handles WebView.NavigationStarting
        ' Refresh stays disabled until a worker completes. Only BGUser is cancelled here.
        BtnRefresh.Enabled = False
        BGUser.CancelAsync()
    End Sub

    Private Sub WebView_NewWindowRequested(Browser As DOMView, Url As String, ByRef NewDomview As DOMView) Handles WebView.NewWindowRequested
        ' Links that ask for a new window are handed to the system with Process.Start instead of
        ' opening a new view.
        Process.Start(Url)
    End Sub

    Private Sub WebView_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles WebView.PreviewKeyDown
        ' F1 raises the form's help request at point (0, 0).
        If e.KeyCode = Keys.F1 Then OnHelpRequested(New HelpEventArgs(New Point(0, 0)))
    End Sub

    Private Sub WebView_Resize(sender As Object, e As EventArgs) Handles WebView.Resize
        ' Redraws the charts on resize only after the form is shown and while the dashboard is the
        ' current view.
        If IsShown And Not AccountView Then WebView.ExecuteAsync("showDash()")

    End Sub

End Class
