Imports mshtml
Imports System.ComponentModel
Imports GarteFen.Win32

''' <summary>
''' A record list drawn as table rows in a browser control. Only the rows that fit the viewport are
''' in the page; a separate scrollbar whose values are positions in Working decides which rows those
''' are.
''' </summary>
Friend Class RecViewCtl

  Event CheckChanged()
  Event FilterChanged()
  Event ItemChanged(Index As Integer)
  Event ItemClicked(Index As Integer)
  Event ViewClicked(Text As String, Index As Integer)
  Event KeyPreview(e As HtmlElementEventArgs)

  ''' <summary>
  ''' Picks which status states CanShow lets into Working; any value not handled there shows every
  ''' record.
  ''' </summary>
  Friend ViewMode As ViewModeEnum = ViewModeEnum.None
  ''' <summary>
  ''' The full record set. SelectRecord and SelectRecords index it by a record's own Index, so
  ''' Records(i).Index is expected to equal i.
  ''' </summary>
  Friend Records() As RecordStruct
  ''' <summary>
  ''' The rebuilt subset that is shown. Each copy's Index is its position here and its ViewIndex is
  ''' its position in Records.
  ''' </summary>
  Friend Working() As RecordStruct

  ''' <summary>
  ''' The element under the last mouse press. The click, double-click, tick and new-window handlers
  ''' read it afterwards.
  ''' </summary>
  Friend ActiveElm As IHTMLElement
  ''' <summary>
  ''' The number of records in Working after the last rebuild.
  ''' </summary>
  Friend Filtered As Integer

  Friend Editable As Boolean
  ''' <summary>
  ''' Flips the result of IsSelected, in both the checked-only and the filter modes.
  ''' </summary>
  Friend Inverted As Boolean
  ''' <summary>
  ''' When set, only ticked records pass IsSelected and the text filters are ignored.
  ''' </summary>
  Friend Checked As Boolean

  Private Filters As New List(Of RecViewMod.FilterStruct)

  Private MSDoc As HTMLDocument
  ''' <summary>
  ''' A scratch table outside the page. RowElement parses each row's markup in it before the row is
  ''' moved into MSView.
  ''' </summary>
  Private MSBase As mshtml.HTMLTable
  Private MSView As IHTMLElement
  ''' <summary>
  ''' The row now painted with the highlight colour, so the next press can give it back its normal
  ''' colour.
  ''' </summary>
  Private ActiveRow As HTMLTableRow

  Private ExtIndex As Integer
  Private Structure WorkingStruct
    Dim Index As Integer
    Dim ViewIndex As Integer
  End Structure

  ''' <summary>
  ''' Counts ticked records in Records. CInt(True) is -1, so subtracting it adds one per ticked
  ''' record: three ticked records give 3.
  ''' </summary>
  ReadOnly Property Selected As Integer
    Get
      For Each Rec In Records : Selected -= CInt(Rec.Selected) : Next
    End Get
  End Property

  ReadOnly Property SelectedIndex As Integer
    Get
      ' A Records index, not a Working position, because rows carry their Records index in
      ' oldindex.
      Return HighIndex
    End Get
  End Property

  ReadOnly Property SelectedText As String
    Get
      Return wbView.Document.DomDocument.selection.CreateRange.text
    End Get
  End Property

  ''' <summary>
  ''' Errors are suppressed here, so a failed insert or highlight leaves the list as it is. If the
  ''' appended row holds the highlighted record, it is repainted as the active row.
  ''' </summary>
  Private Sub AddRowEnd(Rec As RecordStruct)
    On Error Resume Next
    InsertElement(MSView, "beforeEnd", RowElement(Rec))
    If Rec.ViewIndex = HighIndex Then
      ActiveRow = LastChild(MSView)
      ActiveRow.style.background = Visual.HighColor
    End If
  End Sub

  ''' <summary>
  ''' Prepends a row for the upward scrolls. It re-highlights the row when it holds the highlighted
  ''' record.
  ''' </summary>
  Private Sub AddRowStart(Rec As RecordStruct)
    InsertElement(MSView, "afterBegin", RowElement(Rec))
    If Rec.ViewIndex = HighIndex Then
      ActiveRow = FirstChild(MSView)
      ActiveRow.style.background = Visual.HighColor
    End If
  End Sub

  Private Function CanEdit(Rec As RecordStruct) As Boolean
    ' Editing needs the control to be editable and the record's trail state to be below
    ' Gbl.EditUntil. The result switches the row link between "Edit" and "View".
    Return Editable AndAlso Rec.Status.TrailState < Gbl.EditUntil
  End Function

  Private Function CanShow(Status As StatusStruct) As Boolean
    Select Case ViewMode
      ' Ready and Holding share TrailState Ready and are split only by the Holding flag. Shipped
      ' and Updating are split the same way by the Updating flag.
      Case ViewModeEnum.Ready : Return Status.TrailState = TrailStateEnum.Ready _
                                   And Status.TrailFlags.NotSet(TrailFlagsEnum.Holding)
      Case ViewModeEnum.Errors : Return Status.TrailState = TrailStateEnum.Failed
      ' Collected itself is included and Shipped is excluded.
      Case ViewModeEnum.Processing : Return Status.TrailState >= TrailStateEnum.Collected And Status.TrailState < TrailStateEnum.Shipped
      Case ViewModeEnum.Shipped : Return Status.TrailState = TrailStateEnum.Shipped _
                                   And Status.TrailFlags.NotSet(TrailFlagsEnum.Updating)
      Case ViewModeEnum.Updating : Return Status.TrailState = TrailStateEnum.Shipped _
                                   And Status.TrailFlags.IsSet(TrailFlagsEnum.Updating)
      Case ViewModeEnum.Failed : Return Status.TrailState = TrailStateEnum.Complete _
                                                 And Status.TrailFlags.IsSet(TrailFlagsEnum.Failed)
      Case ViewModeEnum.Completed : Return Status.TrailState = TrailStateEnum.Complete
      Case ViewModeEnum.Holding : Return Status.TrailState = TrailStateEnum.Ready _
                                   And Status.TrailFlags.IsSet(TrailFlagsEnum.Holding)
      Case Else : Return True
    End Select
  End Function

  Private Sub cbAll_Click(sender As Object, e As EventArgs) Handles cbAll.Click
    SelectAllFiltered(cbAll.Checked)
  End Sub

  Public Sub ClearSelected()
    ' Unticks the header box as well as every record's flag.
    cbAll.Checked = False
    RecordMod.ClearSelected(Records)
  End Sub

  ''' <summary>
  ''' Builds Working from Records in order, keeping records that pass both the view-mode test and
  ''' IsSelected. For example, if only Records(2) and Records(5) pass, Working(0) has ViewIndex 2
  ''' and Working(1) has ViewIndex 5.
  ''' </summary>
  Private Sub GetWorking()
    Dim Index As Integer = -1
    ExtensionMod.Resize(Working, Records.Length, True)
    For Each Rec In Records
      If CanShow(Rec.Status) AndAlso IsSelected(Rec) Then
        Index += 1
        Rec.ViewIndex = Rec.Index
        Rec.Index = Index
        Working(Index) = Rec
      End If
    Next
    ExtensionMod.Resize(Working, Index, False)
  End Sub

  Private _HighIndex As Integer = -1
  Private Property HighIndex As Integer
    Get
      Return _HighIndex
    End Get
    Set(value As Integer)
      ' ItemChanged is raised before the new value is stored, so a handler that reads
      ' SelectedIndex still gets the old index.
      If value <> _HighIndex Then RaiseEvent ItemChanged(value)
      _HighIndex = value
    End Set
  End Property

  Private WithEvents HTBody As HtmlElement

  Private Sub HTBody_Click(sender As Object, e As HtmlElementEventArgs) Handles HTBody.Click
    ' ActiveElm was set by the mouse-down handler, which runs before the click.
    Select Case ActiveElm.tagName
      Case "INPUT" : TickChanged()
      Case "A"
        RaiseEvent ViewClicked(ActiveElm.innerText, HighIndex)
        ' Cancels the browser's own navigation, so the link only raises ViewClicked.
        e.ReturnValue = False
      Case Else : RaiseEvent ItemClicked(HighIndex)
    End Select
  End Sub

  Private Sub HTBody_DoubleClick(sender As Object, e As HtmlElementEventArgs) Handles HTBody.DoubleClick
    RaiseEvent ViewClicked(ActiveElm.innerText, HighIndex)
  End Sub

  Private Sub HTBody_KeyDown(sender As Object, e As HtmlElementEventArgs) Handles HTBody.KeyDown
    Select Case e.KeyPressedCode
      Case Keys.F1 : OnHelpRequested(New HelpEventArgs(New Point(0, 0)))
      ' PageUp To Home covers PageUp, PageDown, End and Home. These and the arrow keys are sent to
      ' the scrollbar as a key-down message so that it moves the rows, and then it takes the
      ' focus.
      Case Keys.PageUp To Keys.Home, Keys.Up, Keys.Down : If Not vsBar.Focused Then Interop.SendMessage(vsBar.Handle, WM_KEYDOWN, CType(e.KeyPressedCode, IntPtr), IntPtr.Zero) : vsBar.Focus()
      Case Else : RaiseEvent KeyPreview(e)
    End Select
  End Sub

  Private Sub HTBody_MouseDown(sender As Object, e As HtmlElementEventArgs) Handles HTBody.MouseDown
    ActiveElm = wbView.Document.Window.DomWindow.event.srcElement
    ' Gives the previous row its normal colour back, using the Working position held in its id.
    If ActiveRow IsNot Nothing Then ActiveRow.style.background = RowColor(ActiveRow.id)
    Dim HTElm As IHTMLElement = ActiveElm
    ' Climbs from the pressed element through its parents to the enclosing row named "selrow". A
    ' press outside any row ends here with no row highlighted.
    Do
      If HTElm Is Nothing Then Return
      HTElm = HTElm.parentElement
    Loop Until MSHTMLMod.Name(HTElm) = "selrow"
    ActiveRow = HTElm
    ActiveRow.style.background = Visual.HighColor
    ' Reads the row's Records index from oldindex, which raises ItemChanged when it differs.
    HighIndex = CInt(ActiveRow.getAttribute("oldindex", 0))
  End Sub

  Private Function IsSelected(Rec As RecordStruct) As Boolean
    If Checked Then
      Return Rec.Selected Xor Inverted
    Else
      Return RecViewMod.FilterRecord(Rec, Filters) Xor Inverted
    End If
  End Function

  Private Sub RecordView_ContextMenuStripChanged(sender As Object, e As EventArgs) Handles Me.ContextMenuStripChanged
    wbView.ContextMenuStrip = ContextMenuStrip
  End Sub

  Private Sub RecordView_Load(sender As Object, e As EventArgs) Handles Me.Load
    ' TopMargin is put into the page template before loading. The DOM handles are only taken once
    ' DocumentCompleted fires.
    LoadBrowser(wbView, My.Resources.ViewBase_html.Replace("[margin]", TopMargin))
    SizeHeader(tlHeader, wbView.Document)
  End Sub

  Private Sub ResetScroll()
    ' Any non-zero length counts as true. The first shown record is highlighted and the scrollbar
    ' spans positions 0 to the last index.
    If Working.Length Then
      HighIndex = Working(0).ViewIndex
      vsBar.Enabled = True
      vsBar.Maximum = UBound(Working)
      vsBar.Value = 0
    Else
      vsBar.Enabled = False
      ' An empty Working leaves nothing highlighted and the scrollbar disabled.
      HighIndex = -1
    End If
    Filtered = Working.Length
  End Sub

  ''' <summary>
  ''' Makes the rendered rows cover the viewport height plus the current scroll offset. Rows are
  ''' appended after the last row's Working position when short, and trailing rows are dropped while
  ''' the rest still cover it when too tall.
  ''' </summary>
  Private Sub ResizeView()
    Dim ViewHeight = wbView.Height + HTBody.ScrollTop
    If MSView.offsetHeight < ViewHeight Then
      Dim Index As Integer = ToInt(LastChild(MSView).id) + 1
      For i = Index To vsBar.Maximum
        If MSView.offsetHeight > ViewHeight Then Exit For
        AddRowEnd(Working(i))
      Next
    ElseIf MSView.offsetHeight > ViewHeight Then
      Do Until MSView.offsetHeight - LastChild(MSView).offsetHeight < ViewHeight
        RemoveNode(LastChild(MSView), True)
      Loop
    End If
    ' LargeChange tracks how many rows are rendered, so a page step matches one screen of rows.
    vsBar.LargeChange = Count(MSView)
  End Sub

  Private Function RowBase(Rec As RecordStruct) As String
    Dim sb As New System.Text.StringBuilder
    ' The row id and the checkbox id are the Working position, and oldindex is the Records index.
    ' The checkbox outline shows the trail colour.
    sb.AppendFormat("<tr name='selrow' style='background:{0}' id='{1}' oldindex='{2}'><td class=check><input name=check type=checkbox id='{1}' title='{3}' {4} style='outline:4px solid {5}'></td>",
                    RowColor(Rec.Index), Rec.Index, Rec.ViewIndex, Rec.Status.Title, If(Rec.Selected, "checked", ""), Rec.Status.TrailColor)
    sb.AppendFormat("<td><div class='pcl'>{0}</div><div name=delivery title='Delivery address'>{1}</div></td>", Rec.Grouping, HtmlText(Fmt.ShortAddress(Rec.Delivery.Address)))
    sb.AppendFormat("<td><div>{0}</div><div title='Buyer ID'>{1}</div><div title='Ship Method'>{2}</div><div title='Store'>{3}</div></td>",
                     Rec.ToLinks, HtmlText(Rec.BuyerID), HtmlText(Rec.ShipMethod), HtmlText(Rec.Store))
    sb.AppendFormat("<td>{0}<div class=tid title='Tracking ID' style='line-height:95%'>{1}</div></td>", Rec.DateList, Rec.CarrierLinks)
    sb.Append("<td style=padding:0>")
    For Each Item In Rec.Invoice.Items
      sb.AppendFormat("<div title='Product title'>{0} x {1} </div><div style=color:darkblue><span title='Item location'>{2}</span>" & ChrW(160) & ChrW(160) & "<span title='Item SKU'>{3}</span>" & ChrW(160) & ChrW(160) & "<span title='Item code'>{4}</span></div>",
                      Item.Quantity, HtmlText(Item.Local), HtmlText(Item.Location), HtmlText(Item.SKU), HtmlText(Item.Code))
    Next
    If Rec.Status.Parcels IsNot Nothing Then
      For Each Parcel In Rec.Status.Parcels
        sb.AppendFormat("<div class=ttop title='{0}'><span class=pcl style='padding-left:5px;border-left:4px solid {1}'>Parcel {2}</span> {3}<br>",
                        Parcel.Status.Title, Parcel.Status.TrailColor, Parcel.Status.ParcelID, CarrierLink(Parcel.Carrier))
        For Each Item In Parcel.Items
          sb.AppendFormat("{0} x {1}<br>", Item.Quantity, HtmlText(Item.Local))
        Next
        sb.Append("</div>")
      Next
    End If
    If Rec.Status.Message <> "OK" Then sb.AppendFormat("<div class=lerr>{0}</div>", HtmlText(Rec.Status.Message))
    sb.AppendFormat("</td><td class=tctr><a href='{0}'>{1}</a>", Rec.SaleURL, If(CanEdit(Rec), "Edit", "View"))
    ' The Errors link carries the Records index as its href.
    If Rec.Status.TrailState = TrailStateEnum.Failed Then sb.AppendFormat("<p><a href={0}>Errors</a>", Rec.ViewIndex)
    sb.Append("</td></tr>")
    Return sb.ToString
  End Function

  Private Shared Function HtmlText(Value As Object) As String
    ' Convert.ToString turns Nothing into an empty string, so missing values encode as empty text.
    Return System.Net.WebUtility.HtmlEncode(Convert.ToString(Value))
  End Function

  Private Function RowElement(Rec As RecordStruct) As IHTMLElement
    If Filters.Count Then
      ' With active filters, the markup goes through ShowFilter with the current filter list
      ' before parsing.
      MSBase.innerHTML = ShowFilter(RowBase(Rec), Filters)
    Else
      MSBase.innerHTML = RowBase(Rec)
    End If
    ' Each call overwrites the scratch table, so the element returned must be inserted before the
    ' next row is built.
    Return MSBase.all(1)
  End Function

  Private Function RowHtml(Rec As RecordStruct) As String
    Return RowElement(Rec).outerHTML
  End Function

  ''' <summary>
  ''' Value is a fraction of the viewport height: with 400 px, 0.15 scrolls 60 px. If the rendered
  ''' content below the scroll offset is already shorter than the viewport, nothing moves and the
  ''' last row's position is returned.
  ''' </summary>
  Private Function ScrollDown(Value As Decimal) As Integer
    If ViewHeight < wbView.Height Then Return ToInt(LastChild(MSView).id)
    Dim Scroll = CInt(wbView.Height * Value)
    Dim TargetHeight = wbView.Height + HTBody.ScrollTop + Scroll
    Dim Index = ToInt(LastChild(MSView).id) + 1
    For i = Index To vsBar.Maximum
      If MSView.offsetHeight > TargetHeight Then Exit For
      AddRowEnd(Working(i))
    Next
    ' Top rows that fit inside the total offset are removed and the remainder becomes the new
    ' ScrollTop. For example, 60 + 10 = 70, removing one 50 px row leaves ScrollTop 20.
    Scroll += HTBody.ScrollTop
    Do
      If Scroll - FirstChild(MSView).offsetHeight < 0 Then Exit Do
      Scroll -= FirstChild(MSView).offsetHeight
      RemoveNode(FirstChild(MSView), True)
    Loop
    HTBody.ScrollTop = Scroll
    ' The first rendered row's Working position becomes the scrollbar value.
    Return ToInt(FirstChild(MSView).id)
  End Function

  Private Function ScrollEnd() As Integer
    MSView.innerHTML = ""
    If Working.Length Then
      ' Fills from the last record backwards, prepending until the viewport is full. Aligning
      ' MSView's bottom edge then shows the final record at the bottom.
      For i = vsBar.Maximum To vsBar.Minimum Step -1
        If MSView.offsetHeight > wbView.Height then exit for
        AddRowStart(Working(i))
      Next
      MSView.scrollIntoView(False)
    End If
    Return vsBar.Maximum
  End Function

  Private Function ScrollStart() As Integer
    MSView.innerHTML = ""
    If Working.Length Then
      For i = 0 To vsBar.Maximum
        If MSView.offsetHeight > wbView.Height then exit for
        AddRowEnd(Working(i))
      Next
      vsBar.LargeChange = Count(MSView)
    End If
    Return 0
  End Function

  Private Function ScrollUp(Value As Decimal) As Integer
    ' Rows before the first rendered one are prepended and each one's height is taken off Scroll.
    ' Raising ScrollTop by the excess keeps the net move at Scroll px: 60 minus two 50 px rows is
    ' -40, so ScrollTop rises by 40.
    Dim Scroll = CInt(wbView.Height * Value)
    Dim ViewHeight = MSView.offsetHeight - HTBody.ScrollTop + Scroll
    Dim Index As Integer
    For Index = ToInt(FirstChild(MSView).id) - 1 To vsBar.Minimum Step -1
      If MSView.offsetHeight > ViewHeight Then Exit For
      AddRowStart(Working(Index))
      Scroll -= FirstChild(MSView).offsetHeight
    Next
    HTBody.ScrollTop -= Scroll
    ViewHeight = wbView.Height + HTBody.ScrollTop
    ' Drops trailing rows that start below the new visible bottom.
    Do Until LastChild(MSView).offsetTop <= ViewHeight
      RemoveNode(LastChild(MSView), True)
    Loop
    Return ToInt(FirstChild(MSView).id)
  End Function

  Public Sub ScrollView(Optional Start As Boolean = False)
    ' Clears the text and the filter list, so the rebuild uses only the view mode and the ticked
    ' or inverted settings.
    txFilter.Text = ""
    Filters.Clear()
    GetWorking()
    ResetScroll()
    If Start Then
      vsBar.Value = ScrollStart()
    Else
      ' Without Start, the last record is highlighted and the view jumps to the end.
      If Working.Length Then HighIndex = Working(UBound(Working)).ViewIndex
      vsBar.Value = ScrollEnd()
    End If
  End Sub

  Private Sub SelectAllFiltered(Check As Boolean)
    For Each Rec In Working
      SelectRecord(Rec.Index, Check)
    Next
    ShowCheckChange()
  End Sub

  Private Sub SelectRecord(Index As Integer, Checked As Boolean)
    ' Index is a Working position. The same flag is written into Records through ViewIndex so that
    ' both arrays agree.
    With Working(Index)
      .Selected = Checked
      Records(.ViewIndex).Selected = Checked
    End With
  End Sub

  Public Sub SelectRecords(Recs() As RecordStruct, Checked As Boolean)
    ' GuidIndex keys the given records by Guid. Matching Guids in both Records and Working get the
    ' new flag.
    Dim Index = GuidIndex(Recs)
    For Each Rec In Records
      If Index.ContainsKey(Rec.Guid) Then Records(Rec.Index).Selected = Checked
    Next
    For Each Rec In Working
      If Index.ContainsKey(Rec.Guid) Then Working(Rec.Index).Selected = Checked
    Next
    ShowCheckChange()
  End Sub

  Private Sub ShowCheckChange()
    ' Re-ticks only the rendered rows, finding each row's record through the Working position in
    ' its id.
    For Each Rec As IHTMLElement In MSView.children
      MSInput(Query(Rec, "input")).Checked = Working(ToInt(Rec.id)).Selected
    Next
    ShowCheckState()
    RaiseEvent CheckChanged()
  End Sub

  Private Sub ShowCheckState()
    Dim WorkSel As Integer
    For Each Rec In Working : WorkSel -= CInt(Rec.Selected) : Next
    ' This is a tri-state summary of Working: 0 ticked is Unchecked (also when Working is empty),
    ' 3 of 5 is Indeterminate, and 5 of 5 is Checked.
    Select Case WorkSel
      Case 0 : ' None
        cbAll.CheckState = CheckState.Unchecked
      Case Is < Working.Length
        cbAll.CheckState = CheckState.Indeterminate
      Case Else
        cbAll.CheckState = CheckState.Checked
    End Select
  End Sub

  Public Sub ShowRecords()
    tlHeader.BackColor = ViewColor(ViewMode)
    GetWorking()
    ResetScroll()
    ' Passing -1 renders from the scrollbar value, which ResetScroll has just set to 0.
    ShowWorking(-1)
  End Sub

  Public Sub ShowWorking(Optional Start As Integer = -1)
    ' Mono's WebBrowser has no engine: with no document there is no list to fill.
    If MSView Is Nothing Then Exit Sub
    ' -1 means render from the current scrollbar value. Rows are added from that position until
    ' they overflow the viewport.
    Start = If(Start = -1, vsBar.Value, Start)
    MSView.innerHTML = ""
    If Working.Length Then
      For i = Start To vsBar.Maximum
        If MSView.offsetHeight > wbView.Height then exit for
        AddRowEnd(Working(i))
      Next
      vsBar.LargeChange = Count(MSView)
    End If
  End Sub

  Private Sub TickChanged()
    ' The row id gives this row's Working position. It is stored afterwards as the anchor for the
    ' next Shift-click.
    Dim Index = ToInt(ActiveRow.id)
    Dim Checked = MSInput(ActiveElm).Checked
    ' With Shift held, every row between the anchor and this one takes this checkbox's state. An
    ' anchor of 3 and a click on 7 set rows 3 to 7. The anchor starts at 0.
    If My.Computer.Keyboard.ShiftKeyDown Then
      Dim First = ExtIndex, Last = Index
      If First > Last Then Swap(First, Last)
      For i = First To Last
        SelectRecord(i, Checked)
      Next
    Else
      SelectRecord(Index, Checked)
    End If
    ShowCheckChange()
    ExtIndex = Index
  End Sub

  Friend WithEvents txFilter As TSInputBox
  Private Sub txFilter_LostFocus(sender As Object, e As EventArgs) Handles txFilter.LostFocus
    ' Adds the typed text to the box's autocomplete list when focus leaves it.
    AutoAddWord(txFilter.Text, txFilter.AutoCompleteCustomSource)
  End Sub

  Private Sub txFilter_TypingStopped() Handles txFilter.TypingStopped
    ' Rebuilds the filter list from the typed text once typing pauses, then redraws from the first
    ' shown record.
    RecViewMod.CreateFilters(txFilter.Text, Filters)
    ShowRecords()
    RaiseEvent FilterChanged()
  End Sub

  Public Sub UpdateView()
    GetWorking()
    ' The range and count follow the new Working; the position and highlight stay.
    vsBar.Maximum = Math.Max(UBound(Working), 0)
    Filtered = Working.Length
    ShowWorking(-1)
  End Sub

  Private ReadOnly Property ViewHeight As Integer
    Get
      ' The rendered height below the current scroll offset.
      Return MSView.offsetHeight - HTBody.ScrollTop
    End Get
  End Property

  Private Sub vsBar_Scroll(sender As Object, e As ScrollEventArgs) Handles vsBar.Scroll
    Select Case e.Type
      ' Each step scrolls by pixels, and the value it reports is the first rendered row's Working
      ' position. Small steps scroll 15% of the viewport and large steps 85%.
      Case ScrollEventType.SmallIncrement : e.NewValue = ScrollDown(0.15D)
      Case ScrollEventType.LargeIncrement : e.NewValue = ScrollDown(0.85D)
      Case ScrollEventType.SmallDecrement : e.NewValue = ScrollUp(0.15D)
      Case ScrollEventType.LargeDecrement : e.NewValue = ScrollUp(0.85D)
      Case ScrollEventType.First : e.NewValue = ScrollStart()
      Case ScrollEventType.Last : e.NewValue = ScrollEnd()
      ' A thumb drag redraws from the dragged position instead of scrolling by pixels.
      Case ScrollEventType.ThumbTrack : ShowWorking(e.NewValue)
    End Select
    vsBar.LargeChange = Count(MSView)
  End Sub

  Private Sub wbView_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles wbView.DocumentCompleted
    ' These handles stay Nothing until the page has loaded. ShowWorking and the resize handler
    ' check MSView before using them.
    HTBody = wbView.Document.Body
    MSDoc = wbView.Document.DomDocument
    MSView = MSDoc.getElementById("records")
    ' The scratch table is created by the document but never added to it.
    MSBase = MSDoc.createElement("TABLE")
  End Sub

  Private Sub wbView_NewWindow(sender As Object, e As CancelEventArgs) Handles wbView.NewWindow
    ' The browser's own new window is cancelled. The href of the link around the pressed element
    ' opens in the order view.
    Dim Link = ActiveLink(ActiveElm)
    ShowOrderView(CObj(Link).getAttribute("href"))
    e.Cancel = True
  End Sub

  Private Sub wbView_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles wbView.PreviewKeyDown
    If e.Control Then
      Select Case e.KeyCode
        ' Ctrl+C and Ctrl+X both copy, because the list is not editable text.
        Case Keys.C, Keys.X : ExecCommand(wbView, "copy")
        Case Keys.F : txFilter.Focus()
        Case Keys.A : cbAll.Checked = Not cbAll.Checked
      End Select
    ElseIf e.KeyCode = Keys.F6 Then
      ' Shows the markup of the rows now rendered.
      ShowHTMLSourceView(MSView.outerHTML)
    Else
      OnPreviewKeyDown(e)
    End If
  End Sub

  Private Sub wbView_Resize(sender As Object, e As EventArgs) Handles wbView.Resize
    If MSView IsNot Nothing AndAlso Count(MSView) > 0 Then
      SizeHeader(tlHeader, wbView.Document)
      ResizeView()
    End If
  End Sub

  Protected Overrides Sub WndProc(ByRef m As Message)
    ' A message numbered 522 is also passed to the scrollbar before normal handling.
    If m.Msg = 522 Then Interop.SendMessage(vsBar.Handle, m.Msg, m.WParam, m.LParam)
    MyBase.WndProc(m)
  End Sub

End Class
