' Holds the application-wide look: font, color, brush and padding values, plus helpers that build
' rounded outlines and regions for buttons, tabs, forms and menus. Font and button settings come
' from the Ini store, and CheckFormStyle pushes any changes to the open windows. TSRender paints
' tool strips and menus with these values and shapes. It also opens drop-down buttons on mouse
' hover, and a timer closes the menu once the pointer has left both the button and its drop-down.
Imports GarteFen.Extensions
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Runtime.InteropServices

Public Module Visual
	Friend Const CS_DROPSHADOW As Integer = &H20000
	<DllImport("gdi32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
	Private Function CreateRoundRectRgn(nLeftRect As Integer, nTopRect As Integer, nRightRect As Integer, nBottomRect As Integer, nWidthEllipse As Integer, nHeightEllipse As Integer) As IntPtr
	End Function
	<DllImport("gdi32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
	Private Function DeleteObject(hObject As IntPtr) As Boolean
	End Function

	Friend TxtMenu As New TextContextMenu

	''' <summary>
	''' Module fields initialize in the order written, so the font name and size fields must stay
	''' above AppFont and BoldFont, which are built from them.
	''' </summary>
	Friend AppFontName As String = "Segoe UI"
	Friend AppFontSize As Integer = FontSize
	Friend AppButtonSize As Integer = ButtonSize
	Friend AppButtonStyle As ToolStripItemDisplayStyle = ButtonStyle
	Friend AppFont As New Font(AppFontName, AppFontSize, GraphicsUnit.Point)
	Friend BoldFont As New Font(AppFontName, AppFontSize, FontStyle.Bold, GraphicsUnit.Point)

	Friend ForeColor As Color = Color.FromArgb(255, 32, 32, 64)
	Friend BorderPen As Pen = Pens.LightGray
	Friend HighColor As String = Color.Lavender.Name
	Friend BackColor As Color = Color.WhiteSmoke
	Friend MenuColor As Color = Color.White
	Friend HoverColor As Color = Color.Gainsboro
	Friend WhiteBrush As Brush = Brushes.White
	Friend BackBrush As Brush = Brushes.WhiteSmoke
	Friend PressBrush As Brush = Brushes.GhostWhite
	Friend HoverBrush As Brush = Brushes.Gainsboro
	Friend CheckBrush As Brush = Brushes.LightSteelBlue

	Friend MenuPadding As New Padding(4)

	''' <summary>
	''' Traces a closed rounded rectangle with 5-pixel corner arcs, shrunk by one pixel so a 1-pixel
	''' outline stays inside the item. For example, a 28 by 28 button gets corners spanning 0 to 5
	''' and 22 to 27.
	''' </summary>
	Friend Function BtnPath(Size As Size) As GraphicsPath
		Dim GP As New GraphicsPath
		Dim Width As Integer = Size.Width - 1
		Dim Height As Integer = Size.Height - 1
		Dim Diameter As Integer = 5
		GP.AddArc(0, 0, Diameter, Diameter, 180, 90)
		GP.AddArc(Width - Diameter, 0, Diameter, Diameter, 270, 90)
		GP.AddArc(Width - Diameter, Height - Diameter, Diameter, Diameter, 0, 90)
		GP.AddArc(0, Height - Diameter, Diameter, Diameter, 90, 90)
		GP.CloseFigure()
		Return GP
	End Function

	Friend ReadOnly Property ButtonSize As Integer
		Get
			' Only "Small" gives 24; the default "Large", and any other value, gives 28.
			Select Case Ini.Str("System", "ButtonSize", "Large")
				Case "Small" : Return 24
				Case Else : Return 28
			End Select
		End Get
	End Property
	Friend ReadOnly Property ButtonStyle As ToolStripItemDisplayStyle
		Get
			Return If(Ini("System", "ButtonLabel", True), ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image)
		End Get
	End Property

	''' <summary>
	''' Does nothing when the cached App values match the current settings, so it can be called
	''' after any settings change. The App fields and fonts are replaced before the loop, so they
	''' already hold the new values when each HelpForm is visited. A size or label change restyles
	''' the form, a font change refonts it, and a form gets both when both differ. The main form
	''' does not redraw until the info panel and account zoom are updated.
	''' </summary>
	Friend Sub CheckFormStyle()
		Dim StyleChanged As Boolean = (AppButtonSize <> ButtonSize) Or (AppButtonStyle <> ButtonStyle)
		Dim FontChanged As Boolean = (AppFontSize <> FontSize)
		If StyleChanged Or FontChanged Then
			Cursor.Current = Cursors.WaitCursor
			MainFrm.SetRedraw(False)
			AppFontSize = FontSize
			AppButtonSize = ButtonSize
			AppButtonStyle = ButtonStyle
			AppFont = New Font(AppFontName, AppFontSize, GraphicsUnit.Point)
			BoldFont = New Font(AppFontName, AppFontSize, FontStyle.Bold, GraphicsUnit.Point)
			For Each Frm As HelpForm In Application.OpenForms.OfType(Of HelpForm)
				Frm.SuspendLayout()
				If StyleChanged Then Frm.SetFormStyle()
				If FontChanged Then Frm.SetFormFont()
				Frm.ResumeLayout()
			Next Frm
			MainFrm.MoveInfoPanel()
			AccountTab.SetAccountZoom()
			MainFrm.SetRedraw(True)
			Cursor.Current = Cursors.Default
		End If
	End Sub

	''' <summary>
	''' Same outline as BtnPath, but with Widen the path becomes the area a BorderPen stroke covers;
	''' the drop-down menu border draws this widened form.
	''' </summary>
	Friend Function DropPath(Size As Size, Optional Widen As Boolean = True) As GraphicsPath
		Dim GP As New GraphicsPath
		Dim Width As Integer = Size.Width - 1
		Dim Height As Integer = Size.Height - 1
		Dim Diameter As Integer = 5
		GP.AddArc(0, 0, Diameter, Diameter, 180, 90)
		GP.AddArc(Width - Diameter, 0, Diameter, Diameter, 270, 90)
		GP.AddArc(Width - Diameter, Height - Diameter, Diameter, Diameter, 0, 90)
		GP.AddArc(0, Height - Diameter, Diameter, Diameter, 90, 90)
		GP.CloseFigure()
		If Widen Then GP.Widen(BorderPen)
		Return GP
	End Function

	Friend ReadOnly Property FontSize As Integer
		Get
			' Point sizes: "Small" 8, "Large" 10, and 9 for the default "Medium" or any other
			' value.
			Select Case Ini.Str("System", "FontSize", "Medium")
				Case "Small" : Return 8
				Case "Large" : Return 10
				Case Else : Return 9
			End Select
		End Get
	End Property

	''' <summary>
	''' Inset by two pixels instead of one, so a 300 by 200 form gets an outline reaching 298 and
	''' 198.
	''' </summary>
	Friend Function FormPath(Size As Size) As GraphicsPath
		Dim GP As New GraphicsPath
		Dim Width As Integer = Size.Width - 2
		Dim Height As Integer = Size.Height - 2
		Dim Diameter As Integer = 5
		GP.AddArc(0, 0, Diameter, Diameter, 180, 90)
		GP.AddArc(Width - Diameter, 0, Diameter, Diameter, 270, 90)
		GP.AddArc(Width - Diameter, Height - Diameter, Diameter, Diameter, 0, 90)
		GP.AddArc(0, Height - Diameter, Diameter, Diameter, 90, 90)
		GP.CloseFigure()
		Return GP
	End Function

	Friend ReadOnly Property HTMLFont As String
		Get
			' CSS font shorthand; at size 9 it gives 9pt 'Segoe UI'.
			Return $"{AppFontSize}pt '{AppFontName}'"
		End Get
	End Property

	Friend Function RoundRgn(Size As Size) As Region
		Return RoundRgn(0, 0, Size.Width, Size.Height)
	End Function
	Friend Function RoundRgn(Width As Integer, Height As Integer) As Region
		Return RoundRgn(0, 0, Width, Height)
	End Function
	Friend Function RoundRgn(x As Integer, y As Integer, Width As Integer, Height As Integer) As Region
		' The rectangle is given by right and bottom coordinates, not a size. The overloads pass a
		' zero origin, so the two agree. With a nonzero x or y, Width and Height act as the right
		' and bottom edges.
		' gdi32 is not there under Mono, so the same rounded rectangle (5-pixel corners) is built
		' from a path.
		Dim GP As New GraphicsPath
		GP.AddArc(x, y, 5, 5, 180, 90)
		GP.AddArc(Width - 5, y, 5, 5, 270, 90)
		GP.AddArc(Width - 5, Height - 5, 5, 5, 0, 90)
		GP.AddArc(x, Height - 5, 5, 5, 90, 90)
		GP.CloseFigure()
		RoundRgn = New Region(GP)
	End Function

	''' <summary>
	''' The figure is left open, so the side facing the content has no line and the tab joins it.
	''' Top rounds the upper corners; otherwise the lower ones are rounded.
	''' </summary>
	''' <summary>
	''' Resize handler of a panel that holds a flat tab control: the panel and its tabs are drawn
	''' again at the new size.
	''' </summary>
	Friend Sub Tab_Resize(sender As Object, e As EventArgs)
		CType(sender, Control).Invalidate(True)
	End Sub

	''' <summary>
	''' Uses 10-pixel corners, twice those of buttons. For an 80 by 30 tab with Top, the path goes
	''' up from (0,29) to (0,10), arcs over 0–10 and 69–79, then runs down to (79,29). The lower
	''' variant sweeps its arcs by -90, so the figure still runs left to right and each arc starts
	''' where the last line ended.
	''' </summary>
	Friend Function TabPath(Size As Size, Top As Boolean) As GraphicsPath
		Dim GP As New GraphicsPath
		Dim Width As Integer = Size.Width - 1
		Dim Height As Integer = Size.Height - 1
		Dim Diameter As Integer = 10
		If Top Then
			GP.AddLine(0, Height, 0, Diameter)
			GP.AddArc(0, 0, Diameter, Diameter, 180, 90)
			GP.AddArc(Width - Diameter, 0, Diameter, Diameter, 270, 90)
			GP.AddLine(Width, Diameter, Width, Height)
		Else
			GP.AddLine(0, 0, 0, Height - Diameter)
			GP.AddArc(0, Height - Diameter, Diameter, Diameter, 180, -90)
			GP.AddArc(Width - Diameter, Height - Diameter, Diameter, Diameter, 90, -90)
			GP.AddLine(Width, Height - Diameter, Width, 0)
		End If
		Return GP
	End Function
End Module

Friend Class TSRender : Inherits ToolStripProfessionalRenderer

	''' <summary>
	''' Read once when the renderer is created, so a changed option only applies to a new renderer.
	''' </summary>
	Friend UseHover As Boolean = Ini("Options", "UseHover", True)
	''' <summary>
	''' OverMenu is true while the pointer is inside an open drop-down. Button is the drop-down
	''' button last opened by hover, and the timer closes its menu.
	''' </summary>
	Dim OverMenu As Boolean
	Dim Button As ToolStripDropDownButton
	Dim WithEvents TmrMenu As New Timer

	''' <summary>
	''' Hovering a button opens its drop-down, and leaving the button starts the close timer unless
	''' the pointer is over the menu. Entering the menu or any button stops the timer, so the
	''' pointer can move between them without the menu closing.
	''' </summary>
	Private Sub ButtonEnter(Sender As ToolStripDropDownButton, e As EventArgs)
		If UseHover Then TmrMenu.Stop()
	End Sub
	Private Sub ButtonHover(Sender As ToolStripDropDownButton, e As EventArgs)
		If UseHover Then
			TmrMenu.Stop()
			Button = Sender
			Sender.ShowDropDown()
		End If
	End Sub
	Private Sub ButtonLeave(Sender As ToolStripDropDownButton, e As EventArgs)
		If UseHover And (Not OverMenu) Then TmrMenu.Start()
	End Sub
	Private Sub DropDownEnter(Sender As ToolStripDropDown, e As EventArgs)
		If UseHover Then
			OverMenu = True
			TmrMenu.Stop()
		End If
	End Sub
	Private Sub DropDownLeave(Sender As ToolStripDropDown, e As EventArgs)
		If UseHover Then
			' Drop-down bounds and Cursor.Position are both screen coordinates, so a leave event
			' raised while the pointer is still inside the menu rectangle is ignored.
			If Not Sender.Bounds.Contains(Cursor.Position) Then
				OverMenu = False
				TmrMenu.Start()
			End If
		End If
	End Sub

	''' <summary>
	''' Runs for each strip given this renderer. Drop-down strips get the enter and leave handlers;
	''' a top-level strip wires the drop-down buttons it holds for hover opening.
	''' </summary>
	Protected Overrides Sub Initialize(TS As ToolStrip)
		MyBase.Initialize(TS)
		TS.BackColor = BackColor
		TS.ForeColor = ForeColor
		If TS.IsDropDown Then
			AddHandler TS.MouseEnter, AddressOf DropDownEnter
			AddHandler TS.MouseLeave, AddressOf DropDownLeave
		Else
			For Each Item As ToolStripDropDownButton In TS.Items.OfType(Of ToolStripDropDownButton)
				InitializeDropDown(Item)
			Next Item
		End If
	End Sub

	Private Sub InitializeDropDown(Item As ToolStripDropDownItem)
		Item.DropDown.Renderer = Render
		Item.DropDown.BackColor = MenuColor
		AddHandler Item.MouseEnter, AddressOf ButtonEnter
		AddHandler Item.MouseHover, AddressOf ButtonHover
		AddHandler Item.MouseLeave, AddressOf ButtonLeave
	End Sub
	''' <summary>
	''' Menu items get padding, color and their drop-down wired; other drop-down items get the hover
	''' wiring.
	''' </summary>
	Protected Overrides Sub InitializeItem(Item As ToolStripItem)
		MyBase.InitializeItem(Item)
		If TypeOf Item Is ToolStripMenuItem Then
			InitializeMenuItem(CType(Item, ToolStripMenuItem))
		ElseIf TypeOf Item Is ToolStripDropDownItem Then
			InitializeDropDown(CType(Item, ToolStripDropDownItem))
		End If
	End Sub
	Private Sub InitializeMenuItem(Item As ToolStripMenuItem)
		Item.ImageScaling = ToolStripItemImageScaling.None
		Item.Padding = MenuPadding
		Item.BackColor = MenuColor
		Item.DropDown.Renderer = Render
		Item.DropDown.BackColor = MenuColor
		AddHandler Item.DropDown.MouseEnter, AddressOf DropDownEnter
		AddHandler Item.DropDown.MouseLeave, AddressOf DropDownLeave
	End Sub

	Public Sub New()
		MyBase.New(New ColorTable)
		RoundedEdges = False
	End Sub

	Protected Overrides Sub OnRenderButtonBackground(e As ToolStripItemRenderEventArgs)
		' This local Button hides the field of the same name, so clearing it at the end leaves the
		' hover-tracked button alone.
		Dim Button As ToolStripButton = CType(e.Item, ToolStripButton)
		e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
		' A tab is a button with image before text on a strip whose Text is "Tabs". The checked
		' tab is white, a pressed or hovered tab uses BackBrush, and the rest use HoverBrush.
		If (e.ToolStrip.Text = "Tabs") And (e.Item.TextImageRelation = TextImageRelation.ImageBeforeText) Then
			Dim GP As GraphicsPath = TabPath(Button.Size, Button.Owner.Dock = DockStyle.Top)
			Dim Region As New Region(GP)
			If Button.Checked Then
				e.Graphics.FillRegion(WhiteBrush, Region)
			ElseIf Button.Pressed Or Button.Selected Then
				e.Graphics.FillRegion(BackBrush, Region)
			Else
				e.Graphics.FillRegion(HoverBrush, Region)
			End If
			e.Graphics.DrawPath(BorderPen, GP)
		Else
			Dim GP As GraphicsPath = BtnPath(Button.Size)
			Dim Region As New Region(GP)
			If Button.Pressed Then
				e.Graphics.FillRegion(PressBrush, Region)
				e.Graphics.DrawPath(BorderPen, GP)
			ElseIf Button.Checked Then
				' Text-only buttons on the "Filters" strip show their own BackColor when checked,
				' and white with a border when not.
				If (e.ToolStrip.Text = "Filters") And (Button.DisplayStyle = ToolStripItemDisplayStyle.Text) Then
					Using FillBrush As New SolidBrush(Button.BackColor)
						e.Graphics.FillRegion(FillBrush, Region)
					End Using
				Else
					e.Graphics.FillRegion(CheckBrush, Region)
				End If
				e.Graphics.DrawPath(BorderPen, GP)
			ElseIf Button.Selected Then
				e.Graphics.FillRegion(HoverBrush, Region)
				e.Graphics.DrawPath(BorderPen, GP)
			Else
				If (e.ToolStrip.Text = "Filters") And (Button.DisplayStyle = ToolStripItemDisplayStyle.Text) Then
					e.Graphics.FillRegion(Brushes.White, Region)
					e.Graphics.DrawPath(BorderPen, GP)
				Else
					e.Graphics.FillRegion(BackBrush, Region)
				End If
			End If
		End If
		Button = Nothing
	End Sub

	Protected Overrides Sub OnRenderDropDownButtonBackground(e As ToolStripItemRenderEventArgs)
		Dim Button As ToolStripDropDownButton = CType(e.Item, ToolStripDropDownButton)
		e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
		Dim GP As GraphicsPath = BtnPath(Button.Size)
		Dim Region As New Region(GP)
		' TSDropMenu items always get a border and are filled white only while enabled, whatever
		' their pressed or hover state.
		If TypeOf e.Item Is TSDropMenu Then
			If Button.Enabled Then e.Graphics.FillRegion(WhiteBrush, Region)
			e.Graphics.DrawPath(BorderPen, GP)
		ElseIf Button.Pressed Then
			e.Graphics.FillRegion(WhiteBrush, Region)
			e.Graphics.DrawPath(BorderPen, GP)
		ElseIf Button.Selected Then
			e.Graphics.FillRegion(HoverBrush, Region)
			e.Graphics.DrawPath(BorderPen, GP)
		Else
			e.Graphics.FillRegion(BackBrush, Region)
		End If
		Button = Nothing
	End Sub

	Protected Overrides Sub OnRenderImageMargin(e As ToolStripRenderEventArgs) ' Hides menu image margin

	End Sub
	Protected Overrides Sub OnRenderItemCheck(e As ToolStripItemImageRenderEventArgs)
		' Draws the tick at a fixed offset of 8,4 instead of the base check glyph, ignoring the
		' item's image rectangle.
		e.Graphics.DrawImageUnscaled(My.Resources.tick_en, 8, 4)
	End Sub
	Protected Overrides Sub OnRenderItemImage(e As ToolStripItemImageRenderEventArgs)
		If TypeOf e.Item Is ToolStripMenuItem Then
			Dim MenuItem As ToolStripMenuItem = CType(e.Item, ToolStripMenuItem)
			If MenuItem.Checked Then
				e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
				' A checked menu item with an image gets a 27 by 27 CheckBrush square behind it in
				' place of the base check frame.
				e.Graphics.FillRectangle(CheckBrush, 1, 2, 27, 27)
				e.Graphics.DrawImage(e.Image, e.ImageRectangle.Location)
			Else
				MyBase.OnRenderItemImage(e)
			End If
		Else
			MyBase.OnRenderItemImage(e)
		End If
	End Sub
	Protected Overrides Sub OnRenderItemText(e As ToolStripItemTextRenderEventArgs)
		' Items whose Name starts with an underscore keep their own text color.
		If Not e.Item.Name.StartsWith("_") Then e.TextColor = ForeColor
		MyBase.OnRenderItemText(e)
	End Sub
	Protected Overrides Sub OnRenderMenuItemBackground(e As ToolStripItemRenderEventArgs)
		If e.Item.Selected Then
			e.Graphics.FillRectangle(HoverBrush, e.Item.ContentRectangle)
		Else
			e.Item.BackColor = MenuColor
			MyBase.OnRenderMenuItemBackground(e)
		End If
	End Sub
	Protected Overrides Sub OnRenderSeparator(e As ToolStripSeparatorRenderEventArgs)
		If TypeOf e.ToolStrip Is ToolStripDropDownMenu Then
			e.Graphics.FillRectangle(Brushes.White, e.Graphics.ClipBounds)
			' Clears the separator area white and draws a 1-pixel line three pixels down, across
			' the item.
			e.Graphics.DrawLine(BorderPen, 0, 3, e.Item.Width, 3)
		Else
			MyBase.OnRenderSeparator(e)
		End If
	End Sub
	Protected Overrides Sub OnRenderToolStripBorder(e As ToolStripRenderEventArgs)
		With e.Graphics
			If e.ToolStrip.Text = "Tabs" Then
				' The line runs along the edge that meets the content: the bottom row when docked
				' at the top, otherwise row 0. It skips the span under the tabs so the checked tab
				' joins the content. With left padding 4 and tabs 80 and 60 wide, TabWidth is 4 +
				' 79 + 59 = 142, so lines run from 0 to 4 and from 142 to the right edge.
				Dim Y As Integer = If(e.ToolStrip.Dock = DockStyle.Top, e.ToolStrip.Height - 1, 0)
				.DrawLine(BorderPen, 0, Y, e.ToolStrip.Padding.Left, Y)
				.DrawLine(BorderPen, TabWidth(e.ToolStrip), Y, e.ToolStrip.Width - 1, Y)
			ElseIf (TypeOf e.ToolStrip Is ToolStripDropDownMenu) And e.ToolStrip.HasChildren Then
				' Drop-down menus with child controls are clipped to the rounded region and
				' outlined with the widened DropPath.
				e.ToolStrip.Region = RoundRgn(e.ToolStrip.Size)
				.DrawPath(BorderPen, DropPath(e.ToolStrip.Size))
			End If
		End With
	End Sub

	''' <summary>
	''' Sums only tab buttons, one pixel less each, matching the width minus one that TabPath draws.
	''' </summary>
	Private Function TabWidth(Strip As ToolStrip) As Integer
		TabWidth = Strip.Padding.Left
		For Each B As ToolStripButton In Strip.Items.OfType(Of ToolStripButton)
			If B.TextImageRelation = TextImageRelation.ImageBeforeText Then
				TabWidth += B.Width - 1
			End If
		Next B
	End Function

	Private Sub TmrMenu_Tick(sender As Object, e As EventArgs) Handles TmrMenu.Tick
		' Stopping first makes each Start give a single tick; if no drop-down was opened by hover,
		' there is nothing to close.
		TmrMenu.Stop()
		If Button IsNot Nothing Then
			Button.DropDown.Close()
		End If
	End Sub

End Class

''' <summary>
''' Adds nothing to ProfessionalColorTable, so the colors TSRender takes from it stay at their
''' defaults.
''' </summary>
Friend Class ColorTable : Inherits ProfessionalColorTable

	Public Sub New()
	End Sub

End Class
