Imports System.Globalization
Imports System.Net
Imports System.Runtime.CompilerServices
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Extension methods on the framework's types: text, numbers, dates, arrays, flags, colours,
''' images, URLs and tool strip items.
''' </summary>
Public Module ExtensionMod

#Region " Constants "
  Friend Const LF As String = vbLf
  Friend Const CrLf As String = vbCrLf
  Friend Const aSlash As Char = "\"c
  Friend Const aQuote As Char = """"c
  Friend Const a7Bit As Char = ChrW(127)
  ''' <summary>
  ''' Splits HTML into text and tag pieces, alternately.
  ''' </summary>
  Friend ReadOnly HTSPLIT As Char() = {"<"c, ">"c}
  ''' <summary>
  ''' Elements whose text is never searched.
  ''' </summary>
  Friend Const NOFIND As String = "SCRIPT STYLE NOSCRIPT HEAD TITLE META LINK IFRAME"
#End Region

#Region " Text: parts "
  ''' <summary>The trimmed text with Start in front, unless it begins with Start already.</summary>
  <Extension>
  Public Function AddStart(Text As String, Start As String) As String
    Text = If(Text, "").Trim
    Return If(Text.StartsWith(Start), Text, Start & Text)
  End Function

  ''' <summary>Whether Text holds Find, ignoring case when IgnoreCase is True.</summary>
  <Extension>
  Public Function Contains(Text As String, Find As String, IgnoreCase As Boolean) As Boolean
    Return Text IsNot Nothing AndAlso Text.IndexOf(Find, If(IgnoreCase, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal)) >= 0
  End Function

  ''' <summary>
  ''' The text before Find (its last occurrence with FromRight); all of it when Find is absent.
  ''' </summary>
  <Extension>
  Public Function Left(Text As String, Find As String, Optional FromRight As Boolean = False) As String
    Return If(Text Is Nothing, "", LeftExc(Text, Find, FromRight))
  End Function

  <Extension>
  Public Function Left(Text As String, Length As Integer) As String
    Return Strings.Left(Text, Length)
  End Function

  ''' <summary>
  ''' The text after the last Find; all of it when Find is absent.
  ''' </summary>
  <Extension>
  Public Function Right(Text As String, Find As String) As String
    Return If(Text Is Nothing, "", RightExc(Text, Find))
  End Function

  <Extension>
  Public Function Right(Text As String, Length As Integer) As String
    Return Strings.Right(Text, Length)
  End Function

  ''' <summary>
  ''' The text between StartAt and the next UpTo (to the end when UpTo is absent), ignoring case;
  ''' "" when StartAt is absent.
  ''' </summary>
  <Extension>
  Public Function Mid(Text As String, StartAt As String, Optional UpTo As String = vbCrLf) As String
    Return MidExc(Text, StartAt, UpTo)
  End Function

  <Extension>
  Public Function Mid(Text As String, Start As Integer, Optional Length As Integer = Integer.MaxValue) As String
    Return Strings.Mid(Text, Start, Length)
  End Function

  ''' <summary>
  ''' The first of the values joined by "|".
  ''' </summary>
  <Extension>
  Public Function Initial(Text As String) As String
    Return If(Text, "").Split("|"c)(0)
  End Function

  <Extension>
  Public Function FirstLine(Text As String) As String
    Return SplitLines(Text).FirstOrDefault
  End Function

  <Extension>
  Public Function SplitBar(Text As String) As String()
    Return If(Text, "").Split("|"c)
  End Function

  ''' <summary>
  ''' The lines of a text; a line break at the very end adds no empty line.
  ''' </summary>
  <Extension>
  Public Function SplitLines(Text As String) As String()
    If Text Is Nothing OrElse Text = "" Then Return {}
    Dim Lines = Text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(CChar(vbLf))
    If Lines.Last = "" Then Array.Resize(Lines, Lines.Length - 1)
    Return Lines
  End Function

  <Extension>
  Public Function SplitStr(Text As String, Delimiter As String, Optional Limit As Integer = -1, Optional Compare As CompareMethod = CompareMethod.Binary) As String()
    Return Strings.Split(Text, Delimiter, Limit, Compare)
  End Function

  <Extension>
  Public Function JoinLines(Lines As IEnumerable(Of String)) As String
    Return String.Join(vbCrLf, Lines)
  End Function

  ''' <summary>
  ''' True when the text contains one of the "|" separated words, ignoring case.
  ''' </summary>
  <Extension>
  Public Function FindIn(Text As String, Words As String) As Boolean
    Return Words.Split("|"c).Any(Function(w) w > "" AndAlso If(Text, "").IndexOf(w, StringComparison.OrdinalIgnoreCase) >= 0)
  End Function
#End Region

#Region " Text: tidying "
  ''' <summary>
  ''' Drops the list separators (commas and spaces) at both ends: "a, b, " gives "a, b".
  ''' </summary>
  <Extension>
  Public Function TrimList(Text As String) As String
    Return If(Text, "").Trim(" "c, ","c)
  End Function

  ''' <summary>
  ''' Runs of white space become one space, and the ends are trimmed.
  ''' </summary>
  <Extension>
  Public Function TrimAll(Text As String) As String
    Return Regex.Replace(If(Text, ""), "\s+", " ").Trim
  End Function

  ''' <summary>
  ''' Drops line breaks at both ends.
  ''' </summary>
  <Extension>
  Public Function TrimCR(Text As String) As String
    Return If(Text, "").Trim(CChar(vbCr), CChar(vbLf))
  End Function

  ''' <summary>
  ''' Drops spaces and tabs at both ends.
  ''' </summary>
  <Extension>
  Public Function TrimSpace(Text As String) As String
    Return If(Text, "").Trim(" "c, CChar(vbTab))
  End Function

  ''' <summary>
  ''' Line breaks become HTML breaks.
  ''' </summary>
  <Extension>
  Public Function ToBR(Text As String) As String
    Return String.Join("<br>", SplitLines(Text))
  End Function

  ''' <summary>
  ''' Drops the brackets, braces and quotes around a JSON value.
  ''' </summary>
  <Extension>
  Public Function TrimJSON(Text As String) As String
    Return If(Text, "").Trim("["c, "]"c, "{"c, "}"c, """"c, " "c)
  End Function

  <Extension>
  Public Function NoSpaces(Text As String) As String
    Return If(Text, "").Replace(" ", "")
  End Function

  ''' <summary>
  ''' Cuts the text to Max characters; Trim also trims the result.
  ''' </summary>
  <Extension>
  Public Function MaxLength(Text As String, Max As Integer, Optional Trim As Boolean = False) As String
    Dim Result = If(Text, "")
    If Result.Length > Max Then Result = Result.Substring(0, Max)
    Return If(Trim, Result.Trim, Result)
  End Function

  ''' <summary>
  ''' Replaces pairs from a "find|replace|find|replace" list (MultiRep).
  ''' </summary>
  <Extension>
  Public Function ReplaceM(Text As String, FindRep As String) As String
    Return MultiRep(If(Text, ""), FindRep)
  End Function

  <Extension>
  Public Function ToCase(Text As String, Conversion As VbStrConv) As String
    Return StrConv(If(Text, ""), Conversion)
  End Function

  ''' <summary>
  ''' Lower-case letters and digits only, for loose matching.
  ''' </summary>
  <Extension>
  Public Function ToMatch(Text As String) As String
    Return Regex.Replace(If(Text, "").ToLower, "[^a-z0-9]", "")
  End Function

  ''' <summary>
  ''' The text, or Default when it is Nothing.
  ''' </summary>
  <Extension>
  Public Function ToStr(Value As Object, Optional [Default] As String = "") As String
    If Value Is Nothing OrElse IsDBNull(Value) Then Return [Default]
    Return CStr(Value)
  End Function

  Public Sub Init(ByRef Text As String)
    If Text Is Nothing Then Text = ""
  End Sub

  ''' <summary>
  ''' Makes every line break a CR LF pair.
  ''' </summary>
  Public Sub ToNewLine(ByRef Text As String)
    Text = String.Join(vbCrLf, SplitLines(Text))
  End Sub

  ''' <summary>
  ''' A file name made from the text, with the characters a file name may not hold replaced.
  ''' </summary>
  Public Function MakeLegal(Text As String) As String
    For Each Bad In IO.Path.GetInvalidFileNameChars.Concat({"\"c, "/"c})
      Text = Text.Replace(Bad, "_"c)
    Next
    Return Text
  End Function

  <Extension>
  Public Function QuoteD(Text As String) As String
    Return $"""{Text}"""
  End Function

  <Extension>
  Public Function QuoteS(Text As String) As String
    Return $"'{Text}'"
  End Function
#End Region

#Region " Text: checks "
  <Extension>
  Public Function IsEmail(Text As String) As Boolean
    Return Regex.IsMatch(If(Text, "").Trim, "^[^@\s]+@[^@\s]+\.[^@\s]+$")
  End Function

  ''' <summary>
  ''' At least ten digits, with only phone punctuation around them.
  ''' </summary>
  <Extension>
  Public Function IsPhone(Text As String) As Boolean
    Dim Value = If(Text, "")
    Return Regex.IsMatch(Value, "^[0-9+()\-. ]+$") AndAlso Value.Count(Function(c) Char.IsDigit(c)) >= 10
  End Function

  ''' <summary>
  ''' A UK mobile number: 07…, 447… or +447….
  ''' </summary>
  <Extension>
  Public Function IsMobile(Text As String) As Boolean
    Dim Digits = Regex.Replace(If(Text, ""), "[^0-9]", "")
    Return IsPhone(Text) AndAlso (Digits.StartsWith("07") OrElse Digits.StartsWith("447"))
  End Function

  ''' <summary>
  ''' A record ID as CommonMod.LocalUID makes it ("2B61A0002A"), with the parcel number of a split
  ''' despatch ("2B61A0002A-2").
  ''' </summary>
  <Extension>
  Public Function IsRecordID(Text As String) As Boolean
    Return Regex.IsMatch(If(Text, "").Trim, "^[0-9A-F]{4,}[0-9A-Z][0-9A-F]{5,}(-[0-9]+)?$")
  End Function

  <Extension>
  Public Function IsPostCode(Text As String) As Boolean
    Return Regex.IsMatch(If(Text, "").Trim.ToUpper, "^[A-Z]{1,2}[0-9][A-Z0-9]? ?[0-9][A-Z]{2}$")
  End Function

  ''' <summary>
  ''' An address has at least two lines with text.
  ''' </summary>
  Public Function IsAddress(Text As String) As Boolean
    Return SplitLines(Text).Count(Function(l) l.Trim > "") >= 2
  End Function

  ''' <summary>
  ''' True when the text equals Value, ignoring case.
  ''' </summary>
  <Extension>
  Public Function ToBool(Text As String, Value As String) As Boolean
    Return String.Equals(If(Text, "").Trim, Value, StringComparison.OrdinalIgnoreCase)
  End Function

  ''' <summary>
  ''' "true", "yes", "y" and non-zero numbers are True; anything else is False.
  ''' </summary>
  <Extension>
  Public Function ToBoolean(Text As String) As Boolean
    Dim Value = If(Text, "").Trim.ToLower
    If Value = "true" OrElse Value = "yes" OrElse Value = "y" Then Return True
    Return IsNumeric(Value) AndAlso Val(Value) <> 0
  End Function

  ''' <summary>
  ''' True when the bytes are valid UTF-8 text without control characters; the text comes back in
  ''' Text.
  ''' </summary>
  <Extension>
  Public Function IsUTF8(Bytes As Byte(), ByRef Text As String) As Boolean
    Try
      Dim Decoded = New UTF8Encoding(False, True).GetString(Bytes)
      If Decoded.Any(Function(c) Char.IsControl(c) AndAlso Not Char.IsWhiteSpace(c)) Then Return False
      Text = Decoded
      Return True
    Catch ex As DecoderFallbackException
      Return False
    End Try
  End Function
#End Region

#Region " Text: encoding "
  ''' <summary>
  ''' Escapes the text for XML.
  ''' </summary>
  <Extension>
  Public Function Escape(Text As String) As String
    Return Global.System.Security.SecurityElement.Escape(If(Text, ""))
  End Function

  <Extension>
  Public Function UnEscape(Text As String) As String
    Return WebUtility.HtmlDecode(Text)
  End Function

  <Extension>
  Public Function UrlEncode(Text As String) As String
    Return WebUtility.UrlEncode(If(Text, ""))
  End Function

  ''' <summary>
  ''' Escapes the characters a URL may not hold, keeping its separators.
  ''' </summary>
  <Extension>
  Public Function EncodeUrl(Text As String) As String
    Return Uri.EscapeUriString(If(Text, ""))
  End Function

  Public Function FormEncode(Text As String) As String
    Return UrlEncode(Text)
  End Function

  ''' <summary>
  ''' Hex of the text's UTF-8 bytes.
  ''' </summary>
  <Extension>
  Public Function ToHex(Text As String) As String
    Return String.Concat(Encoding.UTF8.GetBytes(If(Text, "")).Select(Function(b) b.ToString("x2")))
  End Function

  <Extension>
  Public Function ToHex(Bytes As Byte()) As String
    Return String.Concat(Bytes.Select(Function(b) b.ToString("x2")))
  End Function

  <Extension>
  Public Function ToBase64(Bytes As Byte()) As String
    Return System.Convert.ToBase64String(Bytes)
  End Function

  <Extension>
  Public Function FromBase64(Text As String) As Byte()
    Return System.Convert.FromBase64String(Text)
  End Function

  ''' <summary>
  ''' Undoes JSON string escapes: \uXXXX, \n, \r, \t, \/, \" and \\.
  ''' </summary>
  <Extension>
  Public Function JsonToUni(Text As String) As String
    If Text Is Nothing Then Return ""
    Return Regex.Replace(Text, "\\(u[0-9a-fA-F]{4}|.)",
      Function(m)
        Dim Code = m.Groups(1).Value
        Select Case Code
          Case "n" : Return vbLf
          Case "r" : Return vbCr
          Case "t" : Return vbTab
          Case Else
            If Code.Length = 5 Then Return ChrW(Integer.Parse(Code.Substring(1), NumberStyles.HexNumber))
            Return Code
        End Select
      End Function)
  End Function

  ''' <summary>
  ''' Characters beyond ASCII become numeric HTML entities.
  ''' </summary>
  <Extension>
  Public Function UniToHtml(Text As String) As String
    Dim Result As New StringBuilder
    For Each C In If(Text, "")
      If AscW(C) > 127 Then Result.Append($"&#{AscW(C)};") Else Result.Append(C)
    Next
    Return Result.ToString
  End Function

  ''' <summary>
  ''' A "~" separated line as a CSV line, each field quoted.
  ''' </summary>
  <Extension>
  Public Function ToCSV(Text As String) As String
    Return String.Join(",", If(Text, "").Split("~"c).Select(Function(f) $"""{f.Replace("""", """""")}"""))
  End Function

  ''' <summary>
  ''' Marks the words in the text parts of HTML (not inside tags) with &lt;mark&gt;.
  ''' </summary>
  <Extension>
  Public Function Highlight(Html As String, Words As IEnumerable(Of String)) As String
    If Words Is Nothing Then Return Html
    Dim Found = Words.Where(Function(w) w > "").Select(Function(w) Regex.Escape(w)).ToArray
    If Found.Length = 0 Then Return Html
    Dim Pattern As New Regex(String.Join("|", Found), RegexOptions.IgnoreCase)
    Return Regex.Replace(Html, "(?<=^|>)[^<]+", Function(m) Pattern.Replace(m.Value, "<mark>$0</mark>"))
  End Function
#End Region

#Region " Numbers "
  <Extension>
  Public Function ToInt(Text As String) As Integer
    Return CInt(Int(Val(If(Text, ""))))
  End Function

  ''' <summary>
  ''' The named value as a number, or Default when it is missing or not a number.
  ''' </summary>
  <Extension>
  Public Function ToInt(Values As Dictionary(Of String, String), Name As String, Optional [Default] As Integer = 0) As Integer
    Dim Value As String = Nothing
    If Values IsNot Nothing AndAlso Values.TryGetValue(Name, Value) AndAlso IsNumeric(Value) Then Return CInt(Value)
    Return [Default]
  End Function

  <Extension>
  Public Function ToDec(Text As String, Optional Decimals As Integer = 2) As Decimal
    Return Math.Round(Nval(If(Text, "")), Decimals)
  End Function

  ''' <summary>
  ''' A money value from text such as "£1,234.50".
  ''' </summary>
  <Extension>
  Public Function ToCur(Text As String) As Decimal
    Return ToDec(Text, 2)
  End Function

  ''' <summary>
  ''' A money value as text with the given decimals, for files and APIs.
  ''' </summary>
  <Extension>
  Public Function ToCur(Value As Decimal, Optional Decimals As Integer = 2) As String
    Return Math.Round(Value, Decimals).ToString("F" & Decimals, CultureInfo.InvariantCulture)
  End Function

  <Extension>
  Public Function MinMax(Value As Integer, Min As Integer, Max As Integer) As Integer
    Return Math.Max(Min, Math.Min(Max, Value))
  End Function

  ''' <summary>
  ''' Money with two decimals in the user's number format.
  ''' </summary>
  <Extension>
  Public Function fCur2(Value As Decimal) As String
    Return Format(Value, If(Gbl.CurrencyTwo > "", Gbl.CurrencyTwo, "#,##0.00"))
  End Function

  <Extension>
  Public Function fCur3(Value As Decimal) As String
    Return Format(Value, If(Gbl.CurrencyThree > "", Gbl.CurrencyThree, "#,##0.00#"))
  End Function

  <Extension>
  Public Function fInt(Value As Decimal) As String
    Return Format(Value, If(Gbl.IntegerFormat > "", Gbl.IntegerFormat, "#,##0"))
  End Function

  ''' <summary>
  ''' Two decimals, no grouping: for files and APIs.
  ''' </summary>
  <Extension>
  Public Function fDec2(Value As Decimal) As String
    Return Value.ToString("0.00", CultureInfo.InvariantCulture)
  End Function

  Public Function fPound(Value As Decimal) As String
    Return "£" & fCur2(Value)
  End Function

  ''' <summary>
  ''' A weight in kilograms as text.
  ''' </summary>
  <Extension>
  Public Function fKgs(Value As Decimal, Optional Pattern As String = "0.000") As String
    Return Format(Value, Pattern)
  End Function

  <Extension>
  Public Function fWgt(Value As Decimal, Optional Pattern As String = "0.000") As String
    Return fKgs(Value, Pattern)
  End Function

  ''' <summary>
  ''' A weight held in kilograms as whole grams.
  ''' </summary>
  <Extension>
  Public Function fGms(Value As Decimal) As String
    Return Format(Value * 1000, "0")
  End Function

  <Extension>
  Public Function ToKG(Value As Decimal, Optional Decimals As Integer = 3) As Decimal
    Return Math.Round(Value, Decimals)
  End Function

  ''' <summary>
  ''' A size held in millimetres as whole centimetres, rounded up.
  ''' </summary>
  <Extension>
  Public Function ToCM(Value As Decimal) As Integer
    Return CInt(Math.Ceiling(Value / 10))
  End Function

  ''' <summary>
  ''' A size held in millimetres as centimetres to one decimal, at least Min.
  ''' </summary>
  <Extension>
  Public Function ToCD(Value As Decimal, Min As Decimal) As Decimal
    Return Math.Max(Min, Math.Round(Value / 10, 1))
  End Function

  <Extension>
  Public Function ToMM(Value As Decimal) As Integer
    Return CInt(Math.Ceiling(Value))
  End Function

  ''' <summary>
  ''' A number as text that sorts in numeric order.
  ''' </summary>
  <Extension>
  Public Function ToSort(Value As Decimal) As String
    Return (Value + 10000000000D).ToString("00000000000.0000", CultureInfo.InvariantCulture)
  End Function

  ''' <summary>
  ''' A byte count as "12.3 KB" and so on.
  ''' </summary>
  <Extension>
  Public Function ToSize(Value As Long) As String
    Dim Units = {"bytes", "KB", "MB", "GB", "TB"}
    Dim Size As Double = Value
    Dim Unit = 0
    Do While Size >= 1024 And Unit < Units.Length - 1
      Size /= 1024 : Unit += 1
    Loop
    Return If(Unit = 0, $"{Value} bytes", $"{Size:0.0} {Units(Unit)}")
  End Function
#End Region

#Region " Dates "
  <Extension>
  Public Function IsBlank(Value As Date) As Boolean
    Return Value = Date.MinValue
  End Function

  <Extension>
  Public Function IsNull(Value As Date) As Boolean
    Return IsBlank(Value)
  End Function

  ''' <summary>
  ''' A date from text, read in the given culture (the user's when none); Date.MinValue when the
  ''' text is no date.
  ''' </summary>
  <Extension>
  Public Function ToDate(Text As String, Optional Culture As String = "") As Date
    Dim Result As Date
    Dim Info = If(Culture > "", New CultureInfo(Culture), CultureInfo.CurrentCulture)
    If Date.TryParse(If(Text, "").Trim, Info, DateTimeStyles.None, Result) Then Return Result
    Return Date.MinValue
  End Function

  ''' <summary>
  ''' A date from text whose day, month and year stand at the given positions among its parts
  ''' ("12/03/2021", "Mar 12, 2021"); the month may be a number or an English name, a two-digit
  ''' year is in this century. Date.MinValue when the text is no date.
  ''' </summary>
  <Extension>
  Public Function ToDate(Text As String, Day As Integer, Month As Integer, Year As Integer) As Date
    Dim Parts = Regex.Split(If(Text, "").Trim, "[^A-Za-z0-9]+").Where(Function(p) p > "").ToArray
    If Parts.Length <= Math.Max(Day, Math.Max(Month, Year)) Then Return Date.MinValue
    Dim D, M, Y As Integer
    If Not Integer.TryParse(Parts(Month), M) AndAlso Parts(Month).Length >= 3 Then
      M = Array.FindIndex(CultureInfo.InvariantCulture.DateTimeFormat.AbbreviatedMonthNames,
                          Function(n) n > "" AndAlso Parts(Month).StartsWith(n, StringComparison.OrdinalIgnoreCase)) + 1
    End If
    If Not Integer.TryParse(Parts(Day), D) OrElse Not Integer.TryParse(Parts(Year), Y) Then Return Date.MinValue
    If Y < 100 Then Y += 2000
    If M < 1 OrElse M > 12 OrElse D < 1 OrElse Y > 9999 OrElse D > Date.DaysInMonth(Y, M) Then Return Date.MinValue
    Return New Date(Y, M, D)
  End Function

  ''' <summary>
  ''' ISO 8601, with the time zone unless Zone is False.
  ''' </summary>
  <Extension>
  Public Function ToISO8601(Value As Date, Optional Zone As Boolean = True) As String
    Return Value.ToString(If(Zone, "yyyy-MM-ddTHH:mm:ssK", "yyyy-MM-ddTHH:mm:ss"), CultureInfo.InvariantCulture)
  End Function

  ''' <summary>
  ''' The day at 12:00 UTC in ISO 8601, for dates that carry no time.
  ''' </summary>
  <Extension>
  Public Function ToISO1200(Value As Date) As String
    Return Value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "T12:00:00Z"
  End Function

  <Extension>
  Public Function ToAPIDate(Value As Date) As String
    Return Value.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
  End Function

  <Extension>
  Public Function ToMediumDate(Value As Date) As String
    Return Value.ToString("dd MMM yyyy")
  End Function

  ''' <summary>
  ''' "Today", "Yesterday" or "n days ago".
  ''' </summary>
  <Extension>
  Public Function ToNamedDays(Value As Date) As String
    If Value.IsBlank Then Return "Never"
    Dim Days = (Today - Value.Date).Days
    Select Case Days
      Case 0 : Return "Today"
      Case 1 : Return "Yesterday"
      Case Else : Return $"{Days} days ago"
    End Select
  End Function

  ''' <summary>
  ''' The UK time zone, found on the first ToUKDate.
  ''' </summary>
  Private UKZone As TimeZoneInfo

  ''' <summary>
  ''' A UTC time as UK local time.
  ''' </summary>
  <Extension>
  Public Function ToUKDate(Value As Date) As Date
    If UKZone Is Nothing Then
      Try
        UKZone = TimeZoneInfo.FindSystemTimeZoneById("Europe/London")
      Catch ex As TimeZoneNotFoundException
        UKZone = TimeZoneInfo.FindSystemTimeZoneById("GMT Standard Time")
      End Try
    End If
    Return TimeZoneInfo.ConvertTimeFromUtc(Date.SpecifyKind(Value, DateTimeKind.Unspecified), UKZone)
  End Function

  Private ReadOnly Epoch As New Date(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)

  ''' <summary>
  ''' Seconds since 1970 of a UTC time.
  ''' </summary>
  <Extension>
  Public Function ToUnixTime(Value As Date) As Long
    Return CLng(Math.Floor((Value - Epoch).TotalSeconds))
  End Function

  Public Function FromUnixTime(Seconds As Double) As Date
    Return Epoch.AddSeconds(Seconds)
  End Function

  ''' <summary>
  ''' Milliseconds since 1970 of a time.
  ''' </summary>
  <Extension>
  Public Function ToJavaTime(Value As Date) As Long
    Return CLng(Math.Floor((Value.ToUniversalTime - Epoch).TotalMilliseconds))
  End Function

  <Extension>
  Public Function FromJavaTime(Milliseconds As Long) As Date
    Return Epoch.AddMilliseconds(Milliseconds)
  End Function
#End Region

#Region " URLs "
  ''' <summary>
  ''' The value of a query parameter in a URL or query string; "" when absent.
  ''' </summary>
  <Extension>
  Public Function UrlValue(Url As String, Name As String) As String
    Dim Query = If(Url, "")
    If Query.Contains("?") Then Query = Query.Substring(Query.IndexOf("?"c) + 1)
    For Each Pair In Query.Split("&"c, "#"c)
      Dim Parts = Pair.Split({"="c}, 2)
      If Parts(0).Equals(Name, StringComparison.OrdinalIgnoreCase) Then Return If(Parts.Length > 1, WebUtility.UrlDecode(Parts(1)), "")
    Next
    Return ""
  End Function

  <Extension>
  Public Function UrlValue(Url As Uri, Name As String) As String
    Return UrlValue(Url?.Query, Name)
  End Function

  ''' <summary>
  ''' The host without "www.".
  ''' </summary>
  <Extension>
  Public Function HostName(Url As Uri) As String
    Return Regex.Replace(Url.Host, "^www\.", "", RegexOptions.IgnoreCase)
  End Function

  <Extension>
  Public Function HostName(Url As String) As String
    Dim Address As Uri = Nothing
    If Uri.TryCreate(Url, UriKind.Absolute, Address) OrElse Uri.TryCreate("http://" & Url, UriKind.Absolute, Address) Then Return HostName(Address)
    Return If(Url, "")
  End Function

  ''' <summary>
  ''' Scheme and host: "https://shop.example".
  ''' </summary>
  <Extension>
  Public Function Domain(Url As Uri) As String
    Return Url.GetLeftPart(UriPartial.Authority)
  End Function

  <Extension>
  Public Function Domain(Url As String) As String
    Return Domain(New Uri(Url))
  End Function

  ''' <summary>
  ''' The URL without its query.
  ''' </summary>
  <Extension>
  Public Function PathOnly(Url As Uri) As String
    Return Url.GetLeftPart(UriPartial.Path)
  End Function

  ''' <summary>
  ''' A file URL as a path: "file:///c:/a/b.png" gives "c:\a\b.png"; other text is returned as
  ''' it is.
  ''' </summary>
  <Extension>
  Public Function ToPath(Url As String) As String
    Dim Address As Uri = Nothing
    If Uri.TryCreate(Url, UriKind.Absolute, Address) AndAlso Address.IsFile Then Return Address.LocalPath
    Return Url
  End Function

  ''' <summary>
  ''' A path as a file URL.
  ''' </summary>
  <Extension>
  Public Function ToUrl(FilePath As String) As String
    Return New Uri(IO.Path.GetFullPath(FilePath.Replace("\"c, IO.Path.DirectorySeparatorChar))).AbsoluteUri
  End Function
#End Region

#Region " Arrays and dictionaries "
  ''' <summary>
  ''' The last index; -1 for Nothing or an empty array.
  ''' </summary>
  <Extension>
  Public Function UBound(Of T)(Values As T()) As Integer
    Return If(Values Is Nothing, -1, Values.Length - 1)
  End Function

  Public Function UBound(Values As Array, Optional Rank As Integer = 1) As Integer
    Return Information.UBound(Values, Rank)
  End Function

  ''' <summary>
  ''' Empties an array.
  ''' </summary>
  <Extension>
  Public Sub Clear(Of T)(ByRef Values As T())
    Values = New T() {}
  End Sub

  ''' <summary>
  ''' Sizes the array to Upper + 1 items, keeping them unless Clear is set.
  ''' </summary>
  <Extension>
  Public Sub Resize(Of T)(ByRef Values As T(), Upper As Integer, Optional Clear As Boolean = False)
    If Clear OrElse Values Is Nothing Then
      Values = New T(Math.Max(Upper, -1)) {}
    Else
      Array.Resize(Values, Math.Max(Upper + 1, 0))
    End If
  End Sub

  ''' <summary>
  ''' Adds an item at the end and returns its index.
  ''' </summary>
  <Extension>
  Public Function Add(Of T)(ByRef Values As T(), Item As T) As Integer
    Dim Index = UBound(Values) + 1
    Array.Resize(Values, Index + 1)
    Values(Index) = Item
    Return Index
  End Function

  ''' <summary>
  ''' Adds Count empty items at the end and returns the index of the first.
  ''' </summary>
  <Extension>
  Public Function Extend(Of T)(ByRef Values As T(), Optional Count As Integer = 1) As Integer
    Dim Index = UBound(Values) + 1
    Array.Resize(Values, Index + Math.Max(Count, 0))
    Return Index
  End Function

  <Extension>
  Public Sub Append(Of T)(ByRef Values As T(), Items As IEnumerable(Of T))
    Values = If(Values, {}).Concat(If(Items, {})).ToArray
  End Sub

  <Extension>
  Public Sub Insert(Of T)(ByRef Values As T(), Items As IEnumerable(Of T), Index As Integer)
    Dim List = If(Values, {}).ToList
    List.InsertRange(Index, Items)
    Values = List.ToArray
  End Sub

  <Extension>
  Public Sub Remove(Of T)(ByRef Values As T(), Index As Integer)
    Dim List = Values.ToList
    List.RemoveAt(Index)
    Values = List.ToArray
  End Sub

  ''' <summary>
  ''' The items of Source from Start on.
  ''' </summary>
  <Extension>
  Public Sub CopyFrom(Of T)(ByRef Values As T(), Source As T(), Start As Integer)
    Values = Source.Skip(Start).ToArray
  End Sub

  ''' <summary>
  ''' Keeps the first Start items and adds the items of Source after them.
  ''' </summary>
  <Extension>
  Public Sub AddFrom(Of T)(ByRef Values As T(), Source As T(), Start As Integer)
    Values = Values.Take(Start).Concat(Source).ToArray
  End Sub

  ''' <summary>
  ''' The named value, or "" when it is missing.
  ''' </summary>
  <Extension>
  Public Function TryValue(Values As Dictionary(Of String, Object), Name As String) As Object
    Dim Value As Object = Nothing
    If Values IsNot Nothing AndAlso Values.TryGetValue(Name, Value) AndAlso Value IsNot Nothing Then Return Value
    Return ""
  End Function
#End Region

#Region " Flags "
  <Extension>
  Public Function IsSet(Of T As Structure)(Flags As T, Flag As T) As Boolean
    Return (CLng(CObj(Flags)) And CLng(CObj(Flag))) = CLng(CObj(Flag))
  End Function

  <Extension>
  Public Function NotSet(Of T As Structure)(Flags As T, Flag As T) As Boolean
    Return Not IsSet(Flags, Flag)
  End Function

  <Extension>
  Public Sub [Set](Of T As Structure)(ByRef Flags As T, Flag As T)
    Flags = CType([Enum].ToObject(GetType(T), CLng(CObj(Flags)) Or CLng(CObj(Flag))), T)
  End Sub

  <Extension>
  Public Sub UnSet(Of T As Structure)(ByRef Flags As T, Flag As T)
    Flags = CType([Enum].ToObject(GetType(T), CLng(CObj(Flags)) And Not CLng(CObj(Flag))), T)
  End Sub
#End Region

#Region " Colours and images "
  <Extension>
  Public Function ToHtml(Value As Color) As String
    Return ColorTranslator.ToHtml(Value)
  End Function

  <Extension>
  Public Function FromHtml(Text As String) As Color
    Return ColorTranslator.FromHtml(Text)
  End Function

  ''' <summary>
  ''' Loads an image file without keeping the file open; the image is left as it was when the file
  ''' cannot be read.
  ''' </summary>
  <Extension>
  Public Sub Load(ByRef Img As Image, FilePath As String)
    Try
      Using Stream As New IO.MemoryStream(IO.File.ReadAllBytes(FilePath))
        Img = New Bitmap(Image.FromStream(Stream))
      End Using
    Catch ex As Exception
      WriteCatch(ex, FilePath)
    End Try
  End Sub
#End Region

#Region " Tool strips "
  ''' <summary>
  ''' Unselects every row of the list.
  ''' </summary>
  <Extension>
  Public Sub ClearSelected(List As ListView)
    List.SelectedItems.Clear()
  End Sub

  ''' <summary>
  ''' The name of a view menu item, without the count that SetViewMenuCount adds.
  ''' </summary>
  <Extension>
  Public Function ViewText(Item As ToolStripItem) As String
    Return Left(If(Item.ToolTipText > "", Item.ToolTipText, Item.Text), ":").Trim
  End Function

  ''' <summary>
  ''' The record count SetViewMenuCount put on a view menu item.
  ''' </summary>
  <Extension>
  Public Function ViewCount(Item As ToolStripItem) As Integer
    Return If(IsNumeric(Item.Tag), CInt(Item.Tag), 0)
  End Function

  <Extension>
  Public Function ToButton(Item As ToolStripItem) As ToolStripButton
    Return TryCast(Item, ToolStripButton)
  End Function

  ''' <summary>
  ''' Closes the drop-down that holds the item.
  ''' </summary>
  <Extension>
  Public Sub CloseDropDown(Item As ToolStripItem)
    Dim DropDown = TryCast(Item.Owner, ToolStripDropDown)
    DropDown?.Close()
  End Sub
#End Region

#Region " Paths "
  ''' <summary>
  ''' The folder with a separator at its end; IfEmpty when no folder is given.
  ''' </summary>
  <Extension>
  Public Function PathEnd(Folder As String, Optional IfEmpty As String = "") As String
    If Folder Is Nothing OrElse Folder.Trim = "" Then Return IfEmpty
    Return If(Folder.EndsWith("\") OrElse Folder.EndsWith("/"), Folder, Folder & IO.Path.DirectorySeparatorChar)
  End Function

  ''' <summary>
  ''' Adds one argument to the command line of the process, quoted, so a path with spaces stays
  ''' one argument.
  ''' </summary>
  <Extension>
  Public Sub AddArgument(Info As ProcessStartInfo, Argument As String)
    ' Backslashes before the closing quote are doubled, or the last one would escape it (a folder).
    Dim Trailing = Argument.Length - Argument.TrimEnd("\"c).Length
    Info.Arguments = $"{Info.Arguments} ""{Argument}{New String("\"c, Trailing)}""".TrimStart
  End Sub
#End Region

End Module
