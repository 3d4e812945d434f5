''' <summary>
''' Holds one named value: a string name paired with a value of any type.
''' </summary>
Public Structure RegValues
    Public Name As String
    Public Value As Object
End Structure
