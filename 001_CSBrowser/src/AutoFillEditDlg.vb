''' <summary>
''' Lets the user browse, filter, reveal, copy and delete saved auto-fill logins held in
''' Utilities.AutoFillList. FilterItems rebuilds the list view from that list and tags each row with
''' its item, so the show/hide, clipboard and delete handlers read the item rather than the row
''' text. Deletions collect in Deleted and their rows vanish at once, but the shared list changes
''' only when OK is clicked. The show/hide button's caption doubles as the display state: a caption
''' starting with "Show" means passwords are currently masked.
''' </summary>
Public Class AutoFillEditDlg
    ' The logins deleted here; OK takes them out of Utilities.AutoFillList.
    Private Deleted As New List(Of Structures.AutoFillItem)

    Private Sub btClear_Click(sender As Object, e As EventArgs)
        txFilter.Text = ""
        FilterItems()
    End Sub

    Private Sub btDeletePass_Click(sender As Object, e As EventArgs) Handles btDeletePass.Click
        ' Each selected row's item is queued in Deleted before its row is removed, so a later
        ' filter rebuild keeps it hidden.
        For Each Item As ListViewItem In LVAuto.SelectedItems
            Deleted.Add(Item.Tag)
            LVAuto.Items.Remove(Item)
        Next
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Items are matched against Deleted with Contains, so only entries equal to a deleted one
        ' are dropped; closing the dialog any other way leaves the shared list as it was.
        Utilities.AutoFillList.RemoveAll(AddressOf Deleted.Contains)
    End Sub

    Private Sub btShowPass_Click(sender As Object, e As EventArgs) Handles btShowPass.Click
        For Each Item As ListViewItem In LVAuto.Items
            ' The caption is read before it flips below, so "Show" here means rows go from masked
            ' to plain text.
            If btShowPass.Text.StartsWith("Show") Then
                Item.SubItems(2).Text = Word(Item.Tag)
            Else
                Item.SubItems(2).Text = Pass(Item.Tag)
            End If
        Next
        If btShowPass.Text.StartsWith("Show") Then
            btShowPass.Text = "Hide Passwords"
        Else
            btShowPass.Text = "Show Passwords"
        End If
    End Sub

    Private Sub CMAll_Click(sender As Object, e As EventArgs) Handles CMAll.Click
        ' Copies domain, user and real password separated by single spaces, even while the grid
        ' shows bullets.
        Clipboard.SetText(String.Format("{0} {1} {2}", SelectedItem.Text, SelectedItem.SubItems(1).Text, Word(SelectedItem.Tag)))
    End Sub

    Private Sub CMDomain_Click(sender As Object, e As EventArgs) Handles CMDomain.Click
        Clipboard.SetText(SelectedItem.Text)
    End Sub


    Private Sub CMPass_Click(sender As Object, e As EventArgs) Handles CMPass.Click
        Clipboard.SetText(Word(SelectedItem.Tag))
    End Sub
    Private Sub CMUser_Click(sender As Object, e As EventArgs) Handles CMUser.Click
        Clipboard.SetText(SelectedItem.SubItems(1).Text)
    End Sub


    Private Sub DlgEditAuto_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Example: an 800-pixel list with a 17-pixel scroll bar gives the first column 483 pixels.
        LVAuto.Columns(0).Width = LVAuto.Width - 300 - SystemInformation.VerticalScrollBarWidth
        FilterItems()
    End Sub
    Private Sub FilterItems() Handles txFilter.TextChanged
        ' Rows are always rebuilt from Utilities.AutoFillList, less the logins deleted here; an
        ' empty filter matches every item.
        LVAuto.Items.Clear()
        Dim Filter As String = txFilter.Text.ToLower
        For Each Item As Structures.AutoFillItem In Utilities.AutoFillList
            ' The match is case-insensitive against the item's ToString, so the filter "Mail"
            ' matches text containing "mail".
            If Item.ToString.ToLower.Contains(Filter) AndAlso Not Deleted.Contains(Item) Then
                With LVAuto.Items.Add(Item.Domain)
                    .Tag = Item
                    .SubItems.Add(Item.UserValue)
                    If btShowPass.Text.StartsWith("Show") Then
                        .SubItems.Add(Pass(.Tag))
                    Else
                        .SubItems.Add(Word(.Tag))
                    End If
                End With
            End If
        Next
    End Sub

    Private Function Pass(Auto As Structures.AutoFillItem) As String
        ' Masks with one bullet per character, so "abc" shows as "•••"; an empty password gives an
        ' empty cell.
        If Auto.PassValue > "" Then
            Return New String("•"c, Auto.PassValue.Length)
        Else
            Return ""
        End If
    End Function

    Private ReadOnly Property SelectedItem As ListViewItem
        Get
            ' Needs at least one selected row; with several selected, the context-menu copies use
            ' the first.
            Return LVAuto.SelectedItems(0)
        End Get
    End Property

    Private Function Word(Auto As Structures.AutoFillItem) As String
        Return GetPassword(Auto)
    End Function

End Class
