' A user control for one channel account that collects on a schedule, showing its name, last
' status and last error and saving these, the enabled flag and the next window times in a registry
' key. A timer tick reloads the saved times and calls CheckCollectNow. When the start time has
' passed, CheckCollectNow raises Collect, then moves From back by Overlap minutes and Start
' forward by Interval minutes. For example, a collection at 12:00 with the defaults gives From
' 11:30 and Start 12:10. The parameterless constructor does not assign RegKey, so Status, Report
' and CheckNextCollect rely on the three-argument constructor.
Partial Class DesktopCtl
    Event Collect()
    Event Despatch()
    Public Overloads Property Name As String
        Get
            Return LblName.Text
        End Get
        Set
            LblName.Text = Value
        End Set
    End Property
    Friend WriteOnly Property Status As String
        Set(value As String)
            LblStatus.Text = Value
            LblStatus.Refresh()
            RegKey.SetValue("Status", Value)
        End Set
    End Property
    Friend WriteOnly Property Report As String
        Set(value As String)
            LblError.Text = Value
            LblError.Refresh()
            RegKey.SetValue("Error", Value)
        End Set
    End Property

    Public Sub CheckCollectNow()
        ' The timer is switched off while Collect runs so a tick cannot start a second collection.
        ' It is then restored from the checkbox, so unticking it during a run keeps it off.
        If TmrCollect.Enabled AndAlso Now > DtpStart.Value And Not Busy Then
            Busy = True
            TmrCollect.Enabled = False
            RaiseEvent Collect()
            TmrCollect.Enabled = ChkEnabled.Checked
            SetNextFrom(Now.AddMinutes(-Overlap))
            SetNextStart(Now.AddMinutes(Interval))
            Busy = False
        End If
    End Sub

    Friend Fetch As New HTTPReqCls
    Friend Wait As New WaitingCls
    Friend RegKey As Microsoft.Win32.RegistryKey

    Friend Account As String
    Friend Interval As Decimal = 10
    Friend Overlap As Decimal = 30
    Public Sub CheckNextCollect()
        ' Times are stored as file-time numbers. When none are saved, Start defaults to Interval
        ' minutes ahead, so a new account does not collect straight away.
        SetNextFrom(Date.FromFileTime(RegKey.GetValue("NextFrom", Now.AddMinutes(-Overlap).ToFileTime())))
        SetNextStart(Date.FromFileTime(RegKey.GetValue("NextStart", Now.AddMinutes(Interval).ToFileTime())))
        CheckCollectNow()
    End Sub
    Private Overloads Sub ChkEnabled_CheckedChanged(sender As Object, e As EventArgs) Handles ChkEnabled.CheckedChanged
        RegKey.SetValue("Enabled", ChkEnabled.Checked)
        TmrCollect.Enabled = ChkEnabled.Checked
    End Sub
    Private Overloads Sub Collecter_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' The rounded region is built from a size 10 pixels shorter than the control.
        Region = RoundRgn(New Size(Width, Height - 10))
    End Sub
    Private Overloads Sub DtpFrom_ValueChanged(sender As Object, e As EventArgs) Handles DtpFrom.ValueChanged
        ' This also fires when SetNextFrom changes the picker, so scheduled and manual edits are
        ' both saved.
        RegKey.SetValue("NextFrom", DtpFrom.Value.ToFileTime)
    End Sub
    Private Overloads Sub DtpStart_ValueChanged(sender As Object, e As EventArgs) Handles DtpStart.ValueChanged
        RegKey.SetValue("NextStart", DtpStart.Value.ToFileTime)
    End Sub

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Sub New(NewChannel As String, NewAccount As String, NewInterval As Integer)
        InitializeComponent()
        Account = NewAccount
        Interval = NewInterval
        Name = $"{NewChannel} - {NewAccount}"
        ' The display name doubles as the registry subkey, for example "Express Accounts\eBay -
        ' seller1".
        RegKey = Ini.RegSection($"Express Accounts\{Name}")
        ChkEnabled.Checked = RegKey.GetValue("Enabled", False)
        Status = RegKey.GetValue("Status", "No orders processed")
        Report = RegKey.GetValue("Error", "No errors")
        CheckNextCollect()
    End Sub
    Public Sub SetNextFrom(NextFrom As Date)
        DtpFrom.Value = NextFrom
        RegKey.GetValue("NextFrom", NextFrom.ToFileTime())
    End Sub
    Public Sub SetNextStart(NextStart As Date)
        DtpStart.Value = NextStart
        RegKey.SetValue("NextStart", NextStart.ToFileTime())
    End Sub

    Private Overloads Sub TmrCollect_Tick(sender As Object, e As EventArgs) Handles TmrCollect.Tick
        CheckNextCollect()
    End Sub

    Public Property Busy As Boolean
        Get
            ' Busy is held only in the pickers' enabled state, which also locks them against edits
            ' during a run.
            Return Not DtpStart.Enabled
        End Get
        Set(value As Boolean)
            DtpStart.Enabled = Not Value
            DtpFrom.Enabled = Not Value
        End Set
    End Property
End Class
Class eBayDesk
    Inherits DesktopCtl
    Dim Token As String
    Sub New(SellerId As String)
        ' This fixes the channel label and a 10-minute interval for every eBay seller.
        MyBase.New("eBay", SellerId, 10)
        Token = RegKey.GetValue("token")
    End Sub

    Private Sub eBay_Collect() Handles MyBase.Collect

    End Sub

End Class
