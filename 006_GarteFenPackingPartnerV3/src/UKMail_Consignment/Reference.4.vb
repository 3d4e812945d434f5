' Defines the UKMail consignment SOAP contract: an enum of export reasons and an interface of
' fourteen operations for adding, labelling and cancelling consignments and returns. Each
' operation takes one request type and returns one response type, except GetLabelV2, which sends a
' request and a response together in one message. Several operations share types.
' AddDomesticConsignmentV2 and CreateConsignmentV2 take and return identical types, so only the
' SOAP action string decides which server operation runs. Response types are reused across
' versions, so a newer request does not always mean a newer response.
Option Strict On
Option Explicit On

Imports System
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports System.ServiceModel.Channels

Namespace UKMail_Consignment
    
    ''' <summary>
    ''' The enum uses a different XML namespace from the service contract, and that namespace must
    ''' match the service's schema for the value to be recognised. Members without a Value are
    ''' written by their own name, so gift goes out as "gift".
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ReasonForExport", [Namespace]:="http://schemas.datacontract.org/2004/07/UKMWebAPICommon.WebRequests")>  _
    Friend Enum ReasonForExport
        
        ''' <summary>
        ''' As the 0 member, gift is what any field of this type holds when it is never set.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        gift = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        documents = 1
        
        ''' <summary>
        ''' The Value overrides the wire text: commercialsample is written and read as "commercial
        ''' sample", with the space. The VB name cannot stand in for it on the wire.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute([Value]:="commercial sample")>  _
        commercialsample = 2
        
        ''' <summary>
        ''' Written as "returned goods". Receiving "returnedgoods" would fail, because only the
        ''' Value text is accepted.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute([Value]:="returned goods")>  _
        returnedgoods = 3
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        repairs = 4
        
        ''' <summary>
        ''' Written as "commercial sale"; the number 5 is never sent.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute([Value]:="commercial sale")>  _
        commercialsale = 5
    End Enum
    
    ''' <summary>
    ''' The Namespace and ConfigurationName must match the service's WSDL and the client endpoint in
    ''' configuration.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://www.UKMail.com/Services/Contracts/ServiceContracts", ConfigurationName:="UKMail_Consignment.IUKMConsignmentService")>  _
    Friend Interface IUKMConsignmentService
        
        ''' <summary>
        ''' AddDomesticConsignmentV2 and CreateConsignmentV2 take and return the same types; only
        ''' the Action text tells the service which operation is meant.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.UKMail.com/Services/IUKMConsignmentService/AddDomesticConsignmentV2", ReplyAction:="http://www.UKMail.com/Services/Contracts/ServiceContracts/IUKMConsignmentS"& _
            "ervice/AddDomesticConsignmentV2Response")>  _
        Function AddDomesticConsignmentV2(ByVal request As AddDomesticConsignmentWebRequestV2) As UKMAddDomesticConsignmentWebResponseV2
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.UKMail.com/Services/IUKMConsignmentService/CreateConsignmentV2", ReplyAction:="http://www.UKMail.com/Services/Contracts/ServiceContracts/IUKMConsignmentServ"& _
            "ice/CreateConsignmentV2Response")>  _
        Function CreateConsignmentV2(ByVal request As AddDomesticConsignmentWebRequestV2) As UKMAddDomesticConsignmentWebResponseV2
        
        ''' <summary>
        ''' CreateConsignmentV3 takes a V3 request but still returns the V2 response type, so
        ''' callers read its result the same way as CreateConsignmentV2's.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.UKMail.com/Services/IUKMConsignmentService/CreateConsignmentV3", ReplyAction:="http://www.UKMail.com/Services/Contracts/ServiceContracts/IUKMConsignmentServ"& _
            "ice/CreateConsignmentV3Response")>  _
        Function CreateConsignmentV3(ByVal request As AddDomesticConsignmentWebRequestV3) As UKMAddDomesticConsignmentWebResponseV2
        
        ''' <summary>
        ''' Both parameters are wrapped into one request message, so the service receives a request
        ''' and a response object together and returns a V2 response.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.UKMail.com/Services/IUKMConsignmentService/GetLabelV2", ReplyAction:="http://www.UKMail.com/Services/Contracts/ServiceContracts/IUKMConsignmentService/"& _
            "GetLabelV2Response")>  _
        Function GetLabelV2(ByVal request As AddDomesticConsignmentWebRequestV2, ByVal response As UKMAddDomesticConsignmentWebResponseV2) As UKMAddDomesticConsignmentWebResponseV2
        
        ''' <summary>
        ''' The unversioned domestic operation returns the non-V2 response type, which both deferred
        ''' operations below also return.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.UKMail.com/Services/IUKMConsignmentService/AddDomesticConsignment", ReplyAction:="http://www.UKMail.com/Services/Contracts/ServiceContracts/IUKMConsignmentServic"& _
            "e/AddDomesticConsignmentResponse")>  _
        Function AddDomesticConsignment(ByVal request As AddDomesticConsignmentWebRequest) As UKMAddDomesticConsignmentWebResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.UKMail.com/Services/IUKMConsignmentService/AddInternationalConsignment", ReplyAction:="http://www.UKMail.com/Services/Contracts/ServiceContracts/IUKMConsignmentSe"& _
            "rvice/AddInternationalConsignmentResponse")>  _
        Function AddInternationalConsignment(ByVal request As AddInternationalConsignmentWebRequest) As UKMAddInternationalConsignmentWebResponse
        
        ''' <summary>
        ''' AddInternationalConsignmentV2 and V3 both return the V2 international response; only the
        ''' request type changes between them.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.UKMail.com/Services/IUKMConsignmentService/AddInternationalConsignmentV2", ReplyAction:="http://www.UKMail.com/Services/Contracts/ServiceContracts/IUKMConsignm"& _
            "entService/AddInternationalConsignmentV2Response")>  _
        Function AddInternationalConsignmentV2(ByVal request As AddInternationalConsignmentWebRequestV2) As UKMAddInternationalConsignmentWebResponseV2
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.UKMail.com/Services/IUKMConsignmentService/AddReturnToSender", ReplyAction:="http://www.UKMail.com/Services/Contracts/ServiceContracts/IUKMConsignmentServic"& _
            "e/AddReturnToSenderResponse")>  _
        Function AddReturnToSender(ByVal request As AddReturnWebRequest) As UKMAddReturnToSenderWebResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.UKMail.com/Services/IUKMConsignmentService/AddSendToThirdParty", ReplyAction:="http://www.UKMail.com/Services/Contracts/ServiceContracts/IUKMConsignmentServic"& _
            "e/AddSendToThirdPartyResponse")>  _
        Function AddSendToThirdParty(ByVal request As AddSendToThirdPartyWebRequest) As UKMAddSendToThirdPartyWebResponse
        
        ''' <summary>
        ''' Cancelling a consignment and cancelling a return are separate operations, each with its
        ''' own request and response types.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.UKMail.com/Services/IUKMConsignmentService/CancelConsignment", ReplyAction:="http://www.UKMail.com/Services/Contracts/ServiceContracts/IUKMConsignmentServic"& _
            "e/CancelConsignmentResponse")>  _
        Function CancelConsignment(ByVal request As CancelConsignmentWebRequest) As UKMCancelConsignmentWebResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.UKMail.com/Services/IUKMConsignmentService/CancelReturn", ReplyAction:="http://www.UKMail.com/Services/Contracts/ServiceContracts/IUKMConsignmentService/Ca"& _
            "ncelReturnResponse")>  _
        Function CancelReturn(ByVal request As CancelReturnWebRequest) As UKMCancelReturnWebResponse
        
        ''' <summary>
        ''' Each ReplyAction here is split over two lines with &amp; at a different point. The
        ''' joined text, not where it is split, is what must match the service.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.UKMail.com/Services/IUKMConsignmentService/AddDomesticConsignmentDeferred", ReplyAction:="http://www.UKMail.com/Services/Contracts/ServiceContracts/IUKMConsignmen"& _
            "tService/AddDomesticConsignmentDeferredResponse")>  _
        Function AddDomesticConsignmentDeferred(ByVal request As AddDomesticConsignmentDeferredWebRequest) As UKMAddDomesticConsignmentWebResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.UKMail.com/Services/IUKMConsignmentService/AddDomesticConsignmentDeferredV2", ReplyAction:="http://www.UKMail.com/Services/Contracts/ServiceContracts/IUKMConsign"& _
            "mentService/AddDomesticConsignmentDeferredV2Response")>  _
        Function AddDomesticConsignmentDeferredV2(ByVal request As AddDomesticConsignmentDeferredWebRequestV2) As UKMAddDomesticConsignmentWebResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.UKMail.com/Services/IUKMConsignmentService/AddInternationalConsignmentV3", ReplyAction:="http://www.UKMail.com/Services/Contracts/ServiceContracts/IUKMConsignm"& _
            "entService/AddInternationalConsignmentV3Response")>  _
        Function AddInternationalConsignmentV3(ByVal request As AddInternationalConsignmentWebRequestV3) As UKMAddInternationalConsignmentWebResponseV2
    End Interface
    
End Namespace
