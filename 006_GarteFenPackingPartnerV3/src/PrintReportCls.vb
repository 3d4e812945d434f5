' Splits a report's HTML table into printed pages for the print dialog's events. BeginPrint loads
' ReportHtml into the printer's document, sets the print font and shows the title and footer, then
' cuts the HTML into a head and a foot around the row markers. Each PrintPage shows further hidden
' rows until the frame outgrows the page height, and builds that page from the head, those rows'
' HTML and the foot. RowFirst and RowLast carry the running row numbers from one page to the next.
Imports mshtml

Public Class PrintReportCls
    Public WithEvents Printer As New PrintDlg
    Public ReportHtml As String

    Private HtmlHead As String
    Private HtmlFoot As String

    Private Body As HTMLBody
    Private TBody As HTMLTableSection
    Private Frame As HTMLDivElement

    Private PageHigh As Integer

    Private RowFirst As Integer
    Private RowLast As Integer
    Private RowCount As Integer

    Private Sub Printer_BeginPrint(ByVal Preview As Boolean) Handles Printer.BeginPrint
        Dim StyleSheet As IHTMLStyleSheet
        Dim FontDef As String
        Dim Font12 As String
        Dim Html As String
        On Error Resume Next

        If Cancel.Check Then Exit Sub

        Printer.ListHtml = ReportHtml
        ' PageHigh is the height budget that ShowRow compares the frame's scroll height against.
        PageHigh = GetPrintMargins(Printer)

        Body = CType(CType(Printer.Document, DispHTMLDocument).body, HTMLBody)
        Frame = CType(CType(Body, DispHTMLBody).firstChild, HTMLDivElement)
        StyleSheet = CType(CType(Printer.Document, DispHTMLDocument).styleSheets(0), IHTMLStyleSheet)
        FontDef = Ini.Str("Fonts", "ReportPrint", "8pt Arial")
        Font12 = StyleSheet.rules.item(0).style.font
        ' The first style rule's font text is replaced everywhere in the sheet by the configured
        ' font, default "8pt Arial".
        StyleSheet.cssText = StyleSheet.cssText.Replace(Font12, FontDef)

        CType(Printer.Document, DispHTMLDocument).getElementById("title").style.display = ""
        CType(Printer.Document, DispHTMLDocument).getElementById("footer").style.display = ""

        For Each Header As HTMLTableCell In CObj(FirstChild(CType(Printer.Document, DispHTMLDocument).getElementById("header"))).cells
            ' Each header cell shows its own id as its caption.
            CType(Header, DispHTMLTableCell).innerText = Header.id
        Next

        TBody = CType(CType(Printer.Document, DispHTMLDocument).getElementById("rows"), HTMLTableSection)

        Html = Printer.ListHtml
        ' The marker "<!--ROWS" is 8 characters, so +11 keeps it and the next three characters in
        ' the head, which fits a marker written as "<!--ROWS-->".
        HtmlHead = Html.Substring(0, Html.IndexOf("<!--ROWS") + 11)
        HtmlFoot = Html.Substring(Html.IndexOf("<!--ENDROWS"))

        RowCount = TBody.rows.length
        RowFirst = 1
        RowLast = 0

        Prg.Maximum = TBody.rows.length
    End Sub

    Private Sub Printer_PrintPage(ByRef PageHtml As String) Handles Printer.PrintPage
        Dim Html As New Text.StringBuilder
        Dim Inserted As Boolean
        On Error Resume Next

        Inserted = False
        ' The rows are copied to a list first because removeNode changes the live rows collection
        ' while it is being walked.
        Dim Rows As New Collections.Generic.List(Of HTMLTableRow)
        For Each Item As HTMLTableRow In TBody.rows
            Rows.Add(Item)
        Next
        For Each Row As HTMLTableRow In Rows
            ' Rows already visible are removed from the document, so the frame's height measures
            ' only rows added for this page.
            If CType(Row, DispHTMLTableRow).style.display = "" Then
                CType(Row, DispHTMLTableRow).removeNode(True)
            ElseIf ShowRow(Row) Then
                RowLast += 1
                Html.AppendLine(CType(Row, DispHTMLTableRow).outerHTML)
                Prg.IncValue()
            Else
                ' The first row that does not fit ends the page; it stays hidden and is tried
                ' first on the next page.
                Exit For
            End If
        Next

        ' When no row was added, PageHtml is left as it came.
        If Html.Length Then
            ' The subtitle gives the page's range, e.g. "1 to 45 of 120" when 45 rows fit, after
            ' which RowFirst becomes 46.
            PageHtml = HtmlHead.Replace("{subtitle}", String.Format("Printed {0} {1} - {2} to {3} of {4}", Now.ToLongDateString, Now.ToShortTimeString, RowFirst, RowLast, RowCount))
            PageHtml = PageHtml & Html.ToString & HtmlFoot
            RowLast += CInt(Inserted)
            RowFirst = RowLast + 1
        End If
    End Sub

    Private Function ShowRow(ByVal Row As HTMLTableRow) As Boolean
        On Error Resume Next

        CType(Row, DispHTMLTableRow).style.display = ""
        ' The row stays shown only while the frame's height is strictly below PageHigh; otherwise
        ' it is hidden again and False ends the page.
        If CType(Frame, DispHTMLDivElement).scrollHeight < PageHigh Then
            Return True
        Else
            CType(Row, DispHTMLTableRow).style.display = "none"
            Return False
        End If

    End Function
End Class
