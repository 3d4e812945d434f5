' Defines the request messages for seven inventory operations of a remote SOAP web service, one
' class per operation, with no logic and no shared state. A caller fills a class through its full
' constructor or by setting its public fields, then hands it to the WCF runtime. The runtime puts
' APICredentials into the SOAP header and writes the other fields, in ascending Order value, as
' child elements of a wrapper element named after the operation. Synchronising items and updating
' quantity and price each come as a single-item class plus a list class that carries an array of
' the same element type. Nothing here validates input, so null, empty or duplicate values go to
' the service as given.
Option Strict On
Option Explicit On


Namespace CA_Inventory
    
    ''' <summary>
    ''' Because IsWrapped is True, WCF nests the body members inside an element named
    ''' DeleteInventoryItem in the service namespace. The server matches the operation on that name
    ''' and namespace, so changing either breaks the call. Friend limits use to this assembly, and
    ''' DebuggerStepThrough makes the debugger step over these members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="DeleteInventoryItem", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Friend Class DeleteInventoryItemRequest
        
        ''' <summary>
        ''' As a MessageHeader, the credentials travel in the SOAP header, outside the wrapper
        ''' element. That is why this field takes no Order value, and the same holds for every class
        ''' below.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
        Public APICredentials As APICredentials
        
        ''' <summary>
        ''' Order 0 makes accountID the first body element. IsNullable True means that, under
        ''' XmlSerializer, a Nothing string is written as an empty element marked xsi:nil instead of
        ''' being dropped.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0), System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public accountID As String
        
        ''' <summary>
        ''' At Order 1 the SKU follows accountID. Nothing here checks it, so an empty or Nothing SKU
        ''' reaches the service unchanged.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1), System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public sku As String
        
        ''' <summary>
        ''' The parameterless constructor lets the runtime create an instance before it fills the
        ''' fields when reading a message. It also lets a caller set the fields one by one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The parameters share their names with the fields, so the Me. qualifier is what sends
        ''' each assignment to the field rather than back to the parameter.
        ''' </summary>
        Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal sku As String)
            MyBase.New
            Me.APICredentials = APICredentials
            Me.accountID = accountID
            Me.sku = sku
        End Sub
    End Class
    
    ''' <summary>
    ''' The message shape matches the delete request, except that the second body member is a whole
    ''' InventoryItemSubmit object instead of a SKU string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SynchInventoryItem", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Friend Class SynchInventoryItemRequest
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
        Public APICredentials As APICredentials
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0), System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public accountID As String
        
        ''' <summary>
        ''' Because IsNullable is True, a Nothing item is sent as a nil element rather than being
        ''' left out.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1), System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public item As InventoryItemSubmit
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal item As InventoryItemSubmit)
            MyBase.New
            Me.APICredentials = APICredentials
            Me.accountID = accountID
            Me.item = item
        End Sub
    End Class
    
    ''' <summary>
    ''' This list form carries many InventoryItemSubmit entries under one header and one accountID.
    ''' It can replace repeated single-item synch calls.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SynchInventoryItemList", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Friend Class SynchInventoryItemListRequest
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
        Public APICredentials As APICredentials
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0), System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public accountID As String
        
        ''' <summary>
        ''' There is no IsNullable here, so under XmlSerializer a Nothing array is omitted from the
        ''' body rather than sent as nil. Each array entry is written as its own element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1)>  _
        Public itemList() As InventoryItemSubmit
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Only the array reference is stored. If the caller changes the array after construction
        ''' but before sending, those changes appear in the outgoing message.
        ''' </summary>
        Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal itemList() As InventoryItemSubmit)
            MyBase.New
            Me.APICredentials = APICredentials
            Me.accountID = accountID
            Me.itemList = itemList
        End Sub
    End Class
    
    ''' <summary>
    ''' Wraps one InventoryItemQuantityAndPrice value under the UpdateInventoryItemQuantityAndPrice
    ''' element. The credential and account fields are laid out the same way as in the requests
    ''' above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateInventoryItemQuantityAndPrice", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Friend Class UpdateInventoryItemQuantityAndPriceRequest
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
        Public APICredentials As APICredentials
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0), System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public accountID As String
        
        ''' <summary>
        ''' A Nothing value becomes a nil element at Order 1, after accountID.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1), System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public itemQuantityAndPrice As InventoryItemQuantityAndPrice
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal itemQuantityAndPrice As InventoryItemQuantityAndPrice)
            MyBase.New
            Me.APICredentials = APICredentials
            Me.accountID = accountID
            Me.itemQuantityAndPrice = itemQuantityAndPrice
        End Sub
    End Class
    
    ''' <summary>
    ''' The list counterpart of the class above sends many quantity and price entries in one
    ''' request.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateInventoryItemQuantityAndPriceList", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Friend Class UpdateInventoryItemQuantityAndPriceListRequest
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
        Public APICredentials As APICredentials
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0), System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public accountID As String
        
        ''' <summary>
        ''' As with itemList, this array has no IsNullable, so a Nothing array is omitted rather
        ''' than written as nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1)>  _
        Public itemQuantityAndPriceList() As InventoryItemQuantityAndPrice
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal itemQuantityAndPriceList() As InventoryItemQuantityAndPrice)
            MyBase.New
            Me.APICredentials = APICredentials
            Me.accountID = accountID
            ' The array is stored by reference, not copied.
            Me.itemQuantityAndPriceList = itemQuantityAndPriceList
        End Sub
    End Class
    
    ''' <summary>
    ''' The body carries five members at Orders 0 to 4. Labels and SKUs are both string arrays, so
    ''' one request can apply several labels to several items.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="AssignLabelListToInventoryItemList", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Friend Class AssignLabelListToInventoryItemListRequest
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
        Public APICredentials As APICredentials
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0), System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public accountID As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1)>  _
        Public labelList() As String
        
        ''' <summary>
        ''' Boolean is a value type, so this flag is always written. An instance built with the
        ''' parameterless constructor sends False unless the field is set.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=2)>  _
        Public createLabelIfNotExist As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=3)>  _
        Public skuList() As String
        
        ''' <summary>
        ''' assignReasonDesc has no IsNullable, unlike accountID. Under XmlSerializer, a Nothing
        ''' reason is left out of the body instead of being sent as nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=4)>  _
        Public assignReasonDesc As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The arguments run in the same sequence as the Order values, from accountID at 0 to
        ''' assignReasonDesc at 4.
        ''' </summary>
        Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal labelList() As String, ByVal createLabelIfNotExist As Boolean, ByVal skuList() As String, ByVal assignReasonDesc As String)
            MyBase.New
            Me.APICredentials = APICredentials
            Me.accountID = accountID
            Me.labelList = labelList
            Me.createLabelIfNotExist = createLabelIfNotExist
            Me.skuList = skuList
            Me.assignReasonDesc = assignReasonDesc
        End Sub
    End Class
    
    ''' <summary>
    ''' This class mirrors the assign request but has no createLabelIfNotExist member. As a result,
    ''' removeReasonDesc takes Order 3 rather than 4, and the two classes cannot share one element
    ''' layout.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RemoveLabelListFromInventoryItemList", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Friend Class RemoveLabelListFromInventoryItemListRequest
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
        Public APICredentials As APICredentials
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0), System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public accountID As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1)>  _
        Public labelList() As String
        
        ''' <summary>
        ''' Like labelList, skuList is an array without IsNullable, so a Nothing list is omitted
        ''' rather than sent empty.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=2)>  _
        Public skuList() As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=3)>  _
        Public removeReasonDesc As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' All five arguments are stored exactly as passed, and the two arrays keep the caller's
        ''' references.
        ''' </summary>
        Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal labelList() As String, ByVal skuList() As String, ByVal removeReasonDesc As String)
            MyBase.New
            Me.APICredentials = APICredentials
            Me.accountID = accountID
            Me.labelList = labelList
            Me.skuList = skuList
            Me.removeReasonDesc = removeReasonDesc
        End Sub
    End Class
End Namespace
