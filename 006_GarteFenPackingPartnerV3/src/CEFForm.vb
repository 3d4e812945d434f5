' Hosts a DOMView browser control in a Windows Forms window, links a navigation strip to it on
' load, and picks one of two context menus for each right-click. The DOM context menu handler
' chooses the edit menu or the page menu and sets which of its items are enabled or visible from
' the click's edit flags, link, selection and history. The menu click handlers then act on the
' view. The link's URL travels to the copy handler in the menu item's Tag, so copying depends on
' the context menu handler having run first.
Imports CSBrowser
Imports CSBrowser.Structures

Public Class CEFForm

    Private Sub BackMenu_Click(sender As Object, e As EventArgs) Handles BackMenu.Click
        CefView.GoBack()
    End Sub

    Private Sub CEFForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        NavStrip.UrlContextMenuStrip = Visual.TxtMenu
        NavStrip.SetBrowser(CefView)
        CefView.AutoFillEnabled = True
        CefView.AutoLoginEnabled = False

    End Sub

    Private Sub CefView_DOMContextMenu(Sender As DOMView, ByRef e As CSContextMenuArgs) Handles CefView.DOMContextMenu

        If e.IsTextEdit Then

            ' The strip is assigned on each click, so the one control shows the edit menu only
            ' over editable text.
            CefView.ContextMenuStrip = EditMenu

            ' EditState holds bit flags: And isolates one flag and CBool treats any nonzero result
            ' as True, so a state with only CanCopy set enables Copy and disables Cut and Paste.
            CutMenu.Enabled = CBool(e.EditState And Enums.ContextEditState.CanCut)
            CopyMenu.Enabled = CBool(e.EditState And Enums.ContextEditState.CanCopy)
            PasteMenu.Enabled = CBool(e.EditState And Enums.ContextEditState.CanPaste)

        Else

            CefView.ContextMenuStrip = ContMenu

            ' Hidden when no link was under the cursor.
            CopyUrlMenu.Visible = (e.LinkUrl > "")
            CopyUrlMenu.Tag = e.LinkUrl
            BackMenu.Enabled = CefView.CanGoBack
            ForwardMenu.Enabled = CefView.CanGoForward
            CopyPageMenu.Enabled = (e.SelectedText > "")

        End If

    End Sub

    Private Sub CefView_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles CefView.PreviewKeyDown
        If e.KeyCode = Keys.F1 Then
            ' Raises the form's help request as if from the point (0, 0).
            OnHelpRequested(New HelpEventArgs(New Point(0, 0)))
        End If

    End Sub


    Private Sub CefView_TitleChanged(Browser As DOMView, Title As String) Handles CefView.TitleChanged

        Text = Title

    End Sub

    Private Sub CopyMenu_Click(sender As Object, e As EventArgs) Handles CopyMenu.Click
        CefView.EditCopy()
    End Sub

    Private Sub CopyPageMenu_Click(sender As Object, e As EventArgs) Handles CopyPageMenu.Click
        CefView.EditCopy()
    End Sub

    Private Sub CopyUrlMenu_Click(sender As Object, e As EventArgs) Handles CopyUrlMenu.Click
        ' Uses the URL stored in the Tag by CefView_DOMContextMenu.
        Clipboard.SetText(CopyUrlMenu.Tag)
    End Sub

    Private Sub CutMenu_Click(sender As Object, e As EventArgs) Handles CutMenu.Click
        CefView.EditCut()
    End Sub

    Private Sub ForwardMenu_Click(sender As Object, e As EventArgs) Handles ForwardMenu.Click
        CefView.GoForward()
    End Sub

    Private Sub PasteMenu_Click(sender As Object, e As EventArgs) Handles PasteMenu.Click
        CefView.EditPaste()
    End Sub

    Private Sub RefreshMenu_Click(sender As Object, e As EventArgs) Handles RefreshMenu.Click
        CefView.Reload(True)

    End Sub

    Private Sub SelectAllMenu_Click(sender As Object, e As EventArgs) Handles SelectAllMenu.Click
        CefView.EditSelectAll()
    End Sub

End Class
