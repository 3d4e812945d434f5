''' <summary>
''' Holds a label lookup that returns False for any record given.
''' </summary>
Module ParcelDenLabel
    '
    '   Carrier label
    '
    Friend Function GetParcelDenLabel(ByRef Record As RecordStruct) As Boolean
        Return False
    End Function

End Module
