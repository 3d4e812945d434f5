' Lists saved auto-fill entries in a list view, filtered by typed text, with passwords masked or
' decrypted, and copies fields to the clipboard. FilterItems rebuilds all rows from
' AutoAction.AutoFills and keeps each entry in the row's Tag, which the show/hide toggle and the
' copy handlers read back. Whether passwords are masked depends only on whether btShowPass's
' caption starts with "Show".
Imports GarteFen.HelpViewer

Public Class EditAutoFillDlg
    Inherits HForm

    Private Sub btClear_Click(sender As Object, e As EventArgs) Handles btClear.Click
        txFilter.Text = ""
        FilterItems()
    End Sub

    Private Sub btDeletePass_Click(sender As Object, e As EventArgs) Handles btDeletePass.Click
        For Each LVI As ListViewItem In LVAuto.SelectedItems
            LVAuto.Items.Remove(LVI)
        Next
    End Sub

    Private Sub btShowPass_Click(sender As Object, e As EventArgs) Handles btShowPass.Click
        For Each LVI As ListViewItem In LVAuto.Items
            ' A caption starting with "Show" means passwords are hidden now, so this click reveals
            ' the decrypted text; the caption is flipped only after every row is updated.
            If btShowPass.Text.StartsWith("Show") Then
                LVI.SubItems(2).Text = Word(LVI.Tag)
            Else
                LVI.SubItems(2).Text = Pass(LVI.Tag)
            End If
        Next

        If btShowPass.Text.StartsWith("Show") Then
            btShowPass.Text = "Hide Passwords"
        Else
            btShowPass.Text = "Show Password"
        End If
    End Sub

    Private Sub CMAll_Click(sender As Object, e As EventArgs) Handles CMAll.Click
        If LVAuto.SelectedItems.Count = 0 Then Exit Sub
        ' Copies domain, user and decrypted password as one space-separated line.
        Dim Arg As String = "{0} {1} {2}"
        Dim Domain As String = SelectedItem.Text
        Dim User As String = SelectedItem.SubItems(1).Text
        Dim Auto As AutoAction.AutoFillStruct = SelectedItem.Tag
        Dim Pass As String = Word(Auto)
        Clipboard.SetText(String.Format(Arg, Domain, User, Pass))
    End Sub

    Private Sub CMDomain_Click(sender As Object, e As EventArgs) Handles CMDomain.Click
        If LVAuto.SelectedItems.Count = 0 Then Exit Sub
        Clipboard.SetText(SelectedItem.Text)
    End Sub

    Private Sub CMPass_Click(sender As Object, e As EventArgs) Handles CMPass.Click
        If LVAuto.SelectedItems.Count = 0 Then Exit Sub
        Dim Auto As AutoAction.AutoFillStruct = SelectedItem.Tag
        Dim Text As String = Word(Auto)
        If Not String.IsNullOrEmpty(Text) Then Clipboard.SetText(Text)
    End Sub

    Private Sub CMUser_Click(sender As Object, e As EventArgs) Handles CMUser.Click
        If LVAuto.SelectedItems.Count = 0 Then Exit Sub
        If Not String.IsNullOrEmpty(SelectedItem.SubItems(1).Text) Then Clipboard.SetText(SelectedItem.SubItems(1).Text)
    End Sub

    Private Sub DlgEditAuto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Column 0 takes the list width minus 300 pixels and the vertical scrollbar.
        LVAuto.Columns(0).Width = LVAuto.Width - 300 - SystemInformation.VerticalScrollBarWidth
        FilterItems()
    End Sub

    Private Sub FilterItems()
        LVAuto.Items.Clear()

        ' An empty filter matches every entry, because Contains("") is true.
        Dim filter As String = txFilter.Text.ToLower
        For Each e As AutoAction.AutoFillStruct In AutoAction.AutoFills
            If e.ToSearch.Contains(filter) Then  'Just show the filtered elements
                Dim LVI As ListViewItem = LVAuto.Items.Add(e.Action)
                LVI.Tag = e
                LVI.SubItems.Add(e.User.Value)

                If btShowPass.Text.StartsWith("Show") Then
                    LVI.SubItems.Add(Pass(LVI.Tag))
                Else
                    LVI.SubItems.Add(Word(LVI.Tag))
                End If
            End If
        Next
    End Sub

    Private Function Pass(Auto As AutoAction.AutoFillStruct) As String
        If Auto.Pass.Value > "" Then
            ' The mask length comes from the stored value, not the real password: a stored length
            ' of 10 gives 10/2-1 = 4 bullets.
            Return New String(ChrW(&H2022), Auto.Pass.Value.Length / 2 - 1)
        Else
            Return ""
        End If
    End Function

    Private ReadOnly Property SelectedItem As ListViewItem
        Get
            ' Throws when nothing is selected, which is why each copy handler first checks
            ' SelectedItems.Count.
            Return LVAuto.SelectedItems(0)
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the list once typing pauses rather than on every keystroke.
    ''' </summary>
    Private Sub txFilter_TypingStopped() Handles txFilter.TypingStopped
        FilterItems()
    End Sub


    Private Function Word(Auto As AutoAction.AutoFillStruct) As String
        Return SecurityMod.Decrypt(Auto.Pass.Value)
    End Function

End Class
