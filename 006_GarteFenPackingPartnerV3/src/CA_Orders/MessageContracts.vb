Option Strict On
Option Explicit On


Namespace CA_Orders
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetOrdersExportStatusResponse", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Public Class SetOrdersExportStatusResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public SetOrdersExportStatusResult As APIResultOfArrayOfSetExportStatusResponse
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal SetOrdersExportStatusResult As APIResultOfArrayOfSetExportStatusResponse)
            MyBase.New
            Me.SetOrdersExportStatusResult = SetOrdersExportStatusResult
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SubmitOrderRefundResponse", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Public Class SubmitOrderRefundResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public SubmitOrderRefundResult As APIResultOfRefundOrderResponse
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal SubmitOrderRefundResult As APIResultOfRefundOrderResponse)
            MyBase.New
            Me.SubmitOrderRefundResult = SubmitOrderRefundResult
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetSellerOrderIDResponse", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Public Class SetSellerOrderIDResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public SetSellerOrderIDResult As APIResultOfArrayOfInt32
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal SetSellerOrderIDResult As APIResultOfArrayOfInt32)
            MyBase.New
            Me.SetSellerOrderIDResult = SetSellerOrderIDResult
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SetSellerOrderItemIDListResponse", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Public Class SetSellerOrderItemIDListResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public SetSellerOrderItemIDListResult As APIResultOfArrayOfBoolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal SetSellerOrderItemIDListResult As APIResultOfArrayOfBoolean)
            MyBase.New
            Me.SetSellerOrderItemIDListResult = SetSellerOrderItemIDListResult
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetOrderRefundHistoryResponse", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Public Class GetOrderRefundHistoryResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public GetOrderRefundHistoryResult As APIResultOfOrderRefundHistoryResponse
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal GetOrderRefundHistoryResult As APIResultOfOrderRefundHistoryResponse)
            MyBase.New
            Me.GetOrderRefundHistoryResult = GetOrderRefundHistoryResult
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateOrderListResponse", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Public Class UpdateOrderListResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public UpdateOrderListResult As APIResultOfArrayOfOrderUpdateResponse
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal UpdateOrderListResult As APIResultOfArrayOfOrderUpdateResponse)
            MyBase.New
            Me.UpdateOrderListResult = UpdateOrderListResult
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="OrderMergeResponse", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Public Class OrderMergeResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public OrderMergeResult As APIResultOfBoolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal OrderMergeResult As APIResultOfBoolean)
            MyBase.New
            Me.OrderMergeResult = OrderMergeResult
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="OrderSplitResponse", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Public Class OrderSplitResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public OrderSplitResult As APIResultOfBoolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal OrderSplitResult As APIResultOfBoolean)
            MyBase.New
            Me.OrderSplitResult = OrderSplitResult
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SubmitOrderResponse", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Public Class SubmitOrderResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public SubmitOrderResult As APIResultOfInt32
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal SubmitOrderResult As APIResultOfInt32)
            MyBase.New
            Me.SubmitOrderResult = SubmitOrderResult
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetOrderListResponse", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Public Class GetOrderListResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public GetOrderListResult As APIResultOfArrayOfOrderResponseItem
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal GetOrderListResult As APIResultOfArrayOfOrderResponseItem)
            MyBase.New
            Me.GetOrderListResult = GetOrderListResult
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="Ping", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Public Class PingRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
        Public APICredentials As APICredentials
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal APICredentials As APICredentials)
            MyBase.New
            Me.APICredentials = APICredentials
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="PingResponse", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Public Class PingResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public PingResult As APIResultOfString
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal PingResult As APIResultOfString)
            MyBase.New
            Me.PingResult = PingResult
        End Sub
    End Class
    
End Namespace
