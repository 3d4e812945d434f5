' Loads pages in a browser view, times them, and raises Complete or TimeOut for the caller's state
' machine, which tracks its progress in NavState. The stopwatch restarts at navigation start and
' stops when a load or source change completes, so Elapsed gives the load time. While NavState is
' Timer, a 500 ms timer raises Complete on each tick and switches to TimeOut after ten ticks.
' GetData, PostData and PutData send requests with the configured headers, either through the
' active browser tab's fetch when Type is Fetch or through one reused HTTP request object
' otherwise.
Imports GarteFen.Win32

Public Class DVManual
    Inherits DomView2.DOMView


    Public Event TimeOut(ByVal Sender As DVManual, ByVal e As EventArgs)
    Public Event Complete(ByVal Sender As DVManual, ByVal e As EventArgs)


    Public Channel As String
    Public Headers() As String = {}
    Public APIUserAgent As Boolean
    Public APIText As String

    Public UseSource As Boolean
    Public Type As TypeEnum
    Private Watch As New Stopwatch
    Private Wait As New WaitingCls
    Private _NavState As StateEnum
    Private Args As New EventArgs
    Private DomDlg As New DomViewDlg
    ''' <summary>
    ''' Ticks every 500 ms while NavState is Timer; its Tag counts the ticks.
    ''' </summary>
    Private WithEvents Timer As New Timer With {.Interval = 500, .Enabled = False}


    Public ReadOnly Property Elapsed As Decimal
        Get
            Return Watch.Elapsed.TotalSeconds
        End Get
    End Property

    Public ReadOnly Property Uri As String
        Get
            Return MyBase.Url.ToString
        End Get
    End Property

    '---------------
    ' Browse object
    '---------------

    Friend Property AllowIncludes As Boolean
        Get
            ' Only images follow the value; setting it always turns fonts, media and styles off.
            Return MyBase.AllowImages
        End Get
        Set(ByVal value As Boolean)
            MyBase.AllowImages = value
            MyBase.AllowFonts = False
            MyBase.AllowMedia = False
            MyBase.AllowStyles = False
        End Set
    End Property

    Private Sub DVManual_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed

        Timer.Stop()
        Watch.Stop()

    End Sub

    Private Sub DVManual_NavigationCompleted(ByVal sender As DomView2.DOMView) _
        Handles Me.NavigationCompleted

        Watch.Stop()
        DomDlg.PauseNavigation()

        RaiseEvent Complete(Me, Args)

    End Sub

    Private Sub DVManual_NavigationStarting(ByVal sender As DomView2.DOMView, ByVal Url As String) _
        Handles Me.NavigationStarting

        ' On the first navigation from a blank page, the presence of the NetworkSignal file
        ' enables styles and adds this view to the dialog.
        If MyBase.Address = "about:blank" Then

            If FileExists(NetworkSignal) Then
                MyBase.AllowStyles = True
                DomDlg.AddDOMView(Me)
            End If

        End If

        Watch.Restart()
        ' Script dialogs are turned off before every navigation so that page alerts cannot block
        ' the view.
        MyBase.ScriptDialogsEnabled = False

    End Sub

    Private Sub DVManual_SourceChanged(ByVal Sender As DomView2.DOMView, ByVal Url As String) _
        Handles Me.SourceChanged

        ' With UseSource set, a source change that is not a full load also counts as completion.
        If Not MyBase.IsLoading And UseSource Then
            Watch.Stop()
            DomDlg.PauseNavigation()
            RaiseEvent Complete(Me, Args)
        End If

    End Sub

    Public Function GetData(ByVal Url As String) As String

        If Type = TypeEnum.Fetch Then
            Return BrowseTab.ActiveBrowser.FetchText(Url, "GET", APIHeaders, "", 5000)
        Else
            APIReq.Headers = APIHeaders()
            GetData = APIReq.GetData(Url)
        End If

    End Function

    Public Property NavState As StateEnum
        Get
            Return _NavState
        End Get
        Set(value As StateEnum)

            If value = StateEnum.Timer Then
                Timer.Start()
            Else
                Timer.Stop()
                ' Leaving the Timer state resets the tick count, so a later Timer state starts
                ' from zero.
                Timer.Tag = 0
            End If

            _NavState = value

        End Set
    End Property

    Public Function PostData(ByVal Url As String, ByVal Data As String) As String

        If Type = TypeEnum.Fetch Then
            Return BrowseTab.ActiveBrowser.FetchText(Url, "POST", APIHeaders, Data, 5000)
        Else
            APIReq.Headers = APIHeaders()
            PostData = APIReq.PostData(Url, Data)
        End If

    End Function

    Public Function PutData(ByVal Url As String, ByVal Data As String) As String

        If Type = TypeEnum.Fetch Then
            Return BrowseTab.ActiveBrowser.FetchText(Url, "PUT", APIHeaders, Data, 5000)
        Else
            APIReq.Headers = APIHeaders()
            PutData = APIReq.PutData(Url, Data)
        End If

    End Function

    Public Sub StartElapsed()

        Watch.Restart()

    End Sub

    Private Sub Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer.Tick

        With Timer
            ' Example: ticks 1 to 10 raise Complete over about 5 s, tick 11 raises TimeOut, and
            ' TimeOut repeats every tick until NavState changes.
            .Tag += 1

            If .Tag > 10 Then
                RaiseEvent TimeOut(Me, Args)
            Else
                RaiseEvent Complete(Me, Args)
            End If

        End With

    End Sub
    Friend Sub WaitForNext(ByVal Seconds As Decimal)

        ' Zero or a negative number of seconds returns at once without waiting.
        If Seconds > 0 Then
            Wait.Delay(Seconds)
            Wait.Reset()
        End If

    End Sub

    Private ReadOnly Property APIReq As HTTPReqCls
        Get
            ' A Static local, so one request object is created on first use and reused by later
            ' calls.
            Static cl As HTTPReqCls
            If cl Is Nothing Then
                cl = New HTTPReqCls
            End If
            APIReq = cl
        End Get
    End Property


    Private Function APIHeaders() As String()

        Dim aHeaders As String() = Headers

        ' Adds the fixed Packing Partner User-Agent only when APIUserAgent is set.
        If APIUserAgent Then
            aHeaders.Add("User-Agent:Packing Partner/4.1")
        End If

        Return aHeaders

    End Function

    Public Enum StateEnum
        Started
        Download
        Loaded
        Record
        GetEmail
        GetItems
        Complete
        Confirmed
        Timer
        Failed
        TimedOut
        LoggedOut
    End Enum

    Public Enum TypeEnum
        HTTP
        API
        Fetch
        Abort
        Cancel
        Ignore
    End Enum
End Class
