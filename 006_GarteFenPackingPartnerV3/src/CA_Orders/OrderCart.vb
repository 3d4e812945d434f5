' Models a shopping cart as an XML data contract: an integer cart ID, a checkout source and three
' VAT option strings, followed by three arrays of SKU line items, invoice lines and promotion
' lines. Each setter stores its value and raises PropertyChanged with its own property name
' through this class's RaisePropertyChanged. OrderResponseDetailHigh.ShoppingCart holds a cart.
' Replacing the whole cart notifies that parent, while edits inside the cart notify only the
' cart's own listeners.
Namespace CA_Orders
<System.SerializableAttribute()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")>
<System.Diagnostics.DebuggerStepThroughAttribute()>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>
Public Class OrderCart
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' CartID is a non-nullable Integer, so it is always written and stays 0 when the element is
    ''' missing on read.
    ''' </summary>
    Private cartIDField As Integer

    Private checkoutSourceField As String

    ''' <summary>
    ''' The VAT options are plain strings; no set of allowed values is enforced here.
    ''' </summary>
    Private vATTaxCalculationOptionField As String

    Private vATShippingOptionField As String

    Private vATGiftWrapOptionField As String

    Private lineItemSKUListField() As OrderLineItemItem

    Private lineItemInvoiceListField() As OrderLineItemInvoice

    Private lineItemPromoListField() As OrderLineItemPromo

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property CartID() As Integer
        Get
            Return Me.cartIDField
        End Get
        Set(Value As Integer)
            Me.cartIDField = Value
            Me.RaisePropertyChanged("CartID")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
    Public Property CheckoutSource() As String
        Get
            Return Me.checkoutSourceField
        End Get
        Set(Value As String)
            Me.checkoutSourceField = Value
            Me.RaisePropertyChanged("CheckoutSource")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
    Public Property VATTaxCalculationOption() As String
        Get
            Return Me.vATTaxCalculationOptionField
        End Get
        Set(Value As String)
            Me.vATTaxCalculationOptionField = Value
            Me.RaisePropertyChanged("VATTaxCalculationOption")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
    Public Property VATShippingOption() As String
        Get
            Return Me.vATShippingOptionField
        End Get
        Set(Value As String)
            Me.vATShippingOptionField = Value
            Me.RaisePropertyChanged("VATShippingOption")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
    Public Property VATGiftWrapOption() As String
        Get
            Return Me.vATGiftWrapOptionField
        End Get
        Set(Value As String)
            Me.vATGiftWrapOptionField = Value
            Me.RaisePropertyChanged("VATGiftWrapOption")
        End Set
    End Property

    ''' <summary>
    ''' XmlArray writes a wrapper element named after the property, with one child per item. A
    ''' Nothing array omits the wrapper, while an empty array writes the wrapper with no children.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayAttribute(Order:=5)>
    Public Property LineItemSKUList() As OrderLineItemItem()
        Get
            Return Me.lineItemSKUListField
        End Get
        Set(Value() As OrderLineItemItem)
            ' The array is stored by reference, so changing its elements in place raises no
            ' PropertyChanged. Only assigning a new array raises it.
            Me.lineItemSKUListField = Value
            Me.RaisePropertyChanged("LineItemSKUList")
        End Set
    End Property

    <System.Xml.Serialization.XmlArrayAttribute(Order:=6)>
    Public Property LineItemInvoiceList() As OrderLineItemInvoice()
        Get
            Return Me.lineItemInvoiceListField
        End Get
        Set(Value() As OrderLineItemInvoice)
            Me.lineItemInvoiceListField = Value
            Me.RaisePropertyChanged("LineItemInvoiceList")
        End Set
    End Property

    <System.Xml.Serialization.XmlArrayAttribute(Order:=7)>
    Public Property LineItemPromoList() As OrderLineItemPromo()
        Get
            Return Me.lineItemPromoListField
        End Get
        Set(Value() As OrderLineItemPromo)
            Me.lineItemPromoListField = Value
            Me.RaisePropertyChanged("LineItemPromoList")
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler _
            Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' All eight setters call this helper. With no handlers attached RaiseEvent does nothing, and
    ''' the name string must match the property name for bindings to refresh.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class
End Namespace
