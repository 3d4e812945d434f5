' Stand-in for FlatTabControl (namespace FlatTabControl): a WinForms TabControl whose tabs are drawn
' flat, the selected tab and the pages in FormColor.

Public Class FlatTabControl
    Inherits System.Windows.Forms.TabControl

    Private _FormColor As Color = SystemColors.Control

    Public Sub New()
        DrawMode = TabDrawMode.OwnerDrawFixed
    End Sub

    ''' <summary>The colour of the selected tab and of the pages.</summary>
    Public Property FormColor As Color
        Get
            Return _FormColor
        End Get
        Set(value As Color)
            _FormColor = value
            For Each Page As TabPage In TabPages
                Page.BackColor = value
            Next
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
        MyBase.OnControlAdded(e)
        If TypeOf e.Control Is TabPage Then e.Control.BackColor = _FormColor
    End Sub

    Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
        Dim Selected As Boolean = (e.Index = SelectedIndex)
        Using Fill As New SolidBrush(If(Selected, _FormColor, SystemColors.ControlLight))
            e.Graphics.FillRectangle(Fill, e.Bounds)
        End Using
        TextRenderer.DrawText(e.Graphics, TabPages(e.Index).Text, Font, e.Bounds, ForeColor,
                              TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
        MyBase.OnDrawItem(e)
    End Sub

End Class
