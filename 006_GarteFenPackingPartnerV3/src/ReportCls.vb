' Builds an HTML report table from archived records. GetFileList picks the archive files for the
' date range and prepares the search pattern. NextRecord then reads each file and yields only the
' records that pass the currency, date, status and search filters, advancing Prg once per file.
' Rows passed to AddRow build up until Start empties them, and ReportHtml fills the title, header,
' rows and totals placeholders of the template.
Imports System.Text

<Serializable>
Public Class ReportCls

    Const BaseReport = "<div id=page>" &
        "<div id=title style='display:none;text-align:center;font-weight:bold'>{title}<div>{subtitle}</div></div>" &
        "<table class=table>" &
        "<thead id=header>{header}</thead>" &
        "<!--ROWS--><tbody id=rows>{rows}</tbody><!--ENDROWS-->" &
        "<tfoot id=totals>{totals}</tfoot>" &
        "</table>" &
        "<div id=footer style='display:none;text-align:center;font-weight:bold'>page {page} of {pages}</div>"
    ''' <summary>
    ''' These are bit flags that can be combined with Or; IsIncluded tests the status flags with
    ''' And.
    ''' </summary>
    Public Enum ConfineEnum
        None = 0
        Products = 1            ' searh text applies to ABF products as well.
        Printed = 2            ' record status complete and confirmed
        Shipped = 4             ' record status shipped
        Updated = 8             ' record status complete but not confirmed
    End Enum
    Public Name As String
    Public [Option] As String
    Public FromDate As Date
    Public ToDate As Date
    Public Find As String
    Public Title As String
    Public HeadRow As String
    Public FootRow As String
    Public Currency As String
    Public SortIndex As Integer
    Public SortAToZ As Boolean
    Public UseCollect As Boolean
    Public Confine As ConfineEnum

    ''' <summary>
    ''' Starts empty so that NextRecord yields nothing before GetFileList has run.
    ''' </summary>
    Public Files() As String = {}
    Dim Rows As New StringBuilder

    Public Sub AddRow(Html As String)
        Rows.AppendLine(Html)
    End Sub
    Friend Sub GetFileList()
        Files = ArchiveMod.ArchiveFiles(FromDate, ToDate, UseCollect).ToArray
        Find = LikeText(Find)
        Prg.Start("Searching archive...")
    End Sub
    Private Function IncludeRecord(Rec As RecordMod.RecordStruct) As Boolean
        ' Errors raised during the status check or the pattern match are not thrown to the caller.
        On Error Resume Next
        If IsIncluded(Rec) Then
            ' A pattern of just an asterisk accepts every record that passed the status check, so
            ' no text comparison is made.
            If Find = "*" Then
                Return True
            End If
            If (Confine And ConfineEnum.Products) Then
                Return CompareMod.Like(Rec.Invoice.ToSearch, Find)
            Else
                Return CompareMod.Like(Rec.ToSearch, Find)
            End If
        Else
            Return False
        End If
    End Function
    Private Function IsIncluded(Rec As RecordMod.RecordStruct) As Boolean
        ' A value of 0 or 1 means no status flag is set, so status does not filter; for example,
        ' Confine = 6 (Printed Or Shipped) accepts records in the Printed or the Shipped state.
        If Confine <= ConfineEnum.Products Then
            Return True
        ElseIf (Confine And ConfineEnum.Printed) AndAlso Rec.Status.TrailState = TrailMod.TrailStateEnum.Printed Then
            Return True
        ElseIf (Confine And ConfineEnum.Shipped) AndAlso Rec.Status.TrailState = TrailMod.TrailStateEnum.Shipped Then
            Return True
        ElseIf (Confine And ConfineEnum.Updated) AndAlso Rec.Status.TrailState = TrailMod.TrailStateEnum.Complete Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Function ReportHtml() As String
        Try
            Return BaseReport _
                .Replace("{title}", Title) _
                .Replace("{header}", HeadRow) _
                .Replace("{rows}", Rows.ToString) _
                .Replace("{totals}", FootRow)
        Catch ex As Exception
            WriteCatch(ex, "")
            ' On failure the template is returned with its placeholders unfilled.
            Return BaseReport
        End Try
    End Function
    Friend Sub Start()
        ' Empties the built-up rows so that a new report starts with no body rows.
        Rows.Length = 0
    End Sub
    Public Iterator Function NextRecord() As IEnumerable(Of RecordMod.RecordStruct)
        ' Progress counts files, not records; it advances once per file, after all of that file's
        ' records have been looked at.
        Prg.Maximum = Files.Length
        For Each FilNam In Files
            ' A currency of "ALL" turns off the currency filter.
            Dim IsCurrency As Boolean = (Currency = "ALL")
            Dim Recs() As RecordMod.RecordStruct = {}
            RecordMod.ReadRecords(FilNam, Recs)
            For Each Rec In Recs
                If Not (IsCurrency OrElse Rec.Invoice.Currency = Currency) Then
                    Continue For
                Else
                    ' The date range is checked before the more costly status and search tests.
                    If Not IsInDate(FromDate, ToDate, Rec, UseCollect) Then
                        Continue For
                    ElseIf Not IncludeRecord(Rec) Then
                        Continue For
                    Else
                        Yield Rec
                    End If
                End If
            Next
            Prg.IncValue()
        Next
    End Function
End Class
