' Defines the request messages for a set of inventory web-service operations. When one of these
' classes is sent, it becomes a single wrapped SOAP body element named by its WrapperName. That
' element holds the class's body members in ascending Order, and the APICredentials field travels
' separately as a message header. Callers fill a request in one of two ways: the empty constructor
' followed by field assignments, or the full constructor, which copies each argument into the
' same-named public field without any checks. No state is shared between the classes or between
' instances.
Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace CA_Inventory
    
'''<remarks/>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
 System.ServiceModel.MessageContractAttribute(WrapperName:="GetInventoryItemListWithFullDetail", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
Class GetInventoryItemListWithFullDetailRequest
    
    '''<remarks/>
    <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
    Public APICredentials As APICredentials
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public accountID As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1)>  _
    Public skuList() As String
    
    '''<remarks/>
    Public Sub New()
        ' Leaves the credentials, accountID and skuList as Nothing, so a caller using this form
        ' must assign all three itself. XML serialization also needs a public parameterless
        ' constructor to create instances, so this constructor must stay even if no caller uses
        ' it.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal skuList() As String)
        ' Runs only Object's constructor; none of these request classes inherit any behaviour, so
        ' all the state is in the public fields below.
        MyBase.New
        ' Me. is required because Visual Basic names are case-insensitive and the parameter has
        ' the same name as the field. Without Me., this line would assign the parameter to itself
        ' and leave the header field Nothing.
        Me.APICredentials = APICredentials
        ' A Nothing accountID is allowed here. Because the field is marked IsNullable, the XML
        ' serializer writes it as an element flagged nil instead of leaving it out.
        Me.accountID = accountID
        ' Stores the caller's array reference, not a copy. Changing an element of that array after
        ' construction but before sending changes the SKUs that go on the wire. Unlike accountID,
        ' this member has no IsNullable setting.
        Me.skuList = skuList
    End Sub
End Class

'''<remarks/>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
 System.ServiceModel.MessageContractAttribute(WrapperName:="GetFilteredInventoryItemList", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
Class GetFilteredInventoryItemListRequest
    
    '''<remarks/>
    <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
    Public APICredentials As APICredentials
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public accountID As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public itemCriteria As InventoryItemCriteria
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=2)>  _
    Public detailLevel As InventoryItemDetailLevel
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=3)>  _
    Public sortField As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=4)>  _
    Public sortDirection As String
    
    '''<remarks/>
    Public Sub New()
        ' Produces an empty filtered-list request. detailLevel then holds its type's default, and
        ' the three reference-typed body members hold Nothing.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal itemCriteria As InventoryItemCriteria, ByVal detailLevel As InventoryItemDetailLevel, ByVal sortField As String, ByVal sortDirection As String)
        ' Only Object's constructor runs here; the six arguments are stored by the assignments
        ' that follow.
        MyBase.New
        ' Goes into the SOAP header rather than the body, so it takes no part in the Order
        ' numbering that the five body members use.
        Me.APICredentials = APICredentials
        ' Body member 0, written first inside the wrapper element. A Nothing value is sent as nil.
        Me.accountID = accountID
        ' Body member 1. A Nothing criteria object is sent as a nil element, so the filter's
        ' meaning in that case is left to the service.
        Me.itemCriteria = itemCriteria
        ' Body member 2, between the criteria and the sort settings. The wire order comes from the
        ' Order values, not from the order of these assignments, so rearranging these lines has no
        ' effect on the message.
        Me.detailLevel = detailLevel
        ' Sent exactly as given; this class does not check or normalise the sort field name.
        Me.sortField = sortField
        ' Also passed through unchecked. It has no IsNullable setting, unlike accountID and
        ' itemCriteria.
        Me.sortDirection = sortDirection
    End Sub
End Class

'''<remarks/>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
 System.ServiceModel.MessageContractAttribute(WrapperName:="GetFilteredSkuList", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
Class GetFilteredSkuListRequest
    
    '''<remarks/>
    <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
    Public APICredentials As APICredentials
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public accountID As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public itemCriteria As InventoryItemCriteria
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=2)>  _
    Public sortField As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=3)>  _
    Public sortDirection As String
    
    '''<remarks/>
    Public Sub New()
        ' Empty SKU-filter request; the caller sets the criteria and sort fields afterwards.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal itemCriteria As InventoryItemCriteria, ByVal sortField As String, ByVal sortDirection As String)
        ' Only Object's constructor runs; this class has one argument fewer than the item-list
        ' request above because it has no detail level.
        MyBase.New
        ' Header credentials, set the same way as in every other request class here. Me. again
        ' resolves the clash with the parameter name.
        Me.APICredentials = APICredentials
        ' Body member 0. The SOAP wrapper for this class is the GetFilteredSkuList element.
        Me.accountID = accountID
        ' Body member 1; the same criteria type as the full item-list filter, so one criteria
        ' object can be built once and passed to either request.
        Me.itemCriteria = itemCriteria
        ' Because there is no detail level, sortField is Order 2 here but Order 3 in
        ' GetFilteredInventoryItemListRequest. Code that builds both messages should not assume
        ' the sort fields sit at the same position.
        Me.sortField = sortField
        ' Body member 3, the last in this wrapper. It is sent unchanged, and no IsNullable setting
        ' applies.
        Me.sortDirection = sortDirection
    End Sub
End Class

'''<remarks/>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
 System.ServiceModel.MessageContractAttribute(WrapperName:="GetInventoryItemShippingInfo", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
Class GetInventoryItemShippingInfoRequest
    
    '''<remarks/>
    <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
    Public APICredentials As APICredentials
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public accountID As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public sku As String
    
    '''<remarks/>
    Public Sub New()
        ' Empty shipping-info request; the caller must supply the credentials, account and a
        ' single sku.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal sku As String)
        ' Only Object's constructor runs; the three arguments are stored by the next lines.
        MyBase.New
        ' The only header in this message; the body holds just accountID and sku.
        Me.APICredentials = APICredentials
        ' Body member 0, nil when Nothing.
        Me.accountID = accountID
        ' Body member 1. This operation takes exactly one SKU string rather than an array, so
        ' asking about several items means sending several requests.
        Me.sku = sku
    End Sub
End Class

'''<remarks/>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
 System.ServiceModel.MessageContractAttribute(WrapperName:="GetInventoryItemQuantityInfo", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
Class GetInventoryItemQuantityInfoRequest
    
    '''<remarks/>
    <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
    Public APICredentials As APICredentials
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public accountID As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public sku As String
    
    '''<remarks/>
    Public Sub New()
        ' Empty quantity-info request with the same shape as the shipping-info one: credentials,
        ' account and one sku.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal sku As String)
        ' Only Object's constructor runs here.
        MyBase.New
        ' Credentials for the header; Me. keeps the field from being shadowed by the parameter.
        Me.APICredentials = APICredentials
        ' Body member 0 of the GetInventoryItemQuantityInfo wrapper.
        Me.accountID = accountID
        ' Single SKU, body member 1. A Nothing sku is still sent, as a nil element.
        Me.sku = sku
    End Sub
End Class

'''<remarks/>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
 System.ServiceModel.MessageContractAttribute(WrapperName:="GetClassificationConfigurationInformation", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
Class GetClassificationConfigurationInformationRequest
    
    '''<remarks/>
    <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
    Public APICredentials As APICredentials
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public accountID As String
    
    '''<remarks/>
    Public Sub New()
        ' Empty classification request. Only the credentials and account need setting, because the
        ' body carries nothing else.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String)
        ' Only Object's constructor runs; this is one of the two classes here whose constructor
        ' takes just two arguments.
        MyBase.New
        ' Credentials are the header; without them the request carries only the account ID.
        Me.APICredentials = APICredentials
        ' accountID is the only body member (Order 0), so the wrapper element contains just this
        ' one child.
        Me.accountID = accountID
    End Sub
End Class

'''<remarks/>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
 System.ServiceModel.MessageContractAttribute(WrapperName:="GetInventoryItemAttributeList", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
Class GetInventoryItemAttributeListRequest
    
    '''<remarks/>
    <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
    Public APICredentials As APICredentials
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public accountID As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public sku As String
    
    '''<remarks/>
    Public Sub New()
        ' Empty attribute-list request, filled field by field afterwards.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal sku As String)
        ' Only Object's constructor runs; the fields are set below.
        MyBase.New
        ' Header member. The same APICredentials type is used by every request class here, so one
        ' credentials object can be reused across calls.
        Me.APICredentials = APICredentials
        ' Body member 0, sent as nil when Nothing.
        Me.accountID = accountID
        ' Single SKU, body member 1, inside a wrapper named GetInventoryItemAttributeList.
        Me.sku = sku
    End Sub
End Class

'''<remarks/>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
 System.ServiceModel.MessageContractAttribute(WrapperName:="GetInventoryItemVariationInfo", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
Class GetInventoryItemVariationInfoRequest
    
    '''<remarks/>
    <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
    Public APICredentials As APICredentials
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public accountID As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public sku As String
    
    '''<remarks/>
    Public Sub New()
        ' Empty variation-info request with the credentials, account and sku all unset.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal sku As String)
        ' Only Object's constructor runs here.
        MyBase.New
        ' Header credentials; Me. is needed for the same shadowing reason as in the other
        ' constructors.
        Me.APICredentials = APICredentials
        ' Body member 0 of the GetInventoryItemVariationInfo wrapper.
        Me.accountID = accountID
        ' Body member 1. Only the reference is stored, and strings are immutable, so later changes
        ' on the caller's side cannot alter it.
        Me.sku = sku
    End Sub
End Class

'''<remarks/>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
 System.ServiceModel.MessageContractAttribute(WrapperName:="GetInventoryItemStoreInfo", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
Class GetInventoryItemStoreInfoRequest
    
    '''<remarks/>
    <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
    Public APICredentials As APICredentials
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public accountID As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public sku As String
    
    '''<remarks/>
    Public Sub New()
        ' Empty store-info request.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal sku As String)
        ' Only Object's constructor runs before the three fields are set.
        MyBase.New
        ' Sent as a SOAP header, apart from the body arguments.
        Me.APICredentials = APICredentials
        ' Body member 0, nillable.
        Me.accountID = accountID
        ' Body member 1; the SKU whose store information the GetInventoryItemStoreInfo operation
        ' is asked for.
        Me.sku = sku
    End Sub
End Class

'''<remarks/>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
 System.ServiceModel.MessageContractAttribute(WrapperName:="GetInventoryItemImageList", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
Class GetInventoryItemImageListRequest
    
    '''<remarks/>
    <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
    Public APICredentials As APICredentials
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public accountID As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public sku As String
    
    '''<remarks/>
    Public Sub New()
        ' Empty image-list request.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal sku As String)
        ' Only Object's constructor runs here.
        MyBase.New
        ' Header credentials for the GetInventoryItemImageList call.
        Me.APICredentials = APICredentials
        ' Body member 0, written as nil when Nothing.
        Me.accountID = accountID
        ' Body member 1; one SKU per request, as in the other single-item classes.
        Me.sku = sku
    End Sub
End Class

'''<remarks/>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
 System.ServiceModel.MessageContractAttribute(WrapperName:="GetInventoryQuantity", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
Class GetInventoryQuantityRequest
    
    '''<remarks/>
    <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
    Public APICredentials As APICredentials
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public accountID As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public sku As String
    
    '''<remarks/>
    Public Sub New()
        ' Empty single-quantity request. It is the one-SKU counterpart of
        ' GetInventoryQuantityListRequest further down.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal sku As String)
        ' Only Object's constructor runs here.
        MyBase.New
        ' Header member, assigned through Me. because the parameter has the same name.
        Me.APICredentials = APICredentials
        ' Body member 0 of the GetInventoryQuantity wrapper.
        Me.accountID = accountID
        ' A single string, unlike the list request below, which takes an array. Nothing here is
        ' still sent as a nil element.
        Me.sku = sku
    End Sub
End Class

'''<remarks/>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
 System.ServiceModel.MessageContractAttribute(WrapperName:="GetInventoryQuantityList", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
Class GetInventoryQuantityListRequest
    
    '''<remarks/>
    <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
    Public APICredentials As APICredentials
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public accountID As String
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=1)>  _
    Public skuList() As String
    
    '''<remarks/>
    Public Sub New()
        ' Empty list-quantity request; skuList stays Nothing until it is assigned.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String, ByVal skuList() As String)
        ' Only Object's constructor runs here.
        MyBase.New
        ' Header credentials, the same as in every other request.
        Me.APICredentials = APICredentials
        ' Body member 0, nillable.
        Me.accountID = accountID
        ' Keeps the caller's array itself, not a copy, so the array must not be changed before the
        ' message is sent. With no IsNullable setting, a Nothing list is treated differently from
        ' the nillable string members.
        Me.skuList = skuList
    End Sub
End Class

'''<remarks/>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
 System.ServiceModel.MessageContractAttribute(WrapperName:="GetDistributionCenterList", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
Class GetDistributionCenterListRequest
    
    '''<remarks/>
    <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
    Public APICredentials As APICredentials
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.channeladvisor.com/webservices/", Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public accountID As String
    
    '''<remarks/>
    Public Sub New()
        ' Empty distribution-center request; only the credentials and account ID can be set.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal APICredentials As APICredentials, ByVal accountID As String)
        ' Only Object's constructor runs here.
        MyBase.New
        ' Header credentials for the GetDistributionCenterList call.
        Me.APICredentials = APICredentials
        ' The only body member, Order 0; a Nothing accountID is sent as nil rather than left out.
        Me.accountID = accountID
    End Sub
End Class

End Namespace
