' Builds a navigation bar of back, forward and reload buttons plus an address box, and binds it to
' one browser view passed through SetBrowser. Events from that view (address, title, content
' status, navigation start, load completion) flow back into the bar to refresh the address text,
' its tint and lock icon, and which buttons are enabled. Clicks on the bar call the view's
' navigation methods. Web stays Nothing until SetBrowser attaches a view, and SetNavigateButtons
' disables the buttons in that case. Every change in items, controls or size recomputes the
' address box width so it fills the space the other items leave.
Option Explicit On

Imports CefSharp
Imports System.Security.Policy
Imports System.Web

Public Class CSNavStrip
    Inherits ToolStrip
    ''' <summary>
    ''' Raised as the last step of SetBrowser, after the bar has been refreshed, carrying the new
    ''' view or Nothing.
    ''' </summary>
    Public Event BrowserChanged(Browser As DOMView)

    ''' <summary>
    ''' Both suggestion flags are copied into UrlTxt only inside SetBrowser, so a change takes
    ''' effect on the next SetBrowser call.
    ''' </summary>
    Public Property ShowVisitedSuggestions As Boolean = True
    Public Property ShowSearchSuggestions As Boolean = True

    Public ReadOnly Property Browser As DOMBase
        Get
            Return Web
        End Get
    End Property
    ''' <summary>
    ''' Reads and writes Enabled on the first child of UrlTxt's hosted control, so UrlTxt must
    ''' already contain that child.
    ''' </summary>
    Public Property AddressEnabled As Boolean
        Get
            Return UrlTxt.Control.Controls(0).Enabled
        End Get
        Set
            UrlTxt.Control.Controls(0).Enabled = Value
        End Set
    End Property

    Private Sub BackBtn_Click(sender As Object, e As EventArgs) Handles BackBtn.Click
        Web.GoBack()
    End Sub
    ''' <summary>
    ''' A right-click lists at most 8 back entries. Each item's Tag is its negative offset, so the
    ''' third entry gets -3, which ConMenu_ItemClicked passes to Web.Go.
    ''' </summary>
    Private Sub BackBtn_MouseDown(sender As Object, e As MouseEventArgs) Handles BackBtn.MouseDown
        If e.Button = MouseButtons.Right Then
            ' Clearing first makes Items.Count equal the number of entries added, which the 8-item
            ' limit below relies on.
            ConMenu.Items.Clear()
            Dim c = 0
            For Each item In Web.HistoryBackEntries
                c -= 1
                Dim t = ConMenu.Items.Add(item.Title, Utilities.GetCachedFavicon(item.Url, 20))
                t.Tag = c
                If ConMenu.Items.Count = 8 Then Exit For
            Next
            ConMenu.Show(Cursor.Position)
            ConMenu.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Shared by both history menus; the sign of the Tag picks the direction, positive from
    ''' FwdBtn_MouseDown and negative from BackBtn_MouseDown.
    ''' </summary>
    Private Sub ConMenu_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ConMenu.ItemClicked
        Web.Go(e.ClickedItem.Tag)
    End Sub
    Private Sub CSNavStrip_ItemAdded(sender As Object, e As ToolStripItemEventArgs) Handles MyBase.ItemAdded
        SpringUrlText()
    End Sub
    Private Sub CSNavStrip_ItemRemoved(sender As Object, e As ToolStripItemEventArgs) Handles MyBase.ItemRemoved
        SpringUrlText()
    End Sub
    Private Sub CSNavStrip_TextChanged(sender As Object, e As EventArgs) Handles MyBase.TextChanged
        ' Setting Text re-enters this handler with "New Tab". That value matches neither check, so
        ' the recursion ends there. Exit Sub also skips the view-source copy.
        If Me.Text = "about:blank" Then
            Me.Text = "New Tab"
            Exit Sub
        End If
        If Me.Text.StartsWith("view-source") Then UrlTxt.Text = Me.Text
    End Sub
    Private Sub FwdBtn_Click(sender As Object, e As EventArgs) Handles FwdBtn.Click
        Web.GoForward()
    End Sub
    ''' <summary>
    ''' Mirrors BackBtn_MouseDown, with positive Tags 1, 2, 3 and so on for the forward entries.
    ''' </summary>
    Private Sub FwdBtn_MouseDown(sender As Object, e As MouseEventArgs) Handles FwdBtn.MouseDown
        If e.Button = MouseButtons.Right Then
            ConMenu.Items.Clear()
            Dim c = 0
            For Each item In Web.HistoryForwardEntries
                c += 1
                Dim t = ConMenu.Items.Add(item.Title, Utilities.GetCachedFavicon(item.Url, 20))
                t.Tag = c
                If ConMenu.Items.Count = 8 Then Exit For
            Next
            ConMenu.Show(Cursor.Position)
            ConMenu.Focus()
        End If
    End Sub
    Private Sub NavStrip_ControlAdded(sender As Object, e As ControlEventArgs) Handles MyBase.ControlAdded
        SpringUrlText()
    End Sub
    Private Sub NavStrip_ControlRemoved(sender As Object, e As ControlEventArgs) Handles MyBase.ControlRemoved
        SpringUrlText()
    End Sub
    Private Sub NavStrip_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        SpringUrlText()
    End Sub
    Friend WithEvents RefBtn As ToolStripButton
    Private WithEvents FwdBtn As ToolStripButton
    Private WithEvents BackBtn As ToolStripButton
    Private WithEvents UrlTxt As UrlTextbox
    Private WithEvents ConMenu As ContextMenuStrip
    Private WithEvents Web As DOMView
    ''' <summary>
    ''' Item order matters: PopupFrm removes the first three items by index, which leaves only
    ''' UrlTxt.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.RefBtn = New ToolStripButton
        Me.FwdBtn = New ToolStripButton
        Me.BackBtn = New ToolStripButton
        Me.UrlTxt = New UrlTextbox
        Me.ConMenu = New ContextMenuStrip
        Me.SuspendLayout()
        '''''''''''''''''''
        ' URL TEXT
        '''''''''''''''''''
        Me.UrlTxt.BackColor = Color.WhiteSmoke
        Me.UrlTxt.Font = New Font("Segoe UI", 10.0!)
        Me.UrlTxt.Margin = New Padding(0)
        Me.UrlTxt.Padding = New Padding(4)
        Me.UrlTxt.Size = New Size(200, 21)
        '''''''''''''''''''
        ' BACK BUTTON
        '''''''''''''''''''
        Me.BackBtn.DisplayStyle = ToolStripItemDisplayStyle.Image
        ' Back and forward stay disabled until SetNavigateButtons reads the attached view's
        ' history.
        Me.BackBtn.Enabled = False
        Me.BackBtn.Image = My.Resources.left_24
        Me.BackBtn.Text = "Back"
        Me.BackBtn.ToolTipText = "Back"
        '''''''''''''''''''
        ' FORWARD BUTTON
        '''''''''''''''''''
        Me.FwdBtn.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.FwdBtn.Enabled = False
        Me.FwdBtn.Image = My.Resources.right_24
        Me.FwdBtn.Text = "Forward"
        Me.FwdBtn.ToolTipText = "Forward"
        '''''''''''''''''''
        ' RELOAD BUTTON
        '''''''''''''''''''
        Me.RefBtn.BackColor = Color.WhiteSmoke
        Me.RefBtn.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.RefBtn.Image = My.Resources.Refresh_24
        Me.RefBtn.Text = "Reload"
        Me.RefBtn.ToolTipText = "Reload"
        ''''''''''''''''''
        ' context menu
        ''''''''''''''''''
        Me.ConMenu.Renderer = AutoRenderer.AutoRender
        Me.ConMenu.ImageScalingSize = New Size(20, 20)
        ''''''''''''''''''
        ' navigation bar
        '''''''''''''''''
        Me.BackColor = Color.WhiteSmoke
        Me.CanOverflow = False
        Me.GripStyle = ToolStripGripStyle.Hidden
        Me.ImageScalingSize = New Size(24, 24)
        ' Adding the items raises ItemAdded, so SpringUrlText sizes UrlTxt from the buttons'
        ' widths.
        Me.Items.AddRange(New ToolStripItem() {BackBtn, FwdBtn, RefBtn, UrlTxt})
        Me.ResumeLayout(False)
    End Sub
    Private Sub RefBtn_Click(sender As Object, e As EventArgs) Handles RefBtn.Click
        ' While a page loads, the reload button acts as a stop button. Holding Shift passes True
        ' to Reload. The buttons are refreshed afterwards so the icon matches the new loading
        ' state.
        If Web.IsLoading Then _
                Web.Stop() Else _
                Web.Reload(My.Computer.Keyboard.ShiftKeyDown)
        SetNavigateButtons()
    End Sub
    Public Sub SetBrowser(Browser As DOMBase)
        Web = Browser
        ' SetContentStatus reads Web.ContentStatus, so it runs only in the branch where a view is
        ' attached.
        If Web Is Nothing Then
            UrlTxt.Image = My.Resources.Internet_24
            UrlTxt.SearchUrl = ""
            UrlTxt.Text = ""
            Me.Text = ""
        Else
            SetContentStatus()
            UrlTxt.Text = Web.Address
            UrlTxt.SearchUrl = Web.SearchUrl
            Me.Text = Web.Text
        End If
        UrlTxt.SuggestSearch = ShowSearchSuggestions
        UrlTxt.SuggestVisted = ShowVisitedSuggestions

        SetNavigateButtons()

        RaiseEvent BrowserChanged(Web)
    End Sub
    ' sets the url background color
    Public Sub SetContentStatus()
        ' Each known status sets a background tint and an icon, and only Secure gets the closed
        ' lock. A value outside these four cases leaves the previous tint and icon in place.
        Select Case Web.ContentStatus
            Case Enums.PageContentStatus.Unknown
                UrlTxt.BackColor = Color.FromArgb(255, 255, 240, 255)
                UrlTxt.Image = My.Resources.unlock_20
            Case Enums.PageContentStatus.Mixed
                UrlTxt.BackColor = Color.FromArgb(255, 255, 250, 240)
                UrlTxt.Image = My.Resources.unlock_20
            Case Enums.PageContentStatus.Secure
                UrlTxt.BackColor = Color.FromArgb(255, 240, 255, 240)
                UrlTxt.Image = My.Resources.lock_20
            Case Enums.PageContentStatus.Insecure
                UrlTxt.BackColor = Color.FromArgb(255, 255, 240, 240)
                UrlTxt.Image = My.Resources.unlock_20
        End Select
    End Sub
    ' sets the navigate button status
    Public Sub SetNavigateButtons()
        ' Turning off AutoSize keeps each button's width fixed when its image or text switches
        ' between Stop and Refresh, so the widths SpringUrlText sums stay the same.
        BackBtn.AutoSize = False
        FwdBtn.AutoSize = False
        RefBtn.AutoSize = False
        If Web Is Nothing Then
            BackBtn.Enabled = False
            FwdBtn.Enabled = False
            RefBtn.Enabled = False
            ' With no view, the reload icon is reset, but the last Stop or Refresh text and
            ' tooltip are kept.
            RefBtn.Image = My.Resources.Refresh_24
            Exit Sub
        End If
        BackBtn.Enabled = Web.CanGoBack
        FwdBtn.Enabled = Web.CanGoForward
        RefBtn.Enabled = True
        If Web.IsLoading Then
            RefBtn.Image = My.Resources.cross_24
            RefBtn.Text = "Stop"
            RefBtn.ToolTipText = "Stop"
        Else
            RefBtn.Image = My.Resources.Refresh_24
            RefBtn.Text = "Refresh"
            RefBtn.ToolTipText = "Refresh"
        End If
    End Sub
    '''''''''''''
    ' RESIZE !!
    ''''''''''''
    Private Sub SpringUrlText()
        Me.SuspendLayout()
        ' Sums the widths of all other items plus 2 pixels each, then leaves 2 more. For example,
        ' an 800-pixel strip with three 30-pixel buttons gives w = 96 and an address box 702 wide.
        Dim w As Integer = 0
        For Each c As ToolStripItem In Me.Items
            If Not c Is UrlTxt Then w += c.Width + 2
        Next
        UrlTxt.Size = New Size(Me.Width - w - 2, 40)
        Me.ResumeLayout()
    End Sub
    Private ReadOnly Property TabView As CSTabStrip
        Get
            ' Takes the first CSTabStrip among the strip's sibling controls. It needs a parent
            ' that holds one, because First throws when there is none.
            Return Me.Parent.Controls.OfType(Of CSTabStrip).First
        End Get
    End Property
    Public Property UrlContextMenuStrip() As ContextMenuStrip
        Get
            Return UrlTxt.ContextMenuStrip
        End Get
        Set
            UrlTxt.ContextMenuStrip = Value
        End Set
    End Property

    Private Sub UrlTxt_ImageClicked() Handles UrlTxt.ImageClicked
        ' Does nothing while no browser is attached.
        If Web IsNot Nothing Then Web.ShowStatusMenu()
    End Sub
    Private Sub UrlTxt_Navigate(Url As String) Handles UrlTxt.Navigate
        ' With no view attached, the typed address goes to the tab strip's NavigateTab, so the
        ' address box still works on an empty bar.
        If Web Is Nothing Then TabView.NavigateTab(Url) : Exit Sub _
            Else Web.Navigate(Url)
    End Sub
    Private Sub Web_AddressChanged(sender As Object, Address As String) Handles Web.AddressChanged
        ' Reads Web.Address rather than the event's Address argument.
        UrlTxt.Text = Web.Address
    End Sub
    Private Sub Web_BeforeNavigate(sender As DOMBase, e As Structures.RequestArgs, ByRef Cancel As Boolean) Handles Web.BeforeNavigate
        ' Cancel is left unchanged, so the navigation goes ahead; only the button states are
        ' refreshed.
        SetNavigateButtons()
    End Sub
    Private Sub Web_ContentStatusChanged(Browser As DOMView, Status As Enums.PageContentStatus) Handles Web.ContentStatusChanged
        SetContentStatus()
    End Sub
    Private Sub Web_DocumentCompleted(sender As DOMBase, Args As Structures.WindowLoadingArgs) Handles Web.DocumentComplete
        SetNavigateButtons()
    End Sub
    Private Sub Web_DOMActivated(Browser As DOMView) Handles Web.DOMActivated
        ' Any open back or forward history menu is closed once the page area is activated.
        ConMenu.Close()
    End Sub
    Private Sub Web_TitleChanged(Browser As DOMView, Title As String) Handles Web.TitleChanged
        ' Setting Text runs CSNavStrip_TextChanged, which turns "about:blank" into "New Tab" and
        ' copies view-source addresses into UrlTxt.
        Me.Text = Title
        SetNavigateButtons()
    End Sub
End Class
