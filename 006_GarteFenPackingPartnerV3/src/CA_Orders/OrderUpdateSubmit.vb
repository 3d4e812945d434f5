' Builds the request body for updating one order, identified by OrderID, which XmlSerializer turns
' into elements in the fixed sequence of their Order values. Besides the ID it carries a new
' client order identifier, a flag style and description, and six nested submit objects for notes,
' status, billing, shipping, payment and requested shipping method. Reference-typed properties
' left at Nothing are dropped from the XML, so a caller fills in only the parts it wants to send.
' Each setter also raises PropertyChanged for bound views.
Namespace CA_Orders
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>
Public Class OrderUpdateSubmit
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' OrderID is an Integer, so it is written even if never set, and in that case it goes out as
    ''' 0.
    ''' </summary>
    Private orderIDField As Integer

    Private newClientOrderIdentifierField As String

    ''' <summary>
    ''' Both flag fields are plain strings with no checking here; whatever the caller assigns is
    ''' sent as is, and Nothing leaves the element out.
    ''' </summary>
    Private flagStyleField As String

    Private flagDescriptionField As String

    ''' <summary>
    ''' Each nested submit object below is stored by reference, not copied, so edits made to an
    ''' object after assigning it still show up when this request is serialized.
    ''' </summary>
    Private transactionNotesField As TransactionNoteSubmit

    Private orderStatusUpdateField As OrderStatusUpdateSubmit

    Private billingInfoField As BillingInfoUpdateSubmit

    Private shippingInfoField As ShippingInfoUpdateSubmit

    Private paymentInfoField As PaymentInfoUpdateSubmit

    Private requestedShippingMethodInfoField As ShippingMethodInfoUpdateSubmit

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property OrderID() As Integer
        Get
            Return Me.orderIDField
        End Get
        Set(value As Integer)
            ' Every XmlElement here carries an Order, and XmlSerializer rejects a type where some
            ' elements have one and others lack it, so a new property needs the next Order value,
            ' 10.
            Me.orderIDField = value
            Me.RaisePropertyChanged("OrderID")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
    Public Property NewClientOrderIdentifier() As String
        Get
            Return Me.newClientOrderIdentifierField
        End Get
        Set(value As String)
            Me.newClientOrderIdentifierField = value
            Me.RaisePropertyChanged("NewClientOrderIdentifier")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
    Public Property FlagStyle() As String
        Get
            Return Me.flagStyleField
        End Get
        Set(value As String)
            Me.flagStyleField = value
            Me.RaisePropertyChanged("FlagStyle")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
    Public Property FlagDescription() As String
        Get
            Return Me.flagDescriptionField
        End Get
        Set(value As String)
            Me.flagDescriptionField = value
            Me.RaisePropertyChanged("FlagDescription")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
    Public Property TransactionNotes() As TransactionNoteSubmit
        Get
            Return Me.transactionNotesField
        End Get
        Set(value As TransactionNoteSubmit)
            Me.transactionNotesField = value
            Me.RaisePropertyChanged("TransactionNotes")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
    Public Property OrderStatusUpdate() As OrderStatusUpdateSubmit
        Get
            Return Me.orderStatusUpdateField
        End Get
        Set(value As OrderStatusUpdateSubmit)
            Me.orderStatusUpdateField = value
            Me.RaisePropertyChanged("OrderStatusUpdate")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=6)>
    Public Property BillingInfo() As BillingInfoUpdateSubmit
        Get
            Return Me.billingInfoField
        End Get
        Set(value As BillingInfoUpdateSubmit)
            Me.billingInfoField = value
            Me.RaisePropertyChanged("BillingInfo")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=7)>
    Public Property ShippingInfo() As ShippingInfoUpdateSubmit
        Get
            Return Me.shippingInfoField
        End Get
        Set(value As ShippingInfoUpdateSubmit)
            Me.shippingInfoField = value
            Me.RaisePropertyChanged("ShippingInfo")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=8)>
    Public Property PaymentInfo() As PaymentInfoUpdateSubmit
        Get
            Return Me.paymentInfoField
        End Get
        Set(value As PaymentInfoUpdateSubmit)
            Me.paymentInfoField = value
            Me.RaisePropertyChanged("PaymentInfo")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=9)>
    Public Property RequestedShippingMethodInfo() As ShippingMethodInfoUpdateSubmit
        Get
            Return Me.requestedShippingMethodInfoField
        End Get
        Set(value As ShippingMethodInfoUpdateSubmit)
            ' The setter fires even when the new value equals the old one, since no comparison is
            ' made.
            Me.requestedShippingMethodInfoField = value
            Me.RaisePropertyChanged("RequestedShippingMethodInfo")
        End Set
    End Property


    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' The delegate is copied to a local, so a subscriber leaving between the Nothing test and
        ' the call cannot turn the call into a null invoke.
        Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChangedHandler) Is Nothing) Then
            propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
End Namespace
