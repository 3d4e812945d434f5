Imports System.Text

''' <summary>
''' Builds JSON text by appending fragments that each end in a comma. The closing methods drop that
''' last comma before their bracket, and ToString drops the final one and adds outer braces if
''' needed. For example, AddPair("a", 1).AddPair("b", True) gives {"a":1,"b":true}.
''' </summary>
Public Class JSONBuilder
    Private Text As New StringBuilder

    Public Function AddArray(Name As String, Values As Object) As JSONBuilder
        Text.AppendFormat("""{0}"": [", Name)
        ' Values must be enumerable or the cast throws. An empty list leaves "[" as the last
        ' character, so nothing is cut and the result is "name": [],.
        For Each Value In DirectCast(Values, IEnumerable)
            Text.AppendFormat("{0},", JSONVal(Value))
        Next
        If Text(Text.Length - 1) = "," Then
            With Text : .Length -= 1 : End With
        End If
        Text.Append("],")
        Return Me
    End Function

    ''' <summary>
    ''' The text goes in as given, so it must carry its own trailing comma if more follows.
    ''' </summary>
    Public Function AddJSON(Json As String) As JSONBuilder
        Text.Append(Json)
        Return Me
    End Function

    Public Sub AddObject(Name As String, Obj As Object)
        Text.Append(String.Format("""{0}"":{1},", Name, JSONMod.ToJson(Obj, False)))
    End Sub

    Public Function AddPair(Name As String, Value As Object) As JSONBuilder
        Text.AppendFormat("""{0}"":{1},", Name, JSONVal(Value))
        Return Me
    End Function

    Public Function AddValue(Value As Object) As JSONBuilder
        Text.AppendFormat(" {0},", JSONVal(Value))
        Return Me
    End Function

    Public Sub Clear()
        Text.Clear()
    End Sub

    Public Function CloseArray() As JSONBuilder
        ' Reading the last character throws if nothing has been written yet.
        If Text(Text.Length - 1) = "," Then
            With Text : .Length -= 1 : End With
        End If
        Text.Append("],")
        Return Me
    End Function

    Public Sub CloseBrace()
        If Text(Text.Length - 1) = "," Then
            With Text : .Length -= 1 : End With
        End If
        Text.Append("},")
    End Sub

    ''' <summary>
    ''' Strings are escaped and quoted. Other values, such as numbers, are written with the
    ''' invariant culture, so 1.5 is always 1.5 and never 1,5.
    ''' </summary>
    Private Function JSONVal(Value As Object) As String
        If Value Is Nothing Then
            Return "null"
        ElseIf TypeOf Value Is Boolean Then
            Return If(DirectCast(Value, Boolean), "true", "false")
        ElseIf TypeOf Value Is String Then
            Return JSONMod.EscapeJson(DirectCast(Value, String)).QuoteD
        ElseIf TypeOf Value Is Char Then
            Return Value.ToString.QuoteD
        Else
            Return System.Convert.ToString(Value, System.Globalization.CultureInfo.InvariantCulture)
        End If
    End Function

    Public Function OpenArray(Optional Name As String = Nothing) As JSONBuilder
        If Name Is Nothing Then
            Text.Append("[")
        Else
            Text.AppendFormat("""{0}"": [", Name)
        End If
        Return Me
    End Function

    Public Sub OpenBrace(Optional Name As String = Nothing)
        If Name Is Nothing Then
            Text.Append("{")
        Else
            Text.AppendFormat("""{0}"":{{", Name)
        End If
    End Sub

    Public Overloads Function ToString(Optional Flat As Boolean = True) As String
        Dim Json = Text.ToString.TrimEnd(vbCr, vbLf, ",")
        ' A text that already starts with a bracket is returned unwrapped, so a top-level array
        ' comes out as an array.
        If Not (Json.StartsWith("{") Or Json.StartsWith("[")) Then Json = "{" & Json & "}"
        If Flat Then
            Return Json
        Else
            Return Formatting.IndentCSS(Json)
        End If
    End Function

End Class 'JSONBuilder
