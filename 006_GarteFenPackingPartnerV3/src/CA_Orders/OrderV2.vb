' Describes the XML shape of an order: the abstract Order holds the fields shared by every order,
' and OrderSubmit adds shipping details. XmlSerializer reads and writes both classes through their
' public properties, in the numbered Order sequence, and puts OrderSubmit's element after the
' eleven inherited ones. Each setter stores its value and then calls the shared
' RaisePropertyChanged, so listeners hear about every assignment.
Namespace CA_Orders
    
    ''' <summary>
    ''' XmlInclude tells XmlSerializer about OrderSubmit, so an OrderSubmit placed where Order is
    ''' declared is written with an xsi:type attribute and can be read back. Because Order is
    ''' MustInherit, an Order element without that type hint cannot become an object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(OrderSubmit)),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>  _
    Public MustInherit Class Order
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Date is a value type, so an unset order time is written as Date.MinValue rather than
        ''' left out. The written text depends on the value's Kind: Utc adds a trailing Z, Local
        ''' adds an offset and Unspecified adds neither.
        ''' </summary>
        Private orderTimeGMTField As Date
        
        Private clientOrderIdentifierField As String
        
        Private sellerOrderIDField As String
        
        Private orderStatusField As OrderStatus
        
        Private buyerEmailAddressField As String
        
        ''' <summary>
        ''' There is no matching Specified member, so EmailOptIn is always serialized, and it reads
        ''' False when it was never set.
        ''' </summary>
        Private emailOptInField As Boolean
        
        Private resellerIDField As String
        
        Private billingInfoField As BillingInfo
        
        Private paymentInfoField As PaymentInfo
        
        Private shoppingCartField As OrderCart
        
        ''' <summary>
        ''' The property hands out this same array, so changing its items in place raises no
        ''' PropertyChanged; only assigning a new array does.
        ''' </summary>
        Private customValueListField() As CustomValue
        
        ''' <summary>
        ''' Order:=n fixes the element sequence. XmlSerializer rejects a class where some serialized
        ''' members carry Order and others don't, so a new property here needs the next number, 11.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property OrderTimeGMT() As Date
            Get
                Return Me.orderTimeGMTField
            End Get
            Set
                ' The value is stored before the event is raised, so a handler that reads
                ' OrderTimeGMT already sees the new value. Nothing compares old and new values, so
                ' reassigning the same time still raises the event.
                Me.orderTimeGMTField = value
                Me.RaisePropertyChanged("OrderTimeGMT")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property ClientOrderIdentifier() As String
            Get
                Return Me.clientOrderIdentifierField
            End Get
            Set
                Me.clientOrderIdentifierField = value
                Me.RaisePropertyChanged("ClientOrderIdentifier")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property SellerOrderID() As String
            Get
                Return Me.sellerOrderIDField
            End Get
            Set
                Me.sellerOrderIDField = value
                Me.RaisePropertyChanged("SellerOrderID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property OrderStatus() As OrderStatus
            Get
                Return Me.orderStatusField
            End Get
            Set
                Me.orderStatusField = value
                Me.RaisePropertyChanged("OrderStatus")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property BuyerEmailAddress() As String
            Get
                Return Me.buyerEmailAddressField
            End Get
            Set
                Me.buyerEmailAddressField = value
                Me.RaisePropertyChanged("BuyerEmailAddress")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property EmailOptIn() As Boolean
            Get
                Return Me.emailOptInField
            End Get
            Set
                Me.emailOptInField = value
                Me.RaisePropertyChanged("EmailOptIn")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property ResellerID() As String
            Get
                Return Me.resellerIDField
            End Get
            Set
                Me.resellerIDField = value
                Me.RaisePropertyChanged("ResellerID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property BillingInfo() As BillingInfo
            Get
                Return Me.billingInfoField
            End Get
            Set
                Me.billingInfoField = value
                Me.RaisePropertyChanged("BillingInfo")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property PaymentInfo() As PaymentInfo
            Get
                Return Me.paymentInfoField
            End Get
            Set
                Me.paymentInfoField = value
                Me.RaisePropertyChanged("PaymentInfo")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property ShoppingCart() As OrderCart
            Get
                Return Me.shoppingCartField
            End Get
            Set
                Me.shoppingCartField = value
                Me.RaisePropertyChanged("ShoppingCart")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlArray wraps the values in one CustomValueList element with a child for each item. A
        ''' Nothing array leaves the element out, and an empty array writes an empty wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=10)>  _
        Public Property CustomValueList() As CustomValue()
            Get
                Return Me.customValueListField
            End Get
            Set
                Me.customValueListField = value
                Me.RaisePropertyChanged("CustomValueList")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' This is Protected so OrderSubmit can raise the event through it. PropertyChangedEvent is
        ''' the backing field VB creates for the event. It is copied into a local before the Nothing
        ''' test, so a handler removed on another thread between the test and the call cannot cause
        ''' a null dereference.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>  _
    Public Class OrderSubmit
        Inherits Order
        
        Private shippingInfoField As ShippingInfoSubmit
        
        ''' <summary>
        ''' Order:=0 counts within OrderSubmit only. XmlSerializer writes the base class's elements
        ''' first, so ShippingInfo follows CustomValueList.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ShippingInfo() As ShippingInfoSubmit
            Get
                Return Me.shippingInfoField
            End Get
            Set
                ' This goes through the base helper because a derived class cannot raise the base
                ' class's event directly.
                Me.shippingInfoField = value
                Me.RaisePropertyChanged("ShippingInfo")
            End Set
        End Property
    End Class
End Namespace
