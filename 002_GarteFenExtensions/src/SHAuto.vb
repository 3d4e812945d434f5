Public Class SHAuto

    Public Event AutoItemSelected()

    Private AutoWord As String

    Public Property MinusEndsAuto As Boolean = True

    ''' <summary>
    ''' Starts a list for the typed Word.
    ''' </summary>
    Public Sub AddAuto(ByVal List() As String, ByVal Word As String)
        AutoWord = If(Word, "").ToLower
        lbAuto.Items.Clear()
        AddAuto(List)
    End Sub

    ''' <summary>
    ''' Adds items to the list started last, for its word (006 ScintillaEdit adds its lists so).
    ''' </summary>
    Public Sub AddAuto(ByVal List() As String)
        With lbAuto
            .BeginUpdate()
            .Items.AddRange(List)
            ' The item that is the word, else the first that starts with it; -1 (none) when no
            ' item starts with the word.
            Dim Exact As Integer = .FindStringExact(AutoWord)
            .SelectedIndex = If(Exact >= 0, Exact, .FindString(AutoWord))
            .EndUpdate()
        End With
    End Sub

    Private Sub InsertAutoText(ByVal Force As Boolean)
        ' And binds tighter than Or, so Force raises the event even when the highlighted entry
        ' differs from the typed word; otherwise the entry must equal the typed word, ignoring
        ' case.
        If lbAuto.Text > "" AndAlso lbAuto.Text.ToLower = AutoWord Or Force Then
            RaiseEvent AutoItemSelected()
        End If
        AutoWord = ""
        Me.Hide()
    End Sub

    Public Sub Keydown(ByRef e As KeyEventArgs)
        If Me.Visible Then
            Select Case e.KeyCode
                Case Keys.Up
                    If lbAuto.SelectedIndex > 0 Then lbAuto.SelectedIndex -= 1
                    e.Handled = True : Exit Sub
                Case Keys.Down
                    If lbAuto.SelectedIndex < lbAuto.Items.Count - 1 Then lbAuto.SelectedIndex += 1
                    e.Handled = True : Exit Sub
                Case Keys.PageUp
                    ' With ten items of height 15, the height is 155, so Jump is 10.
                    Dim Jump = CInt(lbAuto.Height / lbAuto.ItemHeight)
                    If lbAuto.SelectedIndex > Jump Then lbAuto.SelectedIndex -= Jump Else lbAuto.SelectedIndex = 0
                    e.Handled = True : Exit Sub
                Case Keys.PageDown
                    Dim Jump = CInt(lbAuto.Height / lbAuto.ItemHeight)
                    If lbAuto.SelectedIndex < lbAuto.Items.Count - Jump Then lbAuto.SelectedIndex += Jump Else lbAuto.SelectedIndex = lbAuto.Items.Count - 1
                    e.Handled = True : Exit Sub
                Case Keys.Escape 'Hide
                    Me.Hide() : e.Handled = True
                    Exit Sub
                ' Enter and Space are not marked handled, so the editor still receives them after
                ' insertion.
                Case Keys.Enter, Keys.Space
                    InsertAutoText(True)
                    Exit Sub
                Case Keys.Tab
                    InsertAutoText(True)
                    e.Handled = True : e.SuppressKeyPress = True
                    Exit Sub
                Case Keys.Oemcomma, Keys.OemPeriod, Keys.Oemplus 'Insert
                    InsertAutoText(False)
                    Exit Sub
                Case Keys.OemMinus 'Insert on everything except it has to be typed for insert, so we ignore underscore.
                    If e.Shift = False And MinusEndsAuto Then    'Insert
                        InsertAutoText(False)
                    End If
                    Exit Sub
                Case Keys.D0 To Keys.D9  'Numbers except they have to be typed, so we ignore them.
                    If e.Shift = True Then    'Insert
                        InsertAutoText(False)
                    End If
                    Exit Sub
            End Select
        End If
    End Sub

    ''' <summary>
    ''' A click raises the event without checking the typed word and without hiding.
    ''' </summary>
    Private Sub lbAuto_Click(sender As Object, e As EventArgs) Handles lbAuto.Click
        RaiseEvent AutoItemSelected()
    End Sub


    Public Sub ShowAuto(Pt As Point, High As Integer)
        If lbAuto.Items.Count Then
            Dim RowHeight = lbAuto.ItemHeight
            Dim Rows = If(lbAuto.Items.Count < 10, lbAuto.Items.Count, 10)
            lbAuto.Size = New Size(200, 5 + RowHeight * Rows)
            Me.Location = Pt
            ' If the popup would run past the screen's bottom, it moves above the caret by its own
            ' height plus High.
            If Screen.GetBounds(Pt).Bottom < Pt.Y + Me.Height Then Me.Top -= (Me.Height + High)
            Interop.ShowWindow(Me.Handle, Interop.ShowWindowCommands.ShowNA)
        Else
            Me.Hide()
        End If
    End Sub

End Class
