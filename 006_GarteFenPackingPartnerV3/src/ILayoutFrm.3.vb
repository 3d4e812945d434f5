Partial Public Class ILayoutFrm
    Inherits HForm

    ''' <summary>
    ''' Declared WithEvents, so any Handles clause on Body follows whichever element is currently
    ''' assigned. Assigning a new element moves those handlers to it, and assigning Nothing stops
    ''' them.
    ''' </summary>
    Private WithEvents Body As HtmlElement
    ''' <summary>
    ''' These dialogs are held WithEvents so their events can reach Handles clauses in this form.
    ''' Replacing an instance unhooks the handlers from the old one. One of each is created per
    ''' form instance.
    ''' </summary>
    Private WithEvents FontDlg As New GarteFen.Extensions.FontDlgEx
    Private WithEvents EditDlg As New MarkupEditDlg

End Class
