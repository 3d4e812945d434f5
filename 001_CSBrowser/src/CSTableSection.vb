''' <summary>
''' Wraps a table section, deleting rows by index and getting row wrappers from DOMHost for
''' expressions on JSRef. The insertRow default of -1 appends at the end.
''' </summary>
Public Class CSTableSection
    Inherits CSHTMLElement
    Public Sub deleteRow(Index As Integer)
        Exec($".deleteRow({Index})")
    End Sub
    Public Function insertRow(Optional Index As Integer = -1) As CSTableRow
        Return DOMHost.NewElement($"={JSRef}.insertRow({Index})")
    End Function


    Sub New(NewBrowser As DOMBase, Id As ULong)
        MyBase.New(NewBrowser, Id)
    End Sub

    Public ReadOnly Property rows As CSRowList
        Get
            Return DOMHost.NewRowList($"={JSRef}.rows")
        End Get
    End Property
End Class
