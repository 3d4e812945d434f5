' Holds one registry section and its name/value pairs. Option Compare Text makes the indexer's
' name match case-insensitive. A name that is not found gives an empty string.
Option Compare Text

Public Structure SectionStruct
    Public Section As String
    Public Values() As RegValues
    Default ReadOnly Property Value(Name As String) As String
        Get

            On Error Resume Next

            For Each V As RegValues In Values
                If V.Name = Name Then Return V.Value
            Next

            Return ""

        End Get
    End Property
    Public ReadOnly Property Platform As String
        Get
            ' The text before the first underscore, for example "Win_Main" gives "Win".
            Return Section.Split("_"c).First
        End Get
    End Property
End Structure
