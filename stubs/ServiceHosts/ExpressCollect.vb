' Stand-in for the Express Collect part of the program's account service (the account endpoint,
' account.vendor.example/acc/mt/api.php): the service collects each enabled account's orders
' from its channel and the program downloads them and confirms them. This keeps those orders in
' memory per platform id and seller: get_sales_counts answers the ready orders of each account,
' get_sales hands out the ready orders of the accounts asked for (up to the limit) as one batch,
' confirm_sales_collected marks a batch collected but for the sales it names as excluded, and
' confirm_despatched records each despatch it is sent. Replies carry the service's head (batch
' id and the MD5 of the data) before the data. Every other action is the account service's own
' (sign-in, subscriptions, usage): those are refused, as the account service's stand-in refuses.

Imports System.Security.Cryptography
Imports System.Text
Imports System.Web.Script.Serialization

Public Class ExpressCollect

  ''' <summary>An order the service collected: its account, its sale as the service sends it, its state.</summary>
  Public Class Sale
    Public PlatformId As Integer
    Public SellerId As String
    Public Data As Dictionary(Of String, Object)
    Public Batch As Integer
    Public Collected As Boolean
  End Class

  Public ReadOnly Sales As New List(Of Sale)
  ''' <summary>Each despatch confirmed (p_id, a_id, s_id, tk_no, c_name …).</summary>
  Public ReadOnly Despatches As New List(Of Dictionary(Of String, Object))
  Private ReadOnly Json As New JavaScriptSerializer
  Private LastBatch As Integer

  ''' <summary>
  ''' Adds an order the service collected for an account: Order is the sale's JSON as the service
  ''' sends it (SaleID, Channel, contacts, Items …); it gets the service's ID.
  ''' </summary>
  Public Sub AddSale(PlatformId As Integer, SellerId As String, OrderJson As String)
    SyncLock Sales
      Dim Data = CType(Json.DeserializeObject(OrderJson), Dictionary(Of String, Object))
      ' The items come last, as the service writes them.
      Dim Items = Data("Items")
      Data.Remove("Items")
      Data("ID") = Sales.Count + 1
      Data("Items") = Items
      Sales.Add(New Sale With {.PlatformId = PlatformId, .SellerId = SellerId, .Data = Data})
    End SyncLock
  End Sub

  Public Function Serve(Request As HostRequest) As HostReply
    Dim Body As Dictionary(Of String, Object)
    Try
      Body = CType(Json.DeserializeObject(Request.Text), Dictionary(Of String, Object))
    Catch ex As ArgumentException
      Return New HostReply("{""errormsg"":""Invalid request""}", 400)
    End Try
    Dim Data = CType(Body("data"), Dictionary(Of String, Object))
    SyncLock Sales
      Select Case CStr(Body("action"))
        Case "get_sales_counts"
          Dim Counts = Sales.Where(Function(s) s.Batch = 0).GroupBy(Function(s) New With {Key s.PlatformId, Key s.SellerId}).
            Select(Function(g) New Dictionary(Of String, Object) From {{"platform_id", g.Key.PlatformId}, {"seller_id", g.Key.SellerId}, {"ready_orders", g.Count}})
          Return Reply(New Dictionary(Of String, Object) From {{"accounts", Counts.ToArray}})
        Case "get_sales"
          Dim Asked = CType(Data("accounts"), Object()).Cast(Of Dictionary(Of String, Object)).ToArray
          Dim Ready = Sales.Where(Function(s) s.Batch = 0 AndAlso Asked.Any(Function(a) CInt(a("platform_id")) = s.PlatformId AndAlso CStr(a("seller_id")) = s.SellerId)).
            Take(CInt(Data("limit"))).ToArray
          LastBatch += 1
          For Each Given In Ready
            Given.Batch = LastBatch
          Next
          Return Reply(Ready.Select(Function(s) s.Data).ToArray, LastBatch)
        Case "confirm_sales_collected"
          Dim Batch = CInt(Data("batchid"))
          Dim Excluded = CStr(Data("excluded")).Split({","c}, StringSplitOptions.RemoveEmptyEntries)
          For Each Given In Sales.Where(Function(s) s.Batch = Batch)
            If Excluded.Contains(CStr(Given.Data("ID"))) Then Given.Batch = 0 Else Given.Collected = True
          Next
          Return Reply(New Dictionary(Of String, Object) From {{"batch_confirmed", Batch}})
        Case "confirm_despatched"
          For Each Despatch As Dictionary(Of String, Object) In CType(Data("sales"), Object())
            Despatches.Add(Despatch)
          Next
          Return Reply(New Dictionary(Of String, Object) From {{"queued", CType(Data("sales"), Object()).Length}})
      End Select
    End SyncLock
    Return New HostReply("{""errormsg"":""Request refused""}", 403)
  End Function

  ''' <summary>The service's reply: its head (batch id, MD5 of the data) and the data.</summary>
  Private Function Reply(Value As Object, Optional Batch As Integer = 0) As HostReply
    Dim Data = Json.Serialize(Value)
    Dim Hash As String
    Using Hasher = MD5.Create
      Hash = String.Concat(Hasher.ComputeHash(Encoding.UTF8.GetBytes(Data)).Select(Function(b) b.ToString("x2")))
    End Using
    Return New HostReply($"{{""head"":{{""batchid"":{Batch},""data_md5"":""{Hash}""}},""data"":{Data}}}")
  End Function

End Class
