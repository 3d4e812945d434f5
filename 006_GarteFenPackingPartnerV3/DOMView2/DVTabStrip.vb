Imports System.Drawing.Drawing2D

''' <summary>
''' A strip of browser tabs. Each tab owns a DOMView, docked to fill the strip's parent and shown
''' while its tab is active; BrowserRequested lets the program make that view. The active tab's
''' view is handed to every DVAddressBar beside the strip. A tab closes on a middle click or on
''' its close mark.
''' </summary>
Public Class DVTabStrip
    Inherits ToolStrip

    Public Event BrowserRequested(ByRef NewBrowser As DOMView)
    Public Event TabChanged(Tab As DVTabButton)

    Public Property TabActiveColor As Color = Color.White
    Public Property TabBackColor As Color = Color.Gainsboro
    Public Property TabBorderColor As Color = Color.LightGray
    Public Property TabHoverColor As Color = Color.WhiteSmoke
    Public Property TabPressColor As Color = Color.White
    Public Property TabCornerRadius As Integer = 7

    Private CurrentTab As DVTabButton

    Public Sub New()
        MyBase.New()
    End Sub

    Public ReadOnly Property TabItems As List(Of DVTabButton)
        Get
            Return Items.OfType(Of DVTabButton).ToList
        End Get
    End Property

    Public ReadOnly Property ActiveIndex As Integer
        Get
            Return TabItems.IndexOf(CurrentTab)
        End Get
    End Property

    ''' <summary>
    ''' The active tab, Nothing when there is none.
    ''' </summary>
    Friend ReadOnly Property ActiveTab As DVTabButton
        Get
            Return CurrentTab
        End Get
    End Property

    ''' <summary>
    ''' Opens a tab on Url (none when empty). The first tab is always made active.
    ''' </summary>
    Public Function CreateTab(Url As String, Activate As Boolean) As DVTabButton
        Dim Browser As DOMView = Nothing
        RaiseEvent BrowserRequested(Browser)
        If Browser Is Nothing Then Browser = New DOMView
        If Browser.Parent Is Nothing AndAlso Parent IsNot Nothing Then Parent.Controls.Add(Browser)
        Browser.Dock = DockStyle.Fill
        Browser.Visible = False
        AddHandler Browser.NewWindowRequested, AddressOf Browser_NewWindowRequested
        Dim Tab As New DVTabButton(Me, Browser)
        Items.Add(Tab)
        If Url > "" Then Browser.Navigate(Url)
        If Activate OrElse CurrentTab Is Nothing Then ActivateTab(Tab)
        Return Tab
    End Function

    Public Sub CloseAllTabs()
        For Each Item In TabItems
            RemoveTab(Item)
        Next
        CurrentTab = Nothing
        RaiseEvent TabChanged(Nothing)
    End Sub

    Friend Sub ActivateTab(Tab As DVTabButton)
        CurrentTab = Tab
        For Each Item In TabItems
            Item.Browser.Visible = Item Is Tab
        Next
        Tab.Browser.BringToFront()
        If Parent IsNot Nothing Then
            For Each Bar In Parent.Controls.OfType(Of DVAddressBar)
                Bar.Browser = Tab.Browser
            Next
        End If
        Invalidate()
        RaiseEvent TabChanged(Tab)
    End Sub

    ''' <summary>
    ''' Closes Tab; when it was active its neighbour becomes active.
    ''' </summary>
    Friend Sub CloseTab(Tab As DVTabButton)
        Dim Index = TabItems.IndexOf(Tab)
        RemoveTab(Tab)
        If Tab Is CurrentTab Then
            Dim Rest = TabItems
            If Rest.Count > 0 Then
                ActivateTab(Rest(Math.Min(Index, Rest.Count - 1)))
            Else
                CurrentTab = Nothing
                RaiseEvent TabChanged(Nothing)
            End If
        End If
    End Sub

    Private Sub RemoveTab(Tab As DVTabButton)
        Items.Remove(Tab)
        RemoveHandler Tab.Browser.NewWindowRequested, AddressOf Browser_NewWindowRequested
        Tab.Browser.Parent?.Controls.Remove(Tab.Browser)
        Tab.Browser.Dispose()
        Tab.Dispose()
    End Sub

    ''' <summary>
    ''' A page's new window opens in a new active tab.
    ''' </summary>
    Private Sub Browser_NewWindowRequested(Sender As DOMView, Url As String, ByRef NewDOMView As DOMView)
        If NewDOMView Is Nothing Then NewDOMView = CreateTab("", True).Browser
    End Sub

End Class

''' <summary>
''' One tab of a DVTabStrip, showing its view's title and favicon.
''' </summary>
Public Class DVTabButton
    Inherits ToolStripButton

    Private ReadOnly Strip As DVTabStrip
    Private ReadOnly _Browser As DOMView

    Friend Sub New(Strip As DVTabStrip, Browser As DOMView)
        MyBase.New("New tab")
        Me.Strip = Strip
        _Browser = Browser
        AutoSize = False
        Size = New Size(200, Math.Max(Strip.Height - Strip.Padding.Vertical - 4, 20))
        AddHandler Browser.TitleChanged, AddressOf Browser_TitleChanged
        AddHandler Browser.FaviconChanged, AddressOf Browser_FaviconChanged
    End Sub

    Public ReadOnly Property Browser As DOMView
        Get
            Return _Browser
        End Get
    End Property

    Public Sub Activate()
        Strip.ActivateTab(Me)
    End Sub

    Private Sub Browser_TitleChanged(Sender As DOMView, Title As String)
        Text = If(Title > "", Title, Sender.Address)
        ToolTipText = Text
    End Sub

    Private Sub Browser_FaviconChanged(Sender As DOMView, FavImage As Image)
        Image = FavImage
        Invalidate()
    End Sub

    Private ReadOnly Property CloseMark As Rectangle
        Get
            Return New Rectangle(Width - 20, (Height - 12) \ 2, 12, 12)
        End Get
    End Property

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If e.Button = MouseButtons.Middle OrElse (e.Button = MouseButtons.Left AndAlso CloseMark.Contains(e.Location)) Then
            Strip.CloseTab(Me)
        ElseIf e.Button = MouseButtons.Left Then
            Activate()
        End If
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim G = e.Graphics
        G.SmoothingMode = SmoothingMode.AntiAlias
        Dim Fill As Color
        If Pressed Then
            Fill = Strip.TabPressColor
        ElseIf Strip.ActiveTab Is Me Then
            Fill = Strip.TabActiveColor
        ElseIf Selected Then
            Fill = Strip.TabHoverColor
        Else
            Fill = Strip.TabBackColor
        End If
        Dim Bounds As New Rectangle(0, 0, Width - 1, Height - 1)
        Using Shape = RoundedTop(Bounds, Strip.TabCornerRadius), Back As New SolidBrush(Fill), Border As New Pen(Strip.TabBorderColor)
            G.FillPath(Back, Shape)
            G.DrawPath(Border, Shape)
        End Using
        Dim Left = 6
        If Image IsNot Nothing Then
            G.DrawImage(Image, New Rectangle(Left, (Height - 16) \ 2, 16, 16))
            Left += 20
        End If
        TextRenderer.DrawText(G, Text, Font, New Rectangle(Left, 0, CloseMark.Left - Left - 2, Height), ForeColor,
                              TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
        Using Mark As New Pen(Color.DimGray, 1.5F)
            Dim R = CloseMark
            G.DrawLine(Mark, R.Left + 2, R.Top + 2, R.Right - 2, R.Bottom - 2)
            G.DrawLine(Mark, R.Right - 2, R.Top + 2, R.Left + 2, R.Bottom - 2)
        End Using
    End Sub

    Private Shared Function RoundedTop(R As Rectangle, Radius As Integer) As GraphicsPath
        Dim Path As New GraphicsPath
        Dim D = Math.Max(Math.Min(Radius * 2, Math.Min(R.Width, R.Height)), 1)
        Path.AddArc(R.Left, R.Top, D, D, 180, 90)
        Path.AddArc(R.Right - D, R.Top, D, D, 270, 90)
        Path.AddLine(R.Right, R.Bottom, R.Left, R.Bottom)
        Path.CloseFigure()
        Return Path
    End Function

End Class
