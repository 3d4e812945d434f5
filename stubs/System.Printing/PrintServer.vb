' Stand-in for System.Printing (namespace System.Printing): the Windows print spooler's server,
' queues and jobs. This machine has no such spooler: GetPrintQueue throws PrintQueueException, as it
' does for a printer that cannot be reached, and a queue lists no jobs.

Public Class PrintQueueException
    Inherits Exception

    Public Sub New(Message As String)
        MyBase.New(Message)
    End Sub

End Class

Public Class PrintServer
    Implements IDisposable

    Public Function GetPrintQueue(PrintQueueName As String) As PrintQueue
        Throw New PrintQueueException($"The print queue '{PrintQueueName}' cannot be reached: there is no print spooler here.")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

End Class

Public Class PrintQueue
    Implements IDisposable

    Private Sub New()
    End Sub

    Public Sub Refresh()
    End Sub

    Public Function GetPrintJobInfoCollection() As PrintJobInfoCollection
        Return New PrintJobInfoCollection
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

End Class

Public Class PrintJobInfoCollection
    Implements IEnumerable(Of PrintSystemJobInfo), IDisposable

    Private ReadOnly Jobs As New List(Of PrintSystemJobInfo)

    Public Function GetEnumerator() As IEnumerator(Of PrintSystemJobInfo) Implements IEnumerable(Of PrintSystemJobInfo).GetEnumerator
        Return Jobs.GetEnumerator
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Jobs.GetEnumerator
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

End Class

Public Class PrintSystemJobInfo
    Implements IDisposable

    Private Sub New()
    End Sub

    Public ReadOnly Property Name As String
    Public ReadOnly Property NumberOfPagesPrinted As Integer

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

End Class
