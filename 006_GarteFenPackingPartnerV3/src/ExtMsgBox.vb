''' <summary>
''' Shows a custom message dialog and returns the clicked button's position as a MsgResult. Show
''' fills in the caption and detail text, icon, button labels, sound and optional help link. It can
''' also store the user's answer in the Ini store under an AutoAction key; later calls with that key
''' return the stored answer without opening the dialog. SetLinks turns marked text into clickable
''' links, and clicking the help link raises HelpClicked with the current HelpTopic. HelpTopic is
''' cleared after every Show, so it must be set again before each call that needs it.
''' </summary>
Public Class ExtMsgBox

    Public AppTitle As String
    ''' <summary>The window the boxes open over (the main program's, for the external collect program).</summary>
    Public Owner As IntPtr
    Public HelpTopic As String
    Public Event HelpClicked(Topic As String)
    Public Renderer As ToolStripProfessionalRenderer
    ''' <summary>
    ''' Wired to the dialog's help link in Show; it passes on the HelpTopic that was in effect when
    ''' the box was opened.
    ''' </summary>
    Private Sub HelpClick(sender As Object, e As LinkLabelLinkClickedEventArgs)
        RaiseEvent HelpClicked(HelpTopic)
    End Sub

    Public Sub SetLinks(Label As LinkLabel, Text As String)

        Label.Links.Clear()
        Dim Link As Boolean = False
        Label.Text = ""

        For Each s In Split(Text, "\u")
            ' Label.Text still holds only the earlier pieces here, so its length is the start
            ' offset of this link.
            If Link Then Label.Links.Add(Label.Text.Length, s.Length).Name = s
            Label.Text &= s
            Link = Not Link
        Next

    End Sub

    ''' <summary>
    ''' Bit flags. Show tests them from the largest downward, so if RetryIgnoreCancel (8) is set it
    ''' wins over any smaller flags.
    ''' </summary>
    Public Enum MsgButtons
        OKOnly = 0
        YesNo = 1
        YesNoCancel = 2
        RetryCancel = 4
        RetryIgnoreCancel = 8
        Accept1 = 128
        Accept2 = 256
        Accept3 = 512
        Accept4 = 1024
        Cancel1 = 2048
        Cancel2 = 4096
        Cancel3 = 8192
        Cancel4 = 16384
        OK = OKOnly
    End Enum

    Enum MsgIcons
        [Default]
        Asterisk
        [Error]
        Exclamation
        Question
        Shield
        Warning
        None = [Default]
        Information = Asterisk
    End Enum

    Public Enum MsgBeeps
        Asterisk = &H1
        Beep = &H2
        Exclamation = &H3
        Hand = &H4
        Question = &H5
        [Default] = Beep
        Information = Asterisk
        [Error] = Hand
    End Enum

    ''' <summary>
    ''' Values 1 to 4 count buttons from the left, which is why Yes, OK and Retry all share Button1.
    ''' </summary>
    Enum MsgResult
        None
        Button1
        Button2
        Button3
        Button4
        Yes = Button1
        No = Button2
        Cancel = Button3
        OK = Button1
        Retry = Button1
        btYes = Button1
        Second = Button2
        Custom2 = Button2
    End Enum

    Function Show(Caption As String, Optional Title As String = "", Optional Labels As String = "", Optional Buttons As MsgButtons = MsgButtons.OKOnly, Optional Icon As MsgIcons = MsgIcons.Default, Optional beep As MsgBeeps = MsgBeeps.Asterisk, Optional AutoAction As String = "", Optional Details As String = "") As MsgResult

        ' A stored answer greater than zero skips the dialog entirely.
        Dim result As MsgResult = Ini.Int("AutoAction", AutoAction)
        If result > 0 Then
            HelpTopic = ""
            Return result
        End If
        Using box As New MessageDlg

            box.pnButtons.Renderer = Renderer
            AddHandler box.llHelp.LinkClicked, AddressOf HelpClick

            ' Fills in standard labels only when the caller gives none. For example, YesNoCancel
            ' (2) gives "&Yes|&No|&Cancel", and any such button set switches a default icon to the
            ' question image.
            If Labels = "" Then
                If Buttons And ExtMsgBox.MsgButtons.RetryIgnoreCancel Then
                    Labels = "&Retry|&Ignore|&Cancel"
                ElseIf Buttons And ExtMsgBox.MsgButtons.RetryCancel Then
                    Labels = "&Retry|&Cancel"
                ElseIf Buttons And ExtMsgBox.MsgButtons.YesNoCancel Then
                    Labels = "&Yes|&No|&Cancel"
                ElseIf Buttons And ExtMsgBox.MsgButtons.YesNo Then
                    Labels = "&Yes|&No"
                End If
                If Labels = "" Then
                    Labels = "OK"

                Else

                    If Icon = MsgIcons.Default Then Icon = MsgIcons.Question
                End If

            ElseIf Caption.Contains("?") And (Icon = MsgIcons.Default) Then

                Icon = MsgIcons.Question

            End If

            If Title > "" Then

                box.Text = Title

            Else

                box.Text = AppTitle

            End If

            If Details > "" Then box.wbDetails.DocumentText = "<html><head><style>*{font:[font]}</style></head><body style='margin:0;padding:5px'>" & Details & "</body></html>"

            ' The text up to the first literal \n becomes the heading. The rest goes to the info
            ' label with any further \n turned into line feeds, so "Save?\nA\nB" shows "Save?"
            ' above two lines.
            Dim Parts = Split(Caption, "\n", 2)
            SetLinks(box.LblCaption, Parts.First)
            If Parts.Length = 2 Then
                SetLinks(box.LblInfo, Parts.Last.Replace("\n", vbLf))
                ' Width caps wrapping to the top label's width, and height 0 leaves the height
                ' unbounded.
                box.LblInfo.MaximumSize = New Size(box.LblTop.Width, 0)
            Else
                box.LblInfo.Visible = False
            End If


            ' Asterisk and Exclamation have no case here, so LblTop keeps the image it already
            ' had.
            Select Case Icon

                Case MsgIcons.Default : box.LblTop.Image = My.Resources.info
                Case MsgIcons.Error : box.LblTop.Image = My.Resources.cross
                Case MsgIcons.Question : box.LblTop.Image = My.Resources.question
                Case MsgIcons.Shield : box.LblTop.Image = My.Resources.shield
                Case MsgIcons.Warning : box.LblTop.Image = My.Resources.warning
            End Select
            ' Labels fill toolbar items starting at index 1, so the strip needs an item for each
            ' label from there on.
            Dim n = 1
            For Each s In Split(Labels, "|")
                box.pnButtons.Items.Item(n).Text = s
                box.pnButtons.Items.Item(n).Visible = True
                n += 1
            Next
            If HelpTopic > "" Then
                box.llHelp.Visible = True
                ' Places the help link just right of the wider text label.
                box.llHelp.Left = Math.Max(box.LblCaption.Width, box.LblInfo.Width) + box.LblInfo.Left
            End If
            If AutoAction > "" Then
                box.chAction.Visible = True
                ' A single button means there is nothing to choose, so the wording is about hiding
                ' the message rather than reusing an answer.
                If Labels.Split("|").Length = 1 Then
                    box.chAction.Text = "Don't show this message again"

                Else

                    box.chAction.Text = "Don't ask this question again (use the same answer)"

                End If
            End If

            If Details > "" Then box.wbDetails.Visible = True
            If beep = MsgBeeps.Asterisk Then Media.SystemSounds.Asterisk.Play() _
                    Else If beep = MsgBeeps.Beep Then Media.SystemSounds.Beep.Play() _
                    Else If beep = MsgBeeps.Exclamation Then Media.SystemSounds.Exclamation.Play() _
                    Else If beep = MsgBeeps.Hand Then Media.SystemSounds.Hand.Play() _
                    Else If beep = MsgBeeps.Question Then Media.SystemSounds.Exclamation.Play()

            box.TopLevel = True
            Dim backup = Cursor.Current
            Cursor.Current = Cursors.Default
            ' The DialogResult is stored by its number, and that number is what the checkbox saves
            ' for later calls.
            result = If(Owner = IntPtr.Zero, box.ShowDialog(), box.ShowDialog(NativeWindow.FromHandle(Owner)))
            If AutoAction > "" And box.chAction.Checked Then Ini.Int("AutoAction", AutoAction) = CInt(result)
            Cursor.Current = backup

        End Using
        HelpTopic = ""
        Return result

    End Function
End Class
