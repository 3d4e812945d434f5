' Manages the record view: it splits records, builds the filtered and sorted list the view shows,
' updates records from table rows through the Enum callbacks, and exports records. It also imports
' carrier labels and tracking numbers. GetFilterRecs copies CurrData or ArchData into FilterRecs,
' keeps the rows that pass the filter and numbers them, and the click and selection handlers find
' records by those row ids. The FileAsync handlers run the load in order: ReadStart disables the
' form and reads the sort settings, ReadFiles loads the view, and ReadComplete shows it before
' cleaning up labels. Imports take the records selected with Below set to Shipped, hand them to
' LabelExtractCls and pass matches to a confirm step, while long actions pair StartAction with
' EndAction.
Imports Microsoft.VisualBasic.FileIO

Partial Public Class IRecordFrm
	Inherits HForm
#Region "Declarations"

#End Region
#Region "Record View"
  ''' <summary>
  ''' Replaces the active record with one clone per split, each flagged NoCombine and given that
  ''' split's invoice and carrier, and stores the original so it is kept outside the current list.
  ''' </summary>
  Private Sub CreateSplitRecords(Splits() As RecordMod.SplitStruct)
    Dim SplitRecs(-1) As RecordMod.RecordStruct

    ' With an empty Splits array UBound is -1 and no clones are made, yet the original is still
    ' stored and removed below.
    For F = 0 To UBound(Splits)
      Dim Rec = ActiveRecord.Cloned()
      [Set](Rec.Flags, RecordMod.RecordFlagEnum.NoCombine)
      Rec.Invoice = Splits(F).Invoice
      Rec.Carrier = Splits(F).Carrier
      ' ParcelID is 1-based, matching the despatch number in GroupText.
      Rec.Status.ParcelID = F + 1
      Rec.GroupText = String.Format("Split Despatch {0}", F + 1)
      AddRecord(SplitRecs, Rec)
    Next F
    ' The original is appended to the stored data before it leaves CurrData.
    Dim SplitData = ReadStored()
    SplitData.Add(ActiveRecord)
    WriteStored(SplitData)

    ' The view index is read before Remove so the splits go back into the same position, in
    ' despatch order.
    Dim ViewIndex = ActiveRecord.ViewIndex
    CurrData.Records.Remove(ViewIndex)
    CurrData.Records.Insert(SplitRecs, ViewIndex)
    ' Called after both the remove and the insert so it sees the final list.
    SetIndex(CurrData.Records)
  End Sub

  ''' <summary>
  ''' Copies from CurrData filtered by Below and Holding, and orders the result with OrderRecords
  ''' when Sorted; the defaults pass All, True and True.
  ''' </summary>
  Public ReadOnly Property CurrentRecords(Optional Below As TrailMod.TrailStateEnum = TrailMod.TrailStateEnum.All, Optional Holding As Boolean = True, Optional Sorted As Boolean = True) As RecordMod.RecordStruct()
    Get
      Dim Records(-1) As RecordMod.RecordStruct
      GetCurrentRecs(Records, Below, Holding, Sorted)
      Return Records
    End Get
  End Property

  ''' <summary>
  ''' Loop through the records and delete label images in the printer folder
  ''' that are over a week old and no longer used
  ''' </summary>
  Private Sub DeleteUsedLabels()
    ' Collects the MatchID of every record whose LabelCount is non-zero, since a non-zero integer
    ' tests as True.
    Dim UsedLabels As New HashSet(Of String)
    For Each Rec In CurrData.Records
      If Rec.Carrier.LabelCount Then UsedLabels.Add(Rec.MatchID)
    Next Rec

    ' Today is midnight, so the cutoff is midnight seven days back, not exactly 168 hours.
    Dim OldDate = Today.AddDays(-7)
    ' Only PNG names with an underscore are checked; the text before it, as taken by
    ' ExtensionMod.Left, is compared with MatchID, so an old "1234_1.png" goes unless a labelled
    ' record has MatchID 1234.
    For Each File In New IO.DirectoryInfo(PrintFolder).GetFiles("*_*.png")
      If File.CreationTime < OldDate AndAlso
       Not UsedLabels.Contains(ExtensionMod.Left(File.Name, "_")) Then File.Delete()
    Next File
  End Sub

  Private ReadOnly Property DemandMenuEnabled As Boolean
    Get
      ' Enabled only for view modes ordered below Archive, and only while demand labels are
      ' active.
      Return (ViewMode < RecordMod.ViewModeEnum.Archive) _
       AndAlso DemandLabel.DemandLabels.Active
    End Get
  End Property

  ''' <summary>
  ''' The AfterPrint option picks the mark; Printed or Shipped is returned only when CanMark allows
  ''' it, and any other setting asks the user. Cancel, or a case with no Return, gives the enum's
  ''' default value.
  ''' </summary>
  Private Function DlgAfterPrint() As RecordFrm.DlgAfterPrintEnum
    On Error Resume Next

    Select Case Ini.Str("Options", "AfterPrint", "Printed")
      Case "Printed"
        If CanMark(RecordMod.ViewModeEnum.Printed) Then Return RecordFrm.DlgAfterPrintEnum.Printed
      Case "Shipped"
        If CanMark(RecordMod.ViewModeEnum.Shipped) Then Return RecordFrm.DlgAfterPrintEnum.Shipped
      Case Else
        If CanMark(RecordMod.ViewModeEnum.Printed) Then
          Select Case Msg.Show("Mark records as printed or shipped?", , "Printed|Shipped|Cancel")
            Case MsgResult.Button1 : Return RecordFrm.DlgAfterPrintEnum.Printed
            Case MsgResult.Button2 : Return RecordFrm.DlgAfterPrintEnum.Shipped
          End Select
        ElseIf CanMark(RecordMod.ViewModeEnum.Shipped) Then
          Return RecordFrm.DlgAfterPrintEnum.Shipped
        End If
    End Select
  End Function

  ''' <summary>
  ''' Downloads a carrier PDF file and splits it into separate PNG images ready for printing
  ''' </summary>
  ''' <param name="Url">The path to the PDF file to download</param>
  ''' <param name="File">The path to save the downloaded PDF file</param>
  Friend Sub DownloadExtractPDF(Url As String, File As String)
    ' With errors resumed, Prg.Finish still runs if the download or extraction fails.
    On Error Resume Next

    Prg.Start("Downloading PDF Labels...")
    If DownloadFile(Url, File) Then
      ExtractCarrierPDF(File)
    Else
      Msg.Show("Failed to download the PDF label file")
    End If
    Prg.Finish()
  End Sub

  ''' <summary>
  ''' Lets code outside this class close an action the same way FinishAction does.
  ''' </summary>
  Friend Sub EndAction()
    FinishAction()
  End Sub

  ''' <summary>
  ''' Fills the record's carrier fields from the row and returns True when it has no export value.
  ''' </summary>
  Private Function EnumCarrier(ByRef Record As RecordMod.RecordStruct, Row As mshtml.IHTMLTableRow) As Boolean
    GetCarrierFields(Record.Carrier, Row)
    Return Record.Carrier.Export = ""
  End Function

  ''' <summary>
  ''' Puts the record on hold under the current HoldName; it has no Return, so it yields False.
  ''' </summary>
  Private Function EnumHold(ByRef Record As RecordMod.RecordStruct, Row As mshtml.HTMLTableRow) As Boolean
    On Error Resume Next

    [Set](Record.Status.TrailFlags, TrailMod.TrailFlagsEnum.Holding)
    Record.Status.HoldName = HoldName
  End Function

  Private Function EnumPrinted(ByRef Record As RecordMod.RecordStruct, Row As mshtml.HTMLTableRow) As Boolean
    On Error Resume Next

    ' The print date is always refreshed, but the trail state only moves forward: a Shipped record
    ' keeps Shipped and just gets a new print date.
    Record.Status.PrintDate = DateNow
    If Record.Status.TrailState < TrailMod.TrailStateEnum.Printed Then
      Record.Status.TrailState = TrailMod.TrailStateEnum.Printed
      Record.Status.TrailDate = DateNow
    End If
  End Function

  Private Function EnumRelease(ByRef Record As RecordMod.RecordStruct, Row As mshtml.HTMLTableRow) As Boolean
    On Error Resume Next

    UnSet(Record.Status.TrailFlags, TrailMod.TrailFlagsEnum.Holding)
  End Function

  Private Function EnumShipped(ByRef Record As RecordMod.RecordStruct, Row As mshtml.HTMLTableRow) As Boolean
    ' Dates change only for records below Shipped. With MarkDone set they skip straight to
    ' Complete and also get an update date.
    If Record.Status.TrailState < TrailMod.TrailStateEnum.Shipped Then
      Record.Status.ShipDate = DateNow
      Record.Status.TrailDate = DateNow
      If MarkDone Then
        Record.Status.UpdateDate = DateNow
        Record.Status.TrailState = TrailMod.TrailStateEnum.Complete
      Else
        Record.Status.TrailState = TrailMod.TrailStateEnum.Shipped
      End If
    End If

    ' Reads the fifth cell by descendant position, text from elements 1 and 2 and the tracking
    ' number from element 4. No errors are resumed here, so a different row layout raises.
    Dim CarrierTD = Row.children(4)
    Record.Carrier.Name = CarrierTD.All(1).InnerText
    Record.Carrier.Method = CarrierTD.All(2).InnerText
    Record.Carrier.TrackNo = CarrierTD.All(4).value
  End Function

  Private Function EnumUpload(ByRef Record As RecordMod.RecordStruct, Row As mshtml.HTMLTableRow) As Boolean
    On Error Resume Next

    ' The weight comes from the first element of the sixth cell.
    Record.Carrier.Weight = Row.children(5).All(0).value
  End Function

	Private Sub ExportToFile(Type As RecordFrm.ExportTypeEnum)
    On Error Resume Next

    StartAction()

    Using SaveDlg As New SaveFileDialog
      Select Case Type
        Case RecordFrm.ExportTypeEnum.PagesCSV
          SaveDlg.Title = "Export all pages as CSV"
          SaveDlg.Filter = "CSV files (*.csv)|*.csv"
        Case RecordFrm.ExportTypeEnum.PagesXML
          SaveDlg.Title = "Export all pages as XML"
          SaveDlg.Filter = "XML files (*.xml)|*.xml"
        Case RecordFrm.ExportTypeEnum.SelectedCSV
          SaveDlg.Title = "Export selected as CSV"
          SaveDlg.Filter = "CSV files (*.csv)|*.csv"
        Case RecordFrm.ExportTypeEnum.SelectedXML
          SaveDlg.Title = "Export selected as XML"
          SaveDlg.Filter = "XML files (*.xml)|*.xml"
        Case RecordFrm.ExportTypeEnum.VisibleCSV
          SaveDlg.Title = "Export all visible as CSV"
          SaveDlg.Filter = "CSV files (*.csv)|*.csv"
        Case RecordFrm.ExportTypeEnum.VisibleXML
          SaveDlg.Title = "Export all visible as XML"
          SaveDlg.Filter = "XML files (*.xml)|*.xml"
      End Select
      ' Every choice also offers all files.
      SaveDlg.Filter += "|All files (*.*)|*.*"
      ' Starts in the last export folder, which is written back after a confirmed save.
      SaveDlg.InitialDirectory = Ini.Str("Export", "FileFolder", SpecialDirectories.MyDocuments)

      If NonModal.ShowCentre(SaveDlg) = DialogResult.OK Then
        Select Case Type
          Case RecordFrm.ExportTypeEnum.VisibleCSV
            ExportMod.ExportCSV(SaveDlg.FileName, FilteredRecords)
          Case RecordFrm.ExportTypeEnum.VisibleXML
            ExportMod.ExportXML(SaveDlg.FileName, FilteredRecords)
          Case RecordFrm.ExportTypeEnum.SelectedCSV
            ExportMod.ExportCSV(SaveDlg.FileName, SelectedRecords)
          Case RecordFrm.ExportTypeEnum.SelectedXML
            ExportMod.ExportXML(SaveDlg.FileName, SelectedRecords)
        End Select
        Ini.Write("Export", "FileFolder", FileMod.FolderPart(SaveDlg.FileName))
      End If
    End Using

    EndAction()
  End Sub

	Private Sub ExtendSelected()
    On Error Resume Next

    ' The row id is the record's view index, and ExtIndex holds the index of the previous click,
    ' which anchors the range.
    Dim ElmIndex = CInt(ActiveRow.id)
    Dim Checked = MSInput(ActiveElm).checked

    If CanExtend(ElmIndex) Then
      Dim TopIndex = ExtIndex
      ' Swapping lets the loop always run upward, whichever end was clicked first.
      If TopIndex > ElmIndex Then Swap(TopIndex, ElmIndex)
      For F = TopIndex To ElmIndex
        SelectRecord(F, Checked)
      Next F
      If Checked Then
        ' The range runs from TopIndex to ElmIndex inclusive. For example, an anchor of 3 and a
        ' click on 7 covers rows 3 to 7: row 3 was counted by its own click, so checking adds 4
        ' and clearing subtracts 4.
        CheckCount += ElmIndex - TopIndex
      Else
        CheckCount -= ElmIndex - TopIndex
      End If
      UpdateViewRows()
    Else
      ' Outside an extendable range only the clicked record changes, and the count moves by one.
      SelectRecord(ElmIndex, Checked)
      CheckCount += If(Checked, 1, -1)
    End If
    ShowCheckCount()
    ' Every click becomes the anchor for the next extension.
    ExtIndex = ElmIndex
  End Sub

  Friend Sub ExtractCarrierPDF(ByVal File As String)
    On Error Resume Next

    Dim Extract As New LabelExtractCls
    ' Only records selected with Below set to Shipped, holding included and sorted, are offered
    ' for matching.
    GetCurrentRecs(Extract.Records, TrailMod.TrailStateEnum.Shipped, True, True)
    Extract.FileName = File
    If Extract.ExtractPDFLabels() Then
      ConfirmCarrierLabel(Extract.Records)
    ElseIf Not Extract.NoFeature Then
      Prg.Reset()
      Msg.Show("There are no labels that match any unshipped records")
    End If
  End Sub

	Private Sub FileAsync_ReadComplete() Handles FileAsync.ReadComplete
		SetViewData(CurrData)
		ShowRecordChange()
		' BeginInvoke posts the cleanup to the message queue, so it runs after this handler
		' returns and the view is already shown.
		BeginInvoke(Sub()
									DeleteUsedLabels()
								End Sub)
	End Sub

	Private Sub FileAsync_ReadFiles() Handles FileAsync.ReadFiles
		LoadRecordView()
		RemoveOldRecords()
	End Sub

	Private Sub FileAsync_ReadStart() Handles FileAsync.ReadStart
		Enabled = False
		LastSort1 = Ini.Int("Records", "LastSort1")
		LastSort2 = Ini.Int("Records", "LastSort2")
	End Sub

	Private Sub FileAsync_WriteFiles() Handles FileAsync.WriteFiles
		' On closing the whole view state is saved; otherwise only the current records go to
		' CurrFile.
		If AppClosing Then
			SaveRecordView()
		Else
			WriteRecords(CurrFile, CurrData.Records)
		End If
	End Sub

  Public ReadOnly Property FilteredRecords As RecordMod.RecordStruct()
    Get
      ' Built from FilterRecs, so it holds what the last GetFilterRecs kept.
      Return RecordMod.GetRecords(FilterRecs, TrailMod.TrailStateEnum.All, True)
    End Get
  End Property

  Public Property FilterText As String
    Get
      Return txFilter.Text
    End Get
    Set(value As String)
      txFilter.Focus()
      txFilter.Text = value
    End Set
  End Property

  ''' <summary>
  ''' Undoes StartAction: clears pending work, ends progress, re-enables the form and resets the
  ''' cursor.
  ''' </summary>
  Private Sub FinishAction()
    WaitWork.Clear()
    Prg.Finish()
    Enabled = True
    Cursor.Current = Cursors.Default
  End Sub

	Private Sub GetActiveRow()
		Dim Row = ActiveElm
		' Starts from the parent, so the clicked element itself is never tested, and climbs until
		' an element named "selrow" is found. That row's id becomes HighIndex.
		Do : Row = Row.parentElement : Loop Until MSHTMLMod.Name(Row) = "selrow"
		HighIndex = CInt(Row.id)
		SetActiveRow(Row)
	End Sub

	''' <summary>
	''' Returns Inp.Result when the dialog is confirmed; otherwise the function returns Nothing.
	''' </summary>
	Private Function GetAnnotation(Title As String, Note As String) As String
		On Error Resume Next

		Inp.Text = Title
		If Inp.ShowDialog("Note:", Note) Then Return Inp.Result
	End Function

  Private Sub GetCarrierFields(ByRef Carrier As RecordMod.CarrierStruct, Row As mshtml.IHTMLTableRow)
    ' Carrier fields come from spans in the fifth cell, matched by id; spans with other ids are
    ' ignored.
    For Each Span As mshtml.HTMLSpanElement In Child(Row, 4).getElementsByTagName("span")
      Select Case Span.id
        Case "carrier" : Carrier.Name = Span.innerText
        Case "method" : Carrier.Method = Span.innerText
        Case "export" : Carrier.Export = Span.innerText
        Case "account" : Carrier.Account = Span.innerText
        Case "service" : Carrier.Service = Span.innerText
        Case "name" : Carrier.FormatName = Span.innerText
        Case "class" : Carrier.FormatClass = Span.innerText
        Case "code" : Carrier.FormatCode = Span.innerText
      End Select
    Next Span
    Carrier.Weight = Child(Row, 5).getElementsByTagName("input").Cast(Of Object).ElementAtOrDefault(0).value
  End Sub

  Private Sub GetCurrentRecs(ByRef Records() As RecordMod.RecordStruct,
                             Below As TrailMod.TrailStateEnum,
                             Holding As Boolean,
                             Sorted As Boolean)
    Records = RecordMod.GetRecords(CurrData.Records, Below, Holding)
    If Sorted Then OrderRecords(Records)
  End Sub

	Private Sub GetFilterRecs()
    On Error Resume Next

    Cursor.Current = Cursors.WaitCursor
    Prg.Caption = "Refreshing record view..."

    ' Works on clones, so filtering and renumbering never change CurrData or ArchData.
    If ViewMode = RecordMod.ViewModeEnum.Archive Then
      FilterRecs = RecordMod.Cloned(ArchData.Records)
    Else
      FilterRecs = RecordMod.Cloned(CurrData.Records)
    End If
    RecordMod.SetViewIndex(FilterRecs)
    CheckCount = 0
    ShowViewCount(FilterRecs)

    RecordViewMod.CreateFilters(txFilter.Text, Filters)

    ' TI is the last kept position; kept records are packed to the front in place and given Index
    ' equal to that position.
    Dim TI = -1
    For Each R In FilterRecs
      If AddFiltered(R) Then
        TI += 1
        R.Index = TI
        FilterRecs(TI) = R
        CheckCount -= R.Selected
      End If
    Next R

    ' TI is an upper bound. For example, 10 records with 4 kept give indexes 0 to 3, an array
    ' resized to bound 3 and a scroll maximum of 3. With none kept, TI stays -1.
    ExtensionMod.Resize(FilterRecs, TI)
    OrderRecords(FilterRecs)

    txFilter.Enabled = True
    vsBar.Maximum = TI
    vsBar.Minimum = 0
    Cursor.Current = Cursors.Default
  End Sub

	Private Sub GetHeaderWidth()
		HeaderWidth = 0
		' Sums columns 1 to 3; column 0 is not counted.
		For F = 1 To 3
			HeaderWidth += tlHeader.ColumnStyles(F).Width
		Next F
	End Sub

  Private Sub GetViewData(ByRef Data As RecordFrm.DataStruct)
    ' Copies the current sort, filter, find, highlight and mode into Data so the view can be
    ' restored from it.
    Data.SortedBy = SortName
    Data.SortInvert = LastInvert
    Data.FilterText = txFilter.Text
    Data.FindText = FindText
    Data.HighIndex = HighIndex
    Data.ViewMode = ViewMode
  End Sub

	Private Sub HTBody_Click(sender As Object, e As HtmlElementEventArgs) Handles HTBody.Click
		On Error Resume Next

		' Checkbox clicks extend the selection, and label images open the carrier label.
		Select Case ActiveElm.tagName
			Case "INPUT" : ExtendSelected()
			Case "IMG" : If IsLabelImage() Then ShowCarrierLabel()
		End Select
	End Sub

	Private Sub HTBody_DoubleClick(sender As Object, e As HtmlElementEventArgs) Handles HTBody.DoubleClick
		' Acts only on cells whose title ends with "address", and only when details can be
		' amended.
		If ActiveTitle.EndsWith("address") AndAlso CanAmendDetails() Then AmendContact()
	End Sub

	Private Sub HTBody_MouseDown(sender As Object, e As HtmlElementEventArgs) Handles HTBody.MouseDown
    On Error Resume Next

    ' Takes the clicked element from the DOM event. Tags found inside the string "HTMLBODYTABLE"
    ' leave the highlight alone; other tags clear the old row's colour and find the new row.
    ActiveElm = HTBody.Document.Window.DomWindow.event.srcElement
    If Not "HTMLBODYTABLE".Contains(ActiveElm.tagName) Then
      ActiveRow.style.backgroundColor = ""
      GetActiveRow()
    End If
  End Sub

  Private Sub ImportCarrierPDF()
    Using PDFDlg As New OpenFileDialog
      ' The Carrier_BeforePDF script runs before the dialog opens.
      InvokeScript("Carrier_BeforePDF")
      PDFDlg.Title = "Import labels from PDF"
      PDFDlg.Filter = "PDF files|*.pdf|All files|*.*"
      PDFDlg.FilterIndex = 0
      PDFDlg.InitialDirectory = Ini.Str("Carrier Import", "PDFFolder", SpecialDirectories.MyDocuments)

      If NonModal.ShowCentre(PDFDlg) = DialogResult.OK Then
        ' The folder is remembered only after a file is confirmed.
        Ini.Write("Carrier Import", "PDFFolder", FileMod.FolderPart(PDFDlg.FileName))
        ExtractCarrierPDF(PDFDlg.FileName)
      End If
    End Using
  End Sub

  Friend Sub ImportCarrierPDFList(Name As String, UrlList() As String)
    On Error Resume Next

    ' An empty list only shows a message. Otherwise the pages are saved as a PDF named after Name
    ' in CarrierFolder.
    If UrlList.Count Then
      Dim Extract As New LabelExtractCls
      GetCurrentRecs(Extract.Records, TrailMod.TrailStateEnum.Shipped, True, True)
      Extract.FileName = CarrierFolder & Name & ".pdf"
      Extract.ImportName = Name
      Extract.ImportUrls = UrlList
      If Extract.DownloadPDFPages() Then
        ConfirmCarrierLabel(Extract.Records)
      Else
        Prg.Reset()
        Msg.Show("There are no labels that match any unshipped records")
      End If
    Else
      Msg.Show("There are no labels selected to import from " & Name)
    End If
  End Sub

  Friend Sub ImportCarrierPNGList(Name As String, UrlList() As String)
    ' Works like the PDF import but downloads PNG labels directly and does not resume on errors.
    If UrlList.Count Then
      Dim Extract As New LabelExtractCls
      GetCurrentRecs(Extract.Records, TrailMod.TrailStateEnum.Shipped, True, True)
      Extract.ImportName = Name
      Extract.ImportUrls = UrlList
      If Extract.DownloadPNGLabels() Then
        ConfirmCarrierLabel(Extract.Records)
      Else
        Prg.Reset()
        Msg.Show("There are no labels that match any unshipped records")
      End If
    Else
      Msg.Show("There are no labels selected to import from " & Name)
    End If
  End Sub

  Public Sub ImportTrackIds(Track As InsertTrackingCls)
    Dim MaxViewIndex As Integer
    If Track.Info.Count Then
      Dim Records(-1) As RecordMod.RecordStruct
      GetCurrentRecs(Records, TrailMod.TrailStateEnum.Shipped, True, True)
      ' Declaring with Records.Length as the upper bound gives Length + 1 slots, which are filled
      ' from the front.
      Dim NewRecs(Records.Length) As RecordMod.RecordStruct
      For Each Info As InsertTrackingCls.InfoStruct In Track.Info
        For Each Rec In Records
          ' Each tracking entry is applied to the first matching record only, and MaxViewIndex
          ' counts the matches.
          If IsMatch(Rec, Info.MatchID, Track.Type) Then
            Rec.Carrier.TrackNo = Info.TrackID
            NewRecs(MaxViewIndex) = Rec
            NewRecs(MaxViewIndex).Index = MaxViewIndex
            MaxViewIndex += 1
            Exit For
          End If
        Next Rec
      Next Info
      If MaxViewIndex Then
        ' Resizes to the last used slot: two matches fill slots 0 and 1, so the bound becomes 1.
        ExtensionMod.Resize(NewRecs, MaxViewIndex - 1)
        ConfirmCarrierTrackId(NewRecs)
      Else
        Msg.Show("There are no tracking IDs that match any unshipped records")
      End If
    Else
      Msg.Show("There are no shipments selected to import from " & Track.Name)
    End If
  End Sub
#End Region
End Class
