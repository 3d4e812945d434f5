' Describes the wrapped SOAP request that assigns seller order IDs to orders. Credentials travel
' in a header. The account ID, the numeric order IDs and the seller order IDs are body members,
' written in that order inside a SetSellerOrderID wrapper.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Xml
Imports System.Xml.Serialization

Namespace CA_Orders
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
 System.ServiceModel.MessageContractAttribute(WrapperName:="SetSellerOrderID", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
Public Class SetSellerOrderIDRequest
    
    ''' <summary>
    ''' A header member, kept outside the wrapper element.
    ''' </summary>
    <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public APICredentials As APICredentials
    
    ''' <summary>
    ''' A Nothing value goes out as a nil element because IsNullable is set.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public accountID As String
    
    ''' <summary>
    ''' Stored as given; nothing here checks for duplicates or an empty array.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=1)>  _
    Public orderIDList() As Integer
    
    ''' <summary>
    ''' Nothing relates this array's length to orderIDList; both are sent exactly as assigned.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=2)>  _
    Public sellerOrderIDList() As String
    
    ''' <summary>
    ''' Leaves all fields at their defaults for later assignment.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Assigns the four arguments as given; the arrays are shared with the caller, not copied.
    ''' </summary>
    Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal orderIDList() As Integer, ByVal sellerOrderIDList() As String)
        MyBase.New
        Me.APICredentials = APICredentials
        Me.accountID = accountID
        Me.orderIDList = orderIDList
        Me.sellerOrderIDList = sellerOrderIDList
    End Sub
End Class

End Namespace
