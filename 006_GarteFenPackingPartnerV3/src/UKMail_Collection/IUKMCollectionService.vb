' Describes the UKMail collection SOAP contract: one operation that sends a collection request and
' returns the service's reply. Configuration finds it by its ConfigurationName, and Friend keeps
' it inside this assembly.
Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel
Imports System.ServiceModel.Channels

Namespace UKMail_Collection
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://www.UKMail.com/Services/Contracts/ServiceContracts", ConfigurationName:="UKMail_Collection.IUKMCollectionService")>  _
    Friend Interface IUKMCollectionService
        
        ''' <summary>
        ''' The ReplyAction string is two literals joined by &amp;, so an edit must keep both halves
        ''' consistent.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.UKMail.com/Services/IUKMCollectionService/BookCollection", ReplyAction:="http://www.UKMail.com/Services/Contracts/ServiceContracts/IUKMCollectionService/"& _
            "BookCollectionResponse")>  _
        Function BookCollection(ByVal request As AddCollectionWebRequest) As UKMAddCollectionWebResponse
    End Interface
    
End Namespace
