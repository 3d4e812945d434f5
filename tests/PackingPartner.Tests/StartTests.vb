Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports GarteFen.PackingPartnerV3
Imports Xunit

''' <summary>
''' The program's starts through MainProgram.Main, as the program runs: main mode to the main
''' window and the checks it runs as it loads, client mode to the packing station, a second copy,
''' and the account gate they leave.
''' Each start runs in an AppDomain of its own, so the program's singletons (MainFrm, the tabs, Ini)
''' are new there and the other tests' copies stay as they are; its settings and records go to a
''' fresh ApplicationData holding the shipped settings.ini, as the README's start puts it there.
''' The connection check and the account server (which refuses) are answered by the stand-ins of
''' stubs/ServiceHosts.
''' </summary>
Public Class StartTests

  ''' <summary>
  ''' One start of the program in its AppDomain. Its UI thread runs MainProgram.Main; a timer on that
  ''' thread notes what the program shows and answers it: a message box with its last button (OK,
  ''' or No), the station's connection dialog with Close, and the main window, once its tabs are in
  ''' and the splash is gone, by closing it. While Hold is set the station's dialog is left open.
  ''' </summary>
  Public Class StartRun
    Inherits MarshalByRefObject

    Public Hold As Boolean
    Private ReadOnly Seen As New List(Of String)
    Private ReadOnly Asked As New List(Of String)
    Private Hosts As ServiceHosts.HostServer
    Private UI As Thread

    Public Sub Start(Args As String())
      Hosts = New ServiceHosts.HostServer
      Hosts.Add("www.msftncsi.com", Function(Request) New ServiceHosts.HostReply("Microsoft NCSI", 200, "text/plain"))
      Dim Account As New ServiceHosts.ExpressCollect
      Hosts.Add("account.vendor.example", AddressOf Account.Serve)
      UI = New Thread(
        Sub()
          Using Watch As New Windows.Forms.Timer With {.Interval = 200}
            AddHandler Watch.Tick, AddressOf Look
            Watch.Start()
            MainProgram.Main(Args)
          End Using
        End Sub) With {.IsBackground = True}
      UI.SetApartmentState(ApartmentState.STA)
      UI.Start()
    End Sub

    ''' <summary>Whether the program has shown something that starts with Text.</summary>
    Public Function Saw(Text As String) As Boolean
      SyncLock Seen
        Return Seen.Any(Function(Item) Item.StartsWith(Text))
      End SyncLock
    End Function

    ''' <summary>
    ''' Waits up to Seconds for Main to return; gives what was shown, then "ended" when it returned,
    ''' then the hosts the program asked.
    ''' </summary>
    Public Function Finish(Seconds As Integer) As String()
      Dim Ended = UI.Join(Seconds * 1000)
      Hosts.Dispose()
      SyncLock Seen
        Return Seen.Concat(If(Ended, {"ended"}, {})).Concat(Hosts.Received.Select(Function(R) "asked " & R.Host).Distinct).ToArray
      End SyncLock
    End Function

    ''' <summary>
    ''' Keeps the parcel weight of a sale of one item titled Title and saves the kept metrics, as the
    ''' record screen does when metrics are amended.
    ''' </summary>
    Public Sub KeepWeight(Title As String, Weight As Decimal)
      Dim Sale = OneItem(Title)
      Sale.Carrier.Weight = Weight
      StoredMetrics.KeepStoredMetrics(Sale)
      StoredMetrics.BGSaveStoredMetrics()
      Do Until File.Exists(StoredMetrics.MetricFile)
        Thread.Sleep(50)
      Loop
    End Sub

    ''' <summary>The parcel weight the stored metrics give a new sale of one item titled Title.</summary>
    Public Function StoredWeight(Title As String) As Decimal
      Dim Sale = OneItem(Title)
      StoredMetrics.AddStoredMetricsToRecord(Sale)
      Return Sale.Carrier.Weight
    End Function

    Private Shared Function OneItem(Title As String) As RecordMod.RecordStruct
      Dim Sale As New RecordMod.RecordStruct
      Sale.Invoice.Items = {New RecordMod.ItemStruct With {.Title = Title, .Quantity = 1}}
      Return Sale
    End Function

    Private Sub Note(Text As String)
      SyncLock Seen
        Seen.Add(Text)
      End SyncLock
    End Sub

    Private Sub Look(sender As Object, e As EventArgs)
      If Application.OpenForms.OfType(Of SplScreen).Any(Function(F) F.Visible) AndAlso Not Saw("splash") Then Note("splash")
      For Each Box In Application.OpenForms.OfType(Of MessageDlg).Where(Function(F) F.Visible).ToArray
        Note("message: " & Box.LblCaption.Text)
        Box.pnButtons.Items.OfType(Of ToolStripDropDownButton).Last(Function(B) B.Visible).PerformClick()
      Next
      For Each Dlg In Application.OpenForms.OfType(Of ClientDlg).Where(Function(F) F.Visible).ToArray
        If Not Saw("station: " & Dlg.LabTitle.Text) Then Note("station: " & Dlg.LabTitle.Text)
        If Not Hold Then Dlg.btnCancel.PerformClick()
      Next
      Dim Main = Application.OpenForms.OfType(Of IMainFrm).FirstOrDefault(Function(F) F.Visible)
      If Main IsNot Nothing AndAlso Not Application.OpenForms.OfType(Of SplScreen).Any Then
        If Not Saw("main window") Then
          Note("main window: " & Main.Text)
          Note("tabs: " & String.Join(",", Main.tsTabs.Items.OfType(Of TabButton).Select(Function(B) B.Tab.GetType.Name)))
          Note($"tool strip {Main.tsTools.Visible}, status strip {Main.sBar.Visible}")
          Note($"level {MngAccount.RegStatus.Level}, Express {MngAccount.CheckFeatureValid("Express")}, Reports {MngAccount.CheckFeatureValid("Reports")}")
          Note("notifications: " & String.Join(",", Main.LstInfo.Items.Select(Function(Item) Item.Name)))
        End If
        ' A tab still reading its files holds the window open: it is asked again on the next tick.
        Main.Close()
      End If
    End Sub
  End Class

  ''' <summary>
  ''' An AppDomain for one start, with ApplicationData in a new folder (Data) that holds the shipped
  ''' settings.ini and the lines of Settings (or, with NewData False, the one in use). Unloading it
  ''' ends the start's instance (mutex, loopback port).
  ''' </summary>
  Private Class ProgramDomain
    Implements IDisposable
    Public ReadOnly Run As StartRun
    Public ReadOnly Data As String
    Private ReadOnly Domain As AppDomain
    Private ReadOnly SavedConfig As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")

    Sub New(Optional NewData As Boolean = True, Optional Settings As String = "")
      If NewData Then Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Path.GetTempPath, Path.GetRandomFileName))
      Data = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "GarteFen Software", "Packing Partner")
      If NewData Then
        Directory.CreateDirectory(Data)
        File.WriteAllText(Path.Combine(Data, "settings.ini"), File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "settings.ini")) & Settings)
      End If
      Domain = AppDomain.CreateDomain("Start", Nothing, AppDomain.CurrentDomain.SetupInformation)
      Run = CType(Domain.CreateInstanceAndUnwrap(GetType(StartRun).Assembly.FullName, GetType(StartRun).FullName), StartRun)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
      Try
        AppDomain.Unload(Domain)
      Catch ex As CannotUnloadAppDomainException
      End Try
      Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", SavedConfig)
    End Sub
  End Class

  ' Main mode: the account check reaches the refusing account server, the program says so and goes
  ' on at level None to the main window with its seven tabs, tool strip and status strip, and the
  ' splash closes once every tab has loaded. Its start checks the backup folder (none set: the
  ' notifications say so) and removes the custom files kept longer than three months.
  <Fact>
  Public Sub MainModeReachesTheMainWindow()
    Using Start As New ProgramDomain
      Dim Expired = Directory.CreateDirectory(Path.Combine(Start.Data, "Custom", "K1")).FullName
      ' Mono's creation time is the earlier of the write and change times.
      Directory.SetCreationTime(Expired, Now.AddMonths(-4))
      Directory.SetLastWriteTime(Expired, Now.AddMonths(-4))
      Start.Run.Start({})
      Dim Seen = Start.Run.Finish(90)
      Assert.Contains("asked www.msftncsi.com", Seen)
      Assert.Contains("asked account.vendor.example", Seen)
      Assert.Equal("splash", Seen.First)
      Assert.Contains(Seen, Function(S) S.StartsWith("message: Error checking account status"))
      Assert.Contains("tabs: RecordFrm,LayoutFrm,BrowseFrm,ExpressFrm,AccountFrm,OrderFrm,ReportFrm", Seen)
      Assert.Contains("tool strip True, status strip True", Seen)
      Assert.Contains("level None, Express False, Reports False", Seen)
      Assert.Contains("notifications: OneDrive,Backup", Seen)
      Assert.Contains("ended", Seen)
      Assert.False(Directory.Exists(Expired))
    End Using
  End Sub

  ' Stored metrics: a parcel weight kept for a set of items in one session is put on a new sale of
  ' those items in the next, which loads the kept metrics as its main window loads.
  <Fact>
  Public Sub AWeightKeptInOneSessionIsUsedInTheNext()
    Using First As New ProgramDomain(Settings:="[Records]" & vbCrLf & "UseStored=True" & vbCrLf)
      First.Run.KeepWeight("Mug", 1.25D)
      Using Second As New ProgramDomain(NewData:=False)
        Second.Run.Start({})
        Assert.Contains("ended", Second.Run.Finish(90))
        Assert.Equal(1.25D, Second.Run.StoredWeight("Mug"))
      End Using
    End Using
  End Sub

  ' Client mode: the station asks the account server for its connection, which is refused; it asks
  ' for a connection code, and closing that dialog closes the station and ends the program.
  <Fact>
  Public Sub ClientModeEndsWhenTheAccountServerRefuses()
    Using Start As New ProgramDomain
      Start.Run.Start({"client"})
      Dim Seen = Start.Run.Finish(60)
      Assert.Contains("asked account.vendor.example", Seen)
      Assert.Contains("station: Connect Packing Station", Seen)
      Assert.DoesNotContain(Seen, Function(S) S.StartsWith("message:"))
      Assert.Contains("ended", Seen)
    End Using
  End Sub

  ' The station's connection code refused: the refusal shows in the dialog's row below the code,
  ' the dialog stays open, and Close ends it.
  <Fact>
  Public Sub RefusedConnectionCodeShowsInTheDialog()
    Dim Shown = ""
    Using Hosts As New ServiceHosts.HostServer, Reply As New Answers
      Hosts.Add("account.vendor.example", AddressOf New ServiceHosts.ExpressCollect().Serve)
      Reply.Window(Of ClientDlg)(Sub(Dlg)
                                   Dlg.btnAccept.PerformClick()
                                   If Dlg.Visible Then Shown = Dlg.GetValue(1, 1)
                                   Dlg.btnCancel.PerformClick()
                                 End Sub)
      Assert.False(ClientApps.ShowConnectDialog())
    End Using
    Assert.Contains("(403)", Shown)
  End Sub

  ' A second copy in the same mode ends at once, showing nothing, while the first holds the
  ' instance.
  <Fact>
  Public Sub SecondCopyEnds()
    Using First As New ProgramDomain
      First.Run.Hold = True
      First.Run.Start({"client"})
      Dim Wait = Stopwatch.StartNew
      Do Until First.Run.Saw("station:") OrElse Wait.Elapsed.TotalSeconds > 60
        Thread.Sleep(100)
      Loop
      Assert.True(First.Run.Saw("station:"), "the first copy did not start")
      Using Second As New ProgramDomain(NewData:=False)
        Second.Run.Start({"client"})
        Assert.Equal({"ended"}, Second.Run.Finish(10))
      End Using
      First.Run.Hold = False
      Assert.Contains("ended", First.Run.Finish(30))
    End Using
  End Sub

  ' The account server refuses (its stand-in always does): the status the program reloads from it
  ' stays at level None, and CheckFeatureValid refuses every feature it gates.
  <Fact>
  Public Sub FeatureGateRefusesAtLevelNone()
    Dim Saved = MngAccount.RegStatus
    Dim Account As New ServiceHosts.ExpressCollect
    Using Hosts As New ServiceHosts.HostServer
      Hosts.Add("account.vendor.example", AddressOf Account.Serve)
      Try
        MngAccount.RegStatus = Nothing
        MngAccount.ReloadRegStatus()
        Assert.Contains(Hosts.Received, Function(R) R.Host = "account.vendor.example")
        Assert.Equal(MngAccount.LevelEnum.None, MngAccount.RegStatus.Level)
        For Each Feature In {"Express", "Orders", "Emails", "Syncing", "Import", "Export", "Reports", "Scripts"}
          Assert.False(MngAccount.CheckFeatureValid(Feature), Feature)
        Next
      Finally
        MngAccount.RegStatus = Saved
      End Try
    End Using
  End Sub

End Class
