' Wraps a single ODBC connection to an Access database. OpenDB fills the ConnectString template
' with path, user name and password, then opens the connection. QueryDB and UpdateDB both run on
' that stored connection, so OpenDB must succeed first. QueryDB reads every row into a
' ResultStruct, and ResultStruct looks columns up by header name.
Imports System.Data.Odbc

Public Class MSAccessCls
  Private _ConnectString As String
  Private Connection As OdbcConnection
  Public Sub New()
    ' The doubled braces are String.Format escapes, so only {0}, {1} and {2} are filled and the
    ' driver name keeps single braces.
    ConnectString = "Driver={{Microsoft Access Driver (*.mdb, *.accdb)}};Dbq={0};Uid={1};Pwd={2}"
  End Sub
  Public Sub CloseDB()
    Try : Connection.Close() : Catch : End Try
  End Sub
  Public Property ConnectString() As String
    Get
      Return _ConnectString
    End Get
    Set(ByVal Value As String)
      _ConnectString = Value
    End Set
  End Property
  Public ReadOnly Property IsOpen() As Boolean
    Get
      Try
        ' When Connection is still Nothing, reading State throws and the Catch returns False.
        Return (Connection.State.ToString = "Open")
      Catch
        Return False
      End Try
    End Get
  End Property
  Public Function OpenDB(ByVal Path As String, Optional ByVal Username As String = "Admin", Optional ByVal Password As String = "") As Boolean
    Try
      Connection = New OdbcConnection(String.Format(ConnectString, Path, Username, Password))
      Connection.Open()
      Return IsOpen
    Catch ex As Exception
      Throw ex
    End Try
  End Function
  Public Function QueryDB(ByVal Query As String) As ResultStruct
    Using Command As New OdbcCommand(Query, Connection)
      Using DR As OdbcDataReader = Command.ExecuteReader()
        Dim Vals As ResultStruct
        Dim Values() As Object
        Vals.Headers = New List(Of String)
        Vals.Rows = New List(Of Object())
        Try
          While (DR.Read())
            Dim ColCount As Integer = (DR.FieldCount - 1)
            ' Headers are filled from the first row only, so a query returning no rows leaves
            ' Headers empty and every ColumnIndex call returns -1.
            If (Vals.Headers.Count = 0) Then
              For Column As Integer = 0 To ColCount
                Vals.Headers.Add(DR.GetName(Column))
              Next
            End If
            ' A fresh array is allocated for each row; reusing one array would make every entry in
            ' Rows refer to the last row read.
            ReDim Values(ColCount)
            DR.GetValues(Values)
            Vals.Rows.Add(Values)
          End While
          DR.Close()
          Return Vals
        Catch
          ' Read errors are passed on to the caller rather than returning a structure whose
          ' Headers and Rows are Nothing.
          Throw
        End Try
      End Using
    End Using
  End Function
  Public Function UpdateDB(ByVal Query As String) As Integer
    Using Command As New OdbcCommand(Query, Connection)
      Return Command.ExecuteNonQuery()
    End Using
  End Function
  Public Structure ResultStruct
    Public Headers As List(Of String)
    Public Rows As List(Of Object())
    Public Function ColumnIndex(ByVal Name As String) As Integer
      ' IndexOf needs an exact, case-sensitive match of the header name and returns -1 when none
      ' matches.
      Return Headers.IndexOf(Name)
    End Function
    Public Function ColumnData(ByVal Name As String) As Object()
      Dim Results As New ArrayList
      Dim Column As Integer = ColumnIndex(Name)
      ' An unknown column name gives an empty array rather than an error.
      If (Column >= 0) Then
        For Each Row() As Object In Rows
          Results.Add(Row(Column))
        Next
      End If
      Return Results.ToArray
    End Function
  End Structure
End Class
