''' <summary>
''' Extends a text box with four features: a gray prompt shown while it is empty and unfocused, a
''' clear label kept in the right margin, a copy/cut/paste context menu, and a notification when
''' typing pauses. Text shadows the base property, so callers read an empty string rather than the
''' prompt, and the focus handlers swap the prompt in and out. Each edit while focused restarts the
''' Typing timer. TypingStopped then fires with False when the timer ticks, or with True when Enter
''' is pressed.
''' </summary>
Public Class InputBox
    Inherits TextBox

    Private Sub cmCopy_Click(sender As Object, e As EventArgs) Handles cmCopy.Click
        Copy()
    End Sub

    Private Sub cmCut_Click(sender As Object, e As EventArgs) Handles cmCut.Click
        Cut()
    End Sub

    Private Sub cMenu_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cMenu.Opening

        ' Updating the menu items is best effort: any error here, such as a failed clipboard
        ' query, is skipped so the menu still opens.
        On Error Resume Next
        cmCut.Enabled = SelectionLength <> 0
        cmCopy.Enabled = SelectionLength <> 0
        cmPaste.Enabled = Clipboard.ContainsText()
        cMenu.BringToFront()

    End Sub

    Private Sub cmPaste_Click(sender As Object, e As EventArgs) Handles cmPaste.Click
        MyBase.Paste()
    End Sub

    ''' <summary>
    ''' The pause, in the Typing timer's interval units, that must pass without an edit before
    ''' TypingStopped(False) is raised.
    ''' </summary>
    Public Property Delay As Integer
        Get
            Return Typing.Interval
        End Get
        Set(value As Integer)
            Typing.Interval = value
        End Set
    End Property


    Private Sub InputBox_BackColorChanged(sender As Object, e As EventArgs) Handles Me.BackColorChanged
        LblClear.BackColor = BackColor
    End Sub

    Private Sub InputBox_BorderStyleChanged(sender As Object, e As EventArgs) Handles Me.BorderStyleChanged
        LblClear.BorderStyle = BorderStyle
    End Sub

    Private Sub InputBox_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged
        LblClear.Enabled = Enabled
        LblClear.BackColor = If(Enabled, Color.White, Color.WhiteSmoke)
    End Sub

    Private Sub InputBox_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        ' Clearing the prompt raises TextChanged, which starts the timer, so stopping it
        ' afterwards keeps that change from being reported as typing.
        If Text = _Prompt Then
            Text = ""
            Typing.Stop()
        End If
        ForeColor = Drawing.Color.FromArgb(255, 30, 30, 60)
        Me.Focus()
    End Sub

    Private Sub InputBox_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If Focused AndAlso e.KeyCode = Keys.Enter Then
            Typing.Stop()
            RaiseEvent TypingStopped(True)
            ' Suppressing the key press keeps Enter out of the text once it has been reported.
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub InputBox_LostFocus(sender As Object, e As EventArgs) Handles Me.LostFocus
        If Text = "" Then Text = _Prompt : ForeColor = Drawing.Color.Gray
    End Sub

    Private Sub InputBox_ReadOnlyChanged(sender As Object, e As EventArgs) Handles Me.ReadOnlyChanged
        Enabled = Not [ReadOnly]
    End Sub

    Private Sub InputBox_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Increase the internal margin to allow the button to fit.
        If Not LblClear.Visible Then Exit Sub
        LblClear.Width = Height
        ' EM_SETMARGINS with 2 sets only the right margin, taken from the high word of the last
        ' argument. With Height 20 the label is 20 wide, and 20 << 16 = 1310720 reserves 20 pixels
        ' so text does not run under it.
        SendMessage(Handle, MESSAGES.EM_SETMARGINS, 2, LblClear.Width << 16)
    End Sub

    Private Sub InputBox_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        ' Restarting on every change debounces typing, so the timer only ticks once Delay passes
        ' without another edit.
        If Focused Then Typing.Stop() : Typing.Start()


    End Sub

    Private Sub LblClear_Click(sender As Object, e As EventArgs) Handles LblClear.Click
        Me.Focus()
        Me.Clear()

    End Sub


    Public Property Prompt As String
        Get
            Return _Prompt
        End Get
        Set(value As String)
            ' This is computed before _Prompt changes, because it must compare against the old
            ' prompt to know whether the old one is on display.
            Dim showing As Boolean = Not Focused AndAlso (MyBase.Text = "" OrElse MyBase.Text = _Prompt)
            _Prompt = value
            If showing Then MyBase.Text = value : ForeColor = Drawing.Color.Gray
        End Set
    End Property

    Private _Prompt As String

    Public Shadows Property Text As String
        Get

            ' Unfocused text equal to the prompt is the placeholder and reads as empty, so a user
            ' who typed exactly the prompt text also reads as empty once focus leaves.
            Return If(Focused Or Not MyBase.Text = _Prompt, MyBase.Text, "")
        End Get
        Set(value As String)
            ' Writing an empty string while unfocused puts the placeholder back instead.
            If Not Focused And value = "" Then
                MyBase.Text = _Prompt
                Return
            End If

            MyBase.Text = value
        End Set
    End Property

    Private Sub Typing_Disposed(sender As Object, e As EventArgs) Handles Typing.Disposed
        Typing.Enabled = False
    End Sub

    Private Sub Typing_Tick(sender As Object, e As EventArgs) Handles Typing.Tick
        ' Stopping first makes each pause raise the event once rather than on every interval.
        Typing.Stop()
        RaiseEvent TypingStopped(False)
    End Sub

    Public Event TypingStopped(Enter As Boolean)
End Class
