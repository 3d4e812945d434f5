''' <summary>
''' Supplies the colours used to draw ToolStrip menus and buttons, and every overridden property
''' reads its value from Visual each time it is asked, so the table always reflects the current
''' Visual settings. Each begin/middle/end gradient group returns a single colour, which turns those
''' gradients into flat fills. Checked, pressed and border states use HoverColor, the
''' selected-button fill uses BackColor, and menu backgrounds, borders and the image margin use
''' MenuColor. Properties that are not overridden keep the base table's defaults.
''' </summary>
Class MenuColour
    Inherits ProfessionalColorTable

    Public Overrides ReadOnly Property ButtonCheckedGradientBegin As Color
        Get
            Return Visual.HoverColor
        End Get
    End Property
    Public Overrides ReadOnly Property ButtonCheckedGradientEnd As Color
        Get
            Return Visual.HoverColor
        End Get
    End Property
    Public Overrides ReadOnly Property ButtonCheckedHighlight As Color
        Get
            Return Visual.HoverColor
        End Get
    End Property
    Public Overrides ReadOnly Property ButtonCheckedHighlightBorder As Color
        Get
            Return Visual.HoverColor
        End Get
    End Property
    Public Overrides ReadOnly Property ButtonPressedBorder As Color
        Get
            Return Visual.HoverColor
        End Get
    End Property
    Public Overrides ReadOnly Property ButtonSelectedBorder As Color
        Get
            Return Visual.HoverColor
        End Get
    End Property
    ''' <summary>
    ''' A hovered button is filled with BackColor, so only its HoverColor border marks the
    ''' selection.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonSelectedGradientBegin As Color
        Get
            Return Visual.BackColor
        End Get
    End Property
    Public Overrides ReadOnly Property ButtonSelectedGradientEnd As Color
        Get
            Return Visual.BackColor
        End Get
    End Property
    Public Overrides ReadOnly Property ButtonSelectedHighlight As Color
        Get
            Return Visual.BackColor
        End Get
    End Property
    Public Overrides ReadOnly Property ButtonSelectedHighlightBorder As Color
        Get
            Return Visual.HoverColor
        End Get
    End Property

    ''' <summary>
    ''' Begin, middle and end all return MenuColor, the same as the drop-down background, so the
    ''' icon column does not show as a separate shaded strip.
    ''' </summary>
    Public Overrides ReadOnly Property ImageMarginGradientBegin As Color
        Get
            Return Visual.MenuColor
        End Get
    End Property
    Public Overrides ReadOnly Property ImageMarginGradientEnd As Color
        Get
            Return Visual.MenuColor
        End Get
    End Property
    Public Overrides ReadOnly Property ImageMarginGradientMiddle As Color
        Get
            Return Visual.MenuColor
        End Get
    End Property

    Public Overrides ReadOnly Property MenuBorder As Color
        Get
            Return Visual.MenuColor
        End Get
    End Property
    Public Overrides ReadOnly Property MenuItemBorder As Color
        Get
            Return Visual.MenuColor
        End Get
    End Property
    ''' <summary>
    ''' Menu items under the pointer use HoverColor, matching the checked and pressed button states.
    ''' </summary>
    Public Overrides ReadOnly Property MenuItemSelected As Color
        Get
            Return Visual.HoverColor
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripDropDownBackground As Color
        Get
            Return Visual.MenuColor
        End Get
    End Property

End Class
