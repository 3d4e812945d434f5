Imports System.Data.SQLite
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' Wraps one connection and one command that every Exec and Query reuses, so Open must run first.
''' Values passed to Exec and Query are bound in order to the statement's unnamed placeholders.
''' </summary>
Public Class SQLite
    Private DB As SQLiteConnection
    Private Command As SQLiteCommand
    Private Transact As SQLiteTransaction
    Private Structure DBNames
        Public SQLName As String
        Public FldName As String
        Public FldType As Type
    End Structure

    Private SQType = GetType(SQName)
    ''' <summary>
    ''' Field-to-column map, rebuilt by each Query(Of T) and read by GetValues(Of T) for every row.
    ''' </summary>
    Private SQNames As New List(Of DBNames)

    Public Function Backup(File As String) As SQLiteErrorCode
        Using Target As New SQLiteConnection($"Data Source={File}")
            Target.Open()
            ' A page count of -1 copies the whole main database in one step.
            DB.BackupDatabase(Target, "main", "main", -1, Nothing, 0)
            Target.Close()
        End Using
    End Function

    Public Sub BeginTransaction()
        Transact = DB.BeginTransaction
    End Sub

    Public Sub Close()
        If Command IsNot Nothing Then Command.Dispose()
        If Transact IsNot Nothing Then Transact.Dispose()
        If DB IsNot Nothing Then DB.Close() : DB.Dispose()
    End Sub

    Public Sub EndTransaction()
        ' Commits the transaction from BeginTransaction; calling this with none begun throws.
        Transact.Commit() : Transact.Dispose()
    End Sub

    Public Function Exec(Cmd As String, ParamArray Values As Object()) As Integer
        SetValues(Values) : Command.CommandText = Cmd

        Return Command.ExecuteNonQuery
    End Function

    ''' <summary>
    ''' Turns a blob back into the object ToBlob serialized. GetValue sends every Byte[] column
    ''' here, so blob columns are expected to hold that format.
    ''' </summary>
    Private Function FromBlob(Data As Byte()) As Object
        Using Stream As New MemoryStream(Data)
            Dim Format As New BinaryFormatter
            Return Format.Deserialize(Stream)
        End Using
    End Function

    ''' <summary>
    ''' T must be a structure: for a class, the default Rec is Nothing and GetType throws.
    ''' </summary>
    Private Sub GetSQNames(Of T)()
        Dim Rec As T
        Dim Item As New DBNames
        Dim Attr() As SQName

        SQNames.Clear()

        For Each Fld In Rec.GetType.GetFields
            Attr = Fld.GetCustomAttributes(SQType, False)
            ' A field marked <SQName("qty")> is read from column qty; an unmarked field is read
            ' from the column of its own name.
            Item.SQLName = If(Attr.Length, Attr(0).Name, Fld.Name)
            Item.FldName = Fld.Name
            Item.FldType = Fld.FieldType
            SQNames.Add(Item)
        Next
    End Sub

    Private Function GetValue(Reader As SQLiteDataReader, i As Integer) As Object
        ' An index outside the row and a DBNull both give Nothing; a blob gives the deserialized
        ' object.
        If i >= 0 And i < Reader.FieldCount Then
            GetValue = Reader.GetValue(i)
            Select Case GetValue.GetType.Name
                Case "DBNull" : GetValue = Nothing
                Case "Byte[]" : GetValue = FromBlob(Reader.GetValue(i))
            End Select
        Else
            GetValue = Nothing
        End If
    End Function

    Private Function GetValues(Of T)(Reader As SQLiteDataReader) As T
        Dim Data As Object

        For Each Item In SQNames
            Data = GetValue(Reader, Reader.GetOrdinal(Item.SQLName))
            ' The function's return variable starts as the default T and is filled field by field.
            ' CTypeDynamic converts each value to the field's type, so an Int64 that SQLite
            ' returns goes into an Integer field.
            SetValue(GetValues, Item.FldName, CTypeDynamic(Data, Item.FldType))
        Next
    End Function

    ''' <summary>
    ''' Returns one row as an array in column order.
    ''' </summary>
    Private Function GetValues(Reader As SQLiteDataReader) As Object()
        Dim Max = Reader.FieldCount - 1
        Dim Data As Object() = New Object(Max) {}

        For i = 0 To Max
            Data(i) = GetValue(Reader, i)
        Next

        Return Data
    End Function

    Public Function Open(File As String) As Boolean
        DB = New SQLiteConnection($"Data Source={File}")

        DB.Open() : Command = New SQLiteCommand(DB)

        ' The result is True whenever no exception occurs; a failed open throws instead.
        Return Command IsNot Nothing
    End Function

    Public Function Query(Cmd As String, ParamArray Values As Object()) As Object()
        Dim Vals As New List(Of Object())

        Command.CommandText = Cmd
        SetValues(Values)

        Using Reader As SQLiteDataReader = Command.ExecuteReader
            While Reader.Read
                Vals.Add(GetValues(Reader))
            End While
            Reader.Close()
        End Using

        Return Vals.ToArray
    End Function

    Public Function Query(Of T)(Cmd As String, ParamArray Values As Object()) As T()
        Dim Vals As New List(Of T)

        Command.CommandText = Cmd
        SetValues(Values)
        GetSQNames(Of T)()

        Using Reader As SQLiteDataReader = Command.ExecuteReader
            While Reader.Read
                Vals.Add(GetValues(Of T)(Reader))
            End While
            Reader.Close()
        End Using

        Return Vals.ToArray
    End Function

    ''' <summary>
    ''' The field is set on a boxed copy and the box is written back, since setting a field on an
    ''' unboxed structure would change only a temporary copy.
    ''' </summary>
    Private Sub SetValue(ByRef Obj As Object, Name As String, Value As Object)
        Dim Boxed As ValueType = CType(Obj, ValueType)

        Boxed.GetType.GetField(Name).SetValue(Boxed, Value)

        Obj = Boxed
    End Sub

    Private Sub SetValues(Values As Object())
        Command.Parameters.Clear()

        ' Nothing and values of the listed types are bound directly. Anything else, such as a
        ' List(Of String), is serialized and bound as a blob; Int16 and Byte are not in the list,
        ' so they become blobs too.
        For Each Value In Values
            If Value Is Nothing Then
                Command.Parameters.AddWithValue("", Value)
            Else
                Select Case Value.GetType.Name
                    Case "Boolean", "DateTime", "Decimal", "Double", "Int32", "Int64", "Single", "String"
                        Command.Parameters.AddWithValue("", Value)

                    Case Else
                        Command.Parameters.AddWithValue("", ToBlob(Value))
                End Select
            End If
        Next
    End Sub

    Public ReadOnly Property State As ConnectionState
        Get
            ' A connection that was never opened reports Closed.
            If DB IsNot Nothing Then Return DB.State
            Return ConnectionState.Closed
        End Get
    End Property

    Private Function ToBlob(Data As Object) As Byte()
        Using Stream As New MemoryStream
            Dim Format As New BinaryFormatter
            Format.Serialize(Stream, Data)
            Return Stream.ToArray
        End Using
    End Function

End Class 'SQLite

''' <summary>
''' The column a field is read from in SQLite.Query(Of T), where it differs from the field name.
''' </summary>
<AttributeUsage(AttributeTargets.Field)>
Public Class SQName
    Inherits Attribute

    Public ReadOnly Name As String

    Public Sub New(Name As String)
        Me.Name = Name
    End Sub
End Class
