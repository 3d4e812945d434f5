' Wraps one ODBC connection to an Access database file. OpenDB fills the connection string
' template and opens the connection. After that, QueryDB reads a whole result set into a
' ResultStruct and UpdateDB runs statements that return a row count. Both query methods use the
' Connection field that OpenDB sets, so OpenDB must succeed first; CloseDB and IsOpen still work
' when no connection was ever created. ResultStruct keeps the headers and rows side by side so
' that a column can be looked up by name.
Option Strict On
Imports System.Data.Odbc

'Changes
'1.3.30 20/04/20    Added MSAccess update function
Public Class MSAccess
    Private Connection As OdbcConnection

    Public Sub New()
    End Sub

    Public Shared ReadOnly Property Version As String
        Get
            Return My.Application.Info.Version.ToString
        End Get
    End Property

    Public Sub CloseDB()
        Try
            Connection.Close()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' String.Format turns the doubled braces into single literal braces around the driver name;
    ''' {0}, {1} and {2} take the path, user name and password in that order.
    ''' </summary>
    Public Property ConnectString As String = "Driver={{Microsoft Access Driver (*.mdb, *.accdb)}};Dbq={0};Uid={1};Pwd={2}"

    Public ReadOnly Property IsOpen As Boolean
        Get
            ' Reading State before OpenDB has run throws on the unset field, and the catch turns
            ' that into False.
            Try
                Return (Connection.State.ToString = "Open")
            Catch
                Return False
            End Try
        End Get
    End Property

    Public Function OpenDB(ByVal Path As String, Optional ByVal Username As String = "Admin", Optional ByVal Password As String = "") As Boolean
        Try
            ' The path is placed in the connection string as given.
            Dim ConnectText = String.Format(ConnectString, Path, Username, Password)

            Connection = New OdbcConnection(ConnectText)
            Connection.Open()
            Return IsOpen
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Errors from ExecuteReader and while reading rows reach the caller. Headers are taken from
    ''' the first row, so a query with no rows returns an empty header list.
    ''' </summary>
    Public Function QueryDB(ByVal Query As String) As ResultStruct
        Using Command As New OdbcCommand(Query, Connection)
            Using Result = Command.ExecuteReader
                Dim QueryResult As New ResultStruct With {.Headers = New List(Of String), .Rows = New List(Of Object())}

                Try
                    While Result.Read
                        Dim LastColumn = Result.FieldCount - 1, RowData() As Object

                        If QueryResult.Headers.Count = 0 Then
                            For I = 0 To LastColumn
                                QueryResult.Headers.Add(Result.GetName(I))
                            Next
                        End If
                        ' Each row needs a new array because Rows keeps a reference to it; if one
                        ' array were reused, every row would end up holding the values of the last
                        ' row read.
                        ReDim RowData(LastColumn)

                        Result.GetValues(RowData)
                        QueryResult.Rows.Add(RowData)
                    End While
                    Result.Close()

                    Return QueryResult
                Catch
                    Throw
                End Try
            End Using
        End Using
    End Function

    Public Function UpdateDB(ByVal Query As String) As Integer
        Using Command As New OdbcCommand(Query, Connection)
            Return Command.ExecuteNonQuery
        End Using
    End Function

    Public Structure ResultStruct
        Dim Headers As List(Of String)
        Dim Rows As List(Of Object())

        Public Function ColumnIndex(ByVal Name As String) As Integer
            Return Headers.IndexOf(Name)
        End Function

        ''' <summary>
        ''' Collects the named column from every row, in row order. An unknown name gives an empty
        ''' array; IndexOf is case-sensitive and returns -1 for it. Example: headers Id and Name
        ''' with rows {1,"a"} and {2,"b"} give {"a","b"} for Name.
        ''' </summary>
        Public Function ColumnData(ByVal Name As String) As Object()
            Dim ColData As New ArrayList
            Dim Col = ColumnIndex(Name)

            If Col >= 0 Then
                For Each Row In Rows
                    ColData.Add(Row(Col))
                Next
            End If
            Return ColData.ToArray
        End Function
    End Structure

End Class
