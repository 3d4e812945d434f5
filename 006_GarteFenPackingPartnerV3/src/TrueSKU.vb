' Queues sales records as JSON files in StockFolder and uploads them one file at a time to a
' remote sales API, using a bearer token read from the ini file. CreateStockQueue writes the files
' and starts the background worker. Each worker run posts the first queued file, deletes it on
' success and records a failure in UploadError. On completion, EnableTrueSKU refreshes the status
' images and, if no error is pending, CheckUploadQueue arms the ten-second timer whose tick starts
' the worker again, so the queue drains one file per cycle. After a failed upload the timer stays
' off until EnableTrueSKU is called with Clear set.
Option Strict On
Imports System.ComponentModel
Imports System.IO

Module TrueSKU
    Private Const UserEndPoint As String = "https://www.truesku.co.uk/api/v1/user"
    Private Const SalesEndPoint As String = "https://www.truesku.co.uk/api/v1/sales/imports"

    ''' <summary>
    ''' Shared between the worker thread, which sets it, and EnableTrueSKU, which reads it to decide
    ''' whether uploads continue.
    ''' </summary>
    Private UploadError As Boolean
    Private LogWriter As New LogWriter
    Friend Sub CheckCredentials()
        If CheckConnection() Then
            Msg.Show("Successfully connected to TrueSKU API", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        Else
            Msg.Show("Error connecting to TrueSKU API", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If
    End Sub

    Private WithEvents bgStock As New BackgroundWorker
    Private WithEvents tStock As New Timer

    Private Sub bgStock_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgStock.DoWork
        Dim FileName = NextUploadFile()

        ' An empty name means nothing is queued or the folder could not be listed, so the run does
        ' nothing.
        If FileName > "" Then
            Dim Content = ReadText(FileName)
            Using Http As New HTTPReqCls
                Http.Headers = {
                    "Accept: application/json",
                    "Content-Type: application/json",
                    $"Authorization: Bearer {Token}"}

                Dim Response = Http.PostData(SalesEndPoint, Content)

                ' An upload counts as accepted when "ok" appears as a whole word in the response text.
                If System.Text.RegularExpressions.Regex.IsMatch(Response, "\bok\b") Then
                    ' A failed file is kept in the folder, so it is sent again once the error is
                    ' cleared and the queue restarts.
                    DeleteFile(FileName)
                    UploadError = False
                    LogWriter.AddLogItem("Upload sucessful" & vbLf & Response)
                Else
                    UploadError = True
                    LogWriter.AddLogItem(Response)
                End If
            End Using
        End If
    End Sub

    Private Sub bgStock_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bgStock.RunWorkerCompleted
        ' Continues the cycle: the status refresh also decides whether the timer is re-armed for
        ' the next file.
        EnableTrueSKU()

    End Sub

    Private Function CheckConnection() As Boolean
        Using Http As New HTTPReqCls
            Http.Header = "Accept: application/json"
            Http.Header = "Content-Type: application/json"
            Http.Header = $"Authorization: Bearer {Token}"

            Dim Response = Http.GetData(UserEndPoint)
            ' Any response text containing account_id counts as proof that the token works.
            Return Response.Contains("account_id")
        End Using
    End Function

    Private Sub CheckUploadQueue()
        If NextUploadFile() > "" Then
            tStock.Interval = 10000
            tStock.Enabled = True
        Else
            tStock.Enabled = False
        End If
    End Sub

    Friend Sub CreateStockQueue(ByVal Records() As RecordStruct)
        If IsEnabled Then
            ' File names start from the current FileTime and go up by one per batch, so the files
            ' from one call get distinct names in the order the batches were built.
            Dim SaveAt = Now.ToFileTime
            Dim JB As New JSONBuilder

            ' Each batch becomes one JSON document with a source_system field and an orders array,
            ' and each order carries its invoice lines.
            For Each Batch In Records.Batches(100)
                With JB
                    .OpenBrace(Nothing)
                    .AddPair("source_system", "Packing Partner")
                    .OpenArray("orders")
                    For Each Record In Batch
                        With JB
                            .OpenBrace(Nothing)
                            .AddPair("channel", Record.Channel.ToLower)
                            .AddPair("order_id", Record.SaleID)
                            .AddPair("ordered_at", Record.SaleDate.ToAPIDate)
                            .AddPair("currency", Record.Invoice.Currency)
                            .AddPair("total", Record.Invoice.Total)
                            .OpenArray("lines")
                            For Each Item In Record.Invoice.Items
                                With JB
                                    .OpenBrace(Nothing)
                                    .AddPair("sku", Item.SKU)
                                    .AddPair("code", Item.Code)
                                    .AddPair("title", Item.Title)
                                    .AddPair("quantity", Item.Quantity)
                                    .AddPair("unit_price", Item.Cost)
                                    .CloseBrace()
                                End With
                            Next
                            .CloseArray()
                            .CloseBrace()
                        End With
                    Next
                    .CloseArray()
                    .CloseBrace()

                    ExportText($"{StockFolder}{SaveAt}.stock.json", JB.ToString(True), False)
                    ' Clearing the builder keeps one batch's orders out of the next file.
                    JB.Clear()

                    SaveAt += 1
                End With
            Next
            RunStockWorker()
        End If
    End Sub
    Friend Sub CreateStockQueueFromRecords()
        Dim Records = RecordTab.Items(False)

        If Msg.Show($"Create TrueSKU queue from {CStr(Records.Count)} records?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
            CreateStockQueue(Records)
        End If
    End Sub
    Public Sub DisableTrueSKU()
        tStock.Enabled = False
        MainFrm.btStock.Enabled = False
    End Sub
    Friend Sub EnableTrueSKU(Optional Clear As Boolean = False)
        ' With no token, only the button image changes; the timer is left as it was and no
        ' connection check is made.
        If Token > "" Then
            LogWriter.FileBase = "TS Log"
            If Clear Then UploadError = False

            ' While an upload error is pending, the queue check is skipped, so the timer stays off
            ' and no further file is sent.
            If UploadError Then
                MainFrm.btStock.Image = My.Resources.stock_err
                MainFrm.StockStatus.Image = My.Resources.stock_err
                MainFrm.StockStatus.Text = "TrueSKU upload error"
            Else
                ' And evaluates both operands in VB, so the connection is checked even when
                ' uploads are disabled.
                If CheckConnection() And IsEnabled Then
                    MainFrm.btStock.Image = My.Resources.stock_on
                    MainFrm.StockStatus.Image = My.Resources.stock_on
                    MainFrm.StockStatus.Text = "TrueSKU connected"
                ElseIf IsEnabled Then
                    MainFrm.btStock.Image = My.Resources.stock_err
                    MainFrm.StockStatus.Image = My.Resources.stock_err
                    MainFrm.StockStatus.Text = "TrueSKU connect error"
                Else
                    MainFrm.btStock.Image = My.Resources.stock_off
                    MainFrm.StockStatus.Image = My.Resources.stock_off
                    MainFrm.StockStatus.Text = "TrueSKU upload disabled"
                End If
                CheckUploadQueue()
            End If
        Else
            MainFrm.btStock.Image = My.Resources.stock_off
        End If
        MainFrm.btStock.Enabled = True
    End Sub

    Private ReadOnly Property IsEnabled As Boolean
        Get
            Return Ini("TrueSKU", "Active", False)
        End Get
    End Property

    Private Function NextUploadFile() As String
        Try
            ' First throws on an empty listing and GetFiles throws on a missing folder; both cases
            ' give an empty name.
            Return Directory.GetFiles(StockFolder, "*.stock.json").First
        Catch
            Return ""
        End Try
    End Function

    Public Sub RunStockWorker()
        ' Stopping the timer first means a tick cannot start a second run while this one is
        ' queued; IsBusy keeps the worker from being started twice.
        tStock.Enabled = False

        If Not bgStock.IsBusy Then bgStock.RunWorkerAsync()
    End Sub

    Private ReadOnly Property Token As String
        Get
            Return Ini.Str("TrueSKU", "APIToken", "")
        End Get
    End Property

    Private Sub tStock_Tick(sender As Object, e As EventArgs) Handles tStock.Tick
        RunStockWorker()
    End Sub
End Module
