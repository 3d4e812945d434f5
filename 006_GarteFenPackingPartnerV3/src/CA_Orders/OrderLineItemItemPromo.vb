' A promotion applied to a single item. It adds a Decimal ShippingPrice after the promo code
' inherited from OrderLineItemPromo, and because that Decimal is non-nullable it serializes as 0
' when never set.
Namespace CA_Orders
<System.SerializableAttribute()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")>
<System.Diagnostics.DebuggerStepThroughAttribute()>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>
Public Class OrderLineItemItemPromo
    Inherits OrderLineItemPromo

    Private shippingPriceField As Decimal

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property ShippingPrice() As Decimal
        Get
            Return Me.shippingPriceField
        End Get
        Set(Value As Decimal)
            Me.shippingPriceField = Value
            Me.RaisePropertyChanged("ShippingPrice")
        End Set
    End Property
End Class
End Namespace
