' Supplies customised WinForms controls: a label that changes colour on hover, a printer picker, a
' table panel that styles and frames its children, and a weight entry box fed by a scale reader.
' FlowTable restyles each child as it is added, matching on the exact runtime type name, and its
' colour properties re-apply to children already present. WeightBox listens to
' ScaleReader.WeightChanged, shows the reading, and switches between read-only scale mode and
' manual entry through NumberPad.
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Windows.Forms.Design

#Region "Number Box"

Public Class NumLabel
	Inherits Label

	''' <summary>
	''' Holds Color.Empty until set, so hovering before a colour is assigned paints the empty
	''' colour.
	''' </summary>
	Private _HoverColor As Color

	Public Property HoverColor As Color
		Get
			Return _HoverColor
		End Get
		Set
			_HoverColor = Value
		End Set
	End Property

	Private Sub NumLabel_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
		' On leave the label takes its parent's back colour rather than its own earlier one, so it
		' reads as transparent between hovers.
		BackColor = HoverColor
	End Sub

	Private Sub NumLabel_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
		BackColor = Parent.BackColor
	End Sub
End Class

#End Region

Public Class PrinterBox
	Inherits DropBox

	Public Sub New()
		' DropDownList only allows picking from the list, which is filled once here; printers
		' installed later do not appear.
		DropDownStyle = ComboBoxStyle.DropDownList
		For Each Prt As String In PrinterSettings.InstalledPrinters
			Items.Add(Prt)
		Next
	End Sub
End Class

Public Class FlowTable
	Inherits TableLayoutPanel

	''' <summary>
	''' Empty colour fields are applied to children as they are added, so a child added before a
	''' colour is set gets Color.Empty.
	''' </summary>
	Private _BorderPen As Pen = New Pen(Color.Gainsboro)
	Private _ButtonColor As Color = Nothing
	Private _ButtonForeColor As Color = Nothing
	Private _LabelColor As Color = Nothing
	Private _CheckColor As Color = Nothing
	Private _TextColor As Color = Nothing

	Public Property BorderColor As Color
		Get
			Return _BorderPen.Color
		End Get
		Set
			' The old pen is disposed before it is replaced, so only one pen is held at a time.
			_BorderPen.Dispose()
			_BorderPen = New Pen(Value)
			_BorderPen.LineJoin = LineJoin.Round
		End Set
	End Property

	Public Property ButtonColor As Color
		Get
			Return _ButtonColor
		End Get
		Set
			_ButtonColor = Value
			For Each Ctl In Controls
				' Matching is on the exact type name, so a subclass of Button with another name is
				' not recoloured.
				If Ctl.GetType.Name = "Button" Then Ctl.BackColor = Value
			Next
		End Set
	End Property

	''' <summary>
	''' The buttons' back colour (the designer's name for ButtonColor).
	''' </summary>
	Public Property ButtonBackColor As Color
		Get
			Return ButtonColor
		End Get
		Set
			ButtonColor = Value
		End Set
	End Property

	''' <summary>
	''' The buttons' text colour; until set, buttons take TextColor.
	''' </summary>
	Public Property ButtonForeColor As Color
		Get
			Return _ButtonForeColor
		End Get
		Set
			_ButtonForeColor = Value
			For Each Ctl In Controls
				If Ctl.GetType.Name = "Button" Then Ctl.ForeColor = Value
			Next
		End Set
	End Property

	''' <summary>
	''' Shared CheckedChanged handler for every check box and radio button added, swapping the tick
	''' or radio image to match the new state.
	''' </summary>
	Private Sub CheckChanged(sender As Object, e As EventArgs)
		Select Case sender.GetType.Name
			Case "CheckBox"
				Dim Box As CheckBox = sender
				If Box.Checked Then
					Box.Image = My.Resources.tick_on
				Else
					Box.Image = My.Resources.tick_off
				End If
			Case "RadioButton"
				Dim Radio As RadioButton = sender
				If Radio.Checked Then
					Radio.Image = My.Resources.radio_on
				Else
					Radio.Image = My.Resources.radio_off
				End If
		End Select
	End Sub

	Public Property CheckColor As Color
		Get
			Return _CheckColor
		End Get
		Set
			_CheckColor = Value
			For Each Ctl In Controls
				If Ctl.GetType.Name = "CheckBox" Or Ctl.GetType.Name = "RadioButton" Then Ctl.ForeColor = Value
			Next
		End Set
	End Property

	''' <summary>
	''' Grows the control's bounds into a frame: 2 px up and left, 3 px wider, and 3 px taller for
	''' buttons but 5 px for other controls. A button at (10,10) sized 80x30 gives (8,8,83,33).
	''' </summary>
	Private Function CtlRect(Ctl As Control) As RectangleF
		If Ctl.GetType.Name = "Button" Then
			Return New RectangleF(Ctl.Left - 2, Ctl.Top - 2, Ctl.Width + 3, Ctl.Height + 3)
		Else
			Return New RectangleF(Ctl.Left - 2, Ctl.Top - 3, Ctl.Width + 3, Ctl.Height + 5)
		End If
	End Function

	Private Sub DrawBorder(Graphics As Graphics, Ctl As Control)
		' Hidden controls get no frame, so no empty box is left where they sit.
		If Not Ctl.Visible Then Exit Sub
		' The path is filled with the control's own back colour before it is outlined, so the
		' frame blends with the control it surrounds.
		Using Path As GraphicsPath = RoundedRect(CtlRect(Ctl), 2, 2)
			Using Brush As New SolidBrush(Ctl.BackColor)
				Graphics.FillPath(Brush, Path)
			End Using
			Graphics.DrawPath(_BorderPen, Path)
		End Using
	End Sub

	Public Property LabelColor As Color
		Get
			Return _LabelColor
		End Get
		Set
			_LabelColor = Value
			For Each Ctl In Controls
				If Ctl.GetType.Name = "Label" Then Ctl.ForeColor = Value
			Next
		End Set
	End Property

	''' <summary>
	''' Builds a closed outline clockwise from the top-left corner: each corner is a quarter arc
	''' inside a box twice the radius, joined by straight edges. With radius 2 each corner box is
	''' 4x4.
	''' </summary>
	Private Function RoundedRect(Rect As RectangleF, XRadius As Integer, YRadius As Integer) As GraphicsPath
		Dim X1, X2 As PointF
		Dim CurveRect As RectangleF

		RoundedRect = New GraphicsPath()

		CurveRect = New RectangleF(Rect.X, Rect.Y, 2 * XRadius, 2 * YRadius)
		RoundedRect.AddArc(CurveRect, 180.0!, 90.0!)

		X1 = New PointF(Rect.X + XRadius, Rect.Y)
		X2 = New PointF(Rect.X + Rect.Width - XRadius, Rect.Y)
		RoundedRect.AddLine(X1, X2)

		CurveRect = New RectangleF(Rect.Right - 2 * XRadius, Rect.Y, 2 * XRadius, 2 * YRadius)
		RoundedRect.AddArc(CurveRect, 270.0!, 90.0!)

		X1 = New PointF(Rect.Right, Rect.Y + YRadius)
		X2 = New PointF(Rect.Right, Rect.Bottom - YRadius)
		RoundedRect.AddLine(X1, X2)

		CurveRect = New RectangleF(Rect.Right - 2 * XRadius, Rect.Bottom - 2 * YRadius, 2 * XRadius, 2 * YRadius)
		RoundedRect.AddArc(CurveRect, 0.0!, 90.0!)

		X1 = New PointF(Rect.Right - XRadius, Rect.Bottom)
		X2 = New PointF(Rect.X + XRadius, Rect.Bottom)
		RoundedRect.AddLine(X1, X2)

		CurveRect = New RectangleF(Rect.X, Rect.Bottom - 2 * YRadius, 2 * XRadius, 2 * YRadius)
		RoundedRect.AddArc(CurveRect, 90.0!, 90.0!)

		X1 = New PointF(Rect.X, Rect.Bottom - YRadius)
		X2 = New PointF(Rect.X, Rect.Y + YRadius)
		RoundedRect.AddLine(X1, X2)

		RoundedRect.CloseFigure()
	End Function

	Public Property TextColor As Color
		Get
			Return _TextColor
		End Get
		Set
			_TextColor = Value
			For Each Ctl In Controls
				Select Case Ctl.GetType.Name
					' Only these type names take the text colour. Buttons fall back to it when
					' ButtonForeColor is empty, but this setter overrides every button regardless.
					Case "Button", "TextBox", "InputBox", "FolderBox", "FileBox", "PrinterBox", "DropBox", "NumberBox", "WeightBox", "ListBox"
						Ctl.ForeColor = Value
				End Select
			Next
		End Set
	End Property

	Private Sub TSFlowPanel_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
		' Clears to the panel colour, then draws a rounded frame behind each child except labels,
		' check boxes and radio buttons, which are drawn without one.
		e.Graphics.Clear(BackColor)
		For Each Ctl In Controls
			Select Case Ctl.GetType.Name
				Case "Label", "CheckBox", "RadioButton"
				Case Else
					DrawBorder(e.Graphics, Ctl)
			End Select
		Next
	End Sub

	Private Sub TSFlowTable_ControlAdded(sender As Object, e As ControlEventArgs) Handles Me.ControlAdded
		Select Case e.Control.GetType.Name
			Case "Label"
				With CType(e.Control, Label)
					.AutoSize = True
					.ForeColor = _LabelColor
				End With
			Case "Button"
				With CType(e.Control, Button)
					.AutoSize = True
					.FlatStyle = FlatStyle.Flat
					.FlatAppearance.BorderSize = 0
					' An empty ButtonForeColor makes new buttons take TextColor instead.
					.ForeColor = If(_ButtonForeColor.IsEmpty, _TextColor, _ButtonForeColor)
					.BackColor = _ButtonColor
				End With
			Case "CheckBox"
				With CType(e.Control, CheckBox)
					.AutoSize = True
					' Button appearance with the flat style and every state colour equal to the
					' panel hides the native box; the tick or radio image set below shows the
					' state instead.
					.Appearance = Appearance.Button
					.ForeColor = _CheckColor
					.FlatStyle = FlatStyle.Flat
					.FlatAppearance.BorderSize = 0
					.FlatAppearance.CheckedBackColor = BackColor
					.FlatAppearance.MouseDownBackColor = BackColor
					.FlatAppearance.MouseOverBackColor = BackColor
					.ImageAlign = ContentAlignment.MiddleLeft
					.Image = My.Resources.tick_off
					.TextImageRelation = TextImageRelation.ImageBeforeText
					AddHandler .CheckedChanged, AddressOf CheckChanged
				End With
			Case "RadioButton"
				With CType(e.Control, RadioButton)
					.AutoSize = True
					.Appearance = Appearance.Button
					.ForeColor = _CheckColor
					.FlatStyle = FlatStyle.Flat
					.FlatAppearance.BorderSize = 0
					.FlatAppearance.CheckedBackColor = BackColor
					.FlatAppearance.MouseDownBackColor = BackColor
					.FlatAppearance.MouseOverBackColor = BackColor
					.ImageAlign = ContentAlignment.MiddleLeft
					.Image = My.Resources.radio_off
					.TextImageRelation = TextImageRelation.ImageBeforeText
					AddHandler .CheckedChanged, AddressOf CheckChanged
				End With
			Case "ListBox"
				With CType(e.Control, ListBox)
					.BorderStyle = BorderStyle.None
					.ForeColor = _TextColor
				End With
			Case "TextBox", "InputBox", "FolderBox", "FileBox", "PrinterBox", "DropBox", "NumberBox", "WeightBox"
				' Removing the border leaves the frame drawn in Paint as the only visible edge.
				With CType(e.Control, TextBox)
					.BorderStyle = BorderStyle.None
					.ForeColor = _TextColor
				End With
		End Select
		' Every added control, whatever its type, gets the panel font, an 8 px margin and top
		' docking.
		e.Control.Font = Font
		e.Control.Margin = New Padding(8)
		e.Control.Dock = DockStyle.Top
	End Sub

	Private Sub TSFlowTable_ControlRemoved(sender As Object, e As ControlEventArgs) Handles Me.ControlRemoved
		' Unhooks the handler added in ControlAdded, so a removed check box or radio button stops
		' calling back into this panel.
		Select Case e.Control.GetType.Name
			Case "CheckBox"
				RemoveHandler CType(e.Control, CheckBox).CheckedChanged, AddressOf CheckChanged
			Case "RadioButton"
				RemoveHandler CType(e.Control, RadioButton).CheckedChanged, AddressOf CheckChanged
		End Select
	End Sub

	''' <summary>
	''' The control at a cell, found from the cell each control was laid out in and the cells it
	''' spans. Mono's TableLayoutPanel finds only controls given a cell of their own, not the ones
	''' that flowed in.
	''' </summary>
	Public Shadows Function GetControlFromPosition(Column As Integer, Row As Integer) As Control
		For Each Ctl As Control In Controls
			Dim Cell As TableLayoutPanelCellPosition = GetPositionFromControl(Ctl)
			' A control placed at column 1, row 0 spanning two columns matches column 1 or 2 on
			' row 0. The first match in Controls order wins.
			If Column >= Cell.Column And Column < Cell.Column + GetColumnSpan(Ctl) And Row >= Cell.Row And Row < Cell.Row + GetRowSpan(Ctl) Then Return Ctl
		Next
		Return Nothing
	End Function
End Class

Public Class WeightBox
	Inherits TextBox

	''' <summary>
	''' When True, weights are shown as whole grams; otherwise as kilograms with three decimals.
	''' </summary>
	Public ShowGrams As Boolean = False
	Private _ScalesEnabled As Boolean = True

	Private WithEvents LblMode As New Label

	Private WithEvents Timer As New Timer

	Private Sub WeightBox_FontChanged(sender As Object, e As EventArgs) Handles Me.FontChanged
		If NumberPad IsNot Nothing Then NumberPad.Font = Font

		' The mode label is drawn in a bold copy of the box font.
		LblMode.Font = New Font(Font, FontStyle.Bold)
	End Sub

	Private Sub WeightBox_Resize(sender As Object, e As EventArgs) Handles Me.Resize
		' The label width is 1.2 times the box height, so a 25 px box gives 30 px. Shifting it 16
		' bits puts it in the high word, which EM_SETMARGINS reads as the right margin, so typed
		' text stops short of the label.
		LblMode.Width = CInt(Height * 1.2)
		SendMessage(Handle, MESSAGES.EM_SETMARGINS, 2, LblMode.Width << 16)
	End Sub

	Private Sub LblMode_Click(sender As Object, e As EventArgs) Handles LblMode.Click
		' Clicking the mode label toggles between scale mode and manual entry.
		ScalesEnabled = Not ScalesEnabled
	End Sub

	Public Sub New()
		LblMode.Dock = DockStyle.Right
		LblMode.ForeColor = Color.SteelBlue
		LblMode.TextAlign = ContentAlignment.MiddleCenter
		Controls.Add(LblMode)

		' Each WeightBox subscribes to the scale reader when it is created.
		AddHandler ScaleReader.WeightChanged, AddressOf WeightChanged
	End Sub

	Public Property ScalesEnabled As Boolean
		Get
			Return _ScalesEnabled
		End Get
		Set
			' Scale mode shows "--" and locks the text; manual mode shows "m" and allows typing.
			If Value Then
				LblMode.Text = "--"
				Me.ReadOnly = True
			Else
				LblMode.Text = "m"
				Me.ReadOnly = False
			End If
			_ScalesEnabled = Value
		End Set
	End Property

	Private Sub ShowNumberPad()
		' Nothing happens until the form is shown, so focus changes during form setup do not open
		' the pad.
		If Not FindForm.Visible Then Exit Sub

		If Me.ReadOnly Then
			NumberPad.Hide()
			Timer.Stop()
		Else
			NumberPad.Show(Me)
			' The timer selects all text on its first tick, so typing replaces the old value.
			Timer.Start()
		End If
	End Sub

	Private Sub ShowWeight(Weight As Decimal)
		' -1 shows "ns" and 0 shows "--", both with "000" as the text. Otherwise 0.25 becomes
		' "0250" with "g" when ShowGrams is set, or "0.250" with "k".
		If Weight = -1 Then
			Text = "000"
			LblMode.Text = "ns"
		ElseIf Weight = 0 Then
			Text = "000"
			LblMode.Text = "--"
		Else
			If ShowGrams Then
				Text = String.Format("{0:0000}", Weight * 1000)
				LblMode.Text = "g"
			Else
				Text = String.Format("{0:0.000}", Weight)
				LblMode.Text = "k"
			End If
		End If

		' Holding Ctrl adds the reader's byte count after the weight.
		If My.Computer.Keyboard.CtrlKeyDown Then Text &= " " & ScaleReader.BytesRead
	End Sub

	Private Sub Timer_Tick(sender As Object, e As EventArgs) Handles Timer.Tick
		' Stopped on the first tick so that it acts once for each time the pad opens.
		Timer.Stop()
		SelectAll()
	End Sub

	Private Sub WeightBox_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
		If Not Visible Then Exit Sub
		ShowNumberPad()
	End Sub

	Private Sub WeightChanged(Weight As Decimal)
		If ScalesEnabled Then
			' A zero or negative reading is shown only if the box was still locked, meaning it had
			' shown a scale weight. The box then unlocks for manual entry.
			If Weight <= 0 Then
				If Me.ReadOnly Then ShowWeight(Weight)
				Me.ReadOnly = False
			Else
				Me.ReadOnly = True
				ShowWeight(Weight)
				' A positive reading locks the box, and the number pad closes only when this box
				' owns it.
				If NumberPad.Active Is Me Then NumberPad.Hide()
			End If
		End If

		' Holding Ctrl and Shift while any reading arrives opens the scale dialog, even when scale
		' mode is off.
		If My.Computer.Keyboard.CtrlKeyDown And My.Computer.Keyboard.ShiftKeyDown Then
			Using SDlg As New ScaleDlg
				SDlg.ShowDialog()
			End Using
		End If
	End Sub
End Class
