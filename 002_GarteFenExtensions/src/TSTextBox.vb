''' <summary>
''' Gives a tool strip text box the same gray prompt, copy/cut/paste menu and typing-pause
''' notification as InputBox, plus a property to show or hide the clear label. Text overloads the
''' base property so that an unfocused prompt reads as empty. Edits while focused restart the Typing
''' timer. TypingStopped fires on the timer's tick or on Enter, but it carries no argument here, so
''' listeners cannot tell the two causes apart.
''' </summary>
Public Class TSTextBox
    Inherits ToolStripTextBox

    Private Sub cmCopy_Click(sender As Object, e As EventArgs) Handles cmCopy.Click
        Copy()
    End Sub

    Private Sub cmCut_Click(sender As Object, e As EventArgs) Handles cmCut.Click
        Cut()
    End Sub

    Private Sub cMenu_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cMenu.Opening

        ' Any error while updating the items, such as a failing clipboard query, is skipped so the
        ' menu still opens.
        On Error Resume Next
        cmCut.Enabled = SelectionLength <> 0
        cmCopy.Enabled = SelectionLength <> 0
        cmPaste.Enabled = Clipboard.ContainsText()
        cMenu.BringToFront()

    End Sub

    Private Sub cmPaste_Click(sender As Object, e As EventArgs) Handles cmPaste.Click
        Paste()
    End Sub

    Public Property Delay As Integer
        Get
            Return Typing.Interval
        End Get
        Set(value As Integer)
            Typing.Interval = value
        End Set
    End Property

    Public Property Prompt As String
        Get
            Return _prompt
        End Get
        Set(value As String)
            ' Text here is the overloaded getter, which reads a displayed prompt as empty. Showing
            ' is therefore true for an empty box and for one showing the old prompt, and it must
            ' be taken before _prompt changes.
            Dim Showing As Boolean = Not Focused AndAlso Text = ""
            _prompt = value
            If Showing Then MyBase.Text = value : ForeColor = Drawing.Color.Gray
        End Set
    End Property

    Private _prompt As String

    Public Overloads Property Text As String
        Get

            ' Unfocused text matching the prompt is the placeholder and reads as empty.
            Return If(Focused Or MyBase.Text <> _prompt, MyBase.Text, "")
        End Get
        Set(value As String)
            If Not Focused And value = "" Then
                MyBase.Text = _prompt
                Return
            End If
            MyBase.Text = value
        End Set
    End Property

    Private Sub TSTextBox_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        ' Clearing the prompt raises TextChanged, which starts the timer, so stopping it
        ' afterwards keeps that change from being reported as typing.
        If Text = _prompt Then
            Text = ""
            Typing.Stop()
        End If
        ForeColor = Drawing.Color.FromArgb(255, 30, 30, 60)
        Me.Focus()
    End Sub

    Private Sub TSTextBox_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If Focused AndAlso e.KeyCode = Keys.Enter Then
            Typing.Stop()
            RaiseEvent TypingStopped()
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub TSTextBox_LostFocus(sender As Object, e As EventArgs) Handles Me.LostFocus
        If Text = "" Then Text = _prompt : ForeColor = Drawing.Color.Gray
    End Sub

    Private Sub TSTextBox_ReadOnlyChanged(sender As Object, e As EventArgs) Handles Me.ReadOnlyChanged
        Enabled = Not [ReadOnly]
        ' Also sets the hosted TextBox control so that it matches the item's enabled state.
        TextBox.Enabled = Enabled
    End Sub

    Private Sub TSTextBox_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        ' Every focused edit restarts the countdown, so the tick comes only after Delay passes
        ' without input.
        If Focused Then Typing.Stop() : Typing.Start()

    End Sub

    Private Sub Typing_Disposed(sender As Object, e As EventArgs) Handles Typing.Disposed
        Typing.Enabled = False
    End Sub

    Private Sub Typing_Tick(sender As Object, e As EventArgs) Handles Typing.Tick
        Typing.Stop()
        RaiseEvent TypingStopped
    End Sub

    Public Property ClearVisible As Boolean
        Get
            Return LblClear.Visible
        End Get
        Set(value As Boolean)
            LblClear.Visible = value
        End Set
    End Property

    Event TypingStopped()
End Class
