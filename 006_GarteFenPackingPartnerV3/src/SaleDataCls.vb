Public Class SaleDataCls
    ''' <summary>
    ''' Starts as an empty array, so Length reads zero instead of failing.
    ''' </summary>
    Public Items() As CollectMod.SaleStruct = {}
    Public Channel As String
    Public TickState As RecordMod.TickActionEnum
End Class
