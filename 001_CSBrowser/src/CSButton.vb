''' <summary>Wraps a button element; its members are those of every element.</summary>
Public Class CSButton
    Inherits CSHTMLElement

    Public Sub New(Browser As DOMBase, Id As ULong)
        MyBase.New(Browser, Id)
    End Sub

End Class
