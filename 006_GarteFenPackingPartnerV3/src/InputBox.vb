''' <summary>
''' Text box that shows a gray prompt while it is empty and unfocused, with a clear label (LblClear)
''' inside its right edge and a TypingStopped event. Its Text property hides the prompt, so callers
''' read "" rather than the prompt text. The Typing timer is restarted on each focused edit and
''' raises TypingStopped(False) once typing pauses for Delay; Enter raises TypingStopped(True) at
''' once. Focus and mouse handlers together leave all text selected when the box gets focus.
''' </summary>
Public Class InputBox
   Inherits TextBox

   ''' <summary>
   ''' True when focus came with a mouse button down; the MouseDown that follows selects all again,
   ''' so the click does not leave just a caret.
   ''' </summary>
   Private Focusing As Boolean
   Private _Prompt As String

   <System.Diagnostics.DebuggerNonUserCode()>
   Public Sub New()

      MyBase.New()
      InitializeComponent()

      '--- Add any initialization after the InitializeComponent() call.
      Controls.Add(LblClear)
      ContextMenuStrip = Visual.TxtMenu
   End Sub

   Public Event TypingStopped(Enter As Boolean)

   Public Property Prompt() As String
      Get
         Return _Prompt
      End Get
      Set(value As String)
         ' Checked before _Prompt changes, since a box showing the old prompt must show the new
         ' one.
         Dim Showing As Boolean = Not Focused AndAlso (Text = "" OrElse Text = _Prompt)
         _Prompt = value
         ' The prompt replaces the text only while unfocused and holding no typed text.
         If Showing Then
            Text = value
            ForeColor = Color.Gray
         End If
      End Set
   End Property

   ''' <summary>
   ''' Pause length, as the Typing timer's interval, before TypingStopped(False) is raised.
   ''' </summary>
   Public Property Delay() As Integer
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
      If Text = _Prompt Then
         Text = ""
      End If
      ForeColor = Visual.ForeColor
      SelectAll()
      Typing.Stop()
      ' Control.MouseButtons is read here because GotFocus carries no mouse data.
      Focusing = Control.MouseButtons <> System.Windows.Forms.MouseButtons.None
   End Sub

   Private Sub InputBox_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
      If Focused Then
         If e.KeyCode = Keys.Enter Then
            Typing.Stop()
            RaiseEvent TypingStopped(True)
            ' Keeps the Enter keystroke from reaching the text box.
            e.SuppressKeyPress = True
         End If
      End If
   End Sub

   Private Sub InputBox_LostFocus(sender As Object, e As EventArgs) Handles Me.LostFocus
      If Text = "" Then
         Text = _Prompt
         ForeColor = Color.Gray
      End If
   End Sub

   Private Sub InputBox_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
      If Focusing Then
         SelectAll()
         Focusing = False
      End If
   End Sub

   Private Sub InputBox_ReadOnlyChanged(sender As Object, e As EventArgs) Handles Me.ReadOnlyChanged
      ' A read-only box is also disabled, which greys LblClear through EnabledChanged.
      Enabled = Not [ReadOnly]
   End Sub

   Private Sub InputBox_Resize(sender As Object, e As EventArgs) Handles Me.Resize
      If LblClear.Visible Then
         ' LblClear is kept square to the box height, and its width goes in the high 16 bits of
         ' the message's last argument.
         LblClear.Width = Height
         Interop.SendMessage(Handle, &HD3, New System.IntPtr(2), New System.IntPtr(LblClear.Width << 16))
      End If
   End Sub

   Private Sub InputBox_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
      ' Only edits made while focused restart the timer, so setting the prompt or text from code
      ' never raises TypingStopped.
      If Focused Then
         Typing.Stop()
         Typing.Start()
      End If
   End Sub

   Private Sub LblClear_Click(sender As Object, e As EventArgs) Handles LblClear.Click
      ' Focus comes first, so the prompt is gone and the focused Clear restarts the timer like a
      ' typed edit.
      Focus()
      Clear()
   End Sub

   Public Overloads Property Text() As String
      Get
         ' Unfocused text equal to the prompt reads as "", even if the user typed exactly the
         ' prompt text.
         If Focused Or (MyBase.Text <> _Prompt) Then
            Return MyBase.Text
         End If
         Return ""
      End Get
      Set(value As String)
         If Not Focused And value = "" Then
            MyBase.Text = _Prompt
            ForeColor = Color.Gray
         Else
            MyBase.Text = value
            ForeColor = Visual.ForeColor
         End If
      End Set
   End Property

   Private Sub Typing_Disposed(sender As Object, e As EventArgs) Handles Typing.Disposed
      Typing.Enabled = False
   End Sub

   Private Sub Typing_Tick(sender As Object, e As EventArgs) Handles Typing.Tick
      ' Stopping here makes each pause raise the event only once.
      Typing.Stop()
      RaiseEvent TypingStopped(False)
   End Sub

End Class
