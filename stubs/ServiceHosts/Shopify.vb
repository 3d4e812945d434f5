' Stand-in for a Shopify shop's Admin REST API ({shop}.myshopify.com/admin), as the Shopify channel
' uses it: the order count (the credential check), an order, its fulfillment orders, a product's
' images, and creating a fulfillment with tracking. Every call needs the shop's access token in
' X-Shopify-Access-Token. The shop keeps its orders in memory: AddOrder takes an order as the
' checkout makes it and gives it its id, name, line item ids and a fulfillment order; a
' fulfillment closes that fulfillment order, marks the order fulfilled and is kept in
' Fulfillments.

Imports System.Text.RegularExpressions
Imports System.Web.Script.Serialization

Public Class ShopifyShop

  Public ReadOnly Name As String
  Public ReadOnly Token As String
  Public ReadOnly Orders As New List(Of Dictionary(Of String, Object))
  Public ReadOnly FulfillmentOrders As New List(Of Dictionary(Of String, Object))
  Public ReadOnly Fulfillments As New List(Of Dictionary(Of String, Object))
  ''' <summary>Each product's images (id, position, src, variant_ids).</summary>
  Public ReadOnly Images As New Dictionary(Of Long, Object())
  Private ReadOnly Json As New JavaScriptSerializer
  Private NextId As Long = 5000

  Public Sub New(Name As String, Token As String)
    Me.Name = Name
    Me.Token = Token
  End Sub

  Public ReadOnly Property Host As String
    Get
      Return Name & ".myshopify.com"
    End Get
  End Property

  ''' <summary>
  ''' Takes an order (JSON as the checkout makes it: addresses, email, line_items, shipping_lines,
  ''' prices …) and gives it an id, the next name (#1001 …), line item ids, open fulfillment and a
  ''' fulfillment order holding its lines. Returns the order's id.
  ''' </summary>
  Public Function AddOrder(OrderJson As String) As Long
    Dim Order = CType(Json.DeserializeObject(OrderJson), Dictionary(Of String, Object))
    SyncLock Orders
      Dim Id = NewId()
      Order("id") = Id
      Order("name") = "#" & (1001 + Orders.Count)
      Order("fulfillment_status") = Nothing
      Dim Lines As New List(Of Object)
      For Each Item As Dictionary(Of String, Object) In CType(Order("line_items"), Object())
        Item("id") = NewId()
        Item("fulfillable_quantity") = Item("quantity")
        Item("fulfillment_status") = Nothing
        Lines.Add(New Dictionary(Of String, Object) From {{"id", NewId()}, {"line_item_id", Item("id")}, {"quantity", Item("quantity")}})
      Next
      Dim FulfillmentOrder As New Dictionary(Of String, Object) From {{"id", NewId()}, {"order_id", Id}, {"status", "open"}, {"line_items", Lines.ToArray}}
      For Each Line As Dictionary(Of String, Object) In Lines
        Line("fulfillment_order_id") = FulfillmentOrder("id")
      Next
      Orders.Add(Order)
      FulfillmentOrders.Add(FulfillmentOrder)
      Return Id
    End SyncLock
  End Function

  Private Function NewId() As Long
    NextId += 1
    Return NextId
  End Function

  Public Function Serve(Request As HostRequest) As HostReply
    If Request.Headers("X-Shopify-Access-Token") <> Token Then
      Return New HostReply("{""errors"":""[API] Invalid API key or access token (unrecognized login or wrong password)""}", 401)
    End If
    Dim Path = Request.Path
    SyncLock Orders
      If Request.Method = "GET" Then
        If Path = "/admin/orders/count.json" Then Return Reply(New Dictionary(Of String, Object) From {{"count", Orders.Count}})
        Dim Found = Regex.Match(Path, "^/admin/orders/(\d+)(\.json|/fulfillment_orders\.json)$")
        If Found.Success Then
          Dim Id = CLng(Found.Groups(1).Value)
          Dim Order = Orders.FirstOrDefault(Function(o) CLng(o("id")) = Id)
          If Order Is Nothing Then Return New HostReply("{""errors"":""Not Found""}", 404)
          If Found.Groups(2).Value = ".json" Then Return Reply(New Dictionary(Of String, Object) From {{"order", Order}})
          Return Reply(New Dictionary(Of String, Object) From {{"fulfillment_orders", FulfillmentOrders.Where(Function(f) CLng(f("order_id")) = Id).ToArray}})
        End If
        Found = Regex.Match(Path, "^/admin/products/(\d+)/images\.json$")
        If Found.Success Then
          Dim Pictures As Object() = Nothing
          If Not Images.TryGetValue(CLng(Found.Groups(1).Value), Pictures) Then Pictures = {}
          Return Reply(New Dictionary(Of String, Object) From {{"images", Pictures}})
        End If
      ElseIf Request.Method = "POST" AndAlso Regex.IsMatch(Path, "^/admin/api/[\d-]+/fulfillments\.json$") Then
        Return Fulfil(Request)
      End If
    End SyncLock
    Return New HostReply("{""errors"":""Not Found""}", 404)
  End Function

  ''' <summary>
  ''' Creates a fulfillment of the fulfillment orders named: each must be open; they close, their
  ''' orders are marked fulfilled, and the fulfillment with its tracking is kept.
  ''' </summary>
  Private Function Fulfil(Request As HostRequest) As HostReply
    Dim Body = CType(Json.DeserializeObject(Request.Text), Dictionary(Of String, Object))
    Dim Fulfillment = CType(Body("fulfillment"), Dictionary(Of String, Object))
    Dim Tracking = If(TryCast(Fulfillment("tracking_info"), Dictionary(Of String, Object)), New Dictionary(Of String, Object))
    Dim Made As Dictionary(Of String, Object) = Nothing
    For Each Part As Dictionary(Of String, Object) In CType(Fulfillment("line_items_by_fulfillment_order"), Object())
      Dim Id = CLng(Part("fulfillment_order_id"))
      Dim FulfillmentOrder = FulfillmentOrders.FirstOrDefault(Function(f) CLng(f("id")) = Id)
      If FulfillmentOrder Is Nothing Then Return New HostReply("{""errors"":[""Fulfillment order does not exist.""]}", 422)
      If CStr(FulfillmentOrder("status")) <> "open" Then
        Return New HostReply($"{{""errors"":[""Fulfillment order {Id} has an unfulfillable status= {FulfillmentOrder("status")}.""]}}", 422)
      End If
      FulfillmentOrder("status") = "closed"
      Dim Order = Orders.First(Function(o) CLng(o("id")) = CLng(FulfillmentOrder("order_id")))
      Order("fulfillment_status") = "fulfilled"
      For Each Item As Dictionary(Of String, Object) In CType(Order("line_items"), Object())
        Item("fulfillable_quantity") = 0
        Item("fulfillment_status") = "fulfilled"
      Next
      Made = New Dictionary(Of String, Object) From {{"id", NewId()}, {"order_id", Order("id")}, {"status", "success"},
        {"tracking_company", Value(Tracking, "company")}, {"tracking_number", Value(Tracking, "number")},
        {"tracking_url", Value(Tracking, "url")}, {"notify_customer", Value(Fulfillment, "notify_customer")}}
      Fulfillments.Add(Made)
    Next
    If Made Is Nothing Then Return New HostReply("{""errors"":[""No fulfillment order given.""]}", 422)
    Return Reply(New Dictionary(Of String, Object) From {{"fulfillment", Made}}, 201)
  End Function

  Private Shared Function Value(Part As Dictionary(Of String, Object), Key As String) As Object
    Return If(Part.ContainsKey(Key), Part(Key), Nothing)
  End Function

  Private Function Reply(Value As Object, Optional Status As Integer = 200) As HostReply
    Return New HostReply(Json.Serialize(Value), Status)
  End Function

End Class
