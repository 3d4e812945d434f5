' Shows sales reports and a recent-sales summary in two embedded browser views and lets the user
' build, sort, filter, save, print and export reports. CreateReport collects the toolbar settings
' into a ReportCls, CallReportCreate sends it to a built-in creator or a script, and LoadReport
' makes it CurrentReport. LoadView then writes its HTML into the report view and rebinds THead,
' TBody and TFoot. Filtering, column totals, sorting, CSV/XML export and printing all read those
' table fields, so they act only after a report has been loaded. Toolbar choices and dates are
' read from the Ini store when the form loads and written back when it closes.
Imports mshtml

Public Class ReportFrm

    ''' <summary>
    ''' The report last passed to LoadReport. The currency and option handlers compare against it to
    ''' decide whether to rebuild. SortByColumn rewrites its rows, and mnSave serialises it.
    ''' </summary>
    Private CurrentReport As ReportCls
    ''' <summary>
    ''' Lines of the form "Name" or "Name=A|B". The part before '=' becomes a cbReport menu entry,
    ''' and the part after it, split on '|', gives that report's sort options.
    ''' </summary>
    Private ReportList As New List(Of String)
    ''' <summary>
    ''' THead, TBody and TFoot are Nothing until the first report is shown. LoadView re-fetches them
    ''' every time it replaces the body HTML, because the old elements no longer exist after that.
    ''' </summary>
    Private THead As HTMLTableRow
    Private TBody As HTMLTableSection
    Private TFoot As HTMLTableRow
    Private IndAToZ As Image
    Private IndZToA As Image
    Private UseCollect As Boolean
    ''' <summary>
    ''' True while the report view is shown and False while the summary is shown. ChangeView acts
    ''' only when the requested view differs from this.
    ''' </summary>
    Private ReportView As Boolean = True
    Private WithEvents High As New HighlightCls
    ''' <summary>
    ''' Set once the report view's page has finished loading. Until then LoadReport keeps the report
    ''' without showing it, and Resize skips sizing the header.
    ''' </summary>
    Private WithEvents HTDoc As HtmlDocument

    Public Sub New()
        InitializeComponent()
        ' The report page template has its "[odd]" placeholder replaced by a colour before it is
        ' loaded.
        LoadBrowser(wbView, My.Resources.report_html.Replace("[odd]", "#fafaff"))
    End Sub

    ''' <summary>
    ''' Each header label sorts by its own TabIndex through tlHeader_Click, so label TabIndex values
    ''' must match the table column indexes.
    ''' </summary>
    Private Sub AddHeaderHandlers()
        For Each Control As Control In tlHeader.Controls
            AddHandler Control.Click, AddressOf tlHeader_Click
        Next
    End Sub

    Private Sub btDates_MouseEnter(sender As Object, e As System.EventArgs) Handles btDates.MouseEnter
        ' Keeps the date drop-down open while the pointer is over the button. MouseLeave restores
        ' auto-close.
        btDates.DropDown.AutoClose = False
    End Sub

    Private Sub btDates_MouseLeave(sender As Object, e As System.EventArgs) Handles btDates.MouseLeave
        btDates.DropDown.AutoClose = True
    End Sub

    Private Sub btEdit_Click(sender As System.Object, e As System.EventArgs) Handles btEdit.Click
        '*
        '* Edit currently displayed report
        '*
        EditSummary()
    End Sub

    Private Sub btInvert_CheckedChanged(sender As Object, e As System.EventArgs) Handles btInvert.CheckedChanged
        '*
        '* Invert filter
        '*
        FilterReport()
    End Sub

    Private Sub btOptions_Click(sender As System.Object, e As System.EventArgs) Handles btOptions.Click
        '*
        '* Global, View options
        '*
        NonModal.ShowSettings("tpsettings", "Sales Summary")
    End Sub

    Private Sub btRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btRefresh.Click
        '*
        '* Refresh the summary
        '*
        UpdateSummary()
    End Sub

    Private Sub btReport_Click(sender As Object, e As EventArgs) Handles btReport.Click
        '*
        '* Create user-defined report
        '*
        CreateReport()
    End Sub

    ''' <summary>
    ''' A name other than the two built-in reports goes to the script engine, and its result is
    ''' converted with CBool. An empty name matches no case, so Created stays False and the previous
    ''' info text is restored. Progress is finished and folder sync re-enabled on both paths.
    ''' </summary>
    Private Sub CallReportCreate(Report As ReportCls)
        '*
        '* Call the correct report creation module
        '*
        Dim PreviousState As String

        ' Saved so that a failed creation leaves the info bar as it was.
        PreviousState = lbInfo.Text
        InfoText = "Creating Report..."
        ' Switches to the report view so the result is visible once it is created.
        TSMenu.CheckedItem = mnReports
        DisableFolderSync(True)
        Cancel.Start()
        Report.Start()
        Dim Created As Boolean
        Select Case Report.Name
            Case "VAT on Sales" : Created = CreateVATonSales(Report)
            Case "Product Sales" : Created = CreateProductSales(Report)
            Case Is > "" : Created = CBool(InvokeScript("Reports_CreateReport", Report))
        End Select
        If Created Then LoadReport(Report) Else InfoText = PreviousState
        Prg.Finish()
        EnableFolderSync()
    End Sub

    ''' <summary>
    ''' Select Case True runs only the first true case, and the first three cases do nothing. The
    ''' report is rebuilt only when one is loaded, it is still the one named in cbReport, and the
    ''' currency actually changed. The existing report object is changed in place and reused.
    ''' </summary>
    Private Sub cbCurrency_DropDownItemClicked(sender As Object, e As EventArgs) _
    Handles cbCurrency.DropDownItemClicked
        '*
        '* Create report in the selected currency
        '*
        Select Case True
            Case CurrentReport Is Nothing 'This is the first call
            Case CurrentReport.Name <> cbReport.Text 'Report changed
            Case CurrentReport.Currency = cbCurrency.Text 'Same currency
            Case Else
                CurrentReport.Currency = cbCurrency.Text
                CallReportCreate(CurrentReport)
        End Select
    End Sub

    ''' <summary>
    ''' Same rule as the currency handler: rebuild only when the loaded report is still selected and
    ''' the option really changed.
    ''' </summary>
    Private Sub cbOptions_DropDownItemClicked(sender As Object, e As EventArgs) _
    Handles cbOptions.DropDownItemClicked
        '*
        '* Create report with the selected sort order
        '*
        Select Case True
            Case CurrentReport Is Nothing 'This is the first call
            Case CurrentReport.Name <> cbReport.Text 'Report changed
            Case CurrentReport.Option = cbOptions.Text 'Same option
            Case Else
                CurrentReport.Option = cbOptions.Text
                CallReportCreate(CurrentReport)
        End Select
    End Sub

    ''' <summary>
    ''' Only the first list line that starts with the selected name is used, and the loop stops
    ''' there even if that line has no options. If options are found, the first one becomes current;
    ''' otherwise the option text is cleared.
    ''' </summary>
    Private Sub cbReport_TextChanged(sender As Object, e As EventArgs) Handles cbReport.TextChanged
        '*
        '* If the requested report type has an associated sort option, put them
        '* in the drop-down menu.
        '*
        cbOptions.DropDownItems.Clear()
        For Each Line As String In ReportList
            If Line.StartsWith(cbReport.Text) Then
                If Line.Contains("=") Then
                    For Each [Option] As String In Line.Split("="c)(1).Split("|"c)
                        cbOptions.DropDownItems.Add([Option])
                    Next
                End If
                Exit For
            End If
        Next
        If cbOptions.DropDownItems.Count Then
            cbOptions.Text = cbOptions.DropDownItems(0).Text
        Else : cbOptions.Text = ""
        End If
        EnableToolBar()
    End Sub

    ''' <summary>
    ''' The title is parked in lbInfo.Tag while the summary view replaces it with its own caption,
    ''' and switching back restores it. The view label copies the image and text of the checked menu
    ''' item.
    ''' </summary>
    Private Sub ChangeView(Report As Boolean)
        '*
        '* Switch between summary and report view
        '*
        If Report <> ReportView Then
            SuspendLayout()
            ReportView = Report
            If Report Then
                ShowToolbarItems(True)
                lbInfo.Text = lbInfo.Tag
            Else
                ShowToolbarItems(False)
                lbInfo.Tag = lbInfo.Text : lbInfo.Text = "Recent Sales Summary"
            End If
            lblView.Image = TSMenu.CheckedItem.Image
            lblView.Text = ViewText(TSMenu.CheckedItem)
            ShowView()
            ResumeLayout()
        End If
    End Sub

    ''' <summary>
    ''' Returns Count−1 copies of "," so that a spanned cell fills extra CSV columns before its
    ''' text. Count 3 gives "," "," which, inside the caller's opening quote, yields "","","X" for
    ''' text X. Count 0 or 1 returns an empty string.
    ''' </summary>
    Private Function ColSpan(Count As Integer) As String
        '*
        '* Return empty CSV cells for a column span
        '*
        ColSpan = ""
        For i = 2 To Count : ColSpan &= """,""" : Next
    End Function

    ''' <summary>
    ''' Sums column Idx over the rows whose display style is empty, so rows hidden by the filter are
    ''' left out. Visible values 1.50 and 2.25 with Fmt "0.00" give "3.75".
    ''' </summary>
    Private Function ColTotal(Idx As Integer, Fmt As String) As String
        '*
        '* Total the displayed rows
        '*
        Dim TotalVal As Decimal

        For Each Row As HTMLTableRow In TBody.rows
            If Row.style.display = "" Then _
                TotalVal += Nval(Row.cells(Idx).innerText)
        Next : Return TotalVal.ToString(Fmt)
    End Function

    Public Sub CreateReport()
        '*
        '* Validate input and kick off the report engine
        '*
        Dim report As New ReportCls

        '*
        '* Collect variables
        '*
        report.Confine = ReportCls.ConfineEnum.None
        ' Each checked restriction adds its own bit: products 1, printed 2, shipped 4, updated 8.
        ' Printed plus shipped gives 6.
        If mnConfineProducts.Checked Then report.Confine += 1
        If mnPrinted.Checked Then report.Confine += 2
        If mnShipped.Checked Then report.Confine += 4
        If mnUpdated.Checked Then report.Confine += 8
        report.Name = cbReport.Text
        report.Option = cbOptions.Text
        report.Currency = cbCurrency.Text
        report.FromDate = DateMen.FromDate
        report.ToDate = DateMen.ToDate
        report.Find = txSearch.Text
        report.UseCollect = UseCollect
        report.GetFileList()
        CallReportCreate(report)
    End Sub

    ''' <summary>
    ''' Save, export, filter and print need a table with rows. Currency, search and create need a
    ''' report name. The options menu is enabled when it has any items, the count converting to True
    ''' when it is non-zero.
    ''' </summary>
    Public Sub EnableToolBar()
        '*
        '* Enable the toolbar items that apply
        '*
        Dim Flag As Boolean = ToolbarEnabled
        mnSave.Enabled = Flag : mnExport.Enabled = Flag
        txFilter.Enabled = Flag
        mnPrint.Enabled = Flag : mnPreview.Enabled = Flag

        Flag = cbReport.Text > ""
        cbCurrency.Enabled = Flag : txSearch.Enabled = Flag
        btReport.Enabled = Flag : cbOptions.Enabled = cbOptions.DropDownItems.Count
    End Sub

    Public Sub ExportReport()
        '*
        '* Export current report as CSV/XML
        '*
        Using Save As New SaveFileDialog
            '*
            '* Load dialogue from options
            '*
            With Save
                .InitialDirectory = Ini.Str("Reports", "Folder", SpecialDirectories.MyDocuments)
                .Filter = "Save as CSV|*.csv|Save as XML|*.xml"
                ' Filter index 1 is CSV and 2 is XML, and the choice is remembered for next time.
                .FilterIndex = Ini.Int("Reports", "FileType", 1)
                If ShowCentre(Save) = Windows.Forms.DialogResult.OK Then
                    '*
                    '* Show progress
                    '*
                    Cursor.Current = Cursors.WaitCursor
                    Prg.Start("Saving report as CSV...")
                    Cancel.Start()
                    '*
                    '* Do export
                    '*
                    Select Case .FilterIndex
                        ' Both exporters write only rows whose display style is empty, so the file
                        ' matches the filtered view.
                        Case 1 : SaveCSVReport(.FileName)
                        Case 2 : SaveXMLReport(.FileName)
                    End Select
                    '*
                    '* Let the user view
                    '*
                    If Msg.Show("Open this exported file with the default program?",,, _
                    ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Button1 Then Launch(.FileName)
                    ' The file type and folder are stored only after the user confirmed the
                    ' dialog.
                    Ini.Int("Reports", "FileType") = .FilterIndex
                    Ini.Str("Reports", "Folder") = FolderPart(.FileName)
                    Prg.Finish() : Cursor.Current = Cursors.Default
                End If
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Does nothing until a report table is bound. After the rows are filtered, each footer cell
    ''' that carries a "col" attribute is recomputed from the visible rows using its "fmt"
    ''' attribute. Footer cells without "col" are left unchanged.
    ''' </summary>
    Private Sub FilterReport()
        '*
        '* Filter the listed report
        '*
        If TBody Is Nothing OrElse TFoot Is Nothing Then Exit Sub
        FilterRows(TBody, txFilter.Text, btInvert.Checked)
        '*
        '* Recalculate for visible values
        '*
        For Each Cell As HTMLTableCell In TFoot.cells
            If Not IsDBNull(Cell.getAttribute("col")) Then Cell.innerText = _
            ColTotal(Cell.getAttribute("col"), Cell.getAttribute("fmt"))
        Next
    End Sub

    Private WriteOnly Property InfoText As String
        Set(Value As String)
            lbInfo.Text = Value
        End Set
    End Property

    Private Sub IReportFrm_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged
        '*
        '* Show that we're waiting...
        '*
        If Enabled Then
            ' The browser document follows the form's enabled state, and a wait cursor shows while
            ' the form is disabled.
            Enable(wbView.Document, True) : Cursor.Current = Cursors.Default
        Else
            Enable(wbView.Document, False) : Cursor.Current = Cursors.WaitCursor
        End If
    End Sub

    Private Sub IReportFrm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Keeps the header labels aligned with the table columns after a resize.
        If HTDoc IsNot Nothing Then SizeHeader(tlHeader, HTDoc)
    End Sub

    Private Sub lblView_TextChanged(sender As Object, e As EventArgs) Handles lblView.TextChanged
        ' Normalises any assigned text to its trimmed form plus exactly one trailing space.
        lblView.Text = lblView.Text.Trim & " "
    End Sub

    Private Sub LoadReport(Report As ReportCls)
        '*
        '* Display selected report in the report view
        '*
        Cancel.Finish() : Prg.Caption = "Loading report..."
        InfoText = "Loading report..."
        CurrentReport = Report
        ' Order matters. CurrentReport must be set before the title is shown, and LoadView must
        ' rebind the table before the header and sort arrow are laid out.
        ' HTDoc is set once the view has loaded its page. A browser without an engine (Mono)
        ' never loads one, and the report is then kept without being shown.
        ShowInfoText()
        ' In a single-line If every statement after Then is conditional, so both LoadView and
        ' SetHeader are skipped when there is no document. ShowSortColumn and EnableToolBar run in
        ' either case.
        If HTDoc IsNot Nothing Then LoadView() : SetHeader(tlHeader, HTDoc)
        ShowSortColumn() : EnableToolBar()
        Prg.Finish()
    End Sub

    Public Sub LoadReports()
        '*
        '* Load base reports and extended reports from the resource file and
        '* add to the report list.
        '*
        ReportList.AddRange(My.Resources.Reports.SplitLines)
        ReportList.AddRange(Reports_AddReports())
        '*
        '* Populate the reports menu
        '*
        cbReport.DropDownItems.Clear()
        For Each Line As String In ReportList
            cbReport.DropDownItems.Add(Line.Split("="c)(0))
        Next
    End Sub

    ''' <summary>
    ''' The page must contain elements with ids "rows", "totals" and "header". For the last two, the
    ''' first child must be a table row. FilterReport reapplies the current filter text to the new
    ''' rows and refreshes the totals.
    ''' </summary>
    Private Sub LoadView()
        '*
        '* Put current report in the view
        '*
        wbView.Document.Body.InnerHtml = CurrentReport.ReportHtml
        TBody = wbView.Document.GetElementById("rows").DomElement
        TFoot = wbView.Document.GetElementById("totals").FirstChild.DomElement
        THead = wbView.Document.GetElementById("header").FirstChild.DomElement

        FilterReport()

        ShowView()
    End Sub

    Private Sub mnExport_Click(sender As Object, e As EventArgs) Handles mnExport.Click
        '*
        '* Export the report
        '*
        ExportReport()
    End Sub

    Private Sub mnOpen_Click(sender As Object, e As EventArgs) Handles mnOpen.Click
        '*
        '* Open a saved report file and display it
        '*
        Using Dialog As New OpenFileDialog
            With Dialog
                .FileName = "*.pr3"
                .Filter = "Packing Partner Report Files (*.pr3)|*.pr3|All Files (*.*)|*.*"
                If ShowCentre(Dialog) = Windows.Forms.DialogResult.OK Then
                    TSMenu.CheckedItem = mnReports
                    ' The deserialised object is cast to ReportCls and shown exactly like a
                    ' freshly created report.
                    LoadReport(CType(ReadSerial(.FileName), ReportCls))
                End If
            End With
        End Using
    End Sub

    Private Sub mnPreview_Click(sender As Object, e As EventArgs) Handles mnPreview.Click
        '*
        '* Preview current report
        '*
        PrintReport(True)
    End Sub

    Private Sub mnPrint_Click(sender As Object, e As EventArgs) Handles mnPrint.Click
        '*
        '* Print current report
        '*
        PrintReport(False)
    End Sub

    Private Sub mnSave_Click(sender As Object, e As EventArgs) Handles mnSave.Click
        '*
        '* Save current report
        '*
        Using Save As New SaveFileDialog
            With Save
                .DefaultExt = "pr3"
                .InitialDirectory = SpecialDirectories.MyDocuments
                .Filter = "Packing Partner Report Files (*.pr3)|*.pr3|All Files (*.*)|*.*"
                ' Saves CurrentReport as it stands now, including any row order set by column
                ' sorting.
                If ShowCentre(Save) = Windows.Forms.DialogResult.OK Then _
                    WriteSerial(.FileName, CurrentReport)
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Builds a standalone page from a print stylesheet, the info bar title and the live report
    ''' body. The highlight is switched on before the body is captured and off afterwards.
    ''' </summary>
    Private Function PrintHTML() As String
        '*
        '* Assemble the HTML to show the report in print
        '*
        Dim css As String
        High.Highlight(True)
        ' The list font from settings goes into the {font} slot, defaulting to "10pt Arial".
        css = Ini.Str("List", "Font", "10pt Arial")
        ' The placeholder replacements apply only to the parenthesised head text, so report
        ' content containing "{font}" or "{title}" is untouched. In the body, each occurrence of
        ' row followed by a double quote gets an inline display:none, hiding elements that carry
        ' such a value.
        PrintHTML = ("<html unselectable=on><head><style type='text/css'>" & _
            "body,td,th,div{font:{font}}" & _
            "body{margin:0;padding:0}" & _
            "table{width:100%;border-collapse:collapse}" &
            "tr{vertical-align:top}" &
            "td{border:1px solid black;padding:1px}" & _
            ".tc{text-align:center}" & _
            ".tt{border:none;text-align:right}" & _
            ".tn{border:none}" & _
            ".tr{text-align:right}" & _
            ".pr{padding-right:3px}" & _
            ".igm{font-weight:bold}" & _
            ".ito{font-weight:bold}" & _
            ".ivo{color:darkred}" & _
            "</style></head><body style='pointer-events:none;{margin}'>" & _
            "<div id=frame><div id=title style='text-align:center;font-weight:bold'>{title}</div>") _
            .Replace("{font}", css).Replace("{title}", lbInfo.Text) & _
            wbView.Document.Body.OuterHtml.Replace("row""", "row"" style=display:none") & "</html>"
        High.Highlight(False)
    End Function

    Public Sub PrintReport(Preview As Boolean)
        '*
        '* Previews/Prints the current report
        '*
        On Error Resume Next
        '*
        '* Initialise report headers
        '*
        tStrip.Enabled = False
        With New PrintReportCls
            .ReportHtml = PrintHTML()
            ' Printer settings are read from report.printset in the data folder and written back
            ' after printing, so choices made in the dialog persist.
            .Printer.Settings = ReadSettings(DataFolder & "report.printset")
            .Printer.Print(Preview)
            WriteSettings(DataFolder & "report.printset", .Printer.Settings)
            .Printer.Dispose()
        End With
        tStrip.Enabled = True
    End Sub

    Private Sub ReportFrm_FormClosing(sender As Object, _
    e As FormClosingEventArgs) Handles Me.FormClosing
        '*
        '* Save sort status
        '*
        MainFrm.StatusGlobal = "Closing reports..."
        ' These keys mirror the ones read in ReportTab_Load. Each confine menu item is stored
        ' under its own text.
        Ini.Str("Reports", "LastReport") = cbReport.Text
        Ini.Str("Reports", "LastSort") = cbOptions.Text
        Ini.Str("Reports", "LastCurrency") = cbCurrency.Text
        Ini.Bool("Reports", "CollectDate") = UseCollect
        Ini.Bool("Reports", "UseCollect") = DateMen.UseCollect
        Ini.Str("Reports", "FromDate") = DateMen.FromDate.ToShortDateString
        Ini.Str("Reports", "ToDate") = DateMen.ToDate.ToShortDateString
        Ini.Str("Reports", "Period") = DateMen.Period
        For Each Button As ToolStripMenuItem In btConfine.DropDownItems.OfType(Of ToolStripMenuItem)
            Ini.Str("Reports", Button.Text) = Button.Checked
        Next
    End Sub

    Private Sub ReportTab_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        '*
        '* Set focus when this tab gains focus
        '*
        MainFrm.Title(Me) = "Reports"
        wbView.Focus()
    End Sub

    Private Sub ReportTab_Load(sender As Object, e As EventArgs) Handles Me.Load
        '*
        '* Initialise the reports tab
        '*
        SplashState = "Loading reports..."
        TSMenu.SetCollapse()
        '*
        '* Load default search dates and variables
        '*
        DateMen.UseCollect = Ini.Bool("Reports", "UseCollect")
        ' A missing date key falls back to today's short date string before DateValue parses it.
        DateMen.FromDate = DateValue(Ini.Str("Reports", "FromDate", Today.ToShortDateString))
        DateMen.ToDate = DateValue(Ini.Str("Reports", "ToDate", Today.ToShortDateString))
        DateMen.Period = Ini.Str("Reports", "Period")
        '*
        '* Load report list and default sort order
        '*
        LoadReports()
        cbReport.SelectItemExact(Ini.Str("Reports", "LastReport"))
        cbOptions.SelectItemExact(Ini.Str("Reports", "LastSort"))
        '*
        '* Plonk currencies in the menu
        '*
        For Each Currency As String In "AUD CAD EUR GBP PLN SEK USD ALL".Split
            cbCurrency.DropDownItems.Add(Currency)
        Next : cbCurrency.SelectItemExact(Ini.Str("Reports", "LastCurrency", "GBP"))
        '*
        '* Collect date flag and search sub-options
        '*
        UseCollect = Ini.Bool("Reports", "CollectDate")
        For Each Button As ToolStripMenuItem In btConfine.DropDownItems.OfType(Of ToolStripMenuItem)
            Button.Checked = Ini.Bool("Reports", Button.Text)
        Next
        '*
        '* Cache sort arrows and attach the header click handlers
        '*
        IndAToZ = My.Resources.Sort_AZ
        IndZToA = My.Resources.Sort_ZA
        AddHeaderHandlers()
        '*
        '* Set the toolbar buttons
        '*
        EnableToolBar()
        '*
        '* Cache an empty HTML page
        '*
        LoadBrowser(wbSum, "<html><head><style>*{font:[font]}table{width:100%; " & _
            "max-width:800px;box-shadow: 2px 2px 12px gainsboro;border-radius:5px;" & _
            "margin:20px auto;padding:10px 20px}div{margin:10px 0px;padding:10px;" & _
            "border:1px solid gainsboro;border-radius:5px}h1{font-size:150%;font-weight:bold;" & _
            "margin:0}span{float:right}</style></head><body></body></html>")
        '*
        '* Start sales summary
        '*
        BGCreateReportSummary()
        '*
        '* Display the sales summary
        '*
        TSMenu.CheckedItem = mnSummary
        MainFrm.NotifyTabLoaded()
    End Sub

    Public Sub SaveCSVReport(File As String)
        '*
        '* Save the table as a CSV file
        '*
        On Error GoTo EH
        '*
        '* Iterate through the table
        '*
        Dim Html As New Text.StringBuilder, ColCount As Integer, CSpan As String
        ' ColCount holds the last cell index, which marks the cell that closes its quote without a
        ' trailing comma. Cells A, B, C give "A","B","C".
        ColCount = THead.cells.length - 1
        For Each Col As HTMLTableCell In THead.cells
            Select Case True
                Case Col.cellIndex = 0 : Html.Append(Chr(34) & Col.id & Chr(34) & "," & Chr(34))
                Case Col.cellIndex = ColCount : Html.Append(Col.id & Chr(34))
                Case Else : Html.Append(Col.id & Chr(34) & "," & Chr(34))
            End Select
        Next
        '*
        '* Recreate each visible row
        '*
        Prg.Maximum = TBody.rows.length
        For Each Row As HTMLTableRow In TBody.rows
            If Row.style.display = "" Then
                Html.AppendLine()
                ' Recomputed for each row because colspans can change the cell count.
                ColCount = Row.cells.length - 1
                For Each Col As HTMLTableCell In Row.cells
                    CSpan = ColSpan(Col.colSpan)
                    ' Line breaks become ", " and embedded quotes are doubled. A cell spanning 2
                    ' with text 5 produces ","5 inside its quotes.
                    CSpan &= Col.innerText.Replace(vbNewLine, ", ").Replace(Chr(34), Chr(34) & Chr(34))
                    Select Case True
                        Case Col.cellIndex = 0 : Html.Append(Chr(34) & CSpan & Chr(34) & "," & Chr(34))
                        Case Col.cellIndex = ColCount : Html.Append(CSpan & Chr(34))
                        Case Else : Html.Append(CSpan & Chr(34) & "," & Chr(34))
                    End Select
                Next
            End If : Prg.IncValue() : If Cancel.Check Then Exit Sub
        Next
        '*
        '* Add the footer
        '*
        Html.AppendLine()
        ColCount = TFoot.cells.length - 1
        For Each Col As HTMLTableCell In TFoot.cells
            CSpan = ColSpan(Col.colSpan)
            CSpan &= Col.innerText.Replace(vbNewLine, ", ").Replace(Chr(34), Chr(34) & Chr(34))
            Select Case True
                Case Col.cellIndex = 0 : Html.Append(Chr(34) & CSpan & Chr(34) & "," & Chr(34))
                Case Col.cellIndex = ColCount : Html.Append(CSpan & Chr(34))
                Case Else : Html.Append(CSpan & Chr(34) & "," & Chr(34))
            End Select
        Next
        '*
        '* Save report to disk
        '*
        Do
            If Not ExportText(File, Html.ToString) Then
                If Msg.Show("Error export report, " & Err.Description,,, _
                ExtMsgBox.MsgButtons.RetryCancel) = ExtMsgBox.MsgResult.Button1 Then Continue Do
            End If
            Exit Do
        Loop
        Exit Sub
' Errors are logged, and execution continues with the next statement.
EH:     WriteError() : Resume Next
    End Sub

    ''' <summary>
    ''' Element names come from the "xml" attributes of the header row, each body row, each cell and
    ''' the footer row. The header row's name is used as the root element and closed at the end.
    ''' Cell text is escaped, with line breaks replaced by ", ".
    ''' </summary>
    Public Sub SaveXMLReport(File As String)
        '*
        '* Save the table as an XML file
        '*
        On Error GoTo EH
        '*
        '* Iterate through the table
        '*
        Dim Html As New System.Text.StringBuilder, ColCount As Integer
        Dim Text As String, RowTag As String, ColTag As String
        Prg.Start("Saving report as XML...")
        ColCount = THead.cells.length - 1
        '*
        '* Add header
        '*
        RowTag = THead.getAttribute("xml")
        Html.AppendLine("<?xml version=""1.0"" encoding=""UTF-8""?>")
        Html.AppendLine("<" & RowTag & ">")
        '*
        '* Recreate each visible row
        '*
        Prg.Maximum = TBody.rows.length
        For Each Row As HTMLTableRow In TBody.rows
            If Row.style.display = "" Then
                '*
                '* Write row
                '*
                RowTag = Row.getAttribute("xml")
                Html.AppendLine("<" & RowTag & ">")
                For Each Col As HTMLTableCell In Row.cells
                    ColTag = Col.getAttribute("xml")
                    Text = Col.innerText.Replace(vbNewLine, ", ")
                    Html.AppendFormat("<{0}>{1}</{0}>", ColTag, Text.Escape)
                    Html.AppendLine()
                Next
                Html.AppendLine("</" & RowTag & ">")
            End If : Prg.IncValue() : If Cancel.Check Then Exit Sub
        Next
        '*
        '* Write footer
        '*
        RowTag = TFoot.getAttribute("xml")
        Html.AppendLine("<" & RowTag & ">")
        For Each Col As HTMLTableCell In TFoot.cells
            ColTag = Col.getAttribute("xml")
            Text = Col.innerText.Replace(vbNewLine, ", ")
            Html.AppendFormat("<{0}>{1}</{0}>", ColTag, Text.Escape)
            Html.AppendLine()
        Next
        Html.AppendLine("</" & RowTag & ">")
        '*
        '* End of report
        '*
        Html.AppendLine("</" & THead.getAttribute("xml") & ">")
        WriteText(File, Html.ToString)
        Exit Sub
EH:     WriteError() : Resume Next
    End Sub

    Private Sub ShowInfoText()
        '*
        '* Show report title in the info bar
        '*
        lbInfo.Text = CurrentReport.Title
    End Sub

    Private Sub ShowSortColumn()
        '*
        '* Set the sort direction in the header row
        '*
        Dim Image As Image
        ' The arrow points the way the current sort runs. Only the label whose TabIndex equals
        ' SortIndex shows it, and every other label is cleared. Every header control is treated as
        ' a Label.
        Image = If(CurrentReport.SortAToZ, IndAToZ, IndZToA)
        For Each Col As Label In tlHeader.Controls
            If Col.TabIndex = CurrentReport.SortIndex Then Col.Image = Image Else Col.Image = Nothing
        Next
    End Sub

    Friend Sub ShowSummary(Html As String)
        '*
        '* Show the sales summary
        '*
        ' Mono's WebBrowser has no engine: with no document the summary is not shown.
        If wbSum.Document IsNot Nothing Then wbSum.Document.Body.InnerHtml = Html
        ShowView()
    End Sub

    ''' <summary>
    ''' Flag is inverted right after btReport. In the report view, items up to and including
    ''' btReport are shown and later ones hidden; the summary view does the reverse. MainFrm.btTools
    ''' keeps its visibility.
    ''' </summary>
    Private Sub ShowToolbarItems(Flag As Boolean)
        '*
        '* Show/hide toolbar entries that are common to all views
        '*
        tStrip.SuspendLayout()
        For Each Button As ToolStripItem In tStrip.Items
            If Button IsNot MainFrm.btTools Then Button.Visible = Flag
            If Button Is btReport Then Flag = Not Flag
        Next : tStrip.ResumeLayout()
    End Sub

    Private Sub ShowView()
        '*
        '* Show the correct window
        '*
        If ReportView Then
            ' An empty body means nothing is loaded yet, so the hint page is shown instead. Mono's
            ' WebBrowser has no engine and no document: that reads as empty too.
            If wbView.Document?.Body?.InnerText > "" Then
                pnReport.BringToFront()
            Else
                wbHint.Navigate("Reports", "Reports")
            End If
        Else
            If wbSum.Document?.Body?.InnerText > "" Then
                pnSummary.BringToFront()
            Else
                wbHint.Navigate("Reports", "Summary")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keys and row HTML are collected by section row index. Clicking the column that is already
    ''' sorted A–Z reverses the rows and marks the sort Z–A. Any other click sorts A–Z by key. So
    ''' one column cycles through ascending, descending, ascending.
    ''' </summary>
    Private Sub SortByColumn(Index As Integer)
        '*
        '* Sort the report by the user's choice
        '*
        If TBody Is Nothing OrElse CurrentReport Is Nothing Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        '*
        '* Collect the current order and the sort keys
        '*
        Dim LastRow As Integer = TBody.rows.length - 1
        ' Dim Order(LastRow) gives LastRow+1 slots. An empty table gives LastRow −1 and empty
        ' arrays.
        Dim Order(LastRow) As String, Sort(LastRow) As String
        For Each Row As HTMLTableRow In TBody.rows
            Order(Row.sectionRowIndex) = Row.outerHTML
            Sort(Row.sectionRowIndex) = SortText(Index, Row.cells(Index).innerText)
        Next
        '*
        '* Reverse the current order or sort in ascending order
        '*
        If Index = CurrentReport.SortIndex And CurrentReport.SortAToZ Then
            Array.Reverse(Order)
            CurrentReport.SortAToZ = False
        Else
            ' The two-array overload reorders Order in step with the Sort keys.
            Array.Sort(Sort, Order)
            CurrentReport.SortAToZ = True
        End If
        '*
        '* Save new sort index and order
        '*
        CurrentReport.SortIndex = Index
        ' The report's rows are re-added in the new order, then reloaded into the view, so a later
        ' save keeps this order.
        CurrentReport.Start()
        For Each Line As String In Order
            CurrentReport.AddRow(Line)
        Next : LoadView() : ShowSortColumn()
        Cursor.Current = Cursors.Default
    End Sub

    Private Function SortText(Column As Integer, Text As String) As String
        '*
        '* Return a padded string for sorted column text
        '*
        On Error Resume Next
        Select Case CurrentReport.Name
            Case "VAT on Sales" : SortText = SortVATOnSales(Column, Text)
            Case "Product Sales" : SortText = SortProductSales(Column, Text)
            Case Is > "" : SortText = InvokeScript("Reports_SortReport", CurrentReport, Column, Text)
        End Select
    End Function

    Private Sub tlHeader_Click(sender As Control, e As EventArgs) Handles tlHeader.Click
        '*
        '* Sort the table depending on the clicked column
        '*
        SortByColumn(sender.TabIndex)
    End Sub

    Private ReadOnly Property ToolbarEnabled As Boolean
        Get
            ' The row count converts to Boolean, so a table with zero rows disables the row-based
            ' tools.
            If TBody IsNot Nothing Then _
                Return TBody.rows.length Else Return False
        End Get
    End Property

    Private Sub TSMenu_ViewChanged(Item As ToolStripButton) Handles TSMenu.ViewChanged
        '*
        '* Change to the selected view
        '*
        Select Case Item.Name
            Case "mnSummary" : ChangeView(False)
            Case "mnReports" : ChangeView(True)
        End Select
    End Sub

    Private Sub txFilter_TypingStopped() Handles txFilter.TypingStopped
        '*
        '* Filter report if required
        '*
        FilterReport()
    End Sub

    Private Sub txSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txSearch.KeyDown
        '*
        '* Process the request for report creation
        '*
        If e.KeyCode = Keys.Enter Then
            CreateReport() : e.Handled = True
        End If
    End Sub

    Private Sub wbSum_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles wbSum.DocumentCompleted
        '*
        '* Add handler to manipulate the report
        '*
        wbSum.Document.AttachEventHandler("ondblclick", AddressOf EditSummary)
    End Sub

    Private Sub wbSum_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles wbSum.PreviewKeyDown
        '*
        '* Subscribe to help key
        '*
        If e.KeyCode = Keys.F1 Then
            OnHelpRequested(New HelpEventArgs(New Point(0, 0)))
        ElseIf e.KeyCode = Keys.F6 Then
            ShowHTMLSourceView(SourceHTML(wbSum))
        Else : CheckShortcutMenu(e)
        End If
    End Sub

    Private Sub wbView_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles wbView.DocumentCompleted
        '*
        '* Attach handler for mouse over
        '*
        On Error Resume Next
        ' HTDoc is reassigned on each load, and the highlighter is attached to that document.
        HTDoc = wbView.Document
        High.AttachView(HTDoc, Nothing)
    End Sub

    Private Sub wbView_NewWindow(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles wbView.NewWindow
        '*
        '* Attempt to jump to an order on a new window request
        '*
        On Error Resume Next
        Dim Link As HtmlElement
        ' A new-window request is turned into an order view for the focused element's href, and
        ' the window itself is cancelled.
        Link = wbView.Document.ActiveElement
        ShowOrderView(Link.GetAttribute("href"))
        e.Cancel = True
    End Sub

    Private Sub wbView_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles wbView.PreviewKeyDown
        '*
        '* Subscribe to help key
        '*
        If e.KeyCode = Keys.F1 Then
            OnHelpRequested(New HelpEventArgs(New Point(0, 0)))
        ElseIf e.KeyCode = Keys.F6 Then
            ShowHTMLSourceView(SourceHTML(wbView))
        ElseIf e.Control Then
            Select Case e.KeyCode
                Case Keys.C : ExecCommand(wbView, "copy")
                Case Keys.F : txFilter.Focus()
                Case Else : CheckShortcutMenu(e)
            End Select
        End If
    End Sub
End Class
