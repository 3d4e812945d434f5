''' <summary>
''' Dialog for picking a source folder, narrowing its files by creation date and starting a
''' recovery. Changing the folder text reloads Files from RecoveryFiles, then GetFilesInDate fills
''' RecoverFiles with the chosen subset, and EnableRecovery refreshes the button, progress bar and
''' count label to match. The date pickers and chAll rerun only the filtering step. Recover runs
''' QueryRecoverFile or QueryRecoverArchive, depending on chSingle.
''' </summary>
Friend Class RecoveryDlg
    Private Sub btFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFinish.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
    Private Sub btFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFolder.Click
        ' Any error from the folder dialog is ignored, and txSource keeps its old path.
        On Error Resume Next
        Dim ofd As New Microsoft.WindowsAPICodePack.Dialogs.CommonOpenFileDialog()
        ofd.IsFolderPicker = True
        ofd.Title = "Select folders to recover"
        ofd.InitialDirectory = txSource.Text
        If ofd.ShowDialog = Microsoft.WindowsAPICodePack.Dialogs.CommonFileDialogResult.Ok Then
            ' Assigning Text raises TextChanged, which reloads the file list.
            txSource.Text = ofd.FileName
        End If
    End Sub
    Private Sub btRecover_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRecover.Click
        If chSingle.Checked Then QueryRecoverFile() Else QueryRecoverArchive()
    End Sub
    Private Sub chAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chAll.CheckedChanged
        dtFrom.Enabled = Not chAll.Checked
        dtTo.Enabled = Not chAll.Checked
        GetFilesInDate()
    End Sub
    Private Sub dtFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtFrom.ValueChanged
        GetFilesInDate()
    End Sub
    Private Sub dtTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtTo.ValueChanged
        GetFilesInDate()
    End Sub
    Private Sub EnableRecovery()
        btRecover.Enabled = RecoverFiles.Count <> 0
        pBar.Value = 0
        ' One progress step per selected file.
        pBar.Maximum = RecoverFiles.Count
        LbFiles.Text = Files.Count & " files in folder, " & RecoverFiles.Count & " selected"
    End Sub
    Private Sub GetFilesInDate()
        RecoverFiles.Clear()
        ' Compares dates only, inclusive at both ends, so a From and To of the same day take every
        ' file created that day. If From is later than To, no file matches.
        If chAll.Checked Then RecoverFiles.AddRange(Files) Else RecoverFiles.AddRange(Files.Where(Function(f) f.CreationTime.Date >= dtFrom.Value.Date AndAlso f.CreationTime.Date <= dtTo.Value.Date))
        EnableRecovery()
    End Sub
    Private Function LuidFile(ByVal Luid As String) As String
        ' The first four characters are read as hex and offset, for example "000A" gives 10 +
        ' 201000 = "201010.records". Fewer than four characters throws.
        Return Val("&H" & Luid.Substring(0, 4)) + 201000.0 & ".records"
    End Function
    Private Sub RecoveryDlg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting the text fires TextChanged, which does the first file load.
        txSource.Text = SyncFolder
        SetHeight(sStrip)
    End Sub
    Private Files As New List(Of System.IO.FileInfo)
    Private Sub txSource_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txSource.TextChanged
        Files.Clear()
        Files.AddRange(RecoveryFiles(txSource.Text))
        GetFilesInDate()
    End Sub
End Class
