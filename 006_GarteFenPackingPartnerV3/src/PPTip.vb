''' <summary>
''' A ToolTip that switches itself to balloon style as soon as it is constructed.
''' </summary>
Class PPTip
    Inherits ToolTip

    Sub New()
        MyBase.New()

        Me.IsBalloon = True
    End Sub

    Private Sub PPTip_Popup(sender As Object, e As System.Windows.Forms.PopupEventArgs) Handles Me.Popup


    End Sub

    Private Sub PPTip_Draw(sender As Object, e As System.Windows.Forms.DrawToolTipEventArgs) Handles Me.Draw

    End Sub

End Class
