' Defines the data types exchanged with an orders web service: a credential block, a result
' envelope with string payloads, a tiered order record (base item, then Low, then Medium) and the
' payment and shipping details it carries. Every class keeps its values in private backing fields
' behind properties whose setters assign first and then raise PropertyChanged, so observers see
' each assignment, including one that stores the same value again. XmlSerializer reads and writes
' these types: XmlElement Order values fix the element sequence within each class, and XmlInclude
' lists on base classes let a base-typed property or array carry a derived type marked by
' xsi:type.
Imports System.ServiceModel
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace CA_Orders

    ''' <summary>
    ''' Credentials sent to the service. Both values are plain strings that travel as child
    ''' elements, with the key written before the password.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")> _
    Public Class APICredentials
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Backing field for DeveloperKey. It stays Nothing until assigned, and a Nothing value
        ''' leaves its element out of the XML.
        ''' </summary>
        Private developerKeyField As String

        Private passwordField As String

        ''' <summary>
        ''' Holds every attribute on the credential element that no property maps. Deserialization
        ''' fills it, so those attributes are written back out on reserialization instead of being
        ''' dropped.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute

        ''' <summary>
        ''' Order 0 puts this element ahead of Password. A reader that checks sequence expects
        ''' exactly this order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property DeveloperKey() As String
            Get
                Return Me.developerKeyField
            End Get
            Set(ByVal value As String)
                Me.developerKeyField = value
                ' The event fires after the field is updated, so a handler that reads DeveloperKey
                ' sees the new value. Nothing compares old and new, so assigning the same key
                ' again still notifies.
                Me.RaisePropertyChanged("DeveloperKey")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set(ByVal value As String)
                Me.passwordField = value
                Me.RaisePropertyChanged("Password")
            End Set
        End Property

        ''' <summary>
        ''' XmlAnyAttribute sends every unmapped attribute into this array. It stays Nothing when
        ''' the element has no extra attributes.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()> _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set(ByVal value As System.Xml.XmlAttribute())
                Me.anyAttrField = value
                Me.RaisePropertyChanged("AnyAttr")
            End Set
        End Property

        ''' <summary>
        ''' The only notification channel. Each property setter raises it with the property's own
        ''' name as the string.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Raises PropertyChanged through a local copy of the compiler-provided
        ''' PropertyChangedEvent delegate. A handler removed between the Nothing test and the call
        ''' therefore cannot cause a null dereference. With no subscribers, the call does nothing.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' PropertyChangedEvent is the hidden field Visual Basic creates for the
            ' PropertyChanged event. Copying it here takes one snapshot of the subscriber list.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Result envelope for a call whose payload is text. It carries a status, a numeric code and a
    ''' message beside two string fields, Data and ResultData, written in that order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")> _
    Public Class APIResultOfString
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' ResultStatus is a value type here, so it always has a value. It is never Nothing, even
        ''' when the response omits the element.
        ''' </summary>
        Private statusField As ResultStatus

        ''' <summary>
        ''' An Integer defaults to 0, so a missing MessageCode element reads back the same as an
        ''' explicit 0.
        ''' </summary>
        Private messageCodeField As Integer

        Private messageField As String

        ''' <summary>
        ''' Data and ResultData are separate strings with no shown link between them. Each is
        ''' written as its own element, Data at Order 3 and ResultData at Order 4.
        ''' </summary>
        Private dataField As String

        Private resultDataField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property Status() As ResultStatus
            Get
                Return Me.statusField
            End Get
            Set(ByVal value As ResultStatus)
                Me.statusField = value
                Me.RaisePropertyChanged("Status")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property MessageCode() As Integer
            Get
                Return Me.messageCodeField
            End Get
            Set(ByVal value As Integer)
                Me.messageCodeField = value
                Me.RaisePropertyChanged("MessageCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set(ByVal value As String)
                Me.messageField = value
                Me.RaisePropertyChanged("Message")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property Data() As String
            Get
                Return Me.dataField
            End Get
            Set(ByVal value As String)
                Me.dataField = value
                Me.RaisePropertyChanged("Data")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
        Public Property ResultData() As String
            Get
                Return Me.resultDataField
            End Get
            Set(ByVal value As String)
                Me.resultDataField = value
                Me.RaisePropertyChanged("ResultData")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Same snapshot-then-invoke pattern as in APICredentials. Each class that implements the
        ''' interface directly has its own copy.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Abstract base of the order detail tiers. Because it cannot be instantiated, the XML for any
    ''' value typed as OrderResponseItem must carry xsi:type naming one of the four included types.
    ''' The serializer then builds that concrete class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders"), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(OrderResponseDetailLow)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(OrderResponseDetailMedium)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(OrderResponseDetailHigh)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(OrderResponseDetailComplete))> _
    Public MustInherit Class OrderResponseItem
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Plain Integer, so a missing element reads as 0.
        ''' </summary>
        Private numberOfMatchesField As Integer

        ''' <summary>
        ''' Nullable date. Together with IsNullable:=True on its property, Nothing is written as an
        ''' element marked xsi:nil="true" rather than left out, and a nil element reads back as
        ''' Nothing.
        ''' </summary>
        Private orderTimeGMTField As System.Nullable(Of Date)

        Private lastUpdateDateField As System.Nullable(Of Date)

        ''' <summary>
        ''' Decimal keeps money values exact in base ten. For example, 19.99 + 0.01 gives exactly
        ''' 20.00, with none of the rounding drift of Double. A missing element leaves 0.
        ''' </summary>
        Private totalOrderAmountField As Decimal

        Private orderStateField As String

        ''' <summary>
        ''' Nothing means no cancellation date was sent or the element was nil. It never means
        ''' Date.MinValue.
        ''' </summary>
        Private dateCancelledGMTField As System.Nullable(Of Date)

        Private orderIDField As Integer

        Private clientOrderIdentifierField As String

        Private sellerOrderIDField As String

        Private flagStyleField As String

        ''' <summary>
        ''' Order numbers here rank only this class's own elements. XmlSerializer writes all base
        ''' members before derived ones, so the Order:=0 in a subclass comes after this class's
        ''' Order:=9.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property NumberOfMatches() As Integer
            Get
                Return Me.numberOfMatchesField
            End Get
            Set(ByVal value As Integer)
                Me.numberOfMatchesField = value
                Me.RaisePropertyChanged("NumberOfMatches")
            End Set
        End Property

        ''' <summary>
        ''' IsNullable:=True keeps the element present when the value is Nothing, so a reader sees
        ''' an explicit nil instead of a gap in the sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=1)> _
        Public Property OrderTimeGMT() As System.Nullable(Of Date)
            Get
                Return Me.orderTimeGMTField
            End Get
            Set(ByVal value As System.Nullable(Of Date))
                Me.orderTimeGMTField = value
                Me.RaisePropertyChanged("OrderTimeGMT")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=2)> _
        Public Property LastUpdateDate() As System.Nullable(Of Date)
            Get
                Return Me.lastUpdateDateField
            End Get
            Set(ByVal value As System.Nullable(Of Date))
                Me.lastUpdateDateField = value
                Me.RaisePropertyChanged("LastUpdateDate")
            End Set
        End Property

        ''' <summary>
        ''' Value type with no IsNullable, so the element is always written, as 0 when never set.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property TotalOrderAmount() As Decimal
            Get
                Return Me.totalOrderAmountField
            End Get
            Set(ByVal value As Decimal)
                Me.totalOrderAmountField = value
                Me.RaisePropertyChanged("TotalOrderAmount")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
        Public Property OrderState() As String
            Get
                Return Me.orderStateField
            End Get
            Set(ByVal value As String)
                Me.orderStateField = value
                Me.RaisePropertyChanged("OrderState")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=5)> _
        Public Property DateCancelledGMT() As System.Nullable(Of Date)
            Get
                Return Me.dateCancelledGMTField
            End Get
            Set(ByVal value As System.Nullable(Of Date))
                Me.dateCancelledGMTField = value
                Me.RaisePropertyChanged("DateCancelledGMT")
            End Set
        End Property

        ''' <summary>
        ''' OrderID is an Integer; the free-form identifiers below are strings.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)> _
        Public Property OrderID() As Integer
            Get
                Return Me.orderIDField
            End Get
            Set(ByVal value As Integer)
                Me.orderIDField = value
                Me.RaisePropertyChanged("OrderID")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=7)> _
        Public Property ClientOrderIdentifier() As String
            Get
                Return Me.clientOrderIdentifierField
            End Get
            Set(ByVal value As String)
                Me.clientOrderIdentifierField = value
                Me.RaisePropertyChanged("ClientOrderIdentifier")
            End Set
        End Property

        ''' <summary>
        ''' A string, so leading zeros and letters pass through unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)> _
        Public Property SellerOrderID() As String
            Get
                Return Me.sellerOrderIDField
            End Get
            Set(ByVal value As String)
                Me.sellerOrderIDField = value
                Me.RaisePropertyChanged("SellerOrderID")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=9)> _
        Public Property FlagStyle() As String
            Get
                Return Me.flagStyleField
            End Get
            Set(ByVal value As String)
                Me.flagStyleField = value
                Me.RaisePropertyChanged("FlagStyle")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Protected so that the derived order tiers, which declare no event of their own, raise
        ''' notifications through this method.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    ''' <summary>
    ''' First concrete tier. It adds only the nested OrderStatus object after the inherited item
    ''' elements. Its XmlInclude list names only deeper tiers, since a value typed as this class can
    ''' hold only itself or a subclass.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders"), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(OrderResponseDetailMedium)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(OrderResponseDetailHigh)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(OrderResponseDetailComplete))> _
    Public Class OrderResponseDetailLow
        Inherits OrderResponseItem

        ''' <summary>
        ''' Reference to a separate OrderStatus object. Nothing leaves its element out.
        ''' </summary>
        Private orderStatusField As OrderStatus

        ''' <summary>
        ''' Shares its name with its type. In the As clauses the name binds to the OrderStatus
        ''' class, while Me.orderStatusField holds the instance.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property OrderStatus() As OrderStatus
            Get
                Return Me.orderStatusField
            End Get
            Set(ByVal value As OrderStatus)
                Me.orderStatusField = value
                ' Calls the inherited Protected RaisePropertyChanged, so subscribers attached to
                ' the OrderResponseItem event receive this notification too.
                Me.RaisePropertyChanged("OrderStatus")
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Checkout, payment, shipping and refund states of one order, each status a string paired with
    ''' a GMT date, with the refund status alone having no date.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")> _
    Public Class OrderStatus
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private checkoutStatusField As String

        ''' <summary>
        ''' Unlike the nullable dates on OrderResponseItem, these dates are plain Date. A missing
        ''' element leaves Date.MinValue, which callers cannot tell apart from a real value.
        ''' </summary>
        Private checkoutDateGMTField As Date

        Private paymentStatusField As String

        Private paymentDateGMTField As Date

        ''' <summary>
        ''' Status values are free strings with no enum check, so any text the service sends is kept
        ''' as-is.
        ''' </summary>
        Private shippingStatusField As String

        Private shippingDateGMTField As Date

        Private orderRefundStatusField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property CheckoutStatus() As String
            Get
                Return Me.checkoutStatusField
            End Get
            Set(ByVal value As String)
                Me.checkoutStatusField = value
                Me.RaisePropertyChanged("CheckoutStatus")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property CheckoutDateGMT() As Date
            Get
                Return Me.checkoutDateGMTField
            End Get
            Set(ByVal value As Date)
                Me.checkoutDateGMTField = value
                Me.RaisePropertyChanged("CheckoutDateGMT")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property PaymentStatus() As String
            Get
                Return Me.paymentStatusField
            End Get
            Set(ByVal value As String)
                Me.paymentStatusField = value
                Me.RaisePropertyChanged("PaymentStatus")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property PaymentDateGMT() As Date
            Get
                Return Me.paymentDateGMTField
            End Get
            Set(ByVal value As Date)
                Me.paymentDateGMTField = value
                Me.RaisePropertyChanged("PaymentDateGMT")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
        Public Property ShippingStatus() As String
            Get
                Return Me.shippingStatusField
            End Get
            Set(ByVal value As String)
                Me.shippingStatusField = value
                Me.RaisePropertyChanged("ShippingStatus")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)> _
        Public Property ShippingDateGMT() As Date
            Get
                Return Me.shippingDateGMTField
            End Get
            Set(ByVal value As Date)
                ' Replacing the date still raises the event even when the Date is equal to the old
                ' one.
                Me.shippingDateGMTField = value
                Me.RaisePropertyChanged("ShippingDateGMT")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)> _
        Public Property OrderRefundStatus() As String
            Get
                Return Me.orderRefundStatusField
            End Get
            Set(ByVal value As String)
                Me.orderRefundStatusField = value
                Me.RaisePropertyChanged("OrderRefundStatus")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Same null-safe raise as the other root classes. Property changes on this object are not
        ''' forwarded to the order that holds it.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Second tier. On top of the Low elements it adds reseller and buyer contact data plus nested
    ''' payment, shipping and billing objects. The nested objects are separate notifiers, so editing
    ''' one of their properties does not raise PropertyChanged on this order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders"), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(OrderResponseDetailHigh)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(OrderResponseDetailComplete))> _
    Public Class OrderResponseDetailMedium
        Inherits OrderResponseDetailLow

        Private resellerIDField As String

        Private buyerEmailAddressField As String

        ''' <summary>
        ''' Boolean defaults to False, so an order whose XML omits the element is read as not opted
        ''' in.
        ''' </summary>
        Private emailOptInField As Boolean

        ''' <summary>
        ''' Typed as the Response subclass of PaymentInfo, which adds no members. The type
        ''' distinguishes response payments from PaymentInfoUpdateSubmit.
        ''' </summary>
        Private paymentInfoField As PaymentInfoResponse

        ''' <summary>
        ''' ShippingInfo is abstract, so this field is typed as the concrete ShippingInfoResponse,
        ''' and the serializer can build it without an xsi:type hint.
        ''' </summary>
        Private shippingInfoField As ShippingInfoResponse

        Private billingInfoField As BillingInfo

        Private flagDescriptionField As String

        ''' <summary>
        ''' Order restarts at 0 here, but these elements still follow every element of
        ''' OrderResponseItem and then OrderStatus from the Low tier.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property ResellerID() As String
            Get
                Return Me.resellerIDField
            End Get
            Set(ByVal value As String)
                Me.resellerIDField = value
                Me.RaisePropertyChanged("ResellerID")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property BuyerEmailAddress() As String
            Get
                Return Me.buyerEmailAddressField
            End Get
            Set(ByVal value As String)
                Me.buyerEmailAddressField = value
                Me.RaisePropertyChanged("BuyerEmailAddress")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property EmailOptIn() As Boolean
            Get
                Return Me.emailOptInField
            End Get
            Set(ByVal value As Boolean)
                Me.emailOptInField = value
                Me.RaisePropertyChanged("EmailOptIn")
            End Set
        End Property

        ''' <summary>
        ''' No IsNullable, so a Nothing value omits the PaymentInfo element entirely rather than
        ''' writing a nil marker.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property PaymentInfo() As PaymentInfoResponse
            Get
                Return Me.paymentInfoField
            End Get
            Set(ByVal value As PaymentInfoResponse)
                Me.paymentInfoField = value
                Me.RaisePropertyChanged("PaymentInfo")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
        Public Property ShippingInfo() As ShippingInfoResponse
            Get
                Return Me.shippingInfoField
            End Get
            Set(ByVal value As ShippingInfoResponse)
                ' Swapping in a new object raises the event. Changes made inside the existing
                ' object do not.
                Me.shippingInfoField = value
                Me.RaisePropertyChanged("ShippingInfo")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)> _
        Public Property BillingInfo() As BillingInfo
            Get
                Return Me.billingInfoField
            End Get
            Set(ByVal value As BillingInfo)
                Me.billingInfoField = value
                Me.RaisePropertyChanged("BillingInfo")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)> _
        Public Property FlagDescription() As String
            Get
                Return Me.flagDescriptionField
            End Get
            Set(ByVal value As String)
                Me.flagDescriptionField = value
                Me.RaisePropertyChanged("FlagDescription")
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Adds no members. It exists as a separate XML type, so responses and update submissions carry
    ''' different type names over the same five PaymentInfo elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")> _
    Public Class PaymentInfoResponse
        Inherits PaymentInfo
    End Class

    ''' <summary>
    ''' Root of the payment detail types, holding five strings in fixed order. The XmlInclude list
    ''' lets a value declared as PaymentInfo arrive as either subclass through xsi:type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders"), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(PaymentInfoResponse)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(PaymentInfoUpdateSubmit))> _
    Public Class PaymentInfo
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Free string rather than an enum, so unknown payment types are kept instead of failing
        ''' deserialization.
        ''' </summary>
        Private paymentTypeField As String

        ''' <summary>
        ''' Kept as a string so leading zeros survive. For example, "0042" stays four characters,
        ''' where an Integer would turn it into 42.
        ''' </summary>
        Private creditCardLast4Field As String

        Private payPalIDField As String

        Private merchantReferenceNumberField As String

        Private paymentTransactionIDField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property PaymentType() As String
            Get
                Return Me.paymentTypeField
            End Get
            Set(ByVal value As String)
                Me.paymentTypeField = value
                Me.RaisePropertyChanged("PaymentType")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property CreditCardLast4() As String
            Get
                Return Me.creditCardLast4Field
            End Get
            Set(ByVal value As String)
                Me.creditCardLast4Field = value
                Me.RaisePropertyChanged("CreditCardLast4")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property PayPalID() As String
            Get
                Return Me.payPalIDField
            End Get
            Set(ByVal value As String)
                Me.payPalIDField = value
                Me.RaisePropertyChanged("PayPalID")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property MerchantReferenceNumber() As String
            Get
                Return Me.merchantReferenceNumberField
            End Get
            Set(ByVal value As String)
                Me.merchantReferenceNumberField = value
                Me.RaisePropertyChanged("MerchantReferenceNumber")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
        Public Property PaymentTransactionID() As String
            Get
                Return Me.paymentTransactionIDField
            End Get
            Set(ByVal value As String)
                Me.paymentTransactionIDField = value
                Me.RaisePropertyChanged("PaymentTransactionID")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Own copy of the null-safe raise. PaymentInfoResponse and PaymentInfoUpdateSubmit inherit
        ''' it along with the event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Same members as PaymentInfoResponse under a different XML type name. It is the variant meant
    ''' for outgoing updates.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")> _
    Public Class PaymentInfoUpdateSubmit
        Inherits PaymentInfo
    End Class

    ''' <summary>
    ''' Concrete, member-less subclass that lets the abstract ShippingInfo be instantiated when a
    ''' response is deserialized.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")> _
    Public Class ShippingInfoResponse
        Inherits ShippingInfo
    End Class

    ''' <summary>
    ''' Abstract shipping block built on ContactComplete. The inherited contact elements are written
    ''' first, then the shipment list, instructions and the two optional dates. Change notifications
    ''' go through the inherited event, as this class declares none.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders"), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ShippingInfoResponse)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ShippingInfoSubmit))> _
    Public MustInherit Class ShippingInfo
        Inherits ContactComplete

        ''' <summary>
        ''' Array of Shipment records. Nothing and an empty array are different states: only the
        ''' empty array writes its wrapper element.
        ''' </summary>
        Private shipmentListField() As Shipment

        Private shippingInstructionsField As String

        Private estimatedShipDateField As System.Nullable(Of Date)

        Private deliveryDateField As System.Nullable(Of Date)

        ''' <summary>
        ''' XmlArray writes one ShipmentList wrapper element holding a child element per Shipment,
        ''' rather than repeating Shipment elements directly under the shipping block.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=0)> _
        Public Property ShipmentList() As Shipment()
            Get
                Return Me.shipmentListField
            End Get
            Set(ByVal value As Shipment())
                Me.shipmentListField = value
                ' Raised only when the whole array reference is replaced. Editing an element of
                ' the existing array in place sends no notification.
                Me.RaisePropertyChanged("ShipmentList")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property ShippingInstructions() As String
            Get
                Return Me.shippingInstructionsField
            End Get
            Set(ByVal value As String)
                Me.shippingInstructionsField = value
                Me.RaisePropertyChanged("ShippingInstructions")
            End Set
        End Property

        ''' <summary>
        ''' Nullable with IsNullable:=True, so an unknown estimate travels as an explicit nil
        ''' element and reads back as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=2)> _
        Public Property EstimatedShipDate() As System.Nullable(Of Date)
            Get
                Return Me.estimatedShipDateField
            End Get
            Set(ByVal value As System.Nullable(Of Date))
                Me.estimatedShipDateField = value
                Me.RaisePropertyChanged("EstimatedShipDate")
            End Set
        End Property

        ''' <summary>
        ''' Same nil handling as EstimatedShipDate. This is the last element, after all inherited
        ''' contact fields and the shipment data.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=3)> _
        Public Property DeliveryDate() As System.Nullable(Of Date)
            Get
                Return Me.deliveryDateField
            End Get
            Set(ByVal value As System.Nullable(Of Date))
                Me.deliveryDateField = value
                Me.RaisePropertyChanged("DeliveryDate")
            End Set
        End Property
    End Class

End Namespace
