' Extends OrderResponseDetailMedium with the order's shopping cart, written after every inherited
' element. Assigning a new OrderCart notifies through the inherited RaisePropertyChanged, but
' edits inside the cart raise only the cart's own event. XmlInclude lets
' OrderResponseDetailComplete travel as this type.
Namespace CA_Orders
<System.SerializableAttribute()>
<System.Xml.Serialization.XmlIncludeAttribute(GetType(OrderResponseDetailComplete))>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")>
<System.Diagnostics.DebuggerStepThroughAttribute()>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>
Public Class OrderResponseDetailHigh
    Inherits OrderResponseDetailMedium

    Private shoppingCartField As OrderCart

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property ShoppingCart() As OrderCart
        Get
            Return Me.shoppingCartField
        End Get
        Set(Value As OrderCart)
            Me.shoppingCartField = Value
            Me.RaisePropertyChanged("ShoppingCart")
        End Set
    End Property
End Class
End Namespace
