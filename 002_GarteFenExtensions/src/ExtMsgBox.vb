' Shows a configurable modal message box on a MsgBoxEx form and returns the position of the button
' that was chosen. Show lays out the caption, the secondary text, an icon, the labelled buttons,
' an optional help link and an optional HTML details pane, all scaled to the screen DPI. It then
' plays a system sound and runs the dialog. An answer can be remembered in the registry under an
' AutoAction name, so later calls with that name return it without showing anything. Links opened
' from the details pane are cancelled and reported through LinkClicked instead.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Media
Imports System.Windows.Forms
Imports GarteFen.Extensions.My.Resources

Public Class ExtMsgBox

    Const MsgStyle As String = "<html><head><style>td,th,p,div,body{font:9pt Segoe UI}</style></head><body style='border:1px solid buttonshadow;margin:0;padding:2px'>"
    <Flags()> Enum MsgBeeps
        Asterisk = 1
        Beep = 2
        Exclamation = 3
        Hand = 4
        Question = 5
        [Default] = Beep
        Information = Asterisk
        [Error] = Hand
    End Enum
    ''' <summary>
    ''' Bits 0–3 pick the default label set, bits 7–10 the accept button and bits 11–14 the cancel
    ''' button, so one value can combine them, e.g. YesNo Or Accept2 Or Cancel3.
    ''' </summary>
    <Flags()> Enum MsgButtons
        OKOnly = 0
        YesNo = 1
        YesNoCancel = 2
        RetryCancel = 4
        RetryIgnoreCancel = 8
        Accept1 = 1 << 7
        Accept2 = 1 << 8
        Accept3 = 1 << 9
        Accept4 = 1 << 10
        Cancel1 = 1 << 11
        Cancel2 = 1 << 12
        Cancel3 = 1 << 13
        Cancel4 = 1 << 14
        OK = OKOnly
    End Enum
    Enum MsgIcons
        [Default] = 0
        Asterisk = 1
        [Error] = 2
        Exclamation = 3
        Question = 4
        Shield = 5
        Warning = 6
        None = [Default]
        Information = Asterisk
    End Enum
    ''' <summary>
    ''' Results are button positions counted from the first button; the named members are aliases
    ''' for those positions.
    ''' </summary>
    Enum MsgResult
        None = 0
        Button1 = 1
        Button2 = 2
        Button3 = 3
        Button4 = 4
        Yes = Button1
        No = Button2
        Cancel = Button3
        OK = Button1
        Retry = Button1
        btYes = Button1
        Second = Button2
        Custom2 = Button2
    End Enum

    Event LinkClicked(Url As String)

    ''' <summary>
    ''' Handle passed to the native window call on the dialog before it is shown.
    ''' </summary>
    Public Owner As IntPtr
    ''' <summary>
    ''' Used as the window title whenever Show gets an empty Title.
    ''' </summary>
    Public AppTitle As String
    ''' <summary>
    ''' Applies to the next Show call only; Show clears it on both of its return paths.
    ''' </summary>
    Public HelpTopic As String

    ''' <summary>
    ''' Holds the remembered answers, keyed by the AutoAction name.
    ''' </summary>
    Private Reg As New Registry

    Function Show(Caption As String, Optional Title As String = "", Optional Labels As String = "", Optional Buttons As MsgButtons = MsgButtons.OKOnly, Optional Icon As MsgIcons = MsgIcons.[Default],
                  Optional beep As MsgBeeps = MsgBeeps.Asterisk, Optional AutoAction As String = "", Optional Details As String = "") As MsgResult

        On Error Resume Next

        ' A stored answer above zero means the remember box was ticked earlier, so the dialog is
        ' skipped and that answer is returned. HelpTopic is still cleared so it does not carry
        ' over to the next call.
        Dim res As MsgResult = Reg.Read("AutoAction", AutoAction, 0)
        If res > 0 Then HelpTopic = "" : Return res

        Dim lbNo As Integer
        Dim bLeft As Integer

        Using dlg As New MsgBoxEx
            With dlg
                Interop.SetWindowLong(.Handle, -8, Owner)

                ' DPI scale factor for all pixel offsets below; at 144 DPI f is 1.5, so a 10-pixel
                ' margin becomes 15.
                Dim f = .CreateGraphics.DpiX / 96

                AddHandler .wbDetails.NewWindow, AddressOf NewWindow

                ' Flags are tested from Accept4 down, so when several are set the first match in
                ' this order wins; with none set, Enter triggers no button.
                If (Buttons And MsgButtons.Accept4) Then
                    .AcceptButton = .Button1
                ElseIf (Buttons And MsgButtons.Accept3) Then
                    .AcceptButton = .Button3
                ElseIf (Buttons And MsgButtons.Accept2) Then
                    .AcceptButton = .Button2
                ElseIf (Buttons And MsgButtons.Accept1) Then
                    .AcceptButton = .Button4
                Else
                    .AcceptButton = Nothing
                End If

                ' The Escape button follows the same order rule, from Cancel4 down.
                If (Buttons And MsgButtons.Cancel4) Then
                    .CancelButton = .Button1
                ElseIf (Buttons And MsgButtons.Cancel3) Then
                    .CancelButton = .Button3
                ElseIf (Buttons And MsgButtons.Cancel2) Then
                    .CancelButton = .Button2
                ElseIf (Buttons And MsgButtons.Cancel1) Then
                    .CancelButton = .Button4
                Else
                    .CancelButton = Nothing
                End If

                ' Label sets are tested from the highest bit down, so RetryIgnoreCancel wins over
                ' any combined lower bits. OKOnly matches none and falls back to a single OK
                ' button, while any preset set turns a Default icon into a question mark.
                If Labels = "" Then
                    If (Buttons And MsgButtons.RetryIgnoreCancel) Then
                        Labels = "&Retry|&Ignore|&Cancel"
                    ElseIf (Buttons And MsgButtons.RetryCancel) Then
                        Labels = "&Retry|&Cancel"
                    ElseIf (Buttons And MsgButtons.YesNoCancel) Then
                        Labels = "&Yes|&No|&Cancel"
                    ElseIf (Buttons And MsgButtons.YesNo) Then
                        Labels = "&Yes|&No"
                    End If

                    If Labels = "" Then
                        Labels = "OK"
                    Else
                        If Icon = MsgIcons.Default Then Icon = MsgIcons.Question
                    End If

                Else
                    ' With custom labels, the question icon is chosen only if the caption contains
                    ' a question mark.
                    If Caption.Contains("?") And Icon = MsgIcons.Default Then Icon = MsgIcons.Question
                End If

                If Title > "" Then .Text = Title Else .Text = AppTitle

                If Details > "" Then .wbDetails.DocumentText = "<html><head><style>td,p,div,body{font:9pt Segoe UI}</style></head><body style='border:1px solid buttonshadow;margin:0;padding:5px'>" &
                Details & "</body></html>"

                ' The caption is split once on the literal two characters backslash-n.
                ' "Save?\nData\nlost" puts "Save?" in the main label and "Data", a line feed and
                ' "lost" in the info label.
                Dim msg() As String = Split(Caption, "\n", 2)

                .lbCaption.Text = msg(0)
                If msg.Length = 2 Then .lbInfo.Text = msg(1).Replace("\n", vbLf) Else .lbInfo.Text = ""

                ' Only Default, Error, Question, Shield and Warning set an image. The other
                ' values, including Asterisk and Exclamation, leave the image untouched and move
                ' the caption to 30 scaled pixels.
                Select Case Icon
                    Case MsgIcons.[Default]
                        .lbTop.Image = info
                    Case MsgIcons.[Error]
                        .lbTop.Image = cross
                    Case MsgIcons.Question
                        .lbTop.Image = question
                    Case MsgIcons.Shield
                        .lbTop.Image = shield
                    Case MsgIcons.Warning
                        .lbTop.Image = warning
                    Case Else
                        .lbCaption.Left = 30 * f
                End Select

                bLeft = 10 * f

                ' Each label fills the next panel button by index and widens the panel by 91
                ' scaled pixels; three labels at f = 1 give 10 + 273 = 283. A label past the
                ' panel's controls raises an error that On Error Resume Next skips.
                For Each s In Split(Labels, "|")
                    .Controls("pnButtons").Controls(lbNo).Text = s
                    .Controls("pnButtons").Controls(lbNo).Visible = True
                    bLeft += 91 * f
                    lbNo += 1
                Next s

                ' Buttons sit below the info text but never higher than 50 scaled pixels; with no
                ' info text they take its place. The details panel always follows directly below
                ' the buttons.
                If .lbInfo.Text > "" Then
                    .pnButtons.Top = Math.Max(.lbInfo.Top + .lbInfo.Height, 50 * f)
                Else
                    .pnButtons.Top = .lbInfo.Top

                End If
                .pnDetails.Top = .pnButtons.Top + .pnButtons.Height
                If HelpTopic > "" Then
                    .HelpTopic = HelpTopic
                    .llHelp.Visible = True
                    ' The help link goes to the right of the wider of the two text labels.
                    .llHelp.Left = Math.Max(.lbCaption.Width, .lbInfo.Width) + .lbInfo.Left
                End If
                If AutoAction > "" Then
                    .pnDetails.Visible = True
                    .chAction.Visible = True
                    ' A single label means a plain notice, so the checkbox offers to hide the
                    ' message rather than to reuse an answer.
                    If Labels.Split("|"c).Length = 1 Then .chAction.Text = "Don't show this message again" Else .chAction.Text = "Don't ask this question again (use the same answer)"
                End If

                If Details > "" Then
                    .pnDetails.Visible = True
                    .btDetails.Visible = True
                    .lbDetails.Top = .pnDetails.Top + .pnDetails.Height + 4 * f
                End If

                .pnButtons.Width = bLeft
                ' Centres the button panel using the width accumulated in the label loop.
                .pnButtons.Left = (.ClientSize.Width - bLeft) / 2

                ' Question plays the Exclamation sound, and a value matching none of these
                ' branches plays nothing.
                If beep = MsgBeeps.Asterisk Then
                    SystemSounds.Asterisk.Play()
                ElseIf beep = MsgBeeps.Beep Then
                    SystemSounds.Beep.Play()
                ElseIf beep = MsgBeeps.Exclamation Then
                    SystemSounds.Exclamation.Play()
                ElseIf beep = MsgBeeps.Hand Then
                    SystemSounds.Hand.Play()
                ElseIf beep = MsgBeeps.Question Then
                    SystemSounds.Exclamation.Play()
                End If

                ' Setting TopLevel on a form that already is one shows it under Mono, and ShowDialog
                ' then refuses a visible form.
                If Not .TopLevel Then .TopLevel = True

                ' The default arrow replaces any busy cursor while the dialog is modal, and the
                ' old cursor is restored afterwards.
                Dim cur = Cursor.Current
                Cursor.Current = Cursors.Default

                res = .ShowDialog()
                ' Saving the result here is what lets a later call with the same AutoAction return
                ' at the top without showing the dialog.
                If AutoAction > "" And .chAction.Checked Then Reg.Write("AutoAction", AutoAction, CInt(res))

                Cursor.Current = cur
            End With
        End Using

        HelpTopic = ""

        Return res

    End Function

    ''' <summary>
    ''' Cancelling stops the details browser from opening its own window; the sender's StatusText is
    ''' handed to LinkClicked listeners instead.
    ''' </summary>
    Private Sub NewWindow(sender As Object, e As CancelEventArgs)
        RaiseEvent LinkClicked(sender.StatusText)
        e.Cancel = True

    End Sub
End Class
