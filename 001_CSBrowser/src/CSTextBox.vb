''' <summary>The text box of the address bar; its owner handles every key it needs.</summary>
Public Class CSTextBox
    Inherits TextBox
End Class
