Option Strict On
Option Explicit On


Namespace UKMail_Collection
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="UKMResultState", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts")>  _
    Friend Enum UKMResultState
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Successful = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Failed = 1
    End Enum
    
End Namespace
