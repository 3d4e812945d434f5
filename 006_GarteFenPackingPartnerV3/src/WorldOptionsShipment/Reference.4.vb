' Declares six enums the shipment service exchanges: package types by carrier, collection choices,
' export reasons, currencies, pick-up sides and plugin codes. The DataContractSerializer writes
' each value as its member name under the namespace in its attribute. Names are therefore the
' contract, and the explicit numbers matter only inside this program. Two XML namespaces are in
' use, one for the package and collection types and another for the rest, and each must match the
' service's schema.
Option Strict On
Option Explicit On

Imports System
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports System.ServiceModel.Channels

Namespace WorldOptionsShipment
    
    ''' <summary>
    ''' Values are neither contiguous nor in order: 13 to 20 are absent, and TNT_LTL (25) is
    ''' declared before UKMAIL_NonDocument (21). Casting an absent number, say 15, to this type
    ''' gives a value that throws when serialized.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="wsPackageTypes", [Namespace]:="http://schemas.datacontract.org/2004/07/WOWebServices.Model.wsGlobalTyp"& _
        "es")>  _
    Friend Enum wsPackageTypes
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Fedex_Box = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Fedex_Envelope = 2
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Fedex_Pak = 3
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Fedex_Your_Packaging = 4
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        UPS_My_Packaging = 5
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        UPS_Envelope = 6
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        DHL_Document = 7
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        DHL_NonDocument = 8
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        YODEL_NonDocument = 9
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        YODEL_Document = 10
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        TNT_NonDocument = 11
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        TNT_Document = 12
        
        ''' <summary>
        ''' Declaration order has no effect, because lookup and serialization go by name and value,
        ''' not by position.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        TNT_LTL = 25
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        UKMAIL_NonDocument = 21
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        DXExpress_Parcel = 22
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Hermes_Parcel = 23
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        DSV_LTL = 24
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        EXF_LTL = 26
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        EXF_FCL = 27
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        GlobalTranz_LTL = 28
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        CitySprint_Parcel = 29
    End Enum
    
    ''' <summary>
    ''' The namespace text is split over two lines and joined, and it is the same text as the
    ''' wsPackageTypes namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="CollectionOptionTypes", [Namespace]:="http://schemas.datacontract.org/2004/07/WOWebServices.Model.w"& _
        "sGlobalTypes")>  _
    Friend Enum CollectionOptionTypes
        
        ''' <summary>
        ''' As the 0 member, this is what an unset CollectionOptionTypes field holds, so an omitted
        ''' choice reads as booking a collection.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        I_Need_To_Book_A_Collection = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        I_Already_Have_Collection_Scheduled = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        I_Have_Daily_Collection = 2
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        I_Am_Going_To_Drop_Off_My_Packages = 3
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        I_Need_To_Book_A_Collection_For_Next_Day = 4
    End Enum
    
    ''' <summary>
    ''' This enum and the three below share a different namespace from the two above, so moving an
    ''' enum between the groups changes its XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ReasonForExportTypes", [Namespace]:="http://schemas.datacontract.org/2004/07/WOModel.GlobalTypes")>  _
    Friend Enum ReasonForExportTypes
        
        ''' <summary>
        ''' Sale is 0, the value a field of this type holds when it is never set.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Sale = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Sample = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Gift = 2
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Repair = 3
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Exhibition = 4
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Personal_Effects = 5
        
        ''' <summary>
        ''' Return is a VB keyword, so the brackets are needed to use it as a member name; the wire
        ''' text is still "Return".
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        [Return] = 6
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Other = 7
    End Enum
    
    ''' <summary>
    ''' Codes jump from 3 to 8 and from 9 to 76, so a number in a gap, say 5, is not a member and
    ''' fails serialization. Members are written as their names, such as "GBP", so the numbers never
    ''' reach the service.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="CurrencyTypes", [Namespace]:="http://schemas.datacontract.org/2004/07/WOModel.GlobalTypes")>  _
    Friend Enum CurrencyTypes
        
        ''' <summary>
        ''' GBP, as 0, is the currency of any field of this type that is never set.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        GBP = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        USD = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        EUR = 2
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        CAD = 3
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        AUD = 8
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NZD = 9
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        SGD = 76
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="PickUpLocationTypes", [Namespace]:="http://schemas.datacontract.org/2004/07/WOModel.GlobalTypes")>  _
    Friend Enum PickUpLocationTypes
        
        ''' <summary>
        ''' None is 0, so a field left unset reads as no pick-up side.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        None = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Front = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Rear = 2
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Side = 3
    End Enum
    
    ''' <summary>
    ''' Value 6 has no member and Shopify is 7, so a 6 cast to this type cannot be sent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="PluginWebServiceCode", [Namespace]:="http://schemas.datacontract.org/2004/07/WOModel.GlobalTypes")>  _
    Friend Enum PluginWebServiceCode
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Web_Service = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Magento = 1
        
        ''' <summary>
        ''' The digits and underscores in both WooCommerce names are part of the member names, and
        ''' so part of the wire text exactly as written.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        WooCommerce_2_1_12 = 2
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        WooCommerce_2_2_2 = 3
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        CS_Kart = 4
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Open_Cart = 5
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Shopify = 7
    End Enum
End Namespace
