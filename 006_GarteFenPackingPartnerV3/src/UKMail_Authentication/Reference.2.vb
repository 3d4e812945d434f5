' Declares the wire contract for the UKMail authentication SOAP service: three enums and an
' interface of three operations. The DataContractSerializer writes each enum value as its member
' name under the shared data-contract namespace. The interface is how a WCF client or channel
' turns calls into SOAP messages. Client configuration finds the contract by its
' ConfigurationName, and Friend keeps it inside this assembly.
Option Strict On
Option Explicit On

Imports System
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports System.ServiceModel.Channels

Namespace UKMail_Authentication
    
    ''' <summary>
    ''' Members travel as their names, such as "Scotland", not as the numbers 1 to 4. No member has
    ''' the value 0, so a RegionEnum field that is never assigned holds a value the serializer
    ''' cannot write, and the call fails.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
    <System.Runtime.Serialization.DataContractAttribute(Name:="RegionEnum", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts")>  _
    Friend Enum RegionEnum
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        England = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Scotland = 2
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Wales = 3
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Northern_Ireland = 4
    End Enum
    
    ''' <summary>
    ''' The numbers 55 to 58 matter only inside this program, because the serializer matches on
    ''' names. Renaming a member changes the contract, while renumbering does not.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
    <System.Runtime.Serialization.DataContractAttribute(Name:="AccountTypeEnum", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts")>  _
    Friend Enum AccountTypeEnum
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        International = 55
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        EURoad = 56
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Domestic = 57
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        MailPackets = 58
    End Enum
    
    ''' <summary>
    ''' The same rules hold as for the enums above: six named states numbered 94 to 99, and any
    ''' other number cast to this type throws when serialized.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
    <System.Runtime.Serialization.DataContractAttribute(Name:="AccountStatusEnum", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts")>  _
    Friend Enum AccountStatusEnum
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Closed = 94
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Active = 95
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        ExemptFromStop = 96
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Under7DayReview = 97
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        FastTrack = 98
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        OnStop = 99
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://www.UKMail.com/Services/Contracts/ServiceContracts", ConfigurationName:="UKMail_Authentication.IUKMAuthenticationService")>  _
    Friend Interface IUKMAuthenticationService
        
        ''' <summary>
        ''' The Action and ReplyAction texts must match the service's message headers exactly. Each
        ''' ReplyAction is split over two lines with &amp; and joined into one string. Its path
        ''' carries a Contracts/ServiceContracts segment that the Action path lacks.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.UKMail.com/Services/IUKMAuthenticationService/Login", ReplyAction:="http://www.UKMail.com/Services/Contracts/ServiceContracts/IUKMAuthenticationService/Lo"& _
            "ginResponse")>  _
        Function Login(ByVal loginWebRequest As LoginWebRequest) As UKMLoginResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.UKMail.com/Services/IUKMAuthenticationService/Logout", ReplyAction:="http://www.UKMail.com/Services/Contracts/ServiceContracts/IUKMAuthenticationService/Lo"& _
            "goutResponse")>  _
        Function Logout(ByVal webRequest As WebRequest) As UKMLogoutResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.UKMail.com/Services/IUKMAuthenticationService/AuthenticateByToken", ReplyAction:="http://www.UKMail.com/Services/Contracts/ServiceContracts/IUKMAuthenticationS"& _
            "ervice/AuthenticateByTokenResponse")>  _
        Function AuthenticateByToken(ByVal username As String, ByVal authenticationToken As String) As UKMWebResponse
    End Interface
    
End Namespace
