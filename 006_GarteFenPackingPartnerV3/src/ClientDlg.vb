' A dialog form that is filled in at run time: callers set columns with SetColumns, then add
' captions, labels, inputs and dividers to the fpControls table in the order they should appear,
' and later read or write entries by column and row with GetValue and SetValue. ShowMessage builds
' a two-column message box from these same steps. The form resizes itself to fit the table, takes
' optional colours from ClientApps.ClientColors on load, and shares one Extensions.NumberPad
' instance, creating it if needed and hiding it on parent-notify messages.
Imports GarteFen.Extensions.Visual

Public Class ClientDlg
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As System.Windows.Forms.CreateParams = MyBase.CreateParams
            ' Adds the CS_DROPSHADOW flag to the window class style so the window is created with
            ' a drop shadow.
            cp.ClassStyle += CS_DROPSHADOW
            Return cp
        End Get
    End Property
    Public Property StatusText() As String
        Get
            Return LblStatus.Text
        End Get
        Set(ByVal value As String)
            LblStatus.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The getter reports whether every TextBox child is enabled; only TextBox children are
    ''' switched.
    ''' </summary>
    Public Property TextEditable() As Boolean
        Get
            ' All returns True when there are no TextBox children.
            Return fpControls.Controls.OfType(Of TextBox).All(Function(t) t.Enabled)
        End Get
        Set(ByVal value As Boolean)
            For Each ctl As TextBox In fpControls.Controls.OfType(Of TextBox)
                ctl.Enabled = value
            Next
        End Set
    End Property

    ''' <summary>
    ''' The caption spans every current column, so call SetColumns first, and takes the title bar's
    ''' colours.
    ''' </summary>
    Public Sub AddCaption(ByVal Caption As String)
        Dim Label As New Label
        Label.Text = Caption
        Label.Font = New Font(Font, FontStyle.Bold)
        Label.UseMnemonic = False
        Label.BackColor = Me.LabTitle.BackColor
        Label.ForeColor = Me.LabTitle.ForeColor
        Me.fpControls.Controls.Add(Label)
        Me.fpControls.SetColumnSpan(Label, Me.fpControls.ColumnCount)
        Label.Dock = DockStyle.Top
    End Sub
    ''' <summary>
    ''' Each control is placed after an optional label in the next free table cell. Because errors
    ''' resume at the next statement, a failed cast or conversion leaves that property unset but
    ''' still adds the control.
    ''' </summary>
    Public Sub AddInput(ByVal Control As Control, ByVal Value As String, Optional ByVal Label As String = "", Optional ByVal Items() As String = Nothing, Optional ByVal Height As Integer = 0, Optional ByVal Colspan As Integer = 1, Optional ByVal Numpad As Boolean = False)
        On Error GoTo EH
SetLabel: If Label > "" Then AddLabel(Label, , 1)
UpdateControl:
        Select Case Control.GetType.Name
            Case "Button"
                Dim Btn As Button = Control
                Btn.Text = Value
            Case "CheckBox"
                Dim Chk As CheckBox = Control
                ' The value is used both as the checked state and as the text, so "True" checks
                ' the box and shows "True".
                Chk.Checked = CBool(Value)
                Chk.Text = Value
            Case "RadioButton"
                Dim Rdo As RadioButton = Control
                Rdo.Checked = Value
                Rdo.Text = Value
            Case "TextBox", "InputBox"
                Dim Txt As TextBox = Control
                ' A non-zero Height makes the TextBox multiline so the height is kept.
                If Height Then
                    Txt.Height = Height
                    Txt.Multiline = True
                End If
                Txt.Text = Value
            Case "ListBox"
                Dim lst As ListBox = Control
                lst.Items.AddRange(Items)
                If Height Then Control.Height = Height
                lst.Text = Value
            Case "DropBox"
                Dim drp As Extensions.DropBox = Control
                drp.Items.AddRange(Items)
                drp.Text = Value
            Case Else
                Control.Text = Value

        End Select
AddControl:
        Me.fpControls.Controls.Add(Control)
        Me.fpControls.SetColumnSpan(Control, Colspan)
        Exit Sub
' Any error in this method lands here and execution continues with the statement after the one
' that failed.
EH:
        Resume Next
    End Sub

    Public Sub AddLabel(ByVal Label As String, Optional ByVal Alignment As ContentAlignment = ContentAlignment.MiddleRight, Optional ByVal ColSpan As Integer = 1)
        Dim lbl As New Label
        lbl.TextAlign = Alignment
        lbl.Margin = New Padding(0, 0, 2, 0)
        lbl.UseMnemonic = False
        lbl.Text = Label
        Me.fpControls.Controls.Add(lbl)
        Me.fpControls.SetColumnSpan(lbl, ColSpan)
        lbl.Dock = DockStyle.Top
        ' A maximum height of 0 leaves the height unlimited while capping the width at the
        ' table's, so long text wraps.
        lbl.MaximumSize = New Size(lbl.Parent.Width, 0)
    End Sub

    Public Sub AddDivider()
        Dim Divider As New Label
        Divider.Dock = DockStyle.Top
        AddHandler Divider.TextChanged, Sub() Msg.Show("", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        Me.fpControls.Controls.Add(Divider)
        Me.fpControls.SetColumnSpan(Divider, Me.fpControls.ColumnCount)
        Divider.AutoSize = False
        ' The divider is an empty strip half the font size tall, e.g. a 9pt font gives CInt(4.5) =
        ' 4 pixels.
        Divider.Height = CInt(Me.Font.Size / 2)
    End Sub

    Public Sub AddTitle(ByVal Text As String)
        LabTitle.Text = Text
        LabTitle.Font = New Font(Me.Font, FontStyle.Bold)
        ' A 9pt font gives CInt(22.5) = 22 pixels, since CInt rounds halves to the even number.
        LabTitle.Height = CInt(Me.Font.Size * 2.5)
        LabTitle.Visible = True
    End Sub

    Private Sub ClientDlg_FontChanged(sender As Object, e As EventArgs) Handles Me.FontChanged
        For Each ctl In Me.pButtons.Controls
            ctl.Font = Me.Font
        Next
        LabSpacer.Height = CInt(Me.Font.Size / 2)
    End Sub

    ''' <summary>
    ''' Without an owner the form is centred on the screen, e.g. a 400-pixel-wide form on a
    ''' 1920-pixel screen gets X = 760.
    ''' </summary>
    Private Sub ClientDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Region = RoundRgn(Me.Width, Me.Height)
        If Me.Owner Is Nothing Then
            Dim Screen = My.Computer.Screen.Bounds
            Me.Location = New Point((Screen.Width - Me.Width) / 2, (Screen.Height - Me.Height) / 2)
        End If
        If Extensions.NumberPad Is Nothing OrElse Extensions.NumberPad.IsDisposed Then Extensions.NumberPad = New Extensions.NumPad
        SetFormColors()
    End Sub
    ''' <summary>
    ''' Only colours that are set replace the designer defaults; empty colours leave them unchanged.
    ''' </summary>
    Private Sub SetFormColors()
        With ClientApps.ClientColors
            If Not .BackColor.IsEmpty Then Me.BackColor = .BackColor
            If Not .ForeColor.IsEmpty Then Me.ForeColor = .ForeColor
            If Not .TitleColor.IsEmpty Then Me.LabTitle.BackColor = .TitleColor
            If Not .ButtonBackColor.IsEmpty Then Me.pButtons.ButtonBackColor = .ButtonBackColor
            If Not .ButtonForeColor.IsEmpty Then Me.pButtons.ButtonForeColor = .ButtonForeColor
        End With
    End Sub
    ''' <summary>
    ''' Sends Tab keystrokes to move the starting focus, one extra when the Ignore button is visible
    ''' and so takes a tab stop.
    ''' </summary>
    Private Sub ClientDlg_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Me.btnIgnore.Visible Then
            SendKeys.SendWait(vbTab & vbTab & vbTab)
        Else
            SendKeys.SendWait(vbTab & vbTab)
        End If
    End Sub
    ''' <summary>
    ''' WM_PARENTNOTIFY arrives when a child window is created, destroyed or clicked, so the shared
    ''' number pad is hidden on those events.
    ''' </summary>
    Protected Overrides Sub DefWndProc(ByRef m As Message)
        If Extensions.NumberPad IsNot Nothing AndAlso _
           m.Msg = WM_PARENTNOTIFY _
        Then Extensions.NumberPad.Hide()
        MyBase.DefWndProc(m)
    End Sub

    ''' <summary>
    ''' Form height is the table height plus the frame and title bar height plus twice the button
    ''' panel, e.g. 200 + (300 − 261) + 2 × 40 = 319.
    ''' </summary>
    Private Sub fpControls_Resize(sender As Object, e As EventArgs) Handles fpControls.Resize
        Me.Height = Me.fpControls.Height + (Me.Height - Me.ClientSize.Height) + Me.pButtons.Height * 2
    End Sub

    Public Function GetControl(ByVal Col As Integer, ByVal Row As Integer) As Control
        Return Me.fpControls.GetControlFromPosition(Col, Row)
    End Function
    ''' <summary>
    ''' Returns Nothing for an empty cell. Check states come back as "True" or "False", which
    ''' SetValue's CBool accepts.
    ''' </summary>
    Public Function GetValue(ByVal Col As Integer, ByVal Row As Integer) As String

        On Error Resume Next
        Dim ctl As Control = Me.fpControls.GetControlFromPosition(Col, Row)
        If Not ctl Is Nothing Then
            Select Case ctl.GetType.Name
                Case "CheckBox"
                    Return CStr(CType(ctl, CheckBox).Checked)
                Case "RadioButton"
                    Return CStr(CType(ctl, RadioButton).Checked)
                Case Else
                    Return ctl.Text
            End Select
        End If

    End Function
    ''' <summary>
    ''' An empty string hides the matching button instead of relabelling it.
    ''' </summary>
    Public Sub SetButtonText(ByVal AcceptButton As String, ByVal CancelButton As String, ByVal IgnoreButton As String)

        On Error Resume Next
        If AcceptButton > "" Then
            Me.btnAccept.Text = AcceptButton
            Me.btnAccept.Visible = True
        Else
            Me.btnAccept.Visible = False
        End If

        If CancelButton > "" Then
            Me.btnCancel.Text = CancelButton
            Me.btnCancel.Visible = True
        Else
            Me.btnCancel.Visible = False
        End If

        If IgnoreButton > "" Then
            Me.btnIgnore.Text = IgnoreButton
            Me.btnIgnore.Visible = True
        Else
            Me.btnIgnore.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Widths are percentages of the table width, e.g. SetColumns(4, 96) gives a narrow indent
    ''' column and a wide content column.
    ''' </summary>
    Public Sub SetColumns(ByVal ParamArray Widths() As Integer)
        Me.fpControls.ColumnStyles.Clear()
        Me.fpControls.ColumnCount = Widths.Length
        For Each Col As Integer In Widths
            Me.fpControls.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, Col))
        Next
    End Sub

    ''' <summary>
    ''' This has no error trap, so an empty cell raises an exception, and a check value must convert
    ''' with CBool.
    ''' </summary>
    Public Sub SetValue(ByVal Col As Integer, ByVal Row As Integer, ByVal Value As String)
        Dim ctl As Control = Me.fpControls.GetControlFromPosition(Col, Row)
        Select Case ctl.GetType.Name
            Case "CheckBox"
                CType(ctl, CheckBox).Checked = CBool(Value)
            Case "RadioButton"
                CType(ctl, RadioButton).Checked = CBool(Value)
            Case Else
                ctl.Text = Value
        End Select

    End Sub

    Public Function ShowMessage(ByVal Caption As String, ByVal Message As String, Optional ByVal YesNo As Boolean = False) As DialogResult
        ' The blank label fills the 4% column, which puts the message in the 96% column under the
        ' full-width caption.
        SetColumns(4, 96)
        AddCaption(Caption)
        AddLabel("")
        AddLabel(Message, ContentAlignment.MiddleLeft)

        If YesNo Then
            btnCancel.Text = "No"
            btnAccept.Text = "Yes"
        Else
            btnCancel.Visible = False
            btnAccept.Text = "OK"
        End If
        ' The dialog is owned by whichever form is active, or has no owner when none is, in which
        ' case Load centres it on the screen.
        Return ShowDialog(Form.ActiveForm)
    End Function

End Class
