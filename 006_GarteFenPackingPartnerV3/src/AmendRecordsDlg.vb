Imports System.Reflection
Public Class AmendRecordsDlg
    ''' <summary>
    ''' Holds the compiled Amend method. GetMethod rebuilds it from the editor code at the start of
    ''' every search.
    ''' </summary>
    Private AmendFunc As MethodInfo
    ''' <summary>
    ''' Set by the first Step click and cleared when SearchRecords ends or Test is clicked. While it
    ''' is set, each changed record is shown and the search pauses, and nothing is written.
    ''' </summary>
    Private StepMode As Boolean
    ''' <summary>
    ''' Waiting keeps WaitNext looping. Stopped is checked after each record. Running stops a second
    ''' search from starting. CloseAfter makes SearchRecords close the form once it finishes.
    ''' </summary>
    Private Waiting, Stopped, Running, CloseAfter As Boolean

    Private Sub AmendRecordDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Ini.Write("Amend", "Code", ShEdit.Code)
        Stopped = True
        ' Clearing Waiting releases a paused WaitNext, so the loop can reach its Stopped check.
        Waiting = False
        ' A running search is stopped first; the dialog closes when it has ended.
        If Running Then e.Cancel = True : CloseAfter = True
    End Sub

    Private Sub AmendRecordDlg_Load(sender As Object, e As EventArgs) Handles Me.Load
        ShEdit.Text = Ini.Str("Amend", "Code")
    End Sub

    Private Sub ApplyBtn_Click(sender As Object, e As EventArgs) Handles ApplyBtn.Click
        SearchRecords(True)
    End Sub

    Private Sub BtnLookup_Click(sender As Object, e As EventArgs) Handles BtnLookup.Click
        LoadTempLookup()
    End Sub

    Private Sub BtnStep_Click(sender As Object, e As EventArgs) Handles StepBtn.Click
        ' The first click starts a stepped test run. Later clicks only release the current pause
        ' so the next changed record is shown.
        If StepMode Then
            Waiting = False
        ElseIf Not Running Then
            StepMode = True
            SearchRecords(False)
        End If
    End Sub

    Private Function GetMethod() As Boolean
        Try
            ' The user code is inserted into the AmendRec template at %code%, and the result into
            ' BaseAmend at %script%.
            Dim Scr As String = My.Resources.BaseAmend.Replace("%script%", My.Resources.AmendRec.Replace("%code%", ShEdit.Code))
            ' Amend is taken from type AmendMod and later invoked with no target object, so it is
            ' called as a shared method.
            AmendFunc = Compiler.CompileAssembly(Scr).GetType("AmendMod").GetMethod("Amend")
        Catch ex As Exception
            ' Nothing is applied after a compile error, not the method compiled before it.
            AmendFunc = Nothing
            Msg.Show(ex.Message)
        End Try
        Return AmendFunc IsNot Nothing
    End Function

    Private Sub SearchRecords(Apply As Boolean)
        Cursor.Current = Cursors.WaitCursor
        ' Apply also disables Test and Step. The Apply button is disabled in both modes.
        If Apply Then
            TestBtn.Enabled = False
            StepBtn.Enabled = False
        End If
        ApplyBtn.Enabled = False
        Stopped = False
        Running = True
        ProgLbl.Text = ""

        If GetMethod() Then
            ' Files starts empty. If no source option is checked, no file is processed and the run
            ' reports 0 records.
            Dim Files(-1) As String
            If BtnArchive.Checked Then
                Files = ArchiveMod.ArchiveFiles(Dates.FromDate, Dates.ToDate, Dates.chCollect.Checked).ToArray
            ElseIf BtnWork.Checked Then
                Files = GetFilePaths(AppFolder & "\Work", "*.*", True)
            ElseIf BtnPrevious.Checked Then
                ReDim Files(0)
                Files(0) = CurrFile
            ElseIf BtnExpress.Checked Then
                ReDim Files(0)
                Files(0) = Express.ExprFile
            End If

            ' Each file gets 100 progress units, which are split across its records. For example,
            ' 2 files give a maximum of 200, and a file of 4 records advances 25 per record.
            PBar.Maximum = Files.Length * 100
            Dim Cnt As Integer
            Dim Total, Step1 As Decimal
            For Each File In Files
                Dim Records() As RecordStruct = ReadRecords(File)
                Dim Updated As Boolean = False
                ' An empty file gets a step of 1 to avoid dividing by zero. It adds no progress,
                ' because no record is looped over.
                Step1 = If(Records.Length, 100 / Records.Length, 1)
                For Each Rec In Records
                    ' Records outside the date range are not amended, but they still advance the
                    ' progress bar.
                    If ArchiveMod.IsInDate(Dates.FromDate, Dates.ToDate, Rec, Dates.chCollect.Checked) Then
                        Cnt += 1
                        ProgLbl.Text = $"Found {Cnt} records"
                        ' The items are cloned before the script receives the record.
                        ' ShowDifference compares the stored Records(Rec.Index) with the returned
                        ' record.
                        Rec.Invoice.CloneItems()
                        Rec = AmendFunc.Invoke(Nothing, {Rec})
                        ' Lookup, carrier metrics and VAT are added only when ChkApply is checked
                        ' and AddLookupToInvoice returns True.
                        If ChkApply.Checked AndAlso AddLookupToInvoice(Rec.Invoice) Then
                            AddCarrierMetrics(Rec)
                            ApplyVAT(Rec)
                        End If
                        ' StepMode is set only for test runs, so stepping never writes records
                        ' back.
                        If StepMode Then
                            ShowDifference(Records(Rec.Index), Rec)
                        ElseIf Apply Then
                            ProgLbl.Text = $"Applying {Cnt} records"
                            Records(Rec.Index) = Rec
                            Updated = True
                        End If
                        ProgLbl.Refresh()
                    End If
                    Total += Step1
                    PBar.Value = CInt(Total)
                    ' Pumping messages here lets the Stop, Test and Step clicks and the form
                    ' closing take effect during the run.
                    Application.DoEvents()
                    If Stopped Then Exit For
                Next
                ' When stopped, the current file is left unwritten even if records were already
                ' amended in memory.
                If Stopped Then Exit For
                If Updated Then
                    ' A backup copy is made in a Desktop folder before the file is overwritten.
                    CopyToDesktop(File)
                    WriteRecords(File, Records)
                    If ChkSync.Checked Then
                        BGWriteSyncArchive(Records)
                        WaitHere(0.05D)
                    End If
                End If
            Next
            ProgLbl.Text = $"Completed {Cnt} records"
            ' This is also shown after Stop, with the count reached so far.
            Msg.Show("Completed " & If(Apply, "applying", "testing"))
            PBar.Value = 0
        End If

        ' Buttons and flags are reset whether or not compilation succeeded.
        StepBtn.Enabled = True
        TestBtn.Enabled = True
        ApplyBtn.Enabled = True
        StepMode = False
        Running = False
        Cursor.Current = Cursors.Default
        ' Completes a close that FormClosing had postponed.
        If CloseAfter Then Close()
    End Sub

    Private Sub CopyToDesktop(File As Object)
        CopyFile(File, Microsoft.VisualBasic.FileIO.SpecialDirectories.Desktop & "\Packing Partner - Amend Record Backup\" & FilePart(File), False)
    End Sub

    ''' <summary>
    ''' Compiles in the background with the editor's current line, for editor feedback. It does not
    ''' update AmendFunc.
    ''' </summary>
    Private Sub SHEdit_CompileNeeded() Handles ShEdit.CompileNeeded
        Dim Scr As New ScriptStruct
        Scr.Base = My.Resources.BaseAmend
        Scr.Code = My.Resources.AmendRec.Replace("%code%", ShEdit.Code)
        Scr.Line = ShEdit.Line
        Compiler.Script = Scr
        Compiler.CompileAsync(Nothing)
    End Sub

    Private Sub SHEdit_EventListNeeded(Name As String, Word As String, Method As String, ByRef List As List(Of String)) Handles ShEdit.EventListNeeded
        List.Clear()
        Dim Type As Type = AutoList.FindKnownType(Name, Method)
        AutoList.ListTypeEvents(Type, Word, List)
    End Sub

    Private Sub SHEdit_MethodNeeded(Name As String, Method As String, ByRef Info As List(Of MemberInfo)) Handles ShEdit.MethodNeeded
        AutoList.GetMethodList(Name, Method, Info)
    End Sub

    Private Sub SHEdit_TypeListNeeded(Name As String, Word As String, Method As String, EndDot As Boolean, ByRef List As List(Of String)) Handles ShEdit.TypeListNeeded
        AutoList.GetTypeList(Name, Word, Method, EndDot, List)
    End Sub

    Private Sub ShowDifference(ByVal Rec1 As RecordStruct, ByVal Rec2 As RecordStruct)
        ' Both records are turned into indented JSON. The diff is shown, and the run pauses, only
        ' when the texts differ.
        Dim JS1 As String = IndentJSON(ToJson(Rec1))
        Dim JS2 As String = IndentJSON(ToJson(Rec2))
        If JS1 <> JS2 Then
            ProgLbl.Text = "Showing changed record"
            BuildDiffView(RecView, JS1, JS2, ScintillaNET.Lexer.Json)
            WaitNext()
        End If
    End Sub

    Private Sub StopBtn_Click(sender As Object, e As EventArgs) Handles StopBtn.Click
        Stopped = True
        Waiting = False
    End Sub

    Private Sub TestBtn_Click(sender As Object, e As EventArgs) Handles TestBtn.Click
        Waiting = False
        ' Test during stepping clears StepMode, so the remaining records run without pausing.
        If StepMode Then
            StepMode = False
        ElseIf Not Running Then
            SearchRecords(False)
        End If
    End Sub

    ''' <summary>
    ''' Polls every 50 ms while pumping messages, with the Step button tinted. The loop ends when
    ''' Step, Test, Stop or closing the form clears Waiting.
    ''' </summary>
    Private Sub WaitNext()
        Waiting = True
        Cursor.Current = Cursors.Default
        StepBtn.BackColor = Color.MistyRose
        Do While Waiting
            Threading.Thread.Sleep(50)
            Application.DoEvents()
        Loop
        StepBtn.BackColor = Color.WhiteSmoke
        Cursor.Current = Cursors.WaitCursor
    End Sub

    Private Sub ShEdit_Load(sender As Object, e As EventArgs) Handles ShEdit.Load

    End Sub
End Class
