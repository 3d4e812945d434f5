' Describes one refund item for an order: its SKU, money amounts split into item, shipping, tax,
' gift-wrap and recycling parts, a quantity, a request ID and flags, and an optional line item ID.
' It is the base of OrderLineItemRefundHistoryResponse, which reuses its protected
' RaisePropertyChanged and its PropertyChanged event. The XmlInclude attribute tells XmlSerializer
' about that derived type, so an instance of it can stand where a RefundItem is expected, marked
' with xsi:type. Each setter stores its value and then raises PropertyChanged.
Namespace CA_Orders
<System.SerializableAttribute(),
 System.Xml.Serialization.XmlIncludeAttribute(GetType(OrderLineItemRefundHistoryResponse)),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>
Public Class RefundItem
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' String properties such as this one are left out of the XML when they are Nothing.
    ''' </summary>
    Private sKUField As String

    ''' <summary>
    ''' The Decimal amounts below cannot be absent. Each starts at 0 and is always written, so an
    ''' untouched amount is sent as 0 rather than omitted. No sign or total is checked here.
    ''' </summary>
    Private amountField As Decimal

    Private shippingAmountField As Decimal

    Private shippingTaxAmountField As Decimal

    Private taxAmountField As Decimal

    Private giftWrapAmountField As Decimal

    Private giftWrapTaxAmountField As Decimal

    Private recyclingFeeField As Decimal

    ''' <summary>
    ''' Quantity and RefundRequestID are Integers with the same rule: 0 until assigned and always
    ''' serialized.
    ''' </summary>
    Private quantityField As Integer

    Private refundRequestIDField As Integer

    ''' <summary>
    ''' False until set and written as false when never touched, so the XML cannot tell an unset
    ''' value from an explicit false.
    ''' </summary>
    Private refundRequestedField As Boolean

    ''' <summary>
    ''' Unlike the flag above, this Nullable can be unset. With IsNullable, Nothing is written as an
    ''' empty element with xsi:nil set to true, and reading that nil back, or finding no element,
    ''' gives Nothing.
    ''' </summary>
    Private restockQuantityField As System.Nullable(Of Boolean)

    Private adjustmentReasonField As String

    Private sellerRefundIDField As String

    ''' <summary>
    ''' Same Nullable pattern as RestockQuantity, so an item can leave its line ID unset and send it
    ''' as nil, instead of the 0 a plain Integer would force.
    ''' </summary>
    Private lineItemIDField As System.Nullable(Of Integer)

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property SKU() As String
        Get
            Return Me.sKUField
        End Get
        Set(value As String)
            ' Names passed to RaisePropertyChanged match each property's own name, which listeners
            ' rely on when deciding what to refresh.
            Me.sKUField = value
            Me.RaisePropertyChanged("SKU")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
    Public Property Amount() As Decimal
        Get
            Return Me.amountField
        End Get
        Set(value As Decimal)
            Me.amountField = value
            Me.RaisePropertyChanged("Amount")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
    Public Property ShippingAmount() As Decimal
        Get
            Return Me.shippingAmountField
        End Get
        Set(value As Decimal)
            Me.shippingAmountField = value
            Me.RaisePropertyChanged("ShippingAmount")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
    Public Property ShippingTaxAmount() As Decimal
        Get
            Return Me.shippingTaxAmountField
        End Get
        Set(value As Decimal)
            Me.shippingTaxAmountField = value
            Me.RaisePropertyChanged("ShippingTaxAmount")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
    Public Property TaxAmount() As Decimal
        Get
            Return Me.taxAmountField
        End Get
        Set(value As Decimal)
            Me.taxAmountField = value
            Me.RaisePropertyChanged("TaxAmount")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
    Public Property GiftWrapAmount() As Decimal
        Get
            Return Me.giftWrapAmountField
        End Get
        Set(value As Decimal)
            Me.giftWrapAmountField = value
            Me.RaisePropertyChanged("GiftWrapAmount")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=6)>
    Public Property GiftWrapTaxAmount() As Decimal
        Get
            Return Me.giftWrapTaxAmountField
        End Get
        Set(value As Decimal)
            Me.giftWrapTaxAmountField = value
            Me.RaisePropertyChanged("GiftWrapTaxAmount")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=7)>
    Public Property RecyclingFee() As Decimal
        Get
            Return Me.recyclingFeeField
        End Get
        Set(value As Decimal)
            Me.recyclingFeeField = value
            Me.RaisePropertyChanged("RecyclingFee")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=8)>
    Public Property Quantity() As Integer
        Get
            Return Me.quantityField
        End Get
        Set(value As Integer)
            Me.quantityField = value
            Me.RaisePropertyChanged("Quantity")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=9)>
    Public Property RefundRequestID() As Integer
        Get
            Return Me.refundRequestIDField
        End Get
        Set(value As Integer)
            Me.refundRequestIDField = value
            Me.RaisePropertyChanged("RefundRequestID")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=10)>
    Public Property RefundRequested() As Boolean
        Get
            Return Me.refundRequestedField
        End Get
        Set(value As Boolean)
            Me.refundRequestedField = value
            Me.RaisePropertyChanged("RefundRequested")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=11)>
    Public Property RestockQuantity() As System.Nullable(Of Boolean)
        Get
            Return Me.restockQuantityField
        End Get
        Set(value As System.Nullable(Of Boolean))
            ' Assigning Nothing still raises PropertyChanged, since the setters here never compare
            ' old and new values.
            Me.restockQuantityField = value
            Me.RaisePropertyChanged("RestockQuantity")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=12)>
    Public Property AdjustmentReason() As String
        Get
            Return Me.adjustmentReasonField
        End Get
        Set(value As String)
            Me.adjustmentReasonField = value
            Me.RaisePropertyChanged("AdjustmentReason")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=13)>
    Public Property SellerRefundID() As String
        Get
            Return Me.sellerRefundIDField
        End Get
        Set(value As String)
            Me.sellerRefundIDField = value
            Me.RaisePropertyChanged("SellerRefundID")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=14)>
    Public Property LineItemID() As System.Nullable(Of Integer)
        Get
            Return Me.lineItemIDField
        End Get
        Set(value As System.Nullable(Of Integer))
            Me.lineItemIDField = value
            Me.RaisePropertyChanged("LineItemID")
        End Set
    End Property


    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Protected, not Private, so the derived line item class can raise this class's
    ''' PropertyChanged without declaring an event of its own.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' Copying the event's backing delegate first means the test for Nothing and the invoke use
        ' one handler list, even if a subscriber leaves in between; with none attached, the event
        ' is skipped.
        Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChangedHandler) Is Nothing) Then
            propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
End Namespace
