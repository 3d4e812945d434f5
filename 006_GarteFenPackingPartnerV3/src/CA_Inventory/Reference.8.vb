' Declares the client-side SOAP contract for an inventory web service, along with the two-value
' status enum its messages use. Each remote operation appears twice: a blocking method and a
' Task-returning method that share one SOAP action, so both build the same request message and
' differ only in how the caller waits. Every operation takes one request wrapper object and
' returns one response wrapper. A WCF channel or client built on this interface turns the call
' into a SOAP message and turns the reply back into the response type. The contract declares no
' sessions, so operations need no particular calling order.
Option Strict On
Option Explicit On


Namespace CA_Inventory
    
    ''' <summary>
    ''' An endpoint entry in the application configuration must name the ConfigurationName value as
    ''' its contract; renaming either side without the other leaves the client unable to find its
    ''' endpoint. The Namespace value sets the XML namespace of the service's messages. The
    ''' interface is Friend, so only code in this assembly can build a channel on it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(Namespace:="http://api.channeladvisor.com/webservices/", ConfigurationName:="CA_Inventory.InventoryServiceSoap")>  _
    Friend Interface InventoryServiceSoap
        
        ''' <summary>
        ''' The Action string becomes the SOAP action header of the request, and the service routes
        ''' the message by that value, so it must match the service's action exactly. Setting
        ''' ReplyAction to an asterisk lets the client accept the reply whatever action header it
        ''' carries.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/AddUpsellRelationship", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function AddUpsellRelationship(ByVal request As AddUpsellRelationshipRequest) As AddUpsellRelationshipResponse
        
        ''' <summary>
        ''' Shares the Action of the blocking method above, so both send an identical message. This
        ''' form returns a Task that completes when the reply has been read, and a fault in the
        ''' reply surfaces as an exception when the Task is awaited.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/AddUpsellRelationship", ReplyAction:="*")>  _
        Function AddUpsellRelationshipAsync(ByVal request As AddUpsellRelationshipRequest) As System.Threading.Tasks.Task(Of AddUpsellRelationshipResponse)
        
        ''' <summary>
        ''' XmlSerializerFormat sends the request and response wrappers through XmlSerializer, which
        ''' follows the Xml serialization attributes on those types instead of data-contract rules,
        ''' so changing those attributes changes the XML on the wire.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetUpsellRelationship", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetUpsellRelationship(ByVal request As GetUpsellRelationshipRequest) As GetUpsellRelationshipResponse
        
        ''' <summary>
        ''' No cancellation token parameter is declared, so a call in flight ends only when the
        ''' reply arrives, the binding's timeout elapses or the channel is aborted.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetUpsellRelationship", ReplyAction:="*")>  _
        Function GetUpsellRelationshipAsync(ByVal request As GetUpsellRelationshipRequest) As System.Threading.Tasks.Task(Of GetUpsellRelationshipResponse)
        
        ''' <summary>
        ''' SupportFaults:=True extends XmlSerializer to fault messages as well, so fault details
        ''' are read with the same serializer as ordinary replies.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/DeleteUpsellRelationship", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DeleteUpsellRelationship(ByVal request As DeleteUpsellRelationshipRequest) As DeleteUpsellRelationshipResponse
        
        ''' <summary>
        ''' Only the blocking declaration of each pair carries the serializer attribute. The pair is
        ''' tied together by name, through the Async suffix, and by the identical Action, so a
        ''' change to an operation's Action has to be made on both declarations.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/DeleteUpsellRelationship", ReplyAction:="*")>  _
        Function DeleteUpsellRelationshipAsync(ByVal request As DeleteUpsellRelationshipRequest) As System.Threading.Tasks.Task(Of DeleteUpsellRelationshipResponse)
        
        ''' <summary>
        ''' The return type is DoesSkuExistResponse1 rather than a name built from the request's, so
        ''' callers, and any code that matches types by name, must use it as it stands.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/DoesSkuExist", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DoesSkuExist(ByVal request As DoesSkuExistRequest) As DoesSkuExistResponse1
        
        ''' <summary>
        ''' The Task result type mirrors the blocking method's DoesSkuExistResponse1, so awaiting it
        ''' yields an object of the same type the blocking call returns.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/DoesSkuExist", ReplyAction:="*")>  _
        Function DoesSkuExistAsync(ByVal request As DoesSkuExistRequest) As System.Threading.Tasks.Task(Of DoesSkuExistResponse1)
        
        ''' <summary>
        ''' A list operation carries whatever set the request object holds in a single message, so
        ''' one round trip and one reply cover the whole set, and a transport failure loses the
        ''' reply for all of it at once.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/DoesSkuExistList", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DoesSkuExistList(ByVal request As DoesSkuExistListRequest) As DoesSkuExistListResponse
        
        ''' <summary>
        ''' Awaiting this form instead of calling the blocking one frees the calling thread during
        ''' the round trip, which matters more as requests grow and replies take longer.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/DoesSkuExistList", ReplyAction:="*")>  _
        Function DoesSkuExistListAsync(ByVal request As DoesSkuExistListRequest) As System.Threading.Tasks.Task(Of DoesSkuExistListResponse)
        
        ''' <summary>
        ''' Blocks the calling thread until the reply is deserialized or an exception is raised; on
        ''' a UI thread, that freezes the interface for the whole round trip.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetInventoryItemList", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetInventoryItemList(ByVal request As GetInventoryItemListRequest) As GetInventoryItemListResponse
        
        ''' <summary>
        ''' The Task type is written with its full namespace because the file imports no namespaces;
        ''' the same holds for every Task-returning declaration here.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetInventoryItemList", ReplyAction:="*")>  _
        Function GetInventoryItemListAsync(ByVal request As GetInventoryItemListRequest) As System.Threading.Tasks.Task(Of GetInventoryItemListResponse)
        
        ''' <summary>
        ''' Has its own request and response types, separate from GetInventoryItemList's, so code
        ''' written against one operation does not compile against the other.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetInventoryItemListWithFullDetail", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetInventoryItemListWithFullDetail(ByVal request As GetInventoryItemListWithFullDetailRequest) As GetInventoryItemListWithFullDetailResponse
        
        ''' <summary>
        ''' Sends the same message as the blocking declaration. The Task wrapper exists only on the
        ''' client side, so the service sees no difference between the two forms.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetInventoryItemListWithFullDetail", ReplyAction:="*")>  _
        Function GetInventoryItemListWithFullDetailAsync(ByVal request As GetInventoryItemListWithFullDetailRequest) As System.Threading.Tasks.Task(Of GetInventoryItemListWithFullDetailResponse)
        
        ''' <summary>
        ''' Like every operation here, this one takes a single request object. Whatever inputs the
        ''' call needs travel as members of that object, so adding an input changes the request
        ''' type, not this signature.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetFilteredInventoryItemList", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetFilteredInventoryItemList(ByVal request As GetFilteredInventoryItemListRequest) As GetFilteredInventoryItemListResponse
        
        ''' <summary>
        ''' Awaiting the Task returns the deserialized response; if the reply cannot be read into
        ''' GetFilteredInventoryItemListResponse, the exception appears at that await.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetFilteredInventoryItemList", ReplyAction:="*")>  _
        Function GetFilteredInventoryItemListAsync(ByVal request As GetFilteredInventoryItemListRequest) As System.Threading.Tasks.Task(Of GetFilteredInventoryItemListResponse)
        
        ''' <summary>
        ''' With ReplyAction as an asterisk, as on every operation in this contract, no check is
        ''' made on the reply's action header, so a reply is paired with its request by the
        ''' request/reply exchange itself.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetFilteredSkuList", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetFilteredSkuList(ByVal request As GetFilteredSkuListRequest) As GetFilteredSkuListResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetFilteredSkuList", ReplyAction:="*")>  _
        Function GetFilteredSkuListAsync(ByVal request As GetFilteredSkuListRequest) As System.Threading.Tasks.Task(Of GetFilteredSkuListResponse)
        
        ''' <summary>
        ''' Nothing carries over between calls on this contract, so each request object must hold
        ''' all the inputs for its own call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetInventoryItemShippingInfo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetInventoryItemShippingInfo(ByVal request As GetInventoryItemShippingInfoRequest) As GetInventoryItemShippingInfoResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetInventoryItemShippingInfo", ReplyAction:="*")>  _
        Function GetInventoryItemShippingInfoAsync(ByVal request As GetInventoryItemShippingInfoRequest) As System.Threading.Tasks.Task(Of GetInventoryItemShippingInfoResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetInventoryItemQuantityInfo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetInventoryItemQuantityInfo(ByVal request As GetInventoryItemQuantityInfoRequest) As GetInventoryItemQuantityInfoResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetInventoryItemQuantityInfo", ReplyAction:="*")>  _
        Function GetInventoryItemQuantityInfoAsync(ByVal request As GetInventoryItemQuantityInfoRequest) As System.Threading.Tasks.Task(Of GetInventoryItemQuantityInfoResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetClassificationConfigurationInformation", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetClassificationConfigurationInformation(ByVal request As GetClassificationConfigurationInformationRequest) As GetClassificationConfigurationInformationResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetClassificationConfigurationInformation", ReplyAction:="*")>  _
        Function GetClassificationConfigurationInformationAsync(ByVal request As GetClassificationConfigurationInformationRequest) As System.Threading.Tasks.Task(Of GetClassificationConfigurationInformationResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetInventoryItemAttributeList", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetInventoryItemAttributeList(ByVal request As GetInventoryItemAttributeListRequest) As GetInventoryItemAttributeListResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetInventoryItemAttributeList", ReplyAction:="*")>  _
        Function GetInventoryItemAttributeListAsync(ByVal request As GetInventoryItemAttributeListRequest) As System.Threading.Tasks.Task(Of GetInventoryItemAttributeListResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetInventoryItemVariationInfo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetInventoryItemVariationInfo(ByVal request As GetInventoryItemVariationInfoRequest) As GetInventoryItemVariationInfoResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetInventoryItemVariationInfo", ReplyAction:="*")>  _
        Function GetInventoryItemVariationInfoAsync(ByVal request As GetInventoryItemVariationInfoRequest) As System.Threading.Tasks.Task(Of GetInventoryItemVariationInfoResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetInventoryItemStoreInfo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetInventoryItemStoreInfo(ByVal request As GetInventoryItemStoreInfoRequest) As GetInventoryItemStoreInfoResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetInventoryItemStoreInfo", ReplyAction:="*")>  _
        Function GetInventoryItemStoreInfoAsync(ByVal request As GetInventoryItemStoreInfoRequest) As System.Threading.Tasks.Task(Of GetInventoryItemStoreInfoResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetInventoryItemImageList", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetInventoryItemImageList(ByVal request As GetInventoryItemImageListRequest) As GetInventoryItemImageListResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetInventoryItemImageList", ReplyAction:="*")>  _
        Function GetInventoryItemImageListAsync(ByVal request As GetInventoryItemImageListRequest) As System.Threading.Tasks.Task(Of GetInventoryItemImageListResponse)
        
        ''' <summary>
        ''' The explicit Action string, not the method name, sets the SOAP action. Renaming
        ''' GetInventoryQuantity in code would leave the message unchanged, while editing the Action
        ''' would change what the service receives.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetInventoryQuantity", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetInventoryQuantity(ByVal request As GetInventoryQuantityRequest) As GetInventoryQuantityResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetInventoryQuantity", ReplyAction:="*")>  _
        Function GetInventoryQuantityAsync(ByVal request As GetInventoryQuantityRequest) As System.Threading.Tasks.Task(Of GetInventoryQuantityResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetInventoryQuantityList", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetInventoryQuantityList(ByVal request As GetInventoryQuantityListRequest) As GetInventoryQuantityListResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetInventoryQuantityList", ReplyAction:="*")>  _
        Function GetInventoryQuantityListAsync(ByVal request As GetInventoryQuantityListRequest) As System.Threading.Tasks.Task(Of GetInventoryQuantityListResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetDistributionCenterList", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetDistributionCenterList(ByVal request As GetDistributionCenterListRequest) As GetDistributionCenterListResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetDistributionCenterList", ReplyAction:="*")>  _
        Function GetDistributionCenterListAsync(ByVal request As GetDistributionCenterListRequest) As System.Threading.Tasks.Task(Of GetDistributionCenterListResponse)
        
        ''' <summary>
        ''' Sends its request once per call, and nothing in this contract retries. Calling again
        ''' after a timeout may therefore deliver the request to the service a second time.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/DeleteInventoryItem", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DeleteInventoryItem(ByVal request As DeleteInventoryItemRequest) As DeleteInventoryItemResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/DeleteInventoryItem", ReplyAction:="*")>  _
        Function DeleteInventoryItemAsync(ByVal request As DeleteInventoryItemRequest) As System.Threading.Tasks.Task(Of DeleteInventoryItemResponse)
        
        ''' <summary>
        ''' Returns SynchInventoryItemResponse1, spelled as it stands, as DoesSkuExist does; the
        ''' blocking and Task forms must agree on that type.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/SynchInventoryItem", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SynchInventoryItem(ByVal request As SynchInventoryItemRequest) As SynchInventoryItemResponse1
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/SynchInventoryItem", ReplyAction:="*")>  _
        Function SynchInventoryItemAsync(ByVal request As SynchInventoryItemRequest) As System.Threading.Tasks.Task(Of SynchInventoryItemResponse1)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/SynchInventoryItemList", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SynchInventoryItemList(ByVal request As SynchInventoryItemListRequest) As SynchInventoryItemListResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/SynchInventoryItemList", ReplyAction:="*")>  _
        Function SynchInventoryItemListAsync(ByVal request As SynchInventoryItemListRequest) As System.Threading.Tasks.Task(Of SynchInventoryItemListResponse)
        
        ''' <summary>
        ''' UpdateInventoryItemQuantityAndPrice and its List form are distinct actions with distinct
        ''' request types; the contract does not express the List form as repeated calls to this
        ''' one.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/UpdateInventoryItemQuantityAndPrice", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdateInventoryItemQuantityAndPrice(ByVal request As UpdateInventoryItemQuantityAndPriceRequest) As UpdateInventoryItemQuantityAndPriceResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/UpdateInventoryItemQuantityAndPrice", ReplyAction:="*")>  _
        Function UpdateInventoryItemQuantityAndPriceAsync(ByVal request As UpdateInventoryItemQuantityAndPriceRequest) As System.Threading.Tasks.Task(Of UpdateInventoryItemQuantityAndPriceResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/UpdateInventoryItemQuantityAndPriceList", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdateInventoryItemQuantityAndPriceList(ByVal request As UpdateInventoryItemQuantityAndPriceListRequest) As UpdateInventoryItemQuantityAndPriceListResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/UpdateInventoryItemQuantityAndPriceList", ReplyAction:="*")>  _
        Function UpdateInventoryItemQuantityAndPriceListAsync(ByVal request As UpdateInventoryItemQuantityAndPriceListRequest) As System.Threading.Tasks.Task(Of UpdateInventoryItemQuantityAndPriceListResponse)
        
        ''' <summary>
        ''' The assign and remove label operations are independent actions, and nothing in the
        ''' contract orders them. A caller that needs one to follow the other must wait for the
        ''' first reply before sending the second.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/AssignLabelListToInventoryItemList", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function AssignLabelListToInventoryItemList(ByVal request As AssignLabelListToInventoryItemListRequest) As AssignLabelListToInventoryItemListResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/AssignLabelListToInventoryItemList", ReplyAction:="*")>  _
        Function AssignLabelListToInventoryItemListAsync(ByVal request As AssignLabelListToInventoryItemListRequest) As System.Threading.Tasks.Task(Of AssignLabelListToInventoryItemListResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/RemoveLabelListFromInventoryItemList", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function RemoveLabelListFromInventoryItemList(ByVal request As RemoveLabelListFromInventoryItemListRequest) As RemoveLabelListFromInventoryItemListResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/RemoveLabelListFromInventoryItemList", ReplyAction:="*")>  _
        Function RemoveLabelListFromInventoryItemListAsync(ByVal request As RemoveLabelListFromInventoryItemListRequest) As System.Threading.Tasks.Task(Of RemoveLabelListFromInventoryItemListResponse)
        
        ''' <summary>
        ''' Ping has its own request and response types and the same shape as every other operation,
        ''' so a successful reply shows that the configured endpoint and binding can complete a
        ''' round trip.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/Ping", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function Ping(ByVal request As PingRequest) As PingResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/Ping", ReplyAction:="*")>  _
        Function PingAsync(ByVal request As PingRequest) As System.Threading.Tasks.Task(Of PingResponse)
        
    End Interface
    
    ''' <summary>
    ''' XmlType places the enum in the service's XML namespace. XmlSerializer writes and reads its
    ''' members by name, so the text Success or Failure appears in the XML rather than 0 or 1, and
    ''' renaming a member stops it matching the service's values.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://api.channeladvisor.com/webservices/")>  _
    Public Enum ResultStatus
        
        ''' <summary>
        ''' Success has value 0, which is also the default for any ResultStatus variable or field,
        ''' so one left unset reads as Success.
        ''' </summary>
        Success = 0
        
        ''' <summary>
        ''' Failure is 1. Only these two names are declared, so any other status text in a reply
        ''' makes XmlSerializer throw while reading the response.
        ''' </summary>
        Failure = 1
        
    End Enum
    
End Namespace
