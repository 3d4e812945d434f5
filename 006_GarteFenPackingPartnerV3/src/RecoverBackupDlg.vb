' Lets the user pick a backup root whose files sit in per-day subfolders, list one weekday's
' files, tick some and copy them back under AppFolder. GetFileList reads every file beneath the
' root into FileList, SortFileList orders it, and FilterFiles stores the positions of files
' matching the chosen day and name filter in Working. The table draws and reports rows by row
' number, which goes through Working to reach the FileList entry, so each item's Index must equal
' its position in FileList.
Imports System.IO

Friend Class RecoverBackupDlg
    Private FileList() As FileItem = {}
    ''' <summary>
    ''' Positions in FileList of the rows now shown; table row n is FileList(Working(n)).
    ''' </summary>
    Private Working As New List(Of Integer)
    Private SrcFolder As String = ""
    Private Structure FileItem
        Dim Info As FileInfo
        Dim Folder As String
        Dim Checked As Boolean
        Dim Index As Integer
    End Structure

    Private Sub BoxDay_SelectedIndexChanged(sender As Object, e As EventArgs) Handles BoxDay.SelectedIndexChanged
        ' Only user changes refilter here; the day set in code when the dialog is shown is
        ' filtered later by SortFileList.
        If BoxDay.Focused Then
            FilterFiles()
        End If
    End Sub

    Private Sub BtnFolder_Click(sender As Object, e As EventArgs) Handles BtnFolder.Click
        If BrowseForFolder("Select Backup Folder", SrcFolder) Then
            ' A chosen folder that itself looks like a day folder (final segment of S, M, T, W or
            ' F plus two characters) is trimmed with Left so the root above the day folders is
            ' used.
            If CompareMod.Like(SrcFolder, "*\[SMTWF]??") Then
                SrcFolder = SrcFolder.Left("\", True)
            End If
            GetFileList()
            FilterFiles()
        End If
    End Sub

    Private Sub BtnRestore_Click(sender As Object, e As EventArgs) Handles BtnRestore.Click
        Dim Count As Integer = Selected()
        Dim MustLoad As Boolean = False
        If Msg.Show($"Restore {Count} files from backup from {BoxDay.Text}?\nPlease note: Any errors created cannot be undone", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
            With Me
                For Each File In FileList
                    If File.Checked Then
                        ' The destination drops the root plus a five-character day segment: with
                        ' root "D:\Bak", "D:\Bak\Mon\data\a.txt" is cut at position 11 and becomes
                        ' AppFolder\data\a.txt.
                        Count += (CopyFile(File.Info.FullName, $"{AppFolder}\{File.Info.FullName.Substring(SrcFolder.Length + 5)}"))
                        If File.Info.Name = "settings.ini" Then
                            MustLoad = True
                        End If
                    End If
                Next
            End With
            If Count = 0 Then
                Msg.Show("All files successfully restored with no errors", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                ' A restored settings.ini is reloaded at once and then saved.
                If MustLoad Then
                    Ini.LoadSettings()
                    Ini.SaveSettings()
                End If
                ' On success the chosen root is remembered for the next time the dialog opens.
                Ini.Str("Backup", "Folder", "") = SrcFolder
            Else
                Msg.Show("There were errors during the restore, please see log for details", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            End If
            Me.DialogResult = DialogResult.OK
        Else
            Me.DialogResult = DialogResult.Cancel
        End If
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Me.DialogResult = DialogResult.Cancel

    End Sub

    Private Sub FilterFiles()
        Dim Filter As String = TxtFilter.Text.ToLower
        ' Each day's files sit under a subfolder named by the day's first three letters, so
        ' "Monday" matches paths containing "\Mon\" ("/Mon/" under Mono, whose paths use "/").
        Dim Root As String = $"{Path.DirectorySeparatorChar}{BoxDay.Text.Substring(0, 3)}{Path.DirectorySeparatorChar}"
        Working.Clear()
        For Each File In FileList
            ' Name matching ignores case because both the filter and the file name are lowercased.
            If File.Info.FullName.Contains(Root) And File.Info.Name.ToLower.Contains(Filter) Then
                Working.Add(File.Index)
            End If
        Next
        TblFiles.Display(Working.Count - 1, 0, -1)
        ShowCounts()
    End Sub

    Private Sub GetFileList()
        ExtensionMod.Clear(FileList)
        ' Files are searched in all subfolders, so every day's files are loaded once and
        ' FilterFiles picks one day from memory.
        For Each F In New DirectoryInfo(SrcFolder).EnumerateFiles("*", SearchOption.AllDirectories)
            Dim File As FileItem
            File.Info = F
            File.Index = FileList.Count
            ' Folder is the path below the day folder: with root "D:\Bak" (6 chars),
            ' "D:\Bak\Mon\data" is longer than 10 and gives "data", while "D:\Bak\Mon" itself
            ' gives "".
            If F.DirectoryName.Length > SrcFolder.Length + 4 Then
                File.Folder = F.DirectoryName.Substring(SrcFolder.Length + 5)
            Else
                File.Folder = ""
            End If
            Add(FileList, File)
        Next

    End Sub

    Private Sub LstFiles_MouseUp(sender As Object, e As MouseEventArgs)
        ShowCounts()
    End Sub

    Private Sub RecoverBackupDlg_Load(sender As Object, e As EventArgs) Handles Me.Load
        TStrip.Renderer = Render
        sStrip.Renderer = Render
        BoxDay.Items.AddRange("Monday Tuesday Wednesday Thursday Friday Saturday Sunday".Split)
        ' The header has a checkbox cell at index 0, then Folder, Name, Date and Size at indices 1
        ' to 4, the column numbers SortFileList uses.
        TblFiles.LoadTable(My.Resources.table_html.Replace("{head}", "<th width=24 name='chk'><input type=checkbox></th><th width=10% name='Folder'>Folder</th><th name='Name'>Name</th><th width=25% name='Date'>Date</th><th width=15% name='Size'>Size</th>"))

    End Sub

    Private Sub RecoverBackupDlg_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' DayOfWeek counts from Sunday = 0, while the list starts at Monday: Monday 1 becomes 0
        ' and Sunday 0 becomes 6.
        BoxDay.SelectedIndex = (Today.DayOfWeek + 6) Mod 7
        SrcFolder = Ini.Str("Backup", "Folder", "")
        If FolderExists(SrcFolder) Then
            GetFileList()
            ' Sorting by folder also runs FilterFiles, which fills the table for the first time.
            SortFileList(1)
        Else
            Msg.Show("Cannot find backup folder, please choose a folder", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If
    End Sub

    Private Function Selected() As Integer
        For Each F In FileList
            ' A True Boolean converts to -1 in Visual Basic, so subtracting it adds one per
            ' checked file to the return value, which starts at 0.
            Selected -= F.Checked
        Next
    End Function
    Private Sub ShowCounts()
        Text = $"Restore from {SrcFolder}"
        Dim Total As Integer = Selected()
        Dim Line As String = $"Showing {Working.Count} files for {BoxDay.Text}"
        If TxtFilter.Text > "" Then
            Line &= $" filtered by '{TxtFilter.Text}'"
        End If
        Line &= $": {Total} selected for restoring"
        LblMessage.Text = Line
        ' Restore stays disabled until at least one file is ticked.
        BtnRestore.Enabled = Total <> 0
    End Sub

    Private Sub SortFileList(Column As Integer)
        ' Static keeps the last sorted column between calls, so a second click on the same header
        ' reverses the order and a third sorts ascending again.
        Static LastColumn As Integer = -1
        Dim Sorting(FileList.Count - 1) As String
        For Each F In FileList
            Select Case Column
                Case 1
                    ' Keys go into the slot given by Index, so Index must match the position
                    ' before sorting.
                    Sorting(F.Index) = F.Folder.PadRight(20) & F.Info.Name
                Case 2
                    Sorting(F.Index) = F.Info.Name
                Case 3
                    Sorting(F.Index) = F.Info.LastWriteTime.ToFileTime()
                Case 4
                    ' Sizes are zero-padded to ten digits so string order follows numeric order:
                    ' 42 gives "0000000042", which sorts before "0000001000".
                    Sorting(F.Index) = F.Info.Length.ToString("0000000000")
            End Select
        Next
        ' Sorts FileList in step with its keys.
        Array.Sort(Sorting, FileList)
        If LastColumn = Column Then
            Array.Reverse(FileList)
            TblFiles.SetSortColumn(Column, True)
            LastColumn = -1
        Else
            TblFiles.SetSortColumn(Column, False)
            LastColumn = Column
        End If
        ' Renumbers Index to the new positions, then rebuilds Working, whose old positions are now
        ' stale.
        IndexFileList()
        FilterFiles()
    End Sub

    Private Sub IndexFileList()
        For Pos = 0 To FileList.Count - 1
            FileList(Pos).Index = Pos
        Next
    End Sub

    Private Sub TblFiles_CheckClicked(Index As Integer, Column As Integer, Checked As Boolean) Handles TblFiles.CheckClicked
        ' The clicked row number is mapped through Working to the FileList entry it shows.
        FileList(Working(Index)).Checked = Checked
        ShowCounts()
    End Sub

    Private Sub TblFiles_HeaderClicked(Sender As mshtml.IHTMLElement) Handles TblFiles.HeaderClicked
        If Sender.tagName = "INPUT" Then
            Dim Checked As Boolean = MSInput(Sender).checked
            ' The header checkbox sets or clears only the files currently shown; files hidden by
            ' the day or name filter keep their state.
            For Each Index In Working
                FileList(Index).Checked = Checked
            Next
            TblFiles.RefreshView(True)
            ShowCounts()
        ElseIf MSCell(Sender).cellIndex > 0 Then
            SortFileList(MSCell(Sender).cellIndex)
        End If
    End Sub

    Private Sub TblFiles_RowHtml(Index As Integer, ByRef Value As String) Handles TblFiles.RowHtml
        With FileList(Working(Index))
            ' The size cell shows the short form, and its tooltip gives the exact byte count with
            ' thousands separators.
            Value = $"<tr><td class=ctr><input type=checkbox {If(.Checked, "checked", "")}></td><td>{ .Folder }</td><td>{ .Info.Name}</td><td class=ctr>{ .Info.LastWriteTime.ToString}</td><td class=ctr title='{.Info.Length:n0}'>{.Info.Length.ToSize}</td></tr>"
        End With
    End Sub

    Private Sub TxtFilter_TypingStopped() Handles TxtFilter.TypingStopped
        FilterFiles()
    End Sub

End Class
