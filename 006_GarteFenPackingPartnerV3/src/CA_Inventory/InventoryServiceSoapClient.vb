' Gives the rest of the program a typed WCF client for the InventoryServiceSoap contract in the
' CA_Inventory namespace. Every contract operation appears as four members: a synchronous and a
' Task-returning member that implement the interface and pass a ready request message straight to
' ClientBase's Channel, plus a public pair that takes plain arguments, packs them into a new
' request message and calls back through the interface. The synchronous argument-taking methods
' unwrap the single Result property of the response message, while their Async twins return the
' whole response task and leave unwrapping to the caller. All calls on one instance share the
' channel owned by the ClientBase base class, which opens on first use; nothing in this class
' closes or aborts it. No validation, retry or exception handling happens here, so faults and
' communication errors reach the caller unchanged.
Imports System.Xml.Serialization
Imports System.ServiceModel

Namespace CA_Inventory
    
    ''' <summary>
    ''' Friend, so only code in the same assembly can create it. DebuggerStepThrough makes the
    ''' debugger step over these pass-through members instead of into them. ClientBase supplies
    ''' channel creation, endpoint setup and the open, close and abort lifecycle, and implementing
    ''' the contract interface lets an instance stand wherever an InventoryServiceSoap is expected.
    ''' One instance can serve many calls in turn; its lifetime is owned by whoever constructs it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Friend Class InventoryServiceSoapClient
        Inherits System.ServiceModel.ClientBase(Of GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap)
        Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap
        
        ''' <summary>
        ''' Reads the client endpoint for this contract from application configuration. ClientBase
        ''' raises an InvalidOperationException when configuration holds no endpoint for the
        ''' contract or more than one, so this form only works with exactly one matching endpoint
        ''' element.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Chooses the endpoint element whose name equals endpointConfigurationName, which is the
        ''' way to pick one when configuration lists several endpoints for this contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Keeps binding and behaviours from the named endpoint element but swaps its address for
        ''' remoteAddress, so one configuration entry can point at another server. The string must
        ''' parse as an absolute URI or building the address fails.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string-address form, but with an EndpointAddress built by the caller, which
        ''' can carry more than a URI, such as an endpoint identity.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Ignores configuration entirely: binding and address both come from code, so no config
        ''' file setting affects a client built this way.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Contract-level AddUpsellRelationship: the request message already holds credentials,
        ''' account and list, and goes to the channel unchanged. EditorBrowsable Advanced hides it
        ''' from IntelliSense under default settings, so callers normally see the argument-taking
        ''' overload instead.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function AddUpsellRelationship(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.AddUpsellRelationshipRequest) As GarteFen.PackingPartnerV3.CA_Inventory.AddUpsellRelationshipResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.AddUpsellRelationship
            ' Reading Channel creates the channel on first access and the client opens itself on
            ' the first call if still unopened. Once the client has faulted, calls through it
            ' fail, and the instance has to be aborted and replaced rather than reused.
            Return MyBase.Channel.AddUpsellRelationship(request)
        End Function
        
        ''' <summary>
        ''' Argument-taking form: each argument becomes one field of a new
        ''' AddUpsellRelationshipRequest, and only AddUpsellRelationshipResult, typed
        ''' APIResultOfArrayOfArrayOfBoolean, is handed back, so the message wrapper never leaves
        ''' this method.
        ''' </summary>
        Public Function AddUpsellRelationship(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal upsellInfoList() As GarteFen.PackingPartnerV3.CA_Inventory.InventoryUpsellInfoSubmit) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfArrayOfArrayOfBoolean
            ' A new request object per call keeps calls from sharing message state, including
            ' calls made one after another on the same client.
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.AddUpsellRelationshipRequest = New GarteFen.PackingPartnerV3.CA_Inventory.AddUpsellRelationshipRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            ' The caller's array is stored by reference, not copied. Two InventoryUpsellInfoSubmit
            ' entries go out as one request holding both; this class never splits a long list into
            ' batches or merges separate calls.
            inValue.upsellInfoList = upsellInfoList
            ' Calling through the interface reaches whatever member carries the Implements clause,
            ' whatever its name, and that member then forwards to Channel. Ping below depends on
            ' this because its implementing member has a different name.
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.AddUpsellRelationshipResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).AddUpsellRelationship(inValue)
            ' Only the Result property is read. retVal is assumed to be a response object; a
            ' Nothing response would raise a NullReferenceException on this line instead of
            ' returning Nothing.
            Return retVal.AddUpsellRelationshipResult
        End Function
        
        ''' <summary>
        ''' Task-returning contract member. The task completes when the reply arrives, and transport
        ''' errors or SOAP faults may surface when the task is awaited rather than at this call.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function AddUpsellRelationshipAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.AddUpsellRelationshipRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.AddUpsellRelationshipResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.AddUpsellRelationshipAsync
            Return MyBase.Channel.AddUpsellRelationshipAsync(request)
        End Function
        
        ''' <summary>
        ''' Unlike the synchronous overload, this returns the whole AddUpsellRelationshipResponse
        ''' task, so after awaiting the caller reads AddUpsellRelationshipResult itself. Changing
        ''' the return type to the unwrapped result would need a continuation or an Async/Await
        ''' body.
        ''' </summary>
        Public Function AddUpsellRelationshipAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal upsellInfoList() As GarteFen.PackingPartnerV3.CA_Inventory.InventoryUpsellInfoSubmit) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.AddUpsellRelationshipResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.AddUpsellRelationshipRequest = New GarteFen.PackingPartnerV3.CA_Inventory.AddUpsellRelationshipRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            ' The task may still be running after this method returns, so the caller should leave
            ' upsellInfoList unchanged until the task completes; the request only points at that
            ' array.
            inValue.upsellInfoList = upsellInfoList
            ' Returns at once without attaching a continuation, so nothing in this class runs when
            ' the reply arrives.
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).AddUpsellRelationshipAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message-level call for reading upsell links; the prepared GetUpsellRelationshipRequest
        ''' is forwarded exactly as the caller built it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetUpsellRelationship(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetUpsellRelationshipRequest) As GarteFen.PackingPartnerV3.CA_Inventory.GetUpsellRelationshipResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetUpsellRelationship
            Return MyBase.Channel.GetUpsellRelationship(request)
        End Function
        
        ''' <summary>
        ''' Takes a parentSKUList, not a single SKU, so one round trip covers several parents. The
        ''' answer is APIResultOfArrayOfInventoryUpsellInfoResponse, read from
        ''' GetUpsellRelationshipResult.
        ''' </summary>
        Public Function GetUpsellRelationship(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal parentSKUList() As String) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfArrayOfInventoryUpsellInfoResponse
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetUpsellRelationshipRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetUpsellRelationshipRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            ' No check for Nothing or an empty list happens here; whatever array arrives is placed
            ' in the request and sent as given.
            inValue.parentSKUList = parentSKUList
            ' Synchronous: the calling thread blocks here until the reply or a timeout from the
            ' binding.
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.GetUpsellRelationshipResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetUpsellRelationship(inValue)
            Return retVal.GetUpsellRelationshipResult
        End Function
        
        ''' <summary>
        ''' Async contract counterpart using the same GetUpsellRelationshipRequest; the reply comes
        ''' back wrapped in a Task.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetUpsellRelationshipAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetUpsellRelationshipRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetUpsellRelationshipResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetUpsellRelationshipAsync
            Return MyBase.Channel.GetUpsellRelationshipAsync(request)
        End Function
        
        ''' <summary>
        ''' Builds the same request as the synchronous GetUpsellRelationship but returns the
        ''' response task; await it and then read GetUpsellRelationshipResult.
        ''' </summary>
        Public Function GetUpsellRelationshipAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal parentSKUList() As String) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetUpsellRelationshipResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetUpsellRelationshipRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetUpsellRelationshipRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.parentSKUList = parentSKUList
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetUpsellRelationshipAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Forwards a DeleteUpsellRelationshipRequest that carries one parent SKU and the child
        ''' SKUs meant to be detached from it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function DeleteUpsellRelationship(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.DeleteUpsellRelationshipRequest) As GarteFen.PackingPartnerV3.CA_Inventory.DeleteUpsellRelationshipResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.DeleteUpsellRelationship
            Return MyBase.Channel.DeleteUpsellRelationship(request)
        End Function
        
        ''' <summary>
        ''' Mixes a scalar parentSKU with an array childSKUList, and returns
        ''' APIResultOfArrayOfBoolean from DeleteUpsellRelationshipResult, a different result type
        ''' from the one AddUpsellRelationship returns.
        ''' </summary>
        Public Function DeleteUpsellRelationship(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal parentSKU As String, ByVal childSKUList() As String) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfArrayOfBoolean
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.DeleteUpsellRelationshipRequest = New GarteFen.PackingPartnerV3.CA_Inventory.DeleteUpsellRelationshipRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.parentSKU = parentSKU
            ' Both SKU fields are set before the call; a Nothing argument is sent as Nothing,
            ' since nothing here checks them.
            inValue.childSKUList = childSKUList
            ' Any exception from the channel propagates straight out, and the result line below is
            ' then never reached.
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.DeleteUpsellRelationshipResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).DeleteUpsellRelationship(inValue)
            Return retVal.DeleteUpsellRelationshipResult
        End Function
        
        ''' <summary>
        ''' Task-returning contract member for the same delete; request and response message types
        ''' match the synchronous one.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function DeleteUpsellRelationshipAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.DeleteUpsellRelationshipRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.DeleteUpsellRelationshipResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.DeleteUpsellRelationshipAsync
            Return MyBase.Channel.DeleteUpsellRelationshipAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the full DeleteUpsellRelationshipResponse task; DeleteUpsellRelationshipResult
        ''' is only available once the task has completed.
        ''' </summary>
        Public Function DeleteUpsellRelationshipAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal parentSKU As String, ByVal childSKUList() As String) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.DeleteUpsellRelationshipResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.DeleteUpsellRelationshipRequest = New GarteFen.PackingPartnerV3.CA_Inventory.DeleteUpsellRelationshipRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.parentSKU = parentSKU
            inValue.childSKUList = childSKUList
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).DeleteUpsellRelationshipAsync(inValue)
        End Function
        
        ''' <summary>
        ''' The response message type here is DoesSkuExistResponse1, and the contract interface
        ''' fixes that name, so any change to this signature must keep it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function DoesSkuExist(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.DoesSkuExistRequest) As GarteFen.PackingPartnerV3.CA_Inventory.DoesSkuExistResponse1 Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.DoesSkuExist
            Return MyBase.Channel.DoesSkuExist(request)
        End Function
        
        ''' <summary>
        ''' Checks a single sku and returns APIResultOfBoolean from DoesSkuExistResult. For several
        ''' SKUs, DoesSkuExistList asks in one round trip instead of one request per SKU.
        ''' </summary>
        Public Function DoesSkuExist(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal sku As String) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfBoolean
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.DoesSkuExistRequest = New GarteFen.PackingPartnerV3.CA_Inventory.DoesSkuExistRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            ' Only three fields are sent: credentials, account and the one sku string.
            inValue.sku = sku
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.DoesSkuExistResponse1 = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).DoesSkuExist(inValue)
            Return retVal.DoesSkuExistResult
        End Function
        
        ''' <summary>
        ''' Async contract member; its task yields a DoesSkuExistResponse1, matching the synchronous
        ''' member's message type.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function DoesSkuExistAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.DoesSkuExistRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.DoesSkuExistResponse1) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.DoesSkuExistAsync
            Return MyBase.Channel.DoesSkuExistAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns Task(Of DoesSkuExistResponse1); read DoesSkuExistResult from the awaited value,
        ''' since no unwrapping happens here.
        ''' </summary>
        Public Function DoesSkuExistAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal sku As String) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.DoesSkuExistResponse1)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.DoesSkuExistRequest = New GarteFen.PackingPartnerV3.CA_Inventory.DoesSkuExistRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.sku = sku
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).DoesSkuExistAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message-level list check; the DoesSkuExistListRequest already holds the full skuList and
        ''' is passed on untouched.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function DoesSkuExistList(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.DoesSkuExistListRequest) As GarteFen.PackingPartnerV3.CA_Inventory.DoesSkuExistListResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.DoesSkuExistList
            Return MyBase.Channel.DoesSkuExistList(request)
        End Function
        
        ''' <summary>
        ''' One request regardless of list size: a skuList of 50 strings makes one call, not 50. The
        ''' reply is APIResultOfArrayOfDoesSkuExistResponse taken from DoesSkuExistListResult.
        ''' </summary>
        Public Function DoesSkuExistList(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal skuList() As String) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfArrayOfDoesSkuExistResponse
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.DoesSkuExistListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.DoesSkuExistListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            ' The same array object goes into the request, so a later change to skuList by the
            ' caller is visible through inValue until the call has been made.
            inValue.skuList = skuList
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.DoesSkuExistListResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).DoesSkuExistList(inValue)
            Return retVal.DoesSkuExistListResult
        End Function
        
        ''' <summary>
        ''' Task-returning contract member for the list check, with DoesSkuExistListResponse as the
        ''' task's value.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function DoesSkuExistListAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.DoesSkuExistListRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.DoesSkuExistListResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.DoesSkuExistListAsync
            Return MyBase.Channel.DoesSkuExistListAsync(request)
        End Function
        
        ''' <summary>
        ''' Packs skuList the same way as the synchronous form but gives back the
        ''' DoesSkuExistListResponse task untouched.
        ''' </summary>
        Public Function DoesSkuExistListAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal skuList() As String) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.DoesSkuExistListResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.DoesSkuExistListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.DoesSkuExistListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.skuList = skuList
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).DoesSkuExistListAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract-level item lookup by SKU list; forwards the GetInventoryItemListRequest
        ''' unchanged to Channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetInventoryItemList(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemListRequest) As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemListResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetInventoryItemList
            Return MyBase.Channel.GetInventoryItemList(request)
        End Function
        
        ''' <summary>
        ''' Returns APIResultOfArrayOfInventoryItemResponse from GetInventoryItemListResult.
        ''' GetInventoryItemListWithFullDetail takes the same arguments and returns the same result
        ''' type, so only the operation called differs.
        ''' </summary>
        Public Function GetInventoryItemList(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal skuList() As String) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfArrayOfInventoryItemResponse
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.skuList = skuList
            ' The response wrapper is used only long enough to read its Result property.
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemListResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetInventoryItemList(inValue)
            Return retVal.GetInventoryItemListResult
        End Function
        
        ''' <summary>
        ''' Async contract member for GetInventoryItemList.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetInventoryItemListAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemListRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemListResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetInventoryItemListAsync
            Return MyBase.Channel.GetInventoryItemListAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the GetInventoryItemListResponse task; callers unwrap GetInventoryItemListResult
        ''' after awaiting.
        ''' </summary>
        Public Function GetInventoryItemListAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal skuList() As String) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemListResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.skuList = skuList
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetInventoryItemListAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract-level call for the full-detail variant; its request and response message types
        ''' are separate from GetInventoryItemList's even though the arguments match.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetInventoryItemListWithFullDetail(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemListWithFullDetailRequest) As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemListWithFullDetailResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetInventoryItemListWithFullDetail
            Return MyBase.Channel.GetInventoryItemListWithFullDetail(request)
        End Function
        
        ''' <summary>
        ''' Same credentials, accountID and skuList as GetInventoryItemList and the same
        ''' APIResultOfArrayOfInventoryItemResponse result type, so code reading the result does not
        ''' change when switching between the two calls; only the operation invoked differs.
        ''' </summary>
        Public Function GetInventoryItemListWithFullDetail(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal skuList() As String) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfArrayOfInventoryItemResponse
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemListWithFullDetailRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemListWithFullDetailRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.skuList = skuList
            ' Reached through the interface like every argument-taking method here, so the request
            ' passes through the Implements member before reaching Channel.
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemListWithFullDetailResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetInventoryItemListWithFullDetail(inValue)
            Return retVal.GetInventoryItemListWithFullDetailResult
        End Function
        
        ''' <summary>
        ''' Task-returning member for the full-detail variant.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetInventoryItemListWithFullDetailAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemListWithFullDetailRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemListWithFullDetailResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetInventoryItemListWithFullDetailAsync
            Return MyBase.Channel.GetInventoryItemListWithFullDetailAsync(request)
        End Function
        
        ''' <summary>
        ''' Gives back the GetInventoryItemListWithFullDetailResponse task rather than its result,
        ''' keeping to the pattern of every Async convenience method in this class.
        ''' </summary>
        Public Function GetInventoryItemListWithFullDetailAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal skuList() As String) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemListWithFullDetailResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemListWithFullDetailRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemListWithFullDetailRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.skuList = skuList
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetInventoryItemListWithFullDetailAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message-level filtered query; the request already holds criteria, detail level and sort
        ''' settings.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetFilteredInventoryItemList(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetFilteredInventoryItemListRequest) As GarteFen.PackingPartnerV3.CA_Inventory.GetFilteredInventoryItemListResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetFilteredInventoryItemList
            Return MyBase.Channel.GetFilteredInventoryItemList(request)
        End Function
        
        ''' <summary>
        ''' Selects items by itemCriteria instead of by SKU. detailLevel is an
        ''' InventoryItemDetailLevel value, and sortField and sortDirection are free strings that
        ''' nothing here checks, so any value is sent as given. The result is
        ''' APIResultOfArrayOfInventoryItemResponse, the same type the SKU-list lookups return.
        ''' </summary>
        Public Function GetFilteredInventoryItemList(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal itemCriteria As GarteFen.PackingPartnerV3.CA_Inventory.InventoryItemCriteria, ByVal detailLevel As GarteFen.PackingPartnerV3.CA_Inventory.InventoryItemDetailLevel, ByVal sortField As String, ByVal sortDirection As String) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfArrayOfInventoryItemResponse
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetFilteredInventoryItemListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetFilteredInventoryItemListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            ' itemCriteria is stored by reference; the caller's InventoryItemCriteria object
            ' itself goes into the request.
            inValue.itemCriteria = itemCriteria
            ' detailLevel is copied as whatever InventoryItemDetailLevel value the caller passed.
            inValue.detailLevel = detailLevel
            inValue.sortField = sortField
            inValue.sortDirection = sortDirection
            ' One request carries all six fields; the order of the assignments above does not
            ' matter, since nothing is sent until this call.
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.GetFilteredInventoryItemListResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetFilteredInventoryItemList(inValue)
            Return retVal.GetFilteredInventoryItemListResult
        End Function
        
        ''' <summary>
        ''' Async contract member for the filtered item query.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetFilteredInventoryItemListAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetFilteredInventoryItemListRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetFilteredInventoryItemListResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetFilteredInventoryItemListAsync
            Return MyBase.Channel.GetFilteredInventoryItemListAsync(request)
        End Function
        
        ''' <summary>
        ''' Sets the same six request fields as the synchronous form, then returns the
        ''' GetFilteredInventoryItemListResponse task unchanged.
        ''' </summary>
        Public Function GetFilteredInventoryItemListAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal itemCriteria As GarteFen.PackingPartnerV3.CA_Inventory.InventoryItemCriteria, ByVal detailLevel As GarteFen.PackingPartnerV3.CA_Inventory.InventoryItemDetailLevel, ByVal sortField As String, ByVal sortDirection As String) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetFilteredInventoryItemListResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetFilteredInventoryItemListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetFilteredInventoryItemListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.itemCriteria = itemCriteria
            inValue.detailLevel = detailLevel
            inValue.sortField = sortField
            inValue.sortDirection = sortDirection
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetFilteredInventoryItemListAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message-level filtered SKU query; the GetFilteredSkuListRequest goes to Channel as
        ''' built.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetFilteredSkuList(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetFilteredSkuListRequest) As GarteFen.PackingPartnerV3.CA_Inventory.GetFilteredSkuListResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetFilteredSkuList
            Return MyBase.Channel.GetFilteredSkuList(request)
        End Function
        
        ''' <summary>
        ''' Takes the same criteria and sort strings as GetFilteredInventoryItemList but has no
        ''' detailLevel, and returns APIResultOfArrayOfString from GetFilteredSkuListResult instead
        ''' of item records.
        ''' </summary>
        Public Function GetFilteredSkuList(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal itemCriteria As GarteFen.PackingPartnerV3.CA_Inventory.InventoryItemCriteria, ByVal sortField As String, ByVal sortDirection As String) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfArrayOfString
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetFilteredSkuListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetFilteredSkuListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.itemCriteria = itemCriteria
            inValue.sortField = sortField
            inValue.sortDirection = sortDirection
            ' Blocks until the reply arrives; the sort strings go out exactly as passed.
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.GetFilteredSkuListResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetFilteredSkuList(inValue)
            Return retVal.GetFilteredSkuListResult
        End Function
        
        ''' <summary>
        ''' Task-returning contract member for the filtered SKU query.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetFilteredSkuListAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetFilteredSkuListRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetFilteredSkuListResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetFilteredSkuListAsync
            Return MyBase.Channel.GetFilteredSkuListAsync(request)
        End Function
        
        ''' <summary>
        ''' Five request fields, no detailLevel; the returned task yields a
        ''' GetFilteredSkuListResponse for the caller to unwrap.
        ''' </summary>
        Public Function GetFilteredSkuListAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal itemCriteria As GarteFen.PackingPartnerV3.CA_Inventory.InventoryItemCriteria, ByVal sortField As String, ByVal sortDirection As String) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetFilteredSkuListResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetFilteredSkuListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetFilteredSkuListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.itemCriteria = itemCriteria
            inValue.sortField = sortField
            inValue.sortDirection = sortDirection
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetFilteredSkuListAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message-level shipping lookup for one SKU, forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetInventoryItemShippingInfo(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemShippingInfoRequest) As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemShippingInfoResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetInventoryItemShippingInfo
            Return MyBase.Channel.GetInventoryItemShippingInfo(request)
        End Function
        
        ''' <summary>
        ''' Takes a single sku but returns an array-shaped result,
        ''' APIResultOfArrayOfDistributionCenterInfoResponse, read from
        ''' GetInventoryItemShippingInfoResult.
        ''' </summary>
        Public Function GetInventoryItemShippingInfo(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal sku As String) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfArrayOfDistributionCenterInfoResponse
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemShippingInfoRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemShippingInfoRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.sku = sku
            ' Any fault from the service is raised here; no fallback or default result is
            ' produced.
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemShippingInfoResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetInventoryItemShippingInfo(inValue)
            Return retVal.GetInventoryItemShippingInfoResult
        End Function
        
        ''' <summary>
        ''' Async contract member for the shipping lookup.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetInventoryItemShippingInfoAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemShippingInfoRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemShippingInfoResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetInventoryItemShippingInfoAsync
            Return MyBase.Channel.GetInventoryItemShippingInfoAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the GetInventoryItemShippingInfoResponse task; the array result sits in its
        ''' GetInventoryItemShippingInfoResult property.
        ''' </summary>
        Public Function GetInventoryItemShippingInfoAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal sku As String) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemShippingInfoResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemShippingInfoRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemShippingInfoRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.sku = sku
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetInventoryItemShippingInfoAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message-level quantity-detail call for one SKU.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetInventoryItemQuantityInfo(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemQuantityInfoRequest) As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemQuantityInfoResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetInventoryItemQuantityInfo
            Return MyBase.Channel.GetInventoryItemQuantityInfo(request)
        End Function
        
        ''' <summary>
        ''' Returns APIResultOfQuantityInfoResponse from GetInventoryItemQuantityInfoResult;
        ''' GetInventoryQuantity further down returns APIResultOfInt32 for the same three inputs.
        ''' </summary>
        Public Function GetInventoryItemQuantityInfo(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal sku As String) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfQuantityInfoResponse
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemQuantityInfoRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemQuantityInfoRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.sku = sku
            ' Synchronous round trip, unwrapped on the next line.
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemQuantityInfoResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetInventoryItemQuantityInfo(inValue)
            Return retVal.GetInventoryItemQuantityInfoResult
        End Function
        
        ''' <summary>
        ''' Task-returning contract member for the quantity-detail call.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetInventoryItemQuantityInfoAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemQuantityInfoRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemQuantityInfoResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetInventoryItemQuantityInfoAsync
            Return MyBase.Channel.GetInventoryItemQuantityInfoAsync(request)
        End Function
        
        ''' <summary>
        ''' Hands back the GetInventoryItemQuantityInfoResponse task without reading it.
        ''' </summary>
        Public Function GetInventoryItemQuantityInfoAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal sku As String) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemQuantityInfoResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemQuantityInfoRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemQuantityInfoRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.sku = sku
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetInventoryItemQuantityInfoAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message-level call whose request needs no SKU at all.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetClassificationConfigurationInformation(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetClassificationConfigurationInformationRequest) As GarteFen.PackingPartnerV3.CA_Inventory.GetClassificationConfigurationInformationResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetClassificationConfigurationInformation
            Return MyBase.Channel.GetClassificationConfigurationInformation(request)
        End Function
        
        ''' <summary>
        ''' Only credentials and accountID go into the request; the reply is
        ''' APIResultOfArrayOfClassificationConfigurationInformation from
        ''' GetClassificationConfigurationInformationResult.
        ''' </summary>
        Public Function GetClassificationConfigurationInformation(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfArrayOfClassificationConfigurationInformation
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetClassificationConfigurationInformationRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetClassificationConfigurationInformationRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            ' With just two request fields, a Nothing accountID is still sent as given, since
            ' nothing here checks it.
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.GetClassificationConfigurationInformationResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetClassificationConfigurationInformation(inValue)
            Return retVal.GetClassificationConfigurationInformationResult
        End Function
        
        ''' <summary>
        ''' Async contract member for the classification call.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetClassificationConfigurationInformationAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetClassificationConfigurationInformationRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetClassificationConfigurationInformationResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetClassificationConfigurationInformationAsync
            Return MyBase.Channel.GetClassificationConfigurationInformationAsync(request)
        End Function
        
        ''' <summary>
        ''' Builds the two-field request and returns the
        ''' GetClassificationConfigurationInformationResponse task as is.
        ''' </summary>
        Public Function GetClassificationConfigurationInformationAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetClassificationConfigurationInformationResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetClassificationConfigurationInformationRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetClassificationConfigurationInformationRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetClassificationConfigurationInformationAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message-level attribute lookup for one SKU, forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetInventoryItemAttributeList(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemAttributeListRequest) As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemAttributeListResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetInventoryItemAttributeList
            Return MyBase.Channel.GetInventoryItemAttributeList(request)
        End Function
        
        ''' <summary>
        ''' Returns APIResultOfArrayOfAttributeInfo from GetInventoryItemAttributeListResult for the
        ''' single sku given.
        ''' </summary>
        Public Function GetInventoryItemAttributeList(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal sku As String) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfArrayOfAttributeInfo
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemAttributeListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemAttributeListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.sku = sku
            ' Blocks for the reply; the wrapper is discarded once its Result is read.
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemAttributeListResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetInventoryItemAttributeList(inValue)
            Return retVal.GetInventoryItemAttributeListResult
        End Function
        
        ''' <summary>
        ''' Task-returning contract member for the attribute lookup.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetInventoryItemAttributeListAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemAttributeListRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemAttributeListResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetInventoryItemAttributeListAsync
            Return MyBase.Channel.GetInventoryItemAttributeListAsync(request)
        End Function
        
        ''' <summary>
        ''' Gives back the GetInventoryItemAttributeListResponse task; its result property is read
        ''' by the caller.
        ''' </summary>
        Public Function GetInventoryItemAttributeListAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal sku As String) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemAttributeListResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemAttributeListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemAttributeListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.sku = sku
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetInventoryItemAttributeListAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message-level variation lookup for one SKU.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetInventoryItemVariationInfo(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemVariationInfoRequest) As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemVariationInfoResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetInventoryItemVariationInfo
            Return MyBase.Channel.GetInventoryItemVariationInfo(request)
        End Function
        
        ''' <summary>
        ''' Returns APIResultOfVariationInfo, a single result rather than an array, from
        ''' GetInventoryItemVariationInfoResult.
        ''' </summary>
        Public Function GetInventoryItemVariationInfo(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal sku As String) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfVariationInfo
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemVariationInfoRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemVariationInfoRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.sku = sku
            ' Synchronous call through the interface mapping, then unwrap.
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemVariationInfoResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetInventoryItemVariationInfo(inValue)
            Return retVal.GetInventoryItemVariationInfoResult
        End Function
        
        ''' <summary>
        ''' Async contract member for the variation lookup.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetInventoryItemVariationInfoAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemVariationInfoRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemVariationInfoResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetInventoryItemVariationInfoAsync
            Return MyBase.Channel.GetInventoryItemVariationInfoAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the GetInventoryItemVariationInfoResponse task unchanged.
        ''' </summary>
        Public Function GetInventoryItemVariationInfoAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal sku As String) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemVariationInfoResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemVariationInfoRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemVariationInfoRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.sku = sku
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetInventoryItemVariationInfoAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message-level store-information lookup for one SKU.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetInventoryItemStoreInfo(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemStoreInfoRequest) As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemStoreInfoResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetInventoryItemStoreInfo
            Return MyBase.Channel.GetInventoryItemStoreInfo(request)
        End Function
        
        ''' <summary>
        ''' Returns APIResultOfStoreInfo from GetInventoryItemStoreInfoResult; same three inputs as
        ''' the other single-SKU lookups.
        ''' </summary>
        Public Function GetInventoryItemStoreInfo(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal sku As String) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfStoreInfo
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemStoreInfoRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemStoreInfoRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.sku = sku
            ' Any communication error propagates from here to the caller.
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemStoreInfoResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetInventoryItemStoreInfo(inValue)
            Return retVal.GetInventoryItemStoreInfoResult
        End Function
        
        ''' <summary>
        ''' Task-returning contract member for the store lookup.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetInventoryItemStoreInfoAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemStoreInfoRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemStoreInfoResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetInventoryItemStoreInfoAsync
            Return MyBase.Channel.GetInventoryItemStoreInfoAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the GetInventoryItemStoreInfoResponse task; read GetInventoryItemStoreInfoResult
        ''' after awaiting.
        ''' </summary>
        Public Function GetInventoryItemStoreInfoAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal sku As String) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemStoreInfoResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemStoreInfoRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemStoreInfoRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.sku = sku
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetInventoryItemStoreInfoAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message-level image list lookup for one SKU.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetInventoryItemImageList(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemImageListRequest) As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemImageListResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetInventoryItemImageList
            Return MyBase.Channel.GetInventoryItemImageList(request)
        End Function
        
        ''' <summary>
        ''' Returns APIResultOfArrayOfImageInfoResponse from GetInventoryItemImageListResult, an
        ''' array result for one sku.
        ''' </summary>
        Public Function GetInventoryItemImageList(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal sku As String) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfArrayOfImageInfoResponse
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemImageListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemImageListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.sku = sku
            ' Blocks until the reply or a binding timeout.
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemImageListResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetInventoryItemImageList(inValue)
            Return retVal.GetInventoryItemImageListResult
        End Function
        
        ''' <summary>
        ''' Async contract member for the image list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetInventoryItemImageListAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemImageListRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemImageListResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetInventoryItemImageListAsync
            Return MyBase.Channel.GetInventoryItemImageListAsync(request)
        End Function
        
        ''' <summary>
        ''' Hands back the GetInventoryItemImageListResponse task without unwrapping.
        ''' </summary>
        Public Function GetInventoryItemImageListAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal sku As String) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemImageListResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemImageListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryItemImageListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.sku = sku
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetInventoryItemImageListAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message-level single-SKU quantity call.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetInventoryQuantity(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryQuantityRequest) As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryQuantityResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetInventoryQuantity
            Return MyBase.Channel.GetInventoryQuantity(request)
        End Function
        
        ''' <summary>
        ''' Returns APIResultOfInt32 from GetInventoryQuantityResult. For many SKUs,
        ''' GetInventoryQuantityList sends one request instead: ten SKUs there make one call,
        ''' against ten calls here.
        ''' </summary>
        Public Function GetInventoryQuantity(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal sku As String) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfInt32
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryQuantityRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryQuantityRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.sku = sku
            ' Synchronous round trip; the wrapper is used only for its Result.
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryQuantityResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetInventoryQuantity(inValue)
            Return retVal.GetInventoryQuantityResult
        End Function
        
        ''' <summary>
        ''' Task-returning contract member for the single-SKU quantity.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetInventoryQuantityAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryQuantityRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryQuantityResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetInventoryQuantityAsync
            Return MyBase.Channel.GetInventoryQuantityAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the GetInventoryQuantityResponse task; the Int32 result stays inside
        ''' GetInventoryQuantityResult.
        ''' </summary>
        Public Function GetInventoryQuantityAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal sku As String) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryQuantityResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryQuantityRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryQuantityRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.sku = sku
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetInventoryQuantityAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message-level batch quantity call; the skuList inside the request goes out in one
        ''' message.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetInventoryQuantityList(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryQuantityListRequest) As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryQuantityListResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetInventoryQuantityList
            Return MyBase.Channel.GetInventoryQuantityList(request)
        End Function
        
        ''' <summary>
        ''' Returns APIResultOfArrayOfInventoryQuantityResponse from GetInventoryQuantityListResult,
        ''' one request however many SKUs are in skuList.
        ''' </summary>
        Public Function GetInventoryQuantityList(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal skuList() As String) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfArrayOfInventoryQuantityResponse
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryQuantityListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryQuantityListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            ' The array is shared with the caller, not copied into the request.
            inValue.skuList = skuList
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryQuantityListResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetInventoryQuantityList(inValue)
            Return retVal.GetInventoryQuantityListResult
        End Function
        
        ''' <summary>
        ''' Async contract member for the batch quantity call.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetInventoryQuantityListAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryQuantityListRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryQuantityListResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetInventoryQuantityListAsync
            Return MyBase.Channel.GetInventoryQuantityListAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the GetInventoryQuantityListResponse task; nothing here waits for it.
        ''' </summary>
        Public Function GetInventoryQuantityListAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal skuList() As String) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryQuantityListResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryQuantityListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetInventoryQuantityListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.skuList = skuList
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetInventoryQuantityListAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message-level distribution center listing; the request carries no SKU.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetDistributionCenterList(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetDistributionCenterListRequest) As GarteFen.PackingPartnerV3.CA_Inventory.GetDistributionCenterListResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetDistributionCenterList
            Return MyBase.Channel.GetDistributionCenterList(request)
        End Function
        
        ''' <summary>
        ''' Credentials and accountID only; returns APIResultOfArrayOfDistributionCenterResponse
        ''' from GetDistributionCenterListResult.
        ''' </summary>
        Public Function GetDistributionCenterList(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfArrayOfDistributionCenterResponse
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetDistributionCenterListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetDistributionCenterListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            ' Blocks for the reply and then unwraps it.
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.GetDistributionCenterListResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetDistributionCenterList(inValue)
            Return retVal.GetDistributionCenterListResult
        End Function
        
        ''' <summary>
        ''' Task-returning contract member for the distribution center listing.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetDistributionCenterListAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.GetDistributionCenterListRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetDistributionCenterListResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.GetDistributionCenterListAsync
            Return MyBase.Channel.GetDistributionCenterListAsync(request)
        End Function
        
        ''' <summary>
        ''' Builds the two-field request and returns the GetDistributionCenterListResponse task.
        ''' </summary>
        Public Function GetDistributionCenterListAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.GetDistributionCenterListResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.GetDistributionCenterListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.GetDistributionCenterListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).GetDistributionCenterListAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message-level delete for one SKU, passed to Channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function DeleteInventoryItem(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.DeleteInventoryItemRequest) As GarteFen.PackingPartnerV3.CA_Inventory.DeleteInventoryItemResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.DeleteInventoryItem
            Return MyBase.Channel.DeleteInventoryItem(request)
        End Function
        
        ''' <summary>
        ''' Sends one sku and returns APIResultOfBoolean from DeleteInventoryItemResult. Nothing
        ''' here asks for confirmation or checks the SKU first; DoesSkuExist is a separate call.
        ''' </summary>
        Public Function DeleteInventoryItem(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal sku As String) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfBoolean
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.DeleteInventoryItemRequest = New GarteFen.PackingPartnerV3.CA_Inventory.DeleteInventoryItemRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.sku = sku
            ' If the call throws, the exception reaches the caller and no result is returned.
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.DeleteInventoryItemResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).DeleteInventoryItem(inValue)
            Return retVal.DeleteInventoryItemResult
        End Function
        
        ''' <summary>
        ''' Async contract member for the delete.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function DeleteInventoryItemAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.DeleteInventoryItemRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.DeleteInventoryItemResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.DeleteInventoryItemAsync
            Return MyBase.Channel.DeleteInventoryItemAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the DeleteInventoryItemResponse task; callers read DeleteInventoryItemResult
        ''' once it completes.
        ''' </summary>
        Public Function DeleteInventoryItemAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal sku As String) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.DeleteInventoryItemResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.DeleteInventoryItemRequest = New GarteFen.PackingPartnerV3.CA_Inventory.DeleteInventoryItemRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.sku = sku
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).DeleteInventoryItemAsync(inValue)
        End Function
        
        ''' <summary>
        ''' The response message type is SynchInventoryItemResponse1, fixed by the contract
        ''' interface, like DoesSkuExistResponse1 above.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function SynchInventoryItem(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.SynchInventoryItemRequest) As GarteFen.PackingPartnerV3.CA_Inventory.SynchInventoryItemResponse1 Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.SynchInventoryItem
            Return MyBase.Channel.SynchInventoryItem(request)
        End Function
        
        ''' <summary>
        ''' Sends one InventoryItemSubmit and returns APIResultOfBoolean from
        ''' SynchInventoryItemResult. SynchInventoryItemList sends several items in one request and
        ''' returns a per-item array result.
        ''' </summary>
        Public Function SynchInventoryItem(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal item As GarteFen.PackingPartnerV3.CA_Inventory.InventoryItemSubmit) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfBoolean
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.SynchInventoryItemRequest = New GarteFen.PackingPartnerV3.CA_Inventory.SynchInventoryItemRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            ' The caller's InventoryItemSubmit object goes into the request by reference; it is
            ' not cloned.
            inValue.item = item
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.SynchInventoryItemResponse1 = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).SynchInventoryItem(inValue)
            Return retVal.SynchInventoryItemResult
        End Function
        
        ''' <summary>
        ''' Task-returning contract member; its task yields a SynchInventoryItemResponse1.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function SynchInventoryItemAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.SynchInventoryItemRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.SynchInventoryItemResponse1) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.SynchInventoryItemAsync
            Return MyBase.Channel.SynchInventoryItemAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns Task(Of SynchInventoryItemResponse1); read SynchInventoryItemResult after
        ''' awaiting.
        ''' </summary>
        Public Function SynchInventoryItemAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal item As GarteFen.PackingPartnerV3.CA_Inventory.InventoryItemSubmit) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.SynchInventoryItemResponse1)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.SynchInventoryItemRequest = New GarteFen.PackingPartnerV3.CA_Inventory.SynchInventoryItemRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.item = item
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).SynchInventoryItemAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message-level batch item call, forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function SynchInventoryItemList(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.SynchInventoryItemListRequest) As GarteFen.PackingPartnerV3.CA_Inventory.SynchInventoryItemListResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.SynchInventoryItemList
            Return MyBase.Channel.SynchInventoryItemList(request)
        End Function
        
        ''' <summary>
        ''' Sends itemList as one request and returns APIResultOfArrayOfSynchInventoryItemResponse
        ''' from SynchInventoryItemListResult; three items make one call here against three calls to
        ''' SynchInventoryItem.
        ''' </summary>
        Public Function SynchInventoryItemList(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal itemList() As GarteFen.PackingPartnerV3.CA_Inventory.InventoryItemSubmit) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfArrayOfSynchInventoryItemResponse
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.SynchInventoryItemListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.SynchInventoryItemListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            ' No size limit or batching is applied here; the whole array goes into one message.
            inValue.itemList = itemList
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.SynchInventoryItemListResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).SynchInventoryItemList(inValue)
            Return retVal.SynchInventoryItemListResult
        End Function
        
        ''' <summary>
        ''' Async contract member for the batch item call.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function SynchInventoryItemListAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.SynchInventoryItemListRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.SynchInventoryItemListResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.SynchInventoryItemListAsync
            Return MyBase.Channel.SynchInventoryItemListAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the SynchInventoryItemListResponse task; the caller should leave itemList
        ''' unchanged until it completes, since the request points at that array.
        ''' </summary>
        Public Function SynchInventoryItemListAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal itemList() As GarteFen.PackingPartnerV3.CA_Inventory.InventoryItemSubmit) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.SynchInventoryItemListResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.SynchInventoryItemListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.SynchInventoryItemListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.itemList = itemList
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).SynchInventoryItemListAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message-level quantity-and-price update for one item.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function UpdateInventoryItemQuantityAndPrice(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.UpdateInventoryItemQuantityAndPriceRequest) As GarteFen.PackingPartnerV3.CA_Inventory.UpdateInventoryItemQuantityAndPriceResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.UpdateInventoryItemQuantityAndPrice
            Return MyBase.Channel.UpdateInventoryItemQuantityAndPrice(request)
        End Function
        
        ''' <summary>
        ''' Takes one InventoryItemQuantityAndPrice object and returns APIResultOfBoolean from
        ''' UpdateInventoryItemQuantityAndPriceResult.
        ''' </summary>
        Public Function UpdateInventoryItemQuantityAndPrice(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal itemQuantityAndPrice As GarteFen.PackingPartnerV3.CA_Inventory.InventoryItemQuantityAndPrice) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfBoolean
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.UpdateInventoryItemQuantityAndPriceRequest = New GarteFen.PackingPartnerV3.CA_Inventory.UpdateInventoryItemQuantityAndPriceRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            ' The object is stored by reference and sent as the caller built it; nothing here
            ' checks its contents.
            inValue.itemQuantityAndPrice = itemQuantityAndPrice
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.UpdateInventoryItemQuantityAndPriceResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).UpdateInventoryItemQuantityAndPrice(inValue)
            Return retVal.UpdateInventoryItemQuantityAndPriceResult
        End Function
        
        ''' <summary>
        ''' Task-returning contract member for the single update.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function UpdateInventoryItemQuantityAndPriceAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.UpdateInventoryItemQuantityAndPriceRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.UpdateInventoryItemQuantityAndPriceResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.UpdateInventoryItemQuantityAndPriceAsync
            Return MyBase.Channel.UpdateInventoryItemQuantityAndPriceAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the UpdateInventoryItemQuantityAndPriceResponse task without unwrapping.
        ''' </summary>
        Public Function UpdateInventoryItemQuantityAndPriceAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal itemQuantityAndPrice As GarteFen.PackingPartnerV3.CA_Inventory.InventoryItemQuantityAndPrice) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.UpdateInventoryItemQuantityAndPriceResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.UpdateInventoryItemQuantityAndPriceRequest = New GarteFen.PackingPartnerV3.CA_Inventory.UpdateInventoryItemQuantityAndPriceRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.itemQuantityAndPrice = itemQuantityAndPrice
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).UpdateInventoryItemQuantityAndPriceAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message-level batch quantity-and-price update.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function UpdateInventoryItemQuantityAndPriceList(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.UpdateInventoryItemQuantityAndPriceListRequest) As GarteFen.PackingPartnerV3.CA_Inventory.UpdateInventoryItemQuantityAndPriceListResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.UpdateInventoryItemQuantityAndPriceList
            Return MyBase.Channel.UpdateInventoryItemQuantityAndPriceList(request)
        End Function
        
        ''' <summary>
        ''' Sends the whole itemQuantityAndPriceList in one request and returns
        ''' APIResultOfArrayOfUpdateInventoryItemResponse from
        ''' UpdateInventoryItemQuantityAndPriceListResult.
        ''' </summary>
        Public Function UpdateInventoryItemQuantityAndPriceList(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal itemQuantityAndPriceList() As GarteFen.PackingPartnerV3.CA_Inventory.InventoryItemQuantityAndPrice) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfArrayOfUpdateInventoryItemResponse
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.UpdateInventoryItemQuantityAndPriceListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.UpdateInventoryItemQuantityAndPriceListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.itemQuantityAndPriceList = itemQuantityAndPriceList
            ' Synchronous; blocks until the single batch reply arrives.
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.UpdateInventoryItemQuantityAndPriceListResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).UpdateInventoryItemQuantityAndPriceList(inValue)
            Return retVal.UpdateInventoryItemQuantityAndPriceListResult
        End Function
        
        ''' <summary>
        ''' Async contract member for the batch update.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function UpdateInventoryItemQuantityAndPriceListAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.UpdateInventoryItemQuantityAndPriceListRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.UpdateInventoryItemQuantityAndPriceListResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.UpdateInventoryItemQuantityAndPriceListAsync
            Return MyBase.Channel.UpdateInventoryItemQuantityAndPriceListAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the UpdateInventoryItemQuantityAndPriceListResponse task; the per-item array
        ''' sits in its Result property.
        ''' </summary>
        Public Function UpdateInventoryItemQuantityAndPriceListAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal itemQuantityAndPriceList() As GarteFen.PackingPartnerV3.CA_Inventory.InventoryItemQuantityAndPrice) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.UpdateInventoryItemQuantityAndPriceListResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.UpdateInventoryItemQuantityAndPriceListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.UpdateInventoryItemQuantityAndPriceListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.itemQuantityAndPriceList = itemQuantityAndPriceList
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).UpdateInventoryItemQuantityAndPriceListAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message-level label assignment; the request already holds labels, SKUs, the create flag
        ''' and the reason text.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function AssignLabelListToInventoryItemList(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.AssignLabelListToInventoryItemListRequest) As GarteFen.PackingPartnerV3.CA_Inventory.AssignLabelListToInventoryItemListResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.AssignLabelListToInventoryItemList
            Return MyBase.Channel.AssignLabelListToInventoryItemList(request)
        End Function
        
        ''' <summary>
        ''' Six request fields, the most of any operation here. createLabelIfNotExist is a Boolean
        ''' value, so it is always sent, either True or False; labelList and skuList are independent
        ''' arrays. The reply is APIResultOfBoolean from AssignLabelListToInventoryItemListResult.
        ''' </summary>
        Public Function AssignLabelListToInventoryItemList(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal labelList() As String, ByVal createLabelIfNotExist As Boolean, ByVal skuList() As String, ByVal assignReasonDesc As String) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfBoolean
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.AssignLabelListToInventoryItemListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.AssignLabelListToInventoryItemListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.labelList = labelList
            ' Set explicitly on every call, since the parameter has no default value.
            inValue.createLabelIfNotExist = createLabelIfNotExist
            inValue.skuList = skuList
            ' assignReasonDesc goes out as given; Nothing is not replaced with an empty string.
            inValue.assignReasonDesc = assignReasonDesc
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.AssignLabelListToInventoryItemListResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).AssignLabelListToInventoryItemList(inValue)
            Return retVal.AssignLabelListToInventoryItemListResult
        End Function
        
        ''' <summary>
        ''' Task-returning contract member for label assignment.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function AssignLabelListToInventoryItemListAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.AssignLabelListToInventoryItemListRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.AssignLabelListToInventoryItemListResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.AssignLabelListToInventoryItemListAsync
            Return MyBase.Channel.AssignLabelListToInventoryItemListAsync(request)
        End Function
        
        ''' <summary>
        ''' Sets the same six fields and returns the AssignLabelListToInventoryItemListResponse
        ''' task.
        ''' </summary>
        Public Function AssignLabelListToInventoryItemListAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal labelList() As String, ByVal createLabelIfNotExist As Boolean, ByVal skuList() As String, ByVal assignReasonDesc As String) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.AssignLabelListToInventoryItemListResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.AssignLabelListToInventoryItemListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.AssignLabelListToInventoryItemListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.labelList = labelList
            inValue.createLabelIfNotExist = createLabelIfNotExist
            inValue.skuList = skuList
            inValue.assignReasonDesc = assignReasonDesc
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).AssignLabelListToInventoryItemListAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Message-level label removal, forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function RemoveLabelListFromInventoryItemList(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.RemoveLabelListFromInventoryItemListRequest) As GarteFen.PackingPartnerV3.CA_Inventory.RemoveLabelListFromInventoryItemListResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.RemoveLabelListFromInventoryItemList
            Return MyBase.Channel.RemoveLabelListFromInventoryItemList(request)
        End Function
        
        ''' <summary>
        ''' Mirrors AssignLabelListToInventoryItemList without the create flag: labels, SKUs and
        ''' removeReasonDesc, returning APIResultOfBoolean from
        ''' RemoveLabelListFromInventoryItemListResult.
        ''' </summary>
        Public Function RemoveLabelListFromInventoryItemList(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal labelList() As String, ByVal skuList() As String, ByVal removeReasonDesc As String) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfBoolean
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.RemoveLabelListFromInventoryItemListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.RemoveLabelListFromInventoryItemListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.labelList = labelList
            inValue.skuList = skuList
            inValue.removeReasonDesc = removeReasonDesc
            ' Blocks for the reply; any fault propagates.
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.RemoveLabelListFromInventoryItemListResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).RemoveLabelListFromInventoryItemList(inValue)
            Return retVal.RemoveLabelListFromInventoryItemListResult
        End Function
        
        ''' <summary>
        ''' Async contract member for label removal.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function RemoveLabelListFromInventoryItemListAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.RemoveLabelListFromInventoryItemListRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.RemoveLabelListFromInventoryItemListResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.RemoveLabelListFromInventoryItemListAsync
            Return MyBase.Channel.RemoveLabelListFromInventoryItemListAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the RemoveLabelListFromInventoryItemListResponse task unchanged.
        ''' </summary>
        Public Function RemoveLabelListFromInventoryItemListAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials, ByVal accountID As String, ByVal labelList() As String, ByVal skuList() As String, ByVal removeReasonDesc As String) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.RemoveLabelListFromInventoryItemListResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.RemoveLabelListFromInventoryItemListRequest = New GarteFen.PackingPartnerV3.CA_Inventory.RemoveLabelListFromInventoryItemListRequest()
            inValue.APICredentials = APICredentials
            inValue.accountID = accountID
            inValue.labelList = labelList
            inValue.skuList = skuList
            inValue.removeReasonDesc = removeReasonDesc
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).RemoveLabelListFromInventoryItemListAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Implements InventoryServiceSoap.Ping under the name
        ''' CA_Inventory_InventoryServiceSoap_Ping, so it can only be reached by that name or
        ''' through the interface; the public Ping below uses the interface.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function CA_Inventory_InventoryServiceSoap_Ping(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.PingRequest) As GarteFen.PackingPartnerV3.CA_Inventory.PingResponse Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.Ping
            Return MyBase.Channel.Ping(request)
        End Function
        
        ''' <summary>
        ''' The only operation that needs no accountID: the request carries credentials alone, and
        ''' the reply is APIResultOfString from PingResult.
        ''' </summary>
        Public Function Ping(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials) As GarteFen.PackingPartnerV3.CA_Inventory.APIResultOfString
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.PingRequest = New GarteFen.PackingPartnerV3.CA_Inventory.PingRequest()
            inValue.APICredentials = APICredentials
            ' The cast is what reaches CA_Inventory_InventoryServiceSoap_Ping; Me.Ping(inValue)
            ' would not bind, since no member named Ping here takes a PingRequest.
            Dim retVal As GarteFen.PackingPartnerV3.CA_Inventory.PingResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).Ping(inValue)
            Return retVal.PingResult
        End Function
        
        ''' <summary>
        ''' Task-returning Ping, also implemented under a prefixed name and reached through the
        ''' interface's PingAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function CA_Inventory_InventoryServiceSoap_PingAsync(ByVal request As GarteFen.PackingPartnerV3.CA_Inventory.PingRequest) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.PingResponse) Implements GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap.PingAsync
            Return MyBase.Channel.PingAsync(request)
        End Function
        
        ''' <summary>
        ''' Builds the credentials-only request and returns the PingResponse task; read PingResult
        ''' after awaiting.
        ''' </summary>
        Public Function PingAsync(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Inventory.APICredentials) As System.Threading.Tasks.Task(Of GarteFen.PackingPartnerV3.CA_Inventory.PingResponse)
            Dim inValue As GarteFen.PackingPartnerV3.CA_Inventory.PingRequest = New GarteFen.PackingPartnerV3.CA_Inventory.PingRequest()
            inValue.APICredentials = APICredentials
            ' As in the synchronous Ping, the interface cast is the only route to the prefixed
            ' PingAsync member.
            Return CType(Me,GarteFen.PackingPartnerV3.CA_Inventory.InventoryServiceSoap).PingAsync(inValue)
        End Function
    End Class
End Namespace
