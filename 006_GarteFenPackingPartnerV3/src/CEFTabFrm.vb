' Hosts several browser tabs in one form and routes every toolbar and menu command to the browser
' of the selected tab, held in ActiveWeb. TabBar creates browsers on demand through
' BrowserRequested, and TabChanged swaps ActiveWeb, so the ActiveWeb handlers only ever react to
' the visible tab. Navigation and document events switch the sales toolbar off while a page loads
' and back on afterwards. Startup tabs are saved to and restored from an Ini section, and
' bookmarks are kept in Bookmarks and mirrored as items in the BookMkBtn dropdown.
Imports CSBrowser
Imports CSBrowser.Enums
Imports CSBrowser.Structures

''' <summary>
'''   Provides multiple web browser tabs in one Form
''' </summary>
Public Class CEFTabFrm
  Inherits HForm

  Sub New()
    ' This call is required by the Windows Form Designer.
    InitializeComponent()
  End Sub

  ''' <summary>
  ''' The whole autofill list is saved on every change event, whatever the ChangeType.
  ''' </summary>
  Private Sub ActiveWeb_AutoListChanged(AutoItem As AutoFillItem, ChangeType As AutoListChangedType) _
  Handles ActiveWeb.AutoListChanged
    CEFSupport.SaveAutoFillList()
  End Sub

  ''' <summary>
  ''' Cancel is never set, so navigation always goes ahead; only the toolbar is disabled until
  ''' DocumentComplete or DocumentUpdated re-enables it.
  ''' </summary>
  Private Sub ActiveWeb_BeforeNavigate(sender As DOMBase, e As RequestArgs, ByRef Cancel As Boolean) _
  Handles ActiveWeb.BeforeNavigate
    EnableToolstripItems(False)
  End Sub

  Private Sub ActiveWeb_DocumentComplete(sender As DOMBase, e As WindowLoadingArgs) _
  Handles ActiveWeb.DocumentComplete
    EnableToolstripItems(True)
  End Sub

  Private Sub ActiveWeb_DocumentUpdated(sender As DOMBase) _
  Handles ActiveWeb.DocumentUpdated
    EnableToolstripItems(True)
  End Sub

  ''' <summary>
  ''' The strip is reassigned on each right-click: EditMenu inside editable text, ContMenu
  ''' everywhere else.
  ''' </summary>
  Private Sub ActiveWeb_DOMContextMenu(Browser As DOMView, ByRef e As CSContextMenuArgs) _
  Handles ActiveWeb.DOMContextMenu
    If e.IsTextEdit Then
      ActiveWeb.ContextMenuStrip = EditMenu
      ' Each test ANDs EditState with one capability bit, and a nonzero result becomes True; a
      ' state holding only CanCopy enables Copy but leaves Cut and Paste disabled.
      CutMenu.Enabled = e.EditState And CefMenuCapabilityFlags.CanCut
      CopyMenu.Enabled = e.EditState And CefMenuCapabilityFlags.CanCopy
      PasteMenu.Enabled = e.EditState And CefMenuCapabilityFlags.CanPaste

      Dim HasMispell = Not e.MisspelledWord = ""
      If HasMispell Then
        ' The word is kept in the Tag so that AddMenu_Click can add it to the dictionary later.
        AddMenu.Tag = e.MisspelledWord
        ' Count is treated as a Boolean, so with no suggestions the submenu is hidden while
        ' AddMenu still shows.
        If e.Suggestions.Count Then
          ' Clearing first stops suggestions from an earlier right-click from piling up.
          SpellMenu.DropDownItems.Clear()
          For Each item In e.Suggestions
            SpellMenu.DropDownItems.Add(item)
          Next
          SpellMenu.Visible = True
        Else
          SpellMenu.Visible = False
        End If
      Else
        SpellMenu.Visible = False
      End If
      AddMenu.Visible = HasMispell
      SpellSep.Visible = HasMispell
    Else
      ActiveWeb.ContextMenuStrip = ContMenu
      Dim HasUrl = Not e.LinkUrl = ""
      OpenUrlMenu.Visible = HasUrl
      OpenDefMenu.Visible = HasUrl
      OpenTabMenu.Visible = HasUrl
      CopyUrlMenu.Visible = HasUrl
      spOpen.Visible = HasUrl
      ' The link is stored even when it is empty. The OpenUrl, OpenDef and OpenTab handlers read
      ' it from here, and those items are hidden when there is no link.
      spOpen.Tag = e.LinkUrl
      BackMenu.Enabled = ActiveWeb.CanGoBack
      ForwardMenu.Enabled = ActiveWeb.CanGoForward
      CopyPageMenu.Enabled = e.SelectedText <> ""
      SelectSalesMenu.Visible = ActiveWeb.CanSelect
      QueueSalesMenu.Enabled = ActiveWeb.CanQueue
      CollectSalesMenu.Enabled = ActiveWeb.CanCollect
      DespatchSalesMenu.Enabled = ActiveWeb.CanDespatch
      UploadInvoiceMenu.Enabled = ActiveWeb.CanInvoice
      ' DirectMenu has no flag of its own and follows the collect permission.
      DirectMenu.Enabled = CollectSalesMenu.Enabled
    End If
  End Sub

  Private Sub AddBookMarkItem(Item As String)
    Dim xitem = Split(Item, "=", 2)
    Dim mitem As ToolStripMenuItem

    mitem = New ToolStripMenuItem(xitem(0), GetCachedFavicon(xitem(1), 20))
    mitem.Name = xitem(1)
    mitem.ShowShortcutKeys = False
    ' All bookmark items share AmendPage's dropdown instance.
    mitem.DropDown = AmendPage.DropDown
    BookMkBtn.DropDown.Items.Add(mitem)
  End Sub

  Private Sub AddBookMarkMenu_Click(sender As Object, e As EventArgs) _
  Handles AddBookMarkMenu.Click
    If AddBookmark(ActiveWeb) Then
      AddBookMarkItem(Bookmarks.Last())
      ' Count is converted to a Boolean, so the separator appears once at least one bookmark
      ' exists.
      SepBookmark.Visible = Bookmarks.Count
    End If
  End Sub

  Private Sub AddMenu_Click(sender As Object, e As EventArgs) _
  Handles AddMenu.Click
    ActiveWeb.AddWordToDictionary(AddMenu.Tag)
  End Sub

  Private Sub BookMkBtn_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) _
  Handles BookMkBtn.DropDownItemClicked
    Dim Item = e.ClickedItem
    ' Only names containing a colon, as a URL scheme does, are navigated; other dropdown items are
    ' ignored here.
    If Item.Name.Contains(":") Then
      Navigate(e.ClickedItem.Name)
      BookMkBtn.DropDown.Close()
    End If
  End Sub

  Private Sub BookMkBtn_DropDownOpening(sender As Object, e As EventArgs) _
  Handles BookMkBtn.DropDownOpening
    AddBookMarkMenu.Enabled = ActiveWeb IsNot Nothing
  End Sub

  ''' <summary>
  ''' Only option changes matter here. The Browser/Login setting, which defaults to False, is pushed
  ''' to the browser of every open tab.
  ''' </summary>
  Private Sub CEFTabFrm_AppChanged(Type As NotifyChangeEnum) _
  Handles Me.AppChanged
    If Type = NotifyChangeEnum.Options Then
      Dim LoginEnabled = Ini("Browser", "Login", False)
      For Each Tab As CSTabButton In TabBar.TabItems
        Tab.Browser.AutoLoginEnabled = LoginEnabled
      Next
    End If
  End Sub

  ''' <summary>
  ''' Order matters here. Renderers are set first. Autofill and channels load before the startup
  ''' tabs create browsers through BrowserRequested. Bookmarks are loaded before they are listed.
  ''' The form is hidden at the end.
  ''' </summary>
  Private Sub CEFTabs_Load(sender As Object, e As EventArgs) _
  Handles Me.Load
    SplashState = "Loading browser..."
    ContMenu.Renderer = Render
    EditMenu.Renderer = Render
    DLBar.Renderer = Render
    InitToolstrip()
    CEFSupport.LoadAutoFill()
    LoadChannels()
    LoadStartTabs()
    LoadBookmarks()
    ListBookmarks()
    BGLoadTrail()
    Hide()
  End Sub

  Private Sub CollectMen_Click(sender As Object, e As EventArgs) _
  Handles CollectMen.Click
    ActiveWeb.StartCollectSales()
  End Sub

  Private Sub CollectSalesMenu_Click(sender As Object, e As EventArgs) _
  Handles CollectSalesMenu.Click
    ActiveWeb.StartCollectSales()
  End Sub

  Private Sub CopyMenu_Click(sender As Object, e As EventArgs) _
  Handles CopyMenu.Click
    ActiveWeb.EditCopy()
  End Sub

  Private Sub CopyPageMenu_Click(sender As Object, e As EventArgs) _
  Handles CopyPageMenu.Click
    ActiveWeb.EditCopy()
  End Sub

  Private Sub CutMenu_Click(sender As Object, e As EventArgs) _
  Handles CutMenu.Click
    ActiveWeb.EditCut()
  End Sub

  Private Sub DespatchMen_Click(sender As Object, e As EventArgs) _
  Handles DespatchMen.Click
    ActiveWeb.DespatchSales()
  End Sub

  ''' <summary>
  ''' On Error Resume Next skips any failing statement, for example when ActiveWeb is Nothing, and
  ''' carries on with the rest. The Queue, Collect and Despatch items only change when enabling;
  ''' disabling leaves them at their previous values.
  ''' </summary>
  Friend Sub EnableToolstripItems(Enabled As Boolean)
    On Error Resume Next
    InvokeScript("Browser_CollectChanged", ActiveWeb, Enabled)
    If Enabled Then
      SelectBtn.Enabled = ActiveWeb.CanSelect
      SalesBtn.Enabled = ActiveWeb.CanCollect
      MoreBtn.Enabled = True
      CarrierBtn.Enabled = True
      QueueMen.Enabled = ActiveWeb.CanQueue
      CollectMen.Enabled = ActiveWeb.CanCollect
      DespatchMen.Enabled = ActiveWeb.CanDespatch

    Else
      SelectBtn.Enabled = False
      SalesBtn.Enabled = False
      CarrierBtn.Enabled = False
      MoreBtn.Enabled = False
    End If
    tStrip.Refresh
  End Sub

  Private Sub FindMenu_Click(sender As Object, e As EventArgs) _
  Handles FindMenu.Click
    ActiveWeb.ShowSearch()
  End Sub

  ''' <summary>
  ''' The first three toolstrip items are set to show only their image.
  ''' </summary>
  Private Sub InitToolstrip()
    tStrip.Renderer = Render
    Dim i As Integer
    For i = 0 To 2
      tStrip.Items(i).DisplayStyle = ToolStripItemDisplayStyle.Image
      tStrip.Items(i).Text = ""
    Next
  End Sub

  Private Sub ListBookmarks()
    For Each st In Bookmarks
      AddBookMarkItem(st)
    Next
    SepBookmark.Visible = Bookmarks.Count
  End Sub

  ''' <summary>
  ''' Reads the TabN keys written by SaveStartupTabs and uses the text before the first tab
  ''' character as the URL. Index counts down, so the entry at the saved position becomes active:
  ''' with Index=2, the third Tab entry sees 0. If no tabs are found, about:blank is opened so that
  ''' one tab always exists.
  ''' </summary>
  Private Sub LoadStartTabs(Optional Section As String = "Startup")
    TabBar.CloseAllTabs()
    Dim Index = Ini.Int(Section, "Index", 0)
    For Each tb In Ini.SectionValues(Section)
      If tb.Name.StartsWith("Tab") Then
        TabBar.CreateTab(Split(tb.Value, vbTab)(0), Index = 0)
        Index -= 1
      End If
    Next
    If TabBar.Items.Count = 0 Then
      TabBar.CreateTab("about:blank", True)
    End If
  End Sub

  Private Sub MoreBtn_DropDownOpening(sender As Object, e As EventArgs) _
  Handles MoreBtn.DropDownOpening
    ' Stops a source view from opening another source view; the check is made on DocumentTitle,
    ' not on Url.
    ViewSourceMenu.Enabled = Not ActiveWeb.DocumentTitle.StartsWith("view-source:")
  End Sub

  ''' <summary>
  ''' Always opens the URL in a new tab and makes it active.
  ''' </summary>
  Sub Navigate(Url As String, Optional Name As String = "")
    TabBar.CreateTab(Url, True)
  End Sub

  Private Sub OpenDefMenu_Click(sender As Object, e As EventArgs) _
  Handles OpenDefMenu.Click
    ' Only absolute http or https links are handed to the system's default handler; any other
    ' scheme or malformed text is ignored.
    Dim LinkUri As Uri = Nothing
    If Uri.TryCreate(CStr(spOpen.Tag), UriKind.Absolute, LinkUri) AndAlso
       (LinkUri.Scheme = Uri.UriSchemeHttp OrElse LinkUri.Scheme = Uri.UriSchemeHttps) Then
      Process.Start(LinkUri.AbsoluteUri)
    End If
  End Sub

  Private Sub OpenStartupMen_Click(sender As Object, e As EventArgs) _
  Handles OpenStartupMen.Click
    LoadStartTabs()
  End Sub

  Private Sub OpenTabMenu_Click(sender As Object, e As EventArgs) _
  Handles OpenTabMenu.Click
    TabBar.CreateTab(spOpen.Tag, True)
  End Sub

  Private Sub OpenUrlMenu_Click(sender As Object, e As EventArgs) _
  Handles OpenUrlMenu.Click
    ActiveWeb.Navigate(spOpen.Tag)
  End Sub

  Private Sub PasteMenu_Click(sender As Object, e As EventArgs) _
  Handles PasteMenu.Click
    ActiveWeb.EditPaste()
  End Sub

  Private Sub PrintPageMenu_Click(sender As Object, e As EventArgs) _
  Handles PrintPageMenu.Click
    Using SFD As New SaveFileDialog
      SFD.Title = "Print page to PDF"
      SFD.Filter = "PDF files|*.pdf|All files|*.*"
      SFD.FilterIndex = 0
      SFD.DefaultExt = "pdf"
      SFD.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
      If SFD.ShowDialog = DialogResult.OK Then
        ' The wait cursor covers PDF generation, and the saved file is then opened with its
        ' associated program.
        Cursor.Current = Cursors.WaitCursor
        ActiveWeb.PrintToPDF(SFD.FileName)
        Process.Start(SFD.FileName)
        Cursor.Current = Cursors.Default
      End If
    End Using
  End Sub

  Private Sub SaveStartupMen_Click(sender As Object, e As EventArgs) _
  Handles SaveStartupMen.Click
    SaveStartupTabs()
  End Sub

  ''' <summary>
  ''' The section is deleted first so that tabs closed since the last save leave no stale TabN keys.
  ''' Failures are logged through WriteCatch and not raised.
  ''' </summary>
  Friend Sub SaveStartupTabs(Optional Section As String = "Startup")
    Try
      Ini.DeleteSection(Section)
      Dim Index = 0
      For Each Tab As CSTabButton In TabBar.TabItems
        Ini.Str(Section, $"Tab{Index}") = Tab.Browser.Url.ToString
        Index += 1
      Next
      Ini.Item(Section, "Index") = TabBar.ActiveIndex
      Ini.SaveSettings()
    Catch ex As Exception
      WriteCatch(ex)
    End Try
  End Sub

  Private Sub SelectAllMenu_Click(sender As Object, e As EventArgs) _
  Handles SelectAllMenu.Click
    ActiveWeb.EditSelectAll()
  End Sub

  Private Sub SelectBtn_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) _
  Handles SelectBtn.DropDownItemClicked
    ActiveWeb.SelectSales(e.ClickedItem)
  End Sub

  Private Sub SelectSalesMenu_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) _
  Handles SelectSalesMenu.DropDownItemClicked
    ActiveWeb.SelectSales(e.ClickedItem)
  End Sub

  Private Sub SpellMenu_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) _
  Handles SpellMenu.DropDownItemClicked
    ActiveWeb.EditReplaceWord(e.ClickedItem.Text)
  End Sub

  ''' <summary>
  ''' Each tab gets a new CVBrowser with AutoFill enabled that shares this form's download bar and
  ''' is added to the form's Controls.
  ''' </summary>
  Private Sub TabBar_BrowserRequested(Tab As CSTabButton, ByRef NewBrowser As DOMView) _
  Handles TabBar.BrowserRequested
    NewBrowser = New CVBrowser
    NewBrowser.DownloadBar = DLBar
    NewBrowser.AutoFillEnabled = True
    Controls.Add(NewBrowser)
  End Sub

  ''' <summary>
  ''' Tab is Nothing when no tab remains. A tab that is still loading keeps the toolbar disabled
  ''' until its own DocumentComplete.
  ''' </summary>
  Private Sub TabBar_TabChanged(Tab As CSTabButton) _
  Handles TabBar.TabChanged
    If Tab IsNot Nothing Then
      ActiveWeb = Tab.Browser
      EnableToolstripItems(Not ActiveWeb.IsLoading)
      ActiveWeb.PaintSaleStatus()
    Else
      ActiveWeb = Nothing
      EnableToolstripItems(False)
    End If
  End Sub

  ''' <summary>
  ''' Every tab is flagged for repaint, but only the selected tab repaints now, and only if this
  ''' form is MainFrm's active tab. Other tabs repaint when TabChanged selects them. The trail is
  ''' then saved in the background.
  ''' </summary>
  Friend Sub TrailChanged()
    Dim Active As Boolean = PublicMod.MainFrm.ActiveTab Is Me
    For Each Tab As CSTabButton In TabBar.TabItems
      TrailChanged(Tab.Browser, Active)
    Next
    BGSaveTrail()
  End Sub

  Private Sub TrailChanged(Web As CVBrowser, Active As Boolean)
    Web.PaintNeeded = True
    If Active And ActiveWeb Is Web Then
      Web.PaintSaleStatus()
    End If
  End Sub

  Private Sub ViewSourceMenu_Click(sender As Object, e As EventArgs) _
  Handles ViewSourceMenu.Click
    TabBar.CreateTab($"view-source:{ActiveWeb.Url.ToString}", True)
  End Sub

  Private Sub ZoomMenu_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) _
  Handles ZoomMenu.DropDownItemClicked
    ' Val parses the leading number of the item text, so "150%" gives 150 and text without a
    ' leading number gives 0.
    ActiveWeb.ZoomLevel = Val(e.ClickedItem.Text)
  End Sub

  ''' <summary>
  ''' WithEvents means the Handles ActiveWeb methods above follow whichever browser is assigned
  ''' here, so TabChanged moves every subscription to the newly selected tab.
  ''' </summary>
  Public WithEvents ActiveWeb As CVBrowser

  Private Sub MenSettings_Click(sender As Object, e As EventArgs) Handles MenSettings.Click
    NonModal.ShowSettings("tpBrowse")
  End Sub

End Class
