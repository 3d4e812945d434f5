''' <summary>
''' A tool-strip drop-down button whose drop-down is its own context menu and whose Text shows the
''' chosen item. Clicks and SelectItemExact copy an item's text into Text. Opening the menu selects
''' the item that matches Text and fixes the menu to the button's width. Each added item is sized to
''' that width.
''' </summary>
Public Class TSDropMenu
Inherits ToolStripDropDownButton

Private WithEvents Menu As ContextMenuStrip

Public Sub New()
    MyBase.New
    Menu = New ContextMenuStrip
    DropDown = Menu
    Menu.RenderMode = ToolStripRenderMode.ManagerRenderMode
    Menu.ShowImageMargin = False
    Menu.ShowCheckMargin = False
    Menu.Font = Font
End Sub

''' <summary>
''' Items are matched with =, and the first match wins; with no match, neither the selection nor
''' Text changes.
''' </summary>
Public Sub SelectItemExact(Name As String)
    For Each i As ToolStripItem In Menu.Items
        If i.Text = Name Then
            i.Select()
            Text = i.Text
            Exit For
        End If
    Next
End Sub

Private Sub TSDropMenu_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles Me.DropDownItemClicked
    e.ClickedItem.Select()
    Text = e.ClickedItem.Text
End Sub

Private Sub Menu_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles Menu.ItemClicked
    ' Mono raises DropDownItemClicked only for a drop-down the button made itself, not for this
    ' menu set in its place, so the menu's clicks are handed on there (Windows raises it already).
    If Not OnWindows Then OnDropDownItemClicked(e)
End Sub

Private Sub TSDropMenu_DropDownOpening(sender As Object, e As EventArgs) Handles Me.DropDownOpening
    For Each i As ToolStripItem In Menu.Items
        If i.Text = Text Then
            i.Select()
            Exit For
        End If
    Next
    ' Equal minimum and maximum widths pin the menu to the button's width, while a height of 0
    ' leaves the height unbounded.
    Menu.MaximumSize = New Size(Width, 0)
    Menu.MinimumSize = New Size(Width, 0)
    Menu.Renderer = Owner.Renderer
End Sub

Private Sub TSDropMenu_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged
    ' Height is pinned to 26 each time the button is moved.
    Height = 26
End Sub

Private Sub Menu_ItemAdded(sender As Object, e As ToolStripItemEventArgs) Handles Menu.ItemAdded
    e.Item.DisplayStyle = ToolStripItemDisplayStyle.Text
    e.Item.AutoSize = False
    e.Item.Height = 20
    ' Items take the button's width, less one pixel, as it is when they are added; nothing here
    ' resizes them if the button's width changes later.
    e.Item.Width = Width - 1
End Sub

End Class
