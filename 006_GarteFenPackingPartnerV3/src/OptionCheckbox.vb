''' <summary>
''' A CheckBox drawn as a flat button with a slider image. When Checked changes, the slider moves
''' from bottom-left to bottom-right and the text switches between Yes/No, or On/Off when UseYesNo
''' is False. The text starts as "No" whatever UseYesNo is.
''' </summary>
Class OptionCheckBox : Inherits CheckBox

    Public Property UseYesNo As Boolean = True

    Sub New()
        Me.Appearance = Windows.Forms.Appearance.Button
        Me.FlatStyle = FlatStyle.Flat
        Me.FlatAppearance.BorderColor = Color.Gainsboro
        Me.FlatAppearance.CheckedBackColor = Color.WhiteSmoke
        Me.FlatAppearance.MouseOverBackColor = Color.Gainsboro
        Me.FlatAppearance.MouseDownBackColor = Color.WhiteSmoke

        Me.Image = My.Resources.slider
        Me.ImageAlign = ContentAlignment.BottomLeft
        Me.TextAlign = ContentAlignment.MiddleCenter

        Me.Text = "No"
    End Sub

    Private Sub OptionCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles Me.CheckedChanged
        If Me.Checked Then
            Me.ImageAlign = ContentAlignment.BottomRight
            Me.Text = IIf(UseYesNo, "Yes", "On")
        Else
            Me.ImageAlign = ContentAlignment.BottomLeft
            Me.Text = IIf(UseYesNo, "No", "Off")
        End If
    End Sub

End Class
