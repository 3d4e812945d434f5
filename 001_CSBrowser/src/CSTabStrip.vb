' Manages a strip of browser tabs on a ToolStrip. A permanent add button stays as the last item,
' and every tab is inserted just before it. New tabs come from NewTab, which asks listeners for a
' browser through BrowserRequested. Activation runs through SetActive, which brings the tab's view
' forward, points the sibling navigation strip at it and raises TabChanged. Adding, removing or
' resizing items recomputes tab widths, and their stored total decides where Paint leaves the
' bottom border open.
Imports System
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

Public Class CSTabStrip
    Inherits ToolStrip

    ' Active Tab
    Private _ActiveTab As CSTabButton
    ''' <summary>
    ''' Nothing while no tab is active; assigned only in SetActive.
    ''' </summary>
    Public ReadOnly Property ActiveTab() As CSTabButton
        Get
            Return _ActiveTab
        End Get
    End Property

    ' Add New Tab Button
    Private WithEvents AddBtn As New AddButton

    ' Event Delegates
    Public Event TabColorChanged()
    Public Event TabChanged(Tab As CSTabButton)
    Public Event TabClosed(Tab As CSTabButton)
    Public Event BrowserRequested(Tab As CSTabButton, ByRef NewBrowser As DOMView)
    Public Event BrowserActivated(Browser As DOMView)
    Public Event WindowRequested(Browser As DOMView, e As NewWindowRequestedArgs)

    ' Types of Tab-Creating Popups
    Private TabTypes() As PopupType =
        New PopupType() {PopupType.SingletonTab, PopupType.NewForegroundTab, PopupType.NewBackgroundTab}

    ' Storage for Color Properties
    Private _TabActiveColor As Color = Color.WhiteSmoke
    Private _TabHoverColor As Color = Color.Gainsboro
    Private _TabBackColor As Color = Color.Silver
    Private _TabBorderColor As Color = Color.Gainsboro
    Private _TabPressColor As Color = Color.White
    Private _TabCornerRadius As Integer = 2

    ' Image Variables
    Private DividerPen As New Pen(_TabBorderColor)
    ''' <summary>
    ''' Stays Nothing until TabActiveColor is first set, since only that setter creates it.
    ''' </summary>
    Private BorderBrush As Brush
    ''' <summary>
    ''' Combined pixel width of all tabs, written by ResizeTabs and used by the Paint handler as the
    ''' start of the right-hand border line.
    ''' </summary>
    Private TabsWidth As Integer

    ''' <summary>
    ''' Clears the active tab first so the navigation strip lets go of its browser, then disposes
    ''' Items(0) until only the add button is left; the loop ends because a disposed item leaves its
    ''' owner's Items collection.
    ''' </summary>
    Public Sub CloseAllTabs()
        SetActive(Nothing)
        While (Items.Count > 1)
            DisposeTab(DirectCast(Items(0), CSTabButton))
        End While
        Me.Refresh()
    End Sub

    Public Sub CloseTab(Tab As CSTabButton)

        ' With another tab present (more than two items, counting the add button), the right-hand
        ' neighbour becomes active, or the left one when closing the last tab: with tabs at 0, 1,
        ' 2 and the add button at 3, closing tab 2 gives NewIndex 3, the add button's index, so it
        ' drops to 1. The neighbour is picked before disposal, while indexes still include the
        ' closing tab.
        If Tab.Active Then
            If Items.Count > 2 Then
                Dim NewIndex As Integer = Items.IndexOf(Tab) + 1
                If (NewIndex = Items.Count - 1) Then NewIndex -= 2
                TabItems(NewIndex).Active = True
            Else
                SetActive(Nothing)
            End If
        End If

        DisposeTab(Tab)
    End Sub

    ''' <summary>
    ''' Hands the new tab's browser back through ByRef, which lets GetBrowser fill the popup
    ''' arguments it was given.
    ''' </summary>
    Public Sub CreateTab(Active As Boolean, ByRef Browser As DOMView)
        Browser = NewTab(Active).Web
    End Sub

    Public Sub CreateTab(Url As String, Optional Active As Boolean = False)
        NewTab(Active).Web.Navigate(Url)
    End Sub

    ''' <summary>
    ''' TabClosed comes before Dispose so handlers still see a live tab.
    ''' </summary>
    Private Sub DisposeTab(Tab As CSTabButton)
        RaiseEvent TabClosed(Tab)
        Tab.Dispose()
    End Sub

    Friend Sub DOMActivated(Browser As DOMView)
        RaiseEvent BrowserActivated(Browser)
    End Sub

    ''' <summary>
    ''' Listeners hear about every popup first. When the type is one of TabTypes and no browser is
    ''' set, a tab opens, in the foreground only for NewForegroundTab, and its view is written into
    ''' e.Browser, which reaches the caller through ByRef.
    ''' </summary>
    Friend Sub GetBrowser(Browser As DOMView, ByRef e As NewWindowRequestedArgs)
        RaiseEvent WindowRequested(Browser, e)
        If TabTypes.Contains(e.Type) And e.Browser Is Nothing Then
            CreateTab(e.Type = PopupType.NewForegroundTab, e.Browser)
        End If
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'TabStrip
        '
        Me.CanOverflow = False
        Me.GripStyle = ToolStripGripStyle.Hidden
        Me.Padding = New Padding(4, 0, 1, 0)
        Me.Text = "Tabs"
        Me.ResumeLayout(False)

    End Sub

    Public Sub NavigateTab(Url As String)
        If ActiveTab Is Nothing Then
            CreateTab(Url, True)
        Else
            ActiveTab.Web.Navigate(Url)
        End If
    End Sub

    Private ReadOnly Property NavView() As CSNavStrip
        Get
            ' The Catch turns both a missing parent and a missing CSNavStrip into Nothing, so
            ' callers check for Nothing.
            Try : Return Me.Parent.Controls.OfType(Of CSNavStrip).First
            Catch : Return Nothing : End Try
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.Renderer = ViewRenderer.ViewRender
        AddBtn.Margin = New Padding(4, 4, 0, 4)
        ' The add button is the first item and stays last because NewTab always inserts at
        ' Items.Count - 1.
        Items.Add(AddBtn)
        ' The hosted button's own Click: Mono's ToolStripControlHost does not pass it on as Click.
        AddHandler AddBtn.Control.Click, AddressOf AddBtn_Click
    End Sub

    Private Function NewTab(Active As Boolean) As CSTabButton
        Dim NewTabButton As New CSTabButton
        NewTabButton.Text = "New Tab"
        ' The tab's Web goes out ByRef so handlers can set up the browser before the tab is
        ' inserted.
        RaiseEvent BrowserRequested(NewTabButton, NewTabButton.Web)
        Items.Insert(Items.Count - 1, NewTabButton)
        ' A count of two after insertion means this is the only tab, so it becomes active whatever
        ' Active says.
        NewTabButton.Active = If(Items.Count = 2, True, Active)
        Return NewTabButton
    End Function

    ' Resize Tabs to Fit
    Private Sub ResizeTabs()
        ' Layout is suspended so the width changes lay out once at ResumeLayout.
        Me.SuspendLayout()
        Dim TabCount As Integer = Items.Count - 1
        ' Width after padding and 48 held-back pixels, split evenly and capped at 240: width 800,
        ' padding 4 and 1, three tabs gives (800 - 5 - 48) / 3 = 249, capped to 240, so TabsWidth
        ' becomes 720.
        Dim TabWidth As Double = (Math.Min((Me.Width - Me.Padding.Left - Me.Padding.Right - 48) / TabCount, 240))
        For Each Tab As CSTabButton In Items.OfType(Of CSTabButton)
            Tab.Width = CInt(TabWidth)
        Next
        TabsWidth = CInt(TabWidth * TabCount)
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Passing Nothing leaves no tab active and clears the navigation strip's browser.
    ''' </summary>
    Friend Sub SetActive(Tab As CSTabButton)

        If Tab IsNot Nothing Then
            Tab.Web.BringToFront()
        End If

        If _ActiveTab IsNot Nothing Then
            _ActiveTab.Active = False
        End If

        If NavView IsNot Nothing Then
            If Tab Is Nothing Then
                NavView.SetBrowser(Nothing)
            Else
                NavView.SetBrowser(Tab.Web)
            End If
        End If

        _ActiveTab = Tab
        RaiseEvent TabChanged(Tab)

    End Sub

#Region "Color Properties"
    Public Property TabActiveColor As Color
        Get
            Return _TabActiveColor
        End Get

        Set(value As Color)
            _TabActiveColor = value
            ' Each colour and radius setter raises TabColorChanged so listeners can repaint; this
            ' one also rebuilds BorderBrush.
            BorderBrush = New SolidBrush(value)
            RaiseEvent TabColorChanged()
        End Set
    End Property

    Public Property TabBackColor As Color
        Get
            Return _TabBackColor
        End Get
        Set(value As Color)
            _TabBackColor = value
            RaiseEvent TabColorChanged()
        End Set
    End Property

    Public Property TabBorderColor As Color
        Get
            Return _TabBorderColor
        End Get

        Set(value As Color)
            _TabBorderColor = value
            ' Rebuilt so the Paint handler's border lines take the new colour.
            DividerPen = New Pen(value)
            RaiseEvent TabColorChanged()
        End Set
    End Property

    Public Property TabCornerRadius As Integer
        Get
            Return _TabCornerRadius
        End Get

        Set(value As Integer)
            _TabCornerRadius = value
            RaiseEvent TabColorChanged()
        End Set
    End Property

    Public Property TabHoverColor As Color
        Get
            Return _TabHoverColor
        End Get

        Set(value As Color)
            _TabHoverColor = value
            RaiseEvent TabColorChanged()
        End Set
    End Property

    Public Property TabPressColor As Color
        Get
            Return _TabPressColor
        End Get
        Set(value As Color)
            _TabPressColor = value
            RaiseEvent TabColorChanged()
        End Set
    End Property
#End Region

    Private Sub TabStrip_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim Y As Integer = Me.Height - 1
        ' Draws the bottom border only left of the tabs and right of TabsWidth, which leaves the
        ' line open under the tabs. DividerPen has the colour of TabBorderColor.
        e.Graphics.DrawLine(DividerPen, 0, Y, Me.Padding.Left + 1, Y)
        e.Graphics.DrawLine(DividerPen, TabsWidth, Y, Me.Width, Y)
    End Sub

    ''' <summary>
    ''' Tabs in strip order without the add button, so their positions match their Items indexes.
    ''' </summary>
    Public ReadOnly Property TabItems() As IEnumerable(Of CSTabButton)
        Get
            Return Me.Items.OfType(Of CSTabButton)
        End Get
    End Property

    Private Sub AddBtn_Click(sender As Object, e As EventArgs)
        NewTab(True).Web.Navigate("about:tab")
    End Sub

    ''' <summary>
    ''' Also fires when the constructor adds the add button, before any tab exists.
    ''' </summary>
    Private Sub CSTabStrip_ItemAdded(sender As Object, e As ToolStripItemEventArgs) Handles Me.ItemAdded
        ResizeTabs()
    End Sub

    Private Sub CSTabStrip_ItemRemoved(sender As Object, e As ToolStripItemEventArgs) Handles Me.ItemRemoved
        ResizeTabs()
    End Sub

    Private Sub CSTabStrip_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
        Dim ParentForm As Form = Me.FindForm
        If ParentForm IsNot Nothing Then
            ' Width floor of 240, the widest a single tab gets; height 0 leaves height free.
            ParentForm.MinimumSize = New Size(240, 0)
        End If
    End Sub

    Private Sub CSTabStrip_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ResizeTabs()
    End Sub

    Public ReadOnly Property ActiveIndex As Integer
        Get
            ' Gives -1 when no tab is active.
            Return Items.IndexOf(ActiveTab)
        End Get
    End Property

End Class
