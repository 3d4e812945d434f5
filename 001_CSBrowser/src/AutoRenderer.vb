''' <summary>
''' Holds a shared menu palette and one renderer instance that paints menus in that palette.
''' CSAutoRender fills hovered items with a rounded shape, draws thin separators, and clips
''' drop-down menus to a bordered outline. AutoColorTable maps the professional renderer's colour
''' slots onto the palette fields. InitializeItem hands the same shared renderer to every menu
''' item's drop-down, so nested submenus are styled the same way.
''' </summary>
Module AutoRenderer
    Friend AutoMenColor As Color = Color.White
    Friend AutoBackColor As Color = Color.WhiteSmoke
    Friend AutoHoverColor As Color = Color.Gainsboro
    Friend AutoClickColor As Color = Color.LightBlue
    Friend AutoFontColor As Color = Color.FromArgb(32, 32, 32)

    ''' <summary>
    ''' One pen reused for every drop-down border; its width sets how far the border path is widened
    ''' before drawing.
    ''' </summary>
    Friend AutoBorderPen = New Pen(Color.Gainsboro)

    ''' <summary>
    ''' Single renderer shared by all menus; InitializeItem assigns this instance to each submenu.
    ''' </summary>
    Friend AutoRender As New CSAutoRender
End Module
Class CSAutoRender
    Inherits ToolStripProfessionalRenderer

    ''' <summary>
    ''' Gives menu items 5 pixels of top and bottom padding and pushes the shared renderer into
    ''' their drop-downs before the base setup runs.
    ''' </summary>
    Protected Overrides Sub InitializeItem(item As ToolStripItem)
        If TypeOf item Is ToolStripMenuItem Then
            With CType(item, ToolStripMenuItem)
                .Padding = New Padding(0, 5, 0, 5)
                .DropDown.Renderer = AutoRender
            End With
        End If
        MyBase.InitializeItem(item)
    End Sub

    ''' <summary>
    ''' The professional renderer draws from the palette-based colour table, and RoundedEdges rounds
    ''' the corners the base draws.
    ''' </summary>
    Friend Sub New()
        MyBase.New(New AutoColorTable)
        Me.RoundedEdges = True
    End Sub

    Protected Overrides Sub OnRenderButtonBackground(e As ToolStripItemRenderEventArgs)
        ' Sets the item's own BackColor on every paint, before the base draws the button
        ' background from the colour table.
        e.Item.BackColor = Color.Gold
        MyBase.OnRenderButtonBackground(e)
    End Sub

    Protected Overrides Sub OnRenderItemText(e As ToolStripItemTextRenderEventArgs)
        If TypeOf e.Item Is ToolStripMenuItem Then
            Dim rect = e.TextRectangle
            ' Moves menu text down 5 pixels, matching the extra top padding; a text rectangle at
            ' Y=3 is drawn at Y=8.
            rect.Offset(0, 5)
            e.TextRectangle = rect
            e.TextColor = AutoRenderer.AutoFontColor
        End If
        MyBase.OnRenderItemText(e)
    End Sub

    Protected Overrides Sub OnRenderMenuItemBackground(e As ToolStripItemRenderEventArgs)
        ' A selected item gets an anti-aliased MenuPath shape sized to the item instead of the
        ' base highlight, because the base is not called on this branch.
        If e.Item.Selected Then
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Using hoverBrush As New SolidBrush(AutoHoverColor), path = MenuPath(e.Item.Size)
                e.Graphics.FillPath(hoverBrush, path)
            End Using
        Else
            ' Unselected items are reset to the menu colour so they blend with the drop-down
            ' background.
            e.Item.BackColor = AutoMenColor
            MyBase.OnRenderMenuItemBackground(e)
        End If
    End Sub

    Protected Overrides Sub OnRenderSeparator(e As ToolStripSeparatorRenderEventArgs)
        ' Replaces the base separator with one line along the top edge, spanning the item's full
        ' width.
        e.Graphics.DrawLine(Pens.Gainsboro, 0, 0, e.Item.Width, 0)
    End Sub
    Protected Overrides Sub OnRenderToolStripBorder(e As ToolStripRenderEventArgs)
        ' Only drop-down menus with child controls are clipped and outlined; other strips get no
        ' border because the base is never called.
        If TypeOf e.ToolStrip Is ToolStripDropDownMenu And e.ToolStrip.HasChildren Then
            Using pa = BorderPath(e.ToolStrip.Size)
                ' The new region is assigned before the old one is disposed, so the strip never
                ' holds a disposed region.
                Dim oldRegion = e.ToolStrip.Region
                e.ToolStrip.Region = New Region(pa)
                If oldRegion IsNot Nothing Then oldRegion.Dispose()
                ' Widen turns the path into the outline of the pen's stroke, which DrawPath then
                ' traces.
                pa.Widen(AutoBorderPen)
                e.Graphics.DrawPath(AutoBorderPen, pa)
            End Using
        End If
    End Sub
End Class
''' <summary>
''' Each property reads the palette fields on every call, so changing those fields alters later
''' paints. Hover and selection slots use AutoHoverColor, pressed slots use AutoClickColor, and
''' margins and backgrounds use AutoMenColor.
''' </summary>
Class AutoColorTable
    Inherits ProfessionalColorTable

    Public Overrides ReadOnly Property ButtonCheckedGradientBegin As Color
        Get
            Return AutoHoverColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonCheckedGradientEnd As Color
        Get
            Return AutoHoverColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonCheckedHighlight As Color
        Get
            Return AutoHoverColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonCheckedHighlightBorder As Color
        Get
            Return AutoHoverColor
        End Get
    End Property
    Public Overrides ReadOnly Property ButtonPressedBorder As Color
        Get
            Return AutoHoverColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientBegin As Color
        Get
            Return AutoClickColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientEnd As Color
        Get
            Return AutoClickColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedBorder As Color
        Get
            Return AutoHoverColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedGradientBegin As Color
        Get
            Return AutoHoverColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedGradientEnd As Color
        Get
            Return AutoHoverColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedHighlight As Color
        Get
            Return AutoBackColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedHighlightBorder As Color
        Get
            Return AutoHoverColor
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginGradientBegin As Color
        Get
            Return AutoMenColor
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginGradientEnd As Color
        Get
            Return AutoMenColor
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginGradientMiddle As Color
        Get
            Return AutoMenColor
        End Get
    End Property

    Public Overrides ReadOnly Property MenuBorder As Color
        Get
            Return AutoHoverColor
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemBorder As Color
        Get
            Return AutoMenColor
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemSelected As Color
        Get
            Return AutoHoverColor
        End Get
    End Property

    ''' <summary>
    ''' Matches the colour unselected items are reset to, so item backgrounds and the menu body
    ''' appear as one surface.
    ''' </summary>
    Public Overrides ReadOnly Property ToolStripDropDownBackground As Color
        Get
            Return AutoMenColor
        End Get
    End Property
End Class
