' Shows a message dialog with four answer buttons, a details view whose selection can be copied,
' and link labels that copy text to the clipboard. Each button sets the shared Answered flag, so
' FormClosing can tell a button close from a window close, which it reports as Ignore.
Imports System.Windows.Forms
Imports mshtml
Imports System.Drawing

''' <summary>
''' Message dialog form
''' </summary>
Friend NotInheritable Class MessageDlg

    ''' <summary>
    ''' Answered is set before DialogResult because assigning DialogResult can close the form and
    ''' raise FormClosing, which reads the flag.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Answered = True
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Answered = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        Answered = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Abort
    End Sub
    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        Answered = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Retry
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        MSHTMLMod.ExecCommand(Me.wbDetails, "copy")
    End Sub

    Private Sub LblCaption_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LblCaption.LinkClicked, LblInfo.LinkClicked
        ' Both labels share this handler, and the link's Name, not its visible text, is what gets
        ' copied.
        Clipboard.SetText(e.Link.Name)
        Me.LblTop.Text = "Copied"
        ' The first tick stops the timer and clears the notice, so "Copied" shows for one
        ' interval.
        Me.TmrHide.Start()
    End Sub

    Private Sub MessageDlg_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        If (Me.LblCaption.Links.Count() <> 0) Then Me.ToolTip.SetToolTip(Me.LblCaption, "Click link to copy text to clipboard")
        If (Me.LblInfo.Links.Count() <> 0) Then Me.ToolTip.SetToolTip(Me.LblInfo, "Click link to copy text to clipboard")

        ' Adds the window frame to the wider label, e.g. width 500 with client width 484 and
        ' labels 300 and 450 gives 16 + 450 = 466.
        Dim w As Integer = Me.Width - Me.ClientRectangle.Width + Math.Max(Me.LblCaption.Width, Me.LblInfo.Width)
        ' Minimum width fits the wider of the caption and info labels, but is never below 420
        Me.MinimumSize = New Size(Math.Max(w, 420), 0)
    End Sub

    ''' <summary>A button was clicked (Mono reports a close by DialogResult as UserClosing too).</summary>
    Private Answered As Boolean

    Private Sub MsgBoxEx_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Ignore comes from no button, so a caller can tell a window close from Cancel.
        If (e.CloseReason = CloseReason.UserClosing) And Not Answered Then Me.DialogResult = System.Windows.Forms.DialogResult.Ignore
    End Sub

    Private Sub TmrHide_Tick(sender As Object, e As EventArgs) Handles TmrHide.Tick
        Me.TmrHide.Stop()
        Me.LblTop.Text = ""
    End Sub

End Class
