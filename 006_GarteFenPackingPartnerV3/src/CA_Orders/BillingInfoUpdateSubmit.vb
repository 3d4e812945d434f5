' Billing contact that adds an email address. Although its Order is 0 here, EmailAddress is
' written after the seven address elements and eight contact elements inherited from AddressInfo
' and ContactComplete. Its setter notifies through the inherited RaisePropertyChanged.
Namespace CA_Orders
<System.SerializableAttribute()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")>
<System.Diagnostics.DebuggerStepThroughAttribute()>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>
Public Class BillingInfoUpdateSubmit
    Inherits BillingInfo

    Private emailAddressField As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property EmailAddress() As String
        Get
            Return Me.emailAddressField
        End Get
        Set(Value As String)
            Me.emailAddressField = Value
            Me.RaisePropertyChanged("EmailAddress")
        End Set
    End Property
End Class
End Namespace
