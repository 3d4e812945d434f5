' Stand-in for MdiTabControl's TabControl (namespace MdiTabControl): a strip of tabs (the panel
' "pnlTabs") over a client area that shows one form at a time. Each tab shows its form's icon and
' text and, when enabled, a close button; the caller may paint a tab's background. The colours and
' sizes set in the designer are kept; the glass gradient, drop button and menu renderer are plain
' (kept, not drawn).

Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Public Class TabControl
    Inherits UserControl

    Public Event TabChanged(sender As Object)
    Public Event TabsResized()
    Public Event TabPaintBackground(sender As Object, e As TabPaintEventArgs)

    Private ReadOnly TabStrip As New Panel With {.Name = "pnlTabs", .Dock = DockStyle.Top}
    Private ReadOnly ClientPanel As New Panel With {.Name = "pnlClient", .Dock = DockStyle.Fill}
    Private ReadOnly _TabPages As TabPageCollection

    Public Sub New()
        _TabPages = New TabPageCollection(Me)
        Controls.Add(ClientPanel)
        Controls.Add(TabStrip)
        TabStrip.Height = TabTop + TabHeight
    End Sub

    ''' <summary>Arguments to paint a tab's background; Handled stops the default fill.</summary>
    Public Class TabPaintEventArgs
        Inherits EventArgs

        Friend Sub New(Graphics As Graphics, Selected As Boolean, Hot As Boolean, TabWidth As Integer)
            Me.Graphics = Graphics
            Me.Selected = Selected
            Me.Hot = Hot
            Me.TabWidth = TabWidth
        End Sub

        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property Selected As Boolean
        Public ReadOnly Property Hot As Boolean
        Public ReadOnly Property TabWidth As Integer
        Public Property Handled As Boolean

    End Class

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property TabPages As TabPageCollection
        Get
            Return _TabPages
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property SelectedForm As Form
        Get
            Return _TabPages.SelectedTab?.Form
        End Get
    End Property

    Private _TabHeight As Integer = 24
    Private _TabTop As Integer = 3

    Public Property TabHeight As Integer
        Get
            Return _TabHeight
        End Get
        Set(value As Integer)
            _TabHeight = value
            LayoutTabs()
        End Set
    End Property

    Public Property TabTop As Integer
        Get
            Return _TabTop
        End Get
        Set(value As Integer)
            _TabTop = value
            LayoutTabs()
        End Set
    End Property

    Public Property TabOffset As Integer
    Public Property TabPadLeft As Integer = 4
    Public Property TabPadRight As Integer
    Public Property TabMinimumWidth As Integer = 80
    Public Property TabMaximumWidth As Integer = 200
    Public Property TabIconSize As New Size(16, 16)
    Public Property TabCloseButtonSize As New Size(16, 16)
    Public Property TabGlassGradient As Boolean
    Public Property TopSeparator As Boolean
    Public Property DropButtonVisible As Boolean
    Public Property FontBoldOnSelect As Boolean
    Public Property SmoothingMode As SmoothingMode = SmoothingMode.Default
    Public Property MenuRenderer As ToolStripRenderer
    Public Property CaptionFont As Font
    Public Property CaptionColor As Color = Color.Black
    Public Property ForeColorDisabled As Color = Color.Gray
    Public Property BackHighColor As Color = Color.White
    Public Property BackLowColor As Color = Color.White
    Public Property BorderColor As Color = Color.Gray
    Public Property BorderColorDisabled As Color = Color.Gray
    Public Property TabBackHighColor As Color = Color.White
    Public Property TabBackLowColor As Color = Color.Gainsboro
    Public Property TabBackHighColorDisabled As Color = Color.Gainsboro
    Public Property TabBackLowColorDisabled As Color = Color.Silver
    Public Property TabCloseButtonImage As Image
    Public Property TabCloseButtonImageHot As Image
    Public Property TabCloseButtonImageDisabled As Image
    Public Property TabCloseButtonForeColor As Color = Color.Black
    Public Property TabCloseButtonForeColorHot As Color = Color.Black
    Public Property TabCloseButtonForeColorDisabled As Color = Color.Gray
    Public Property TabCloseButtonBackHighColor As Color = Color.Transparent
    Public Property TabCloseButtonBackLowColor As Color = Color.Transparent
    Public Property TabCloseButtonBackHighColorHot As Color = Color.Transparent
    Public Property TabCloseButtonBackLowColorHot As Color = Color.Transparent
    Public Property TabCloseButtonBackHighColorDisabled As Color = Color.Transparent
    Public Property TabCloseButtonBackLowColorDisabled As Color = Color.Transparent
    Public Property TabCloseButtonBorderColor As Color = Color.Transparent
    Public Property TabCloseButtonBorderColorHot As Color = Color.Transparent
    Public Property TabCloseButtonBorderColorDisabled As Color = Color.Transparent

    Protected Overrides Sub OnBackColorChanged(e As EventArgs)
        MyBase.OnBackColorChanged(e)
        TabStrip.BackColor = BackColor
    End Sub

    Friend Sub AddPage(Page As TabPage)
        Dim Form As Form = Page.Form
        Form.TopLevel = False
        Form.FormBorderStyle = FormBorderStyle.None
        ' The caller pins the form's size to ClientArea; docking a form inside a control loops in
        ' Mono's window-state handling.
        Form.Location = Point.Empty
        ClientPanel.Controls.Add(Form)
        TabStrip.Controls.Add(Page)
        Form.Visible = False
        LayoutTabs()
    End Sub

    Friend Sub RemovePage(Page As TabPage)
        TabStrip.Controls.Remove(Page)
        ClientPanel.Controls.Remove(Page.Form)
        LayoutTabs()
    End Sub

    Friend Sub ShowPage(Page As TabPage)
        For Each Other In _TabPages
            If Other IsNot Page Then Other.Form.Visible = False
            Other.Invalidate()
        Next
        If Page IsNot Nothing Then
            Page.Form.Visible = True
            Page.Form.BringToFront()
        End If
        RaiseEvent TabChanged(Me)
    End Sub

    Friend Sub PaintBackground(Page As TabPage, e As TabPaintEventArgs)
        RaiseEvent TabPaintBackground(Page, e)
    End Sub

    ''' <summary>Places the tabs from the left, each as wide as its text within the limits.</summary>
    Friend Sub LayoutTabs()
        TabStrip.Height = TabTop + TabHeight
        Dim X As Integer = TabOffset
        For Each Page In _TabPages
            Page.SetBounds(X, TabTop, Page.PreferredTabWidth, TabHeight)
            X += Page.Width
        Next
        RaiseEvent TabsResized()
    End Sub

End Class

''' <summary>
''' The tabs of a TabControl in order; one is selected.
''' </summary>
Public Class TabPageCollection
    Implements IEnumerable(Of TabPage)

    Private ReadOnly Owner As TabControl
    Private ReadOnly Items As New List(Of TabPage)
    Private Selected As TabPage

    Friend Sub New(Owner As TabControl)
        Me.Owner = Owner
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return Items.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(Index As Integer) As TabPage
        Get
            Return Items(Index)
        End Get
    End Property

    Public ReadOnly Property SelectedTab As TabPage
        Get
            Return Selected
        End Get
    End Property

    Public ReadOnly Property SelectedIndex As Integer
        Get
            Return Items.IndexOf(Selected)
        End Get
    End Property

    ''' <summary>The position of a tab; setting it moves the tab.</summary>
    Public Property IndexOf(Page As TabPage) As Integer
        Get
            Return Items.IndexOf(Page)
        End Get
        Set(value As Integer)
            If Items.Remove(Page) Then
                Items.Insert(Math.Max(0, Math.Min(value, Items.Count)), Page)
                Owner.LayoutTabs()
            End If
        End Set
    End Property

    ''' <summary>Shows a form in a new tab at the end; the first tab is selected.</summary>
    Public Function Add(Form As Form) As TabPage
        Dim Page As New TabPage(Owner, Form)
        Items.Add(Page)
        Owner.AddPage(Page)
        If Selected Is Nothing Then SelectPage(Page)
        Return Page
    End Function

    Public Sub RemoveAt(Index As Integer)
        Remove(Items(Index))
    End Sub

    ''' <summary>Takes the tab away and closes its form; the next tab is selected.</summary>
    Public Sub Remove(Page As TabPage)
        Dim Index As Integer = Items.IndexOf(Page)
        If Index < 0 Then Return
        Items.RemoveAt(Index)
        Owner.RemovePage(Page)
        If Selected Is Page Then
            Selected = Nothing
            SelectPage(If(Items.Count > 0, Items(Math.Min(Index, Items.Count - 1)), Nothing))
        End If
        If Not Page.FormClosed Then Page.Form.Close()
        Page.Dispose()
    End Sub

    Friend Sub SelectPage(Page As TabPage)
        Selected = Page
        Owner.ShowPage(Page)
    End Sub

    Public Function GetEnumerator() As IEnumerator(Of TabPage) Implements IEnumerable(Of TabPage).GetEnumerator
        Return Items.ToList.GetEnumerator
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

End Class

''' <summary>
''' One tab: the form it shows, drawn with the form's icon and text.
''' </summary>
Public Class TabPage
    Inherits Control

    Private ReadOnly Owner As TabControl
    Private ReadOnly _Form As Form
    Private _Icon As Icon
    Private _CloseButtonEnabled As Boolean
    Private Hot, CloseHot As Boolean
    Friend FormClosed As Boolean

    Friend Sub New(Owner As TabControl, Form As Form)
        Me.Owner = Owner
        _Form = Form
        _Icon = Form.Icon
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
        AddHandler Form.TextChanged, Sub() Owner.LayoutTabs()
        AddHandler Form.FormClosed, Sub()
                                        FormClosed = True
                                        Owner.TabPages.Remove(Me)
                                    End Sub
    End Sub

    Public ReadOnly Property Form As Form
        Get
            Return _Form
        End Get
    End Property

    Public Property Icon As Icon
        Get
            Return _Icon
        End Get
        Set(value As Icon)
            _Icon = value
            Invalidate()
        End Set
    End Property

    Public Property CloseButtonEnabled As Boolean
        Get
            Return _CloseButtonEnabled
        End Get
        Set(value As Boolean)
            _CloseButtonEnabled = value
            Owner.LayoutTabs()
        End Set
    End Property

    ''' <summary>Makes this the selected tab.</summary>
    Public Shadows Sub [Select]()
        Owner.TabPages.SelectPage(Me)
    End Sub

    Private ReadOnly Property IsSelected As Boolean
        Get
            Return Owner.TabPages.SelectedTab Is Me
        End Get
    End Property

    Private ReadOnly Property CaptionFont As Font
        Get
            Dim Base As Font = If(Owner.CaptionFont, Owner.Font)
            If Owner.FontBoldOnSelect AndAlso IsSelected Then Return New Font(Base, FontStyle.Bold)
            Return Base
        End Get
    End Property

    Private ReadOnly Property CloseRect As Rectangle
        Get
            If Not _CloseButtonEnabled Then Return Rectangle.Empty
            Dim Size As Size = Owner.TabCloseButtonSize
            Return New Rectangle(Width - Size.Width - Owner.TabPadRight - 2, (Height - Size.Height) \ 2, Size.Width, Size.Height)
        End Get
    End Property

    Friend ReadOnly Property PreferredTabWidth As Integer
        Get
            Dim Text As Integer = TextRenderer.MeasureText(_Form.Text, CaptionFont).Width
            Dim Wanted As Integer = Owner.TabPadLeft + Owner.TabIconSize.Width + 4 + Text + 4 +
                If(_CloseButtonEnabled, Owner.TabCloseButtonSize.Width + 2, 0) + Owner.TabPadRight
            Return Math.Max(Owner.TabMinimumWidth, Math.Min(Owner.TabMaximumWidth, Wanted))
        End Get
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim G As Graphics = e.Graphics
        G.SmoothingMode = Owner.SmoothingMode
        Dim Args As New TabControl.TabPaintEventArgs(G, IsSelected, Hot, Width)
        Owner.PaintBackground(Me, Args)
        If Not Args.Handled Then
            Dim High As Color = If(Enabled, Owner.TabBackHighColor, Owner.TabBackHighColorDisabled)
            Dim Low As Color = If(Enabled, Owner.TabBackLowColor, Owner.TabBackLowColorDisabled)
            If IsSelected Then Low = High
            Using Fill As New LinearGradientBrush(ClientRectangle, High, Low, LinearGradientMode.Vertical)
                G.FillRectangle(Fill, ClientRectangle)
            End Using
            Using Border As New Pen(If(Enabled, Owner.BorderColor, Owner.BorderColorDisabled))
                G.DrawRectangle(Border, 0, 0, Width - 1, Height - 1)
            End Using
        End If
        Dim X As Integer = Owner.TabPadLeft
        If _Icon IsNot Nothing Then
            Dim Size As Size = Owner.TabIconSize
            G.DrawIcon(_Icon, New Rectangle(X, (Height - Size.Height) \ 2, Size.Width, Size.Height))
        End If
        X += Owner.TabIconSize.Width + 4
        Dim Close As Rectangle = CloseRect
        Dim TextRect As New Rectangle(X, 0, If(Close.IsEmpty, Width - Owner.TabPadRight, Close.Left) - X, Height)
        TextRenderer.DrawText(G, _Form.Text, CaptionFont, TextRect, If(Enabled, Owner.CaptionColor, Owner.ForeColorDisabled),
                              TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine)
        If Not Close.IsEmpty Then
            Dim Picture As Image = If(Not Enabled, Owner.TabCloseButtonImageDisabled, If(CloseHot, Owner.TabCloseButtonImageHot, Owner.TabCloseButtonImage))
            If Picture IsNot Nothing Then
                G.DrawImage(Picture, Close)
            Else
                Dim Fore As Color = If(Not Enabled, Owner.TabCloseButtonForeColorDisabled, If(CloseHot, Owner.TabCloseButtonForeColorHot, Owner.TabCloseButtonForeColor))
                Using Cross As New Pen(Fore, 2)
                    Dim R As Rectangle = Rectangle.Inflate(Close, -4, -4)
                    G.DrawLine(Cross, R.Left, R.Top, R.Right, R.Bottom)
                    G.DrawLine(Cross, R.Left, R.Bottom, R.Right, R.Top)
                End Using
            End If
        End If
    End Sub

    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        Dim NewCloseHot As Boolean = CloseRect.Contains(e.Location)
        If Not Hot Or NewCloseHot <> CloseHot Then
            Hot = True
            CloseHot = NewCloseHot
            Invalidate()
        End If
    End Sub

    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        MyBase.OnMouseLeave(e)
        Hot = False
        CloseHot = False
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        If e.Button <> MouseButtons.Left Then Return
        If CloseRect.Contains(e.Location) Then
            _Form.Close()
        Else
            [Select]()
        End If
    End Sub

End Class
