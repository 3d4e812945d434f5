' Holds shared colors, brushes, pens and one CSViewRender instance as module fields. The brush and
' pens are built once from the colors, so later changes to DisableColor or ViewHoverColor don't
' affect them.
Imports System.Drawing

' singleton 
Friend Module ViewRenderer
    Friend DisableColor As Color = Color.Silver
    Friend DisableFill As Brush = New SolidBrush(DisableColor)
    Friend DisablePen As Pen = New Pen(DisableColor)
    Friend ShadowLine As Pen = New Pen(Color.Gainsboro)
    Friend ViewMenuColor As Color = Color.White
    Friend ViewBackColor As Color = Color.WhiteSmoke
    Friend ViewHoverColor As Color = Color.Gainsboro
    Friend ViewFontColor As Color = Color.FromArgb(32, 32, 32)
    Friend ViewHoverBrush = New SolidBrush(ViewHoverColor)
    Friend ViewRender As New CSViewRender
End Module
