' Declares the public SOAP contract for an order service, together with its own copy of the
' two-value status enum. Each operation is a blocking method paired with a Task-returning method
' under one SOAP action, each taking one request wrapper and returning one response wrapper. The
' blocking declarations also register the Order, OrderLineItemBase and AddressInfo types with the
' serializer, so instances of them can be carried in these messages. No sessions are declared, so
' the calls need no particular order.
Option Strict On
Option Explicit On


Namespace CA_Orders
    
    ''' <summary>
    ''' Unlike the inventory and shipping contracts in this document, this interface is Public, so
    ''' code outside the assembly can build clients on it. Its ConfigurationName must still match
    ''' the contract named by the endpoint configuration.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(Namespace:="http://api.channeladvisor.com/webservices/", ConfigurationName:="CA_Orders.OrderServiceSoap")>  _
    Public Interface OrderServiceSoap
        
        ''' <summary>
        ''' ServiceKnownType adds OrderLineItemBase, Order and AddressInfo to the types this
        ''' operation's serializer knows, so instances of them can be read and written where the
        ''' message declares a broader member type.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/SetOrdersExportStatus", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(OrderLineItemBase)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Order)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(AddressInfo))>  _
        Function SetOrdersExportStatus(ByVal request As SetOrdersExportStatusRequest) As SetOrdersExportStatusResponse
        
        ''' <summary>
        ''' The Task form carries no ServiceKnownType attributes of its own; it shares the Action of
        ''' the blocking method and sends the same message.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/SetOrdersExportStatus", ReplyAction:="*")>  _
        Function SetOrdersExportStatusAsync(ByVal request As SetOrdersExportStatusRequest) As System.Threading.Tasks.Task(Of SetOrdersExportStatusResponse)
        
        ''' <summary>
        ''' The same three known types are repeated on every blocking operation, so each operation's
        ''' serializer is built with the same set.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/SubmitOrderRefund", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(OrderLineItemBase)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Order)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(AddressInfo))>  _
        Function SubmitOrderRefund(ByVal request As SubmitOrderRefundRequest) As SubmitOrderRefundResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/SubmitOrderRefund", ReplyAction:="*")>  _
        Function SubmitOrderRefundAsync(ByVal request As SubmitOrderRefundRequest) As System.Threading.Tasks.Task(Of SubmitOrderRefundResponse)
        
        ''' <summary>
        ''' The blocking form returns only after the reply is deserialized, and faults arrive as
        ''' exceptions rather than as a response object.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/SetSellerOrderID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(OrderLineItemBase)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Order)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(AddressInfo))>  _
        Function SetSellerOrderID(ByVal request As SetSellerOrderIDRequest) As SetSellerOrderIDResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/SetSellerOrderID", ReplyAction:="*")>  _
        Function SetSellerOrderIDAsync(ByVal request As SetSellerOrderIDRequest) As System.Threading.Tasks.Task(Of SetSellerOrderIDResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/SetSellerOrderItemIDList", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(OrderLineItemBase)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Order)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(AddressInfo))>  _
        Function SetSellerOrderItemIDList(ByVal request As SetSellerOrderItemIDListRequest) As SetSellerOrderItemIDListResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/SetSellerOrderItemIDList", ReplyAction:="*")>  _
        Function SetSellerOrderItemIDListAsync(ByVal request As SetSellerOrderItemIDListRequest) As System.Threading.Tasks.Task(Of SetSellerOrderItemIDListResponse)
        
        ''' <summary>
        ''' The Action string fixes the SOAP action independently of the method name, so renaming
        ''' GetOrderRefundHistory in code would leave the message the service receives unchanged.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetOrderRefundHistory", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(OrderLineItemBase)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Order)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(AddressInfo))>  _
        Function GetOrderRefundHistory(ByVal request As GetOrderRefundHistoryRequest) As GetOrderRefundHistoryResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetOrderRefundHistory", ReplyAction:="*")>  _
        Function GetOrderRefundHistoryAsync(ByVal request As GetOrderRefundHistoryRequest) As System.Threading.Tasks.Task(Of GetOrderRefundHistoryResponse)
        
        ''' <summary>
        ''' Sends its whole list in one message. If the call fails in transport, no part of the
        ''' reply arrives, and the contract offers no way to tell which entries the service had
        ''' already handled.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/UpdateOrderList", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(OrderLineItemBase)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Order)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(AddressInfo))>  _
        Function UpdateOrderList(ByVal request As UpdateOrderListRequest) As UpdateOrderListResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/UpdateOrderList", ReplyAction:="*")>  _
        Function UpdateOrderListAsync(ByVal request As UpdateOrderListRequest) As System.Threading.Tasks.Task(Of UpdateOrderListResponse)
        
        ''' <summary>
        ''' Nothing in the contract links OrderMerge and OrderSplit, so a caller needing one after
        ''' the other must wait for the first reply before sending the second.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/OrderMerge", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(OrderLineItemBase)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Order)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(AddressInfo))>  _
        Function OrderMerge(ByVal request As OrderMergeRequest) As OrderMergeResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/OrderMerge", ReplyAction:="*")>  _
        Function OrderMergeAsync(ByVal request As OrderMergeRequest) As System.Threading.Tasks.Task(Of OrderMergeResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/OrderSplit", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(OrderLineItemBase)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Order)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(AddressInfo))>  _
        Function OrderSplit(ByVal request As OrderSplitRequest) As OrderSplitResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/OrderSplit", ReplyAction:="*")>  _
        Function OrderSplitAsync(ByVal request As OrderSplitRequest) As System.Threading.Tasks.Task(Of OrderSplitResponse)
        
        ''' <summary>
        ''' Nothing here retries, so repeating SubmitOrder after a timeout sends a second message
        ''' that may also reach the service.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/SubmitOrder", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(OrderLineItemBase)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Order)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(AddressInfo))>  _
        Function SubmitOrder(ByVal request As SubmitOrderRequest) As SubmitOrderResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/SubmitOrder", ReplyAction:="*")>  _
        Function SubmitOrderAsync(ByVal request As SubmitOrderRequest) As System.Threading.Tasks.Task(Of SubmitOrderResponse)
        
        ''' <summary>
        ''' XmlSerializer builds the response object, including any collections it holds, from the
        ''' reply; order, line-item and address content depends on the known types listed on this
        ''' declaration.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetOrderList", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(OrderLineItemBase)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Order)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(AddressInfo))>  _
        Function GetOrderList(ByVal request As GetOrderListRequest) As GetOrderListResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetOrderList", ReplyAction:="*")>  _
        Function GetOrderListAsync(ByVal request As GetOrderListRequest) As System.Threading.Tasks.Task(Of GetOrderListResponse)
        
        ''' <summary>
        ''' Ping carries the same known-type list as the rest, so its serializer is configured like
        ''' the other operations in this contract.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/Ping", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(OrderLineItemBase)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Order)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(AddressInfo))>  _
        Function Ping(ByVal request As PingRequest) As PingResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/Ping", ReplyAction:="*")>  _
        Function PingAsync(ByVal request As PingRequest) As System.Threading.Tasks.Task(Of PingResponse)
        
    End Interface
    
    ''' <summary>
    ''' A separate .NET type from the ResultStatus enums in the inventory and shipping namespaces,
    ''' even though all of them map to the same XML type name; under Option Strict On, a value of
    ''' one cannot be assigned to another without an explicit conversion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
    Public Enum ResultStatus
        
        ''' <summary>
        ''' Zero, so it is the value any unset ResultStatus in this namespace holds.
        ''' </summary>
        Success = 0
        
        ''' <summary>
        ''' XmlSerializer matches Failure by its name, so the numbers matter only to code that
        ''' converts the enum to an integer.
        ''' </summary>
        Failure = 1
        
    End Enum
    
End Namespace
