' Address bar hosted in a tool strip: a panel paints its own outline and holds an icon label and a
' borderless text box. Typing fills FindList from AutoUrlList and, if SuggestSearch is on, from a
' Google suggest request. ShowSuggestions turns that list into menu items. Men.Text holds the
' highlighted item's URL for Enter and Tab. Revert keeps the last text set from code, for Escape.
' Navigate fires on Enter or a menu click.
Imports System.Drawing.Drawing2D
Imports System.Xml.Serialization

Friend Class UrlTextbox
    Inherits ToolStripControlHost

    Friend SearchUrl As String
    Friend SuggestVisted As Boolean = True
    Friend SuggestSearch As Boolean = True
    Private Path As GraphicsPath
    Private BackBrush As SolidBrush = Brushes.White
    Public Event Navigate(Url As String)
    Public Event ImageClicked()
    Private Focusing As Boolean
    Private Revert As String
    Private CanSuggest As Boolean
    Private FindText As String
    Private FindList As List(Of AutoUrlItem)

    Public Overrides Property Text As String
        Get
            Return Txt.Text
        End Get
        Set(value As String)
            Txt.Text = value
            ' Storing Revert lets Escape return to this text and stops GetSuggestions from
            ' suggesting on it unchanged.
            Revert = value
            Men.Hide()
        End Set
    End Property

    Public Shadows Property BackColor As Color
        Get
            Return Txt.BackColor
        End Get
        Set(value As Color)
            Txt.BackColor = value
            If BackBrush IsNot Brushes.White Then BackBrush.Dispose()
            BackBrush = New SolidBrush(value)
            Pnl.Invalidate()
        End Set
    End Property

    Public Shadows Property ContextMenuStrip As ContextMenuStrip
        Get
            Return Txt.ContextMenuStrip
        End Get
        Set(value As ContextMenuStrip)
            Txt.ContextMenuStrip = value
        End Set
    End Property

    Private Sub GetSuggestions()
        ' Suggests only for non-empty text that differs from Revert.
        If Txt.Text > "" And Not Txt.Text = Revert Then
            FindText = Txt.Text.ToLower
            FindList = New List(Of AutoUrlItem)
            If SuggestSearch Then
                ' If a request is still running, no new one starts. When its reply belongs to an
                ' older FindText, the request is made again for the current FindText.
                If Not Web.IsBusy Then RequestSuggestions()
            Else
                GetUrlSuggestions(8)
                ShowSuggestions()
            End If
        Else
            Men.Hide()
        End If
    End Sub

    Private Sub RequestSuggestions()
        ' FindText is sent both as the escaped query and as the user state, so the completion
        ' handler can tell whether the reply is still current.
        Web.DownloadStringAsync(New Uri(String.Format("https://suggestqueries.google.com/complete/search?client=chrome&hl={0}&q={1}", SuggestLanguage, Uri.EscapeDataString(FindText))), FindText)
    End Sub

    Private Sub GetUrlSuggestions(Count As Integer)
        If SuggestVisted Then
            For Each Item As AutoUrlItem In AutoUrlList
                If Item.Search.Contains(FindText) Then
                    ' The check comes before Add, so the list stops at exactly Count. For example,
                    ' Count 5 with seven matches keeps the first five in AutoUrlList order.
                    If FindList.Count = Count Then Exit For
                    FindList.Add(Item)
                End If
            Next
        End If
    End Sub

    Public Overloads Property Image As Image
        Get
            Return Lbl.Image
        End Get
        Set(value As Image)
            Lbl.Image = value
        End Set
    End Property

    Private WithEvents Pnl As Panel
    Private WithEvents Lbl As Label
    Private WithEvents Txt As CSTextBox
    Private WithEvents Men As CSMenu
    Private WithEvents Web As Net.WebClient

    Private Sub Lbl_Click(sender As Object, e As EventArgs) Handles Lbl.Click
        RaiseEvent ImageClicked()
    End Sub

    Private Sub Men_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles Men.ItemClicked
        ' Item text is Title, a line feed, then Url with & doubled. The last line with && undone
        ' is the URL, so "Home\na&&b" gives "a&b".
        Txt.Text = e.ClickedItem.Text.Split(ControlChars.Lf).Last.Replace("&&", "&")
        RaiseEvent Navigate(Txt.Text)
    End Sub

    Public Sub New()
        MyBase.New(New Panel)
        Pnl = DirectCast(Me.Control, Panel)
        Lbl = New Label
        Txt = New CSTextBox
        Men = New CSMenu
        Web = New Net.WebClient

        AutoSize = False
        Pnl.Dock = DockStyle.Fill
        Pnl.Padding = New Padding(2)
        Lbl.Size = New Size(24, 24)
        Lbl.Dock = DockStyle.Left
        Lbl.BackColor = Color.Transparent
        Txt.BorderStyle = BorderStyle.None
        Txt.TabStop = False
        Txt.AcceptsTab = True
        Men.Renderer = AutoRender
        Men.ImageScalingSize = New Size(24, 24)
        Men.AutoSize = True

        Pnl.SuspendLayout()
        Pnl.Controls.Add(Txt)
        Pnl.Controls.Add(Lbl)
        Pnl.ResumeLayout()
    End Sub

    Private Sub Pnl_Paint(sender As Object, e As PaintEventArgs) Handles Pnl.Paint
        e.Graphics.SmoothingMode = SmoothingMode.HighQuality
        e.Graphics.FillPath(BackBrush, Path)
        e.Graphics.DrawPath(Pens.Gainsboro, Path)
    End Sub

    Private Sub Pnl_Resize(sender As Object, e As EventArgs) Handles Pnl.Resize
        Txt.Size = New Size(Pnl.Size.Width - Lbl.Width - 16, Txt.Height)
        ' Leaves 8 px after the label and 8 px at the right: a 300 px panel with the 24 px label
        ' gives a 260 px box at x 32.
        Txt.Location = New Point(Lbl.Width + 8, (Pnl.Size.Height - Txt.Height) / 2)
        Path = BorderPath(Pnl.Size)
        Men.MinimumSize = New Size(Pnl.Width - 2, 0)
        ' The menu is pinned to the panel width less 2 and closed, since its items were sized to
        ' the old width.
        Men.MaximumSize = Men.MinimumSize
        Men.Hide()
        Pnl.Invalidate()
    End Sub

    Private Sub SelectMenu(key As Keys)
        If Men.Visible Then
            Dim Count As Integer = Men.Items.Count - 1
            Dim Index As Integer = 0
            For Index = 0 To Count
                If Men.Items(Index).Selected Then Exit For
            Next

            If key = Keys.Down Then
                If Index >= Count Then
                    Index = 0
                Else
                    Index += 1
                End If
            ElseIf key = Keys.Up Then
                If Index > 0 Then
                    Index -= 1
                Else
                    Index = Count
                End If
            End If

            Men.Items(Index).Select()
            Men.Text = Men.Items(Index).Text.Split(ControlChars.Lf).Last.Replace("&&", "&")
        End If
    End Sub

    Private Sub ShowSuggestions()
        If FindList.Count = 0 Then
            Men.Hide()
        Else
            Men.SuspendLayout()
            Men.Items.Clear()
            For Each Item As AutoUrlItem In FindList
                ' Ampersands are doubled so they show literally rather than as mnemonics;
                ' ItemClicked and SelectMenu undo this.
                Dim Mnu As New ToolStripMenuItem(String.Format("{0}{1}{2}", Item.Title, vbLf, Item.Url).Replace("&", "&&"), Item.Icon)
                Mnu.AutoSize = False
                Mnu.Size = New Size(Men.Width - 1, 48)
                Men.Items.Add(Mnu)
            Next
            Men.Text = ""
            Men.ResumeLayout()
            Men.ShowMenu(Pnl.PointToScreen(New Point(0, Pnl.Height)))
        End If
    End Sub

    Private Sub Txt_FontChanged(sender As Object, e As EventArgs) Handles Txt.FontChanged
        Men.Font = Txt.Font
    End Sub

    Private Sub Txt_GotFocus(sender As Object, e As EventArgs) Handles Txt.GotFocus
        Txt.SelectAll()
        ' If a mouse press gave focus, the MouseDown that follows selects all again instead of
        ' leaving a caret.
        Focusing = Control.MouseButtons <> MouseButtons.None
    End Sub

    Private Sub Txt_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' A highlighted suggestion replaces the typed text before navigating. Tab below
                ' accepts it without navigating.
                If Men.Text > "" Then
                    Txt.Text = Men.Text
                    Men.Hide()
                End If
                RaiseEvent Navigate(Txt.Text)
                e.SuppressKeyPress = True
            Case Keys.Escape
                Txt.Text = Revert
                Txt.SelectAll()
                Men.Hide()
                e.SuppressKeyPress = True
            Case Keys.Tab
                If Men.Text > "" Then
                    Txt.Text = Men.Text
                    Txt.SelectAll()
                    Men.Hide()
                End If
                e.SuppressKeyPress = True
            Case Keys.Up, Keys.Down
                SelectMenu(e.KeyCode)
                e.SuppressKeyPress = True
        End Select
    End Sub

    Private Sub Txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt.KeyPress
        CanSuggest = True
    End Sub

    Private Sub Txt_KeyUp(sender As Object, e As KeyEventArgs) Handles Txt.KeyUp
        ' KeyPress comes before TextChanged and KeyUp after, so a typed character or Backspace
        ' enables suggestions for its own change, while text set from code does not.
        CanSuggest = e.KeyCode = Keys.Delete
    End Sub

    Private Sub Txt_LostFocus(sender As Object, e As EventArgs) Handles Txt.LostFocus
        Men.Hide()
    End Sub

    Private Sub Txt_MouseDown(sender As Object, e As MouseEventArgs) Handles Txt.MouseDown
        If Focusing Then
            Focusing = False
            Txt.SelectAll()
        End If
    End Sub

    Private Sub Txt_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles Txt.PreviewKeyDown
        ' Marks Tab and Escape as input keys so they reach KeyDown instead of moving focus.
        e.IsInputKey = e.KeyCode = Keys.Tab Or e.KeyCode = Keys.Escape
    End Sub

    Private Sub Txt_TextChanged(sender As Object, e As EventArgs) Handles Txt.TextChanged
        If CanSuggest Then GetSuggestions()
    End Sub

    Private Sub Web_DownloadStringCompleted(sender As Object, e As Net.DownloadStringCompletedEventArgs) Handles Web.DownloadStringCompleted
        Try
            ' A reply for older text is dropped and the request is made again, which catches up
            ' typing done while the client was busy.
            If Not FindText.Equals(e.UserState) Then
                RequestSuggestions()
                Exit Sub
            End If
            If e.Error Is Nothing Then
                ' The reply is wrapped under "words": ["ab",["abc"]] becomes
                ' {words:["ab",["abc"]]}, and its second element is read as the terms. If parsing
                ' fails, up to 8 visited URLs are used. Otherwise at most 5 come first and search
                ' terms fill up to 8.
                Dim Json = FromJson(String.Format("{{words:{0}}}", e.Result))
                If Json Is Nothing Then
                    GetUrlSuggestions(8)
                Else
                    GetUrlSuggestions(5)
                    For Each Item As String In Json("words")(1)
                        If FindList.Count = 8 Then Exit For
                        Dim Aut As New AutoUrlItem
                        Aut.Title = Item
                        If SearchUrl > "" Then
                            ' "{0}" in SearchUrl takes the escaped term, with spaces written as "+".
                            Aut.Url = SearchUrl.Replace("{0}", Uri.EscapeDataString(Item).Replace("%20", "+"))
                        Else
                            Aut.Url = ""
                        End If
                        Aut.Icon = My.Resources.search_24
                        FindList.Add(Aut)
                    Next
                End If
                ShowSuggestions()
            End If
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    Private Sub Men_VisibleChanged(sender As Object, e As EventArgs) Handles Men.VisibleChanged
        ' Clears the pick whenever the menu opens or closes, so Enter or Tab after a hide does not
        ' reuse it.
        Men.Text = ""
    End Sub
End Class
