Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace CA_Shipping
    
    ''' <summary>
    ''' The XmlType namespace and the Order values on the properties fix the element names and
    ''' sequence the serializer expects, so renaming or reordering them changes the XML read from
    ''' the service.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class APIResultOfShippingRateResult
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Until a value is set or deserialized this holds Success, because Success is the first
        ''' ResultStatus member and so has the value 0; a fresh instance therefore reads as
        ''' successful.
        ''' </summary>
        Private statusField As ResultStatus
        
        ''' <summary>
        ''' Defaults to 0 when the response carries no code.
        ''' </summary>
        Private messageCodeField As Integer
        
        Private messageField As String
        
        Private dataField As String
        
        ''' <summary>
        ''' Typed payload of the call; stays Nothing until it is assigned or deserialized.
        ''' </summary>
        Private resultDataField As ShippingRateResult
        
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Status() As ResultStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = Value
                ' Raised after the assignment so handlers read the new value; it fires on every
                ' set, even when the value is unchanged.
                Me.RaisePropertyChanged("Status")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property MessageCode() As Integer
            Get
                Return Me.messageCodeField
            End Get
            Set
                Me.messageCodeField = Value
                Me.RaisePropertyChanged("MessageCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = Value
                Me.RaisePropertyChanged("Message")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Data() As String
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = Value
                Me.RaisePropertyChanged("Data")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property ResultData() As ShippingRateResult
            Get
                Return Me.resultDataField
            End Get
            Set
                Me.resultDataField = Value
                Me.RaisePropertyChanged("ResultData")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so derived classes can raise the event; with no handlers attached, RaiseEvent
        ''' does nothing.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Wrapped message contract: body members go inside a GetShippingRateList element in the given
    ''' namespace, while APICredentials goes in the SOAP header.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetShippingRateList", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Friend Class GetShippingRateListRequest
        
        ''' <summary>
        ''' Sent as a header rather than in the body, so credentials sit outside the wrapped
        ''' operation element.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
        Public APICredentials As APICredentials
        
        ''' <summary>
        ''' IsNullable marks accountID as nillable, so a Nothing value is written as an explicit nil
        ''' element rather than dropped.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public accountID As String
        
        ''' <summary>
        ''' Integer is a value type, so a cartID is always sent; if never set, it is sent as 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1)>  _
        Public cartID As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=2)>  _
        Public street As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=3)>  _
        Public city As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=4)>  _
        Public state As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=5)>  _
        Public postalCode As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=6),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public country As String
        
        ''' <summary>
        ''' Parameterless constructor lets the request be built field by field, as the client's
        ''' convenience overloads do.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Assigns every argument to the field of the same name; the result matches building the
        ''' object and setting each field separately.
        ''' </summary>
        Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal cartID As Integer, ByVal street As String, ByVal city As String, ByVal state As String, ByVal postalCode As String, ByVal country As String)
            MyBase.New
            Me.APICredentials = APICredentials
            Me.accountID = accountID
            Me.cartID = cartID
            Me.street = street
            Me.city = city
            Me.state = state
            Me.postalCode = postalCode
            Me.country = country
        End Sub
    End Class
    
    ''' <summary>
    ''' Carries only the header credentials and the nillable accountID.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetShippingCarrierList", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Friend Class GetShippingCarrierListRequest
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
        Public APICredentials As APICredentials
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public accountID As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String)
            MyBase.New
            Me.APICredentials = APICredentials
            Me.accountID = accountID
        End Sub
    End Class
    
    ''' <summary>
    ''' Both lookup lists are sent as given, so either may be Nothing or empty; the service decides
    ''' how the two lists combine.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetOrderShipmentHistoryList", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Friend Class GetOrderShipmentHistoryListRequest
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
        Public APICredentials As APICredentials
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public accountID As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1)>  _
        Public orderIDList() As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=2)>  _
        Public clientOrderIdentifierList() As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal orderIDList() As Integer, ByVal clientOrderIdentifierList() As String)
            MyBase.New
            Me.APICredentials = APICredentials
            Me.accountID = accountID
            ' Arrays are reference types, so the request holds the caller's arrays; changing them
            ' before the call changes what is sent.
            Me.orderIDList = orderIDList
            Me.clientOrderIdentifierList = clientOrderIdentifierList
        End Sub
    End Class
    
    ''' <summary>
    ''' Wraps the shipment list under a SubmitOrderShipmentList element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SubmitOrderShipmentList", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Friend Class SubmitOrderShipmentListRequest
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
        Public APICredentials As APICredentials
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public accountID As String
        
        ''' <summary>
        ''' Fixes the element name as shipmentList and allows a Nothing list to be sent as nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute("shipmentList", IsNullable:=true)>  _
        Public shipmentList() As OrderShipment
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal shipmentList() As OrderShipment)
            MyBase.New
            Me.APICredentials = APICredentials
            Me.accountID = accountID
            Me.shipmentList = shipmentList
        End Sub
    End Class
    
    ''' <summary>
    ''' ClientBase supplies Channel, created from the endpoint configuration or binding passed to
    ''' the constructor; each constructor only passes its arguments through.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Friend Class ShippingServiceSoapClient
        Inherits System.ServiceModel.ClientBase(Of CA_Shipping.ShippingServiceSoap)
        Implements CA_Shipping.ShippingServiceSoap
        
        ''' <summary>
        ''' With no arguments, ClientBase takes the endpoint for this contract from configuration.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Uses the named configuration but replaces its address with remoteAddress.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client entirely in code from a binding and address, with no configuration
        ''' lookup.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetShippingRateList(ByVal request As CA_Shipping.GetShippingRateListRequest) As CA_Shipping.GetShippingRateListResponse Implements CA_Shipping.ShippingServiceSoap.GetShippingRateList
            ' This is where the SOAP call happens; communication errors and faults from the
            ' channel propagate to the caller unchanged.
            Return MyBase.Channel.GetShippingRateList(request)
        End Function
        
        Public Function GetShippingRateList(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal cartID As Integer, ByVal street As String, ByVal city As String, ByVal state As String, ByVal postalCode As String, ByVal country As String) As APIResultOfShippingRateResult
            ' Fields are set one by one; this matches the request's full constructor.
            Dim inValue As GetShippingRateListRequest = New GetShippingRateListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.cartID = cartID
            inValue.street = street
            inValue.city = city
            inValue.state = state
            inValue.postalCode = postalCode
            inValue.country = country
            ' Calling through the interface reaches the Implements method, which forwards the
            ' request to the channel.
            Dim retVal As GetShippingRateListResponse = CType(Me,CA_Shipping.ShippingServiceSoap).GetShippingRateList(inValue)
            ' Only the result envelope is returned; a Failure status comes back as a normal return
            ' value, so callers must check Status themselves.
            Return retVal.GetShippingRateListResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetShippingCarrierList(ByVal request As CA_Shipping.GetShippingCarrierListRequest) As CA_Shipping.GetShippingCarrierListResponse Implements CA_Shipping.ShippingServiceSoap.GetShippingCarrierList
            Return MyBase.Channel.GetShippingCarrierList(request)
        End Function
        
        ''' <summary>
        ''' Same pattern as GetShippingRateList, with only credentials and accountID to copy.
        ''' </summary>
        Public Function GetShippingCarrierList(ByVal APICredentials As APICredentials, ByVal accountID As String) As APIResultOfArrayOfShippingCarrier
            Dim inValue As GetShippingCarrierListRequest = New GetShippingCarrierListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            Dim retVal As GetShippingCarrierListResponse = CType(Me,CA_Shipping.ShippingServiceSoap).GetShippingCarrierList(inValue)
            Return retVal.GetShippingCarrierListResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetOrderShipmentHistoryList(ByVal request As CA_Shipping.GetOrderShipmentHistoryListRequest) As CA_Shipping.GetOrderShipmentHistoryListResponse Implements CA_Shipping.ShippingServiceSoap.GetOrderShipmentHistoryList
            Return MyBase.Channel.GetOrderShipmentHistoryList(request)
        End Function
        
        ''' <summary>
        ''' Copies both lookup arrays into the request without checking them.
        ''' </summary>
        Public Function GetOrderShipmentHistoryList(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal orderIDList() As Integer, ByVal clientOrderIdentifierList() As String) As APIResultOfArrayOfOrderShipmentHistoryResponse
            Dim inValue As GetOrderShipmentHistoryListRequest = New GetOrderShipmentHistoryListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.orderIDList = orderIDList
            inValue.clientOrderIdentifierList = clientOrderIdentifierList
            Dim retVal As GetOrderShipmentHistoryListResponse = CType(Me,CA_Shipping.ShippingServiceSoap).GetOrderShipmentHistoryList(inValue)
            Return retVal.GetOrderShipmentHistoryListResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SubmitOrderShipmentList(ByVal request As CA_Shipping.SubmitOrderShipmentListRequest) As CA_Shipping.SubmitOrderShipmentListResponse Implements CA_Shipping.ShippingServiceSoap.SubmitOrderShipmentList
            Return MyBase.Channel.SubmitOrderShipmentList(request)
        End Function
        
        ''' <summary>
        ''' Builds the submit request and returns the envelope of per-shipment responses.
        ''' </summary>
        Public Function SubmitOrderShipmentList(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal shipmentList() As OrderShipment) As APIResultOfArrayOfShipmentResponse
            Dim inValue As SubmitOrderShipmentListRequest = New SubmitOrderShipmentListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.shipmentList = shipmentList
            Dim retVal As SubmitOrderShipmentListResponse = CType(Me,CA_Shipping.ShippingServiceSoap).SubmitOrderShipmentList(inValue)
            Return retVal.SubmitOrderShipmentListResult
        End Function
        
        ''' <summary>
        ''' Implements the interface's Ping under a different name, so Ping on this class refers
        ''' only to the credentials-only overload.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CA_Shipping_ShippingServiceSoap_Ping(ByVal request As CA_Shipping.PingRequest) As CA_Shipping.PingResponse Implements CA_Shipping.ShippingServiceSoap.Ping
            Return MyBase.Channel.Ping(request)
        End Function
        
        Public Function Ping(ByVal APICredentials As APICredentials) As APIResultOfString
            Dim inValue As PingRequest = New PingRequest()
            inValue.APICredentials = APICredentials
            ' The cast is required here because the member implementing Ping is not named Ping on
            ' this class.
            Dim retVal As PingResponse = CType(Me,CA_Shipping.ShippingServiceSoap).Ping(inValue)
            Return retVal.PingResult
        End Function
    End Class
    
End Namespace
