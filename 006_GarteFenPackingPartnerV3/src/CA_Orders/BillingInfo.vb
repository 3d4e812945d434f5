' Billing contact type that adds no members to ContactComplete, so it serializes exactly the
' inherited address and contact elements. Its XmlInclude lets a BillingInfo member carry
' BillingInfoUpdateSubmit.
Namespace CA_Orders
<System.SerializableAttribute()>
<System.Xml.Serialization.XmlIncludeAttribute(GetType(BillingInfoUpdateSubmit))>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")>
<System.Diagnostics.DebuggerStepThroughAttribute()>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>
Public Class BillingInfo
    Inherits ContactComplete
End Class
End Namespace
