''' <summary>
''' Shows each query and its result while the caller waits between steps. UpdateView fills the
''' request and response views, docks any supplied browser, and then, unless running, blocks until
''' the Run and Pause flags shared with the toolbar handlers release it. Next allows a single step,
''' Run/Pause switches free running on and off, and closing the dialog sets Run so that no call
''' stays blocked.
''' </summary>
Friend Class DebugViewDlg
    Private WebView As Gecko.GeckoWebBrowser

    Private Pause As Boolean
    Private Run As Boolean

    Private Sub DebugViewDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Empties the browser panel before closing, so the browser passed in through UpdateView is
        ' detached from this dialog.
        For Count As Integer = SplitPnl.Panel2.Controls.Count - 1 To 0 Step -1
            SplitPnl.Panel2.Controls.RemoveAt(0)
        Next

        WebView = Nothing
        DebugView.ToggleDebugView()
        ' Setting Run and clearing Pause ends any pending UpdateView wait, and later calls then
        ' pass without pausing.
        Run = True
        Pause = False
    End Sub

    Private Sub DebugViewDlg_Load(sender As Object, e As EventArgs) Handles Me.Load
        tBar.Renderer = Render
        ResView.ReadOnly = True
        ResView.Indented = True
    End Sub

    Private Sub FindBox_TypingStopped() Handles FindBox.TypingStopped
        ResView.Find(FindBox.Text)
    End Sub

    Private Sub NextBtn_Click(sender As Object, e As EventArgs) Handles NextBtn.Click
        ShowStatus("Stepping")
        Run = False
        Pause = False
    End Sub

    Private Sub RunBtn_Click(sender As Object, e As EventArgs) Handles RunBtn.Click
        If Run Then
            ShowStatus("Pausing")
            RunBtn.Image = My.Resources.run_20
            RunBtn.Text = "Run"
            Run = False
            Pause = True
        Else
            ShowStatus("Running")
            RunBtn.Image = My.Resources.pause_20
            RunBtn.Text = "Pause"
            Run = True
            Pause = False
        End If
    End Sub

    Private Sub ShowBrowser()
        If ViewBtn.Checked Then
            WebView.BringToFront()
        Else
            ResView.BringToFront()
        End If
    End Sub

    Private Sub ShowStatus(Status As String)
        Text = "Debug View - " & Status.ToLower
        MsgLbl.Text = Status
    End Sub

    Friend Sub UpdateView(State As String, Query As String, Result As String, FXWeb As FXManual)
        If Run Then
            ShowStatus("Running - " & State)
        Else
            ShowStatus("Paused - " & State)
        End If

        ReqView.Text = Query
        ' Without a browser, the raw result is shown and the view toggle is disabled. With one,
        ' its document source is shown instead, and it is docked only the first time.
        If FXWeb Is Nothing Then
            ResView.Text(ScintillaNET.Lexer.XML) = Result
            ViewBtn.Enabled = False
        Else
            ResView.Text(ScintillaNET.Lexer.XML) = GeckoMod.Source(FXWeb.Document)
            ViewBtn.Enabled = True

            WebView = FXWeb
            If SplitPnl.Panel2.Controls.Contains(FXWeb) = False Then
                FXWeb.Dock = DockStyle.Fill
                SplitPnl.Panel2.Controls.Add(FXWeb)
            End If

            ShowBrowser()
        End If

        ' Pumps messages while waiting, so the toolbar buttons can clear Pause. Next leaves Run
        ' False, so the following call pauses again.
        If Not Run Then
            Pause = True
            While Pause
                Threading.Thread.Sleep(50)
                Application.DoEvents()
            End While
        End If

        If Run Then
            ShowStatus("Running")
        Else
            ShowStatus("Stepping")
        End If
    End Sub

    Private Sub ViewBtn_CheckedChanged(sender As Object, e As EventArgs) Handles ViewBtn.CheckedChanged
        ShowBrowser()
    End Sub
End Class
