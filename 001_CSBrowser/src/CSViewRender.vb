' Draws the program's menus and strips flat, on top of the stock professional renderer.
' CSViewRender pads menu items and moves their text, fills a selected item with the MenuPath
' shape, and clips each drop-down menu that has children to BorderPath before stroking its
' outline. The strip whose Text is "Tabs" gets no border at all. ViewColorTable feeds the base
' renderer's remaining color roles from the same few shared colors.
Imports System.Drawing.Drawing2D

Friend Class CSViewRender
    Inherits ToolStripProfessionalRenderer

    Friend Sub New()
        MyBase.New(New ViewColorTable)
        ' With RoundedEdges off the base renderer draws square edges; any other shape comes from
        ' the paths used below.
        RoundedEdges = False
    End Sub

    ''' <summary>
    ''' Menu items get 5 px of padding above and below, and their drop-down is set to ViewRender, so
    ''' nested submenus are drawn the same way. Reading DropDown creates a drop-down if the item has
    ''' none.
    ''' </summary>
    Protected Overrides Sub InitializeItem(Item As System.Windows.Forms.ToolStripItem)
        If TypeOf Item Is ToolStripMenuItem Then
            Dim Mnu As ToolStripMenuItem = DirectCast(Item, ToolStripMenuItem)
            Mnu.Padding = New Padding(0, 5, 0, 5)
            Mnu.DropDown.Renderer = ViewRender
        End If
        MyBase.InitializeItem(Item)
    End Sub

    ''' <summary>
    ''' Moves menu item text down by the same 5 px as the top padding and replaces its color with
    ''' AutoFontColor before the base class draws it.
    ''' </summary>
    Protected Overrides Sub OnRenderItemText(e As System.Windows.Forms.ToolStripItemTextRenderEventArgs)
        If TypeOf e.Item Is ToolStripMenuItem Then
            Dim Bound = e.TextRectangle
            Bound.Offset(0, 5)
            e.TextRectangle = Bound
            e.TextColor = AutoFontColor
        End If
        MyBase.OnRenderItemText(e)
    End Sub

    Protected Overrides Sub OnRenderMenuItemBackground(e As System.Windows.Forms.ToolStripItemRenderEventArgs)
        ' A selected item gets only the anti-aliased MenuPath fill and the base background is
        ' skipped. Other items take ViewMenuColor first.
        If e.Item.Selected Then
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            Using Path As GraphicsPath = MenuPath(e.Item.Size)
                e.Graphics.FillPath(ViewHoverBrush, Path)
            End Using
        Else
            e.Item.BackColor = ViewMenuColor
            MyBase.OnRenderMenuItemBackground(e)
        End If
    End Sub

    Protected Overrides Sub OnRenderToolStripBorder(e As ToolStripRenderEventArgs)
        ' The Region is built from the path before Widen runs, so the window is clipped to the
        ' plain outline while the pen strokes the widened one. The old region is disposed only
        ' after the new one is assigned.
        If TypeOf e.ToolStrip Is ToolStripDropDownMenu And e.ToolStrip.HasChildren Then
            Using Path As GraphicsPath = BorderPath(e.ToolStrip.Size)
                Dim OldRegion As Region = e.ToolStrip.Region
                e.ToolStrip.Region = New Region(Path)
                If OldRegion IsNot Nothing Then OldRegion.Dispose()
                Path.Widen(AutoBorderPen)
                e.Graphics.DrawPath(AutoBorderPen, Path)
            End Using
        ElseIf Not e.ToolStrip.Text = "Tabs" Then
            MyBase.OnRenderToolStripBorder(e)
        End If
    End Sub

    Protected Overrides Sub OnRenderSeparator(e As ToolStripSeparatorRenderEventArgs)
        ' Replaces the base separator with one Gainsboro line along the item's top row.
        e.Graphics.DrawLine(Pens.Gainsboro, 0, 0, e.Item.Width, 0)
    End Sub
End Class

''' <summary>
''' Color roles map to shared colors: hover for borders and checked or selected fills, click for
''' pressed fills, menu for margins and drop-down background. Begin and end values are equal, so the
''' fills are flat.
''' </summary>
Friend Class ViewColorTable
    Inherits ProfessionalColorTable

    Public Sub New()

    End Sub

    Public Overrides ReadOnly Property ButtonCheckedGradientBegin As System.Drawing.Color
        Get
            Return ViewHoverColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonCheckedGradientEnd As System.Drawing.Color
        Get
            Return ViewHoverColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonCheckedHighlight As System.Drawing.Color
        Get
            Return ViewHoverColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonCheckedHighlightBorder As System.Drawing.Color
        Get
            Return ViewHoverColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedBorder As System.Drawing.Color
        Get
            Return ViewHoverColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientBegin As System.Drawing.Color
        Get
            Return AutoClickColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientEnd As System.Drawing.Color
        Get
            Return AutoClickColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedBorder As System.Drawing.Color
        Get
            Return ViewHoverColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedGradientBegin As System.Drawing.Color
        Get
            Return ViewHoverColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedGradientEnd As System.Drawing.Color
        Get
            Return ViewHoverColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedHighlight As System.Drawing.Color
        Get
            Return ViewBackColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedHighlightBorder As System.Drawing.Color
        Get
            Return ViewHoverColor
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginGradientBegin As System.Drawing.Color
        Get
            Return ViewMenuColor
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginGradientEnd As System.Drawing.Color
        Get
            Return ViewMenuColor
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginGradientMiddle As System.Drawing.Color
        Get
            Return ViewMenuColor
        End Get
    End Property

    Public Overrides ReadOnly Property MenuBorder As System.Drawing.Color
        Get
            Return ViewHoverColor
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemBorder As System.Drawing.Color
        Get
            Return ViewMenuColor
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemSelected As System.Drawing.Color
        Get
            Return ViewBackColor
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripDropDownBackground As System.Drawing.Color
        Get
            Return ViewMenuColor
        End Get
    End Property
End Class
