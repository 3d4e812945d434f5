Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Public Class ClientDlg

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' The flag is added to the style the base form already computed, so the styles Windows
            ' Forms sets are kept.
            cp.ClassStyle += &H20000
            Return cp
        End Get
    End Property
    ''' <summary>
    ''' Gets or sets the text in the window status bar
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property StatusText As String
        Get
            Return LblStatus.Text
        End Get
        Set(value As String)
            LblStatus.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Sets or returns a value indicating whether the user is permitted to edit text in the window
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TextEditable As Boolean
        Get
            Return fpControls.Controls.OfType(Of TextBox).All(Function(t) t.Enabled)
        End Get
        Set(value As Boolean)
            ' Only text boxes are changed. Other inputs keep their state.
            For Each ctrl In fpControls.Controls.OfType(Of TextBox)
                ctrl.Enabled = value
            Next
        End Set
    End Property
    ''' <summary>
    ''' Appends a caption to the dialog.
    ''' </summary>
    ''' <remarks></remarks>
    Sub AddCaption(Caption As String)
        On Error Resume Next
        Dim lbText As New Label

        lbText.Text = Caption
        lbText.AutoSize = True
        lbText.ForeColor = ForeColor
        lbText.BackColor = Color.LightSteelBlue
        fpControls.Controls.Add(lbText)
        ' Spanning every column gives the caption a row of its own.
        fpControls.SetColumnSpan(lbText, fpControls.ColumnCount)

        lbText.Font = New Font(lbText.Font, FontStyle.Bold)
        lbText.Dock = DockStyle.Top
    End Sub
    ''' <summary>
    ''' Inserts an input control into the dialog.
    ''' </summary>
    ''' <param name="Control"></param>
    ''' <param name="Value"></param>
    ''' <param name="Label"></param>
    ''' <remarks></remarks>
    Sub AddInput(Control As Control, Value As String, Optional Label As String = "", Optional Items As String() = Nothing,
                 Optional Height As Integer = Nothing, Optional Colspan As Integer = 1, Optional Numpad As Boolean = False)
        ' A failing step, such as CBool on non-boolean text or AddRange with Items = Nothing, is
        ' skipped and the control is still added.
        On Error Resume Next

        ' Both Nothing and "" compare equal to "", so either one skips the label.
        If Label > "" Then AddLabel(Label, ContentAlignment.MiddleRight)

        ' This matches the exact runtime type name, so a subclass with another name falls through
        ' to Case Else and only gets its Text set.
        Select Case Control.GetType.Name
            Case "Button"
                DirectCast(Control, Button).Text = Value
            Case "CheckBox"
                DirectCast(Control, CheckBox).Checked = CBool(Value)
                DirectCast(Control, CheckBox).Text = Value
            Case "RadioButton"
                DirectCast(Control, RadioButton).Checked = CBool(Value)
                DirectCast(Control, RadioButton).Text = Value
            Case "TextBox", "InputBox"
                With DirectCast(Control, TextBox)
                    ' Height defaults to 0. Any non-zero height makes the text box multiline.
                    If Height Then
                        .Height = Height
                        .Multiline = True
                    End If
                    .Text = Value
                End With
            Case "ListBox"
                With DirectCast(Control, ListBox)
                    .Items.AddRange(Items)
                    If Height Then Control.Height = Height
                    .Text = Value
                End With
            Case "DropBox"
                With DirectCast(Control, DropBox)
                    .Items.AddRange(Items)
                    .Text = Value
                End With
            Case Else
                Control.Text = Value
        End Select
        fpControls.Controls.Add(Control)
        fpControls.SetColumnSpan(Control, Colspan)

    End Sub
    ''' <summary>
    ''' Insert a label into the dialog
    ''' </summary>
    ''' <param name="Label"></param>
    ''' <param name="Alignment"></param>
    ''' <remarks></remarks>
    Sub AddLabel(Label As String, Optional Alignment As ContentAlignment = ContentAlignment.MiddleRight)
        Dim lbText As New Label
        lbText.TextAlign = Alignment
        lbText.Margin = New Padding(0, 0, 2, 0)
        lbText.Text = Label
        fpControls.Controls.Add(lbText)
        lbText.Dock = DockStyle.Top
        ' Parent is only set after the Add call. Capping the width at the body makes AutoSize wrap
        ' long text instead of widening the dialog.
        lbText.MaximumSize = New Size(lbText.Parent.Width, 0)
        lbText.AutoSize = True
    End Sub
    ''' <summary>
    ''' Inserts a title into the window
    ''' </summary>
    ''' <param name="Text"></param>
    ''' <remarks></remarks>
    Sub AddTitle(Text As String)
        LabTitle.Text = Text
        LabTitle.Font = New Font(Font, FontStyle.Bold)
        LabTitle.Dock = DockStyle.Top
        ' AutoSize is turned off after docking, so the title fills the full width.
        LabTitle.AutoSize = False
        LabTitle.Visible = True
    End Sub
    ''' <summary>
    ''' Handles updating the status bar when the font of the client window changes.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClientDlg_FontChanged(sender As Object, e As EventArgs) Handles Me.FontChanged
        For Each lbl In pButtons.Controls
            lbl.Font = Font
        Next
    End Sub
    ''' <summary>
    ''' Centres the dialog on load
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ClientDlg_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Owner Is Nothing Then
            With My.Computer.Screen.Bounds
                ' With no owner, CenterParent has nothing to centre on, so the dialog is centred
                ' on the screen. The division gives a Double that is rounded to even: (1920 - 375)
                ' / 2 = 772.5 becomes 772.
                Location = New Point((.Width - Width) / 2,
                                     (.Height - Height) / 2)
            End With
        End If
        ' The number pad is shared. It is created again if it has never been made or has been
        ' closed and disposed.
        If General.NumberPad Is Nothing OrElse General.NumberPad.IsDisposed Then
            General.NumberPad = New NumPad
        End If
    End Sub

    Private Sub ClientDlg_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If btnIgnore.Visible Then
            ' A visible Ignore button adds one stop to the tab order, so one more Tab is sent.
            ' SendKeys goes to the active window, which is why this runs in Shown and not in Load.
            SendKeys.Send(vbTab + vbTab + vbTab)
        Else
            SendKeys.Send(vbTab + vbTab)
        End If
    End Sub

    Protected Overrides Sub DefWndProc(ByRef m As Message)
        ' Message 528 hides the number pad while the dialog is open. The null check covers
        ' messages that arrive before Load creates the pad. Every message, including 528, still
        ' goes on to the base handler.
        If General.NumberPad IsNot Nothing AndAlso m.Msg = 528 Then General.NumberPad.Hide()
        MyBase.DefWndProc(m)
    End Sub

    Private Sub fpControls_Resize(sender As Object, e As EventArgs) Handles fpControls.Resize
        ' Window height is the body plus the frame and title bar, plus twice the button bar. For
        ' example, with a body of 100, a frame of 31 (192 - 161) and a button bar of 43, the
        ' height is 100 + 31 + 86 = 217.
        Height = fpControls.Height + (Height - ClientSize.Height) + pButtons.Height * 2
    End Sub

    ''' <summary>
    ''' Returns the dialog control object at Row, Column.
    ''' </summary>
    ''' <param name="Col"></param>
    ''' <param name="Row"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetControl(Col As Integer, Row As Integer) As Control
        Return fpControls.GetControlFromPosition(Col, Row)
    End Function
    ''' <summary>
    ''' Returns the value of the dialog control at a given @Row and @Column.
    ''' </summary>
    ''' <param name="Col"></param>
    ''' <param name="Row"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetValue(Col As Integer, Row As Integer) As String
        On Error Resume Next
        Dim c = fpControls.GetControlFromPosition(Col, Row)
        If c IsNot Nothing Then
            Select Case c.GetType.Name
                ' The Boolean comes back as the string "True" or "False".
                Case "CheckBox" : Return CType(c, CheckBox).Checked
                Case "RadioButton" : Return CType(c, RadioButton).Checked
                Case Else : Return c.Text
            End Select
        End If

    End Function
    ''' <summary>
    ''' Sets the text of the buttons in the dialog
    ''' </summary>
    ''' <param name="AcceptButton"></param>
    ''' <param name="CancelButton"></param>
    ''' <param name="IgnoreButton"></param>
    ''' <remarks></remarks>
    Sub SetButtonText(AcceptButton As String, CancelButton As String, IgnoreButton As String)
        On Error Resume Next
        ' An empty or Nothing text hides that button.
        If AcceptButton > "" Then
            btnAccept.Text = AcceptButton
            btnAccept.Visible = True
        Else
            btnAccept.Visible = False
        End If

        If CancelButton > "" Then
            btnCancel.Text = CancelButton
            btnCancel.Visible = True
        Else
            btnCancel.Visible = False
        End If
        If IgnoreButton > "" Then
            btnIgnore.Text = IgnoreButton
            btnIgnore.Visible = True
        Else
            btnIgnore.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Sets the column widths as a percentage of the body of the window.
    ''' </summary>
    ''' <param name="Widths"></param>
    ''' <remarks></remarks>
    Sub SetColumns(ParamArray Widths As Integer())
        On Error Resume Next
        fpControls.ColumnStyles.Clear()
        ' The widths are percentages, one column each. For example, SetColumns(4, 96) makes two
        ' columns.
        fpControls.ColumnCount = Widths.Length
        For Each colWidth In Widths
            fpControls.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, colWidth))
        Next
    End Sub

    ''' <summary>
    ''' Sets the value of the dialog control at @Row and @Column.
    ''' </summary>
    ''' <param name="Col"></param>
    ''' <param name="Row"></param>
    ''' <param name="Value"></param>
    ''' <remarks></remarks>
    Sub SetValue(Col As Integer, Row As Integer, Value As String)
        Dim c = fpControls.GetControlFromPosition(Col, Row)
        ' Unlike GetValue, an empty cell throws here. Check boxes and radio buttons need "True" or
        ' "False".
        Select Case c.GetType.Name
            Case "CheckBox" : CType(c, CheckBox).Checked = Value
            Case "RadioButton" : CType(c, RadioButton).Checked = Value
            Case Else : c.Text = Value
        End Select
    End Sub
    ''' <summary>
    ''' Displays a message to the user.
    ''' </summary>
    ''' <param name="Caption"></param>
    ''' <param name="Message"></param>
    ''' <param name="YesNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ShowMessage(Caption As String, Message As String, Optional YesNo As Boolean = False) As DialogResult
        SetColumns(4, 96)
        AddCaption(Caption)
        ' The empty label fills the narrow first column, so the message sits in the 96% column.
        AddLabel("", ContentAlignment.MiddleRight)
        AddLabel(Message, ContentAlignment.MiddleLeft)
        If YesNo Then
            btnCancel.Text = "No"
            btnAccept.Text = "Yes"
        Else
            btnCancel.Visible = False
            btnAccept.Text = "OK"
        End If
        If ActiveForm Is Nothing Then
            Return ShowDialog()
        Else
            Return ShowDialog(ActiveForm)
        End If
    End Function


End Class
