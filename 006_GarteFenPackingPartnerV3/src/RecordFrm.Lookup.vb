Partial Public Class RecordFrm

    ''' <summary>
    ''' Fills the items of the current records from the lookup and works out their carrier weight
    ''' and size again.
    ''' </summary>
    Private Sub AddLookupToRecords()
        For Index As Integer = 0 To UBound(CurrData.Records)
            LookupMod.AddLookupToRecord(CurrData.Records(Index), True)
        Next
    End Sub

End Class
