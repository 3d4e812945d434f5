Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Windows.Forms
Imports System.Windows.Forms.HtmlElement
Imports System.Windows.Forms.WebBrowserDocumentCompletedEventArgs
Imports GarteFen.Extensions
Imports mshtml


''' <summary>
''' Report tab form with two browser panes: wbView shows the generated report table and wbSum shows
''' the recent sales summary. A report is built into a ReportCls, its html is written into wbView,
''' and the table's header row, body section and footer row are then kept as live DOM references so
''' that filtering, totals, sorting and export all work on the displayed table.
''' </summary>
Public Class IReportFrm
    Inherits HForm

#Region "Declarations"

    ''' <summary>
    ''' Set only by LoadReport. Sorting, saving, and the currency and option reloads all read or
    ''' change it, so it always describes the table shown in wbView.
    ''' </summary>
    Private CurrentReport As ReportCls                          'Current report object
    Private ReportList As New List(Of String)                   'List of reports to show
    ''' <summary>
    ''' THead, TBody and TFoot are looked up again by LoadView each time the view html is replaced.
    ''' They are Nothing until the first report loads, which is why FilterReport and SortByColumn
    ''' check them first.
    ''' </summary>
    Private THead As HTMLTableRow                               'Head of table
    Private TBody As HTMLTableSection                           'Body of table
    Private TFoot As HTMLTableRow                               'Footer of table
    Private IndAToZ, IndZToA As Image                           'A-Z, Z-A column sort indicator
    ''' <summary>
    ''' Toggled by the Collect menu item, copied into each new ReportCls and saved on close.
    ''' Changing it affects only the next report that is created.
    ''' </summary>
    Private UseCollect As Boolean                               'True to collect date export lines
    ''' <summary>
    ''' Starts True so that the ChangeView(False) call at the end of loading really switches views;
    ''' ChangeView does nothing when asked for the view that is already current.
    ''' </summary>
    Private ReportView As Boolean = True                        'This is the report view
    Private WithEvents High As New HighlightCls                 'Highlight words in look-up
    ''' <summary>
    ''' Captured from wbView on each DocumentCompleted and passed to the highlighter and to the
    ''' header sizing and setup calls.
    ''' </summary>
    Private WithEvents HTDoc As System.Windows.Forms.HtmlDocument 'Html document for look-up

#End Region

#Region "Header row"

    ''' <summary>
    ''' Run once at load. A second call would attach the handler again, so one click would sort
    ''' twice and the second pass would reverse the first.
    ''' </summary>
    Private Sub AddHeaderHandlers()
        ' Trap click events
        For Each hdr As Control In tlHeader.Controls
            AddHandler hdr.Click, AddressOf tlHeader_Click
        Next
    End Sub

    ''' <summary>
    ''' Each header control's Tag holds its column index. The value is converted late-bound to the
    ''' Integer that SortByColumn expects.
    ''' </summary>
    Private Sub tlHeader_Click(sender As Control, e As EventArgs) Handles tlHeader.Click
        SortByColumn(sender.Tag)
    End Sub

#End Region

#Region "Object events"

    Private Sub btEdit_Click(sender As Object, e As EventArgs) Handles btEdit.Click
        Summary.EditSummary()
    End Sub

    Private Sub btInvert_CheckedChanged(sender As Object, e As EventArgs) Handles btInvert.CheckedChanged
        FilterReport()
    End Sub

    Private Sub btOptions_Click(sender As Object, e As EventArgs) Handles btOptions.Click
        NonModal.ShowSettings("tpsettings", "Sales Summary")
    End Sub

    Private Sub btRefresh_Click(sender As Object, e As EventArgs) Handles btRefresh.Click
        Summary.UpdateSummary()
    End Sub

    Private Sub btReport_Click(sender As Object, e As EventArgs) Handles btReport.Click
        CreateReport()
    End Sub

    ''' <summary>
    ''' Rebuilds only when the displayed report is the one selected in cbReport and its currency
    ''' really differs, so choosing the same currency again costs nothing. Both conditions are
    ''' always evaluated because And does not short-circuit.
    ''' </summary>
    Private Sub cbCurrency_SelectedIndexChanged(sender As Object, e As EventArgs)
        ' Report currency may have changed: if a report is already displayed then
        ' reload it using the new currency
        On Error Resume Next
        If CurrentReport IsNot Nothing Then
            If CurrentReport.Name = cbReport.Text And CurrentReport.Currency <> cbCurrency.Text Then
                CurrentReport.Currency = cbCurrency.Text
                CallReportCreate(CurrentReport)
            End If
        End If
    End Sub

    ''' <summary>
    ''' ReportList entries have the form "Name=Option1|Option2". Every entry whose text begins with
    ''' the selected name contributes its options, so the prefix test also matches longer names that
    ''' start with the same text.
    ''' </summary>
    Private Sub cbReport_SelectedIndexChanged(sender As Object, e As EventArgs)
        On Error Resume Next
        ' Reset options list
        cbOptions.Items.Clear()
        ' Add items from view list
        For Each View As String In ReportList
            If View.StartsWith(cbReport.Text) Then
                ' Each report has two parts, name before = and a list of options after
                Dim Cols = View.Split("="c)
                Dim Rows = Cols(1).Split("|"c)
                For Each Row As String In Rows
                    cbOptions.Items.Add(Row)
                Next
            End If
        Next
        ' If the list is empty this raises. On Error Resume Next skips the error, so EnableToolBar
        ' still runs and disables cbOptions.
        cbOptions.SelectedIndex = 0

        ' Enable or disable tool bar buttons
        EnableToolBar()
    End Sub

    Private Sub cbSort_SelectedIndexChanged(sender As Object, e As EventArgs)
        ' Report option may have changed: if a report is already displayed then
        ' reload it using the new option
        On Error Resume Next
        If CurrentReport IsNot Nothing Then
            If CurrentReport.Name = cbReport.Text And CurrentReport.Option <> cbOptions.Text Then
                CurrentReport.Option = cbOptions.Text
                CallReportCreate(CurrentReport)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the dates drop-down open while Collect date is clicked; Mouse_Leave turns auto-close
    ''' back on.
    ''' </summary>
    Private Sub Mouse_Down(sender As Object, e As EventArgs)
        ' Stop menu from closing when Collect date is clicked
        btDates.DropDown.AutoClose = False
    End Sub

    Private Sub Mouse_Leave(sender As Object, e As EventArgs)
        ' Reset open/close menu
        btDates.DropDown.AutoClose = True
    End Sub

    Private Sub mnCollect_Click(sender As Object, e As EventArgs)
        UseCollect = Not UseCollect
    End Sub

    Private Sub mnExport_Click(sender As Object, e As EventArgs) Handles mnExport.Click
        ExportReport()
    End Sub

    Private Sub mnOpen_Click(sender As Object, e As EventArgs) Handles mnOpen.Click
        Using OFD As New OpenFileDialog
            OFD.FileName = "*.pr3"
            OFD.Filter = "Packing Partner Report Files (*.pr3)|*.pr3|All Files (*.*)|*.*"
            If ShowCentre(OFD) = DialogResult.OK Then
                ' The report panel is brought forward before the loaded report is written into it.
                ChangeView(True)
                ' The file holds a serialized ReportCls, so loading it skips creation and goes
                ' straight to display.
                LoadReport(CType(ReadSerial(OFD.FileName), ReportCls))
            End If
        End Using
    End Sub


    Private Sub mnPreview_Click(sender As Object, e As EventArgs) Handles mnPreview.Click
        PrintReport(True)
    End Sub

    Private Sub mnPrint_Click(sender As Object, e As EventArgs) Handles mnPrint.Click
        PrintReport(False)
    End Sub

    Private Sub mnSave_Click(sender As Object, e As EventArgs) Handles mnSave.Click
        Using SFD As New SaveFileDialog
            SFD.DefaultExt = "pr3"
            SFD.InitialDirectory = SpecialDirectories.MyDocuments
            SFD.Filter = "Packing Partner Report Files (*.pr3)|*.pr3|All Files (*.*)|*.*"
            ' Writes the displayed report object. The button is enabled only while the table body
            ' has rows.
            If ShowCentre(SFD) = DialogResult.OK Then WriteSerial(SFD.FileName, CurrentReport)
        End Using
    End Sub

    Private Sub mnSummary_Click(sender As Object, e As EventArgs) Handles mnSummary.Click
        ' Layout is suspended because ChangeView toggles the visibility of many tsView items at
        ' once.
        tsView.SuspendLayout()
        ChangeView(False)
        tsView.ResumeLayout()
    End Sub

#End Region

#Region "wbSum"

    Private Sub wbSum_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) _
            Handles wbSum.PreviewKeyDown
        ' Keys typed into the browser do not reach the form's help handling, so F1 is raised here
        ' by hand.
        If e.KeyCode = Keys.F1 Then OnHelpRequested(New HelpEventArgs(New Point(0, 0)))
    End Sub

    Private Sub wbSum_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) _
            Handles wbSum.DocumentCompleted
        ' Set double click handler
        wbSum.Document.AttachEventHandler("ondblclick", AddressOf Summary.EditSummary)
    End Sub

#End Region

#Region "wbView"

    Private Sub View_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) _
    Handles wbView.DocumentCompleted
        On Error Resume Next
        ' Set HTDoc when document loads
        HTDoc = wbView.Document
        High.AttachView(HTDoc, Nothing)

    End Sub

    ''' <summary>
    ''' The outline's base target=_blank makes every link click raise NewWindow. The link's href is
    ''' read from the active element and opened as an order view, and the browser window is
    ''' cancelled.
    ''' </summary>
    Private Sub View_NewWindow(sender As Object, e As CancelEventArgs) Handles wbView.NewWindow
        ' Suppress opening new window and show the linked order instead
        On Error Resume Next
        Dim EL = wbView.Document.ActiveElement
        ShowOrderView(EL.GetAttribute("href"))
        e.Cancel = True
    End Sub

    Private Sub View_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) _
        Handles wbView.PreviewKeyDown
        If e.KeyCode = Keys.F1 Then OnHelpRequested(New HelpEventArgs(New Point(0, 0)))
    End Sub

#End Region

#Region "txFilter"

    Private Sub TxtFilter_TextChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Filtering waits until typing pauses, rather than running on every keystroke.
    ''' </summary>
    Private Sub TxtFilter_TypingStopped(Enter As Boolean)
        FilterReport()
    End Sub

#End Region

#Region "txSearch"

    Private Sub txSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            CreateReport()
            ' Marks Enter as handled so the text box does no further processing of it.
            e.Handled = True
        End If
    End Sub

#End Region

#Region "Code"

    ''' <summary>
    ''' Creation flow: save the current info text, switch to the report view, pause folder sync,
    ''' build the report, then either display it or restore the old text. On Error Resume Next lets
    ''' an error in a builder leave OK False and still reach Prg.Finish and EnableFolderSync.
    ''' </summary>
    Private Sub CallReportCreate(Report As ReportCls)
        ' Create the report and display
        On Error Resume Next
        ' Save previous info text
        Dim Txt = lbInfo.Text
        InfoText = "Creating Report..."
        ChangeView(True)
        FolderSync.DisableFolderSync(True)
        ' Different types of report
        Cancel.Start()
        Report.Start()
        Dim OK As Boolean
        ' The two built-in names use their own builders, and any other non-empty name is passed to
        ' the script. An empty name matches no case, so OK stays False and the previous text is
        ' restored.
        Select Case Report.Name
            Case "VAT on Sales" : OK = CreateVATonSales(Report)
            Case "Product Sales" : OK = CreateProductSales(Report)
            Case Is > "" : OK = InvokeScript("Reports_CreateReport", Report)
        End Select
        If OK Then LoadReport(Report) Else InfoText = Txt
        Prg.Finish()
        FolderSync.EnableFolderSync()
    End Sub

    ''' <summary>
    ''' When switching to the summary, the report's info text is kept in lbInfo.Tag and put back
    ''' when returning to the report view.
    ''' </summary>
    Private Sub ChangeView(Report As Boolean)
        ' Switch to report view if {Report} - summary if not
        On Error Resume Next
        If Report = ReportView Then Exit Sub
        ReportView = Report
        If Report Then
            pnReport.BringToFront()
            lbReport.Image = mnReports.Image
            lbInfo.Text = lbInfo.Tag
        Else
            pnSummary.BringToFront()
            lbReport.Image = mnSummary.Image
            lbInfo.Tag = lbInfo.Text
            lbInfo.Text = "Recent Sales Summary"
        End If
        ' Display / hide appropriate tools
        For idx As Integer = 3 To tsView.Items.Count - 1
            tsView.Items(idx).Visible = Not Report
        Next
        ' As there is no browser navigating here, we need to do this manually
        ShowHintPage()
    End Sub

    ''' <summary>
    ''' Returns the extra CSV separators needed so a cell spanning Count columns still fills Count
    ''' fields. For Count 3 it returns `","","` (two separators); inside the quotes the caller adds,
    ''' a value v becomes "","","v". A Count of 1 or less returns an empty string.
    ''' </summary>
    Private Function ColSpan(Count As Integer) As String
        ' Add space for any spanned columns
        On Error Resume Next
        Dim S = ""
        For idx As Integer = 2 To Count
            S &= ""","""
        Next
        Return S
    End Function

    ''' <summary>
    ''' Adds only rows whose display style is empty, meaning rows not hidden by the filter, and
    ''' formats the sum with Fmt. For example, visible amounts 1.50 and 2.25 with Fmt "0.00" give
    ''' "3.75".
    ''' </summary>
    Private Function ColTotal(Idx As Integer, Fmt As String) As String
        ' Sum any amounts in column {Idx}
        Dim Tot As Decimal
        For Each RW As HTMLTableRow In TBody.rows
            If RW.style.display = "" Then Tot += Nval(RW.cells(Idx).innerText)
        Next
        Return Tot.ToString(Fmt)

    End Function

    Public Sub CreateReport()
        ' Create report object
        If CheckFeature(cbReport.Text) = False Then Exit Sub
        Dim Report As New ReportCls
        ' Confine is a set of bit flags: products 1, printed 2, shipped 4, updated 8. With Printed
        ' and Shipped checked it becomes 6.
        Report.Confine = ReportCls.ConfineEnum.None
        If mnConfineProducts.Checked Then Report.Confine += 1
        If mnPrinted.Checked Then Report.Confine += 2
        If mnShipped.Checked Then Report.Confine += 4
        If mnUpdated.Checked Then Report.Confine += 8
        Report.Name = cbReport.Text
        Report.Option = cbOptions.Text
        Report.Currency = cbCurrency.Text
        Report.FromDate = DateMen.FromDate
        Report.ToDate = DateMen.ToDate
        Report.Find = txSearch.Text
        Report.UseCollect = UseCollect
        ' Get statements to extract data into report object using report name
        Report.GetFileList()
        CallReportCreate(Report)

    End Sub

    ''' <summary>
    ''' Export, print and filter controls depend on the table having rows; the creation controls
    ''' depend only on a report being selected.
    ''' </summary>
    Public Sub EnableToolBar()
        ' Enable or disable the save and print buttons
        On Error Resume Next
        ' With no report loaded TBody is Nothing, so this raises. The error is skipped and Enbl
        ' keeps its default False, which disables the export and print controls.
        Dim Enbl = TBody.rows.length <> 0
        mnSave.Enabled = Enbl
        mnExport.Enabled = Enbl
        txFilter.Enabled = Enbl
        mnPrint.Enabled = Enbl
        mnPreview.Enabled = Enbl
        ' Enable and disable options, search and create
        Enbl = cbReport.SelectedIndex > -1
        cbCurrency.Enabled = Enbl
        txSearch.Enabled = Enbl
        btReport.Enabled = Enbl
        ' Only enable options if something in list
        cbOptions.Enabled = cbOptions.Items.Count <> 0

    End Sub

    Public Sub ExportReport()
        ' Output current report as a CSV or XML file
        On Error Resume Next
        Using SFD As New SaveFileDialog
            SFD.InitialDirectory = Ini.Str("Reports", "Folder", SpecialDirectories.MyDocuments)
            SFD.Filter = "Save as CSV|*.csv|Save as XML|*.xml"
            ' The last chosen file type and folder are read from the ini file and written back
            ' after each export.
            SFD.FilterIndex = Ini.Int("Reports", "FileType", 1)
            If ShowCentre(SFD) = DialogResult.OK Then
                Cursor.Current = Cursors.WaitCursor
                Cancel.Start()
                ' Filter index 1 writes CSV and 2 writes XML, matching the order of the filter
                ' string.
                Select Case SFD.FilterIndex
                    Case 1 : SaveCSVReport(SFD.FileName)
                    Case 2 : SaveXMLReport(SFD.FileName)
                End Select
                If Msg.Show("Open this exported file with the default program?", "", "",
                            ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.None,
                            ExtMsgBox.MsgBeeps.Default, "", "") = ExtMsgBox.MsgResult.Yes _
                Then
                    Launch(SFD.FileName, "", "", ProcessWindowStyle.Normal, False)
                End If
                Ini.Write("Reports", "FileType", CStr(SFD.FilterIndex))
                Ini.Write("Reports", "Folder", FolderPart(SFD.FileName, True))
                Prg.Finish()
                Cursor.Current = Cursors.Default
            End If
        End Using

    End Sub

    ''' <summary>
    ''' FilterRows hides the body rows that do not match; the footer totals are then recomputed so
    ''' they count only the rows still visible.
    ''' </summary>
    Private Sub FilterReport()
        If TBody Is Nothing OrElse TFoot Is Nothing Then Exit Sub
        FilterRows(TBody, txFilter.Text, btInvert.Checked)
        ' Recalculate totals
        For Each TD As HTMLTableCell In TFoot.cells
            ' Footer cells without a "col" attribute return DBNull and keep their text. Cells that
            ' have one are summed over that column using their "fmt" format.
            If Not IsDBNull(TD.getAttribute("col", 0)) Then _
                TD.innerText = ColTotal(TD.getAttribute("col", 0), TD.getAttribute("fmt", 0))
        Next
    End Sub

    Private WriteOnly Property InfoText As String
        Set(value As String)
            lbInfo.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The browser document is disabled together with the form, with a wait cursor shown meanwhile.
    ''' </summary>
    Private Sub IReportFrm_EnabledChanged(sender As Object, e As EventArgs) _
        Handles Me.EnabledChanged
        If Enabled Then
            Enable(wbView.Document, True)
            Cursor.Current = Cursors.Default
        Else
            Enable(wbView.Document, False)
            Cursor.Current = Cursors.WaitCursor
        End If
    End Sub

    Private Sub IReportFrm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        SizeHeader(tlHeader, HTDoc)
    End Sub

    Private Sub lbReports_Click(sender As Object, e As EventArgs) Handles mnReports.Click
        ' Switch to report view
        tsView.SuspendLayout()
        ChangeView(True)
        tsView.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Order matters: CurrentReport must be set before ShowInfoText and LoadView read it. The
    ''' header and sort indicator are set up after the new table exists, and EnableToolBar runs last
    ''' so it sees the new row count.
    ''' </summary>
    Private Sub LoadReport(Report As ReportCls)
        ' Write report data to www
        On Error Resume Next
        Cancel.Finish()
        Prg.Caption = "Loading report..."
        InfoText = "Loading report..."
        ' Remember for sorting
        CurrentReport = Report
        ShowInfoText()
        LoadView()
        SetHeader(tlHeader, HTDoc)
        ShowSortColumn()
        EnableToolBar()
        Prg.Finish()
    End Sub

    ''' <summary>
    ''' Built-in report definitions come from resources and user ones from the script. The combo
    ''' shows only the part before "=". ReportList is never cleared, so a second call would
    ''' duplicate the entries.
    ''' </summary>
    Public Sub LoadReports()
        ' Add a list of reports
        On Error Resume Next
        ' Load standard reports
        ReportList.AddRange(My.Resources.Reports.SplitLines)
        ' Add user defined reports
        ReportList.AddRange(InvokeScript("Reports_AddReports"))
        cbReport.Items.Clear()
        For Each Rep As String In ReportList
            cbReport.Items.Add(Rep.Split("="c)(0))
        Next
    End Sub

    ''' <summary>
    ''' Replaces the summary body, then checks whether the hint page is needed.
    ''' </summary>
    Friend Sub LoadSummary(Html As String)
        wbSum.Document.Body.InnerHtml = Html
        ShowHintPage()
    End Sub

    ''' <summary>
    ''' Writing InnerHtml replaces the whole table, so the saved row and cell references are looked
    ''' up again. The footer and header rows are the first children of the "totals" and "header"
    ''' elements.
    ''' </summary>
    Private Sub LoadView()
        ' Add report detail to view
        wbView.Document.Body.InnerHtml = CurrentReport.ReportHtml()
        ' Get column objects
        TBody = wbView.Document.GetElementById("rows").DomElement
        TFoot = wbView.Document.GetElementById("totals").FirstChild.DomElement
        THead = wbView.Document.GetElementById("header").FirstChild.DomElement
        ' Filter
        FilterReport()
        ShowHintPage()
    End Sub

    ''' <summary>
    ''' Persists the selections read back in ReportTab_Load. Each confine menu item is stored under
    ''' its own Text, the same key the load loop uses.
    ''' </summary>
    Private Sub m_ReportFrm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles _
        Me.FormClosed
        On Error Resume Next
        Ini.Write("Reports", "LastReport", cbReport.Text)
        Ini.Write("Reports", "LastSort", cbOptions.Text)
        Ini.Write("Reports", "LastCurrency", cbCurrency.Text)
        Ini.Write("Reports", "CollectDate", CStr(UseCollect))
        Ini.Write("Reports", "FromDate", DateMen.FromDate.ToShortDateString)
        Ini.Write("Reports", "ToDate", DateMen.ToDate.ToShortDateString)
        With btConfine.DropDownItems
            For idx As Integer = 0 To .Count - 1
                Dim Item = CType(.Item(idx), ToolStripMenuItem)
                Ini.Write("Reports", Item.Text, CStr(Item.Checked))
            Next
        End With
        WriteState($"Form Closed - {Me.Text}", "")

    End Sub

    ''' <summary>
    ''' The {font} and {title} placeholders take the ini list font and the info label text. Every
    ''' occurrence of row" in the body html gains an inline display:none, so those elements are
    ''' hidden in the printout. High.Highlight is switched on before the body is captured and off
    ''' after.
    ''' </summary>
    Private Function PrintHTML() As String
        ' Build printable html from the report view
        High.Highlight(True)
        Dim Html As String
        Dim Fnt = Ini.Str("List", "Font", "10pt Arial")
        Html = "<html unselectable=on><head><style type='text/css' media='all'>body,td,th,div{font:{font}}body{margin:0;padding:0}table{width:100%;border-collapse:collapse}tr{vertical-align:top}td{;border:1px solid black;padding:1px}.tc{text-align:center}.tt{border:none;text-align:right}.tn{border:none}.tr{text-align:right}.pr{padding-right:3px}.igm{font-weight:bold}.ito{font-weight:bold}.ivo{color:darkred}</style></head><body style='pointer-events:none'><div id=frame><div id=title style='text-align:center;font-weight:bold'>{title}</div>".Replace("{font}", Fnt).Replace("{title}", lbInfo.Text) &
            wbView.Document.Body.OuterHtml.Replace("row""", "row"" style=display:none") &
            "</html>"
        High.Highlight(False)
        Return Html
    End Function

    Public Sub PrintReport(Preview As Boolean)
        ' Print or preview the current report
        On Error Resume Next
        ' The toolbar is disabled while printing or previewing and enabled again afterwards.
        tStrip.Enabled = False
        Dim Rep As New PrintReportCls
        Rep.ReportHtml = PrintHTML()
        ' Printer settings are read from report.printset before printing and saved back
        ' afterwards, so the user's choices carry over between runs.
        Rep.Printer.Settings = ReadSettings(DataFolder & "report.printset")
        Rep.Printer.Print(Preview, False)
        WriteSettings(DataFolder & "report.printset", Rep.Printer.Settings)
        Rep.Printer.Dispose()
        tStrip.Enabled = True
    End Sub

    Private Sub ReportTab_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        MainFrm.Title(Me) = "Reports"
    End Sub

    ''' <summary>
    ''' The view browser is loaded first, then dates, reports and saved choices are restored, and
    ''' the summary is started last. The final ChangeView(False) shows the summary and stores the
    ''' current info text.
    ''' </summary>
    Private Sub ReportTab_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Create columns and set dates
        On Error Resume Next
        SplashState = "Loading reports..."
        tStrip.Renderer = Render
        tsView.Renderer = Render
        ' Set browsers
        Dim Outline As New StringBuilder
        Outline.AppendLine("<html><head><base target=_blank>")
        Outline.AppendLine(
            "<style type='text/css' media='all'>" &
            "body,td,th,div{font:9pt Segoe UI}" &
            "body{margin:0;padding:0}" &
            "table{width:100%;border-collapse:collapse;table-layout:fixed;margin-top:-3px}" &
            "tr{vertical-align:top}" &
            "td{border:1px solid silver;padding:2px}" &
            "img{height:64px}" &
            ".tc{text-align:center}" &
            ".tr{text-align:right}" &
            "th{background:#202020;color:white;font-weight:bold}" &
            "</style>")
        Outline.AppendLine("</head><body></body></html>")
        LoadBrowser(wbView, Outline.ToString)

        ' Set dates
        DateMen.FromDate = DateValue(Ini.Str("Reports", "FromDate", Today.ToShortDateString))
        DateMen.ToDate = DateValue(Ini.Str("Reports", "ToDate", Today.ToShortDateString))
        ' Add reports
        LoadReports()
        ' FindStringExact returns -1 when the saved name is not found, which leaves nothing
        ' selected.
        cbReport.SelectedIndex = cbReport.FindStringExact(Ini.Str("Reports", "LastReport", ""))
        ' Looked up after cbReport is selected because cbOptions' items come from the selected
        ' report's entry.
        cbOptions.SelectedIndex = cbOptions.FindStringExact(Ini.Str("Reports", "LastSort", ""))
        cbCurrency.Items.AddRange({
            "AUD", "CAD", "EUR", "GBP", "PLN", "SEK", "USD", "ALL"
            })
        cbCurrency.SelectedIndex = cbCurrency.FindStringExact(Ini.Str(
        "Reports", "LastCurrency", "GBP"))
        UseCollect = Ini("Reports", "CollectDate", False)
        ' Options on or off?
        With btConfine.DropDownItems
            For idx As Integer = 0 To .Count - 1
                Dim Item = CType(.Item(idx), ToolStripMenuItem)
                Item.Checked = Ini("Reports", Item.Text, False)
            Next
        End With
        ' A-Z, Z-A images
        IndAToZ = My.Resources.Sort_AZ
        IndZToA = My.Resources.Sort_ZA
        ' Apply header handlers
        AddHeaderHandlers()
        EnableToolBar()
        ' Start loading summary in background
        LoadBrowser(wbSum,
                    "<html><head><style type='text/css' media='all'>" &
                    "body,td,th,div{font:9pt Segoe UI}td{padding:5px;border-top:1px solid}" &
                    "</style></head><body></body></html>")
        Summary.BGCreateReportSummary()
        ' View summary
        ChangeView(False)
    End Sub

    ''' <summary>
    ''' Cells are written in quoted, comma-separated form. The first cell opens the quote, the last
    ''' cell closes it, and the others end with ",". Header cells a, b, c give "a","b","c". Header
    ''' text comes from each cell's id, and only visible rows are written.
    ''' </summary>
    Public Sub SaveCSVReport(File As String)
        ' Write report as a CSV file
        On Error Resume Next
        Dim Last As Integer
        Dim Txt As New StringBuilder
        Last = THead.cells.length - 1
        Prg.Start("Saving report as CSV...")
        ' Gather column names from header
        Dim Val As String
        For Each TD As HTMLTableCell In THead.cells
            If TD.cellIndex = 0 Then
                Txt.Append($"""{TD.id}"",""")
            ElseIf TD.cellIndex = Last Then
                Txt.Append($"{TD.id}""")
            Else
                Txt.Append($"{TD.id}"",""")
            End If
        Next

        Prg.Maximum = TBody.rows.length
        ' Add lines
        For Each RW As HTMLTableRow In TBody.rows
            If RW.style.display = "" Then
                Txt.AppendLine()
                ' Add columns, separated by commas
                Last = RW.cells.length - 1
                For Each TD As HTMLTableCell In RW.cells
                    Val = ColSpan(TD.colSpan)
                    ' Replace crlf with comma and space, double any quotes
                    Val &= TD.innerText.Replace(vbCrLf, ", ").Replace("""", """""")
                    If TD.cellIndex = 0 Then
                        Txt.Append($"""{Val}"",""")
                    ElseIf TD.cellIndex = Last Then
                        Txt.Append($"{Val}""")
                    Else
                        Txt.Append($"{Val}"",""")
                    End If
                Next
            End If
            Prg.IncValue()
            ' Cancelling during row processing returns before anything is written to the file.
            If Cancel.Check Then Exit Sub
        Next
        Txt.AppendLine()

        ' Total line
        Last = TFoot.cells.length - 1
        For Each TD As HTMLTableCell In TFoot.cells
            Val = ColSpan(TD.colSpan)
            Val &= TD.innerText.Replace(vbCrLf, ", ").Replace("""", """""")
            If TD.cellIndex = 0 Then
                Txt.Append($"""{Val}"",""")
            ElseIf TD.cellIndex = Last Then
                Txt.Append($"{Val}""")
            Else
                Txt.Append($"{Val}"",""")
            End If
        Next
        ' Try saving as csv
        While Not ExportText(File, Txt.ToString, False) AndAlso
             Msg.Show($"Error export report, {Err.Description}", "", "",
                      ExtMsgBox.MsgButtons.RetryCancel, ExtMsgBox.MsgIcons.None,
                      ExtMsgBox.MsgBeeps.Default, "", "") = ExtMsgBox.MsgResult.Retry
        End While
        Prg.Finish()
    End Sub

    ''' <summary>
    ''' Element names come from "xml" attributes: the header row names the root, each row and the
    ''' footer name a record, and each cell names a field. Cell text is escaped before it is
    ''' written, and only visible rows are included.
    ''' </summary>
    Public Sub SaveXMLReport(File As String)
        ' Write report as an XML file
        On Error Resume Next
        Dim Prog, Val, Nam As String
        Dim Txt As New StringBuilder
        Cursor.Current = Cursors.WaitCursor
        Prg.Start("Saving report as XML...")
        ' Write the XML tag - and the header
        Dim Head = CType(THead.getAttribute("xml"), String)

        Txt.AppendLine("<?xml version=""1.0"" encoding=""UTF-8""?>")
        Txt.AppendLine($"<{Head}>")
        Prg.Maximum = TBody.rows.length
        For Each RW As HTMLTableRow In TBody.rows
            If RW.style.display = "" Then
                Prog = CType(RW.getAttribute("xml"), String)
                Txt.AppendLine($"<{Prog}>")
                ' Add columns
                For Each TD As HTMLTableCell In RW.cells
                    Nam = CType(TD.getAttribute("xml"), String)
                    Val = TD.innerText.Replace(vbCrLf, ", ")
                    Txt.AppendFormat("<{0}>{1}</{0}>", Nam, Escape(Val))
                    Txt.AppendLine()
                Next
                Txt.AppendLine($"</{Prog}>")
            End If
            Prg.IncValue()
            If Cancel.Check Then Exit Sub
        Next
        'Total line
        Prog = CType(TFoot.getAttribute("xml"), String)
        Txt.AppendLine($"<{Prog}>")
        ' Add columns
        For Each TD As HTMLTableCell In TFoot.cells
            Nam = CType(TD.getAttribute("xml"), String)
            Val = TD.innerText.Replace(vbCrLf, ", ")
            Txt.AppendFormat("<{0}>{1}</{0}>", Nam, Escape(Val))
            Txt.AppendLine()
        Next
        Txt.AppendLine($"</{Prog}>")
        Txt.AppendLine($"</{Head}>")

        WriteText(File, Txt.ToString)
        Prg.Finish()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The hint browser is given a help page only when the current view's browser has no text;
    ''' otherwise it gets an empty string.
    ''' </summary>
    Private Sub ShowHintPage()
        ' Check browsers to see if empty
        On Error Resume Next
        Dim Hint As String = ""
        If ReportView Then
            If wbView.Document.Body.InnerText = "" Then Hint = "reports-report.html"
        Else
            If wbSum.Document.Body.InnerText = "" Then Hint = "reports-summary.html"
        End If
        tHint.Navigate(Hint)
    End Sub

    Private Sub ShowInfoText()
        lbInfo.Text = CurrentReport.Title
    End Sub

    ''' <summary>
    ''' A header label whose Tag equals the sort column shows the A-Z or Z-A image, and every other
    ''' label's image is cleared.
    ''' </summary>
    Private Sub ShowSortColumn()
        ' Set sort indicator
        On Error Resume Next
        Dim Img = If(CurrentReport.SortAToZ, IndAToZ, IndZToA)
        For Each Lbl As Label In tlHeader.Controls
            If Lbl.Tag = CurrentReport.SortIndex Then
                Lbl.Image = Img
            Else
                Lbl.Image = Nothing
            End If
        Next
    End Sub

    ''' <summary>
    ''' All rows, hidden ones included, are captured with their sort keys by section index. Clicking
    ''' the sorted A-Z column again just reverses the current order. Any other click sorts rows
    ''' ascending by key. So column 2 clicked three times gives A-Z, Z-A, then A-Z.
    ''' </summary>
    Private Sub SortByColumn(Index As Integer)
        ' Sort the rows by the column indicated, adjust the sort header and sort direction
        If TBody Is Nothing OrElse CurrentReport Is Nothing Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Dim Max = TBody.rows.length - 1
        Dim Rows(Max) As String
        Dim Vals(Max) As String
        For Each Rw As HTMLTableRow In TBody.rows
            Rows(Rw.sectionRowIndex) = Rw.outerHTML
            Vals(Rw.sectionRowIndex) = SortText(Index, Rw.cells(Index).innerText)
        Next
        If Index = CurrentReport.SortIndex And CurrentReport.SortAToZ Then
            Array.Reverse(Rows)
            CurrentReport.SortAToZ = False
        Else
            Array.Sort(Vals, Rows)
            CurrentReport.SortAToZ = True
        End If
        CurrentReport.SortIndex = Index
        ' The report's rows are restarted and re-added in the new order. LoadView then rebuilds
        ' the table and reapplies the filter.
        CurrentReport.Start()
        For Each Rw As String In Rows
            CurrentReport.AddRow(Rw)
        Next
        LoadView()
        ShowSortColumn()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Built-in reports have their own key functions and any other non-empty name asks the script.
    ''' An empty name leaves Srt as Nothing.
    ''' </summary>
    Private Function SortText(Column As Integer, Text As String) As String
        ' Find sort text for {Column} in the current report with text {Text}
        On Error Resume Next
        Dim Srt As String
        Select Case CurrentReport.Name
            Case "VAT on Sales" : Srt = SortVATOnSales(Column, Text)
            Case "Product Sales" : Srt = SortProductSales(Column, Text)
            Case Is > "" : Srt = InvokeScript("Reports_SortReport", CurrentReport,
                                              Column, Text)
        End Select
        Return Srt
    End Function


#End Region


End Class
