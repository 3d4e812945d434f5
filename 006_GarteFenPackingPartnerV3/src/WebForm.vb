' Hosts a DOMView browser control in a form and connects its context menus to browser, clipboard
' and address-bar actions. When the browser asks for a context menu, the handler picks the edit
' menu or the general menu, sets which items are usable from the clicked element, and stores that
' element's link in spOpen.Tag. The link handlers read that tag later, so they act on the link
' from the most recent context-menu request. Title and favicon changes are copied onto the form's
' caption and icon.
Imports System.ComponentModel
Imports DOMView2
Imports DOMView2.Helpers
Imports DOMView2.Globals

Public Class WebForm
    Private Sub BackMenu_Click(sender As Object, e As EventArgs) Handles BackMenu.Click
        WebView.GoBack()
    End Sub

    Private Sub CopyPageMenu_Click(sender As Object, e As EventArgs) Handles CopyPageMenu.Click
        WebView.EditCopy()
    End Sub

    Private Sub CopyUrlMenu_Click(sender As Object, e As EventArgs) Handles CopyUrlMenu.Click
        ' Copies the link saved by the last context-menu request. The item is hidden when that
        ' request had no link.
        Clipboard.SetText(spOpen.Tag)
    End Sub

    Private Sub EditMenu_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles EditMenu.ItemClicked
        ' Items are matched by their visible text, so renaming a menu item's Text stops its action
        ' from running.
        Select Case e.ClickedItem.Text
            Case "Cut" : WebView.EditCut()
            Case "Copy" : WebView.EditCopy()
            Case "Paste" : WebView.EditPaste()
        End Select
    End Sub

    Private Sub ForwardMenu_Click(sender As Object, e As EventArgs) Handles ForwardMenu.Click
        WebView.GoForward()
    End Sub

    Private Sub OpenDefMenu_Click(sender As Object, e As EventArgs) Handles OpenDefMenu.Click
        Dim Link As Uri = Nothing
        ' Only absolute http or https addresses reach Process.Start, which opens them in the
        ' system's default handler. Any other tag, including one that does not parse, does
        ' nothing.
        If Uri.TryCreate(CStr(spOpen.Tag), UriKind.Absolute, Link) AndAlso
           (Link.Scheme = Uri.UriSchemeHttp OrElse Link.Scheme = Uri.UriSchemeHttps) Then
            Process.Start(Link.AbsoluteUri)
        End If
    End Sub

    Private Sub OpenTabMenu_Click(sender As Object, e As EventArgs)
        BrowseTab.TabBar.CreateTab(spOpen.Tag, True)
    End Sub

    Private Sub OpenUrlMenu_Click(sender As Object, e As EventArgs) Handles OpenUrlMenu.Click
        WebView.Navigate(spOpen.Tag)
    End Sub

    Private Sub RefreshMenu_Click(sender As Object, e As EventArgs) Handles RefreshMenu.Click
        WebView.Reload()
    End Sub

    Private Sub SelectAllMenu_Click(sender As Object, e As EventArgs) Handles SelectAllMenu.Click
        WebView.EditSelectAll()
    End Sub

    Private Sub UrlMenu_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles UrlMenu.ItemClicked
        Select Case e.ClickedItem.Text
            Case "Cut" : NavStrip.UrlCut()
            Case "Copy" : NavStrip.UrlCopy()
            Case "Paste" : NavStrip.UrlPaste()
        End Select
    End Sub

    Private Sub UrlMenu_Opening(sender As Object, e As CancelEventArgs) Handles UrlMenu.Opening
        ' These states are set again each time the menu opens, so they follow the current
        ' selection and clipboard.
        UrlCut.Enabled = NavStrip.UrlIsSelected
        UrlCopy.Enabled = NavStrip.UrlIsSelected
        UrlPaste.Enabled = Clipboard.ContainsText()
    End Sub

    Private Sub WebForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        WebView.AutoFillEnabled = True
    End Sub

    Private Sub WebView_ContextMenuRequested(Sender As DOMView, ByRef e As ContextMenuArgs) Handles WebView.ContextMenuRequested
        With e.Target
            If .IsEditable Then
                WebView.ContextMenuStrip = EditMenu
                CutMenu.Enabled = .HasSelection
                CopyMenu.Enabled = .HasSelection
                ' The string comparison is true only for non-empty clipboard text, so Paste stays
                ' disabled when there is nothing to paste.
                PasteMenu.Enabled = Clipboard.GetText() > ""
            Else
                WebView.ContextMenuStrip = ContMenu
                Dim HasLinkUri As Boolean = .HasLinkUri
                OpenUrlMenu.Visible = HasLinkUri
                OpenDefMenu.Visible = HasLinkUri
                CopyUrlMenu.Visible = HasLinkUri
                spOpen.Visible = HasLinkUri
                ' The link is saved on every non-editable request and replaces the previous one.
                ' The Open, Copy link and new-tab handlers all read it from here.
                spOpen.Tag = .LinkUri
                BackMenu.Enabled = WebView.CanGoBack
                ForwardMenu.Enabled = WebView.CanGoForward
                CopyPageMenu.Enabled = .HasSelection
            End If
            ' The menu opens at the current mouse position, not at coordinates taken from the
            ' event.
            WebView.ContextMenuStrip.Show(Cursor.Position)
        End With
        e.Handled = True
    End Sub

    Private Sub WebView_FaviconChanged(Sender As DOMView, FavImage As Image) Handles WebView.FaviconChanged
        ' Builds the icon from the control's FavIcon property rather than from the image passed
        ' in.
        Icon = ImageToIcon(WebView.FavIcon)
    End Sub

    Private Sub WebView_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles WebView.PreviewKeyDown
        If e.KeyCode = Keys.F1 Then
            ' F1 inside the browser raises the form's help request with a fixed point of (0,0)
            ' instead of the mouse position.
            OnHelpRequested(New HelpEventArgs(New Point(0, 0)))
        End If
    End Sub

    Private Sub WebView_TitleChanged(Browser As DOMView, Title As String) Handles WebView.TitleChanged
        Text = Title
    End Sub
End Class
