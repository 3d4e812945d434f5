' Client-side proxy for a SOAP order service, built on WCF message contracts. Each request class
' carries an APICredentials value as a SOAP header and puts its other fields in the body, wrapped
' in one element named after the operation. OrderServiceSoapClient offers every operation twice.
' One form takes and returns whole request/response message objects and hands them straight to the
' WCF channel. The other takes plain arguments, fills a new request object, sends it through the
' first form, and returns the unwrapped result. Async variants follow the same path but hand back
' a Task of the whole response.
Namespace CA_Orders
    
    ''' <summary>
    ''' Message contract for the UpdateOrderList operation. Because IsWrapped is true, WCF nests the
    ''' body members inside one UpdateOrderList element in the service namespace declared here,
    ''' rather than sending them as sibling elements. A serializer and the client's convenience
    ''' overloads both rely on the public fields and the parameterless constructor below.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateOrderList", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Public Class UpdateOrderListRequest
        
        ''' <summary>
        ''' Serialized into the SOAP header, not the body, so the service sees the credentials apart
        ''' from the operation's arguments. The same header member appears on every request class in
        ''' this namespace.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
        Public APICredentials As APICredentials
        
        ''' <summary>
        ''' IsNullable:=true makes XmlSerializer write a Nothing accountID as an empty element
        ''' marked nil instead of leaving it out, so the element is present in every request.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public accountID As String
        
        ''' <summary>
        ''' Order:=1 puts this array after accountID (Order 0) inside the wrapper. It carries no
        ''' IsNullable setting, so XmlSerializer leaves a Nothing array out of the body instead of
        ''' writing a nil element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1)>  _
        Public updateOrderSubmitList() As OrderUpdateSubmit
        
        ''' <summary>
        ''' Used by serialization and by the client overloads, which create an empty request and
        ''' then assign each field in turn.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores each argument as given, with no validation. The array is kept by reference, so
        ''' changes the caller makes to it before the message is sent still reach the wire.
        ''' </summary>
        Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal updateOrderSubmitList() As OrderUpdateSubmit)
            MyBase.New
            Me.APICredentials = APICredentials
            Me.accountID = accountID
            Me.updateOrderSubmitList = updateOrderSubmitList
        End Sub
    End Class
    
    ''' <summary>
    ''' Message contract for the OrderMerge operation, wrapped in an OrderMerge element. It names
    ''' one primary order and a list of other order IDs to merge into it.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="OrderMerge", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Public Class OrderMergeRequest
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
        Public APICredentials As APICredentials
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public accountID As String
        
        ''' <summary>
        ''' Integer is a value type, so this element is always written. A request built with the
        ''' parameterless constructor and never assigned sends 0 here.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1)>  _
        Public primaryOrderID As Integer
        
        ''' <summary>
        ''' Order:=2 puts the merge list last in the body. Example: primaryOrderID 100 with
        ''' orderIDMergeList {101, 102} sends accountID, then 100, then an array element holding 101
        ''' and 102, in that order.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=2)>  _
        Public orderIDMergeList() As Integer
        
        ''' <summary>
        ''' Leaves primaryOrderID at 0 and both reference fields at Nothing until they are assigned.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Copies all four arguments into the fields, keeping the array by reference. It does not
        ''' check whether the primary ID also appears in the merge list.
        ''' </summary>
        Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal primaryOrderID As Integer, ByVal orderIDMergeList() As Integer)
            MyBase.New
            Me.APICredentials = APICredentials
            Me.accountID = accountID
            Me.primaryOrderID = primaryOrderID
            Me.orderIDMergeList = orderIDMergeList
        End Sub
    End Class
    
    ''' <summary>
    ''' Message contract for the OrderSplit operation, wrapped in an OrderSplit element. It pairs
    ''' one order ID with the line item IDs passed for that order.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="OrderSplit", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Public Class OrderSplitRequest
        
        ''' <summary>
        ''' Same credential header as the other requests. It is not part of the wrapped body.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
        Public APICredentials As APICredentials
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public accountID As String
        
        ''' <summary>
        ''' Written as the second body element. Like every Integer member here it cannot be Nothing,
        ''' so an unset value goes out as 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1)>  _
        Public orderID As Integer
        
        ''' <summary>
        ''' Line item IDs follow the order ID. With orderID 1001 and lineItemIDList {5, 7}, the body
        ''' holds accountID, 1001, then an array element containing 5 and 7.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=2)>  _
        Public lineItemIDList() As Integer
        
        ''' <summary>
        ''' Needed so serialization and OrderServiceSoapClient.OrderSplit can build the object
        ''' before setting fields.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Assigns the four fields directly. An empty lineItemIDList is stored and sent as an empty
        ''' array, not changed into Nothing.
        ''' </summary>
        Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal orderID As Integer, ByVal lineItemIDList() As Integer)
            MyBase.New
            Me.APICredentials = APICredentials
            Me.accountID = accountID
            Me.orderID = orderID
            Me.lineItemIDList = lineItemIDList
        End Sub
    End Class
    
    ''' <summary>
    ''' Message contract for the SubmitOrder operation, wrapped in a SubmitOrder element. It carries
    ''' one OrderSubmit object rather than a list.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SubmitOrder", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Public Class SubmitOrderRequest
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
        Public APICredentials As APICredentials
        
        ''' <summary>
        ''' Nothing here is sent as a nil element because of IsNullable:=true, the same as accountID
        ''' in the other requests.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public accountID As String
        
        ''' <summary>
        ''' Also marked IsNullable:=true, so a missing order still produces an order element with a
        ''' nil marker rather than an absent element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public order As OrderSubmit
        
        ''' <summary>
        ''' Leaves credentials, account and order at Nothing. The client's SubmitOrder overload
        ''' fills them right after.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Keeps a reference to the caller's OrderSubmit, so edits made to that object before
        ''' sending are part of the request.
        ''' </summary>
        Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal order As OrderSubmit)
            MyBase.New
            Me.APICredentials = APICredentials
            Me.accountID = accountID
            Me.order = order
        End Sub
    End Class
    
    ''' <summary>
    ''' Message contract for the GetOrderList operation, wrapped in a GetOrderList element.
    ''' Filtering is expressed through a single OrderCriteria object.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetOrderList", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Public Class GetOrderListRequest
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
        Public APICredentials As APICredentials
        
        ''' <summary>
        ''' Null-to-nil handling matches the other accountID fields, so this element is present even
        ''' when it is Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public accountID As String
        
        ''' <summary>
        ''' A Nothing criteria object is written as a nil orderCriteria element, because IsNullable
        ''' is true, rather than being left out.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public orderCriteria As OrderCriteria
        
        ''' <summary>
        ''' Allows field-by-field construction by the GetOrderList convenience overloads.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Plain field assignment with no checks. Any filtering rules inside OrderCriteria are
        ''' applied by the service, not here.
        ''' </summary>
        Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal orderCriteria As OrderCriteria)
            MyBase.New
            Me.APICredentials = APICredentials
            Me.accountID = accountID
            Me.orderCriteria = orderCriteria
        End Sub
    End Class
    
    ''' <summary>
    ''' WCF client for the order service. ClientBase supplies the Channel property that does the
    ''' actual sending, and this class adds two entry points per operation. Because it inherits
    ''' ClientBase it holds a communication channel, so callers close it after use, or abort it if
    ''' it has faulted.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class OrderServiceSoapClient
        Inherits System.ServiceModel.ClientBase(Of GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap)
        Implements GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap
        
        ''' <summary>
        ''' Takes binding and address from the application's configuration for the OrderServiceSoap
        ''' contract. ClientBase throws if no matching endpoint is configured, or if more than one
        ''' is and none is named.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks the configured endpoint element with this name, which helps when several endpoints
        ''' exist for the same contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Uses the named configuration for the binding but replaces its address with the given
        ''' string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string form, but the caller supplies a ready EndpointAddress, which can
        ''' carry identity and headers as well as the URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client without reading configuration at all, so the caller must supply a
        ''' binding that suits the service.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Implements the interface member by handing the whole request message to the channel
        ''' unchanged. The other methods of this class reach the service only through members of
        ''' this kind.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetOrdersExportStatus(ByVal request As GarteFen.PackingPartnerV3.CA_Orders.SetOrdersExportStatusRequest) As GarteFen.PackingPartnerV3.CA_Orders.SetOrdersExportStatusResponse Implements GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap.SetOrdersExportStatus
            Return MyBase.Channel.SetOrdersExportStatus(request)
        End Function
        
        ''' <summary>
        ''' Convenience form: copies the five arguments into a new SetOrdersExportStatusRequest,
        ''' sends it synchronously, and returns only the result member of the response. The two
        ''' lists are passed through as given, with no check of their lengths or contents on this
        ''' side.
        ''' </summary>
        Public Function SetOrdersExportStatus(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal orderIDList() As Integer, ByVal clientOrderIdentifierList() As String, ByVal markAsExported As Boolean) As APIResultOfArrayOfSetExportStatusResponse
            Dim inValue As SetOrdersExportStatusRequest = New SetOrdersExportStatusRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.orderIDList = orderIDList
            inValue.clientOrderIdentifierList = clientOrderIdentifierList
            inValue.markAsExported = markAsExported
            ' The cast sends the call through the interface, so it lands on whichever class method
            ' implements SetOrdersExportStatus and from there on the channel. Service faults and
            ' transport errors surface here as exceptions.
            Dim retVal As SetOrdersExportStatusResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap).SetOrdersExportStatus(inValue)
            ' Only the result member is returned. The rest of the response wrapper is dropped.
            Return retVal.SetOrdersExportStatusResult
        End Function
        
        ''' <summary>
        ''' Task-based counterpart. The channel starts the call and the Task completes when the
        ''' response arrives. Faults surface when the Task is awaited.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetOrdersExportStatusAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Orders.SetOrdersExportStatusRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Orders.SetOrdersExportStatusResponse) Implements GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap.SetOrdersExportStatusAsync
            Return MyBase.Channel.SetOrdersExportStatusAsync(request)
        End Function
        
        ''' <summary>
        ''' Builds the request just like the synchronous overload, but returns the Task of the full
        ''' response message. Callers read SetOrdersExportStatusResult themselves after awaiting.
        ''' </summary>
        Public Function SetOrdersExportStatusAsync(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal orderIDList() As Integer, ByVal clientOrderIdentifierList() As String, ByVal markAsExported As Boolean) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Orders.SetOrdersExportStatusResponse)
            Dim inValue As SetOrdersExportStatusRequest = New SetOrdersExportStatusRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.orderIDList = orderIDList
            inValue.clientOrderIdentifierList = clientOrderIdentifierList
            inValue.markAsExported = markAsExported
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap).SetOrdersExportStatusAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Passes a prepared SubmitOrderRefundRequest straight to the channel, so callers who built
        ''' the message themselves skip the argument copying.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SubmitOrderRefund(ByVal request As GarteFen.PackingPartnerV3.CA_Orders.SubmitOrderRefundRequest) As GarteFen.PackingPartnerV3.CA_Orders.SubmitOrderRefundResponse Implements GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap.SubmitOrderRefund
            Return MyBase.Channel.SubmitOrderRefund(request)
        End Function
        
        ''' <summary>
        ''' The parameter named request is the refund details, not the message. It is stored in the
        ''' message's request field next to the credentials and account ID, and the refund result is
        ''' unwrapped from the response.
        ''' </summary>
        Public Function SubmitOrderRefund(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal request As RefundOrderRequest) As APIResultOfRefundOrderResponse
            Dim inValue As SubmitOrderRefundRequest = New SubmitOrderRefundRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.request = request
            Dim retVal As SubmitOrderRefundResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap).SubmitOrderRefund(inValue)
            Return retVal.SubmitOrderRefundResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SubmitOrderRefundAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Orders.SubmitOrderRefundRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Orders.SubmitOrderRefundResponse) Implements GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap.SubmitOrderRefundAsync
            Return MyBase.Channel.SubmitOrderRefundAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the Task of the whole SubmitOrderRefundResponse, unlike the synchronous form,
        ''' which unwraps the result.
        ''' </summary>
        Public Function SubmitOrderRefundAsync(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal request As RefundOrderRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Orders.SubmitOrderRefundResponse)
            Dim inValue As SubmitOrderRefundRequest = New SubmitOrderRefundRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.request = request
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap).SubmitOrderRefundAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Forwards the message to the channel's SetSellerOrderID operation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetSellerOrderID(ByVal request As GarteFen.PackingPartnerV3.CA_Orders.SetSellerOrderIDRequest) As GarteFen.PackingPartnerV3.CA_Orders.SetSellerOrderIDResponse Implements GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap.SetSellerOrderID
            Return MyBase.Channel.SetSellerOrderID(request)
        End Function
        
        ''' <summary>
        ''' Sends an array of order IDs and an array of seller order ID strings together. The result
        ''' type is an API result over an array of integers, taken from SetSellerOrderIDResult.
        ''' </summary>
        Public Function SetSellerOrderID(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal orderIDList() As Integer, ByVal sellerOrderIDList() As String) As APIResultOfArrayOfInt32
            Dim inValue As SetSellerOrderIDRequest = New SetSellerOrderIDRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.orderIDList = orderIDList
            inValue.sellerOrderIDList = sellerOrderIDList
            Dim retVal As SetSellerOrderIDResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap).SetSellerOrderID(inValue)
            Return retVal.SetSellerOrderIDResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetSellerOrderIDAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Orders.SetSellerOrderIDRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Orders.SetSellerOrderIDResponse) Implements GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap.SetSellerOrderIDAsync
            Return MyBase.Channel.SetSellerOrderIDAsync(request)
        End Function
        
        ''' <summary>
        ''' Same argument copying as the synchronous form. The arrays are stored by reference and
        ''' are read only when the message is serialized.
        ''' </summary>
        Public Function SetSellerOrderIDAsync(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal orderIDList() As Integer, ByVal sellerOrderIDList() As String) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Orders.SetSellerOrderIDResponse)
            Dim inValue As SetSellerOrderIDRequest = New SetSellerOrderIDRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.orderIDList = orderIDList
            inValue.sellerOrderIDList = sellerOrderIDList
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap).SetSellerOrderIDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Direct channel pass-through for the message form of SetSellerOrderItemIDList.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetSellerOrderItemIDList(ByVal request As GarteFen.PackingPartnerV3.CA_Orders.SetSellerOrderItemIDListRequest) As GarteFen.PackingPartnerV3.CA_Orders.SetSellerOrderItemIDListResponse Implements GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap.SetSellerOrderItemIDList
            Return MyBase.Channel.SetSellerOrderItemIDList(request)
        End Function
        
        ''' <summary>
        ''' Targets one order by orderID and carries two arrays, line item IDs and seller item ID
        ''' strings, both passed through untouched. The result is an API result over an array of
        ''' booleans.
        ''' </summary>
        Public Function SetSellerOrderItemIDList(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal orderID As Integer, ByVal lineItemIDList() As Integer, ByVal sellerOrderItemIDList() As String) As APIResultOfArrayOfBoolean
            Dim inValue As SetSellerOrderItemIDListRequest = New SetSellerOrderItemIDListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.orderID = orderID
            inValue.lineItemIDList = lineItemIDList
            inValue.sellerOrderItemIDList = sellerOrderItemIDList
            Dim retVal As SetSellerOrderItemIDListResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap).SetSellerOrderItemIDList(inValue)
            Return retVal.SetSellerOrderItemIDListResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetSellerOrderItemIDListAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Orders.SetSellerOrderItemIDListRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Orders.SetSellerOrderItemIDListResponse) Implements GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap.SetSellerOrderItemIDListAsync
            Return MyBase.Channel.SetSellerOrderItemIDListAsync(request)
        End Function
        
        ''' <summary>
        ''' Async form. The request object lives only inside this method and is handed to the
        ''' interface call, which returns the pending Task.
        ''' </summary>
        Public Function SetSellerOrderItemIDListAsync(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal orderID As Integer, ByVal lineItemIDList() As Integer, ByVal sellerOrderItemIDList() As String) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Orders.SetSellerOrderItemIDListResponse)
            Dim inValue As SetSellerOrderItemIDListRequest = New SetSellerOrderItemIDListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.orderID = orderID
            inValue.lineItemIDList = lineItemIDList
            inValue.sellerOrderItemIDList = sellerOrderItemIDList
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap).SetSellerOrderItemIDListAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Sends a prepared GetOrderRefundHistoryRequest over the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetOrderRefundHistory(ByVal request As GarteFen.PackingPartnerV3.CA_Orders.GetOrderRefundHistoryRequest) As GarteFen.PackingPartnerV3.CA_Orders.GetOrderRefundHistoryResponse Implements GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap.GetOrderRefundHistory
            Return MyBase.Channel.GetOrderRefundHistory(request)
        End Function
        
        ''' <summary>
        ''' Example: calling it with credentials, account "A1" and orderID 42 builds a request whose
        ''' body holds "A1" then 42, sends it, and returns GetOrderRefundHistoryResult from the
        ''' reply.
        ''' </summary>
        Public Function GetOrderRefundHistory(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal orderID As Integer) As APIResultOfOrderRefundHistoryResponse
            Dim inValue As GetOrderRefundHistoryRequest = New GetOrderRefundHistoryRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.orderID = orderID
            Dim retVal As GetOrderRefundHistoryResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap).GetOrderRefundHistory(inValue)
            Return retVal.GetOrderRefundHistoryResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetOrderRefundHistoryAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Orders.GetOrderRefundHistoryRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Orders.GetOrderRefundHistoryResponse) Implements GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap.GetOrderRefundHistoryAsync
            Return MyBase.Channel.GetOrderRefundHistoryAsync(request)
        End Function
        
        ''' <summary>
        ''' Builds the same three-field request but leaves unwrapping of the result to the caller
        ''' after the Task completes.
        ''' </summary>
        Public Function GetOrderRefundHistoryAsync(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal orderID As Integer) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Orders.GetOrderRefundHistoryResponse)
            Dim inValue As GetOrderRefundHistoryRequest = New GetOrderRefundHistoryRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.orderID = orderID
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap).GetOrderRefundHistoryAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message-level UpdateOrderList. The request's updateOrderSubmitList is serialized as it
        ''' stands at the moment of sending.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateOrderList(ByVal request As GarteFen.PackingPartnerV3.CA_Orders.UpdateOrderListRequest) As GarteFen.PackingPartnerV3.CA_Orders.UpdateOrderListResponse Implements GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap.UpdateOrderList
            Return MyBase.Channel.UpdateOrderList(request)
        End Function
        
        ''' <summary>
        ''' Wraps the list of OrderUpdateSubmit items into UpdateOrderListRequest and returns the
        ''' API result over an array of update responses. If the array is Nothing, the element is
        ''' left out of the body.
        ''' </summary>
        Public Function UpdateOrderList(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal updateOrderSubmitList() As OrderUpdateSubmit) As APIResultOfArrayOfOrderUpdateResponse
            Dim inValue As UpdateOrderListRequest = New UpdateOrderListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.updateOrderSubmitList = updateOrderSubmitList
            Dim retVal As UpdateOrderListResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap).UpdateOrderList(inValue)
            Return retVal.UpdateOrderListResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateOrderListAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Orders.UpdateOrderListRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Orders.UpdateOrderListResponse) Implements GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap.UpdateOrderListAsync
            Return MyBase.Channel.UpdateOrderListAsync(request)
        End Function
        
        ''' <summary>
        ''' Produces the Task of the full UpdateOrderListResponse. Nothing in this method waits for
        ''' the call to finish.
        ''' </summary>
        Public Function UpdateOrderListAsync(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal updateOrderSubmitList() As OrderUpdateSubmit) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Orders.UpdateOrderListResponse)
            Dim inValue As UpdateOrderListRequest = New UpdateOrderListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.updateOrderSubmitList = updateOrderSubmitList
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap).UpdateOrderListAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Forwards a complete OrderMergeRequest to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function OrderMerge(ByVal request As GarteFen.PackingPartnerV3.CA_Orders.OrderMergeRequest) As GarteFen.PackingPartnerV3.CA_Orders.OrderMergeResponse Implements GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap.OrderMerge
            Return MyBase.Channel.OrderMerge(request)
        End Function
        
        ''' <summary>
        ''' Puts primaryOrderID and the merge list into a new OrderMergeRequest and returns
        ''' OrderMergeResult, an API result over a single boolean rather than a list.
        ''' </summary>
        Public Function OrderMerge(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal primaryOrderID As Integer, ByVal orderIDMergeList() As Integer) As APIResultOfBoolean
            Dim inValue As OrderMergeRequest = New OrderMergeRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.primaryOrderID = primaryOrderID
            inValue.orderIDMergeList = orderIDMergeList
            Dim retVal As OrderMergeResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap).OrderMerge(inValue)
            Return retVal.OrderMergeResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function OrderMergeAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Orders.OrderMergeRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Orders.OrderMergeResponse) Implements GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap.OrderMergeAsync
            Return MyBase.Channel.OrderMergeAsync(request)
        End Function
        
        ''' <summary>
        ''' Async merge. It returns before the service responds, so the caller must await the Task
        ''' to see the outcome or any fault.
        ''' </summary>
        Public Function OrderMergeAsync(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal primaryOrderID As Integer, ByVal orderIDMergeList() As Integer) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Orders.OrderMergeResponse)
            Dim inValue As OrderMergeRequest = New OrderMergeRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.primaryOrderID = primaryOrderID
            inValue.orderIDMergeList = orderIDMergeList
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap).OrderMergeAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Channel pass-through for the message form of OrderSplit.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function OrderSplit(ByVal request As GarteFen.PackingPartnerV3.CA_Orders.OrderSplitRequest) As GarteFen.PackingPartnerV3.CA_Orders.OrderSplitResponse Implements GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap.OrderSplit
            Return MyBase.Channel.OrderSplit(request)
        End Function
        
        ''' <summary>
        ''' Builds an OrderSplitRequest from the order ID and line item IDs. Like OrderMerge, it
        ''' returns an API result over a boolean.
        ''' </summary>
        Public Function OrderSplit(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal orderID As Integer, ByVal lineItemIDList() As Integer) As APIResultOfBoolean
            Dim inValue As OrderSplitRequest = New OrderSplitRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.orderID = orderID
            inValue.lineItemIDList = lineItemIDList
            Dim retVal As OrderSplitResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap).OrderSplit(inValue)
            Return retVal.OrderSplitResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function OrderSplitAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Orders.OrderSplitRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Orders.OrderSplitResponse) Implements GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap.OrderSplitAsync
            Return MyBase.Channel.OrderSplitAsync(request)
        End Function
        
        ''' <summary>
        ''' Async split. It hands back the full OrderSplitResponse Task, and the result is read from
        ''' OrderSplitResult after awaiting.
        ''' </summary>
        Public Function OrderSplitAsync(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal orderID As Integer, ByVal lineItemIDList() As Integer) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Orders.OrderSplitResponse)
            Dim inValue As OrderSplitRequest = New OrderSplitRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.orderID = orderID
            inValue.lineItemIDList = lineItemIDList
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap).OrderSplitAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Sends a caller-built SubmitOrderRequest without changing it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SubmitOrder(ByVal request As GarteFen.PackingPartnerV3.CA_Orders.SubmitOrderRequest) As GarteFen.PackingPartnerV3.CA_Orders.SubmitOrderResponse Implements GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap.SubmitOrder
            Return MyBase.Channel.SubmitOrder(request)
        End Function
        
        ''' <summary>
        ''' Submits one OrderSubmit and returns SubmitOrderResult, an API result over an Int32.
        ''' </summary>
        Public Function SubmitOrder(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal order As OrderSubmit) As APIResultOfInt32
            Dim inValue As SubmitOrderRequest = New SubmitOrderRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.order = order
            Dim retVal As SubmitOrderResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap).SubmitOrder(inValue)
            Return retVal.SubmitOrderResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SubmitOrderAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Orders.SubmitOrderRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Orders.SubmitOrderResponse) Implements GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap.SubmitOrderAsync
            Return MyBase.Channel.SubmitOrderAsync(request)
        End Function
        
        ''' <summary>
        ''' Async submit. The OrderSubmit object is held by reference in the request until
        ''' serialization, so the caller should not change it while the call is pending.
        ''' </summary>
        Public Function SubmitOrderAsync(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal order As OrderSubmit) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Orders.SubmitOrderResponse)
            Dim inValue As SubmitOrderRequest = New SubmitOrderRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.order = order
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap).SubmitOrderAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message form of GetOrderList, handed to the channel as is.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetOrderList(ByVal request As GarteFen.PackingPartnerV3.CA_Orders.GetOrderListRequest) As GarteFen.PackingPartnerV3.CA_Orders.GetOrderListResponse Implements GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap.GetOrderList
            Return MyBase.Channel.GetOrderList(request)
        End Function
        
        ''' <summary>
        ''' Wraps the criteria object and returns the API result over an array of order response
        ''' items. A Nothing criteria still goes out as a nil element, as set up on
        ''' GetOrderListRequest.
        ''' </summary>
        Public Function GetOrderList(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal orderCriteria As OrderCriteria) As APIResultOfArrayOfOrderResponseItem
            Dim inValue As GetOrderListRequest = New GetOrderListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.orderCriteria = orderCriteria
            Dim retVal As GetOrderListResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap).GetOrderList(inValue)
            Return retVal.GetOrderListResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetOrderListAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Orders.GetOrderListRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Orders.GetOrderListResponse) Implements GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap.GetOrderListAsync
            Return MyBase.Channel.GetOrderListAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the Task of the whole GetOrderListResponse. The caller unwraps
        ''' GetOrderListResult after completion.
        ''' </summary>
        Public Function GetOrderListAsync(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal orderCriteria As OrderCriteria) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Orders.GetOrderListResponse)
            Dim inValue As GetOrderListRequest = New GetOrderListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.orderCriteria = orderCriteria
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap).GetOrderListAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Implements the interface's Ping even though its name in the class is different. It is
        ''' reached through the interface casts in Ping and PingAsync below, which call
        ''' OrderServiceSoap.Ping and so land here.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CA_Orders_OrderServiceSoap_Ping(ByVal request As GarteFen.PackingPartnerV3.CA_Orders.PingRequest) As GarteFen.PackingPartnerV3.CA_Orders.PingResponse Implements GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap.Ping
            Return MyBase.Channel.Ping(request)
        End Function
        
        ''' <summary>
        ''' The only operation whose request carries credentials alone, with no account ID or body
        ''' fields. It returns PingResult, an API result over a string, from the reply.
        ''' </summary>
        Public Function Ping(ByVal APICredentials As APICredentials) As APIResultOfString
            Dim inValue As PingRequest = New PingRequest()
            inValue.APICredentials = APICredentials
            Dim retVal As PingResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap).Ping(inValue)
            Return retVal.PingResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CA_Orders_OrderServiceSoap_PingAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Orders.PingRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Orders.PingResponse) Implements GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap.PingAsync
            Return MyBase.Channel.PingAsync(request)
        End Function
        
        ''' <summary>
        ''' Async ping. It returns the pending PingResponse Task without unwrapping PingResult, the
        ''' same as the other async convenience overloads.
        ''' </summary>
        Public Function PingAsync(ByVal APICredentials As APICredentials) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Orders.PingResponse)
            Dim inValue As PingRequest = New PingRequest()
            inValue.APICredentials = APICredentials
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Orders.OrderServiceSoap).PingAsync(inValue)
        End Function
    End Class
End Namespace
