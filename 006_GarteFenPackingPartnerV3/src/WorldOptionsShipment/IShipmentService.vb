Option Strict On
Option Explicit On


Namespace WorldOptionsShipment
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="WorldOptionsShipment.IShipmentService")>  _
    Friend Interface IShipmentService
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IShipmentService/DoShipment", ReplyAction:="http://tempuri.org/IShipmentService/DoShipmentResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(WorldOptionsShipment.ValidationFault), Action:="http://tempuri.org/IShipmentService/DoShipmentValidationFaultFault", Name:="ValidationFault", [Namespace]:="http://www.microsoft.com/practices/EnterpriseLibrary/2007/01/wcf/validation")>  _
        Function DoShipment(ByVal shipment As WorldOptionsShipment.ShipmentBookingRequest) As WorldOptionsShipment.ShipmentBookingReply
    End Interface
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="wsServiceCompanyTypes", [Namespace]:="http://schemas.datacontract.org/2004/07/WOWebServices.Model.wsGlobalTypes")>  _
    Friend Enum wsServiceCompanyTypes
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        CITYSPRINT = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        DHL = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        DHLPARCEL = 2
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        DSV = 3
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        DXEXPRESS = 4
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        EXFreight = 5
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        FEDEX = 6
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        HERMES = 7
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        TNT = 8
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        UPS = 9
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        YODEL = 10
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="wsServiceTypes", [Namespace]:="http://schemas.datacontract.org/2004/07/WOWebServices.Model.wsGlobalTypes")>  _
    Friend Enum wsServiceTypes
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Standard = 0
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="wsNotificationType", [Namespace]:="http://schemas.datacontract.org/2004/07/WOWebServices.Model.wsGlobalTypes")>  _
    Friend Enum wsNotificationType
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Email = 0
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="TransportationPayorTypes", [Namespace]:="http://schemas.datacontract.org/2004/07/WOModel.GlobalTypes")>  _
    Friend Enum TransportationPayorTypes
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Bill_To_Sender = 0
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="DutiesPayorTypes", [Namespace]:="http://schemas.datacontract.org/2004/07/WOModel.GlobalTypes")>  _
    Friend Enum DutiesPayorTypes
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Duties_To_Be_Paid_By_Sender = 0
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="CommercialInvoice", [Namespace]:="http://schemas.datacontract.org/2004/07/WOModel.GlobalTypes")>  _
    Friend Enum CommercialInvoice
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Commercial = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Proforma = 1
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ExportTypes", [Namespace]:="http://schemas.datacontract.org/2004/07/WOModel.GlobalTypes")>  _
    Friend Enum ExportTypes
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Permanent = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Temporary = 1
    End Enum
    
End Namespace
