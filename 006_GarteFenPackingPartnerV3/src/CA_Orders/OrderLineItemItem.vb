' Describes one sold SKU line in a cart: identifiers, quantity, buyer details, VAT rate, optional
' cost amounts, gift-wrap data, per-item promotions and a fulfillment type. It derives from
' OrderLineItemBase, so its twenty elements (Order 0 to 19) are written after that base type's
' elements. Each setter notifies through the inherited RaisePropertyChanged. The nullable Decimal
' costs let an amount that was not given be told apart from zero, while the plain Integer, Boolean
' and Decimal members always carry a value. OrderCart holds these items in LineItemSKUList, and
' XmlInclude lets that list also carry OrderLineItemItemResponse objects tagged with xsi:type.
Namespace CA_Orders
<System.SerializableAttribute()>
<System.Xml.Serialization.XmlIncludeAttribute(GetType(OrderLineItemItemResponse))>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")>
<System.Diagnostics.DebuggerStepThroughAttribute()>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>
Public Class OrderLineItemItem
    Inherits OrderLineItemBase

    ''' <summary>
    ''' LineItemID defaults to 0 and is always written, so an ID of 0 cannot be told apart from one
    ''' that was never set.
    ''' </summary>
    Private lineItemIDField As Integer

    ''' <summary>
    ''' AllowNegativeQuantity and Quantity are independent fields. The Quantity setter stores any
    ''' Integer, including negative values, whatever this flag says.
    ''' </summary>
    Private allowNegativeQuantityField As Boolean

    Private quantityField As Integer

    Private itemSaleSourceField As String

    Private sKUField As String

    Private titleField As String

    Private buyerUserIDField As String

    ''' <summary>
    ''' BuyerFeedbackRating is a non-nullable Integer, so an absent rating reads back as 0.
    ''' </summary>
    Private buyerFeedbackRatingField As Integer

    Private salesSourceIDField As String

    ''' <summary>
    ''' Unlike the cost members below, VATRate is a plain Decimal, so it is always serialized and an
    ''' unset rate appears as 0.
    ''' </summary>
    Private vATRateField As Decimal

    Private taxCostField As System.Nullable(Of Decimal)

    Private shippingCostField As System.Nullable(Of Decimal)

    Private shippingTaxCostField As System.Nullable(Of Decimal)

    Private giftWrapCostField As System.Nullable(Of Decimal)

    Private giftWrapTaxCostField As System.Nullable(Of Decimal)

    Private giftMessageField As String

    Private giftWrapLevelField As String

    Private itemPromoListField() As OrderLineItemItemPromo

    Private recyclingFeeField As System.Nullable(Of Decimal)

    Private fulfillmentTypeField As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property LineItemID() As Integer
        Get
            Return Me.lineItemIDField
        End Get
        Set(Value As Integer)
            Me.lineItemIDField = Value
            Me.RaisePropertyChanged("LineItemID")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
    Public Property AllowNegativeQuantity() As Boolean
        Get
            Return Me.allowNegativeQuantityField
        End Get
        Set(Value As Boolean)
            Me.allowNegativeQuantityField = Value
            Me.RaisePropertyChanged("AllowNegativeQuantity")
        End Set
    End Property

    ''' <summary>
    ''' Quantity is a non-nullable Integer and is always written, so an unset quantity serializes as
    ''' 0. The setter does no arithmetic, so any value is stored as given.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
    Public Property Quantity() As Integer
        Get
            Return Me.quantityField
        End Get
        Set(Value As Integer)
            Me.quantityField = Value
            Me.RaisePropertyChanged("Quantity")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
    Public Property ItemSaleSource() As String
        Get
            Return Me.itemSaleSourceField
        End Get
        Set(Value As String)
            Me.itemSaleSourceField = Value
            Me.RaisePropertyChanged("ItemSaleSource")
        End Set
    End Property

    ''' <summary>
    ''' SKU and Title are plain strings with no length or format check, and a Nothing value is
    ''' omitted from the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
    Public Property SKU() As String
        Get
            Return Me.sKUField
        End Get
        Set(Value As String)
            Me.sKUField = Value
            Me.RaisePropertyChanged("SKU")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
    Public Property Title() As String
        Get
            Return Me.titleField
        End Get
        Set(Value As String)
            Me.titleField = Value
            Me.RaisePropertyChanged("Title")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=6)>
    Public Property BuyerUserID() As String
        Get
            Return Me.buyerUserIDField
        End Get
        Set(Value As String)
            Me.buyerUserIDField = Value
            Me.RaisePropertyChanged("BuyerUserID")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=7)>
    Public Property BuyerFeedbackRating() As Integer
        Get
            Return Me.buyerFeedbackRatingField
        End Get
        Set(Value As Integer)
            Me.buyerFeedbackRatingField = Value
            Me.RaisePropertyChanged("BuyerFeedbackRating")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=8)>
    Public Property SalesSourceID() As String
        Get
            Return Me.salesSourceIDField
        End Get
        Set(Value As String)
            Me.salesSourceIDField = Value
            Me.RaisePropertyChanged("SalesSourceID")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=9)>
    Public Property VATRate() As Decimal
        Get
            Return Me.vATRateField
        End Get
        Set(Value As Decimal)
            Me.vATRateField = Value
            Me.RaisePropertyChanged("VATRate")
        End Set
    End Property

    ''' <summary>
    ''' IsNullable True writes a Nothing value as an empty element marked xsi:nil instead of
    ''' dropping it, and a nil element reads back as Nothing. For example, TaxCost set to Nothing is
    ''' written as an empty nil TaxCost element, while TaxCost set to 0 is written as 0.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=10)>
    Public Property TaxCost() As System.Nullable(Of Decimal)
        Get
            Return Me.taxCostField
        End Get
        Set(Value As Global.System.Nullable(Of Decimal))
            Me.taxCostField = Value
            Me.RaisePropertyChanged("TaxCost")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=11)>
    Public Property ShippingCost() As System.Nullable(Of Decimal)
        Get
            Return Me.shippingCostField
        End Get
        Set(Value As Global.System.Nullable(Of Decimal))
            Me.shippingCostField = Value
            Me.RaisePropertyChanged("ShippingCost")
        End Set
    End Property

    ''' <summary>
    ''' ShippingTaxCost is held apart from ShippingCost and TaxCost; nothing here sums the three or
    ''' checks them against each other.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=12)>
    Public Property ShippingTaxCost() As System.Nullable(Of Decimal)
        Get
            Return Me.shippingTaxCostField
        End Get
        Set(Value As Global.System.Nullable(Of Decimal))
            Me.shippingTaxCostField = Value
            Me.RaisePropertyChanged("ShippingTaxCost")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=13)>
    Public Property GiftWrapCost() As System.Nullable(Of Decimal)
        Get
            Return Me.giftWrapCostField
        End Get
        Set(Value As Global.System.Nullable(Of Decimal))
            Me.giftWrapCostField = Value
            Me.RaisePropertyChanged("GiftWrapCost")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=14)>
    Public Property GiftWrapTaxCost() As System.Nullable(Of Decimal)
        Get
            Return Me.giftWrapTaxCostField
        End Get
        Set(Value As Global.System.Nullable(Of Decimal))
            Me.giftWrapTaxCostField = Value
            Me.RaisePropertyChanged("GiftWrapTaxCost")
        End Set
    End Property

    ''' <summary>
    ''' GiftMessage and GiftWrapLevel are plain strings without IsNullable, so a Nothing value is
    ''' left out of the XML rather than written as nil.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=15)>
    Public Property GiftMessage() As String
        Get
            Return Me.giftMessageField
        End Get
        Set(Value As String)
            Me.giftMessageField = Value
            Me.RaisePropertyChanged("GiftMessage")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=16)>
    Public Property GiftWrapLevel() As String
        Get
            Return Me.giftWrapLevelField
        End Get
        Set(Value As String)
            Me.giftWrapLevelField = Value
            Me.RaisePropertyChanged("GiftWrapLevel")
        End Set
    End Property

    ''' <summary>
    ''' ItemPromoList is typed as OrderLineItemItemPromo, so each entry carries the inherited promo
    ''' code plus a ShippingPrice. A Nothing array drops the wrapper element.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayAttribute(Order:=17)>
    Public Property ItemPromoList() As OrderLineItemItemPromo()
        Get
            Return Me.itemPromoListField
        End Get
        Set(Value() As OrderLineItemItemPromo)
            ' Assigning a new array raises the event, but editing its entries in place does not.
            Me.itemPromoListField = Value
            Me.RaisePropertyChanged("ItemPromoList")
        End Set
    End Property

    ''' <summary>
    ''' RecyclingFee follows the same nil rule as the cost members above, even though it is written
    ''' after the promotion list, at Order 18.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=18)>
    Public Property RecyclingFee() As System.Nullable(Of Decimal)
        Get
            Return Me.recyclingFeeField
        End Get
        Set(Value As Global.System.Nullable(Of Decimal))
            Me.recyclingFeeField = Value
            Me.RaisePropertyChanged("RecyclingFee")
        End Set
    End Property

    ''' <summary>
    ''' FulfillmentType is free text; no allowed values are checked here.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=19)>
    Public Property FulfillmentType() As String
        Get
            Return Me.fulfillmentTypeField
        End Get
        Set(Value As String)
            Me.fulfillmentTypeField = Value
            Me.RaisePropertyChanged("FulfillmentType")
        End Set
    End Property
End Class
End Namespace
