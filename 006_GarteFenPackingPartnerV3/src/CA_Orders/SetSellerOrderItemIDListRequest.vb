' Describes the wrapped SOAP request that sets seller item IDs on the line items of one order.
' Credentials go in a header. The body members go in this order inside a SetSellerOrderItemIDList
' wrapper: account ID, one numeric order ID, the line item IDs and the matching seller item IDs.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Xml
Imports System.Xml.Serialization

Namespace CA_Orders
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
 System.ServiceModel.MessageContractAttribute(WrapperName:="SetSellerOrderItemIDList", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
Public Class SetSellerOrderItemIDListRequest
    
    ''' <summary>
    ''' A header, sent apart from the wrapped body members.
    ''' </summary>
    <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public APICredentials As APICredentials
    
    ''' <summary>
    ''' IsNullable makes a Nothing account ID appear as a nil element.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public accountID As String
    
    ''' <summary>
    ''' A single order per request; as an Integer it sends 0 if unset.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=1)>  _
    Public orderID As Integer
    
    ''' <summary>
    ''' Nothing by default; no check against duplicates or against the length of
    ''' sellerOrderItemIDList.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=2)>  _
    Public lineItemIDList() As Integer
    
    ''' <summary>
    ''' Sent as given; its length is not compared with lineItemIDList here.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=3)>  _
    Public sellerOrderItemIDList() As String
    
    ''' <summary>
    ''' Creates an empty request with default fields.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Copies references only, so the two arrays remain shared with the caller after construction.
    ''' </summary>
    Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal orderID As Integer, ByVal lineItemIDList() As Integer, ByVal sellerOrderItemIDList() As String)
        MyBase.New
        Me.APICredentials = APICredentials
        Me.accountID = accountID
        Me.orderID = orderID
        Me.lineItemIDList = lineItemIDList
        Me.sellerOrderItemIDList = sellerOrderItemIDList
    End Sub
End Class

End Namespace
