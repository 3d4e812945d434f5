''' <summary>
''' The main window. The tab screens of PublicMod are hosted in pnTabs behind the tab strip, one
''' TabButton each; the tool strip, the status strip and the notification panel serve them all.
''' The splash closes once every tab has reported that it is loaded.
''' </summary>
Public Class IMainFrm

    Friend Enum TabEnum
        Records
        Layouts
        Browse
        Express
        Account
        Orders
        Reports
    End Enum

    Private Titles As New Dictionary(Of Form, String)
    Private Statuses As New Dictionary(Of Form, String)
    Private TabsLoaded As Integer
    Private InfoImage As Image

    ''' <summary>
    ''' The tab in front, Nothing until the first tab is selected.
    ''' </summary>
    Friend ReadOnly Property ActiveTab As TabForm

    ''' <summary>
    ''' The bell image of the notification flag; tNotify flashes it.
    ''' </summary>
    Friend WriteOnly Property InfoImg As Image
        Set(value As Image)
            InfoImage = value
            btInfo.Image = value
        End Set
    End Property

    Friend Property ProgressGlobal As Double
        Get
            Return pbGlobal.Value / pbGlobal.Maximum
        End Get
        Set(value As Double)
            pbGlobal.Value = CInt(value * pbGlobal.Maximum)
        End Set
    End Property

    Friend Property ProgressText As String
        Get
            Return lbProgress.Text
        End Get
        Set(value As String)
            lbProgress.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The status of a tab, shown while that tab is in front.
    ''' </summary>
    Friend Property Status(Tab As Form) As String
        Get
            Return If(Statuses.ContainsKey(Tab), Statuses(Tab), "")
        End Get
        Set(value As String)
            Statuses(Tab) = value
            If Tab Is ActiveTab Then lbStatus.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The status of the whole program, shown whichever tab is in front.
    ''' </summary>
    Friend Property StatusGlobal As String
        Get
            Return lbGlobal.Text
        End Get
        Set(value As String)
            lbGlobal.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The title of a tab, shown in the caption while that tab is in front. Without a tab it is
    ''' the title of the tab in front.
    ''' </summary>
    Friend Property Title(Optional Tab As Form = Nothing) As String
        Get
            Tab = If(Tab, If(ActiveTab, CType(Me, Form)))
            Return If(Titles.ContainsKey(Tab), Titles(Tab), "")
        End Get
        Set(value As String)
            Tab = If(Tab, If(ActiveTab, CType(Me, Form)))
            Titles(Tab) = value
            If Tab Is If(ActiveTab, CType(Me, Form)) Then ShowTitle()
        End Set
    End Property

    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click
        Cancel.Cancel()
    End Sub

    Private Sub btInfo_Click(sender As Object, e As EventArgs) Handles btInfo.Click
        MoveInfoPanel()
        PnlInfo.Visible = Not PnlInfo.Visible
    End Sub

    Private Sub btStock_Click(sender As Object, e As EventArgs) Handles btStock.Click
        NonModal.ShowSettings("tpStock")
    End Sub

    Private Sub IMainFrm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' A tab still reading or writing its files holds the window open.
        If TabForms.Any(Function(TabFrm) TabFrm.IsBusy) Then
            e.Cancel = True
            Exit Sub
        End If
        AppClosing = True
        UnloadEmail()
        For Each TabFrm As TabForm In TabForms()
            TabFrm.Close()
        Next
    End Sub

    Private Sub IMainFrm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The registration is checked while the splash shows "Checking registration...".
        GetAccountSerial()
        CheckAccountStatus()
        ' The settings the tabs and collects read (as the packing station's window caches them).
        CacheGlobals()
        LoadStoredMetrics()
        ShowExpiry()
        ShowTitle()

        CheckPackageImport()
        FixIssues()

        For Each TabFrm As TabForm In TabForms()
            Dim Button As New TabButton With {.Tab = TabFrm, .Text = TabFrm.Text, .Image = TabFrm.Icon.ToBitmap,
                .TextImageRelation = TextImageRelation.ImageBeforeText}
            AddHandler Button.Click, Sub() SelectTab(Button.Tab)
            tsTabs.Items.Add(Button)
            TabFrm.TopLevel = False
            TabFrm.FormBorderStyle = FormBorderStyle.None
            TabFrm.Dock = DockStyle.Fill
            pnTabs.Controls.Add(TabFrm)
            TabFrm.Show()
        Next
        SelectTab(TabEnum.Records)

        LoadMail()
        StartFolderSync()
        EnableTrueSKU()
        CheckCustomExpiry()
        CheckBackupFolder()
        CheckLastBackup()
        CheckNotifications()
    End Sub

    Private Sub IMainFrm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        MoveInfoPanel()
    End Sub

    Private Sub LstInfo_ElementClicked(Item As HTMLList.ItemStruct, Element As HtmlElement) Handles LstInfo.ElementClicked
        Dim Args As New NotifyEventArgs With {.Id = Element.Id, .Url = Element.GetAttribute("href")}
        Dim Action As EventHandler = Item.Data
        If Action IsNot Nothing Then Action(Me, Args)
        If Args.RemoveItem Then RemoveNotifyItem(Item.Name)
        If Args.CloseBar Then PnlInfo.Hide()
        If Args.ClearFlash Then
            tNotify.Stop()
            btInfo.Image = InfoImage
        End If
    End Sub

    Private Sub mnAbout_Click(sender As Object, e As EventArgs) Handles mnAbout.Click
        ShowAbout()
    End Sub

    Private Sub mnEmailHistory_Click(sender As Object, e As EventArgs) Handles mnEmailHistory.Click
        ShowMailHistory()
    End Sub

    Private Sub mnEmailSetup_Click(sender As Object, e As EventArgs) Handles mnEmailSetup.Click
        NonModal.ShowSettings("tpEmail")
    End Sub

    Private Sub mnSafeSend_Click(sender As Object, e As EventArgs) Handles mnSafeSend.Click
        Using Dlg As New SafeSendDlg
            Dlg.ShowDialog()
        End Using
    End Sub

    Private Sub mnScripts_Click(sender As Object, e As EventArgs) Handles mnScripts.Click
        ScriptDlg.ShowDialog()
    End Sub

    Private Sub mnSettings_Click(sender As Object, e As EventArgs) Handles mnSettings.Click
        NonModal.ShowSettings()
    End Sub

    Private Sub mnSyncNow_Click(sender As Object, e As EventArgs) Handles mnSyncNow.Click
        StartFolderSync()
    End Sub

    Private Sub mnSyncSetup_Click(sender As Object, e As EventArgs) Handles mnSyncSetup.Click
        NonModal.ShowSettings("tpSyncing")
    End Sub

    ''' <summary>
    ''' Places the notification panel at the bottom right, above the status strip.
    ''' </summary>
    Friend Sub MoveInfoPanel()
        PnlInfo.Location = New Point(ClientSize.Width - PnlInfo.Width - 4, sBar.Top - PnlInfo.Height - 4)
        PnlInfo.BringToFront()
    End Sub

    ''' <summary>
    ''' Passes a change of settings, options or features on to every tab.
    ''' </summary>
    Friend Sub NotifyAppChange(Change As NotifyChangeEnum)
        For Each TabFrm As TabForm In TabForms()
            TabFrm.RaiseAppChanged(Change)
        Next
    End Sub

    ''' <summary>
    ''' Each tab calls this when its data has loaded; the splash closes once all of them have.
    ''' </summary>
    Friend Sub NotifyTabLoaded()
        TabsLoaded += 1
        If TabsLoaded = TabForms.Length Then TryInvoke(Sub() SplScreen.Close())
    End Sub

    ''' <summary>
    ''' Alt and the letter a tab names in its text, e.g. "Records (Alt+R)", bring that tab forward.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If (keyData And Keys.Modifiers) = Keys.Alt Then
            For Each TabFrm As TabForm In TabForms()
                If TabFrm.Text.EndsWith($"(Alt+{keyData And Keys.KeyCode})") Then
                    SelectTab(TabFrm)
                    Return True
                End If
            Next
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Friend Sub SelectTab(Tab As TabEnum)
        SelectTab(TabForms()(Tab))
    End Sub

    ''' <summary>
    ''' Brings a tab forward, unless the tab in front refuses to be left.
    ''' </summary>
    Private Sub SelectTab(Tab As TabForm)
        If ActiveTab IsNot Nothing AndAlso ActiveTab IsNot Tab AndAlso ActiveTab.IsCancelled Then Exit Sub
        _ActiveTab = Tab
        For Each Button In tsTabs.Items.OfType(Of TabButton)
            Button.Checked = Button.Tab Is Tab
            Button.Tab.Visible = Button.Tab Is Tab
        Next
        Tab.Select()
        lbStatus.Text = Status(Tab)
        ShowTitle()
    End Sub

    ''' <summary>
    ''' Suspends the layout of the window while many controls change, and redraws it after.
    ''' </summary>
    Friend Sub SetRedraw(Redraw As Boolean)
        If Redraw Then
            ResumeLayout()
            Refresh()
        Else
            SuspendLayout()
        End If
    End Sub

    Private Sub ShowTitle()
        Dim TabTitle = Title()
        Text = $"{My.Application.Info.ProductName} {MngAccount.RegStatus.Level}{If(TabTitle > "", " - " & TabTitle, "")}"
    End Sub

    ''' <summary>
    ''' The tab screens, in the order of TabEnum.
    ''' </summary>
    Friend Function TabForms() As TabForm()
        Return {RecordTab, LayoutTab, BrowseTab, ExpressTab, AccountTab, OrdersTab, ReportTab}
    End Function

    ''' <summary>
    ''' The interval is 900000 ms, 15 minutes: the backup check compares the date and hour of the
    ''' last backup, so it runs again within each hour.
    ''' </summary>
    Private Sub tEvents_Tick(sender As Object, e As EventArgs) Handles tEvents.Tick
        CheckLastBackup()
        CheckNotifications()
    End Sub

    Private Sub tNotify_Tick(sender As Object, e As EventArgs) Handles tNotify.Tick
        btInfo.Image = If(btInfo.Image Is Nothing, InfoImage, Nothing)
    End Sub

    ''' <summary>
    ''' Runs an action on the window's thread; nothing happens once the window is gone.
    ''' </summary>
    Friend Sub TryInvoke(Action As Action)
        Try
            If InvokeRequired Then Invoke(Action) Else Action()
        Catch ex As ObjectDisposedException
        Catch ex As InvalidOperationException
        End Try
    End Sub

End Class
