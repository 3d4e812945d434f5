''' <summary>
''' A TabControl whose tab strip shrinks to 1 pixel high outside design mode. After each WM_PAINT
''' outside design mode, the control surface is cleared to WhiteSmoke.
''' </summary>
Class OptionTabControl : Inherits TabControl

    Sub New()

    End Sub

    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()
        If Me.DesignMode Then Exit Sub
        ItemSize = New Size(0, 1)
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Listen for operating system messages
        MyBase.WndProc(m)
        If Me.DesignMode = False And m.Msg = WM_PAINT Then
            Using g = Me.CreateGraphics
                g.Clear(Color.WhiteSmoke)
            End Using
        End If

    End Sub

End Class
