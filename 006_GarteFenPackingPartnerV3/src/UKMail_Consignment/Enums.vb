Option Strict On
Option Explicit On


Namespace UKMail_Consignment
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="UKMResultState", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts")>  _
    Friend Enum UKMResultState
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Successful = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Failed = 1
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="PreDeliveryNotificationType", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts")>  _
    Friend Enum PreDeliveryNotificationType
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NonRequired = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Email = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Telephone = 2
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="InvoiceTypeList", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts")>  _
    Friend Enum InvoiceTypeList
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Proforma = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Commercial = 1
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="LabelFormatType", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts")>  _
    Friend Enum LabelFormatType
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        PDF = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        PNG = 1
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="AddInternationalConsignmentWebRequest.DeliveryChoiceType", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts")>  _
    Friend Enum AddInternationalConsignmentWebRequestDeliveryChoiceType
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Standard = 0
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="InvoiceType", [Namespace]:="http://schemas.datacontract.org/2004/07/UKMWebAPICommon.WebRequests")>  _
    Friend Enum InvoiceType
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        proforma = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        commercial = 1
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="TermsOfDelivery", [Namespace]:="http://schemas.datacontract.org/2004/07/UKMWebAPICommon.WebRequests")>  _
    Friend Enum TermsOfDelivery
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        DAP = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        DDP = 1
    End Enum
    
End Namespace
