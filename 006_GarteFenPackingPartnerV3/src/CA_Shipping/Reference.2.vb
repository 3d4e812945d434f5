' Declares a shipping service's SOAP contract and its status enum, with blocking methods only.
' Each operation takes one request wrapper and returns one response wrapper, and the serializer
' attribute leaves SupportFaults at its default, unlike the other two contracts.
Option Strict On
Option Explicit On


Namespace CA_Shipping
    
    ''' <summary>
    ''' Declaring the enum before the interface has no effect; XmlSerializer still reads Success and
    ''' Failure by name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
    Public Enum ResultStatus
        
        Success = 0
        
        Failure = 1
        
    End Enum
    
    ''' <summary>
    ''' No Task-returning methods are declared, so every call through this Friend interface blocks
    ''' the calling thread until the reply or an exception arrives.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(Namespace:="http://api.channeladvisor.com/webservices/", ConfigurationName:="CA_Shipping.ShippingServiceSoap")>  _
    Friend Interface ShippingServiceSoap
        
        ''' <summary>
        ''' XmlSerializerFormat without SupportFaults leaves that property False, so fault messages
        ''' are not read with XmlSerializer as they are in the inventory and order contracts.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetShippingRateList", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetShippingRateList(ByVal request As GetShippingRateListRequest) As GetShippingRateListResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetShippingCarrierList", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetShippingCarrierList(ByVal request As GetShippingCarrierListRequest) As GetShippingCarrierListResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetOrderShipmentHistoryList", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetOrderShipmentHistoryList(ByVal request As GetOrderShipmentHistoryListRequest) As GetOrderShipmentHistoryListResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/SubmitOrderShipmentList", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function SubmitOrderShipmentList(ByVal request As SubmitOrderShipmentListRequest) As SubmitOrderShipmentListResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/Ping", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function Ping(ByVal request As PingRequest) As PingResponse
        
    End Interface
    
End Namespace
