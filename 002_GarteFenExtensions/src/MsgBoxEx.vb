''' <summary>
''' Shows a modal dialog with five possible answers. Each of the four buttons sets its own
''' DialogResult, which closes the form, and a user close with no answer yields Ignore. The details
''' button shows or hides lbDetails, wbDetails follows it, and the help link sends F1 to raise help.
''' </summary>
Friend Class MsgBoxEx
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Answered = True
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Answered = True
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Answered = True
        Me.DialogResult = Windows.Forms.DialogResult.Abort
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Answered = True
        Me.DialogResult = Windows.Forms.DialogResult.Retry
    End Sub

    Private Sub btnDetails_Click(sender As Object, e As EventArgs) Handles btDetails.Click
        ' The caption doubles as the open or closed state, so it must match the designer's initial
        ' text, or the first click hides the pane instead of showing it.
        If btDetails.Text = "Details >>" Then
            btDetails.Text = "Details <<"
            lbDetails.Visible = True
        Else
            btDetails.Text = "Details >>"
            lbDetails.Visible = False
        End If
    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        wbDetails.Document.ExecCommand("copy", False, Nothing)
    End Sub

    Private Sub lbDetails_VisibleChanged(sender As Object, e As EventArgs) Handles lbDetails.VisibleChanged
        ' Keeps wbDetails visible exactly when lbDetails is, so one toggle drives both.
        wbDetails.Visible = lbDetails.Visible
    End Sub

    Private Sub llHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llHelp.LinkClicked
        SendKeys.Send("{F1}")
    End Sub

    Private Sub MsgBoxEx_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only user closes are rewritten; after a button click Answered is already True, so that
        ' button's result stands.
        If e.CloseReason = CloseReason.UserClosing And Not Answered Then Me.DialogResult = Windows.Forms.DialogResult.Ignore
    End Sub

    ''' <summary>
    ''' Set by the four answer buttons before they answer: Mono reports the close that the answer
    ''' makes as a user close too.
    ''' </summary>
    Private Answered As Boolean
End Class
