' Describes the wrapped SOAP request that submits a refund. Credentials go in a header, and the
' account ID and one RefundOrderRequest go as body members inside a SubmitOrderRefund wrapper. The
' nested request's own elements follow the order set in RefundOrderRequest, and the reply comes
' back wrapped in APIResultOfRefundOrderResponse.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Xml
Imports System.Xml.Serialization

Namespace CA_Orders
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
 System.ServiceModel.MessageContractAttribute(WrapperName:="SubmitOrderRefund", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
Public Class SubmitOrderRefundRequest
    
    ''' <summary>
    ''' Header member, outside the wrapper element.
    ''' </summary>
    <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public APICredentials As APICredentials
    
    ''' <summary>
    ''' IsNullable means a Nothing account ID is written as a nil element rather than being omitted.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public accountID As String
    
    ''' <summary>
    ''' IsNullable also applies here: a Nothing request is sent as an explicit nil element, not
    ''' dropped.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=1),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public request As RefundOrderRequest
    
    ''' <summary>
    ''' Empty constructor; the fields stay at their defaults until set.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Stores the arguments as given; the RefundOrderRequest object is shared, so editing it
    ''' afterwards changes what this message sends.
    ''' </summary>
    Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal request As RefundOrderRequest)
        MyBase.New
        Me.APICredentials = APICredentials
        Me.accountID = accountID
        Me.request = request
    End Sub
End Class

End Namespace
