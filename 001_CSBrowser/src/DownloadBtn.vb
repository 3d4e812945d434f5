' Shows one download as a drop-down button with its file name, sizes and estimated time remaining.
' Menu clicks only set the Cancelled or Paused flags. UpdateDownload applies them through the
' CefSharp callback on the next progress update. StartDownload sets Start and File, which
' UpdateDownload's text relies on, so it must run first. Completion enables the open, folder and
' remove items.
Imports CefSharp

Public Class DownloadBtn
    Inherits ToolStripDropDownButton

    Friend Cancelled As Boolean = False
    Friend Completed As Boolean = False
    Friend Paused As Boolean = False

    Private Path As String
    Private File As String
    Private Start As Date

#Region "Clicks"
    Private Sub MenCancel_Click(sender As Object, e As EventArgs) Handles MenCancel.Click
        ' Disabling the menu blocks further choices. The cancellation itself happens in
        ' UpdateDownload.
        DropDown.Enabled = False
        Cancelled = True
    End Sub

    Private Sub MenFolder_Click(sender As Object, e As EventArgs) Handles MenFolder.Click
        Process.Start(IO.Path.GetDirectoryName(Path))
    End Sub

    Private Sub MenOpen_Click(sender As Object, e As EventArgs) Handles MenOpen.Click
        Try
            Process.Start(Path)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    Private Sub MenPause_Click(sender As Object, e As EventArgs) Handles MenPause.Click
        Paused = True
    End Sub

    Private Sub MenRemove_Click(sender As Object, e As EventArgs) Handles MenRemove.Click
        Owner.Items.Remove(Me)
    End Sub
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Function Progress(Item As DownloadItem) As String
        Dim Ret = ""
        If Item.IsInProgress Then
            ' 1048576 is 1024², so sizes over 1 Mb are shown in Mb. For example, 5242880 bytes
            ' gives "5.0 Mb".
            If Item.TotalBytes > 1048576 Then 'downloading file in Mb
                Ret = $"{Item.ReceivedBytes / 1024 ^ 2:0.0} / "
            Else 'downloading file in Kb
                Ret = $"{Ret}{Item.ReceivedBytes / 1024:0.0} / "
            End If
        End If

        If Item.TotalBytes > 1048576 Then 'downloading file in Mb
            Ret = $"{Ret}{Item.TotalBytes / 1024 ^ 2:0.0} Mb"
        Else 'downloading file in Kb
            Ret = $"{Ret}{Item.TotalBytes / 1024:0.0} Kb"
        End If
        ' Maps 0–100 percent to indexes -1 through 19. For example, 50 gives 50 \ 5 - 1 = 9, and
        ' -1 shows no image.
        ImageIndex = Item.PercentComplete \ 5 - 1
        Return Ret
    End Function

    Private Function Remain(Fraction As Double) As String
        ' Elapsed seconds divided by the fraction received estimates the total time. For example,
        ' 30 s at 0.25 gives 120 s.
        Dim Ret As Double = Now.Subtract(Start).TotalSeconds / Fraction
        ' An unknown total size (Fraction NaN or infinite) or nothing received yet gives no estimate.
        If Not (Fraction > 0 AndAlso Fraction <= 1) OrElse Ret * (1 - Fraction) >= Integer.MaxValue Then Return ""
        ' The remaining share is the total times (1 - Fraction). For example, 120 × 0.75 = 90 s
        ' becomes "00:01:30". The Double is converted to whole seconds for the TimeSpan
        ' constructor.
        Return New TimeSpan(0, 0, Ret * (1 - Fraction)).ToString
    End Function

    Friend Sub StartDownload(DownloadItem As DownloadItem)
        Start = DownloadItem.StartTime
        File = IO.Path.GetFileName(DownloadItem.OriginalUrl)
        ' A download marked "handled" stays disabled, and on completion it is removed instead of
        ' being shown.
        Enabled = DownloadItem.ContentDisposition <> "handled"
    End Sub

    Friend Sub UpdateDownload(DownloadItem As DownloadItem, callback As IDownloadItemCallback)
        ' Pause is checked before cancel, so if both flags are set, the download is paused.
        If Paused Then
            callback.Pause()
        ElseIf Cancelled Then
            callback.Cancel()
            Owner.Items.Remove(Me)
        ElseIf DownloadItem.IsComplete Then
            If DownloadItem.ContentDisposition = "handled" Then
                Owner.Items.Remove(Me)
            Else
                Completed = True
                Path = DownloadItem.FullPath
                File = IO.Path.GetFileName(Path)
                Text = $"{File}{vbLf}{Progress(DownloadItem)} - Complete"
                MenCancel.Enabled = False
                MenOpen.Enabled = True
                MenFolder.Enabled = True
                MenRemove.Enabled = True
            End If
        Else
            Text = $"{File}{vbLf}{Progress(DownloadItem)} - {Remain(DownloadItem.ReceivedBytes / DownloadItem.TotalBytes)}"
        End If
    End Sub

End Class
