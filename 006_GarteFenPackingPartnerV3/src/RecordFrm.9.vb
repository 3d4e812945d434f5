Imports System.ComponentModel
Imports mshtml

Partial Public Class RecordFrm
    Inherits TabForm

#Region " Private Structures "
    ''' <summary>
    ''' Only the view settings in this structure are serialized. Records is marked NonSerialized, so
    ''' it comes back as Nothing after deserialization and must be filled again before use.
    ''' </summary>
    <Serializable()>
    Public Structure DataStruct
        Public SortedBy, FilterText, FindText As String
        Public HighIndex As Integer
        Public ViewMode As ViewModeEnum
        ''' <summary>The older record screen (IRecordFrm) keeps its sort direction here.</summary>
        Public SortInvert As Boolean
        ''' <summary>
        ''' Marking the record array NonSerialized keeps the stored view state small. Any code that
        ''' restores a DataStruct has to reload Records separately.
        ''' </summary>
        <NonSerialized()>
        Public Records() As RecordStruct
        ''' <summary>
        ''' Any ViewMode ordered before Collected is moved to Collected, and the sort column is
        ''' cleared along with it. A mode at Collected or later keeps its sort unchanged.
        ''' </summary>
        Public Sub InitData()
            With Me
                If .ViewMode < ViewModeEnum.Collected Then
                    .ViewMode = ViewModeEnum.Collected
                    .SortedBy = ""
                End If
            End With
        End Sub
    End Structure
#End Region

#Region " Enumerators "
    Friend Enum DlgAfterPrintEnum
        Cancel
        Printed
        Shipped
    End Enum

    Friend Enum ExportTypeEnum
        VisibleCSV
        SelectedCSV
        PagesCSV
        VisibleXML
        SelectedXML
        PagesXML
    End Enum

    Private Enum CheckResult
        None
        Uploaded
        Copied
        Checked
    End Enum
#End Region

#Region " Control Declarations "
#End Region

#Region " Public Declarations "
#End Region

#Region " Private Declarations "
#End Region

#Region " Private WB Declarations "
#End Region

#Region " Private Methods "
    ''' <summary>
    ''' Searches FilterRecs first and then CurrData.Records, writing through each list's Index
    ''' position rather than the loop copy. With Splits set, every record sharing the Luid is
    ''' updated and the loop carries on. Otherwise the first MatchID match is updated and the loop
    ''' ends; in the second list that match also ends the method.
    ''' </summary>
    Private Sub UpdateCurrentContact(ByVal Record As RecordStruct, ByVal Splits As Boolean)
        With Record
            For Each Contact As RecordStruct In FilterRecs
                If Splits AndAlso Contact.Luid = .Luid Then
                    CopyContact(FilterRecs(Contact.Index), Record)
                ElseIf Contact.MatchID = .MatchID Then
                    CopyContact(FilterRecs(Contact.Index), Record)
                    Exit For
                End If
            Next
            For Each Contact As RecordStruct In CurrData.Records
                If Splits AndAlso Contact.Luid = .Luid Then
                    CopyContact(CurrData.Records(Contact.Index), Record)
                ElseIf Contact.MatchID = .MatchID Then
                    CopyContact(CurrData.Records(Contact.Index), Record)
                    Exit Sub
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Statuses are written to the current and search records before saving, and the filtered view
    ''' is refreshed only after the save.
    ''' </summary>
    Public Sub UpdateCustomStatus(ByVal Records() As RecordStruct)
        UpdateRecordStatus(Records)
        UpdateArchiveStatus(Records)
        SaveCurrentRecords()
        RefreshFilterView(False)
    End Sub

    ''' <summary>
    ''' The progress caption is set before the express tab is handed the records, so the user sees
    ''' which stage is running.
    ''' </summary>
    Private Sub UpdateExpressStatus(ByVal Records() As RecordStruct)
        Prg.Caption = "Updating express..."
        ExpressTab.UpdateRecords(Records)
    End Sub

    ''' <summary>
    ''' Copies the image of the holding menu item whose text equals HoldData.ViewName onto both the
    ''' holding menu and the view label. An empty view name or no matching item leaves both images
    ''' unchanged, and if several items match, the last one wins.
    ''' </summary>
    Private Sub UpdateHoldingIcon()
        With HoldData
            If .ViewName > "" Then
                For Each MenuItem As ToolStripMenuItem In cmHolding.Items.OfType(Of ToolStripMenuItem)
                    If MenuItem.Text = .ViewName Then
                        mnHolding.Image = MenuItem.Image
                        LblView.Image = MenuItem.Image
                    End If
                Next
            End If
        End With
    End Sub

    Private Sub UpdateOrderStatus(ByVal Records() As RecordStruct)
        Prg.Caption = "Updating orders..."
        OrdersTab.UpdateRecords(Records)
    End Sub

    ''' <summary>
    ''' Each stage's error is logged and execution resumes at the next line, so a failure in one tab
    ''' still lets the later updates and TrailChanged notifications run. The tabs are notified only
    ''' after the trail statuses have been set.
    ''' </summary>
    Private Sub UpdateOtherStatus(ByVal Records() As RecordStruct)
        On Error GoTo L0
        UpdateExpressStatus(Records)
        UpdateOrderStatus(Records)
        UpdateTrailStatus(Records)
        UpdateArchiveStatus(Records)
        QueueStatusUpdate(Records)
        Prg.Caption = "Updating status..."
        OrdersTab.TrailChanged()
        ExpressTab.TrailChanged()
        BrowseTab.TrailChanged()
        Exit Sub
L0:
        WriteError("")
        Resume Next
    End Sub

    ''' <summary>
    ''' A call with only the record array, such as the one in UpdateCustomStatus, binds to this
    ''' overload. VB prefers the candidate that needs no omitted optional argument. The search
    ''' records are then written to ArchFile in the background.
    ''' </summary>
    Private Sub UpdateRecordStatus(ByVal Records() As RecordStruct)
        Prg.Caption = "Updating current records..."
        UpdateCurrentStatus(CurrData.Records, Records)
        Prg.Caption = "Updating search records..."
        UpdateOriginalStatus(ArchData.Records, Records)
        BGWriteRecords(ArchFile, ArchData.Records)
    End Sub

    ''' <summary>
    ''' Sends the records through UpdateAllStatus with False as its second argument, and passes on
    ''' whether the view should refresh.
    ''' </summary>
    Public Sub UpdateRecordStatus(ByVal Records() As RecordStruct, Optional ByVal Refresh As Boolean = True)
        UpdateAllStatus(Records, False, Refresh)
    End Sub

    ''' <summary>
    ''' Every invoice item across all records whose Local equals the given value gets the new Title.
    ''' The write goes through Items(Item.Index), so each item's Index must match its position in
    ''' the array.
    ''' </summary>
    Private Sub UpdateRecordTitle(ByVal Records() As RecordStruct, ByVal Local As String, ByVal Title As String)
        For Each Record As RecordStruct In Records
            For Each Item As ItemStruct In Record.Invoice.Items
                If Item.Local = Local Then
                    Record.Invoice.Items(Item.Index).Title = Title
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Each record's status is applied once for every trail ID it carries. A record with three
    ''' trail IDs therefore produces three SetTrailStatus calls.
    ''' </summary>
    Private Sub UpdateTrailStatus(ByVal Records() As RecordStruct)
        Prg.Caption = "Updating status trail..."
        For Each Record As RecordStruct In Records
            For Each TrailID As String In Record.TrailIDs
                SetTrailStatus(Record.Status, TrailID)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Builds the customer cell as an email link labelled with the buyer ID. "No email" is added
    ''' when the email is not valid, and the phone is replaced by "No phone" when it is not valid. A
    ''' Score of "7" appears as " (7)", and an empty score adds nothing.
    ''' </summary>
    Private Function UserDetails(ByVal Record As RecordStruct) As String
        Return String.Format("<div><a title='Buyer Id ({0})' href='mailto:{0}'>{1}</a> <span style='color:darkred'>{2}</span> <span title='Customer score'>{3}</span></div><div title='Phone'>{4}</div>",
            Record.Customer.Email, Record.BuyerID, If(Record.Customer.Email.IsEmail, "", "No email"),
            If(Record.Customer.Score > "", " (" & Record.Customer.Score & ")", ""),
            If(Record.Delivery.Phone.IsPhone, Record.Delivery.Phone, "No phone"))
    End Function

    ''' <summary>
    ''' Modes without a Case here return 0, the default value of an Integer property.
    ''' </summary>
    Private ReadOnly Property ViewCount(ByVal Mode As ViewModeEnum) As Integer
        Get
            Select Case Mode
                Case ViewModeEnum.Collected : Return mnCollected.ViewCount()
                Case ViewModeEnum.Printed : Return mnPrinted.ViewCount()
                Case ViewModeEnum.Picking : Return mnPicking.ViewCount
                Case ViewModeEnum.Packing : Return mnPacking.ViewCount()
                Case ViewModeEnum.Packed : Return mnPacked.ViewCount()
                Case ViewModeEnum.Notes : Return mnNotes.ViewCount()
                Case ViewModeEnum.Issues : Return mnIssues.ViewCount()
                Case ViewModeEnum.Shipped : Return mnShipped.ViewCount()
                Case ViewModeEnum.Completed : Return mnCompleted.ViewCount()
                Case ViewModeEnum.Holding : Return mnHolding.ViewCount()
                Case ViewModeEnum.All : Return mnCurrent.ViewCount()
                Case ViewModeEnum.Search : Return mnSearch.ViewCount()
            End Select
        End Get
    End Property
#End Region

#Region " WB Private Methods "
    ''' <summary>
    ''' The visible height is the offset height of the records element minus the body's current
    ''' scroll offset.
    ''' </summary>
    Private ReadOnly Property ViewHeight As Integer
        Get
            Return MSView.offsetHeight - HTBody.ScrollTop
        End Get
    End Property

    ''' <summary>
    ''' The mode name is lower-cased and "all" becomes "all current", so ViewModeEnum.All reads "all
    ''' current".
    ''' </summary>
    Private ReadOnly Property ViewName As String
        Get
            Return ViewMode.ToString.ToLower.Replace("all", "all current")
        End Get
    End Property
#End Region

#Region " Control Events "
    ''' <summary>
    ''' The static flag stops re-entry while the handler changes e.NewValue or redraws rows, which
    ''' could raise Scroll again. Small steps move 0.15 and large steps 0.85 of a page. LargeChange
    ''' is then reset to the number of rows shown, so the thumb matches the page.
    ''' </summary>
    Private Sub vsBar_Scroll(sender As Object, e As ScrollEventArgs) Handles vsBar.Scroll
        Static Scrolling As Boolean
        If Not Scrolling Then
            Scrolling = True
            Select Case e.Type
                Case ScrollEventType.SmallIncrement : e.NewValue = ScrollDown(0.15D)
                Case ScrollEventType.LargeIncrement : e.NewValue = ScrollDown(0.85D)
                Case ScrollEventType.SmallDecrement : e.NewValue = ScrollUp(0.15D)
                Case ScrollEventType.LargeDecrement : e.NewValue = ScrollUp(0.85D)
                Case ScrollEventType.First : ShowFilterRecs(e.NewValue)
                Case ScrollEventType.Last : e.NewValue = ScrollEnd()
                Case ScrollEventType.ThumbTrack : ShowFilterRecs(e.NewValue)
            End Select
            vsBar.LargeChange = MSView.Count
            Scrolling = False
        End If
    End Sub

    ''' <summary>
    ''' The body, the records element and a fresh tbody are cached here. Resize, scroll and key
    ''' handlers that read MSView depend on this having run.
    ''' </summary>
    Private Sub wbView_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles wbView.DocumentCompleted
        HTBody = wbView.Document.Body
        MSView = MSDoc.getElementById("records")
        MSBase = MSDoc.createElement("tbody")
    End Sub

    ''' <summary>
    ''' The link's target attribute decides the action. The new window is always cancelled, so no
    ''' separate browser window opens. A "browse" link is started only when IsBrowsableLink accepts
    ''' it, and the carrier dialog opens only in modes before Holding.
    ''' </summary>
    Private Sub wbView_NewWindow(sender As Object, e As CancelEventArgs) Handles wbView.NewWindow
        Dim MSLink As IHTMLAnchorElement = ActiveElm.ActiveLink
        Select Case MSLink.getAttribute("target")
            Case "view" : ShowOrderView(MSLink.getAttribute("href"))
            Case "json" : ShowHtmlView(MSLink.getAttribute("url"), Nothing)
            Case "track" : ShowOrderView(MSLink.getAttribute("href"))
            Case "tab" : BrowseTab.Navigate(MSLink.getAttribute("href"), "records")
            Case "browse"
                Dim Href As String = Convert.ToString(MSLink.getAttribute("href"))
                If IsBrowsableLink(Href) Then Process.Start(Href)
            Case "carrier" : If ViewMode < ViewModeEnum.Holding Then ShowAmendCarrier(ActiveRecord.ToArray)
        End Select
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' With Ctrl held, C and X both copy and A toggles the select-all box. Navigation keys are sent
    ''' to the scrollbar as WM_KEYDOWN, and focus moves there so later keys reach it directly.
    ''' </summary>
    Private Sub wbView_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles wbView.PreviewKeyDown
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.C, Keys.X : Copy()
                Case Keys.F : txFilter.Focus()
                Case Keys.A : cbAll.Checked = Not cbAll.Checked
                Case Else : CheckShortcutMenu(e)
            End Select
        Else
            Select Case e.KeyCode
                Case Keys.F1 : Me.OnHelpRequested(New HelpEventArgs(New Point(0, 0)))
                Case Keys.F5 : QueryReloadRecords()
                Case Keys.F6 : ShowHTMLSourceView(MSView.outerHTML)
                Case Keys.PageUp, Keys.PageDown,
                     Keys.End, Keys.Home, Keys.Up, Keys.Down
                    If Not vsBar.Focused Then
                        Interop.SendMessage(vsBar.Handle, WM_KEYDOWN, New IntPtr(CInt(e.KeyCode)), IntPtr.Zero)
                        vsBar.Focus()
                    End If
                Case Else : CheckShortcutMenu(e)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The header and view are resized only while the form is visible and rows are shown.
    ''' </summary>
    Private Sub wbView_Resize(sender As Object, e As EventArgs) Handles wbView.Resize
        If Me.Visible AndAlso MSView.Count > 0 Then
            SizeHeader(tlHeader, wbView.Document)
            GetHeaderWidth()
            ResizeView()
        End If
    End Sub

    Private Shared Function IsBrowsableLink(ByVal Href As String) As Boolean
        Dim Link As Uri = Nothing
        If String.IsNullOrEmpty(Href) OrElse Not Uri.TryCreate(Href, UriKind.Absolute, Link) Then Return False
        Return Link.Scheme = Uri.UriSchemeHttp OrElse Link.Scheme = Uri.UriSchemeHttps OrElse Link.Scheme = Uri.UriSchemeMailto
    End Function

    ''' <summary>
    ''' Mouse-wheel messages (WM_MOUSEWHEEL) are copied to the scrollbar so the wheel scrolls the
    ''' record list. The form still processes the message normally afterwards.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H20A Then Interop.SendMessage(vsBar.Handle, m.Msg, m.WParam, m.LParam)
        MyBase.WndProc(m)
    End Sub
#End Region

#Region " Recover Search "
    Public Sub RecoverSearch()
        'RECOVERS RECORDS DISPLAYED IN SEARCH VIEW
        On Error GoTo L0
        'RECOVER CURRENT RECORDS TO PREVENT DUPLICATES
        CreateOldFile(CurrFile, False)
        ' A current file that can't be read (ReadRecords logs why) would be written over with the
        ' recovered records alone.
        Dim CurrRecs() As RecordStruct = Nothing
        If Not ReadRecords(CurrFile, CurrRecs) AndAlso FileExists(CurrFile) Then Exit Sub
        'GET GUUIDS OF CURRENT RECORDS
        Dim AllGuids As New List(Of String)
        For Each Record As RecordStruct In CurrRecs
            AllGuids.AddRange(Record.Guids)
        Next
        'GET SEARCH RECORDS NOT CURRENTLY IN USE
        Dim NewRecs(-1) As RecordStruct
        ' A search record is skipped when its single Guid appears among any current record's
        ' Guids, since one current record can hold several.
        For Each ArchRec As RecordStruct In ArchData.Records
            If Not AllGuids.Contains(ArchRec.Guid) Then
                'RECOVER RECORD TO DOWNLOADED AND CLEAR SHIPPED AND PRINTED DATES
                With ArchRec
                    ' Recovered records are set to the Printed trail state with a print date ten
                    ' minutes after download, so a DownDate of 09:00 gives a PrintDate of 09:10.
                    ' Their ship date is cleared.
                    .Status.TrailState = TrailStateEnum.Printed
                    .Status.PrintDate = .Status.DownDate.AddMinutes(10)
                    .Status.ShipDate = Nothing
                    ' Index is taken before the add, so it equals the record's position within
                    ' NewRecs.
                    .Index = NewRecs.Count
                    NewRecs.Add(ArchRec)
                End With
            End If
        Next
        'SET THEIR INDEX AND ADD TO CURRENT LIST
        CurrRecs.Append(NewRecs)
        ' View indexes are set on the combined list before records are combined and indexed and
        ' then queued for sharing. The list is queued before it is written to CurrFile.
        SetViewIndex(CurrRecs)
        CombineAndIndexRecords(CurrRecs)
        ClientSharing.QueuePackingRecords(CurrRecs)
        If Not WriteRecords(CurrFile, CurrRecs) Then Exit Sub
        ' The completion message appears only after WriteRecords succeeds. Any error jumps to L0,
        ' where it is logged and the method ends without resuming.
        Msg.Show("Completed", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        Exit Sub
L0:
        WriteError("")
    End Sub
#End Region
End Class
