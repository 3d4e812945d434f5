''' <summary>
''' Wraps a table cell element, reading cellIndex and reading or writing colSpan and rowSpan as
''' integers through the inherited Int accessor. cellIndex is the cell's position in its row, or -1
''' when it has no row.
''' </summary>
Public Class CSTableCell
    Inherits CSHTMLElement
    Public ReadOnly Property cellIndex As Integer
        Get
            Return Int("cellIndex")
        End Get
    End Property
    Public Property colSpan As Integer
        Get
            Return Int("colSpan")
        End Get
        Set(value As Integer)
            Int("colSpan") = value
        End Set
    End Property


    Sub New(NewBrowser As DOMBase, Id As ULong)
        MyBase.New(NewBrowser, Id)
    End Sub

    Public Property rowSpan As Integer
        Get
            Return Int("rowSpan")
        End Get
        Set(value As Integer)
            Int("rowSpan") = value
        End Set
    End Property

End Class
