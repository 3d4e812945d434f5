''' <summary>
''' Drop-down list shown under a text box or page field (address suggestions, saved logins). It
''' stays open until its owner hides it, so typing goes on in the field that owns it.
''' </summary>
Public Class CSMenu
    Inherits ContextMenuStrip

    Public Sub New()
        AutoClose = False
    End Sub

    ''' <summary>Opens the list with its top left corner at Location, in screen coordinates.</summary>
    Public Sub ShowMenu(Location As Point)
        Show(Location)
    End Sub

    Public Sub HideMenu()
        Capture = False
        Hide()
    End Sub

End Class
