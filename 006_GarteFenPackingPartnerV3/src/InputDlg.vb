''' <summary>
''' Prompts the user for one line or block of text in a modal dialog. The overloaded ShowDialog sets
''' up masking, height and caption for the current call, then shows the form. The accept and cancel
''' buttons set DialogResult, which closes it. ShowDialog reports acceptance as a Boolean, and
''' Result then yields the entered text.
''' </summary>
Public Class InputDlg
    Inherits HelpForm

    Public ReadOnly Property Result As String
        Get
            Return TxtInput.Text
        End Get
    End Property

    Private Sub BtnAccept_Click(sender As System.Object, e As System.EventArgs) Handles BtnAccept.Click
        DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub BtnCancel_Click(sender As System.Object, e As System.EventArgs) Handles BtnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub InputDlg_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        SetHeight(sStrip)

    End Sub

    Public Overloads Function ShowDialog(Title As String, Optional Value As String = "", Optional NoCancel As Boolean = False, Optional Multiline As Boolean = False) As Boolean
        ' Reset options
        If Value = "password" Then
            TxtInput.PasswordChar = "•"
        Else
            TxtInput.PasswordChar = Nothing
            TxtInput.Text = Value
        End If
        ' Every call sets both the mode and the height, so options from an earlier call do not
        ' carry over.
        If Multiline = True Then
            TxtInput.Multiline = True
            TxtInput.Height = 120
        Else
            TxtInput.Multiline = False
            TxtInput.Height = 21
        End If
        LblCaption.Text = Title
        ' Only OK gives True. Cancel or closing the window gives False, and both paths clear
        ' Inp.chIssue.Text first.
        If MyBase.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Inp.chIssue.Text = ""
            Return True
        Else
            Inp.chIssue.Text = ""
            Return False
        End If
    End Function

    Private Sub chIssue_TextChanged(sender As System.Object, e As System.EventArgs) Handles chIssue.TextChanged
        ' The comparison with "" is true for any non-empty text, so the control shows only while
        ' it holds a message.
        chIssue.Visible = chIssue.Text > ""
    End Sub

End Class
