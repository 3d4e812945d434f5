''' <summary>
''' Back, forward and reload buttons and an address box for a DOMView. Text that is no address is
''' searched for through the view's SearchUrl. The bar adds its own items after those the
''' designer gave it.
''' </summary>
Public Class DVAddressBar
    Inherits ToolStrip

    Private WithEvents BackButton As New ToolStripButton("◀") With {.ToolTipText = "Back", .Enabled = False}
    Private WithEvents ForwardButton As New ToolStripButton("▶") With {.ToolTipText = "Forward", .Enabled = False}
    Private WithEvents ReloadButton As New ToolStripButton("⟳") With {.ToolTipText = "Reload"}
    Private WithEvents AddressBox As New SpringTextBox With {.AutoCompleteSource = AutoCompleteSource.CustomSource}
    Private _Browser As DOMView
    Private _ShowVisitedSuggestions As Boolean

    ''' <summary>
    ''' Addresses visited in any view, offered while typing when ShowVisitedSuggestions is set.
    ''' </summary>
    Private Shared ReadOnly Visited As New AutoCompleteStringCollection

    Public Property ShowSearchSuggestions As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    Public Property Browser As DOMView
        Get
            Return _Browser
        End Get
        Set(value As DOMView)
            If _Browser IsNot Nothing Then
                RemoveHandler _Browser.SourceChanged, AddressOf Browser_SourceChanged
                RemoveHandler _Browser.NavigationCompleted, AddressOf Browser_NavigationCompleted
            End If
            _Browser = value
            If _Browser IsNot Nothing Then
                AddHandler _Browser.SourceChanged, AddressOf Browser_SourceChanged
                AddHandler _Browser.NavigationCompleted, AddressOf Browser_NavigationCompleted
            End If
            ShowState()
        End Set
    End Property

    Public Property AddressEnabled As Boolean
        Get
            Return AddressBox.Enabled
        End Get
        Set(value As Boolean)
            AddressBox.Enabled = value
        End Set
    End Property

    Public Property ShowVisitedSuggestions As Boolean
        Get
            Return _ShowVisitedSuggestions
        End Get
        Set(value As Boolean)
            _ShowVisitedSuggestions = value
            AddressBox.AutoCompleteCustomSource = Visited
            AddressBox.AutoCompleteMode = If(value, AutoCompleteMode.SuggestAppend, AutoCompleteMode.None)
        End Set
    End Property

    Public Property UrlContextMenuStrip As ContextMenuStrip
        Get
            Return AddressBox.TextBox.ContextMenuStrip
        End Get
        Set(value As ContextMenuStrip)
            AddressBox.TextBox.ContextMenuStrip = value
        End Set
    End Property

    Public ReadOnly Property UrlIsSelected As Boolean
        Get
            Return AddressBox.SelectionLength > 0
        End Get
    End Property

    Public Sub UrlCut()
        AddressBox.Cut()
    End Sub

    Public Sub UrlCopy()
        AddressBox.Copy()
    End Sub

    Public Sub UrlPaste()
        AddressBox.Paste()
    End Sub

    Public Sub UrlSelectAll()
        AddressBox.SelectAll()
    End Sub

    Public Sub UrlClear()
        AddressBox.Clear()
    End Sub

    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
        If Not Items.Contains(AddressBox) Then
            Items.AddRange({BackButton, ForwardButton, ReloadButton, AddressBox})
        End If
    End Sub

    Private Sub ShowState()
        AddressBox.Text = If(_Browser Is Nothing, "", _Browser.Address)
        BackButton.Enabled = _Browser IsNot Nothing AndAlso _Browser.CanGoBack
        ForwardButton.Enabled = _Browser IsNot Nothing AndAlso _Browser.CanGoForward
    End Sub

    Private Sub Browser_SourceChanged(Sender As DOMView, Url As String)
        If Not AddressBox.Focused Then AddressBox.Text = Url
    End Sub

    Private Sub Browser_NavigationCompleted(Sender As DOMView)
        ShowState()
        If Not Visited.Contains(Sender.Address) Then Visited.Add(Sender.Address)
    End Sub

    Private Sub AddressBox_KeyDown(sender As Object, e As KeyEventArgs) Handles AddressBox.KeyDown
        If e.KeyCode = Keys.Enter AndAlso _Browser IsNot Nothing Then
            e.SuppressKeyPress = True
            _Browser.Navigate(ToAddress(AddressBox.Text.Trim))
        End If
    End Sub

    ''' <summary>
    ''' An absolute address as it is; a host name such as "example.com/page" over https; any other
    ''' text as a search.
    ''' </summary>
    Private Function ToAddress(Text As String) As String
        Dim Target As Uri = Nothing
        If Text.Contains(":") AndAlso Uri.TryCreate(Text, UriKind.Absolute, Target) Then Return Text
        If Text.Contains(".") AndAlso Not Text.Contains(" ") Then Return $"https://{Text}"
        Return String.Format(_Browser.SearchUrl, Uri.EscapeDataString(Text))
    End Function

    ''' <summary>
    ''' The address box, taking the width the other items leave.
    ''' </summary>
    Private Class SpringTextBox
        Inherits ToolStripTextBox

        Public Overrides Function GetPreferredSize(constrainingSize As Size) As Size
            Dim Preferred = MyBase.GetPreferredSize(constrainingSize)
            If Owner Is Nothing OrElse IsOnOverflow Then Return Preferred
            Dim Width = Owner.DisplayRectangle.Width - Margin.Horizontal
            For Each Item As ToolStripItem In Owner.Items
                If Item IsNot Me AndAlso Item.Available AndAlso Not Item.IsOnOverflow Then Width -= Item.Width + Item.Margin.Horizontal
            Next
            Return New Size(Math.Max(Width, 50), Preferred.Height)
        End Function
    End Class

    Private Sub BackButton_Click(sender As Object, e As EventArgs) Handles BackButton.Click
        _Browser?.GoBack()
    End Sub

    Private Sub ForwardButton_Click(sender As Object, e As EventArgs) Handles ForwardButton.Click
        _Browser?.GoForward()
    End Sub

    Private Sub ReloadButton_Click(sender As Object, e As EventArgs) Handles ReloadButton.Click
        _Browser?.Reload()
    End Sub

End Class
