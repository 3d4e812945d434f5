' Provides a date-range picker: choosing a named period in the combo box fills the From and To
' pickers, and the FromDate and ToDate properties read and write those dates with the time part
' removed. On Windows, Load fills the combo box's native info once. Each drop-down then starts a 1
' ms timer whose tick raises the list window to the top and stops the timer. TSSearchDates hosts
' the control on a tool strip and forwards the period, both dates and the collect checkbox.
' DateTimePickerEx draws a white border after each paint, and TableLayout flattens the borders of
' certain controls as they are added.
Imports System.Runtime.InteropServices
Imports GarteFen.Extensions

Friend Class SearchDates
    Private WithEvents Timer As New Timer

    Private Sub cbDates_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDates.DropDown
        'Start the timer once the combobox is dropped
        Timer.Start()
    End Sub

    ''' <summary>
    ''' DtTo is reset to today first, so only cases with a different end date set it again. Text
    ''' matching no case leaves DtFrom as it was.
    ''' </summary>
    Private Sub cbDates_TextChanged(sender As Object, e As EventArgs) Handles cbDates.TextChanged, cbDates.SelectedIndexChanged
        ' Display the correct period, i.e. Last Month shows the previous month: if today is October 2013, it shows 9/1/2013 - 9/30/2013
        DtTo.Value = Today
        Select Case cbDates.Text
            Case "Today"
                DtFrom.Value = Today
            Case "Yesterday"
                DtFrom.Value = Today.AddDays(-1)
                DtTo.Value = Today.AddDays(-1)
            ' The range includes today, so 7 days goes back 6. On 20 Oct, From is 14 Oct.
            Case "Last 7 Days"
                DtFrom.Value = Today.AddDays(-6)
            Case "Last 14 Days"
                DtFrom.Value = Today.AddDays(-13)
            Case "This Month"
                ' On 15 Oct, Day is 15, so AddDays(-14) gives 1 Oct.
                DtFrom.Value = Today.AddDays(-Today.Day + 1)
            Case "Last Month"
                DtFrom.Value = Today.AddDays(-Today.Day + 1).AddMonths(-1)
                ' On 15 Oct, From is 1 Sep and To is 30 Sep, the day before the 1st of this month.
                DtTo.Value = Today.AddDays(-Today.Day)
            Case "This Year"
                DtFrom.Value = Today.AddDays(-Today.DayOfYear + 1)
                DtTo.Value = Today()
            Case "Last Year"
                ' On 10 Mar 2014 (DayOfYear 69), To is 31 Dec 2013 and From is 1 Jan 2013.
                DtTo.Value = Today.AddDays(-Today.DayOfYear)
                DtFrom.Value = DtTo.Value.AddYears(-1).AddDays(1)
            Case "Last 3 Months"
                DtFrom.Value = Today.AddMonths(-3)
            Case "Last 6 Months"
                DtFrom.Value = Today.AddMonths(-6)
            Case "Last 12 Months"
                DtFrom.Value = Today.AddYears(-1)
        End Select
    End Sub

    Friend Property FromDate As Date
        Get
            Return DtFrom.Value.Date
        End Get
        Set(value As Date)
            DtFrom.Value = value.Date
        End Set
    End Property

    Private ComboInfo As Interop.COMBOBOXINFO
    Private Sub SearchDates_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Win32 requires cbSize to be set before GetComboBoxInfo fills the structure, and hwndList
        ' is read from it later.
        ComboInfo.cbSize = Marshal.SizeOf(ComboInfo)
        ' user32 is Windows only; elsewhere the list keeps the place WinForms gives it.
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then Interop.GetComboBoxInfo(cbDates.Handle, ComboInfo)
        Timer.Interval = 1
    End Sub

    ''' <summary>
    ''' The tick runs after the DropDown handler has returned. Stopping at once means it acts only
    ''' once per drop.
    ''' </summary>
    Private Sub Timer_Tick(sender As Object, e As EventArgs) Handles Timer.Tick
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then Interop.BringWindowToTop(ComboInfo.hwndList)
        Timer.Stop()
    End Sub

    Friend Property ToDate As Date
        Get
            Return DtTo.Value.Date
        End Get
        Set(value As Date)
            DtTo.Value = value.Date
        End Set
    End Property
End Class

<Global.System.Windows.Forms.Design.ToolStripItemDesignerAvailability(Global.System.Windows.Forms.Design.ToolStripItemDesignerAvailability.All)>
Friend Class TSSearchDates
    Inherits ToolStripControlHost
    Private ReadOnly DateCtl As SearchDates

    Friend Property Period As String
        Get
            Return DateCtl.cbDates.Text
        End Get
        Set(value As String)
            DateCtl.cbDates.Text = value
        End Set
    End Property

    Friend Property FromDate As Date
        Get
            Return DateCtl.FromDate
        End Get
        Set(value As Date)
            DateCtl.FromDate = value
        End Set
    End Property

    Public Sub New()
        ' The base constructor takes the hosted control, so the SearchDates is created inline here
        ' and recovered below by casting Control.
        MyBase.New(New SearchDates())

        ' Retrieve the UC SearchDates() instance.
        DateCtl = CType(Control, SearchDates)

    End Sub

    Friend Property ToDate As Date
        Get
            Return DateCtl.ToDate
        End Get
        Set(value As Date)
            DateCtl.ToDate = value.Date
        End Set
    End Property

    Friend Property UseCollect As Boolean
        Get
            Return DateCtl.chCollect.Checked
        End Get
        Set(value As Boolean)
            DateCtl.chCollect.Checked = value
        End Set
    End Property
End Class

Class DateTimePickerEx
    Inherits DateTimePicker

    ''' <summary>
    ''' The base class paints first, then the border is drawn over the edges. Width - 1 keeps the
    ''' right and bottom lines inside the control.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)
        Const WM_PAINT As Integer = &HF
        If m.Msg = WM_PAINT Then
            Using g = Graphics.FromHwnd(Me.Handle)
                g.DrawRectangle(Pens.White, 0, 0, Me.Width - 1, Me.Height - 1)
            End Using
        End If
    End Sub
End Class


Public Class TableLayout
    Inherits TableLayoutPanel

    Private Sub TableLayout_ControlAdded(sender As Object, e As ControlEventArgs) Handles Me.ControlAdded
        ' CObj makes these calls late-bound, so BorderStyle or FlatStyle is set by name on each
        ' type. Matching uses the exact type name, so subclasses fall through. The value 0 is
        ' BorderStyle.None and FlatStyle.Flat.
        With CObj(e.Control)
            Select Case e.Control.GetType.Name
                Case "ListBox", "TreeView", "ListView", "NumericUpDown"
                    .BorderStyle = 0
                Case "TextBox"
                    .BorderStyle = 0
                Case "ComboBox"
                    .FlatStyle = 0
                Case "CheckBox", "RadioButton"
                    .Padding = New Padding(3, 0, 3, 0)
            End Select
        End With
    End Sub

    Private Sub TableLayout_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        DrawControls(Me)
    End Sub
End Class
