''' <summary>
''' Wraps a table row element. The index properties come through Int, while cells and insertCell
''' hand DOMHost a script expression built on this row's JSRef, and DOMHost returns the new
''' wrappers.
''' </summary>
Public Class CSTableRow
    Inherits CSHTMLElement

    Sub New(NewBrowser As DOMBase, Id As ULong)
        MyBase.New(NewBrowser, Id)
    End Sub
    Public ReadOnly Property rowIndex As Integer
        Get
            Return Int("rowIndex")
        End Get
    End Property
    Public ReadOnly Property sectionRowIndex As Integer
        Get
            Return Int("sectionRowIndex")
        End Get
    End Property
    Public ReadOnly Property cells As CSCellList
        Get
            Return DOMHost.NewCellList($"={JSRef}.cells")
        End Get
    End Property
    Public Sub deleteCell(Index As Integer)
        Exec($".deleteCell({Index})")
    End Sub
    ''' <summary>
    ''' The default -1 appends the new cell at the end of the row, as the DOM insertCell method
    ''' defines.
    ''' </summary>
    Public Function insertCell(Optional Index As Integer = -1) As CSTableCell
        Return DOMHost.NewElement($"={JSRef}.insertCell({Index})")
    End Function

End Class
