' Holds a button that repeats its click while held down, and a panel filled by a borderless,
' word-wrapping Scintilla editor. The button's timer starts on mouse down and stops on mouse up,
' on focus loss or on any change to Enabled, so a released or disabled button stops clicking.
Imports Microsoft.Win32
Imports System.Windows.Forms.Automation
Imports Scintilla = ScintillaNET

Class RepeatButton
    Inherits Button

    Private WithEvents Repeat As New Timer

    Private Sub Repeat_Tick(sender As Object, e As EventArgs) _
    Handles Repeat.Tick

        Me.PerformClick()
        ' The first click comes after the 500 ms set on mouse down; the repeats after it come
        ' every 100 ms.
        Me.Repeat.Interval = 100

    End Sub

    Private Sub RepeatButton_EnabledChanged(sender As Object, e As EventArgs) _
    Handles Me.EnabledChanged

        Me.Repeat.Stop()

    End Sub

    Private Sub RepeatButton_MouseDown(sender As Object, e As MouseEventArgs) _
    Handles Me.MouseDown

        Me.Repeat.Interval = 500
        Me.Repeat.Start()

    End Sub

    Private Sub RepeatButton_MouseUp(sender As Object, e As MouseEventArgs) _
    Handles Me.MouseUp

        Me.Repeat.Interval = 500
        Me.Repeat.Stop()

    End Sub

    Private Sub RepeatButton_LostFocus(sender As Object, e As EventArgs) _
    Handles Me.LostFocus

        Me.Repeat.Stop()

    End Sub

End Class

Class SciPanel
    Inherits Panel

    Friend WithEvents Edit As ScintillaEdit

    Sub New()

        Me.InitializeComponent()

    End Sub

    Private Sub InitializeComponent()

        Me.Edit = New ScintillaEdit
        Me.SuspendLayout()
        '
        'Edit
        '
        Me.Edit.BorderStyle = BorderStyle.None
        Me.Edit.BreakLines = New Integer(-1) {}
        Me.Edit.Dock = DockStyle.Fill
        Me.Edit.FontQuality = Scintilla.FontQuality.LcdOptimized
        Me.Edit.IsConsole = False
        Me.Edit.Location = New Point(0, 0)
        Me.Edit.Name = "Edit"
        Me.Edit.ShowMargin = False
        Me.Edit.ShowNumbers = False
        Me.Edit.Size = New Size(200, 100)
        Me.Edit.TabIndex = 0
        Me.Edit.TabWidth = 2
        Me.Edit.WordWrap = True
        Me.Edit.Font = New Drawing.Font("Source Code Pro", 8)
        '
        'SciPanel
        '
        Me.BackColor = Color.Transparent
        Me.Controls.Add(Me.Edit)
        Me.ResumeLayout(False)

    End Sub

End Class
