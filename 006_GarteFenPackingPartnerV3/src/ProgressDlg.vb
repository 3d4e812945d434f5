' Modal progress dialog that runs a job after the form is shown and updates its bar and label on a
' 700 ms timer. Increment, Caption and Value change only the cached ProgValue and TextValue, and
' ShowProgress copies them to the controls, so the display lags by up to one tick. The Cancel
' button calls Cancel.Cancel, and Close turns any cancellation into a Cancel result. Closing stops
' the timer, calls Cancel.Finish and clears the display.
Imports System.Windows.Forms

Public Class ProgressDlg
    Private ProgValue As Integer
    Private TextValue As String
    Private WithEvents ShowTimer As New Timer

#Region " Events "
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Caption = "Cancelling..."
        BtnCancel.Enabled = False
        ' The button is disabled right away, so cancellation can be requested only once per
        ' showing.
        Cancel.Cancel()
    End Sub

    '******************************************************
    ' Display progress after publicated timer
    '******************************************************
    Private Sub ShowTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowTimer.Tick
        ShowProgress()
    End Sub

    Private Sub ProgressDlg_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ShowTimer.Stop()
        Cancel.Finish()
        ' Clears the caption and value, so the next showing starts empty.
        Reset()
    End Sub

    Private Sub ProgressDlg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' We have to deal with < 1 second convertions etc. So we show if we haven't finished in 700 milliseconds
        ShowTimer.Interval = 700
    End Sub

    Private Sub ProgressDlg_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Enable and start count cancel
        If BtnCancel.Visible Then
            BtnCancel.Enabled = True
            Cancel.Start()
        End If

        ' The timer keeps ticking until the form closes, so the controls refresh every 700 ms,
        ' starting 700 ms after the form is shown.
        ShowTimer.Start()
    End Sub

#End Region

#Region " Methods "
    Public Sub Close(Optional ByVal Result As DialogResult = Windows.Forms.DialogResult.OK)
        ' Setting DialogResult closes the modal form; if cancellation was requested, the result is
        ' Cancel whatever the caller passed.
        If Cancel.Check Then
            DialogResult = Windows.Forms.DialogResult.Cancel
        Else
            DialogResult = Result
        End If
    End Sub

    Public Sub Increment(Optional ByVal CaptionText As String = "")
        ' The count stops at the bar's Maximum; an empty CaptionText keeps the previous text.
        If ProgValue < pbProgress.Maximum Then
            ProgValue += 1
        End If
        If CaptionText > "" Then TextValue = CaptionText
    End Sub

    Public Sub Reset()
        Caption = ""
        Value = 0
        ShowProgress()
    End Sub

    Private Sub ShowProgress()
        pbProgress.Value = ProgValue
        lbProgress.Text = TextValue
        lbProgress.Refresh()
        pbProgress.Refresh()
    End Sub

    Public Function ShowProgress(ByVal Address As EventHandler, Optional ByVal ShowCancel As Boolean = False) As DialogResult
        ' The job runs just after the Shown handlers: Mono raises no Shown on the next ShowDialog
        ' of a dialog that was closed inside its Shown handler.
        Dim Job As EventHandler = Sub(sender, e) BeginInvoke(Address, sender, e)
        AddHandler Shown, Job
        BtnCancel.Visible = ShowCancel
        ShowProgress = ShowDialog()
        ' Removing the handler after the dialog returns stops the next ShowProgress call from
        ' running this job a second time.
        RemoveHandler Shown, Job
    End Function

    Public Sub Start(Optional ByVal Text As String = "")
        Caption = Text
        ' Same as Reset, except that the caption is set to the given text.
        Value = 0
        ShowProgress()
    End Sub
#End Region

#Region " Properties "
    Public Property CancelEnabled() As Boolean
        Get
            CancelEnabled = BtnCancel.Enabled
        End Get
        Set(ByVal Value As Boolean)
            BtnCancel.Enabled = Value
        End Set
    End Property

    Public WriteOnly Property Caption() As String
        Set(ByVal Value As String)
            TextValue = Value
        End Set
    End Property

    Public Property Maximum() As Integer
        Get
            Maximum = pbProgress.Maximum
        End Get
        Set(ByVal Value As Integer)
            ' A value the progress bar rejects, such as a negative one, is ignored and the old
            ' maximum stays.
            Try
                pbProgress.Maximum = Value
            Catch ex As Exception
            End Try
        End Set
    End Property

    Public Property Value() As Decimal
        Get
            Value = ProgValue
        End Get
        Set(ByVal Value As Decimal)
            ' CInt rounds to the nearest even number at halves, so 2.5 is stored as 2 and 3.5 as
            ' 4.
            ProgValue = CInt(Value)
        End Set
    End Property
#End Region

End Class
