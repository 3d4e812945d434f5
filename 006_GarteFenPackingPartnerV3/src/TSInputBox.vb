' A tool strip text box that shows a grey prompt while empty and unfocused, paints its own border
' path and has a clear button inside the text area. Edits made while focused restart a timer; when
' it runs out, Enter is pressed or the clear button is used, TypingStopped is raised, so listeners
' act once per pause, not once per key. The shadowed Text property hides the prompt and returns an
' empty string while it shows. The border path is rebuilt on each size change and disposed with
' the control.
Imports GarteFen.Extensions
Imports System.ComponentModel

Public Class TSInputBox
    Inherits ToolStripTextBox

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Typing As System.Windows.Forms.Timer
    Friend WithEvents LblClear As Windows.Forms.Label
    Public Event TypingStopped()
    ''' <summary>
    ''' When True, the first left mouse-up after gaining focus selects all text; Clicked keeps later
    ''' clicks from selecting it again.
    ''' </summary>
    Public Property SelectOnFocus As Boolean = True
    ''' <summary>
    ''' Enforced on each resize of the inner text box.
    ''' </summary>
    Public Property MinWidth As Integer = 100
    ''' <summary>
    ''' The hosted TextBox, held WithEvents so its Resize and SizeChanged events can be handled
    ''' here.
    ''' </summary>
    Private WithEvents TxtBox As TextBox = Me.Control
    Private _prompt As String
    ''' <summary>
    ''' Reset on GotFocus and set after the first select-all.
    ''' </summary>
    Private Clicked As Boolean
    ''' <summary>
    ''' Border outline built in TxtBox_SizeChanged and used by Paint; this class disposes it.
    ''' </summary>
    Private Path As Drawing2D.GraphicsPath

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        ' Runs the parameterless constructor so the designer path gets the same setup.
        MyClass.New()

        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            If disposing AndAlso Path IsNot Nothing Then
                Path.Dispose()
                Path = Nothing
            End If
        Finally
            ' Mono's ToolStripControlHost throws when it is disposed from the finalizer, which ends
            ' the process; the base is disposed by Dispose only.
            If disposing Then MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Typing = New System.Windows.Forms.Timer(Me.components)
        Me.LblClear = New System.Windows.Forms.Label()
        Me.Typing.Interval = 700
        '
        'LblClear
        '
        Me.LblClear.BackColor = System.Drawing.Color.White
        Me.LblClear.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.LblClear.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblClear.Image = My.Resources.Resources.clear
        Me.LblClear.Location = New System.Drawing.Point(0, 0)
        Me.LblClear.Name = "LblClear"
        Me.LblClear.Size = New System.Drawing.Size(16, 23)
        Me.LblClear.TabIndex = 0
        Me.LblClear.Visible = False
        '
        'TSInputBox
        '
        Me.AcceptsReturn = True
        Me.AcceptsTab = True
        Me.AutoSize = False
        Me.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ForeColor = System.Drawing.Color.Gray
        Me.Padding = New System.Windows.Forms.Padding(4)
    End Sub

    Private Sub LblClear_Click(sender As Object, e As EventArgs) Handles LblClear.Click

        ' Stopping the timer first keeps a pending tick from raising TypingStopped a second time
        ' for the same clear.
        Me.Typing.Stop()
        Me.Clear()
        RaiseEvent TypingStopped()

    End Sub

    Private Sub LblClear_LocationChanged(sender As Object, e As EventArgs) Handles LblClear.LocationChanged

        'Right justify inside the Windows TextBox control
        If Me.LblClear.Visible Then
            ' Sends EM_SETMARGINS with EC_RIGHTMARGIN (2); the margin goes in the high word of
            ' lParam, so a 16 px label gives 16 << 16 = 1048576 and the text stops short of the
            ' label.
            Interop.SendMessage(Me.Control.Handle, &HD3, CType(2, IntPtr), CType(LblClear.Width << 16, IntPtr))
        End If

    End Sub

    Sub New()
        MyBase.New()
        InitializeComponent()

        'Add Clear label to text box
        Me.Control.Controls.Add(LblClear)
        Me.Control.ContextMenuStrip = Visual.TxtMenu

    End Sub

    ''' <summary>
    ''' The prompt is real text in the TextBox, which is why Text, Prompt and GotFocus compare
    ''' against it.
    ''' </summary>
    Private Sub ShowPrompt(ByVal NewText As String)
        If NewText = "" Then
            TextBox.Text = _prompt
            Me.ForeColor = Color.Gray
        Else
            TextBox.Text = NewText
            Me.ForeColor = Visual.Forecolor
        End If
    End Sub

    Shadows Property Text As String
        Get
            ' An unfocused box whose typed text equals the prompt also reads as empty.
            If Me.Focused Or TextBox.Text <> _prompt Then
                Return TextBox.Text
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            ShowPrompt(Value)
        End Set
    End Property

    Property Prompt As String
        Get
            Return Me._prompt
        End Get
        Set(ByVal NewPrompt As String)
            ' Worked out before _prompt changes, so it compares against the old prompt: with
            ' "Search" showing, setting "Find" replaces it, while typed text stays.
            Dim Showing As Boolean = TextBox.Text = "" OrElse TextBox.Text = Me._prompt
            Me._prompt = NewPrompt
            ' Mono raises TextChanged when Nothing replaces empty text (.NET does not), so equal
            ' text is left alone. Typed text is kept.
            If Not Me.Focused AndAlso Showing AndAlso TextBox.Text <> NewPrompt Then
                TextBox.Text = NewPrompt
                Me.ForeColor = Color.Gray
            End If
        End Set
    End Property

    Property ClearVisible As Boolean
        Get
            Return Me.LblClear.Visible
        End Get
        Set(ByVal Value As Boolean)
            LblClear.Visible = Value
        End Set
    End Property

    Property Delay As Integer
        Get
            Return Typing.Interval
        End Get
        Set(ByVal Value As Integer)
            Typing.Interval = Value
        End Set
    End Property

    Private Sub TSInputBox_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged

        If Me.Enabled Then
            Me.LblClear.BackColor = Color.White
        Else
            Me.LblClear.BackColor = General.DisableColor
        End If

    End Sub

    Private Sub TSInputBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Me.GotFocus

        Clicked = False
        Me.ForeColor = Visual.ForeColor
        ' Clears the prompt so typing starts in an empty box.
        If TextBox.Text = _prompt Then
            TextBox.Text = ""
        End If

    End Sub

    Private Sub TSInputBox_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Return Then
            Typing.Stop()
            RaiseEvent TypingStopped()
            ' Keeps the Enter key press from reaching the text box once TypingStopped has been
            ' raised.
            e.SuppressKeyPress = True
        End If

    End Sub

    Private Sub TSInputBox_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Me.LostFocus

        Typing.Stop()
        ' Read without focus, Text is empty both for an empty box and for one holding the prompt,
        ' so either way the grey prompt comes back.
        ShowPrompt(Text)

    End Sub

    Private Sub TSInputBox_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown

        ' A click anywhere on the host moves focus into the inner text box.
        If Me.Enabled Then TextBox.Focus()

    End Sub

    Private Sub TSInputBox_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp

        If Me.Focused Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' A right click only refocuses: it keeps the current selection and does not count
                ' as the first click.
                Me.Focus()
                Exit Sub
            End If
            If SelectOnFocus And Not Clicked Then
                Me.SelectAll()
                Clicked = True
            End If
        End If

    End Sub

    Private Sub TSInputBox_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

        If Me.Enabled Then
            e.Graphics.FillPath(Brushes.White, Path)
        Else
            e.Graphics.FillPath(DisableFill, Path)
        End If
        e.Graphics.DrawPath(ShadowLine, Path)

    End Sub

    Private Sub TSInputBox_ReadOnlyChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ReadOnlyChanged

        ' The inner text box is disabled while ReadOnly is set.
        TextBox.Enabled = Not Me.ReadOnly

    End Sub

    Private Sub TSInputBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.TextChanged

        ' Only focused edits restart the countdown, so showing the prompt or setting Text in code
        ' raises nothing. With the 700 ms default, keys 300 ms apart raise TypingStopped only 700
        ' ms after the last one.
        If Me.Focused Then
            Typing.Stop()
            Typing.Start()
        End If

    End Sub

    Private Sub TxtBox_Resize(sender As Object, e As EventArgs) Handles TxtBox.Resize

        'Override the textbox minimum width
        If Me.Width < MinWidth Then Me.Width = MinWidth

    End Sub

    Private Sub TxtBox_SizeChanged(sender As Object, e As EventArgs) Handles TxtBox.SizeChanged

        ' Height is fixed at 26 px. The border path is one pixel narrower so its right edge is
        ' drawn: a 120 px box gives a 119 px path. Under Mono setting the height again relays the
        ' strip out and raises SizeChanged anew, so it is set only when it differs.
        If Me.Height <> 26 Then Me.Height = 26
        Dim r As New Rectangle(0, 0, Me.Width - 1, 26)
        If Path IsNot Nothing Then Path.Dispose()
        Path = BorderPath(r)

    End Sub

    Private Sub Typing_Disposed(sender As Object, e As EventArgs) Handles Typing.Disposed

        Typing.Stop()

    End Sub

    'Timer Event when user stops typing in textbox
    Private Sub Typing_Tick(sender As Object, e As EventArgs) Handles Typing.Tick

        ' Stopping makes each pause raise the event once.
        Typing.Stop()
        RaiseEvent TypingStopped()

    End Sub

End Class
