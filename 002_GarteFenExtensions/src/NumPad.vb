''' <summary>
''' On-screen key pad shared by the number and weight boxes (General.NumberPad). Show(Box) opens it
''' under a box; its keys type into that box, which keeps the focus.
''' </summary>
Public Class NumPad
    Inherits Form

    Private Const KEYPAD As String = "789←456C123↵0."
    Private Pad As New TableLayoutPanel
    Private _Active As Control

    ''' <summary>
    ''' The box the pad types into.
    ''' </summary>
    Public ReadOnly Property Active As Control
        Get
            Return _Active
        End Get
    End Property

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        ShowInTaskbar = False
        StartPosition = FormStartPosition.Manual
        TopMost = True
        BackColor = Color.SlateGray
        Padding = New Padding(1)
        Pad.Dock = DockStyle.Fill
        Pad.ColumnCount = 4
        Pad.RowCount = 4
        For i As Integer = 1 To 4
            Pad.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 25))
            Pad.RowStyles.Add(New RowStyle(SizeType.Percent, 25))
        Next
        For Each Key As Char In KEYPAD
            Dim Lbl As New NumLabel
            Lbl.Text = Key
            Lbl.Dock = DockStyle.Fill
            Lbl.Margin = New Padding(1)
            Lbl.TextAlign = ContentAlignment.MiddleCenter
            Lbl.ForeColor = Color.White
            Lbl.BackColor = Color.SlateGray
            Lbl.HoverColor = Color.SteelBlue
            AddHandler Lbl.Click, AddressOf Key_Click
            Pad.Controls.Add(Lbl)
        Next
        ' Enter takes two rows and 0 two columns.
        Pad.SetRowSpan(Pad.Controls(11), 2)
        Pad.SetColumnSpan(Pad.Controls(12), 2)
        Controls.Add(Pad)
        SizePad()
    End Sub

    Private Sub NumPad_FontChanged(sender As Object, e As EventArgs) Handles Me.FontChanged
        SizePad()
    End Sub

    Private Sub SizePad()
        Dim Key As Integer = Font.Height * 2 + 4
        ClientSize = New Size(Key * 4 + 2, Key * 4 + 2)
    End Sub

    ''' <summary>
    ''' Opens the pad below Box, or above it when there is no room below.
    ''' </summary>
    Public Overloads Sub Show(Box As Control)
        _Active = Box
        Dim Area As Rectangle = Screen.GetWorkingArea(Box)
        Dim Pos As Point = Box.PointToScreen(New Point(0, Box.Height))
        If Pos.Y + Height > Area.Bottom Then Pos.Y -= Box.Height + Height
        If Pos.X + Width > Area.Right Then Pos.X = Area.Right - Width
        Location = Pos
        If Not Visible Then Interop.ShowWindow(Handle, Interop.ShowWindowCommands.ShowNA)
    End Sub

    Private Sub Key_Click(sender As Object, e As EventArgs)
        Dim Box = TryCast(_Active, TextBoxBase)
        If Box Is Nothing OrElse Box.ReadOnly Then Exit Sub
        Select Case CType(sender, Control).Text
            Case "←"
                If Box.SelectionLength = 0 And Box.SelectionStart > 0 Then Box.Select(Box.SelectionStart - 1, 1)
                Box.SelectedText = ""
            Case "C"
                Box.Clear()
            Case "↵"
                Hide()
            Case Else
                Box.SelectedText = CType(sender, Control).Text
        End Select
    End Sub

End Class
