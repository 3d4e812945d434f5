''' <summary>
''' Reads files in the background when the form loads and batches requests to write files, with the
''' actual reading and writing done by handlers of ReadFiles and WriteFiles, which run on worker
''' threads. BeginWrite restarts a one-second timer, so a burst of calls produces one write once the
''' calls stop. A close is cancelled while a write is pending or running, and the form is closed
''' again once that write succeeds. IsBusy stays true until the work finishes and no further write
''' is queued.
''' </summary>
Friend Class AsyncFileCls
    Friend Event WriteFiles()
    Friend Event ReadFiles()
    Friend Event ReadStart()
    Friend Event WriteStart()
    Friend Event ReadComplete()
    Friend Event WriteComplete()
    Friend IsBusy As Boolean
    Private WithEvents BGRead As New System.ComponentModel.BackgroundWorker
    Private WithEvents BGWrite As New System.ComponentModel.BackgroundWorker
    Private WithEvents TWrite As New Timer
    Private WithEvents _Form As Form
    ''' <summary>
    ''' Set when a close is cancelled for a write; cleared on a write error so that a failed write
    ''' never closes the form.
    ''' </summary>
    Private CloseAfterWrite As Boolean
    Sub New(ByVal NewForm As Form)
        _Form = NewForm
        TWrite.Interval = 1000
    End Sub
    Private Sub StartWrite()
        ' Disabling the timer first lets a BeginWrite call made during the write re-enable it,
        ' which completion then treats as another queued write.
        TWrite.Enabled = False
        RaiseEvent WriteStart()
        BGWrite.RunWorkerAsync()
    End Sub
    Private Sub TWrite_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TWrite.Tick
        ' While a write is running the timer stays enabled, so it retries each second.
        If BGWrite.IsBusy = False Then StartWrite()
    End Sub
    Private Sub _Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles _Form.FormClosing
        If BGWrite.IsBusy = True Then
            e.Cancel = True
            CloseAfterWrite = True
            Exit Sub
        End If
        If TWrite.Enabled = True Then
            e.Cancel = True
            CloseAfterWrite = True
            StartWrite()
        End If
    End Sub
    Private Sub _Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Form.Load
        IsBusy = True
        RaiseEvent ReadStart()
        BGRead.RunWorkerAsync()
    End Sub
    Sub BeginWrite()
        IsBusy = True
        TWrite.Stop()
        ' Stopping and starting resets the interval: calls at 0 s and 0.8 s give one write at
        ' about 1.8 s.
        TWrite.Start()
    End Sub
    Private Sub BGRead_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGRead.DoWork
        RaiseEvent ReadFiles()
    End Sub
    Private Sub BGRead_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BGRead.RunWorkerCompleted
        RaiseEvent ReadComplete()
        IsBusy = False
        ' The tab still opens with what was read, and the failure is reported.
        If e.Error IsNot Nothing Then Throw New InvalidOperationException("Reading files failed.", e.Error)

    End Sub
    Private Sub BGWrite_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGWrite.DoWork
        RaiseEvent WriteFiles()
    End Sub
    Private Sub BGWrite_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BGWrite.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            CloseAfterWrite = False
            ' IsBusy stays true when another write is already queued.
            If TWrite.Enabled = False Then IsBusy = False
            Throw New InvalidOperationException("Writing files failed.", e.Error)
        End If
        RaiseEvent WriteComplete()
        If TWrite.Enabled = False Then IsBusy = False
        If CloseAfterWrite = True Then
            CloseAfterWrite = False
            ' Close raises FormClosing again; if a write was queued meanwhile, that write runs
            ' before the form closes.
            _Form.Close()
        End If

    End Sub
End Class
