' Stand-in for the TrueSKU stock service's API (www.truesku.co.uk/api/v1): the user call answers
' the account of a bearer key it knows, and a sales import takes a batch of orders (each with an
' order id and lines with a SKU and a quantity), keeps them in memory and answers with the import's
' number; an unknown key or a batch that fails those checks is refused.

Imports System.Web.Script.Serialization

Public Class TrueSku

  ''' <summary>An order taken by a sales import: its channel, id and lines (SKU, quantity).</summary>
  Public Class Sale
    Public Channel As String
    Public OrderId As String
    Public Lines As New List(Of KeyValuePair(Of String, Decimal))
  End Class

  ''' <summary>The bearer keys of the accounts, by account id.</summary>
  Public ReadOnly Accounts As New Dictionary(Of Integer, String)
  Public ReadOnly Sales As New List(Of Sale)
  Private ImportCount As Integer
  Private ReadOnly Json As New JavaScriptSerializer With {.MaxJsonLength = Integer.MaxValue}

  Public Function Serve(Request As HostRequest) As HostReply
    Dim Key = If(Request.Headers("Authorization"), "")
    Dim Account = Accounts.FirstOrDefault(Function(a) Key = "Bearer " & a.Value)
    If Account.Value Is Nothing Then Return New HostReply("{""message"":""Unauthenticated.""}", 401)
    If Request.Method = "GET" AndAlso Request.Path = "/api/v1/user" Then
      Return New HostReply($"{{""account_id"":{Account.Key},""name"":""Account {Account.Key}""}}")
    End If
    If Request.Method = "POST" AndAlso Request.Path = "/api/v1/sales/imports" Then Return Import(Request)
    Return New HostReply("{""message"":""Not Found""}", 404)
  End Function

  Private Function Import(Request As HostRequest) As HostReply
    Dim Errors As New List(Of String)
    Dim Taken As New List(Of Sale)
    Dim Body = TryCast(Json.DeserializeObject(Request.Text), Dictionary(Of String, Object))
    Dim Orders = If(Body IsNot Nothing AndAlso Body.ContainsKey("orders"), TryCast(Body("orders"), Object()), Nothing)
    If Body Is Nothing OrElse Not Body.ContainsKey("source_system") Then Errors.Add("The source system field is required.")
    If Orders Is Nothing OrElse Orders.Length = 0 Then Errors.Add("The orders field must list at least one order.")
    For Each Order As Dictionary(Of String, Object) In If(Orders, {})
      Dim Made As New Sale With {.Channel = Text(Order, "channel"), .OrderId = Text(Order, "order_id")}
      If Made.OrderId = "" Then Errors.Add("Each order needs an order id.")
      For Each Line As Dictionary(Of String, Object) In If(TryCast(If(Order.ContainsKey("lines"), Order("lines"), Nothing), Object()), {})
        Dim Quantity = Val(Text(Line, "quantity"))
        If Text(Line, "sku") = "" OrElse Quantity <= 0 Then Errors.Add($"Order {Made.OrderId}: each line needs a SKU and a quantity above zero.")
        Made.Lines.Add(New KeyValuePair(Of String, Decimal)(Text(Line, "sku"), CDec(Quantity)))
      Next
      Taken.Add(Made)
    Next
    If Errors.Count > 0 Then
      Return New HostReply(Json.Serialize(New Dictionary(Of String, Object) From {{"message", "The given data was invalid."}, {"errors", Errors}}), 422)
    End If
    SyncLock Sales
      Sales.AddRange(Taken)
      ImportCount += 1
      Return New HostReply($"{{""status"":""ok"",""import_id"":{ImportCount},""orders"":{Taken.Count}}}", 201)
    End SyncLock
  End Function

  Private Shared Function Text(Part As Dictionary(Of String, Object), Name As String) As String
    Return If(Part IsNot Nothing AndAlso Part.ContainsKey(Name) AndAlso Part(Name) IsNot Nothing, Convert.ToString(Part(Name), Globalization.CultureInfo.InvariantCulture), "")
  End Function

End Class
