' Lists saved history copies of one script and shows the chosen copy, the current Code, or a diff
' of the two in a ScintillaNET editor. On load, history files named as the script's base name, an
' underscore, a suffix and the same extension are listed newest first by write time, showing only
' the suffix. Picking an entry reads that copy into Hist, and both picking and the three toggle
' buttons redraw through ShowHistoryView. File must be set before the dialog loads.
Imports ScintillaNET
Friend Class ScriptHistoryDlg

    Friend File As String = ""
    Friend Code As String = ""

    Private Hist As String = ""
    Private Part As String = ""
    Private Ext As String = ""

#Region " Private Methods "

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnCurrent_Click(sender As Object, e As EventArgs) Handles BtnCurrent.Click
        If BtnCurrent.Checked Then
            BtnHistory.Checked = False
            BtnDiff.Checked = False
        End If
        ShowHistoryView()
    End Sub

    Private Sub BtnDiff_Click(sender As Object, e As EventArgs) Handles BtnDiff.Click
        If BtnDiff.Checked Then
            BtnHistory.Checked = False
            BtnCurrent.Checked = False
        End If
        ShowHistoryView()
    End Sub

    Private Sub BtnHistory_Click(sender As Object, e As EventArgs) Handles BtnHistory.Click
        If BtnHistory.Checked Then
            BtnCurrent.Checked = False
            BtnDiff.Checked = False
        End If
        ShowHistoryView()
    End Sub

    Private Sub HistoryViewerDlg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LblFiles.Text = String.Format("       {0}", File)
        Part = IO.Path.GetFileNameWithoutExtension(File)
        Ext = IO.Path.GetExtension(File)

        For Each f In FileMod.GetFileNames(FileMod.ScriptHistoryFolder, String.Format("{0}_*{1}", Part, Ext), "").OrderByDescending(Function(n) IO.File.GetLastWriteTime(FileMod.ScriptHistoryFolder & n))
            ' Strips "Part_" and the extension: for Part "Main" and Ext ".vb", "Main_2_old.vb"
            ' gives Substring(5, 13-4-3-1=5) = "2_old".
            LstFiles.Items.Add(f.Substring(Part.Length + 1, f.Length - Part.Length - Ext.Length - 1))
        Next
        ' Setting the index raises SelectedIndexChanged, which loads the newest copy; an empty
        ' list leaves Hist empty.
        If LstFiles.Items.Count <> 0 Then LstFiles.SelectedIndex = 0
    End Sub

    Private Sub LstFiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstFiles.SelectedIndexChanged
        Try
            Hist = FileMod.ReadText(String.Format("{0}{1}_{2}{3}", FileMod.ScriptHistoryFolder, Part, LstFiles.SelectedItem, Ext))
        Catch
            ' An unreadable copy is shown as empty text.
            Hist = ""
        End Try
        ShowHistoryView()
    End Sub

    Private Sub ShowHistoryView()
        Dim Lex As Lexer = Lexer.Null
        ' Other extensions get no highlighting.
        Select Case Ext
            Case ".vb" : Lex = Lexer.Vb
            Case ".html" : Lex = Lexer.Html
            Case Else : Lex = Lexer.Null
        End Select
        ' Cleared first so markers from an earlier diff do not stay on the plain views.
        SciDiff.ClearDiffLines()
        If BtnHistory.Checked Then
            SciDiff.Text(Lex) = Hist
        ElseIf BtnCurrent.Checked Then
            SciDiff.Text(Lex) = Code
        Else
            ScintillaMod.BuildDiffView(SciDiff, Hist, (Code), Lex)
        End If

    End Sub
#End Region

End Class
