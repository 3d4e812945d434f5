' Hosts a flat 32x32 image button on a tool strip and keeps its colours in step with the owning
' CSTabStrip. When placed on a strip, it subscribes to the strip's TabColorChanged event and
' applies the current colours at once.
Imports System.ComponentModel
Public Class AddButton
    Inherits ToolStripControlHost

    Private Btn As ButtonEx

    Public Sub New()

        MyBase.New(New ButtonEx)
        Btn = CType(Control, ButtonEx)
        Btn.FlatStyle = FlatStyle.Flat
        Btn.FlatAppearance.BorderSize = 0
        Btn.AutoSize = True
        Btn.Size = New Size(32, 32)
        Btn.MaximumSize = New Size(32, 32)
        Btn.ImageAlign = ContentAlignment.MiddleLeft
        Btn.Image = My.Resources.Resources.add
        Btn.Region = BorderRegion(Btn.ClientSize)
    End Sub

    Private Sub SetRegion()
    End Sub

    Private Sub AddButton_OwnerChanged(sender As Object, e As EventArgs) Handles Me.OwnerChanged
        If Owner IsNot Nothing Then
            AddHandler Owner.TabColorChanged, AddressOf TabColorChanged
            ' Applied once directly so the colours match the strip immediately, not only after its
            ' next colour change.
            TabColorChanged()
        End If
    End Sub


    Private Sub TabColorChanged()
        Btn.FlatAppearance.MouseOverBackColor = Owner.TabHoverColor
        Btn.FlatAppearance.MouseDownBackColor = Owner.BackColor
        Btn.BackColor = Owner.BackColor
    End Sub

    Private Shadows ReadOnly Property Owner As CSTabStrip
        Get
            ' Yields Nothing while unowned; CType throws if the hosting strip is not a CSTabStrip.
            Return CType(MyBase.Owner, CSTabStrip)
        End Get
    End Property
End Class
