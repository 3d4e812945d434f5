''' <summary>
''' Builds a question dialog at run time inside the fpControls table layout and returns the user's
''' choice through DialogResult. The caller first calls SetColumns, then adds captions, dividers,
''' labels and inputs, which fill the table's cells in the order they are added. After the dialog
''' closes, the caller reads the inputs back by column and row. The form's height is fitted to the
''' table when it loads. Controls are recognised by their exact type name, so setting and reading
''' values both use the same CheckBox, RadioButton and Text cases.
''' </summary>
Public Class QueryDlg

    ''' <summary>
    ''' A Colspan of 0 makes the bold heading span the whole row, using the column count in effect
    ''' when it is added.
    ''' </summary>
    Sub AddCaption(ByVal Caption As String, Optional ByVal Colspan As Integer = 0)

        Dim C As New Label()

        If Colspan = 0 Then Colspan = fpControls.ColumnCount
        C.Text = Caption
        C.Font = New Font(C.Font, FontStyle.Bold)
        C.Dock = DockStyle.Top
        fpControls.Controls.Add(C)
        fpControls.SetColumnSpan(C, Colspan)

    End Sub
    ''' <summary>
    ''' Draws a one-pixel silver line with 10 pixels of space above and below. AutoSize is off so
    ''' the height stays at 1.
    ''' </summary>
    Sub AddDivider(Optional ByVal Colspan As Integer = 0)

        Dim C As New Label()

        If Colspan = 0 Then Colspan = fpControls.ColumnCount
        C.Dock = DockStyle.Top
        C.Height = 1
        C.Margin = New Padding(0, 10, 0, 10)
        C.AutoSize = False
        C.BackColor = Color.Silver
        fpControls.Controls.Add(C)
        fpControls.SetColumnSpan(C, Colspan)

    End Sub
    ''' <summary>
    ''' A non-empty Label adds its own cell first, so with SetColumns(30, 70) the label lands in
    ''' column 0 and the control in column 1. Value is text converted to suit each control type.
    ''' </summary>
    Sub AddInput(ByVal Control As Control, ByVal Value As String, Optional Label As String = "",
Optional ByVal Items() As String = Nothing, Optional ByVal Height As Integer = 0, Optional Colspan As Integer = 1)

        If Label > "" Then
            AddLabel(Label)
        End If

        ' The match is on the exact type name, so a class derived from TextBox falls through to
        ' Case Else and gets no multiline handling.
        Select Case Control.GetType.Name
            Case "CheckBox"
                Dim C As CheckBox = Control
                C.FlatStyle = FlatStyle.Flat
                C.Margin = New Padding(0)
                ' CBool accepts "True", "False" or numeric text, and any other text makes it
                ' throw.
                C.Checked = CBool(Value)

            Case "RadioButton"
                Dim C As RadioButton = Control
                C.FlatStyle = FlatStyle.Flat
                C.Margin = New Padding(0)
                C.Checked = CBool(Value)

            Case "TextBox"
                Dim C As TextBox = Control
                Control.Margin = New Padding(5)

                ' A non-zero Height turns the TextBox multiline, because otherwise a single-line
                ' box ignores the height.
                If Height <> 0 Then
                    C.Height = Height
                    C.Multiline = True

                End If

                C.Text = Value

            Case "ComboBox"
                Dim C As ComboBox = Control
                C.Margin = New Padding(4)

                If Items IsNot Nothing Then
                    C.Items.AddRange(Items)
                End If

                C.Text = Value

            Case "ListBox"
                Dim C As ListBox = Control
                C.Margin = New Padding(4)

                If Items IsNot Nothing Then
                    C.Items.AddRange(Items)
                End If

                If Height <> 0 Then C.Height = Height
                C.Text = Value

            Case Else
                Control.Margin = New Padding(4)
                Control.Text = Value

        End Select

        ' The control takes the next free cell and spans Colspan columns. Docking to the top
        ' stretches it to the cell's width.
        fpControls.Controls.Add(Control)
        fpControls.SetColumnSpan(Control, Colspan)
        Control.Dock = DockStyle.Top

    End Sub
    ''' <summary>
    ''' Right alignment is the default, so a label sits flush against the input in the next column.
    ''' </summary>
    Sub AddLabel(Label As String, Optional AlignLeft As Boolean = False)

        Dim L As New Label()

        If AlignLeft Then
            L.TextAlign = ContentAlignment.MiddleLeft
        Else
            L.TextAlign = ContentAlignment.MiddleRight
        End If

        L.Margin = New Padding(0, 0, 2, 0)
        L.Dock = DockStyle.Fill
        L.Text = Label
        fpControls.Controls.Add(L)
        ' Set after the Add because Parent is only assigned then. A height of 0 leaves the height
        ' unlimited while the width is capped to the table.
        L.MaximumSize = New Size(L.Parent.Width, 0)

    End Sub
    Private Sub BtnAccept_Click(sender As Object, e As EventArgs) Handles BtnAccept.Click

        Me.DialogResult = DialogResult.OK

    End Sub
    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click

        Me.DialogResult = DialogResult.Cancel

    End Sub
    Private Sub BtnIgnore_Click(sender As Object, e As EventArgs) Handles BtnIgnore.Click

        Me.DialogResult = DialogResult.Ignore

    End Sub
    ''' <summary>
    ''' Col and Row are zero-based table positions, and an empty cell gives Nothing.
    ''' </summary>
    Function GetControl(ByVal Col As Integer, ByVal Row As Integer) As Control
        Return fpControls.GetControlFromPosition(Col, Row)
    End Function
    ''' <summary>
    ''' Returns a Boolean for check and radio buttons and Text for anything else. On Error Resume
    ''' Next makes the function return Nothing instead of raising an error.
    ''' </summary>
    Function GetValue(ByVal Col As Integer, ByVal Row As Integer) As Object

        Dim Control As Control

        On Error Resume Next

        Control = fpControls.GetControlFromPosition(Col, Row)

        If Not Control Is Nothing Then

            Select Case Control.GetType.Name
                Case "CheckBox"
                    Return CType(Control, CheckBox).Checked

                Case "RadioButton"
                    Return CType(Control, RadioButton).Checked

                Case Else
                    Return Control.Text
            End Select
        End If

    End Function
    Private Sub QueryDlg_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Adds the window's title bar and borders plus 60 extra pixels to the table height.
        ' Because this runs at load, every Add call must come before the dialog is shown.
        Me.Height = fpControls.Height + (Me.Height - Me.ClientSize.Height) + 60
        sStrip.Renderer = Render

    End Sub
    ''' <summary>
    ''' An empty string hides that button, so callers can show only the buttons they need.
    ''' </summary>
    Sub SetButtonText(AcceptButton As String, CancelButton As String, IgnoreButton As String)

        If AcceptButton > "" Then
            BtnAccept.Text = AcceptButton
            BtnAccept.Visible = True
        Else
            BtnAccept.Visible = False
        End If

        If CancelButton > "" Then
            BtnCancel.Text = CancelButton
            BtnCancel.Visible = True
        Else
            BtnCancel.Visible = False
        End If

        If IgnoreButton > "" Then
            BtnIgnore.Text = IgnoreButton
            BtnIgnore.Visible = True
        Else
            BtnIgnore.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Each width is a percentage, such as SetColumns(30, 70). Call this before adding anything,
    ''' since default spans read ColumnCount.
    ''' </summary>
    Sub SetColumns(ByVal ParamArray Widths() As Integer)

        fpControls.ColumnStyles.Clear()
        fpControls.ColumnCount = Widths.Length

        For Each Width As Integer In Widths
            fpControls.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, Width))
        Next

    End Sub
    ''' <summary>
    ''' Mirrors GetValue: check and radio buttons take CBool(Value), and all other controls take
    ''' Value as their Text.
    ''' </summary>
    Sub SetValue(ByVal Col As Integer, ByVal Row As Integer, ByVal Value As Object)

        Dim Control As Control

        Control = fpControls.GetControlFromPosition(Col, Row)

        Select Case Control.GetType.Name
            Case "CheckBox"
                CType(Control, CheckBox).Checked = CBool(Value)

            Case "RadioButton"
                CType(Control, RadioButton).Checked = CBool(Value)

            Case Else
                Control.Text = Value
        End Select

    End Sub

End Class
