' Runs a tabbed browser window that holds one GeckoFrm per MdiTabControl tab and mirrors the
' selected tab's address bar, navigation buttons and sales-action menu items onto its own toolbar.
' Tabs_TabChanged sets ActiveFrm, and ShowActiveTab then copies that form's state, caches its
' FXWeb and CSWeb as ActiveWeb and ActiveCEF, and refreshes toolbar enablement and the title. All
' navigation goes through Navigate, which either reuses the selected tab or passes a new GeckoFrm
' to NavigateTab, and NavigateTab reuses any tab whose form has the same Name. Bookmark and
' auto-login items all share the AmendPage or AmendAuto submenu, so the handlers of that submenu
' find their target through OwnerItem. The URLs of open tabs are stored in an INI section by
' SaveStartup and reopened by LoadStartup.
Imports System.IO
Imports System.Threading
Imports GarteFen.Extensions
Imports CSBrowser
Imports CSBrowser.Structures

Public Class IBrowseFrm
#Region "Declares"
    Public ActiveWeb As FXBrowser
    Public ActiveCEF As CSBrowser.DOMView
    ''' <summary>
    ''' LoadCSAutoFill reads this JSON file into Utilities.AutoFillList, and SaveAutoFill writes
    ''' that list back to it.
    ''' </summary>
    Friend CSAutoPath As String = AppFolder & "\autofillcs.json"
#End Region
#Region "Properties"
    ''' <summary>
    ''' Declared WithEvents so that a title change on the selected form refreshes this window's
    ''' title. Tabs_TabChanged reassigns it, and it is Nothing when no tab is selected.
    ''' </summary>
    Public WithEvents ActiveFrm As GeckoFrm
#End Region
#Region "Events"
    Private Sub ActiveFrm_TextChanged(sender As Object, e As EventArgs) Handles ActiveFrm.TextChanged
        ShowActiveTitle()
    End Sub

    ''' <summary>
    ''' Tag holds the login's enabled flag. AutoLoginOpening reads it to label the Disable/Enable
    ''' entry, and DisableLoginMen_Click toggles it.
    ''' </summary>
    Private Sub AddAutoLoginItem(Item As AutoAction.AutoFillStruct)
        Dim mn As ToolStripDropDownItem = AutoLoginBtn.DropDownItems.Add(Item.Name)

        mn.ImageScaling = ToolStripItemImageScaling.None
        mn.Image = If(Item.Enabled, My.Resources.tick, My.Resources.noentry)
        mn.Tag = Item.Enabled
        ' Every login item shares this one dropdown, so its entries learn which login they act on
        ' only through OwnerItem, the item whose dropdown is open.
        mn.DropDown = AmendAuto.DropDown
        AddHandler mn.DropDownOpening, AddressOf AutoLoginOpening
    End Sub

    Private Sub AddAutoLoginMen_Click(sender As Object, e As EventArgs) Handles AddAutoLoginMen.Click
        If ActiveFrm.AutoAction.CreateAutoLogin Then
            AddAutoLoginItem(AutoAction.AutoLogins.Last)
            ' Assigning the Integer count to a Boolean makes any nonzero count True, so the
            ' separator shows only when at least one login exists.
            SepAutoLogin.Visible = AutoAction.AutoLogins.Count
        End If
    End Sub

    Private Sub AddBookMarkItem(Item As String)
        Dim Parts As String()

        Parts = Split(Item, "=", 2)
        Dim mn As ToolStripDropDownItem = BookMkBtn.DropDown.Items.Add(Parts(0))
        ' The URL is stored in Name. BookMkBtn_DropDownItemClicked navigates to it, and
        ' GetDomainIcon fetches its favicon.
        mn.Name = Parts(1)
        mn.DropDown = AmendPage.DropDown
        GetDomainIconAsync(mn)
    End Sub


    Private Sub AddBookMarkMenu_Click(sender As Object, e As EventArgs) Handles AddBookMarkMenu.Click
        If AddBookmark(ActiveFrm) Then
            AddBookMarkItem(Bookmarks.Last)
            SepBookmark.Visible = Bookmarks.Count
        End If
    End Sub

    Private Sub AddNewTabButton()
        ' Moves the button into the tab control's inner panel, found by name, so it sits on the
        ' tab strip. Tabs_TabsResized later sets its horizontal position.
        AddTabBtn.Parent = Tabs.Controls.Find("pnlTabs", True)(0)
        AddTabBtn.Location = New Point(0, 0)
    End Sub

    Private Sub AddTabBtn_Click(sender As Object, e As EventArgs) Handles AddTabBtn.Click
        OpenNewTab()
    End Sub

    ''' <summary>
    ''' Focus passes straight to the address box, so the button never keeps the focus.
    ''' </summary>
    Private Sub AddTabBtn_GotFocus(sender As Object, e As EventArgs) Handles AddTabBtn.GotFocus
        UrlTxt.Focus()
    End Sub

    Private Sub AmendLoginMen_Click(sender As Object, e As EventArgs) Handles AmendLoginMen.Click
        ' OwnerItem is the auto-login item whose shared dropdown is open, and its caption
        ' identifies the login to amend.
        With AmendLoginMen.OwnerItem()
            AmendAutoLogin(.Text)
        End With
    End Sub

    Private Sub AmendMenu_Click(sender As Object, e As EventArgs) Handles AmendMenu.Click
        With AmendMenu.OwnerItem()
            AmendBookmark(.Text)
        End With
    End Sub


    Friend Sub AppChanged(Type As NotifyChangeEnum)
        If Type = NotifyChangeEnum.Features Then
            EnableToolbarItems()
        End If
    End Sub

    Private Sub AutoLoginBtn_DropDownOpening(sender As Object, e As EventArgs) Handles AutoLoginBtn.DropDownOpening
        ' Adding a login needs a loaded page, so the entry stays disabled while no FX browser is
        ' cached.
        AddAutoLoginMen.Enabled = ActiveWeb IsNot Nothing
    End Sub

    Private Sub AutoLoginOpening(Sender As Object, e As EventArgs)
        ' Tag comes from Item.Enabled or from a toggle, and the comparison is late-bound on the
        ' Object sender. The entry offers the opposite of the login's current state.
        If Sender.Tag = True Then
            DisableLoginMen.Text = "Disable"
            DisableLoginMen.Image = My.Resources.noentry
        Else
            DisableLoginMen.Text = "Enable"
            DisableLoginMen.Image = My.Resources.tick
        End If
    End Sub

    Private Sub BackBtn_Click(sender As Object, e As EventArgs) Handles BackBtn.Click
        ActiveFrm.GoBack()
    End Sub

    Private Sub BookMkBtn_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles BookMkBtn.DropDownItemClicked
        ' Only items whose Name contains a colon, as the bookmark URLs do, open a new tab. The
        ' dropdown is closed explicitly because each bookmark item carries its own sub-dropdown.
        If e.ClickedItem.Name.Contains(":") Then
            Navigate(e.ClickedItem.Name, True)
            BookMkBtn.DropDown.Close()
        End If
    End Sub

    Private Sub BookMkBtn_DropDownOpening(sender As Object, e As EventArgs) Handles BookMkBtn.DropDownOpening
        AddBookMarkMenu.Enabled = ActiveWeb IsNot Nothing
    End Sub

    Private Sub CheckMen_Click(sender As Object, e As EventArgs) Handles CheckMen.Click
        ActiveFrm.CheckFeedSubmission()
    End Sub

    Private Sub CollectMen_Click(sender As Object, e As EventArgs) Handles CollectMen.Click
        ActiveFrm.CollectSales()
    End Sub

    Private Sub DespatchMen_Click(sender As Object, e As EventArgs) Handles DespatchMen.Click
        ActiveFrm.DespatchSales()
    End Sub

    Private Sub DisableLoginMen_Click(sender As Object, e As EventArgs) Handles DisableLoginMen.Click
        With DisableLoginMen.OwnerItem
            ' Flips the stored flag and shows a tick when the login is enabled. The new state is
            ' then saved through EnableAutoLogin, and the active form re-checks its auto-login.
            .Tag = Not .Tag
            .Image = If(.Tag, My.Resources.tick, My.Resources.noentry)
            EnableAutoLogin(.Text, .Tag)
            ActiveFrm.AutoAction.CheckAutoLogin()
        End With
    End Sub

    ''' <summary>
    ''' Runs on every tab switch and when application features change. HasUrl gates every action, so
    ''' with no URL all five sales menu items are forced off.
    ''' </summary>
    Friend Sub EnableToolbarItems()
        If ActiveFrm IsNot Nothing Then
            Dim HasUrl As Boolean = ActiveFrm.ButtonsEnabled

            ' The script hook receives the FX browser and the HasUrl flag before the button states
            ' are set.
            InvokeScript("Browser_CollectChanged", New Object() {ActiveWeb, HasUrl})
            ' The And operator does not short-circuit, so CanSelect and CanCollect are called even
            ' when HasUrl is False.
            SelectBtn.Enabled = ActiveFrm.CanSelect() And HasUrl
            SalesBtn.Enabled = ActiveFrm.CanCollect() And HasUrl
            MoreBtn.Enabled = ActiveFrm.MoreBtn.Enabled And HasUrl
            If HasUrl Then
                QueueMen.Enabled = ActiveFrm.CanQueue
                CollectMen.Enabled = ActiveFrm.CanCollect
                DespatchMen.Enabled = ActiveFrm.CanDespatch
                InvoiceMen.Enabled = ActiveFrm.CanInvoice
                CheckMen.Enabled = ActiveFrm.CanCheck
            Else
                QueueMen.Enabled = False
                CollectMen.Enabled = False
                DespatchMen.Enabled = False
                InvoiceMen.Enabled = False
                CheckMen.Enabled = False
            End If
            tStrip.Refresh()
        End If
    End Sub


    Private Sub FindMenu_Click(sender As Object, e As EventArgs) Handles FindMenu.Click
        ActiveFrm.ShowFindBar()
    End Sub

    Private Sub ForwardBtn_Click(sender As Object, e As EventArgs) Handles ForwardBtn.Click
        ActiveFrm.GoForward()
    End Sub

    Private Sub GetDomainIcon(Item As ToolStripItem)
        Dim Img As Image

        Try
            ' Runs on a worker thread, so the favicon lookup blocks only that thread. Only the
            ' image assignment is marshalled to the UI thread through Invoke, and any failure
            ' leaves the item without an icon.
            Img = DOMView2.Globals.GetFavicon(Item.Name, 16)
            Invoke(Sub() Item.Image = Img)
        Catch
        End Try
    End Sub

    Private Sub GetDomainIconAsync(Item As ToolStripItem)
        Dim thrd As Thread

        ' Starts one thread per bookmark, so building the menu does not wait for favicon lookups.
        thrd = New Thread(AddressOf GetDomainIcon)
        thrd.Start(Item)
    End Sub

    Private Sub IBrowseFrm_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged
        ' Disabling this window shows the wait cursor and also disables the active tab's form.
        If Enabled Then
            Cursor.Current = Cursors.Default
            ActiveFrm.Enabled = True
        Else
            Cursor.Current = Cursors.WaitCursor
            ActiveFrm.Enabled = False
        End If
    End Sub

    Private Sub IBrowseFrm_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        ShowActiveTitle()
    End Sub

    Private Sub IBrowseFrm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        WriteState($"Form Closed - {Me.Text}")
    End Sub

    Private Sub IBrowseFrm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Saves the address box's autocomplete list before the tabs are torn down.
        WriteAuto(AppFolder & "\address.auto", UrlTxt.AutoCompleteCustomSource)
        RemoveAllTabs()
    End Sub

    Private Sub IBrowserFrm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        UrlTxt.Spring()
    End Sub

    Private Sub InvoiceMen_Click(sender As Object, e As EventArgs) Handles InvoiceMen.Click
        ActiveFrm.UploadInvoices()
    End Sub

    Private Sub ListAutoLogins()
        Dim Item As AutoAction.AutoFillStruct

        For Each Item In AutoLogins
            AddAutoLoginItem(Item)
        Next
        SepAutoLogin.Visible = AutoLogins.Count
    End Sub

    Private Sub ListBookmarks()
        Dim aKey As String

        For Each aKey In Bookmarks
            AddBookMarkItem(aKey)
        Next
        SepBookmark.Visible = Bookmarks.Count
    End Sub
    Private Sub LoadCSAutoFill()
        ' Any failure here is skipped without an error. The decrypt and encrypt delegates are
        ' assigned before the JSON read.
        On Error Resume Next
        Utilities.Decrypter = AddressOf CEFSupport.Decrypt
        Utilities.Encrypter = AddressOf CEFSupport.Encrypt
        ReadJson(Of List(Of AutoFillItem))(CSAutoPath, Utilities.AutoFillList)
    End Sub
    ''' <summary>
    ''' Clears every tab, then opens one new tab for each key starting with "Tab", in section order.
    ''' Only the text before the first tab character of each value is used as the URL. Index, which
    ''' defaults to -1, chooses the tab to select, and a blank page opens when no tab was created.
    ''' </summary>
    Private Sub LoadStartup(Optional Section As String = "Startup")
        Dim idx As Integer
        Dim Item As IniCls.ValueStruct

        RemoveAllTabs()
        idx = Ini.Int(Section, "Index", -1)
        For Each Item In Ini.SectionValues(Section)
            If Item.Name.StartsWith("Tab") Then
                Navigate(Split(Item.Value, vbTab)(0), True)
            End If
        Next
        If Tabs.TabPages.Count Then
            Tabs.TabPages.Item(idx).Select()
        Else
            Navigate("about:blank")
        End If
    End Sub


    Private Sub MenNewTab_Click(sender As Object, e As EventArgs) Handles MenNewTab.Click
        OpenNewTab()
    End Sub

    Private Sub MenScreenshot_Click(sender As Object, e As EventArgs) Handles MenScreenshot.Click
        SaveScreenshot(ActiveWeb)
    End Sub

    Private Sub MenuBtn_DropDownOpening(sender As Object, e As EventArgs) Handles MoreBtn.DropDownOpening
        Dim HasUrl As Boolean = ActiveFrm.Url.ToString <> "file:///"

        ZoomMenu.Enabled = HasUrl
        PrintPageMenu.Enabled = HasUrl
        ViewSourceMenu.Enabled = HasUrl
        If ActiveFrm.FXActive Then
            ' The frame-source entry appears only when the focused element of the FX document is
            ' an IFRAME.
            ViewFrameMenu.Visible = ActiveWeb.Document.ActiveElement.TagName = "IFRAME"
        Else
            ViewFrameMenu.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Reuses the selected tab unless a new tab is requested or no tab exists yet.
    ''' </summary>
    Public Sub Navigate(Url As String, Optional NewTab As Boolean = False)
        If NewTab Or Tabs.TabPages.Count = 0 Then
            Dim Form As New GeckoFrm

            ' A GUID name is unique, so NavigateTab finds no matching tab and adds a
            ' new one.
            Form.Name = Guid.NewGuid().ToString("N")
            NavigateTab(Form, Url)
        Else
            Tabs.TabPages.SelectedTab.GeckoFrm.Navigate(Url)
        End If
    End Sub

    ''' <summary>
    ''' Using a target name lets repeated calls with the same Target reuse one tab, because
    ''' NavigateTab matches tabs by form Name.
    ''' </summary>
    Public Sub Navigate(Url As String, Target As String)
        Dim Form As New GeckoFrm

        Form.Name = Target
        NavigateTab(Form, Url)
    End Sub

    ''' <summary>
    ''' When a tab already holds a form with the same Name, that tab navigates and is selected, and
    ''' the passed form is disposed because it was never added. Otherwise the form's minimum and
    ''' maximum size are both set to the client area, fixing its size. It is then appended as the
    ''' last tab, given a close button, navigated and selected.
    ''' </summary>
    Friend Sub NavigateTab(Form As GeckoFrm, Url As String)
        Dim tb As MdiTabControl.TabPage

        ' Only named forms are checked against the existing tabs.
        If Form.Name > "" Then
            For Each tp As MdiTabControl.TabPage In Tabs.TabPages
                If tp.GeckoFrm.Name = Form.Name Then
                    tp.GeckoFrm.Navigate(Url)
                    tp.Select()
                    Form.Dispose()
                    Return
                End If
            Next
        End If

        Form.MaximumSize = Tabs.ClientArea
        Form.MinimumSize = Tabs.ClientArea
        tb = Tabs.TabPages.Add(Form)
        Tabs.TabPages.IndexOf(tb) = Tabs.TabPages.Count - 1
        tb.CloseButtonEnabled = True
        tb.GeckoFrm.Navigate(Url)
        tb.Select()
    End Sub

    Private Sub OpenNewTab()
        Navigate("about:blank", True)
        UrlTxt.Focus()
    End Sub

    Private Sub OpenStartupPagesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenStartupMen.Click
        LoadStartup()
    End Sub

    Private Sub PrintPageMenu_Click(sender As Object, e As EventArgs) Handles PrintPageMenu.Click
        ActiveFrm.PrintPage()
    End Sub

    Private Sub QueueMen_Click(sender As Object, e As EventArgs) Handles QueueMen.Click
        ActiveFrm.QueueCollect()
    End Sub

    Private Sub RemoveAllTabs()
        ' Always removes the first page and swallows any exception from that removal.
        While Tabs.TabPages.Count > 0
            Try
                Tabs.TabPages.RemoveAt(0)
            Catch
            End Try
        End While
    End Sub

    Private Sub RemoveLoginMen_Click(sender As Object, e As EventArgs) Handles RemoveLoginMen.Click
        RemoveAutoLogin(RemoveLoginMen.OwnerItem.Text)
        ' The item is hidden rather than deleted, so it stays in the dropdown until the menus are
        ' rebuilt.
        RemoveLoginMen.OwnerItem.Visible = False
    End Sub

    Private Sub RemoveMenu_Click(sender As Object, e As EventArgs) Handles RemoveMenu.Click
        RemoveBookmark(RemoveMenu.OwnerItem.Text)
        RemoveMenu.OwnerItem.Visible = False
    End Sub

    Friend Sub SaveAutoFill()
        WriteJSON(CSAutoPath, CSBrowser.Utilities.AutoFillList)
    End Sub

    ''' <summary>
    ''' Rebuilds the section from scratch. Keys Tab0, Tab1 and so on hold each tab's URL in tab
    ''' order, and Index holds the selected position. For example, three tabs with the second
    ''' selected give Tab0 to Tab2 and Index=1. Errors are logged, and in that case the settings are
    ''' not saved.
    ''' </summary>
    Friend Sub SaveStartup(Optional Section As String = "Startup")
        Dim idx As Integer

        Try
            Ini.DeleteSection(Section)
            idx = 0
            For Each tp As MdiTabControl.TabPage In Tabs.TabPages
                Ini.Item(Section, "Tab" & idx) = tp.GeckoFrm.Url.ToString
                idx += 1
            Next
            Ini.Item(Section, "Index") = Tabs.TabPages.SelectedIndex
            Ini.SaveSettings()
        Catch ex As Exception
            WriteCatch(ex)
        End Try
    End Sub

    Private Sub SaveStartupMen_Click(sender As Object, e As EventArgs) Handles SaveStartupMen.Click
        SaveStartup()
    End Sub

    Private Sub SelectBtn_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles SelectBtn.DropDownItemClicked
        ActiveFrm.SelectTickBoxes(e.ClickedItem)
    End Sub

    ''' <summary>
    ''' With no active form, the toolbar resets to a blank, disabled state and the cached browsers
    ''' are cleared. Otherwise the active form's address-box text, colour, images and back/forward
    ''' state are copied, and its CEF view is given this window's download bar.
    ''' </summary>
    Private Sub ShowActiveTab()
        If ActiveFrm Is Nothing Then
            UrlTxt.Text = ""
            UrlTxt.BackColor = Color.WhiteSmoke
            UrlTxt.Icon.Image = My.Resources.webpage
            UrlTxt.bt2.Image = My.Resources.Refresh
            UrlTxt.bt3.Image = My.Resources.unsafe
            UrlTxt.bt2.Enabled = False
            UrlTxt.bt3.Enabled = False
            BackBtn.Enabled = False
            ForwardBtn.Enabled = False
            AutoLoginBtn.Enabled = False
            MoreBtn.Enabled = False
            ActiveWeb = Nothing
            ActiveCEF = Nothing
        Else
            With ActiveFrm
                UrlTxt.Text = .UrlTxt.Text
                UrlTxt.BackColor = .UrlTxt.BackColor
                UrlTxt.Icon.Image = .UrlTxt.Icon.Image
                UrlTxt.bt2.Image = .UrlTxt.bt2.Image
                UrlTxt.bt3.Image = .UrlTxt.bt3.Image
                UrlTxt.bt2.Enabled = True
                UrlTxt.bt3.Enabled = True
                BackBtn.Enabled = .BackBtn.Enabled
                ForwardBtn.Enabled = .ForwardBtn.Enabled
                AutoLoginBtn.Enabled = True
                MoreBtn.Enabled = True
                ActiveWeb = .FXWeb
                ActiveCEF = .CSWeb
                .CSWeb.DownloadBar = CSDLBar
            End With
        End If
        EnableToolbarItems()
        ShowActiveTitle()
    End Sub

    Private Sub ShowActiveTitle()
        If ActiveFrm IsNot Nothing Then
            MainFrm.Title(Me) = ActiveFrm.DocumentTitle
            MainFrm.Status(Me) = ActiveFrm.StatusText
        Else
            MainFrm.Title(Me) = ""
            MainFrm.Status(Me) = ""
        End If
    End Sub
    Private Sub TabForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Each step runs even if an earlier one fails. Bookmarks and logins are loaded before they
        ' are listed as menu items, and the startup tabs open last.
        On Error Resume Next

        SplashState = "Loading browser..."
        tStrip.Renderer = Render
        CSDLBar.Renderer = Render
        AddUrlTextbox(UrlTxt, tStrip, 5)
        AddNewTabButton()
        BGLoadTrail()
        LoadChannels()
        LoadAutoData()
        LoadBookmarks()
        ListAutoLogins()
        ListBookmarks()
        LoadCSAutoFill()
        LoadStartup()
    End Sub
    Private Sub Tabs_Load(sender As Object, e As EventArgs) Handles Tabs.Load
    End Sub
    Private Sub Tabs_TabChanged(sender As Object) Handles Tabs.TabChanged
        ' SelectedForm can be Nothing, for example after the last tab closes. The page check is
        ' queued with BeginInvoke so that it runs after the tab switch finishes.
        ActiveFrm = Tabs.SelectedForm
        If ActiveFrm IsNot Nothing Then
            BeginInvoke(Sub() ActiveFrm.CheckActivePage())
        End If
        ShowActiveTab()
    End Sub
    Private Sub Tabs_TabPaintBackground(sender As Object, e As MdiTabControl.TabControl.TabPaintEventArgs) Handles Tabs.TabPaintBackground
        ' The selected tab gets an orange top line and a hovered tab a steel-blue one. Any other
        ' tab is left unhandled and keeps its default painting.
        If e.Selected Then
            e.Graphics.FillRectangle(Brushes.WhiteSmoke, e.Graphics.ClipBounds)
            Using TopPen As New Pen(Brushes.Orange, 3)
                e.Graphics.DrawLine(TopPen, 0, 1, e.TabWidth, 1)
            End Using
            e.Handled = True
        ElseIf e.Hot Then
            e.Graphics.FillRectangle(Brushes.WhiteSmoke, e.Graphics.ClipBounds)
            Using TopPen As New Pen(Brushes.SteelBlue, 3)
                e.Graphics.DrawLine(TopPen, 0, 1, e.TabWidth, 1)
            End Using
            e.Handled = True
        End If
    End Sub
    Private Sub Tabs_TabsResized() Handles Tabs.TabsResized
        Dim wd As Integer = 0

        ' Places the button 8 pixels past the sum of the tab widths. For example, tabs 120 and 150
        ' wide put it at 278.
        If Tabs.TabPages.Count Then
            For Each tb As MdiTabControl.TabPage In Tabs.TabPages
                wd += tb.Width
            Next
        End If
        AddTabBtn.Left = wd + 8
    End Sub

    Private Sub Tabs_VisibleChanged(sender As Object, e As EventArgs) Handles Tabs.VisibleChanged
        If Visible Then
            ' Queues a check of the active page each time the window becomes visible.
            BeginInvoke(Sub() ActiveFrm.CheckActivePage())
        End If
    End Sub
    ''' <summary>
    ''' Repaints the tick boxes in every tab so they reflect the changed trail, then saves the trail
    ''' in the background.
    ''' </summary>
    Friend Sub TrailChanged()
        For Each Tb As MdiTabControl.TabPage In Tabs.TabPages
            Tb.GeckoFrm.WalkTickBoxes(TickActionEnum.Paint)
        Next
        BGSaveTrail()
    End Sub
    Private Sub tStrip_ItemAdded(sender As Object, e As ToolStripItemEventArgs) Handles tStrip.ItemAdded
        UrlTxt.Spring()
    End Sub


    Friend Sub UpdateTabIcon(Frm As GeckoFrm)
        For Each tb As MdiTabControl.TabPage In Tabs.TabPages
            If Frm Is tb.GeckoFrm Then
                tb.Icon = Frm.Icon
                ' The address-box icon is copied only when the updated form is the active one.
                If Frm Is ActiveFrm Then
                    UrlTxt.Icon.Image = Frm.UrlTxt.Icon.Image
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The sender's Name tells which address-box button was pressed, and it is passed on to the
    ''' active form.
    ''' </summary>
    Private Sub UrlTxt_ButtonClick(sender As Button, e As EventArgs) Handles UrlTxt.ButtonClick
        If ActiveFrm IsNot Nothing Then
            ActiveFrm.InvokeUrlButton(sender.Name)
        End If
    End Sub

    Private Sub UrlTxt_KeyDown(sender As Object, e As KeyEventArgs) Handles UrlTxt.KeyDown
        If e.KeyCode = Keys.Enter Then
            Navigate(UrlTxt.Text)
        End If
    End Sub

    Private Sub ViewFrameMenu_Click(sender As Object, e As EventArgs) Handles ViewFrameMenu.Click
        ActiveFrm.ShowFrameSource()
    End Sub

    Private Sub ViewSourceMenu_Click(sender As Object, e As EventArgs) Handles ViewSourceMenu.Click
        ActiveFrm.ShowPageSource()
    End Sub

    Private Sub ZoomMenu_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ZoomMenu.DropDownItemClicked
        Dim Zoom As Double

        ' Val reads the leading number of the caption, so "150%" gives 150. That value is applied
        ' as a factor of 1.5 and stored as the integer 150 under Browser/Zoom.
        Zoom = Val(e.ClickedItem.Text)
        ActiveFrm.SetZoom(Zoom / 100)
        Ini.Int("Browser", "Zoom", 0) = CInt(Zoom)
    End Sub
#End Region

End Class
