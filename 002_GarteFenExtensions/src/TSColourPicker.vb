' Puts a ColourPanel on a tool strip, exposes its colour through Colour, and turns each colour
' change into a click of the item.
Imports System.Windows.Forms.Design

<ToolStripItemDesignerAvailability(ToolStripItemDesignerAvailability.All)>
Public Class TSColourPicker
    Inherits ToolStripControlHost

    Private WithEvents ColCtl As ColourPanel

    Private Sub ColCtl_ColourChange() Handles ColCtl.ColourChange
        Me.PerformClick()
    End Sub

    Public Property Colour As Color
        Get
            Return ColCtl.Colour
        End Get
        Set(value As Color)
            ColCtl.Colour = value
        End Set
    End Property

    Public Sub New()
        MyBase.New(New ColourPanel())
        ' Control is the panel passed to the base constructor, and holding it in the WithEvents
        ' field hooks up its ColourChange event.
        ColCtl = Control
    End Sub

End Class
