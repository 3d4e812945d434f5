' Hosts a syntax-highlighting editor dialog with clipboard, word-wrap, HTML-indent and find tools,
' and a Save/Apply/Cancel button set. When shown, it stores an MD5 of the text. On close without
' OK, and only while Save is visible, it compares that hash to the current text to detect edits.
' Apply raises an event for the caller and sets Applied. ViewOnly switches the editing buttons and
' the Cancel caption together.
Imports System.Drawing
Imports System.Windows.Forms
Imports GarteFen.Extensions

Friend Class SyntaxEditDlg

    Public Event Apply()
    Public Applied As Boolean
    ''' <summary>
    ''' Hash of the editor text taken in Shown, so later comparisons detect any edit made since the
    ''' dialog opened.
    ''' </summary>
    Private CheckSum As String

    Private Sub btCopy_Click(sender As Object, e As EventArgs) Handles btCopy.Click
        SHEdit.Copy()
    End Sub

    Private Sub btCut_Click(sender As Object, e As EventArgs) Handles btCut.Click
        SHEdit.Cut()
    End Sub

    Private Sub btHelp_Click(sender As Object, e As EventArgs) Handles btHelp.Click
        Dim ha As New HelpEventArgs(New Point(0, 0))
        OnHelpRequested(ha)
    End Sub

    Private Sub btPaste_Click(sender As Object, e As EventArgs) Handles btPaste.Click
        SHEdit.Paste()
    End Sub

    Private Sub btWrap_CheckedChanged(sender As Object, e As EventArgs) Handles btWrap.CheckedChanged
        SHEdit.WordWrap = btWrap.Checked
    End Sub

    Private Sub SyntaxEditDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        ' Runs only for non-OK closes while Save is visible. If the user answers Yes, DialogResult
        ' becomes OK. The close is never cancelled either way.
        If DialogResult <> DialogResult.OK And BtnSave.Visible Then
            If CheckSum <> SecurityMod.MD5Uni(SHEdit.Text) Then
                Dim msb As New ExtMsgBox
                Select Case _
                    msb.Show("Do you want to save changes before closing?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.None, ExtMsgBox.MsgBeeps.Default, "", "")
                    Case ExtMsgBox.MsgResult.Yes
                        DialogResult = DialogResult.OK
                        Exit Sub
                    Case Else
                        Exit Sub
                End Select
            End If
        End If
    End Sub

    Private Sub SyntaxEditDlg_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Any failing step is skipped, so the remaining setup and the baseline hash still run.
        On Error Resume Next
        btHelp.Visible = HelpTopic > ""
        btFormat.Visible = True
        SHEdit.FindTextbox = txFind
        SHEdit.rText.Focus()
        ' Reset on every show, so Applied reflects only Apply clicks during this display.
        Applied = False
        CheckSum = SecurityMod.MD5Uni(SHEdit.Text)
    End Sub

    Private Sub SHedit_KeyDown(sender As Object, e As KeyEventArgs) Handles SHEdit.KeyDown
        ' Ctrl+F jumps to the find box. Marking it handled keeps the editor from also processing
        ' the key.
        If e.Control And e.KeyCode = Keys.F Then
            txFind.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub SHedit_PositionChanged(Line As Integer, Column As Integer) Handles SHEdit.PositionChanged
        ' SelectionLength converts to Boolean: 5 selected characters enable Cut and Copy, while 0
        ' disables them.
        btCut.Enabled = SHEdit.rText.SelectionLength
        btCopy.Enabled = SHEdit.rText.SelectionLength
        btPaste.Enabled = Clipboard.ContainsText
    End Sub

    Public Property ShowApply As Boolean
        Get
            Return BtnApply.Visible
        End Get
        Set(value As Boolean)
            BtnApply.Visible = value
        End Set
    End Property

    Public Property ShowSave As Boolean
        Get
            Return BtnSave.Visible
        End Get
        Set(value As Boolean)
            BtnSave.Visible = value
        End Set
    End Property

    Public Property Title As String
        Get
            Return Text
        End Get
        Set(value As String)
            Text = value
        End Set
    End Property

    Public Property ViewOnly As Boolean
        Get
            Return SHEdit.ViewOnly
        End Get
        Set(value As Boolean)
            ' One switch sets the editor's read-only state and hides every button that could
            ' change the text.
            BtnApply.Visible = Not value
            BtnSave.Visible = Not value
            btCut.Visible = Not value
            btPaste.Visible = Not value
            SHEdit.ViewOnly = value
            If value Then
                BtnCancel.Text = "Close"
            Else
                BtnCancel.Text = "Cancel"
            End If
        End Set
    End Property

    Private Sub btFormat_Click(sender As Object, e As EventArgs) Handles btFormat.Click
        ' Replaces the editor content with an indented copy of its current text. The checksum is
        ' not updated, so this counts as an edit at closing.
        SHEdit.Html = Formatting.IndentHTML(SHEdit.Text)
    End Sub

    Public WriteOnly Property Formatted As Boolean
        Set(value As Boolean)
            btFormat.Checked = value
        End Set
    End Property

    Private Sub BtnApply_Click(sender As Object, e As EventArgs) Handles BtnApply.Click
        RaiseEvent Apply()
        ' Set after the Apply handlers have run.
        Applied = True
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        DialogResult = DialogResult.OK
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub SyntaxEditDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        sStrip.Renderer = CommonMod.Render
        tStrip.Renderer = CommonMod.Render
        ' The grip shows only for resizable border styles, since Sizable and SizableToolWindow
        ' both start with "Siz".
        sStrip.SizingGrip = FormBorderStyle.ToString.StartsWith("Siz")
    End Sub

End Class
