''' <summary>
''' Builds a configurable sales summary from archived invoice records and shows it as an HTML table
''' plus a short quick-text label. UpdateSummary loads the row definitions from SummaryFile into
''' SummaryArray, and BuildSummary fills each row's date range, Value and Result in three passes.
''' UpdateSummary then, through the main form's TryInvoke, renders SummaryHtml into the report tab
''' and QuickText into the label. EditSummary hands the shared array to a dialog, writes or deletes
''' the file on OK, and rebuilds from that file. BGCreateReportSummary runs the same rebuild on a
''' background task.
''' </summary>
Friend Module Summary

    <Serializable>
    Friend Structure SummaryStruct
        Dim Display, Period, Rows, FindText As String
        Dim Heading As String
        Dim Caption, Currency As String
        Dim Colour As Color
        Dim Quick As Boolean
        Dim Find As String
        Dim Record, Format As Boolean
        Dim DateStart As Date
        Dim DateEnd As Date
        Dim Result As String
        Dim Value As Decimal
    End Structure

    ''' <summary>
    ''' The file name is appended straight onto DataFolder, so the file lands inside that folder
    ''' only when DataFolder ends with a path separator.
    ''' </summary>
    Friend SummaryFile As String = String.Format("{0}summary.data", DataFolder)
    ''' <summary>
    ''' [font] is a literal token inside the CSS rule that applies to every element.
    ''' </summary>
    Friend Const SummaryBase As String = "<html><head><base target=_blank>" &
                                    "<style>*{font:[font]}" &
                                    "table,td{border-bottom:1px solid gainsboro}" &
                                    "table{border-collapse:collapse}" &
                                    "td{text-align:top;padding:4px}" &
                                    "</style></head><body style='margin:0;padding:0'></body>"

    ''' <summary>
    ''' Shared row list: starts empty, is replaced on every UpdateSummary, and is read by QuickText,
    ''' SummaryHtml and the edit dialog.
    ''' </summary>
    Private SummaryArray() As SummaryStruct = {}

    Friend Sub BGCreateReportSummary()
        ' UpdateSummary runs on a thread-pool thread, so its UI changes go through
        ' MainFrm.TryInvoke.
        Task.Run(Sub() UpdateSummary())
    End Sub

    ''' <summary>
    ''' Works on the array elements in place. Pass one sets dates and flags, pass two adds record
    ''' totals file by file, and pass three fills Sum/Compare rows and formats every Result.
    ''' </summary>
    Friend Sub BuildSummary(ByRef Summary() As SummaryStruct)
        Dim Cur As Cursor = Windows.Forms.Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        'Get records
        ' The same flag goes to ArchiveFiles and to IsInDate, so file selection and the record
        ' date test agree.
        Dim Collect As Boolean = Ini("Sales Summary", "UseCollectDate", False)
        Dim MinDate As Date = DateValue("01/01/2010")
        Dim MaxDate As Date = Today
        ' Days since the start of the week. With a Sunday start, a Wednesday gives 3. With any
        ' other setting, Monday counts as 0, so Wednesday gives (3+6) Mod 7 = 2 and Sunday gives
        ' 6.
        Dim StartDayOfWeek As Integer
        If Ini.Str("Sales Summary", "StartOfWeek", "Sunday") = "Sunday" Then
            StartDayOfWeek = CInt(Today.DayOfWeek)
        Else
            StartDayOfWeek = (CInt(Today.DayOfWeek) + 6) Mod 7
        End If
        ' Every row is reset first, so Sum/Compare rows start from 0 and carry no totals from an
        ' earlier build.
        For i As Integer = 0 To UBound(Summary)
            With Summary(i)
                .Value = 0
                .Result = ""
                .Record = False
                Select Case .Display
                    Case "Heading", "Sum rows", "Compare rows"
                        ' Computed rows skip the date, Find and Record setup and keep Record
                        ' False, so pass two never scans records for them.
                        Continue For
                    Case Else
                        ' Month periods start from the first of the current month, month M. Each
                        ' "Previous N" is the N-month block just before "Current N": 3 gives M-5
                        ' to M-3, 2 gives M-3 to M-2, and 1 gives M-1. A period not listed here
                        ' keeps the dates stored in the file.
                        Select Case .Period
                            Case "Previous 3 months"
                                .DateStart = Today.AddDays(-(Today.Day) + 1).AddMonths(-5)
                                .DateEnd = .DateStart.AddMonths(3).AddDays(-1)
                            Case "Previous 2 months"
                                .DateStart = Today.AddDays(-(Today.Day) + 1).AddMonths(-3)
                                .DateEnd = .DateStart.AddMonths(2).AddDays(-1)
                            Case "Previous 1 month"
                                .DateStart = Today.AddDays(-(Today.Day) + 1).AddMonths(-1)
                                .DateEnd = .DateStart.AddMonths(1).AddDays(-1)
                            Case "Previous 3 months to date"
                                .DateStart = Today.AddDays(-(Today.Day) + 1).AddMonths(-5)
                                ' "To date" variants keep the same start but stop at today's day
                                ' number, shifted back N months, so they span as many days as the
                                ' matching current period.
                                .DateEnd = Today.AddMonths(-3)
                            Case "Previous 2 months to date"
                                .DateStart = Today.AddDays(-(Today.Day) + 1).AddMonths(-3)
                                .DateEnd = Today.AddMonths(-2)
                            Case "Previous 1 month to date"
                                .DateStart = Today.AddDays(-(Today.Day) + 1).AddMonths(-1)
                                .DateEnd = Today.AddMonths(-1)
                            Case "Previous 2 weeks"
                                ' Weeks start Today minus StartDayOfWeek. Previous 2 weeks ends
                                ' the day before Current 2 weeks begins, and its "to date" form
                                ' ends exactly 14 days before today.
                                .DateStart = Today.AddDays(-21 - StartDayOfWeek)
                                .DateEnd = .DateStart.AddDays(13)
                            Case "Previous 1 week"
                                .DateStart = Today.AddDays(-7 - StartDayOfWeek)
                                .DateEnd = .DateStart.AddDays(6)
                            Case "Previous 2 weeks to date"
                                .DateStart = Today.AddDays(-21 - StartDayOfWeek)
                                .DateEnd = .DateStart.AddDays(7 + StartDayOfWeek)
                            Case "Previous 1 week to date"
                                .DateStart = Today.AddDays(-7 - StartDayOfWeek)
                                .DateEnd = .DateStart.AddDays(StartDayOfWeek)
                            Case "Current 3 months"
                                .DateStart = Today.AddDays(-(Today.Day) + 1).AddMonths(-2)
                                .DateEnd = Today
                            Case "Current 2 months"
                                .DateStart = Today.AddDays(-(Today.Day) + 1).AddMonths(-1)
                                .DateEnd = Today
                            Case "Current 1 month"
                                .DateStart = Today.AddDays(-(Today.Day) + 1)
                                .DateEnd = Today
                            Case "Current 2 weeks"
                                .DateStart = Today.AddDays(-7 - StartDayOfWeek)
                                .DateEnd = Today
                            Case "Current 1 week"
                                .DateStart = Today.AddDays(-StartDayOfWeek)
                                .DateEnd = Today
                            Case "Yesterday"
                                .DateStart = Today.AddDays(-1)
                                .DateEnd = .DateStart
                            Case "Today"
                                .DateStart = Today
                                .DateEnd = Today
                        End Select
                End Select
                ' Despite their names, MaxDate falls to the earliest start (never later than
                ' today) and MinDate rises to the latest end. Together they give ArchiveFiles the
                ' span covering every row.
                If .DateStart < MaxDate Then MaxDate = .DateStart
                If .DateEnd > MinDate Then MinDate = .DateEnd

                ' UseRecord skips the text test only when this pattern is exactly "*".
                .Find = LikeText(.FindText)
                ' The Contains test is case-sensitive, so only names with lower-case "value" or
                ' "count" gather record totals.
                .Record = .Display.Contains("value") OrElse .Display.Contains("count")
                ' Rows whose Display matches *value get the currency code and two decimals in pass
                ' three.
                .Format = CompareMod.Like(.Display, "*value")
            End With
        Next

        Dim RecList() As RecordStruct = {}
        ' Files form the outer loop, so each archive file is read once and all record rows take
        ' totals from it.
        For Each Fle As String In ArchiveFiles(MaxDate, MinDate, Collect)
            ReadRecords(Fle, RecList)
            For i As Integer = 0 To UBound(Summary)
                With Summary(i)
                    If .Record Then
                        For Each Rec As RecordStruct In RecList
                            If UseRecord(Rec, .Currency, .Find, .DateStart, .DateEnd, Collect) Then
                                ' A record row whose Display contains "value" or "count" but
                                ' matches none of these cases adds nothing.
                                Select Case .Display
                                    Case "Item count"
                                        For Each Item In Rec.Invoice.Items
                                            .Value += Item.Quantity
                                        Next
                                    Case "Item value"
                                        .Value += Rec.Invoice.SubTotal
                                    Case "Sales value"
                                        .Value += Rec.Invoice.Total
                                    Case "Sales count"
                                        .Value += 1
                                    Case "Shipping value"
                                        .Value += Rec.Invoice.Carriage
                                End Select
                            End If
                        Next

                    End If
                End With
            Next
        Next

        ' Sum/Compare rows read totals only after pass two. A referenced Sum/Compare row has a
        ' final Value only if it comes earlier in the list; otherwise it is still 0.
        For i As Integer = 0 To UBound(Summary)
            With Summary(i)
                Select Case .Display
                    Case "Heading"
                        .Result = .Caption
                    Case "Sum rows"
                        For Each Row In Split(.Rows, ",")
                            ' Row numbers are 1-based, so "3" reads Summary(2). A number outside
                            ' the array throws.
                            .Value += Summary(CInt(CDbl(Row) - 1)).Value
                        Next
                        ' Fractional totals get two decimals ("f"); whole totals use default
                        ' formatting, so a count of 7 shows "7".
                        If Int(.Value) <> .Value Then
                            .Result = String.Format("{0:f}", .Value)
                        Else
                            .Result = String.Format("{0}", .Value)
                        End If
                    Case "Compare rows"
                        ' The limit of 2 puts everything after the first comma into Row(1). "4,2"
                        ' gives row 4 minus row 2, and a list without a comma shows "-" with Value
                        ' left at 0.
                        Dim Row() As String = Split(.Rows, ",", 2)
                        If Row.Length = 2 Then
                            Dim Value1 As Decimal = Summary(CInt(CDbl(Row(0)) - 1)).Value
                            Dim Value2 As Decimal = Summary(CInt(CDbl(Row(1)) - 1)).Value
                            .Value = Value1 - Value2
                            If Int(.Value) <> .Value Then
                                .Result = String.Format("{0:f}", .Value)
                            Else
                                .Result = String.Format("{0}", .Value)
                            End If
                        Else
                            .Result = "-"
                        End If
                    Case Else
                        If .Format Then
                            .Result = String.Format("{0} {1:f}", .Currency, .Value)
                        Else
                            .Result = String.Format("{0}", .Value)
                        End If
                End Select
            End With
        Next
        Cursor.Current = Cur
    End Sub

    Friend Sub EditSummary()
        Using Dialog As New SummaryDlg
            Dialog.Summary = SummaryArray
            If Dialog.ShowDialog = DialogResult.OK Then
                ' Any non-zero length counts as True, so the file is written. An emptied list
                ' deletes the file instead.
                If Dialog.Summary.Length Then
                    WriteSerial(SummaryFile, Dialog.Summary)
                Else
                    DeleteFile(SummaryFile)
                End If
                ' Rebuilds by reloading from the file just written, not from the dialog's array
                ' directly.
                UpdateSummary()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Each Quick row adds a space and then its symbol, so any non-empty result starts with a
    ''' space.
    ''' </summary>
    Private Function QuickText() As String
        QuickText = ""
        For Each Item As SummaryStruct In SummaryArray
            If Item.Quick Then
                QuickText = QuickText & " " & Symbol(Item.Result)
            End If
        Next
    End Function
    Private Function SummaryHtml() As String
        With New Text.StringBuilder
            .Append("<table align=center cellspacing=0 cellpadding=0>")
            For Each Item As SummaryStruct In SummaryArray

                ' Each row becomes one table row with the row's colour as its background. Heading
                ' rows show the Heading field, not the Caption copied into Result.
                .AppendFormat("<tr name=selrow><td><div style='Background:{0}'>", Item.Colour.ToHtml)
                Select Case Item.Display
                    Case "Heading"
                        .AppendFormat("<h1>{0}</h1>", Item.Heading)
                    Case "Compare rows", "Sum rows"
                        .AppendFormat("{0}<span>{1}</span>", Item.Heading, Item.Result)
                    Case Else
                        ' The ", containing" clause appears only when FindText is set.
                        .AppendFormat("{0} for {1}{2}<br>{3} - {4}<span>{5}</span>",
                                      Item.Display, Item.Period.ToLower,
                                      If(Item.FindText > "", ", containing " & Item.FindText, ""),
                                      Item.DateStart.ToShortDateString, Item.DateEnd.ToShortDateString, Item.Result)
                End Select
                .AppendLine("</div></td></tr>")
            Next
            .Append("</table>")
            Return .ToString
        End With
    End Function

    ''' <summary>
    ''' Always reloads from disk. A file that is missing, or that ReadSerial returns as Nothing,
    ''' leaves an empty list, and an unreadable file is also deleted.
    ''' </summary>
    Friend Sub UpdateSummary()
        'Get Structure
        If FileMod.FileExists(SummaryFile) Then
            SummaryArray = ReadSerial(SummaryFile)
            If SummaryArray Is Nothing Then
                DeleteFile(SummaryFile)
                ExtensionMod.Clear(SummaryArray)
            End If
        Else
            ExtensionMod.Clear(SummaryArray)
        End If

        'Create Summary
        If SummaryArray.Length Then
            Summary.BuildSummary(SummaryArray)

            MainFrm.TryInvoke(
            Sub()
                ReportTab.ShowSummary(SummaryHtml)
                MainFrm.LblQuick.Text = QuickText()
            End Sub)
        End If
    End Sub

    ''' <summary>
    ''' True when the summary file was last written on an earlier day. Any error reading its time
    ''' gives False.
    ''' </summary>
    Private ReadOnly Property OutOfDate As Boolean
        Get
            Try
                Return FileDateTime(SummaryFile).Date <> Today
            Catch
                Return False
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Currency "ALL" matches every invoice and Find "*" skips the text search. The date test gets
    ''' the same collect-date flag that BuildSummary passed to ArchiveFiles.
    ''' </summary>
    Private Function UseRecord(ByVal Rec As RecordStruct, ByVal Currency As String, ByVal Find As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal UseCollect As Boolean) As Boolean
        If Currency <> "ALL" AndAlso Currency <> Rec.Invoice.Currency Then Return False
        If Find <> "*" AndAlso Not CompareMod.Like(Rec.ToSearch, Find) Then Return False
        Return IsInDate(FromDate, ToDate, Rec, UseCollect)
    End Function
End Module
