Imports GarteFen.PackingPartnerV3.Addressing
Imports GarteFen.PackingPartnerV3.GridView
Imports mshtml
Imports GarteFen.PackingPartnerV3.HtmlDoc

Partial Public Class RecordFrm : Inherits TabForm

Private ReadOnly Property CustomsRecords As RecordMod.RecordStruct()
  Get
    '========
    'Return the records that need forms processed for customs purposes

    Dim Result As New List(Of RecordMod.RecordStruct)

    For Each Rec As RecordMod.RecordStruct In Me(False)

      '---------------------------------------------------------------------------
      'Only include records that need to have customs documents generated

      If CarrierMod.IsCustomsNeeded(Rec) Then

        '---------------------------------------------------------------------------
        'Set the weight of each item to be the actual weights of the parcel that it
        'is in.

        Dim Weight As Decimal = Rec.ItemWeight

        For Each Item As RecordMod.ItemStruct In Rec.Invoice.Items
          ' The write goes through the indexer at Item.Index, so Index must equal the item's
          ' position in Items. For example, an ItemWeight of 0.5 with Quantity 3 gives 1.5.
          Rec.Invoice.Items(Item.Index).Weight = Weight * Item.Quantity
        Next

        ' Indexes are renumbered from 0 within the result, so each record's Index is its position
        ' in the returned array.
        Rec.Index = Result.Count

        Result.Add(Rec)
      End If
    Next

    Return Result.ToArray
    '---------------------------------------------------------------------------
  End Get
End Property

Private ReadOnly Property DemandMenuEnabled As Boolean
  Get
    '========
    'The demand label features

    Return (ViewMode < ViewModeEnum.Printed) AndAlso
       DemandLabel.DemandLabels.Active
    '========
  End Get
End Property

Private Function DlgAfterPrint() As DlgAfterPrintEnum
  '========
  'Ask the person if they want records marked after printing

  Dim afterPrint As String = Ini.Str("Options", "AfterPrint", "Printed")

  ' In picking or packing mode, records are always marked printed, whatever the ini says.
  If Gbl.Picking Or Gbl.Packing Then afterPrint = "Printed"

  Select Case afterPrint

  Case "Printed"

    If CanMark(ViewModeEnum.Printed) Then Return DlgAfterPrintEnum.Printed

  Case "Shipped"
    'Ini data may not match settings dialog

    If CanMark(ViewModeEnum.Shipped) Then Return DlgAfterPrintEnum.Shipped

  Case Else

    If CanMark(ViewModeEnum.Printed) Then

      ' Button1 means printed and Button2 shipped. Cancel or closing the box falls through to the
      ' default return.
      Select Case _
        Msg.Show("Mark records as printed or shipped?", "", "Printed|Shipped|Cancel",
        ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")

      Case ExtMsgBox.MsgResult.Button1 : Return DlgAfterPrintEnum.Printed

      Case ExtMsgBox.MsgResult.Button2 : Return DlgAfterPrintEnum.Shipped

      End Select
    ElseIf CanMark(ViewModeEnum.Shipped) Then
      Return DlgAfterPrintEnum.Shipped
    End If

  End Select

 'No action
  Return Nothing
  '========
End Function

Private Sub EditTagging(Name As String)
  '========
  'Edit record tagging rules

  If Not StartAction() Then Exit Sub

  Select Case Name

  Case "Edit Record Tags"

    If RecordTags.EditRecordTags Then RefreshFilterView(True)

  Case "Edit Tagging Rules"

    If RecordTags.EditTaggingRules Then ReapplyTaggingRules()

  End Select

  ' FinishAction runs whichever tagging choice was made, matching the StartAction above.
  FinishAction()
  '========
End Sub

Private Sub EnablePackingCheck(Force As Boolean)
  '========

  If Gbl.Picking Or Gbl.Packing Then
    If Force Then
      ' Force runs the check at once. Otherwise the timer starts it.
      StartPackingCheck()
    Else
      tCheck.Enabled = True
    End If
  End If

  '========
End Sub

Private Sub EnablePackMenu(State As Boolean)
  '========
  'Enable packing menu settings

  For Each mnItem As ToolStripMenuItem In btPacking.DropDownItems.OfType(Of ToolStripMenuItem)

  Select Case True

  ' Exit For stops at the options item, so that item and every item after it keep their current
  ' state. Menu order matters here.
  Case mnItem Is mnPackOptions : Exit For

  Case Else : mnItem.Enabled = State

  End Select

  Next
  '========
End Sub

Private Sub EnablePrintMenu(State As Boolean)
  '========
  'Enable printing menu settings

  For Each mnItem As ToolStripMenuItem In btPrinting.DropDownItems.OfType(Of ToolStripMenuItem)
    ' Only the options item is skipped. Every other printing item follows State.
    If mnItem IsNot mnPrintOptions Then mnItem.Enabled = State
  Next
  '========
End Sub

Private Sub EnableRecordMenu(State As Boolean)
  '========
  'Enable records menu settings

  For Each mnItem As ToolStripMenuItem In btRecords.DropDownItems.OfType(Of ToolStripMenuItem)
    ' Import is skipped so that it stays available whatever the state.
    If mnItem IsNot mnImport Then mnItem.Enabled = State
  Next
  '========
End Sub

Private Sub EnableShipMenu(State As Boolean)
  '========
  'Enable shipment menu settings

  For Each mnItem As ToolStripMenuItem In btShipping.DropDownItems.OfType(Of ToolStripMenuItem)

  Select Case True

  ' Exit For leaves the shipper editor and every item after it untouched. Menu order matters here.
  Case mnItem Is mnEditShipper : Exit For

  Case Else : mnItem.Enabled = State

  End Select

  Next
  '========
End Sub

Friend Sub EndAction()
  '========
  'Finish processing an action

  FinishAction()
  '========
End Sub

Private Function EnumCarrier(ByRef Record As RecordMod.RecordStruct, Row As IHTMLTableRow) As Boolean
  '========
  'Get carrier data.  Used to avoid generating carrier details incorrectly
  'if user has set them manually.  Instead if they want it automatically generated,
  'they should clear the fields, and regenerate them

  GetCarrierFields(Record.Carrier, Row)
  '========

  Return Record.Carrier.Export = ""

End Function

Private Function EnumClient(ByRef Record As RecordMod.RecordStruct, Row As HTMLTableRow) As Boolean
  '========
  'Get client shipment reference number

  Record.Status.Packing.SendNote = Row.children(5).all(0).value

  EnumPacking(Record)

  ' Return Nothing gives False.
  Return Nothing
  '========
End Function

Private Function EnumHold(ByRef Record As RecordMod.RecordStruct, Row As HTMLTableRow) As Boolean
  '========
  'Process matching hold rules

  [Set](Record.Status.TrailFlags, TrailFlagsEnum.Holding)

  ' The name of the hold rule that matched is stored with the hold flag.
  Record.Status.HoldName = HoldData.EnumName

  Return Nothing
  '========
End Function

Private Sub EnumPacking(ByRef Record As RecordMod.RecordStruct)
  '========
  'Set the packing status

  If Gbl.Picking Then
    Record.Status.Packing.Status = PackingStateEnum.Picking
  ElseIf Gbl.Packing Then
    Record.Status.Packing.Status = PackingStateEnum.Packing
  Else
    Record.Status.Packing.Status = PackingStateEnum.None
  End If

  Record.Status.Packing.FromNote = ""
  '========
End Sub

Private Function EnumPrinted(ByRef Record As RecordMod.RecordStruct, Row As HTMLTableRow) As Boolean
'========
'Record printing dates
  If (Record.Status.TrailState < TrailMod.TrailStateEnum.Printed) Then
    Record.Status.TrailState  = TrailMod.TrailStateEnum.Printed
    Record.Status.TrailDate = DateNow
    End If
  Record.Status.PrintDate = DateNow

  EnumPacking(Record)

  Return Nothing
'========
End Function

Private Function EnumRelease(ByRef Record As RecordMod.RecordStruct, Row As HTMLTableRow) As Boolean
  '========
  'Clear the holding status

  UnSet(Record.Status.TrailFlags, TrailFlagsEnum.Holding)
  ' Clearing the hold name along with the flag leaves no stale hold rule on the record.
  Record.Status.HoldName = ""

  Return Nothing
  '========
End Function

Friend Function EnumReprint(ByRef Record As RecordMod.RecordStruct, Row As HTMLTableRow) As Boolean
  '========
  'Enumerate and reset records to be re-printed
  '========

  ResetStatus(Record.Status, ViewMode = ViewModeEnum.Search)

  ' Clearing Saved marks the carrier data as needing to be saved again.
  Record.Carrier.Saved = False

  Return Nothing
  '========
End Function

Friend Function EnumResend(ByRef Record As RecordMod.RecordStruct, Row As HTMLTableRow) As Boolean
  '========
  'The resend status to be re-printed
  '========

  ResetStatus(Record.Status, ViewMode = ViewModeEnum.Search)

  ' Each resend raises the count. Label and track number are cleared so new ones are produced.
  Record.Status.SendCount += 1

  Record.Carrier.Label = ""
  Record.Carrier.TrackNo = ""

  Record.Carrier.Saved = False

  LookupMod.AddLookupToRecord(Record, True)

  Return Nothing
  '========
End Function

Private Function EnumShipped(ByRef Record As RecordMod.RecordStruct, Row As HTMLTableRow) As Boolean
  '========
  'Process shipped data from the row...

  If (Record.Status.TrailState < TrailMod.TrailStateEnum.Shipped) Then
    Record.Status.ShipDate = DateNow

    Record.Status.TrailDate = DateNow

    If IsComplete(Record) Then
      Record.Status.UpdateDate = DateNow
      Record.Status.TrailState  = TrailMod.TrailStateEnum.Complete
    Else
      Record.Status.TrailState  = TrailMod.TrailStateEnum.Shipped
      End If

    Record.Status.Packing.Status = PackingStateEnum.None
  End If

  ' This depends on the cell layout: column 4 holds carrier name, method and track number at child
  ' positions 1, 2 and 4.
  With Row.children(4)

  Record.Carrier.Name = .All(1).InnerText

  Record.Carrier.Method = .All(2).InnerText

  Record.Carrier.TrackNo = .All(4).value

  End With

  Return Nothing
  '========
End Function

Private Sub EnumUpload(ByRef Record As RecordMod.RecordStruct, Row As HTMLTableRow)
  '========
  'Record the actual imported weight

  Record.Carrier.Weight = Row.children(5).All(0).value
  '========
End Sub

Private Sub ExtendSelected()
  '========
  'Extend the tick to all records between record clicked and the last record
  'ticked after this one

  Dim Index As Integer = CInt(ActiveRow.id)
  Dim Status As Boolean = MSInput(ActiveElm).checked

  If CanExtend(Index) Then

    Dim Cnt As Integer = ExtIndex

    ' Swapping makes the loop run upward whether the range was clicked from above or below.
    If Cnt > Index Then Swap(Cnt, Index)

    For J As Integer = Cnt To Index : SelectRecord(J, Status) : Next

    If Status Then
      ' The range count excludes the anchor record, counted by its own click. For example, a
      ' range of 3 to 7 holds 5 records: ticking adds 4 and unticking subtracts 4.
      CheckCount += (Index - Cnt)
    Else
      CheckCount -= (Index - Cnt)
    End If

    RefreshViewRows()

  Else
    'No extend, just tick this one

    SelectRecord(Index, Status)

    ' Each single click moves the count by exactly one.
    CheckCount += If(Status, 1, -1)

  End If

  ShowCheckCount()

  ' The clicked record becomes the anchor for the next extended tick.
  ExtIndex = Index
  '========
End Sub

Friend Sub ExtractCarrierPDF(File As String)
  '========

  'Get file of labels for unshipped jobs
  Dim Extract As New LabelExtractCls

  Extract.Records = GetRecords(CurrData.Records, TrailStateEnum.Shipped, True)

  Extract.FileName = File

  If Extract.ExtractPDFLabels Then

    ConfirmCarrierLabel(Extract.Records)
  ElseIf Not Extract.NoFeature Then

    Prg.Reset()

    Msg.Show("There are no labels that match any unshipped records", "", "",
      ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
  End If

  Extract = Nothing
  '========
End Sub

Private Sub FileAsync_ReadComplete() Handles FileAsync.ReadComplete
  '========

  Enabled = True

  ' Passing False starts the timer rather than forcing an immediate check.
  EnablePackingCheck(False)

  SetViewData(CurrData)

  ChangeView(CurrData.ViewMode)

  ' Labels are deleted in the background once the view has been rebuilt from the loaded data.
  BGDeleteUsedLabels(CurrentRecords(TrailMod.TrailStateEnum.Shipped, True, True))

  MainFrm.NotifyTabLoaded()
  '========
End Sub

Private Sub FileAsync_ReadFiles() Handles FileAsync.ReadFiles
  '========

  'NB: Delayed loading of this
  LoadRecordView()

  ' The view is loaded first, and shipped records are removed afterwards.
  RemoveShippedRecords()
  '========
End Sub

Private Sub FileAsync_ReadStart() Handles FileAsync.ReadStart
  '========
  'Lock certain menu during files reading

  Enabled = False
  '========
End Sub

Private Sub FileAsync_WriteComplete() Handles FileAsync.WriteComplete
  '========
  'Culminates asynchronously in file write

  WriteState("Records.Write_Complete", "")
  '========
End Sub

Private Sub FileAsync_WriteFiles() Handles FileAsync.WriteFiles
  '========

  WriteRecords(CurrFile, CurrData.Records)
  '========
End Sub

Public ReadOnly Property FilteredRecords As RecordMod.RecordStruct()
  Get
    FilteredRecords = GetRecords(FilterRecs, TrailStateEnum.All, True)
  End Get
End Property

Public Property FilterText As String
  Get
    '========

    Return txFilter.Text
    '========
  End Get
  Set(value As String)
    '========

    txFilter.Focus()
    ' Focus is moved to the filter box before its text is set.
    txFilter.Text = value
    '========
  End Set
End Property

Friend Sub FinishAction()
  '========
  'Action processing has finished

  Prg.Finish

  FolderSync.EnableFolderSync()

  MainFrm.StatusGlobal = ""
  Working = False
  '========
End Sub

Private Sub GetActiveRow()
  '========

  Dim Elm As IHTMLElement = ActiveElm

  ' The loop steps to the parent before testing the name, so the clicked element itself is never
  ' taken as the row.
  Do : Elm = Elm.parentElement : Loop Until MSHTMLMod.Name(Elm) = "selrow"

  SetActiveRow(Elm)
  '========
End Sub

Private Function GetAnnotation(Title As String, Note As String, Optional CheckText As String = "") As String
  '========
  'Ask for more information about printing

  Inp.Text = Title : Inp.chIssue.Text = CheckText

  ' If the dialog is cancelled, the function ends without a Return and gives Nothing.
  If Inp.ShowDialog("Note:", Note, False, True) Then Return Inp.Result
  '========
End Function

Private Sub GetCarrierFields(ByRef Carrier As RecordMod.CarrierStruct, Row As IHTMLTableRow)
  '========
  'Get the carrier text fields

  For Each Elm As HTMLSpanElement In CType(MSHTMLMod.Child(Row, 4), DispHTMLTableCell).getElementsByTagName("span")

  Select Case Elm.id

  Case "carrier" : Carrier.Name = Elm.innerText
  Case "method" : Carrier.Method = Elm.innerText
  Case "export" : Carrier.Export = Elm.innerText

  Case "account" : Carrier.Account = Elm.innerText
  Case "service" : Carrier.Service = Elm.innerText

  Case "name" : Carrier.FormatName = Elm.innerText
  Case "class" : Carrier.FormatClass = Elm.innerText
  Case "code" : Carrier.FormatCode = Elm.innerText

  End Select

  Next

  'Set value of carrier weight

  Carrier.Weight = CType(MSHTMLMod.Child(Row, 5), DispHTMLTableCell).getElementsByTagName("input").Cast(Of Object).ElementAtOrDefault(0).value

  '========
End Sub

Private Sub GetFilterRecs()
  '========

  'NB: MUST NOT ref CurrentRecordsData here
  Cursor.Current = Cursors.WaitCursor

  Prg.Caption = "Refreshing record view..."

  If ViewMode = ViewModeEnum.Search Then
    FilterRecs = Cloned(ArchData.Records)
  Else
   'Add current records to scan
    FilterRecs = GetRecords(CurrData.Records, ViewMode, HoldData.ViewName)
    End If

  FilterRules = Matching.GetFilterRules(txFilter, tsFilters)

  'Add current records to scan

  Dim Count As Integer = -1

  ' The count is rebuilt from the selected records kept by the filter.
  CheckCount = 0

  TimeIn()

  For Each Rec In FilterRecs
    'Make sure only displayed records are shown and ordered

    If AddFiltered(Rec) Then
      Count += 1

      ' Records are packed to the front of the same array. Count never passes the loop position,
      ' so no unread record is overwritten. CInt(True) is -1 in VB, so subtracting it adds one per
      ' selected record.
      Rec.Index = Count : FilterRecs(Count) = Rec : CheckCount -= CInt(Rec.Selected)
      End If
  Next

  TimeOut("")

  ' Count is the last kept index, and it stays -1 when nothing matched the filter. The same value
  ' becomes the scroll bar maximum below.
  ExtensionMod.Resize(FilterRecs, Count, False)

  OrderRecords(FilterRecs)

  txFilter.Enabled = True

  vsBar.Maximum = Count : vsBar.Minimum = 0

  Cursor.Current = Cursors.Default
  '========
End Sub

Private Sub GetHeaderWidth()
  '========

  HeaderWidth = 0

  ' Only columns 1 to 3 count toward the header width. Column 0 is excluded.
  For J As Integer = 1 To 3 : HeaderWidth += tlHeader.ColumnStyles(J).Width : Next
  '========
End Sub

Private Sub GetViewData(ByRef Data As DataStruct)
  '========

  Data.SortedBy = SortedBy

  Data.FilterText = txFilter.Text

  Data.FindText = FindText

  Data.HighIndex = HighIndex

  Data.ViewMode = ViewMode
  '========
End Sub

Private Sub HoldActiveRecord()
  '========
  'Add the Hold flag to the active record

  If Not StartAction() Then Exit Sub

  Dim Record As RecordMod.RecordStruct = ActiveRecord

  [Set](Record.Status.TrailFlags, TrailFlagsEnum.Holding)

  UpdateAllStatus(RecordMod.ToArray(Record), True, True)

  FinishAction()
  '========
End Sub

Private Sub HTBody_Click(sender As Object, e As HtmlElementEventArgs) Handles HTBody.Click
  '========
  'Route events to the right place

  If IsRecordCheckbox() Then
    ExtendSelected()
  ElseIf IsLabelImage() Then
    ShowCarrierLabel()
  Else
    ScriptEvents.Records_ViewClicked(ActiveRow, ActiveElm)
  End If

  'Don't seem to be able to reference HtmlElement
  ToggleHidden(ActiveElm, MSDoc)
  '========
End Sub

Private Sub HTBody_DoubleClick(sender As Object, e As HtmlElementEventArgs) Handles HTBody.DoubleClick
  '========

  If Not Title.EndsWith("address") Then Exit Sub

  Select Case ViewMode

  Case ViewModeEnum.Collected : AmendDelivery(ActiveRecord)

  End Select
  '========
End Sub

Private Sub HTBody_MouseDown(sender As Object, e As HtmlElementEventArgs) Handles HTBody.MouseDown
  '========

  ActiveElm = MSDoc.parentWindow.event.srcElement

  ' Highlight marks are unwrapped so that the click counts on the element that holds the text.
  If ActiveElm.tagName = "MARK" Then ActiveElm = ActiveElm.parentElement

  ' Clicks on the page, body or table themselves keep the current active row.
  If Not "HTMLBODYTABLE".Contains(ActiveElm.tagName) Then

    ' The old row gets its normal colour back before a new row is made active.
    If ActiveRow IsNot Nothing Then ActiveRow.style.background = MSHTMLMod.RowColor(CInt(ActiveRow.id))

    GetActiveRow()
  End If
  '========
End Sub

Private Sub ImportCarrierPDF()
  '========

  If Not StartAction() Then Exit Sub

  Using OpenDlg As New OpenFileDialog

  ' The script hook runs before the file dialog is shown.
  Call InvokeScript("Carrier_BeforePDF")

  OpenDlg.Title = "Import labels from PDF"

  OpenDlg.Filter = "PDF files|*.pdf|All files|*.*"

  OpenDlg.FilterIndex = 0

  ' The first import opens in My Documents.
  OpenDlg.InitialDirectory = Ini.Str("Carrier Import", "PDFFolder", SpecialDirectories.MyDocuments)

    If NonModal.ShowCentre(OpenDlg) = DialogResult.OK Then

    ' The chosen folder is stored so the next import opens there.
    Ini.Str("Carrier Import", "PDFFolder", "") = FolderPart(OpenDlg.FileName, True)

    Call ExtractCarrierPDF(OpenDlg.FileName)
  End If

  End Using

  FinishAction()
  '========
End Sub

Private Function ImportPrevious() As Boolean
  '========
  'Determine if importing from 1.4 or before

  If Not FileExists(CurrFile) Then Return True

  Return FileDateTime(CurrFile) < #5/1/2024#
  '========
End Function

Public Sub ImportTrackIds(Track As InsertTrackingCls)
  '========

  'Stop here if there are no tracking records

  If Track.Info.Count = 0 Then
    Msg.Show("There are no shipments selected to import from " & Track.Name, "", "",
      ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")

  Else
    Dim CustRecords As RecordMod.RecordStruct()

  Dim UnmatchCount As Integer

  'Get all shipped records needing trackno

  CustRecords = GetRecords(CurrData.Records, TrailStateEnum.Shipped, True)

  ' The array is declared by upper bound, so it has Length + 1 slots. It is trimmed once the
  ' matches are counted.
  Dim UnmatchRecords(CustRecords.Length) As RecordMod.RecordStruct 'One more for zero array indexing

  'Apply tracking number to matched record

  For Each Info As InsertTrackingCls.InfoStruct In Track.Info

  For Each Rec In CustRecords

    If IsMatch(Rec, Info.MatchID, Track.Type) Then

      Rec.Carrier.TrackNo = Info.TrackID

      ' The confirmation list holds the matched records with their new track numbers, numbered
      ' from 0.
      UnmatchRecords(UnmatchCount) = Rec

      UnmatchRecords(UnmatchCount).Index = UnmatchCount

      UnmatchCount += 1

      ' Each tracking entry is applied to the first matching record only.
      Exit For
      End If
    Next
  Next

  ' Any non-zero match count is treated as True.
  If UnmatchCount Then
    'Match occurrred

    ExtensionMod.Resize(UnmatchRecords, UnmatchCount - 1, False)

    ConfirmCarrierTrackId(UnmatchRecords)
  Else
    'No match occurred

    Msg.Show("There are no tracking IDs that match any unshipped records", "", "",
      ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")

  End If
  End If
  '========
End Sub

Private Function IndAmended(Flags As RecordFlagEnum) As String
  '========
  'Show if the recorded was amended for the customer or finance

  If IsSet(Flags, RecordFlagEnum.Amended) Then Return _
    $"<img style='margin-top:2px' src='{FileMod.CacheFolder}amended.png' title='Delivery address was amended'>"
  Return ""
  '========
End Function

Private Function IndMergeType(Rec As RecordStruct) As String
  '========
  'Show what type of record this is

  Select Case Rec.MergeType

  Case RecordSearch.MergeEnum.Current
    Return $"<img style='margin-top:2px' src='{FileMod.CacheFolder}current.png' title='Found in current records'>"

  Case RecordSearch.MergeEnum.Archive
    Return $"<img style='margin-top:2px' src='{FileMod.CacheFolder}archive.png' title='Found in archive records'>"

  End Select

  Return ""
  '========
End Function

Private Function IndPlatform(Url As String) As String
  '========
  'If exists, set the path in the favorites icons for the site

  Dim Result As String = ImagesMod.FaviconPath(Url)

  If Result > "" Then Return _
    $"<img style='margin-top:2px;width:20px;float:right' src='{Result}' title='Platform icon'>"

  Return ""
  '========
End Function

Private Sub InvertFiltered()
  '========

  CheckCount = FilterRecs.Count

  For Each Rec In FilterRecs
    ' CheckCount starts at the total and drops by one per selected record, so it ends as the
    ' number ticked after inversion. For example, 10 records with 3 ticked gives 7.
    CheckCount += CInt(Rec.Selected)

    SelectRecord(Rec.Index, Not Rec.Selected)
  Next
  '========
End Sub

Private Sub IRecordFrm_AppChanged(Type As NotifyChangeEnum) Handles Me.AppChanged
  '========
  'Update controls that need updating after update of setting

  Dim DoRefresh As Boolean

  If (Type And NotifyChangeEnum.Features) Then

    mnSearch.Enabled = Features.ValidFeature("Archiving")

    If Not mnSearch.Enabled And ViewMode = ViewModeEnum.Search Then ChangeView(ViewModeEnum.Collected)
  End If

  ' VB's And binds tighter than Or, so this reads as (Type And Setting) Or (Type And Features).
  ' Any non-zero result counts as True.
  If Type And NotifyChangeEnum.Setting Or Type And NotifyChangeEnum.Features Then

    EnablePackingCheck(False) : ShowToolbarMenus() : ShowPackingView()
  End If

  If Type And NotifyChangeEnum.Scan Or Type And NotifyChangeEnum.Features Then

    If Gpr.ShowImages <> Gbl.ShowImages Or Gpr.CompactDisplay <> Gbl.CompactDisplay Or Gpr.ShowBilling <> Gbl.ShowBilling Or Gpr.ShowFilter <> Gbl.ShowFilter Then
      DoRefresh = True
    End If

    LoadScanOption()
  End If

  If Type And NotifyChangeEnum.Files Then
    ' A file change reloads the view and always forces a refresh.
    LoadRecordView() : DoRefresh = True
  End If

  If DoRefresh Then RefreshFilterView(False)

 End Sub

Private Sub IRecordFrm_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged
  '========

  If Visible Then

  ' Only a visible form changes the web view and the cursor. Mono's WebBrowser loads no
  ' document, so HTBody stays Nothing there.
  If Enabled Then
      BrowseMod.Enable(HTBody?.Document, True)

    Prg.MSDiv = Nothing

      Cursor.Current = Cursors.Default
    Else
      BrowseMod.Enable(HTBody?.Document, False)

    Cursor.Current = Cursors.WaitCursor
  End If
  End If
  '========
End Sub

Private Sub IRecordFrm_Enter(sender As Object, e As EventArgs) Handles Me.Enter
  '========

  SetMainText() : UILogger.LogRecordCounts(TsMenu) : wbView.Focus()
  '========
End Sub

End Class
