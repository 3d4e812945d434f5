' Serializes and parses JSON through one shared JavaScriptSerializer, created on first use with no
' length limit. It also builds and reads small JSON fragments by hand without the serializer. The
' parse helpers return Nothing on bad input, while the file helpers log the exception and return
' False. JsonValue finds a single value by searching the text, not by parsing it.
Imports System.Text
Imports System.Web.Script.Serialization
Public Module JSONMod
	Private ReadOnly Property Serializer() As JavaScriptSerializer
		Get
			If _Serializer Is Nothing Then
				_Serializer = New JavaScriptSerializer()
				_Serializer.MaxJsonLength = Integer.MaxValue
			End If
			Return _Serializer
		End Get
	End Property
	Dim _Serializer As JavaScriptSerializer
	<System.Runtime.CompilerServices.Extension>
	Public Function FromJson(Of T)(Json As String) As T
		Try
			Return Serializer.Deserialize(Of T)(Json)
		Catch ex As Exception
			Return Nothing
		End Try
	End Function
	<System.Runtime.CompilerServices.Extension>
	Public Function FromJson(Json As String) As Dictionary(Of String, Object)
		Try
			Return Serializer.Deserialize(Of Dictionary(Of String, Object))(Json)
		Catch ex As Exception
			Return Nothing
		End Try
	End Function
	<System.Runtime.CompilerServices.Extension>
	Public Function WriteJSON(Path As String, Data As Object) As Boolean
		Try
			Serializer.MaxJsonLength = Integer.MaxValue
			Dim SB As New StringBuilder
			Serializer.Serialize(Data, SB)
			' The text is written to a ".tmp" file beside the target first, and CopySafeWrite on
			' the target path decides the result.
			WriteText(Path & ".tmp", SB.ToString)
			Return CopySafeWrite(Path)
		Catch ex As Exception
			WriteCatch(ex, "")
			Return False
		End Try
	End Function
	<System.Runtime.CompilerServices.Extension>
	Public Function ReadJson(Of T)(File As String, ByRef Data As Object) As Boolean
		Try
			Dim Text = ReadText(File)
			Data = Serializer.Deserialize(Of T)(Text)
			Return True
		Catch ex As Exception
			WriteCatch(ex, "")
			Return False
		End Try
	End Function
	Public Function JsonPair(Name As String, Value As Object, Optional Comma As Boolean = True) As String
		' JsonPair("ok", True) gives "ok":true, and Comma=False leaves off the trailing comma.
		JsonPair = """" & Name & """:"
		If Value Is Nothing Then
			JsonPair &= "null"
		ElseIf TypeOf Value Is Boolean Then
			JsonPair &= If(CBool(Value), "true", "false")
		ElseIf TypeOf Value Is String Then
			JsonPair &= EscapeJson(CStr(Value)).QuoteD
		Else
			' Other values are added as their invariant string form, so 4.2 gives "x":4.2.
			JsonPair &= System.Convert.ToString(Value, Globalization.CultureInfo.InvariantCulture)
		End If
		JsonPair &= If(Comma, ",", "")
	End Function
	Public Function JsonSet(ParamArray KeyValues() As Object) As String
		JsonSet = "{"
		' Arguments alternate name, value; an odd count throws when i + 1 runs past the end.
		' JsonSet("a", 1, "b", "x") builds {"a":1,"b":"x", before TrimList.
		For i = 0 To KeyValues.UBound Step 2
			JsonSet &= JsonPair(KeyValues(i), KeyValues(i + 1))
		Next
		JsonSet = JsonSet.TrimList & "}"
	End Function
	Friend Function EscapeJson(Text As String) As String
		Dim SB As New StringBuilder
		For Each ch As Char In Text
			' The named characters are checked before the range test, so a quote or backslash is
			' escaped even though it falls below a7Bit.
			Select Case ch
				Case vbTab : SB.Append("\t")
				Case vbLf : SB.Append("\n")
				Case vbCr : SB.Append("\r")
				Case aSlash : SB.Append("\\")
				Case aQuote : SB.Append("\""")
				Case Is <= a7Bit : SB.Append(ch)
				Case Else : SB.Append($"\u{AscW(ch):x4}")
			End Select
		Next : Return SB.ToString
	End Function
	Public Function ToJson(Obj As Object, Optional TrimBrace As Boolean = False) As String
		If TrimBrace Then
			' TrimStart and TrimEnd remove every leading "{" and trailing "}", not just one of
			' each.
			Return Serializer.Serialize(Obj).TrimStart("{").TrimEnd("}")
		Else
			Return Serializer.Serialize(Obj)
		End If
	End Function
	Public Function ToObject(Of T)(Json As String, Optional FixDate As Boolean = False) As T
		If FixDate Then
			' JavaScriptSerializer reads dates only as "\/Date(…)\/", so "/Date(5)/" inside quotes
			' is rewritten to that form.
			Return Serializer.Deserialize(Of T)(Json.Replace("""/", """\/").Replace("/""", "\/"""))
		Else
			Return Serializer.Deserialize(Of T)(Json)
		End If
	End Function
	<System.Runtime.CompilerServices.Extension>
	Public Function JsonValue(Json As String, Name As String) As String
		Dim Pos = Json.IndexOf("""" & Name & """:")
		If Pos < 0 Then Return ""
		' Skips the two quotes and the colon around the name; one following space is also skipped,
		' because CInt(True) is -1.
		Pos += Name.Length + 3
		Pos -= CInt(Json(Pos) = " ")
		If Json(Pos) = """" Then
			Pos += 1
			' A string value runs to the next quote; any other value runs to the next comma or
			' brace, so {"id": 42} gives "42".
			Return Json.Substring(Pos, Json.IndexOf("""", Pos) - Pos).JsonToUni
		Else
			Return Json.Substring(Pos, Json.IndexOfAny(",}", Pos) - Pos).JsonToUni
		End If
	End Function
End Module
