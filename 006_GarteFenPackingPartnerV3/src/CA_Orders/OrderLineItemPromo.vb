' A promotion line that adds a promo code to OrderLineItemBase, and a Nothing code is omitted from
' the XML. OrderCart.LineItemPromoList holds these, and the XmlInclude of OrderLineItemItemPromo
' lets that list also carry item promos tagged with xsi:type.
Namespace CA_Orders
<System.SerializableAttribute()>
<System.Xml.Serialization.XmlIncludeAttribute(GetType(OrderLineItemItemPromo))>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")>
<System.Diagnostics.DebuggerStepThroughAttribute()>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>
Public Class OrderLineItemPromo
    Inherits OrderLineItemBase

    Private promoCodeField As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property PromoCode() As String
        Get
            Return Me.promoCodeField
        End Get
        Set(Value As String)
            Me.promoCodeField = Value
            Me.RaisePropertyChanged("PromoCode")
        End Set
    End Property
End Class
End Namespace
