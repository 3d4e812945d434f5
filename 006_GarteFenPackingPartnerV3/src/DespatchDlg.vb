''' <summary>
''' A dialog that sends every entry in Despatch.Updates to Channel and shows progress, elapsed and
''' remaining time, and failures. When shown, DespatchStart picks a path from Despatch.Type. The
''' HTTP path runs up to two DespatcherCls controls in parallel, and their Complete and TimeOut
''' events take the next entry through the shared Index. Other types go through APIDespatch, one
''' entry at a time. Both paths record results through UpdateRecord and stop once DialogResult is no
''' longer None. DespatchEnd then calls Channel.UpdateEnd and picks the final DialogResult.
''' </summary>
Friend Class DespatchDlg

    Public Sub New()
        ' This call is required by the designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

#Region "Declarations"

    Friend Despatch As New DespatchCls
    Friend Channel As DVChannel
    Friend ShowDebug As Boolean
    ''' <summary>
    ''' Two slots, indices 0 and 1, which matches the MaxThreads cap of 2 set in DespatchStart.
    ''' Slots left as Nothing are skipped when the form closes.
    ''' </summary>
    Private Despatchers(1) As DespatcherCls

    Private StartTime As Decimal
    Private Average As Decimal
    Private Slowest As Decimal
    ''' <summary>
    ''' Starts at 100 so that the first timing recorded replaces it.
    ''' </summary>
    Private Fastest As Decimal = 100
    Private Failed As Integer
    Private Index As Integer
    Private Retries As Integer
    Private Completed As Integer
    Private MinHeight As Integer

    Private Sub APIDespatch()
        On Error GoTo EarlyExit

        Using Despatcher As New DespatcherCls
            Call SetDespatch(Despatcher)

            For Each Update As DespatchMod.UpdateStruct In Despatch.Updates
                ' A DialogResult set elsewhere, for example Ignore from a logged-out reply in
                ' UpdateRecord, stops the run without calling DespatchEnd.
                If DialogResult.None <> DialogResult Then
                    Exit Sub
                End If

                Despatcher.StartElapsed()

                Call ShowNetImage(pbConnect)

                Despatcher.Update = Update

                If UpdateRecord(Despatcher) = True Then
                    Completed += 1
                Else
                    ' A False result leaves the loop, but DespatchEnd below still runs.
                    Exit For
                End If

                Call ShowProgress()
                Call ShowLoadTime(Despatcher.Elapsed)

                Call ShowNetImage(pbConnect)

                ' Throttles the calls to the rate given by Despatch.CallRate.
                Despatcher.WaitForNext(Despatch.CallRate)
            Next
            Call DespatchEnd()

        End Using

        Exit Sub

' Any error is logged, and execution resumes at the statement after the one that failed.
EarlyExit:
        Call WriteError("")
        Resume Next

    End Sub
    ''' <summary>
    ''' Both HTTP despatchers share this handler. Each records its finished entry and then claims
    ''' the next Index, so up to two entries are in flight at once.
    ''' </summary>
    Private Sub Complete(Sender As DespatcherCls, e As EventArgs)
        Call ShowNetImage(pbConnect)

        If DialogResult.None <> DialogResult Then Exit Sub

        If Sender.Url.ToString <> "about:blank" Then
            If UpdateRecord(Sender) = True Then
                Completed += 1
                ' With 5 updates and 2 threads, entries 0 and 1 start first and completions take
                ' 2, 3 and 4. After that, Index is 5 and the run ends only when Completed reaches
                ' 5.
                If Index < Despatch.Updates.Length Then
                    Call HTTPNext(Sender)
                ElseIf Completed >= Despatch.Updates.Length Then
                    Call DespatchEnd()
                End If
            End If
        End If

        Call ShowProgress()
        Call ShowLoadTime(Sender.Elapsed)
    End Sub
    Private Sub DespatchDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing also detaches the handlers, so no more events reach the closing form.
        For i As Integer = 0 To 1
            Call DisposeDespatchers(Despatchers(i))
        Next

        TaskBar.Stop()

    End Sub
    Private Sub DespatchDlg_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Call SetHeight(sStrip)

        BringToFront()

        Call DespatchStart()

    End Sub
    Private Sub DespatchEnd()
        Channel.UpdateEnd(Despatch)

        ' The Ignore type always wins, and any failure gives No. OK is set only if no earlier
        ' result, such as Ignore from a logout, was already set.
        If Despatch.Type = DVManual.TypeEnum.Ignore Then
            DialogResult = DialogResult.Ignore
        ElseIf Failed <> 0 Then
            DialogResult = DialogResult.No
        ElseIf DialogResult = DialogResult.None Then
            DialogResult = DialogResult.OK
        End If
    End Sub
    Private Sub DespatchStart()
        StartTime = Now.ToOADate

        Index = 0
        Failed = 0
        Completed = 0

        Me.Despatch.MaxThreads = 2
        Me.Despatch.Includes = False
        Me.Despatch.UseSource = False
        Me.Despatch.Scripts = True

        Call StartChannelUpdate()

        Cancel.Reset()

        TaskBar.Start()

        DateNow = Now

        ShowProgress()

        ' Ignore, Abort and Cancel set a result at once without sending anything, which ends the
        ' dialog.
        Select Case Me.Despatch.Type
            Case DVManual.TypeEnum.Ignore
                DialogResult = DialogResult.Ignore
            Case DVManual.TypeEnum.Abort
                DialogResult = DialogResult.Abort
            Case DVManual.TypeEnum.Cancel
                DialogResult = DialogResult.Cancel
            Case DVManual.TypeEnum.HTTP
                ' The thread count is clipped to the number of updates. One update gives one
                ' despatcher, and zero updates gives none.
                If Me.Despatch.Updates.Length < Me.Despatch.MaxThreads Then Me.Despatch.MaxThreads = Me.Despatch.Updates.Length
                lbThreads.Text = "Threads: " & Me.Despatch.MaxThreads

                Call HTTPStart()
            Case Else
                lbThreads.Text = ""
                Call APIDespatch()
        End Select

        Cursor.Current = Cursors.Default

    End Sub
    Private Sub DisposeDespatchers(ByVal Despatcher As DespatcherCls)
        If Despatcher IsNot Nothing Then
            RemoveHandler Despatcher.Complete, AddressOf Complete
            RemoveHandler Despatcher.TimeOut, AddressOf TimeOut

            Despatcher.Dispose()

        End If
    End Sub
    ''' <summary>
    ''' Index moves on only after navigation starts, so each entry is handed to exactly one
    ''' despatcher.
    ''' </summary>
    Private Sub HTTPNext(ByVal Sender As DespatcherCls)
        If Index < Despatch.Updates.Length Then
            Sender.Update = Despatch.Updates(Index)
            Sender.NavState = DVManual.StateEnum.Started
            Sender.Navigate(Sender.Update.SaleUrl)
            Index += 1
        End If
    End Sub
    Private Sub HTTPStart()
        For I As Integer = 0 To Despatch.MaxThreads - 1
            Despatchers(I) = New DespatcherCls
            Call SetDespatch(Despatchers(I))
            Call InitDespatchers(Despatchers(I))
        Next
    End Sub
    Private Sub SetDespatch(ByVal Web As DespatcherCls)
        Web.AllowScript = Despatch.Scripts
        Web.AllowIncludes = Despatch.Includes
        Web.UseSource = Despatch.UseSource

        Web.Headers = Despatch.Headers

        Web.APIUserAgent = Despatch.APIUserAgent

        Web.Type = Despatch.Type

    End Sub
    Private Sub InitDespatchers(ByVal Despatcher As DespatcherCls)
        AddHandler Despatcher.Complete, AddressOf Complete
        AddHandler Despatcher.TimeOut, AddressOf TimeOut

        ' The despatcher is added to the form's controls so that it can navigate and raise its
        ' events.
        Me.Controls.Add(Despatcher)

        Call HTTPNext(Despatcher)

    End Sub
    Private Sub llForum_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Process.Start("http://www.vendor.example/support.html")
    End Sub
    Friend Sub ShowLoadTime(ByVal Elapsed As Decimal)
        ' Times of 0.01 or less are ignored. Average halves after each add, so recent loads weigh
        ' most. From 0, a 2 gives 1, then a 4 gives 2.5.
        If Elapsed > 0.01 Then
            If Elapsed < Fastest Then Fastest = Elapsed
            If Elapsed > Slowest Then Slowest = Elapsed
            Average += Elapsed
            Average /= 2
        End If
    End Sub
    Private Sub ShowProgress()
        lbProgress.Text = Completed & " of " & Despatch.Updates.Length & "  from " & Despatch.SellerId

        ' For example, 3 of 8 gives 37.5, which CInt rounds to 38.
        pBar.Value = If(Despatch.Updates.Length = 0, 0, CInt((Completed / Despatch.Updates.Length) * 100))

        TaskBar.Update(pBar)

        Try
            Dim Elapsed As Double = Now.ToOADate - StartTime
            ' If 2 of 8 are done after 0.001 days, the total projects to 0.004 days, leaving
            ' 0.003. With Completed at 0, the division gives a non-finite value, FromOADate
            ' throws, and the Catch leaves the labels unchanged.
            Dim TotalTime As Double = Elapsed * Despatch.Updates.Length / Completed
            Dim Remain As DateTime = DateTime.FromOADate(TotalTime - Elapsed)

            lbRemain.Text = "Elapsed: " & DateTime.FromOADate(Elapsed).ToLongTimeString & "   Remaining: " & Remain.ToLongTimeString

            lbFailed.Text = "Failed: " & Failed

            Me.Refresh()
        Catch
        End Try
    End Sub
    Private Sub StartChannelUpdate()
        Channel.UpdateStart(Despatch)

        For Each Update As DespatchMod.UpdateStruct In Despatch.Updates
            ' The value is written back through Update.Index into the array, not into the loop
            ' variable.
            If Despatch.ChangeTo > "" Then Despatch.Updates(Update.Index).ChangeTo = Despatch.ChangeTo
        Next
    End Sub
    Private Sub TimeOut(ByVal Sender As DespatcherCls, e As EventArgs)
        Call ShowNetImage(pbConnect)

        ' The same URL is loaded again without advancing Index, so a timed-out entry is retried by
        ' the same despatcher.
        Sender.NavState = DVManual.StateEnum.TimedOut
        Sender.Navigate(Sender.Update.SaleUrl)
    End Sub
    ''' <summary>
    ''' Channel.UpdateRecord, wrapped by the script hooks, sets NavState. Failed still returns True
    ''' so the run goes on. LoggedOut, and any state not tested here, returns False.
    ''' </summary>
    Private Function UpdateRecord(ByVal Sender As DespatcherCls) As Boolean
        If Despatch.NoTracking = True Then
            Sender.Update.Carrier.TrackNo = ""
        Else
            Sender.Update.Carrier.TrackNo = Sender.Update.Carrier.TrackSans
        End If

        Call ScriptEvents.Update_BeforeUpdateRecord(Sender)

        Channel.UpdateRecord(Sender)

        Call ScriptEvents.Update_AfterUpdateRecord(Sender)

        If Sender.NavState = DVManual.StateEnum.Confirmed Then
            Despatch.Updates(Sender.Update.Index).Status.TrailState = TrailStateEnum.Complete
            ' DateNow is set once in DespatchStart, so every confirmed entry in a run gets the
            ' same date.
            Despatch.Updates(Sender.Update.Index).Status.UpdateDate = DateNow
            Return True
        ElseIf Sender.NavState = DVManual.StateEnum.Failed Then
            Despatch.Updates(Sender.Update.Index).Status.TrailState = TrailStateEnum.Shipped
            Failed += 1
            Return True
        ElseIf Sender.NavState = DVManual.StateEnum.LoggedOut Then
            DialogResult = DialogResult.Ignore
            Return False
        End If
    End Function

#End Region

End Class
