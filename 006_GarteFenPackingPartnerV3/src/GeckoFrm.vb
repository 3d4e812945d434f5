' Hosts a page in one of two browser engines and answers the surrounding browser screen's
' questions about it, such as address, title, status and history. Each query asks FXWeb when
' FXActive is set and CSWeb otherwise, so callers never check the engine themselves. The Can…
' functions decide which sales actions the tab bar may offer, from the shared Collect settings and
' the channel found for the page. Collecting runs either here or through External.CallExternal.
' Address and back-button changes are copied to the tab bar only while this form is its active
' one.
Imports CSBrowser
Imports Gecko
Imports Gecko.PropertyBag
Imports Gecko.WebIDL

Imports System.IO

Partial Public Class GeckoFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents NetJSBtn As ToolStripButton
    Friend WithEvents NetHTMLBtn As ToolStripButton
    Friend WithEvents NetAjaxBtn As ToolStripButton
    Friend WithEvents btLogClear As ToolStripButton
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents NetImage As ImageList
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ReloadBtn As ToolStripButton
    Friend WithEvents DevTabs As FlatTabControl.FlatTabControl
    Friend WithEvents mnTickUncollected As ToolStripMenuItem
    Friend WithEvents mnTickCancelled As ToolStripMenuItem
    Friend WithEvents mnTickFailed As ToolStripMenuItem
    Friend WithEvents mnTickQueued As ToolStripMenuItem
    Friend WithEvents mnTickCollected As ToolStripMenuItem
    Friend WithEvents mnTickPrinted As ToolStripMenuItem
    Friend WithEvents mnTickShipped As ToolStripMenuItem
    Friend WithEvents mnTickUpdated As ToolStripMenuItem
    Friend WithEvents CSSBtn As ToolStripButton
    Friend WithEvents FXWeb As FXBrowser
    Friend WithEvents BtnKeys As ToolStripDropDownButton
    Friend WithEvents MenDevTools As ToolStripMenuItem
    Friend WithEvents UploadInvoiceMenu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents NetworkBtn As ToolStripButton
    Friend WithEvents CSWeb As CSBrowser.DOMView

    Friend AutoAction As New AutoActionCls
    ''' <summary>The tab bar's Sales buttons may be used (the page has loaded).</summary>
    Friend ButtonsEnabled As Boolean
    Private components As System.ComponentModel.IContainer
    ''' <summary>A certificate error's message and address, kept until the error page shows.</summary>
    Private ErrorMsg As String = "", ErrorUrl As String = ""
    ''' <summary>Where the page asked its next popup window to open.</summary>
    Private PopupWindowRect As Rectangle
    ''' <summary>
    ''' Shared order-collection settings. The Can… checks read its Channel, OrderId, NoQueue,
    ''' Despatch and Invoice.
    ''' </summary>
    Private Collect As New CollectCls
    ''' <summary>
    ''' Set by the channel lookup and by element picking; CanCheck reads ActiveChannel through ?. so
    ''' it copes with no channel being found.
    ''' </summary>
    Private ActiveChannel As FXChannel, ActiveElement As GeckoHtmlElement
    ''' <summary>
    ''' All logged network entries; the tree view is rebuilt from this list through FilterNodes.
    ''' </summary>
    Private NetNodes As New List(Of TreeNode)
    Private WithEvents Observer As HttpObsCls
    Private WithEvents AutoSuggest As AutoSuggestCls

    ''' <summary>The form shows its tool and status strips (a popup may open without them).</summary>
    Friend Toolbar As Boolean = True
    Private TextEdit As New TextEditCls

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>Holding Shift and Ctrl while collecting opens the debug view.</summary>
    Private Sub CheckDebugKeys()
        If DebugView.ShiftCtrl Then DebugView.ToggleDebugView()
    End Sub

    ''' <summary>Collects the queued sales in this program.</summary>
    Private Function CollectInternal(Collect As CollectCls, Channel As FXChannel) As Boolean
        Return CollectRecords(Collect, Channel)
    End Function

    ''' <summary>Collects the queued sales in the external collect program (External.CallExternal).</summary>
    Private Function CollectExternal(Collect As CollectCls, Channel As FXChannel) As Boolean
        ' The settings travel to the external program in ExternalStruct, and its answer comes back
        ' in the same object.
        Dim Data As New ExternalStruct With {.External = Collect, .Channel = Channel}
        If External.CallExternal(Data, "collect") Then
            ' Only the returned Records are copied back, so the caller's other Collect settings
            ' stay as they were. If the call fails, the function ends without Return and so gives
            ' False.
            Collect.Records = CType(Data.External, CollectCls).Records
            ' Succeeds only if at least one record came back.
            Return Collect.Records.Length <> 0
        End If
    End Function

    ''' <summary>Shows the site's certificate: who it is for, who issued it and until when.</summary>
    Private Sub ShowUrlCertificate(Url As Uri, Cookies As Object)
        ' Plain http addresses and a missing Url have no certificate to show, so no request is
        ' sent.
        If Url Is Nothing OrElse Url.Scheme <> Uri.UriSchemeHttps Then
            Msg.Show("This page is not secured by a certificate", "Certificate")
            Exit Sub
        End If
        Try
            Dim Request = CType(System.Net.WebRequest.Create(Url), System.Net.HttpWebRequest)
            ' A HEAD request is enough to complete the TLS handshake without downloading the page.
            Request.Method = "HEAD"
            Request.GetResponse().Close()
            ' The response is already closed, but the server's certificate stays on the request's
            ' ServicePoint, where it is read from.
            Dim Cert = New Security.Cryptography.X509Certificates.X509Certificate2(Request.ServicePoint.Certificate)
            Msg.Show($"Issued to: {Cert.Subject}\nIssued by: {Cert.Issuer}\nValid from {Cert.NotBefore} to {Cert.NotAfter}", "Certificate")
        Catch ex As Exception
            Msg.Show($"The certificate could not be read: {ex.Message}", "Certificate")
        End Try
    End Sub

    ''' <summary>
    ''' The browser screen whose tab shows this form (this form's tab bar); before the form is in
    ''' a tab, the open browser screen that makes it.
    ''' </summary>
    Private ReadOnly Property BrowseTab As IBrowseFrm
        Get
            ' Climbs the parent chain until it finds a host that implements IBrowseFrm. If none is
            ' found, it falls back to the first open form of that kind, or Nothing if there is
            ' none.
            Dim Host As Control = Parent
            Do Until Host Is Nothing OrElse TypeOf Host Is IBrowseFrm
                Host = Host.Parent
            Loop
            Return If(Host, Application.OpenForms.OfType(Of IBrowseFrm).FirstOrDefault)
        End Get
    End Property

    Friend ReadOnly Property Url() As Uri
        Get
            If FXActive Then Return FXWeb.Url _
            Else Return CSWeb.Url
        End Get
    End Property
    Friend ReadOnly Property Title() As String
        Get
            If FXActive Then Return FXWeb.DocumentTitle _
            Else Return CSWeb.DocumentTitle
        End Get
    End Property

    Friend ReadOnly Property DocumentTitle() As String
        Get
            ' The suffix shows which engine drew the page, F for FXWeb and C for CSWeb.
            If FXActive Then Return $"{FXWeb.DocumentTitle} ~ F" _
            Else Return $"{CSWeb.DocumentTitle} ~ C"
        End Get
    End Property

    Friend ReadOnly Property StatusText() As Object
        Get
            Dim Text As String = ""
            If FXActive Then Text = FXWeb.StatusText _
            Else Text = CSWeb.StatusText
            ' Compares the strings, so any non-empty text is returned and anything else becomes an
            ' empty string.
            If Text > "" Then Return Text _
            Else Return ""
        End Get
    End Property

    Private Function ActiveIsTextElement() As Boolean
        Dim ActEl As GeckoHtmlElement = Document.ActiveElement
        ' AndAlso binds tighter than OrElse, so this means a textarea, or an input whose type
        ' appears inside the joined list. Because it is a substring test, "text", "tel" and
        ' "search" all match.
        Return ActEl.TagName.ToLower = "textarea" OrElse ActEl.TagName.ToLower = "input" AndAlso
            "emailtexttelsearchurlpassword".Contains(ActEl.GetAttribute("type").ToLower)
    End Function

    Private Function ActiveUrl() As String
        If FXActive Then Return DOMAnchor(FXWeb.Document.ActiveElement).Href _
        Else Return CSWeb.document.activeElement.property("href")
    End Function

    Private Sub AddressChanged(ByVal Url As String)
        UrlTxt.Text = Url
        ' The shared address box on the tab bar follows this form only while it is the active one,
        ' so background tabs leave it alone.
        If BrowseTab.ActiveFrm Is Me Then _
        BrowseTab.UrlTxt.Text = Url
    End Sub

    Private Sub AmendBtn_Click(sender As Object, e As EventArgs) Handles AmendBtn.Click
        AutoFailBar.Hide()
        GarteFen.PackingPartnerV3.AutoAction.AmendAutoLogin(AutoFailBar.Tag)
        ' The login is checked again right away with the amended details.
        AutoAction.CheckAutoLogin()
    End Sub

    Private Sub AutoSaveYes_Click(sender As Object, e As EventArgs) Handles AutoSaveYes.Click
        AutoAction.SaveAutoFill()
    End Sub

    Private Sub AutoSuggest_AutoListNeeded(ByVal Name As String, ByVal Word As String, ByVal EndDot As Boolean, ByRef List As List(Of String)) Handles AutoSuggest.AutoListNeeded
        ' After a typed word or a trailing dot, members of the named object are listed; otherwise
        ' the names come from the window object. The list is passed ByRef and sorted in place for
        ' the caller.
        If Word > "" Or EndDot Then
            GetObjectNames(Name, Word, List)
        Else
            GetPropertyNames("window", Name, List)
        End If
        List.Sort()
    End Sub

    Private Sub Back_Click(sender As Object, e As EventArgs) Handles BackBtn.Click, BackMenu.Click
        GoBack()
    End Sub

    Private Sub BackBtn_EnabledChanged(sender As Object, e As EventArgs) Handles BackBtn.EnabledChanged
        ' Reports the engine's own history state rather than the button's enabled state.
        BrowseTab.BackBtn.Enabled = CanGoBack()
    End Sub

    Private Sub BGGetFavIcon()
        ' The page address is the fallback when the page declares no icon link.
        Dim Loc As String = UrlTxt.Text
        If FXActive Then
            Dim Lnk As GeckoHtmlElement = FXWeb.Document?.XPath("//link[contains(@rel,'icon')]")
            If Lnk IsNot Nothing Then _
            Loc = New Uri(FXWeb.Url, Lnk.GetAttribute("href")).ToString
        Else
            Dim Lnk As CSElement = CSWeb.document?.queryXPath("//link[contains(@rel,'icon')]")
            If Lnk IsNot Nothing Then Loc = Lnk.property("href")
        End If
        ' The download runs on a background task so the form does not wait for it. ReturnFavicon
        ' then moves the result back onto the UI thread.
        Call New Task(Sub()
                          Using Req As New HTTPReqCls
                              Using Img As MemoryStream = New MemoryStream(Req.GetBytes(Loc))
                                  ReturnFavicon(Image.FromStream(Img))
                              End Using
                          End Using
                      End Sub).Start()
    End Sub

    ''' <summary>Shows the page's icon, from the task that fetched it.</summary>
    Private Sub ReturnFavicon(Img As Image)
        ' Invoke is needed because this runs on the download task's thread, and controls may only
        ' be updated from the UI thread.
        Invoke(Sub() UpdateIcon(ImageToIcon(Img)))
    End Sub

    Private Sub btLogClear_Click(sender As Object, e As EventArgs) Handles btLogClear.Click
        ' Empties the stored log first and then rebuilds the shown tree from it.
        NetNodes.Clear() : FilterNodes()
    End Sub

    Private Sub CancelBtn_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        AutoLoginBar.Hide()
    End Sub

    Friend Function CanCheck() As Boolean
        Return ActiveChannel?.Name = "Amazon English"
    End Function
    Friend Function CanCollect() As Boolean
        Return ValidFeature(Collect.Channel)
    End Function
    Friend Function CanDespatch() As Boolean
        ' And evaluates both sides, so Collect.Despatch is read even when collecting is not
        ' possible.
        Return CanCollect() And Collect.Despatch
    End Function

    Private Function CanGoBack() As Boolean
        If FXActive Then Return FXWeb.CanGoBack _
        Else Return CSWeb.CanGoBack
    End Function
    Private Function CanGoForward() As Boolean
        If FXActive Then Return FXWeb.CanGoForward _
        Else Return CSWeb.CanGoForward
    End Function
    Friend Function CanInvoice() As Boolean
        ' Needs both the "Amazon Invoice" feature and the Invoice setting.
        Return ValidFeature("Amazon Invoice") And Collect.Invoice
    End Function
    Private Function CanNavigate() As Boolean
        Try
            If FXActive Then
                ' True only when the focused element is a link; reading the active element throws
                ' when there is none, and the Catch turns that into False.
                Return FXWeb.Document.ActiveElement.TagName = "A"
            Else
                Return CSWeb.document.activeElement.tagName = "A"
            End If
        Catch
            'no active element.
            Return False
        End Try
    End Function
    Friend Function CanQueue() As Boolean
        ' Queuing needs NoQueue off, no single OrderId chosen, collecting to be possible, and the
        ' "Queuing" feature.
        Return (Not (Collect.NoQueue) And Collect.OrderId = "") AndAlso (CanCollect() And ValidFeature("Queuing"))
    End Function
    Friend Function CanSelect() As Boolean
        Return CanCollect() And Collect.OrderId = ""
    End Function
    Private Sub ChangeActiveElement(ByVal Elem As GeckoHtmlElement)
        If Elem IsNot Nothing Then
            ShowElementBorder(Elem)
            ActiveElement = Elem
            ' The script runs with the chosen element as this, so the page's $0 then refers to it.
            Evaluate(ActiveElement, "$0=this")
            ShowActiveHtml()
            ' Flips the hover button after each pick.
            HoverBtn.Checked = Not HoverBtn.Checked
        End If
    End Sub
    Friend Sub CheckActivePage()
        ' Checkboxes are walked only when a channel was found for the page.
        If GetActiveChannel() Then WalkCheckBoxes()
    End Sub
End Class
