''' <summary>
''' Turns incoming calls into events: changed ignores its argument, and message forwards its object.
''' </summary>
Public Class WebMessages

    Friend Event DocumentChanged()
    Friend Event JavascriptEvent(ByVal e As Object)

    Public Sub changed(ByVal list As Object)
        RaiseEvent DocumentChanged()
    End Sub

    Public Sub message(ByVal e As Object)
        RaiseEvent JavascriptEvent(e)
    End Sub

End Class
