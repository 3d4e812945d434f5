Namespace Global.GarteFen.HelpViewer
Public Class HForm
    Inherits Form

    Friend Event AppChanged(Type As NotifyChangeEnum)

    Public Sub New()

    End Sub

    ''' <summary>
    ''' HelpPath and HelpTopic are joined as path followed by topic to build the help URL, so
    ''' the path must end where the topic begins.
    ''' </summary>
    Public Property HelpPath As String
    Public Property HelpTopic As String

    Private Function GetOpenForm() As HForm
        ' The newest form is checked first, and the first one with both path and topic set is
        ' returned. Nothing is returned when no open form has both.
        For Each frm As HForm In Application.OpenForms.OfType(Of HForm).Reverse
            ' In Visual Basic string comparison, an unset string equals "", so an unset value
            ' fails this test.
            If (frm.HelpPath > "") And (frm.HelpTopic > "") Then
                Return frm
            End If
        Next

        Return Nothing

    End Function

    Friend Sub RequestHelp()
        ShowHelp(Me)
    End Sub

    Private Sub HForm_HelpRequested(Sender As HForm, HlpEvent As HelpEventArgs) Handles Me.HelpRequested
        ShowHelp(Sender)
        ' Marking the event handled stops the default help handling from also running.
        HlpEvent.Handled = True
    End Sub

    Private Sub HForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        BackColor = Color.WhiteSmoke
        ForeColor = Color.FromArgb(255, 32, 32, 64)
    End Sub

    Friend Sub RaiseAppChanged(Type As NotifyChangeEnum)
        RaiseEvent AppChanged(Type)
    End Sub

    Public Sub ShowHelp()
        ShowHelp(Me)
    End Sub

    Private Sub ShowHelp(Sender As HForm)
        Dim tempSender As HForm = Sender
        Dim tempTopic As String = tempSender.HelpTopic
        Dim tempPath As String = tempSender.HelpPath

        ' Each step fills in only the parts still empty and keeps what was already found. It
        ' tries the parent, then the owner, then the newest open form that has both values.
        While (tempPath = "") Or (tempTopic = "")
            'this form doesn't know what it wants to show, get the parent
            'form to see or walk back up the chain
            If tempSender.ParentForm IsNot Nothing Then
                ' The parent and owner are cast to HForm, so they must be HForm instances.
                tempSender = CType(tempSender.ParentForm, HForm)
            ElseIf tempSender.Owner IsNot Nothing Then
                tempSender = CType(tempSender.Owner, HForm)
            Else
                tempSender = GetOpenForm()
            End If

            If tempSender Is Nothing Then
                Exit Sub
            End If

            If tempTopic = "" Then tempTopic = tempSender.HelpTopic
            If tempPath = "" Then tempPath = tempSender.HelpPath
        End While

        ShowHelpView(tempPath & tempTopic)

    End Sub

    Friend Sub ShowHelpTopic(Topic As String)
        For Each frm As HForm In Application.OpenForms.OfType(Of HForm).Reverse
            If (frm.HelpPath > "") Then
                ShowHelpView(frm.HelpPath & Topic)
            End If
        Next

    End Sub

End Class
End Namespace
