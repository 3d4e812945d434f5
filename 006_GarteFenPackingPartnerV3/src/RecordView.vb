' Shows a list of records as HTML table rows inside an embedded WebBrowser. It builds only as many
' rows as fit on screen and takes the list position from a separate WinForms scrollbar, vsBar.
' GetWorking filters Records into Working by view mode and by either the filter text or the
' selection flags. Each Working entry keeps its Working position in Index and its Records position
' in ViewIndex. Rows carry the Working position as id and the Records position as oldindex, so
' scrolling works in Working positions while HighIndex and the raised events use Records
' positions. Nothing here works until DocumentCompleted has cached the page body, the records
' element and the scratch table.
Imports mshtml
Imports System.Text

Friend Class RecordView

   Friend Event CheckChanged()
   Friend Event FilterChanged()
   ''' <summary>
   ''' Index is a Records position, taken from the clicked row's oldindex or from a Working entry's
   ''' ViewIndex, or -1 when nothing is shown.
   ''' </summary>
   Friend Event ItemChanged(Index As Integer)
   Friend Event ItemClicked(Index As Integer)
   ''' <summary>
   ''' Text is the inner text of the clicked element, such as a link's "Edit", "View", "Errors" or
   ''' sale ID label, and Index is the highlighted Records position.
   ''' </summary>
   Friend Event ViewClicked(Text As String, Index As Integer)
   Friend Event KeyPreview(e As HtmlElementEventArgs)

   ''' <summary>
   ''' Full record list, filled by the caller. GetWorking assumes each entry's Index equals its own
   ''' position here, because SelectRecord writes back through Records(.ViewIndex).
   ''' </summary>
   Friend Records() As RecordMod.RecordStruct
   ''' <summary>
   ''' Shown subset, rebuilt by GetWorking. Index is the position in this array and ViewIndex is the
   ''' position in Records.
   ''' </summary>
   Friend Working() As RecordMod.RecordStruct
   ''' <summary>
   ''' Element under the last mouse press. The click and double-click handlers read it, so a press
   ''' must come before them.
   ''' </summary>
   Friend ActiveElem As IHTMLElement
   Friend ViewMode As RecordMod.ViewModeEnum = RecordMod.ViewModeEnum.None
   ''' <summary>
   ''' Number of Working entries, set whenever Working is rebuilt.
   ''' </summary>
   Friend Filtered As Integer
   Friend Editable As Boolean
   Friend Inverted As Boolean
   ''' <summary>
   ''' When set, the view shows records by their Selected flag instead of by the filter text;
   ''' Inverted flips either test.
   ''' </summary>
   Friend Checked As Boolean
   Private Structure WorkingStruct
      Dim Index As Integer
      Dim ViewIndex As Integer
   End Structure

   Private Filters As New List(Of RecordViewMod.FilterStruct)
   ''' <summary>
   ''' MSBase is a detached table used only to parse row markup, and MSView is the page's "records"
   ''' element that holds the built rows. ActiveRow is the highlighted row. ExtIndex is the Working
   ''' position of the last ticked checkbox, which serves as the anchor for shift ranges.
   ''' </summary>
   Private MSBase As mshtml.HTMLTable, MSView As IHTMLElement, ActiveRow As HTMLTableRow, ExtIndex As Integer
   Private _HighIndex As Integer = -1

   ''' <summary>
   ''' Appends one row at the bottom. If the row's Records position is the highlighted one, it
   ''' becomes ActiveRow and is painted with the highlight color, so rebuilding the rows keeps the
   ''' highlight.
   ''' </summary>
   Private Sub AddRowEnd(ByVal Rec As RecordMod.RecordStruct)
      On Error Resume Next
      MSHTMLMod.InsertElement(MSView, "beforeEnd", RowElement(Rec))
      If Rec.ViewIndex = HighIndex Then
         ActiveRow = MSHTMLMod.LastChild(MSView)
         ActiveRow.style.background = Visual.HighColor
      End If

   End Sub

   Private Sub AddRowStart(ByVal Rec As RecordMod.RecordStruct)
      On Error Resume Next
      MSHTMLMod.InsertElement(MSView, "afterBegin", RowElement(Rec))
      If Rec.ViewIndex = HighIndex Then
         ActiveRow = MSHTMLMod.FirstChild(MSView)
         ActiveRow.style.background = Visual.HighColor
      End If
   End Sub

   ''' <summary>
   ''' Decides whether a row's action link reads "Edit" or "View".
   ''' </summary>
   Private Function CanEdit(ByVal Rec As RecordMod.RecordStruct) As Boolean
      Return Editable AndAlso Rec.Status.TrailState < Gbl.EditUntil
   End Function

   ''' <summary>
   ''' Case Else covers ViewModeEnum.None and any other mode, and shows every record. For example,
   ''' Processing accepts states from Printed through Shipped inclusive unless the Updating flag is
   ''' set.
   ''' </summary>
   Private Function CanShow(ByVal Status As RecordMod.StatusStruct) As Boolean
      Select Case ViewMode
         Case RecordMod.ViewModeEnum.Ready
            Return Status.TrailState = TrailMod.TrailStateEnum.Ready And NotSet(Status.TrailFlags, TrailMod.TrailFlagsEnum.Holding)
         Case RecordMod.ViewModeEnum.Errors
            Return Status.TrailState = TrailMod.TrailStateEnum.Failed
         Case RecordMod.ViewModeEnum.Processing
            Return Status.TrailState >= TrailMod.TrailStateEnum.Printed And Status.TrailState <= TrailMod.TrailStateEnum.Shipped And NotSet(Status.TrailFlags, TrailMod.TrailFlagsEnum.Updating)
         Case RecordMod.ViewModeEnum.Holding
            Return Status.TrailState = TrailMod.TrailStateEnum.Ready And IsSet(Status.TrailFlags, TrailMod.TrailFlagsEnum.Holding)
         Case RecordMod.ViewModeEnum.Updating
            Return Status.TrailState = TrailMod.TrailStateEnum.Shipped And IsSet(Status.TrailFlags, TrailMod.TrailFlagsEnum.Updating)
         Case RecordMod.ViewModeEnum.Failed
            Return Status.TrailState = TrailMod.TrailStateEnum.Complete And IsSet(Status.TrailFlags, TrailMod.TrailFlagsEnum.Failed)
         Case RecordMod.ViewModeEnum.Completed
            Return Status.TrailState = TrailMod.TrailStateEnum.Complete
         Case Else
            Return True
      End Select
   End Function

   Private Sub cbAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cbAll.Click
      SelectAllFiltered(cbAll.Checked)
   End Sub

   Friend Sub ClearSelected()
      cbAll.Checked = False
      RecordMod.ClearSelected(Records)
   End Sub

   Private Sub GetWorking()
      Dim Index As Integer = -1
      ' Sized to hold every record first, then cut back to the last filled position once the loop
      ' is done.
      ExtensionMod.Resize(Working, Records.Length, True)
      For Each Rec As RecordMod.RecordStruct In Records
         ' Index counts matches from -1, so the first shown record gets Working position 0 while
         ' its old Index moves into ViewIndex.
         If CanShow(Rec.Status) AndAlso IsSelected(Rec) Then
            Index += 1
            Rec.ViewIndex = Rec.Index
            Rec.Index = Index
            Working(Index) = Rec
         End If
      Next
      ExtensionMod.Resize(Working, Index, False)
   End Sub

   ''' <summary>
   ''' Stores a Records position, not a Working position.
   ''' </summary>
   Private Property HighIndex As Integer
      Get
         Return _HighIndex
      End Get
      Set(value As Integer)
         ' The event is raised before the new value is stored, so a handler that reads
         ' SelectedIndex still sees the old value. Setting the same value again raises nothing.
         If value <> _HighIndex Then RaiseEvent ItemChanged(value)
         _HighIndex = value
      End Set
   End Property

   Private WithEvents HTBody As HtmlElement

   Private Sub HTBody_Click(ByVal sender As Object, ByVal e As HtmlElementEventArgs) Handles HTBody.Click
      On Error Resume Next
      ' Runs after MouseDown has set ActiveElem and HighIndex. A checkbox updates the selection. A
      ' link raises ViewClicked and cancels the browser's navigation by setting ReturnValue to
      ' False. Anything else reports the row click.
      Select Case ActiveElem.tagName

         Case "INPUT"
            TickChanged()
         Case "A"
            RaiseEvent ViewClicked(ActiveElem.innerText, HighIndex)
            e.ReturnValue = False
         Case Else
            RaiseEvent ItemClicked(HighIndex)
      End Select

   End Sub

   Private Sub HTBody_DoubleClick(ByVal sender As Object, ByVal e As HtmlElementEventArgs) Handles HTBody.DoubleClick
      RaiseEvent ViewClicked(ActiveElem.innerText, HighIndex)
   End Sub

   Private Sub HTBody_KeyDown(ByVal sender As Object, ByVal e As HtmlElementEventArgs) Handles HTBody.KeyDown
      Select Case CType(e.KeyPressedCode, Keys)
         Case Keys.F1 'help
            Me.OnHelpRequested(New HelpEventArgs(New Point(0, 0)))
         ' PageUp through Home covers PageUp, PageDown, End and Home. These keys and Up/Down are
         ' sent to the scrollbar as a key-down message, and focus then moves to it so later keys
         ' reach it directly.
         Case Keys.PageUp To Keys.Home, Keys.Up, Keys.Down 'prior, next, end, home, up, down
            If Not vsBar.Focused Then
               SendMessage(vsBar.Handle, WM_KEYDOWN, CType(e.KeyPressedCode, IntPtr), IntPtr.Zero)
               vsBar.Focus()
            End If
         Case Else
            RaiseEvent KeyPreview(e)
      End Select
   End Sub

   Private Sub HTBody_MouseDown(ByVal sender As Object, ByVal e As HtmlElementEventArgs) Handles HTBody.MouseDown
      On Error Resume Next
      ActiveElem = wbView.Document.Window.DomWindow.[event].srcElement
      Dim El As IHTMLElement

      ' The old row gets its striped color back before the search, so a press outside any row
      ' leaves no row highlighted while HighIndex keeps its value.
      ActiveRow.style.background = MSHTMLMod.RowColor(ActiveRow.id)
      El = ActiveElem
      ' Climbs from the pressed element's parent toward the root until it meets a row named
      ' "selrow", and leaves if it runs out of parents.
      Do
         If El Is Nothing Then Exit Sub
         El = El.parentElement
      Loop Until MSHTMLMod.Name(El) = "selrow"

      ActiveRow = El
      ActiveRow.style.background = Visual.HighColor
      ' oldindex holds the Records position, so ItemChanged receives a Records index.
      HighIndex = ActiveRow.getAttribute("oldindex")
   End Sub

   Private Function IsSelected(ByVal Rec As RecordMod.RecordStruct) As Boolean
      ' For example, with Checked and Inverted both set, only unselected records are shown.
      If Checked Then
         Return Rec.Selected Xor Inverted
      Else
         Return RecordViewMod.FilterRecord(Rec, Filters) Xor Inverted
      End If
   End Function

   Private Sub ResetScroll()
      On Error Resume Next
      ' A nonzero length counts as True. The scrollbar range becomes 0 to the last Working
      ' position, and the first entry is highlighted. An empty list disables the bar and clears
      ' the highlight to -1.
      If Working.Length Then
         HighIndex = Working(0).ViewIndex
         vsBar.Enabled = True
         vsBar.Maximum = ExtensionMod.UBound(Working)
         vsBar.Value = 0
      Else
         vsBar.Enabled = False
         HighIndex = -1
      End If
      Filtered = Working.Length
   End Sub

   Private Sub ResizeView()
      On Error Resume Next

      ' Top is the bottom edge of the visible area, measured in content coordinates.
      Dim Index As Integer, Top As Integer = wbView.Height + HTBody.ScrollTop
      If MSView.offsetHeight < Top Then
         ' Rows missing below are appended from the Working position after the last built row
         ' until the content passes the visible bottom or Working runs out.
         Index = ToInt(MSHTMLMod.LastChild(MSView).id) + 1
         For Pos As Integer = Index To vsBar.Maximum
            If MSView.offsetHeight > Top Then Exit For
            AddRowEnd(Working(Pos))
         Next
      ElseIf MSView.offsetHeight > Top Then
         ' Removes the last row while it lies entirely below the visible bottom. For example, with
         ' Top 500, content 560 and a last row of 40, 520 is not below 500, so that row is
         ' removed. Then 520 - 40 = 480 is below 500, so the loop stops.
         Do Until MSView.offsetHeight - MSHTMLMod.LastChild(MSView).offsetHeight < Top
            RemoveNode(MSHTMLMod.LastChild(MSView), True)
         Loop
      End If

      ' The page size of the scrollbar follows the number of built rows, so the thumb reflects how
      ' much of the list is on screen.
      vsBar.LargeChange = Count(MSView)
   End Sub

   Friend ReadOnly Property Selected() As Integer
      Get
         ' A True Boolean converts to -1, so subtracting each Selected flag adds one for each
         ' selected record.
         For Each Rec As RecordMod.RecordStruct In Records : Selected -= Rec.Selected : Next
      End Get
   End Property

   Friend ReadOnly Property SelectedIndex() As Integer
      Get
         Return HighIndex
      End Get
   End Property

   Friend ReadOnly Property SelectedText() As String
      Get
         Return wbView.Document.DomDocument.selection.CreateRange.text
      End Get
   End Property

   Private Function RowBase(ByVal Rec As RecordMod.RecordStruct) As String
      On Error Resume Next

      Dim SB As New StringBuilder
      ' The row and its checkbox both take the Working position as id, which TickChanged and
      ' UpdateChecked use to index Working. oldindex keeps the Records position for MouseDown.
      SB.AppendFormat("<tr name='selrow' style='background:{0}' id='{1}' oldindex='{2}'><td class=check><input name=check type=checkbox id='{1}' title='{3}' {4} style='outline:4px solid {5}'></td>", MSHTMLMod.RowColor(Rec.Index), Rec.Index, Rec.ViewIndex, HtmlText(Rec.Status.Title), If(Rec.Selected, "checked", ""), Rec.Status.TrailColor)
      SB.AppendFormat("<td><div name=delivery title='Delivery address'>{0}</div></td>", HtmlText(Fmt.ShortAddress(Rec.Delivery.Address)))
      ' When SaleAlt is non-empty it is placed before the sale ID, separated by a space.
      SB.AppendFormat("<td><div><a title='Sale ID' href='{0}'>{1}</a></div><div title='Buyer ID'>{2}</div><div title='Ship Method'>{3}</div><div title='Store'>{4}</div></td>", HtmlText(Rec.SaleURL), HtmlText(If(Rec.SaleAlt > "", String.Format("{0} {1}", Rec.SaleAlt, Rec.SaleID), Rec.SaleID)), HtmlText(Rec.BuyerID), HtmlText(Rec.ShipMethod), HtmlText(Rec.Store))
      SB.AppendFormat("<td>{0}<div class=tid title='Tracking ID' style='line-height:95%'>{1}</div></td>", RecordMod.DateList(Rec), RecordMod.CarrierLinks(Rec.Carrier))
      SB.Append("<td style=padding:0>")
      For Each Item As RecordMod.ItemStruct In Rec.Invoice.Items
         SB.AppendFormat("<div title='Product title'>{0} x {1} </div><div style=color:darkblue><span title='Item location'>{2}</span>  <span title='Item SKU'>{3}</span>  <span title='Item code'>{4}</span></div>", HtmlText(Item.Quantity), HtmlText(Item.Local), HtmlText(Item.Location), HtmlText(Item.SKU), HtmlText(Item.Code))
      Next
      ' The status message is shown under the items unless it is exactly "OK".
      If Rec.Status.Message <> "OK" Then SB.AppendFormat("<div class=lerr>{0}</div>", HtmlText(Rec.Status.Message))
      SB.AppendFormat("</td><td class=tctr><a href='{0}'>{1}</a>", HtmlText(Rec.SaleURL), If(CanEdit(Rec), "Edit", "View"))
      ' The Errors link's target is the record's Records position, and its text "Errors" reaches
      ' handlers through ViewClicked.
      If Rec.Status.TrailState = TrailMod.TrailStateEnum.Failed Then SB.AppendFormat("<p><a href={0}>Errors</a>", Rec.ViewIndex)
      SB.Append("</td></tr>")
      Return SB.ToString
   End Function

   Private Shared Function HtmlText(ByVal Value As Object) As String
      ' Convert.ToString turns Nothing into an empty string, so missing fields render as blank
      ' rather than failing.
      Return System.Net.WebUtility.HtmlEncode(Convert.ToString(Value))
   End Function

   Private Function RowElement(ByVal Rec As RecordMod.RecordStruct) As IHTMLElement
      On Error Resume Next

      If Filters.Count Then
         ' The markup is parsed inside the detached table created on document load, and the
         ' element at position 1 of its all collection is returned for insertion into MSView.
         MSBase.innerHTML = RowBase(Rec)
      Else
         MSBase.innerHTML = RowBase(Rec)
      End If
      Return MSBase.all(1)
   End Function

   Private Function RowHtml(ByVal Rec As RecordMod.RecordStruct) As String
      Return RowElement(Rec).outerHTML
   End Function

   ''' <summary>
   ''' Value is a fraction of the viewport height to scroll. The result is the Working position of
   ''' the first built row, which becomes the new scrollbar value.
   ''' </summary>
   Private Function ScrollDown(ByVal Value As Decimal) As Integer
      On Error Resume Next
      ' When the content below the scroll offset is shorter than the viewport, the end is already
      ' in view, so nothing moves.
      If ViewHeight < wbView.Height Then Return ToInt(MSHTMLMod.LastChild(MSView).id)

      Dim Height As Integer = CInt(wbView.Height * Value)
      Dim Top As Integer = wbView.Height + HTBody.ScrollTop + Height
      Dim Index As Integer = ToInt(MSHTMLMod.LastChild(MSView).id) + 1
      For Pos As Integer = Index To vsBar.Maximum
         If MSView.offsetHeight > Top Then Exit For
         AddRowEnd(Working(Pos))
      Next

      ' Height becomes the target scroll offset. Leading rows that fit entirely above it are
      ' removed and their heights subtracted. For example, with viewport 400 and Value 0.15,
      ' Height is 60; adding ScrollTop 30 gives 90. A first row of 50 is removed, leaving 40, and
      ' a next row of 50 stays, so ScrollTop becomes 40.
      Height += HTBody.ScrollTop
      Do
         If Height - MSHTMLMod.FirstChild(MSView).offsetHeight < 0 Then Exit Do
         Height -= MSHTMLMod.FirstChild(MSView).offsetHeight
         RemoveNode(MSHTMLMod.FirstChild(MSView), True)
      Loop

      HTBody.ScrollTop = Height

      Return ToInt(MSHTMLMod.FirstChild(MSView).id)
   End Function

   Private Function ScrollEnd() As Integer
      On Error Resume Next

      ' Rebuilds from the last Working entry backward until the rows overfill the viewport, then
      ' aligns the table's bottom with the viewport's bottom.
      MSView.innerHTML = ""
      For Index As Integer = vsBar.Maximum To vsBar.Minimum Step -1
         If MSView.offsetHeight > wbView.Height Then Exit For
         AddRowStart(Working(Index))
      Next

      MSView.scrollIntoView(False)
      Return vsBar.Maximum

   End Function

   Private Function ScrollStart() As Integer
      On Error Resume Next

      MSView.innerHTML = ""
      If Working.Length Then
         ' Rows are added from the top until the content is taller than the viewport, so one
         ' partly hidden row is usually built.
         For Index As Integer = 0 To vsBar.Maximum
            If MSView.offsetHeight > wbView.Height Then Exit For
            AddRowEnd(Working(Index))
         Next
         vsBar.LargeChange = Count(MSView)
      End If

      Return 0

   End Function

   Private Function ScrollUp(ByVal Value As Decimal) As Integer
      On Error Resume Next

      ' Each prepended row's height is taken from Height, and ScrollTop is then reduced by what is
      ' left, so the view ends up exactly Height higher in the content. For example, from
      ' ScrollTop 0 with Height 60, adding two rows of 50 leaves -40, and ScrollTop becomes 40.
      Dim Height As Integer = CInt(wbView.Height * Value)
      Dim Bottom As Integer = MSView.offsetHeight - HTBody.ScrollTop + Height
      Dim Top As Integer = ToInt(MSHTMLMod.FirstChild(MSView).id) - 1
      For Index As Integer = Top To vsBar.Minimum Step -1
         If MSView.offsetHeight > Bottom Then Exit For
         AddRowStart(Working(Index))
         Height -= MSHTMLMod.FirstChild(MSView).offsetHeight
      Next
      HTBody.ScrollTop -= Height

      Bottom = wbView.Height + HTBody.ScrollTop
      ' Trailing rows whose top lies below the new visible bottom are removed.
      Do While MSHTMLMod.LastChild(MSView).offsetTop > Bottom
         RemoveNode(MSHTMLMod.LastChild(MSView), True)
      Loop

      Return ToInt(MSHTMLMod.FirstChild(MSView).id)
   End Function

   Friend Sub ScrollView(Optional ByVal Start As Boolean = False)
      ' Clearing the filter text and Filters here means a full view always starts unfiltered.
      txFilter.Text = ""
      Filters.Clear()
      GetWorking()
      ResetScroll()

      If Start Then
         vsBar.Value = ScrollStart()
      Else
         ' This is set before ScrollEnd builds the rows, so that the last shown record's row gets
         ' the highlight.
         If Working.Length Then HighIndex = Working(ExtensionMod.UBound(Working)).ViewIndex
         vsBar.Value = ScrollEnd()
      End If

   End Sub

   Private Sub SelectAllFiltered(ByVal Check As Boolean)
      On Error Resume Next

      ' Every Working entry is set, including rows that are not built. UpdateChecked then
      ' refreshes only the checkboxes that are on screen.
      For Each Rec As RecordMod.RecordStruct In Working : SelectRecord(Rec.Index, Check) : Next
      UpdateChecked()
      RaiseEvent CheckChanged()
   End Sub

   Private Sub SelectRecord(ByVal Index As Integer, ByVal Checked As Boolean)
      ' Index is a Working position. The flag is written to both arrays so that Working and
      ' Records stay in agreement.
      With Working(Index)
         .Selected = Checked
         Records(.ViewIndex).Selected = Checked
      End With
   End Sub

   ''' <summary>
   ''' The shown rows' selection count is compared with their number. For example, 2 selected
   ''' out of 5 shown gives Indeterminate.
   ''' </summary>
   Private Sub ShowCheckState()
      Dim WorkSel As Integer
      ' Subtracting each flag counts the selected entries, since True converts to -1.
      For Each Rec As RecordMod.RecordStruct In Working : WorkSel -= Rec.Selected : Next
      Select Case WorkSel
         Case 0
            cbAll.CheckState = CheckState.Unchecked
         Case Is < Working.Length
            cbAll.CheckState = CheckState.Indeterminate
         Case Else
            cbAll.CheckState = CheckState.Checked
      End Select

      RaiseEvent CheckChanged()

   End Sub

   Friend Sub ShowRecords()
      ' Unlike UpdateView, this returns the view to the first shown record and highlights it.
      tlHeader.BackColor = RecordMod.ViewColor(ViewMode)
      GetWorking()
      ResetScroll()
      ShowWorking()
   End Sub

   Private Sub ShowWorking(Optional ByVal Start As Integer = -1)
      On Error Resume Next

      ' -1 means the current scrollbar value. ThumbTrack passes the thumb's position instead.
      Start = If(Start = -1, vsBar.Value, Start)

      MSView.innerHTML = ""
      If Working.Length Then
         For Index As Integer = Start To vsBar.Maximum
            If MSView.offsetHeight > wbView.Height Then Exit For
            AddRowEnd(Working(Index))
         Next
         vsBar.LargeChange = Count(MSView)
      End If

   End Sub

   Private Sub TickChanged()

      ' The row id is its Working position. The checkbox already shows its new state when the
      ' click arrives.
      Dim Index As Integer = ToInt(ActiveRow.id)
      Dim Check As Boolean = MSInput(ActiveElem).checked

      If My.Computer.Keyboard.ShiftKeyDown Then
         ' With Shift held, every Working position between the previous tick and this one,
         ' inclusive, takes this checkbox's state. For example, a previous tick at 2 and a
         ' shift-tick at 5 set positions 2 through 5.
         Dim A As Integer = ExtIndex, B As Integer = Index
         If A > B Then Swap(A, B)
         For Pos As Integer = A To B : SelectRecord(Pos, Check) : Next
         UpdateChecked()
      Else
         SelectRecord(Index, Check)
      End If

      ShowCheckState()
      ' This becomes the anchor for the next shift range.
      ExtIndex = Index
   End Sub

   Private Sub txFilter_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txFilter.LostFocus
      AutoAddWord(txFilter.Text, txFilter.AutoCompleteCustomSource)
   End Sub

   Private Sub txFilter_TypingStopped() Handles txFilter.TypingStopped
      ' Rebuilds Filters from the typed text, then reshows from the top with the first match
      ' highlighted.
      RecordViewMod.CreateFilters(txFilter.Text, Filters)
      ShowRecords()
      RaiseEvent FilterChanged()
   End Sub

   Private Sub UpdateChecked()
      Dim Index As Integer
      For Each El As IHTMLElement In MSView.children
         Index = ToInt(El.id)
         ' Each built row's id indexes Working, so only the rows on screen are refreshed.
         MSInput(Query(El, "input")).checked = Working(Index).Selected
      Next
   End Sub

   Friend Sub UpdateView()
      GetWorking()
      ' The range and count follow the new Working; the position and highlight stay.
      vsBar.Maximum = Math.Max(ExtensionMod.UBound(Working), 0)
      Filtered = Working.Length
      ShowWorking()
   End Sub

   Private ReadOnly Property ViewHeight() As Integer
      Get
         ' This is the content height from the top of the viewport down. A value below the
         ' viewport height means the last built row is visible.
         Return MSView.offsetHeight - HTBody.ScrollTop
      End Get
   End Property

   Private Sub vsBar_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles vsBar.Scroll
      On Error Resume Next
      Select Case e.Type

         ' Small steps scroll by 15% of the viewport and large steps by 85%. Each helper returns
         ' the first built Working position as the scrollbar's new value. Types not listed keep
         ' the value the scrollbar proposed.
         Case ScrollEventType.SmallIncrement : e.NewValue = ScrollDown(0.15D)
         Case ScrollEventType.LargeIncrement : e.NewValue = ScrollDown(0.85D)
         Case ScrollEventType.SmallDecrement : e.NewValue = ScrollUp(0.15D)
         Case ScrollEventType.LargeDecrement : e.NewValue = ScrollUp(0.85D)
         Case ScrollEventType.First : e.NewValue = ScrollStart()
         Case ScrollEventType.Last : e.NewValue = ScrollEnd()
         Case ScrollEventType.ThumbTrack : ShowWorking(e.NewValue)

      End Select

      vsBar.LargeChange = Count(MSView)

   End Sub

   Private Sub wbView_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wbView.DocumentCompleted
      HTBody = wbView.Document.Body
      ' These three are cached once the page has loaded. Every row and scroll routine depends on
      ' them.
      MSView = wbView.Document.GetElementById("records").DomElement
      MSBase = wbView.Document.DomDocument.createElement("TABLE")
   End Sub

   Private Sub wbView_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs) Handles wbView.PreviewKeyDown
      If e.KeyCode = Keys.F6 Then
         ShowHTMLSourceView(MSView.outerHTML)
      Else
         Me.OnPreviewKeyDown(e)
      End If
   End Sub

   Private Sub wbView_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles wbView.Resize
      ' Nothing is resized until rows have been built and the control is visible.
      If Visible AndAlso Count(MSView) > 0 Then
         SizeHeader(tlHeader, wbView.Document)
         ResizeView()
      End If
   End Sub

   Protected Overrides Sub WndProc(ByRef m As Message)
      ' &H20A, the Windows mouse-wheel message, is passed to the scrollbar so the wheel scrolls
      ' the records, and it is still handled normally afterward.
      If m.Msg = &H20A Then
         SendMessage(vsBar.Handle, m.Msg, m.WParam, m.LParam)
      End If
      MyBase.WndProc(m)
   End Sub

   Private Sub RecordView_ContextMenuStripChanged(sender As Object, e As EventArgs) Handles Me.ContextMenuStripChanged
      ' The browser is given the control's menu so right-clicking inside the page shows it.
      wbView.ContextMenuStrip = Me.ContextMenuStrip
   End Sub

   Private Sub RecordView_Load(sender As Object, e As EventArgs) Handles Me.Load
      ' The page's "[margin]" placeholder is replaced with TopMargin before the page is loaded
      ' into the browser.
      LoadBrowser(wbView, My.Resources.ViewBase_html.Replace("[margin]", TopMargin))
      SizeHeader(tlHeader, wbView.Document)
   End Sub
End Class
