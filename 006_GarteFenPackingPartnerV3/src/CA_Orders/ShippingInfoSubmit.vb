' Shipping contact type that adds no members to ShippingInfo, so it serializes the same elements
' under its own XML type name.
Namespace CA_Orders
<System.SerializableAttribute()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")>
<System.Diagnostics.DebuggerStepThroughAttribute()>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>
Public Class ShippingInfoSubmit
    Inherits ShippingInfo
End Class
End Namespace
