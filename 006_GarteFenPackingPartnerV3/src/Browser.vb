Imports System.Windows.Threading
Imports DOMView2.DOMView
Imports r = GarteFen.PackingPartnerV3.My.Resources

''' <summary>
''' Keeps the record being collected and a first-in, first-out list of pages still to visit:
''' QueueUrl adds a page, IsQueueItem moves the next one into QueueItem, and SetCacheImage files the
''' image found there under that item.
''' </summary>
Public Class CollecterCls
    Inherits DVManual

    Public Cache As CacheDataCls
    Public Record As RecordMod.RecordStruct
    Public Records() As RecordMod.RecordStruct
    Public QueueItem As CollectMod.CollectQueueStruct
    Private Wait As New WaitingCls
    Private Queue As New Queue(Of CollectMod.CollectQueueStruct)

    ''' <summary>
    ''' On a cache hit, the first cached string becomes the image of item Index at once. On a miss,
    ''' a non-empty Url is queued in the GetItems state with that Index, so SetCacheImage can later
    ''' put the image into the same item and cache it under the same Url.
    ''' </summary>
    Public Sub GetCacheImage(Url As String, Index As Integer)
        Dim Cached() As String = {}
        If Cache.GetData(Url, Cached) Then
            Record.Invoice.Items(Index).Image = Cached(0)
        ElseIf Url > "" Then
            QueueUrl(Url, StateEnum.GetItems, Index)
        End If
    End Sub

    Public Function IsQueueItem() As Boolean
        ' Any non-zero count counts as True. On an empty queue the function returns False, and
        ' QueueItem keeps the item taken before.
        If Queue.Count Then
            QueueItem = Queue.Dequeue
            Return True
        End If
    End Function

    ''' <summary>
    ''' Index -1 marks a page that belongs to no invoice item.
    ''' </summary>
    Public Sub QueueUrl(Url As String, NavState As StateEnum, Optional Index As Integer = -1)
        Dim Item As CollectMod.CollectQueueStruct
        Item.Url = Url
        Item.NavState = NavState
        Item.Index = Index
        Queue.Enqueue(Item)
    End Sub

    Public Sub SetCacheImage(Src As String)
        With QueueItem
            Record.Invoice.Items(.Index).Image = Src
            Cache.SetData(.Url, New String() {Src})
        End With
    End Sub

    Public Function Pause(Seconds As Decimal) As Boolean
        Wait.TimeOut = 2000
        Return Wait.Pause(Seconds)
    End Function

End Class 'CollecterCls

Public Class DespatcherCls
    Inherits DVManual

    Public Update As DespatchMod.UpdateStruct

End Class 'DespatcherCls

''' <summary>
''' The collecter of the older Gecko channels (FXChannel): the sale being read from the Gecko page
''' and the further pages it needs.
''' </summary>
Public Class FXCollecterCls
    Inherits FXManual

    Public Cache As CacheDataCls
    Public Record As RecordMod.RecordStruct
    Public Records() As RecordMod.RecordStruct
    Public QueueItem As CollectMod.CollectQueueStruct
    Private Queue As New Queue(Of CollectMod.CollectQueueStruct)

    Public Function IsQueueItem() As Boolean
        If Queue.Count Then
            QueueItem = Queue.Dequeue
            Return True
        End If
    End Function

    Public Sub QueueUrl(Url As String, NavState As StateEnum, Optional Index As Integer = -1)
        Dim Item As CollectMod.CollectQueueStruct
        Item.Url = Url
        ' The conversion keeps only the numeric value of the state.
        Item.NavState = CType(NavState, DVManual.StateEnum)
        Item.Index = Index
        Queue.Enqueue(Item)
    End Sub

End Class 'FXCollecterCls

''' <summary>The despatcher of the older Gecko channels (FXChannel).</summary>
Public Class FXDespatcherCls
    Inherits FXManual

    Public Update As DespatchMod.UpdateStruct

End Class 'FXDespatcherCls
