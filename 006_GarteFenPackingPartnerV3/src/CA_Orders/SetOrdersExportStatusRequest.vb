' Describes the wrapped SOAP request that marks orders as exported or not exported. Credentials go
' in a header; the account ID, the numeric order IDs, the client order identifiers and the flag go
' as body members, in that order, inside a SetOrdersExportStatus wrapper. Both identifier lists
' can be filled, and the per-order results come back as SetExportStatusResponse entries.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Xml
Imports System.Xml.Serialization

Namespace CA_Orders
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
 System.ServiceModel.MessageContractAttribute(WrapperName:="SetOrdersExportStatus", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
Public Class SetOrdersExportStatusRequest
    
    ''' <summary>
    ''' Sent as a header, outside the wrapper element.
    ''' </summary>
    <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public APICredentials As APICredentials
    
    ''' <summary>
    ''' IsNullable sends a Nothing account ID as an explicit nil element.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=0), _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public accountID As String
    
    ''' <summary>
    ''' Nothing by default; an unset list and an empty list are different values.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=1)>  _
    Public orderIDList() As Integer
    
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=2)>  _
    Public clientOrderIdentifierList() As String
    
    ''' <summary>
    ''' A Boolean, so leaving it unset sends False.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=3)>  _
    Public markAsExported As Boolean
    
    ''' <summary>
    ''' Creates an empty request; every field keeps its default until assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Stores the argument references as given; the arrays are not copied, so later edits to the
    ''' caller's arrays change this request.
    ''' </summary>
    Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal orderIDList() As Integer, ByVal clientOrderIdentifierList() As String, ByVal markAsExported As Boolean)
        MyBase.New
        Me.APICredentials = APICredentials
        Me.accountID = accountID
        Me.orderIDList = orderIDList
        Me.clientOrderIdentifierList = clientOrderIdentifierList
        Me.markAsExported = markAsExported
    End Sub
End Class

End Namespace
