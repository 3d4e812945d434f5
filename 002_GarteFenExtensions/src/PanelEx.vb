''' <summary>
''' A captioned panel whose properties pass through to child labels: lbText holds the caption,
''' lbImage an optional picture, and lkLabel a help link kept flush right on resize. Paint can draw
''' a divider line across the top edge, plus a lighter line just below it when Divider3D is also
''' set. The designer attribute lets other controls be placed inside it at design time.
''' </summary>
<ComClass()>
<System.ComponentModel.Designer("System.Windows.Forms.Design.ParentControlDesigner,System.Design", GetType(System.ComponentModel.Design.IDesigner))>
Public Class PanelEx
	Dim bShadow As Pen = New Pen(Color.Silver)
	Dim bHigh As Pen = New Pen(Color.Gainsboro)
	Dim iDivider As Boolean
	Dim i3D As Boolean
	Dim iEnabled As Boolean
	Dim Surround() As Label = {}
	Public Sub New()
		InitializeComponent()
	End Sub
	Private Sub PanelEx_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
		DrawControls(Me)
		If iDivider Then												'Draws a divider at the top of the control, with a highlight below it when 3D
			Dim W As Integer = Width
			e.Graphics.DrawLine(bShadow, 0, 0, W, 0)
			If i3D Then e.Graphics.DrawLine(bHigh, 0, 1, W, 1)
		End If
	End Sub
	Private Sub CtlPanel_Resize(sender As Object, e As EventArgs) Handles Me.Resize
		lkLabel.Left = Width - lkLabel.Width
	End Sub
	Private Sub lkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkLabel.LinkClicked
		' Sends F1 as a keystroke, so the help shown is whatever the focused window does with F1.
		SendKeys.Send("{F1}")
	End Sub
	Public Property Caption As String
		Get
			Return lbText.Text
		End Get
		Set(value As String)
			lbText.Text = value
		End Set
	End Property
	Public Property CaptionLeft As Boolean
		Get
			' Reads true only when the caption sits exactly at 4, so any other position, including
			' 24, reads as false.
			Return lbText.Left = 4
		End Get
		Set(value As Boolean)
			If value Then lbText.Left = 4 Else lbText.Left = 24
		End Set

	End Property
	Public Property Divider() As Boolean
		Get
			Return iDivider
		End Get
		Set(value As Boolean)
			iDivider = value
			' Refresh repaints at once, so the divider appears or disappears without waiting for
			' another paint.
			Refresh()
		End Set
	End Property
	Public Property Divider3D() As Boolean
		Get
			Return i3D
		End Get
		Set(value As Boolean)
			i3D = value
			Refresh()
		End Set
	End Property
	Public Property HelpText As String
		Get
			Return lkLabel.Text
		End Get
		Set(value As String)
			lkLabel.Text = value
		End Set
	End Property
	Public Property Image As Image
		Get
			Return lbImage.Image
		End Get
		Set(value As Image)
			' The image label is hidden whenever Nothing is assigned, so the caption area shows no
			' empty picture box.
			lbImage.Visible = value IsNot Nothing
			lbImage.Image = value
		End Set
	End Property
	Public Property ShowHelp As Boolean
		Get
			Return lkLabel.Visible
		End Get
		Set(value As Boolean)
			lkLabel.Visible = value
			Refresh()
		End Set
	End Property
End Class
