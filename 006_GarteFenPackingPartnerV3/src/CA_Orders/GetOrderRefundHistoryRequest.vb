' Describes the wrapped SOAP request for a refund-history lookup. Credentials go in a message
' header, while accountID and then orderID go as body members inside a GetOrderRefundHistory
' wrapper element.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Xml
Imports System.Xml.Serialization

Namespace CA_Orders
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
 System.ServiceModel.MessageContractAttribute(WrapperName:="GetOrderRefundHistory", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
Public Class GetOrderRefundHistoryRequest
    
    ''' <summary>
    ''' A header, so it travels outside the wrapper element and apart from the body members.
    ''' </summary>
    <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public APICredentials As APICredentials
    
    ''' <summary>
    ''' IsNullable means a Nothing account ID is sent as an explicit nil element instead of being
    ''' left out.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public accountID As String
    
    ''' <summary>
    ''' An Integer, so an unassigned ID goes out as 0.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=1)>  _
    Public orderID As Integer
    
    ''' <summary>
    ''' Builds an empty request whose fields stay at their defaults until assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Copies the three arguments into the fields as given, with no checks.
    ''' </summary>
    Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal orderID As Integer)
        MyBase.New
        Me.APICredentials = APICredentials
        Me.accountID = accountID
        Me.orderID = orderID
    End Sub
End Class

End Namespace
