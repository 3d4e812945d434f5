Public Class SaleDataCls
    ''' <summary>
    ''' Starts as an empty array, so Length reads zero instead of failing.
    ''' </summary>
    Public Items() As CollectMod.SaleStruct = {}
    Public Channel As String
    Public TickState As RecordMod.TickActionEnum
    ''' <summary>The page of the older Gecko channels, which read their sales from it.</summary>
    Public Document As Object
    ''' <summary>A shift-click range on the older Gecko screen sets its two end sales too.</summary>
    Public TickLast As Boolean
End Class
