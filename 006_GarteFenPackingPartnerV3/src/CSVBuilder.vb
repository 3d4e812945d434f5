' Builds delimited text in memory from a header array and a list of row arrays, then renders it
' through the read-only ToString property. AddRow must come before any AddColumn, because
' AddColumn writes through Rows(RowIndex) and RowIndex starts at -1. Each row is sized to the
' header count when it is started. AddColumn(Header, Value) instead grows the headers and the
' cells together.
Imports System.Linq
Imports System.Text

Public Class CSVBuilder
    Public Property LineEnd As String = vbCrLf
    Public Property ColumnEnd As String = """"
    Public Property ColumnJoin As String = ""","""
    Private Rows As New List(Of String())
    Private Headers() As String = {}
    Private Columns() As String = {}
    Private ColIndex As Integer = -1
    Private RowIndex As Integer = -1
    Public Sub AddColumn(Header As String, Value As String)
        ColIndex += 1
        ReDim Preserve Headers(ColIndex)
        Headers(ColIndex) = Header
        ReDim Preserve Columns(ColIndex)
        Columns(ColIndex) = Value
        ' ReDim Preserve creates a new array, so the current row slot is pointed at it again;
        ' otherwise the list would keep the old, shorter array.
        Rows(RowIndex) = Columns
    End Sub
    Public Sub AddColumn(Value As String)
        ColIndex += 1
        ' Grows only when a row gets more values than there are headers.
        If ColIndex > Columns.GetUpperBound(0) Then ReDim Preserve Columns(ColIndex)
        Columns(ColIndex) = Value
        Rows(RowIndex) = Columns
    End Sub
    Public Sub AddHeader(Header As String)
        ColIndex += 1
        ReDim Preserve Headers(ColIndex)
        Headers(ColIndex) = Header
    End Sub
    Public Sub AddHeaders(ParamArray Array() As String)
        ReDim Headers(Array.UBound)
        ColIndex = Array.UBound
        For Item As Integer = 0 To ColIndex
            Headers(Item) = Array(Item)
        Next
    End Sub
    Public Sub AddRow()
        ColIndex = -1
        RowIndex += 1
        ReDim Columns(Headers.Count - 1)
        Rows.Add(Columns)
    End Sub
    Public ReadOnly Property ToString As String
        Get
            With New StringBuilder
                If Headers.Count Then
                    .Append($"{ColumnEnd}{Join(QuoteValues(Headers), ColumnJoin)}{ColumnEnd}{LineEnd}")
                End If
                For Each Row As String() In Rows
                    .Append($"{ColumnEnd}{Join(QuoteValues(Row), ColumnJoin)}{ColumnEnd}{LineEnd}")
                Next Row
                ' Drops the trailing line end. With the defaults, headers A,B and one row 1,2 give
                ' "A","B", a line end, then "1","2" with no final newline.
                If .Length > 0 Then .Length -= LineEnd.Length
                Return .ToString
            End With
        End Get
    End Property
    Private Function QuoteValues(Items As String()) As String()
        ' Quotes are doubled only inside quoted fields.
        Return Items.Select(Function(Item) If(Item Is Nothing OrElse ColumnEnd <> """", Item, Item.Replace("""", """"""))).ToArray
    End Function
End Class
