''' <summary>
''' The window thread of UIThread.vb (tests/Shared), which starts the browser engine once, as a
''' program does before its first browser; and finding and answering the browser's dialogs.
''' </summary>
Partial Friend Module UI

    Friend CachePath As String = IO.Path.Combine(IO.Path.GetTempPath(), "csbrowser-" & Guid.NewGuid().ToString("N"))
    Friend FirstStart As Boolean

    Private Sub Started()
        FirstStart = InitializeDOMView(New DOMViewOptions With {.CachePath = CachePath})
    End Sub

    ''' <summary>The open form of that type, or Nothing.</summary>
    Function OpenForm(TypeName As String) As Form
        Return Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(F) F.GetType.Name = TypeName)
    End Function

    ''' <summary>Clicks ButtonName on the first TypeName form that opens, from inside its modal loop.</summary>
    Sub ClickWhenOpen(TypeName As String, ButtonName As String, Optional Fill As Action(Of Form) = Nothing)
        Dim Clock As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler Clock.Tick, Sub()
                                   Dim Frm = OpenForm(TypeName)
                                   If Frm Is Nothing OrElse Not Frm.Visible Then Return
                                   Clock.Stop()
                                   Fill?.Invoke(Frm)
                                   DirectCast(Frm.Controls.Find(ButtonName, True).First, Button).PerformClick()
                                   Clock.Dispose()
                               End Sub
        Clock.Start()
    End Sub

End Module
