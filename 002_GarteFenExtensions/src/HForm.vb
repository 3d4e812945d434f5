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

    Protected Overrides Sub SetBoundsCore(x As Integer, y As Integer, width As Integer, height As Integer, specified As BoundsSpecified)
        Dim Size As Size = AutoBounds(Me, New Size(width, height), specified)
        MyBase.SetBoundsCore(x, y, Size.Width, Size.Height, specified)
    End Sub

    ''' <summary>
    ''' The size of a form that grows and shrinks with its contents, reckoned as on Windows. Mono
    ''' sets it here (bounds specified None) from a preferred size of its own, which leaves out the
    ''' MinimumSize, the width of rows docked at the top or bottom and a child anchored to the
    ''' bottom, and counts a child anchored left and right at its right edge and margin, so that
    ''' this child widens the form at each layout. A child anchored right or bottom keeps its
    ''' distance to that edge, and so the form's size in that direction.
    ''' </summary>
    Friend Shared Function AutoBounds(Frm As Form, Size As Size, Specified As BoundsSpecified) As Size
        If Extensions.Interop.OnWindows Or Not Frm.AutoSize Or Frm.AutoSizeMode <> AutoSizeMode.GrowAndShrink Or Specified <> BoundsSpecified.None Then Return Size
        Dim Rows, Sides As Integer
        ' Docked children take their place from the last added on, as the layout docks them.
        For Each Ctl As Control In Frm.Controls.Cast(Of Control).Reverse
            If Frm.Visible And Not Ctl.Visible Then Continue For
            Dim CtlWidth As Integer = If(Ctl.AutoSize, Ctl.PreferredSize.Width, Ctl.Width)
            Select Case Ctl.Dock
                Case DockStyle.Top, DockStyle.Bottom : Rows = Math.Max(Rows, Sides + CtlWidth)
                Case DockStyle.Left, DockStyle.Right : Sides += CtlWidth
                Case DockStyle.None
                    If (Ctl.Anchor And AnchorStyles.Right) = 0 Then CtlWidth += Ctl.Left + Ctl.Margin.Right - Frm.Padding.Left Else CtlWidth = Frm.ClientSize.Width - Frm.Padding.Horizontal
                    Rows = Math.Max(Rows, CtlWidth)
                    If (Ctl.Anchor And AnchorStyles.Bottom) <> 0 Then Size.Height = Math.Max(Size.Height, Frm.Height)
            End Select
        Next
        Size.Width = Math.Max(Rows, Sides) + Frm.Padding.Horizontal + Frm.Width - Frm.ClientSize.Width
        Return New Size(Math.Max(Size.Width, Frm.MinimumSize.Width), Math.Max(Size.Height, Frm.MinimumSize.Height))
    End Function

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
                Exit Sub
            End If
        Next

    End Sub

End Class
End Namespace
