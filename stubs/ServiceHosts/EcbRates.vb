' Stand-in for the European Central Bank's daily euro reference rates (www.ecb.europa.eu,
' /stats/eurofxref/eurofxref-daily.xml): serves the rates document for the rates it holds (units
' of each currency per euro), dated today, in the bank's envelope with one Cube line a currency.

Imports System.Globalization
Imports System.Text

Public Class EcbRates

  ''' <summary>Units of each currency per euro.</summary>
  Public ReadOnly Rates As New Dictionary(Of String, Decimal)

  Public Function Serve(Request As HostRequest) As HostReply
    If Request.Method <> "GET" OrElse Request.Path <> "/stats/eurofxref/eurofxref-daily.xml" Then
      Return New HostReply("<html><body>Not Found</body></html>", 404, "text/html")
    End If
    Dim Document As New StringBuilder
    Document.Append("<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf)
    Document.Append("<gesmes:Envelope xmlns:gesmes=""http://www.gesmes.org/xml/2002-08-01"" xmlns=""http://www.ecb.int/vocabulary/2002-08-01/eurofxref"">" & vbLf)
    Document.Append(vbTab & "<gesmes:subject>Reference rates</gesmes:subject>" & vbLf)
    Document.Append(vbTab & "<gesmes:Sender>" & vbLf & vbTab & vbTab & "<gesmes:name>European Central Bank</gesmes:name>" & vbLf & vbTab & "</gesmes:Sender>" & vbLf)
    Document.Append(vbTab & "<Cube>" & vbLf)
    Document.Append($"{vbTab}{vbTab}<Cube time='{Date.Today:yyyy-MM-dd}'>" & vbLf)
    For Each Entry In Rates
      Document.Append($"{vbTab}{vbTab}{vbTab}<Cube currency='{Entry.Key}' rate='{Entry.Value.ToString(CultureInfo.InvariantCulture)}'/>" & vbLf)
    Next
    Document.Append(vbTab & vbTab & "</Cube>" & vbLf & vbTab & "</Cube>" & vbLf & "</gesmes:Envelope>")
    Return New HostReply(Document.ToString, 200, "text/xml")
  End Function

End Class
