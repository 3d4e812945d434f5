' Hosts DVBrowser tabs through TabBar and routes this form's toolbar, context-menu and bookmark
' commands to whichever browser is active. Load runs a fixed sequence (trail, toolstrip, autofill,
' channels, bookmarks, startup tabs, recent pages) and then notifies MainFrm. Each browser TabBar
' requests is added to Controls, which wires its navigation and content events to ScriptEvents;
' removing it unwires them. The active browser's navigation events toggle toolstrip enablement and
' feed the recent-pages menu, which is kept in the ini as CR-separated "url<tab>title" lines and
' saved on closing.
Imports System.ComponentModel
Imports DOMView2

Public Class BrowseFrm : Inherits TabForm

    ''' <summary>
    ''' WithEvents field: reassigning it in TabBar_TabChanged moves every Handles ActiveWeb handler
    ''' to the newly active browser. It is Nothing when no tab is open.
    ''' </summary>
    Private WithEvents ActiveWeb As DVBrowser

    Public ReadOnly Property ActiveBrowser As DVBrowser
        Get
            Return ActiveWeb
        End Get
    End Property

    Private Sub ActiveWeb_AutoListChanged(AutoItem As DOMView2.Globals.AutoFillItem, ChangeType As DOMView2.Globals.AutoFillChangedType) Handles ActiveWeb.AutoListChanged
        ' The autofill list is written out on every add, change or removal, not batched.
        DOMViewMod.SaveAutoFillList()
    End Sub

    Private Sub ActiveWeb_ContentUpdated(sender As DOMView2.DOMView) Handles ActiveWeb.ContentUpdated
        EnableToolstripItems(True)
    End Sub

    ''' <summary>
    ''' Chooses the edit menu for editable targets and the page menu otherwise, then shows it at the
    ''' cursor. Setting e.Handled stops the browser showing its own menu.
    ''' </summary>
    Private Sub ActiveWeb_ContextMenuRequested(Browser As DOMView2.DOMView, ByRef e As DOMView2.Globals.ContextMenuArgs) Handles ActiveWeb.ContextMenuRequested
        Dim Target = e.Target
        If Target.IsEditable Then
            ActiveWeb.ContextMenuStrip = EditMenu
            CutMenu.Enabled = Target.IsEditable And Target.HasSelection
            CopyMenu.Enabled = Target.HasSelection
            PasteMenu.Enabled = Target.IsEditable And Clipboard.ContainsText()
        Else
            ActiveWeb.ContextMenuStrip = ContMenu
            Dim hasLink = Target.HasLinkUri
            OpenUrlMenu.Visible = hasLink
            OpenDefMenu.Visible = hasLink
            OpenTabMenu.Visible = hasLink
            CopyUrlMenu.Visible = hasLink
            spOpen.Visible = hasLink
            ' The link target is kept on spOpen.Tag so the OpenUrl, OpenDef, OpenTab and CopyUrl
            ' handlers can read it after the menu closes.
            spOpen.Tag = Target.LinkUri
            BackMenu.Enabled = ActiveWeb.CanGoBack
            ForwardMenu.Enabled = ActiveWeb.CanGoForward
            CopyPageMenu.Enabled = Target.HasSelection
            SelectSalesMenu.Visible = ActiveWeb.CanSelect()
            QueueSalesMenu.Enabled = ActiveWeb.CanQueue()
            CollectSalesMenu.Enabled = ActiveWeb.CanCollect()
            DespatchSalesMenu.Enabled = ActiveWeb.CanDespatch()
            ' Unlike InvoiceMen, which follows CanInvoice, this page-menu entry is enabled
            ' unconditionally.
            UploadInvoiceMenu.Enabled = True
            CheckDespatchMenu.Enabled = ActiveWeb.CanCheck()
        End If
        ActiveWeb.ContextMenuStrip.Show(Cursor.Position)
        e.Handled = True
    End Sub

    Private Sub ActiveWeb_DOMEvent(Sender As DVWindow, e As DVAfterEventArgs) Handles ActiveWeb.DOMEvent
        ' Only keydown DOM events are forwarded for shortcut handling.
        If e.type = "keydown" Then CheckShortcutMenu(e)
    End Sub

    Private Sub ActiveWeb_NavigationCompleted(sender As DOMView2.DOMView) Handles ActiveWeb.NavigationCompleted
        ' Records the finished page in the recent list, which keeps one entry per domain.
        AddRecentPage(ActiveWeb.Address, ActiveWeb.DocumentTitle)
        EnableToolstripItems(True)
    End Sub

    Private Sub ActiveWeb_NavigationStarting(sender As DOMView2.DOMView, Url As String) Handles ActiveWeb.NavigationStarting
        EnableToolstripItems(False)
    End Sub

    Private Sub ActiveWeb_TitleChanged(Sender As DOMView2.DOMView, Title As String) Handles ActiveWeb.TitleChanged
        ShowActiveTitle()
    End Sub

    Private Sub AddBookMarkItem(Item As String)
        Dim BookMark = Split(Item, "=", 2)
        Dim ButtonItem As New ToolStripMenuItem(BookMark(0).Replace("&", "&&"), DOMView2.Globals.GetFavicon(BookMark(1), 20))
        ButtonItem.Name = BookMark(1)
        ButtonItem.ShowShortcutKeys = False
        ButtonItem.DropDown = AmendPage.DropDown
        BookMkBtn.DropDown.Items.Add(ButtonItem)
    End Sub

    ''' <summary>
    ''' Keys entries by domain: if a.com/x is listed and a.com/y completes, the existing item is
    ''' retagged to a.com/y and retitled in place without moving. A new domain is inserted at the
    ''' top.
    ''' </summary>
    Private Sub AddRecentPage(Url As String, Title As String)
        Dim PageUrl = ExtensionMod.Domain(Url)

        For Each Item As ToolStripMenuItem In MenRecentPages.DropDownItems
            If ExtensionMod.Domain(Item.Tag.ToString) = PageUrl Then
                Item.Tag = Url
                Item.Text = MaxText(Title, 250)
                Item.ToolTipText = Title
                Exit Sub
            End If
        Next
        Dim RecentItem As New ToolStripMenuItem
        RecentItem.Tag = Url
        RecentItem.Text = MaxText(Title, 250)
        RecentItem.ToolTipText = Title
        RecentItem.Image = DOMView2.Globals.GetFavicon(Url, 20)
        RecentItem.ImageScaling = ToolStripItemImageScaling.None
        RecentItem.ShowShortcutKeys = False
        MenRecentPages.DropDownItems.Insert(0, RecentItem)
        ' Caps the list at ten by dropping the eleventh, oldest item after each insert.
        If MenRecentPages.DropDownItems.Count = 11 Then MenRecentPages.DropDownItems.RemoveAt(10)
    End Sub

    Private Sub AmendMenu_Click(sender As Object, e As EventArgs) Handles AmendMenu.Click
        ' OwnerItem is the bookmark item whose shared drop-down is open, so amend and remove act
        ' on that bookmark.
        AmendBookmark(AmendMenu.OwnerItem)
    End Sub

    Private Sub BookMkBtn_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles BookMkBtn.DropDownItemClicked
        ' Only items whose Name holds a scheme colon, meaning bookmark URLs, navigate. Fixed
        ' entries such as MenAddBookMark have designer names without a colon and fall through.
        If e.ClickedItem.Name.Contains(":") Then
            Navigate(e.ClickedItem.Name, "")
            BookMkBtn.DropDown.Close()
        End If
    End Sub

    Private Sub BookMkBtn_DropDownOpening(sender As Object, e As EventArgs) Handles BookMkBtn.DropDownOpening
        MenAddBookMark.Enabled = ActiveWeb IsNot Nothing
        ' The item count converts to Boolean, so the menu is enabled when at least one recent page
        ' exists.
        MenRecentPages.Enabled = MenRecentPages.DropDownItems.Count
    End Sub

    Private Sub CEFTabFrm_ControlAdded(sender As Object, e As ControlEventArgs) Handles Me.ControlAdded
        ' Covers every DOMView added to the form, including those created in
        ' TabBar_BrowserRequested.
        If TypeOf e.Control Is DOMView2.DOMView Then
            With CType(e.Control, DOMView2.DOMView)
                AddHandler .NavigationStarting, AddressOf ScriptEvents.Browser_NavigationStarting
                AddHandler .NavigationCompleted, AddressOf Web_NavigationCompleted
                AddHandler .DOMContentLoaded, AddressOf Web_DOMContentLoaded
                AddHandler .ContentUpdated, AddressOf Web_ContentUpdated
            End With
        End If
    End Sub

    ''' <summary>
    ''' Removes exactly the handlers added in CEFTabFrm_ControlAdded, keeping each browser's
    ''' subscriptions paired.
    ''' </summary>
    Private Sub CEFTabFrm_ControlRemoved(sender As Object, e As ControlEventArgs) Handles Me.ControlRemoved
        If TypeOf e.Control Is DOMView2.DOMView Then
            With CType(e.Control, DOMView2.DOMView)
                RemoveHandler .NavigationStarting, AddressOf ScriptEvents.Browser_NavigationStarting
                RemoveHandler .NavigationCompleted, AddressOf Web_NavigationCompleted
                RemoveHandler .DOMContentLoaded, AddressOf Web_DOMContentLoaded
                RemoveHandler .ContentUpdated, AddressOf Web_ContentUpdated
            End With
        End If
    End Sub

    ' The script's browser events take a sender and an argument; these DOMView events give only
    ' the sender.
    Private Sub Web_NavigationCompleted(Sender As DOMView2.DOMView)
        ScriptEvents.Browser_NavigationCompleted(Sender, Nothing)
    End Sub

    Private Sub Web_DOMContentLoaded(Sender As DOMView2.DOMView)
        ScriptEvents.Browser_ContentLoaded(Sender, Nothing)
    End Sub

    Private Sub Web_ContentUpdated(Sender As DOMView2.DOMView)
        ScriptEvents.Browser_ContentUpdated(Sender, Nothing)
    End Sub

    Private Sub CEFTabFrm_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        ShowActiveTitle()
    End Sub

    Private Sub CEFTabFrm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Recent pages are saved while the menu still holds them, before the tabs are closed.
        MainFrm.StatusGlobal = "Closing browser..."
        SaveRecentPages()
        TabBar.CloseAllTabs()
    End Sub

    Private Sub CEFTabs_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' LoadBookmarks must precede ListBookmarks, which builds menu items from Bookmarks.
        ' LoadStartTabs creates tabs, and so browsers, before the recent list is restored.
        SplashState = "Loading browser..."
        BGLoadTrail()
        InitToolstrip()
        DOMViewMod.LoadAutoFill()
        LoadChannels()
        LoadBookmarks()
        ListBookmarks()
        LoadStartTabs("Startup")
        LoadRecentPages()
        MainFrm.NotifyTabLoaded()
    End Sub

    Private Sub CheckMen_Click(sender As Object, e As EventArgs) Handles CheckMen.Click
        ActiveWeb.CheckFeedSubmission()
    End Sub

    Private Sub CollectMen_Click(sender As Object, e As EventArgs) Handles CollectMen.Click
        ActiveWeb.StartCollectSales()
    End Sub

    Private Sub CollectSalesMenu_Click(sender As Object, e As EventArgs) Handles CollectSalesMenu.Click
        ActiveWeb.StartCollectSales()
    End Sub

    Private Sub CopyPageMenu_Click(sender As Object, e As EventArgs) Handles CopyPageMenu.Click
        ActiveWeb.EditCopy()
    End Sub

    Private Sub CopyUrlMenu_Click(sender As Object, e As EventArgs) Handles CopyUrlMenu.Click
        Clipboard.SetText(spOpen.Tag)
    End Sub

    Private Sub DespatchMen_Click(sender As Object, e As EventArgs) Handles DespatchMen.Click
        ActiveWeb.DespatchSales()
    End Sub

    Private Sub DespatchSalesMenu_Click(sender As Object, e As EventArgs) Handles DespatchSalesMenu.Click
        ActiveWeb.DespatchSales()
    End Sub

    Private Sub EditLoginMenu_Click(sender As Object, e As EventArgs) Handles EditLoginMenu.Click
        Using Dlg As New AutofillDlg
            Dlg.ShowDialog()
        End Using
    End Sub

    Private Sub EditMenu_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles EditMenu.ItemClicked
        Select Case e.ClickedItem.Text
            Case "Cut" : ActiveWeb.EditCut()
            Case "Copy" : ActiveWeb.EditCopy()
            Case "Paste" : ActiveWeb.EditPaste()
        End Select
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets this run when ActiveWeb is Nothing: failing calls are skipped.
    ''' Only the disable branch then touches no browser members after the script call.
    ''' </summary>
    Friend Sub EnableToolstripItems(Enabled As Boolean)
        On Error Resume Next
        ' The script is told about the state change before any toolbar item is updated.
        ScriptMod.InvokeScript("Browser_CollectChanged", ActiveWeb, Enabled)
        If Enabled Then
            SelectBtn.Enabled = ActiveWeb.CanSelect()
            SalesBtn.Enabled = ActiveWeb.CanCollect()
            MoreBtn.Enabled = True
            QueueMen.Enabled = ActiveWeb.CanQueue()
            CollectMen.Enabled = ActiveWeb.CanCollect()
            DespatchMen.Enabled = ActiveWeb.CanDespatch()
            InvoiceMen.Enabled = ActiveWeb.CanInvoice()
            CheckMen.Enabled = ActiveWeb.CanCheck()
        Else
            SelectBtn.Enabled = False
            SalesBtn.Enabled = False
            MoreBtn.Enabled = False
        End If
        tStrip.Refresh()
    End Sub

    Private Sub FindMenu_Click(sender As Object, e As EventArgs) Handles FindMenu.Click
        ActiveWeb.ShowFind()
    End Sub

    Private Sub InitToolstrip()
        ' Only the first three toolstrip items are switched to image-only with their text cleared.
        For n = 0 To 2
            tStrip.Items(n).DisplayStyle = ToolStripItemDisplayStyle.Image
            tStrip.Items(n).Text = ""
        Next
    End Sub

    Private Sub InvoiceMen_Click(sender As Object, e As EventArgs) Handles InvoiceMen.Click
        ActiveWeb.UploadInvoices()
    End Sub

    Private Sub ListBookmarks()
        For Each BookMark As String In Bookmarks
            AddBookMarkItem(BookMark)
        Next
        ' Count converts to Boolean: the separator shows only when bookmarks exist.
        SepBookmark.Visible = Bookmarks.Count
    End Sub

    Private Sub LoadRecentPages()
        ' Saved entries are read in reverse because AddRecentPage inserts at the top, which
        ' restores the stored order.
        For Each Url In Ini.Str("Browser", "Recent", "").Split(vbCr).Reverse()
            Try
                Dim Page = Url.Split(vbTab)
                ' A line without a tab, including the single empty string from an empty setting,
                ' fails on Page(1) and is skipped by the empty Catch.
                AddRecentPage(Page(0), Page(1))
            Catch
            End Try
        Next
    End Sub

    Private Sub LoadStartTabs(Optional Section As String = "Startup")
        ' Any open tabs are closed first, so the section replaces the current tabs.
        If TabBar.TabItems.Count Then TabBar.CloseAllTabs()
        ' Counts down once per Tab key; the tab created while it equals 0 is activated. With
        ' Index=2 the third Tab entry becomes active. Keys are taken in section order, not by
        ' their numeric suffix.
        Dim ActiveTab = Ini.Int(Section, "Index", 0)
        For Each Tab As IniCls.ValueStruct In Ini.SectionValues(Section)
            If Tab.Name.StartsWith("Tab") Then
                ' Only the part before the first tab character is used as the URL.
                TabBar.CreateTab(Split(Tab.Value, vbTab)(0), ActiveTab = 0)
                ActiveTab -= 1
            End If
        Next
    End Sub

    Private Sub MenAddBookMark_Click(sender As Object, e As EventArgs) Handles MenAddBookMark.Click
        ' AddBookmark returns True when it added one, and the new entry is then the last in
        ' Bookmarks.
        If AddBookmark(ActiveWeb) Then
            AddBookMarkItem(Bookmarks.Last)
            SepBookmark.Visible = Bookmarks.Count
        End If
    End Sub

    Private Sub MenRecentPages_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles MenRecentPages.DropDownItemClicked
        Dim Url = e.ClickedItem.Tag
        ' An open tab whose Address matches the stored URL exactly is activated instead of opening
        ' a duplicate.
        For Each Tab As DVTabButton In TabBar.TabItems
            If Tab.Browser.Address = Url Then
                Tab.Activate()
                Exit Sub
            End If
        Next
        Navigate(Url, "")
    End Sub

    Private Sub MoreBtn_DropDownOpening(sender As Object, e As EventArgs) Handles MoreBtn.DropDownOpening
        ' View source is disabled when the title shows the page is already a source view.
        ViewSourceMenu.Enabled = Not ActiveWeb.DocumentTitle.StartsWith("view-source:")
    End Sub

    ''' <summary>
    ''' Every navigation opens a new, active tab; Name is not used.
    ''' </summary>
    Public Sub Navigate(Url As String, Name As String)
        TabBar.CreateTab(Url, True)
    End Sub

    Private Sub OpenDefMenu_Click(sender As Object, e As EventArgs) Handles OpenDefMenu.Click
        Dim LinkUri As Uri = Nothing
        ' Only absolute http or https links are passed to Process.Start for the system default
        ' handler; other schemes and unparsable tags are ignored.
        If Uri.TryCreate(Convert.ToString(spOpen.Tag), UriKind.Absolute, LinkUri) AndAlso
           (LinkUri.Scheme = Uri.UriSchemeHttp OrElse LinkUri.Scheme = Uri.UriSchemeHttps) Then
            Process.Start(LinkUri.AbsoluteUri)
        End If
    End Sub

    Private Sub OpenStartupMen_Click(sender As Object, e As EventArgs) Handles OpenStartupMen.Click
        LoadStartTabs()
    End Sub

    Private Sub OpenTabMenu_Click(sender As Object, e As EventArgs) Handles OpenTabMenu.Click
        TabBar.CreateTab(spOpen.Tag, True)
    End Sub

    Private Sub OpenUrlMenu_Click(sender As Object, e As EventArgs) Handles OpenUrlMenu.Click
        ActiveWeb.Navigate(spOpen.Tag)
    End Sub

    Private Sub PrintPageMenu_Click(sender As Object, e As EventArgs) Handles PrintPageMenu.Click
        ActiveWeb.ShowPrint()
    End Sub

    Private Sub QueueMen_Click(sender As Object, e As EventArgs) Handles QueueMen.Click
        ActiveWeb.StartCollectQueue()
    End Sub

    Private Sub QueueSalesMenu_Click(sender As Object, e As EventArgs) Handles QueueSalesMenu.Click
        ActiveWeb.StartCollectQueue()
    End Sub

    Private Sub RemoveMenu_Click(sender As Object, e As EventArgs) Handles RemoveMenu.Click
        RemoveBookmark(AmendMenu.OwnerItem)
    End Sub

    ''' <summary>
    ''' Writes the format LoadRecentPages reads. ToolTipText supplies the title because Text may be
    ''' truncated to 250 characters by MaxText.
    ''' </summary>
    Private Sub SaveRecentPages()
        Dim PageList As String = ""
        For Each Item As ToolStripMenuItem In MenRecentPages.DropDownItems
            PageList &= String.Format("{0}{1}{2}{3}", Item.Tag, vbTab, Item.ToolTipText, vbCr)
        Next
        ' The trailing CR is trimmed so loading does not see an empty final entry.
        Ini.Str("Browser", "Recent", "") = PageList.TrimEnd(vbCr)
    End Sub

    Private Sub SaveStartupMen_Click(sender As Object, e As EventArgs) Handles SaveStartupMen.Click
        SaveStartupTabs()
    End Sub

    Friend Sub SaveStartupTabs(Optional Section As String = "Startup")
        Try
            ' Deleting the section first prevents stale TabN keys surviving when fewer tabs are
            ' saved than before.
            Ini.DeleteSection(Section)
            Dim n = 0
            For Each Tab As DVTabButton In TabBar.TabItems
                Ini.Str(Section, $"Tab{n}", "") = Tab.Browser.Url.ToString
                n += 1
            Next
            ' Index is TabBar's active position, matching the countdown in LoadStartTabs. Any
            ' exception is logged by WriteCatch instead of propagating.
            Ini.Item(Section, "Index") = TabBar.ActiveIndex
            Ini.SaveSettings()
        Catch ex As Exception
            WriteCatch(ex)
        End Try
    End Sub

    Private Sub SelectAllMenu_Click(sender As Object, e As EventArgs) Handles SelectAllMenu.Click
        ActiveWeb.EditSelectAll()
    End Sub

    Private Sub SelectBtn_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles SelectBtn.DropDownItemClicked
        ActiveWeb.SelectSales(e.ClickedItem)
    End Sub

    Private Sub SelectSalesMenu_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles SelectSalesMenu.DropDownItemClicked
        ActiveWeb.SelectSales(e.ClickedItem)
    End Sub

    Private Sub ShowActiveTitle()
        ' The main form's title and status are updated only when this tab form is the active one.
        If MainFrm.ActiveTab Is Me Then
            If ActiveWeb Is Nothing Then
                MainFrm.Title(Me) = ""
                MainFrm.Status(Me) = ""
            Else
                MainFrm.Title(Me) = ActiveWeb.DocumentTitle
                MainFrm.Status(Me) = ActiveWeb.StatusText
            End If
        End If
    End Sub

    Private Sub ShowDownloadsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowDownloadMenu.Click
        ActiveWeb.ShowDownload()
    End Sub

    Private Sub TabBar_BrowserRequested(ByRef NewBrowser As DOMView) Handles TabBar.BrowserRequested
        ' The new browser is returned through the ByRef argument.
        NewBrowser = New DVBrowser
        With CType(NewBrowser, DVBrowser)
            .AutoFillEnabled = True
            .AutoFillEditText = "Edit autofill entries"
            ' Zoom defaults to 100; Val reads the leading number of the stored text.
            .ZoomFactor = Val(Ini.Str("Browser", "Zoom", 100))
        End With
        ' Adding to Controls fires CEFTabFrm_ControlAdded, which attaches the script event
        ' handlers.
        Me.Controls.Add(NewBrowser)
    End Sub

    Private Sub TabBar_TabChanged(Tab As DVTabButton) Handles TabBar.TabChanged
        If Tab IsNot Nothing Then
            ActiveWeb = Tab.Browser
            ' The toolbar is enabled only when the newly active browser has finished loading.
            EnableToolstripItems(Not ActiveWeb.IsLoading)
            ActiveWeb.BGPaintSaleStatus()
        Else
            ' The last tab was closed: clearing ActiveWeb detaches its handlers and disables the
            ' toolbar.
            ActiveWeb = Nothing
            EnableToolstripItems(False)
        End If
        ShowActiveTitle()
    End Sub

    ''' <summary>
    ''' Only the active browser repaints its sale status (TrailChanged(Web) checks this); afterwards
    ''' BGSaveTrail is called once.
    ''' </summary>
    Friend Sub TrailChanged()
        For Each Tab As DVTabButton In TabBar.TabItems
            TrailChanged(Tab.Browser)
        Next
        BGSaveTrail()
    End Sub

    Private Sub TrailChanged(Web As DVBrowser)
        If ActiveWeb Is Web Then
            Web.BGPaintSaleStatus()
        End If
    End Sub

    Private Sub UploadInvoiceMenu_Click(sender As Object, e As EventArgs) Handles UploadInvoiceMenu.Click
        ActiveWeb.UploadInvoices()
    End Sub


    Private Sub UrlMenu_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles UrlMenu.ItemClicked
        ' Dispatches on item Name, unlike EditMenu, which matches on display Text.
        Select Case e.ClickedItem.Name
            Case "UrlCut" : tStrip.UrlCut()
            Case "UrlCopy" : tStrip.UrlCopy()
            Case "UrlPaste" : tStrip.UrlPaste()
            Case "UrlSelAll" : tStrip.UrlSelectAll()
            Case "UrlClear" : tStrip.UrlClear()
        End Select
    End Sub

    Private Sub UrlMenu_Opening(sender As Object, e As CancelEventArgs) Handles UrlMenu.Opening
        ' Cut and copy need a selection in the URL box; paste needs text on the clipboard.
        UrlCut.Enabled = tStrip.UrlIsSelected
        UrlCopy.Enabled = tStrip.UrlIsSelected
        UrlPaste.Enabled = Clipboard.ContainsText
    End Sub

    Private Sub VersionMenu_Click(sender As Object, e As EventArgs) Handles VersionMenu.Click
        Using Dlg As New VersionDlg
            Dlg.ShowDialog(Me)
        End Using
    End Sub

    Private Sub ViewSourceMenu_Click(sender As Object, e As EventArgs) Handles ViewSourceMenu.Click
        ' Opens a new tab with the current URL prefixed by "view-source:", which
        ' MoreBtn_DropDownOpening then recognises.
        TabBar.CreateTab($"view-source:{ActiveWeb.Url.ToString}", True)
    End Sub

    Private Sub ZoomMenu_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ZoomMenu.DropDownItemClicked
        ' Val reads the leading number of the item caption, so "125%" sets a zoom factor of 125.
        ActiveWeb.ZoomFactor = Val(e.ClickedItem.Text)
    End Sub

End Class
