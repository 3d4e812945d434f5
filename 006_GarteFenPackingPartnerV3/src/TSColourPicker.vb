' Hosts a ColourPicker in a tool strip, passing Colour and PastelColours straight through to it. A
' colour change in the picker becomes a click on the strip item, so menus handle it like any item
' click. The default constructor builds its own picker and adds 12 px of bottom padding.
Imports System.Drawing.Design

<System.Windows.Forms.Design.ToolStripItemDesignerAvailability(System.Windows.Forms.Design.ToolStripItemDesignerAvailability.All)> _
Class TSColourPicker
    Inherits ToolStripControlHost

    Private WithEvents ColCtl As ColourPicker

    Overloads Property Colour As Color
        Get
            Return Me.ColCtl.Colour
        End Get
        Set(ByVal Value As Color)
            Me.ColCtl.Colour = Value
        End Set
    End Property

    Private Sub ColCtl_ColourChange() Handles ColCtl.ColourChange

        Me.PerformClick()

    End Sub

    Private Sub ColCtl_VisibleChanged(sender As Object, e As EventArgs) Handles ColCtl.VisibleChanged

        If Me.Visible Then
            Me.ColCtl.BackColor = Visual.MenuColor
        End If

    End Sub

    Sub New()
        MyBase.New(New ColourPicker)

        ' ColCtl is the hosted control itself; the property accessors and event handlers depend on
        ' it being set here.
        Me.ColCtl = Me.Control
        Me.Padding = New Padding(0, 0, 0, 12)
    End Sub

    Sub New(ByVal Control As Control)
        MyBase.New(Control)
        Me.ColCtl = Me.Control
    End Sub

    Property PastelColours As Boolean
        Get
            Return Me.ColCtl.PastelColours
        End Get
        Set(ByVal Value As Boolean)
            Me.ColCtl.PastelColours = Value
        End Set
    End Property

End Class
