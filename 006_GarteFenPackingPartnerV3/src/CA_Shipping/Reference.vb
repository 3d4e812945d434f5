' Defines the XML-serializable message types for a shipping web service: result envelopes that
' pair a status, a numeric message code and text with either a string payload or an array of
' per-shipment replies, plus the shipment descriptions these replies refer to. An OrderShipment
' names an order and carries a FullShipmentContents or a PartialShipmentContents, and the partial
' form adds a list of LineItem entries giving SKU and quantity. Every class follows one pattern: a
' private backing field per property, a setter that stores the value and then raises
' PropertyChanged under the property's own name, and a protected RaisePropertyChanged helper.
' XmlSerializer reads and writes these objects through their public properties, and the Order
' values fix the sequence of child elements.
Option Strict On
Option Explicit On


Namespace CA_Shipping
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Partial Public Class APIResultOfString
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing store for Status. Deserialization assigns it through the property setter, so
        ''' reading a reply also runs RaisePropertyChanged. On a freshly created object no handler
        ''' is attached yet, so nothing observes those calls.
        ''' </summary>
        Private statusField As ResultStatus
        
        ''' <summary>
        ''' A plain Integer rather than a nullable one. A reply that omits MessageCode leaves this
        ''' at 0, so a caller cannot tell a missing code from a real code of zero.
        ''' </summary>
        Private messageCodeField As Integer
        
        Private messageField As String
        
        ''' <summary>
        ''' Data is a string in both envelope types. ResultData is the member whose type differs: a
        ''' string here and a ShipmentResponse array in APIResultOfArrayOfShipmentResponse.
        ''' </summary>
        Private dataField As String
        
        Private resultDataField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Status() As ResultStatus
            Get
                ' The getter returns the field with no work of its own, so reads never raise
                ' events and never fail.
                Return Me.statusField
            End Get
            Set
                ' The field is written before the event fires, so handlers that read Status back
                ' see the new value. There is no equality check, so assigning the same value again
                ' still raises PropertyChanged.
                Me.statusField = value
                ' The literal must match the property name exactly. A misspelling still compiles,
                ' but listeners filtering on "Status" would never refresh.
                Me.RaisePropertyChanged("Status")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property MessageCode() As Integer
            Get
                ' Order 1 puts MessageCode second, so an envelope serializes as Status,
                ' MessageCode, Message, Data, ResultData. Once any member carries an Order,
                ' XmlSerializer requires one on every serialized member, so a new property needs
                ' its own unused number.
                Return Me.messageCodeField
            End Get
            Set
                Me.messageCodeField = value
                Me.RaisePropertyChanged("MessageCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set
                ' Strings are stored as given. Nothing is allowed and, lacking IsNullable, a
                ' Nothing Message is left out of the XML entirely instead of being written as an
                ' empty element.
                Me.messageField = value
                Me.RaisePropertyChanged("Message")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Data() As String
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
                Me.RaisePropertyChanged("Data")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property ResultData() As String
            Get
                Return Me.resultDataField
            End Get
            Set
                ' Replacing ResultData raises one notification carrying the name "ResultData".
                ' Listeners receive the name only, not the old or new value.
                Me.resultDataField = value
                Me.RaisePropertyChanged("ResultData")
            End Set
        End Property
        
        ''' <summary>
        ''' Declaring the event gives VB an implicit backing delegate field named
        ''' PropertyChangedEvent. RaisePropertyChanged reads that field directly instead of using
        ''' RaiseEvent.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so another part of this partial class or a subclass can raise notifications
        ''' too. The name passed in is not checked against the real properties.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate into a local before the test means that if a handler is removed
            ' on another thread between the test and the call, the call cannot turn into a null
            ' dereference.
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing and the method returns without
            ' allocating anything.
            If (Not (propertyChangedHandler) Is Nothing) Then
                ' Handlers run synchronously on the setter's thread. A handler that throws
                ' propagates out of the setter after the field has already been changed.
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/ShippingService")>  _
    Partial Public Class ShipmentResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Success defaults to False. A reply that lacks the Success element therefore reads as a
        ''' failure instead of raising a deserialization error.
        ''' </summary>
        Private successField As Boolean
        
        ''' <summary>
        ''' Free-form text paired with Success. Nothing here ties its content to the Boolean, so a
        ''' successful reply may still carry a message.
        ''' </summary>
        Private messageField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Success() As Boolean
            Get
                ' Getter with no side effects; checking Success repeatedly is cheap.
                Return Me.successField
            End Get
            Set
                ' Assigning False over False still fires PropertyChanged, because setters never
                ' compare old and new values.
                Me.successField = value
                ' The name passed must stay "Success" for any name-based listener to match this
                ' property.
                Me.RaisePropertyChanged("Success")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
                Me.RaisePropertyChanged("Message")
            End Set
        End Property
        
        ''' <summary>
        ''' Each ShipmentResponse has its own event, so listeners attach per item, not per envelope.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same local-copy pattern as the other classes: the delegate is read once so the null
            ' test and the call see the same value.
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                ' A new event-args object is created for each notification, even when several
                ' properties change in a row.
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Partial Public Class APIResultOfArrayOfShipmentResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Status, MessageCode, Message and Data repeat the string envelope field for field. Only
        ''' ResultData differs, so code reading the common fields can treat both envelope types
        ''' alike.
        ''' </summary>
        Private statusField As ResultStatus
        
        Private messageCodeField As Integer
        
        Private messageField As String
        
        Private dataField As String
        
        ''' <summary>
        ''' The array may be Nothing or empty, and these serialize differently. Nothing omits the
        ''' ResultData element; an empty array writes an empty ResultData element. After reading, a
        ''' caller should test for Nothing before taking Length.
        ''' </summary>
        Private resultDataField() As ShipmentResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Status() As ResultStatus
            Get
                ' Status is returned as stored. Its meaning is left to the caller, and this class
                ' derives nothing from it.
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                Me.RaisePropertyChanged("Status")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property MessageCode() As Integer
            Get
                Return Me.messageCodeField
            End Get
            Set
                ' An Integer assignment cannot fail, so the notification on the next line always
                ' follows.
                Me.messageCodeField = value
                Me.RaisePropertyChanged("MessageCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
                Me.RaisePropertyChanged("Message")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Data() As String
            Get
                ' Data keeps the string type even though ResultData holds structured items.
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
                Me.RaisePropertyChanged("Data")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=4)>  _
        Public Property ResultData() As ShipmentResponse()
            Get
                ' The getter hands out the array itself. Changing an element in it alters this
                ' envelope's contents without raising any PropertyChanged.
                Return Me.resultDataField
            End Get
            Set
                ' Only replacing the whole array notifies listeners. Edits to the ShipmentResponse
                ' objects inside raise events on those items, not here.
                Me.resultDataField = value
                ' Under XmlArrayAttribute the items are wrapped: two responses serialize as one
                ' ResultData element holding two ShipmentResponse children, each with Success then
                ' Message.
                Me.RaisePropertyChanged("ResultData")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                ' Listeners receive this envelope as sender, not the array or an item in it.
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Partial Public Class FullShipmentContents
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' A Nullable Date, so the ship date can be left unknown. With IsNullable true, Nothing is
        ''' written as an element marked xsi:nil instead of being omitted, so the receiver sees an
        ''' explicit empty date.
        ''' </summary>
        Private dateShippedGMTField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' The four string codes and identifiers carry no IsNullable flag. Any of them left as
        ''' Nothing simply vanishes from the output rather than appearing as nil.
        ''' </summary>
        Private carrierCodeField As String
        
        Private classCodeField As String
        
        Private trackingNumberField As String
        
        Private sellerFulfillmentIDField As String
        
        ''' <summary>
        ''' Currency amounts use Nullable Decimal: Decimal keeps values such as 12.5 exact, and the
        ''' Nullable wrapper allows none at all. Nothing writes ShipmentCost with xsi:nil="true",
        ''' while 12.5 writes the digits 12.5 as element text.
        ''' </summary>
        Private shipmentCostField As System.Nullable(Of Decimal)
        
        ''' <summary>
        ''' Tax cost is kept apart from ShipmentCost; no member of this class adds the costs
        ''' together or checks them against each other.
        ''' </summary>
        Private shipmentTaxCostField As System.Nullable(Of Decimal)
        
        ''' <summary>
        ''' Same nil handling as the other costs. HasValue is False after reading a nil element, so
        ''' callers must check it before using Value.
        ''' </summary>
        Private insuranceCostField As System.Nullable(Of Decimal)
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=0)>  _
        Public Property DateShippedGMT() As System.Nullable(Of Date)
            Get
                ' Returns the Nullable as is. Reading Value on it without checking HasValue throws
                ' when no date was set.
                Return Me.dateShippedGMTField
            End Get
            Set
                ' A Date with any Kind is accepted; the setter does no conversion despite the GMT
                ' in the name.
                Me.dateShippedGMTField = value
                Me.RaisePropertyChanged("DateShippedGMT")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property CarrierCode() As String
            Get
                ' Codes are returned exactly as stored, with no trimming or case folding.
                Return Me.carrierCodeField
            End Get
            Set
                Me.carrierCodeField = value
                Me.RaisePropertyChanged("CarrierCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property ClassCode() As String
            Get
                Return Me.classCodeField
            End Get
            Set
                Me.classCodeField = value
                Me.RaisePropertyChanged("ClassCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property TrackingNumber() As String
            Get
                Return Me.trackingNumberField
            End Get
            Set
                ' TrackingNumber has no format check; any string, including an empty one, is
                ' stored and sent.
                Me.trackingNumberField = value
                Me.RaisePropertyChanged("TrackingNumber")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property SellerFulfillmentID() As String
            Get
                Return Me.sellerFulfillmentIDField
            End Get
            Set
                Me.sellerFulfillmentIDField = value
                Me.RaisePropertyChanged("SellerFulfillmentID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=5)>  _
        Public Property ShipmentCost() As System.Nullable(Of Decimal)
            Get
                ' The getter passes back the Nullable, preserving the difference between zero cost
                ' and no cost.
                Return Me.shipmentCostField
            End Get
            Set
                ' Negative amounts are accepted; this class places no range on any cost.
                Me.shipmentCostField = value
                Me.RaisePropertyChanged("ShipmentCost")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=6)>  _
        Public Property ShipmentTaxCost() As System.Nullable(Of Decimal)
            Get
                Return Me.shipmentTaxCostField
            End Get
            Set
                Me.shipmentTaxCostField = value
                Me.RaisePropertyChanged("ShipmentTaxCost")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=7)>  _
        Public Property InsuranceCost() As System.Nullable(Of Decimal)
            Get
                Return Me.insuranceCostField
            End Get
            Set
                Me.insuranceCostField = value
                ' The name raised matches the property, keeping InsuranceCost observable like its
                ' siblings.
                Me.RaisePropertyChanged("InsuranceCost")
            End Set
        End Property
        
        ''' <summary>
        ''' Same implicit-delegate event as the other types, declared separately for each class.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                ' Sender is the shipment contents object, so a listener shared across shipments
                ' can tell which one changed.
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Partial Public Class LineItem
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' SKU is stored verbatim. Nothing is left out of the XML because the element is not marked
        ''' nullable.
        ''' </summary>
        Private sKUField As String
        
        ''' <summary>
        ''' Quantity has no range check: zero or negative counts are stored and serialized as given,
        ''' and a missing Quantity element reads as 0.
        ''' </summary>
        Private quantityField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property SKU() As String
            Get
                ' Getter returns the SKU reference with no copy or validation.
                Return Me.sKUField
            End Get
            Set
                Me.sKUField = value
                Me.RaisePropertyChanged("SKU")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Quantity() As Integer
            Get
                Return Me.quantityField
            End Get
            Set
                ' Setting Quantity on an item that sits inside an array raises the event here
                ' only; the owning PartialShipmentContents is not told.
                Me.quantityField = value
                Me.RaisePropertyChanged("Quantity")
            End Set
        End Property
        
        ''' <summary>
        ''' Each LineItem raises its own change events independently of the shipment that holds it.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                ' The argument names which of the two properties changed, SKU or Quantity.
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Partial Public Class PartialShipmentContents
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' XmlElementAttribute, not XmlArrayAttribute, is used here, so there is no wrapper. Two
        ''' items become two sibling LineItemList elements directly inside the shipment, each
        ''' holding SKU then Quantity. Reordering or renaming changes that wire shape.
        ''' </summary>
        Private lineItemListField() As LineItem
        
        ''' <summary>
        ''' From Order 1 onward the fields follow FullShipmentContents one for one, each shifted up
        ''' by one Order slot because LineItemList takes slot 0.
        ''' </summary>
        Private dateShippedGMTField As System.Nullable(Of Date)
        
        Private carrierCodeField As String
        
        Private classCodeField As String
        
        Private trackingNumberField As String
        
        Private sellerFulfillmentIDField As String
        
        Private shipmentCostField As System.Nullable(Of Decimal)
        
        Private shipmentTaxCostField As System.Nullable(Of Decimal)
        
        Private insuranceCostField As System.Nullable(Of Decimal)
        
        ''' <summary>
        ''' Free text with no check; the class does not tie FulfillmentType to any set of allowed
        ''' values.
        ''' </summary>
        Private fulfillmentTypeField As String
        
        ''' <summary>
        ''' FulfillmentStatus is independent of FulfillmentType; nothing here enforces any pairing
        ''' between them.
        ''' </summary>
        Private fulfillmentStatusField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("LineItemList", IsNullable:=true, Order:=0)>  _
        Public Property LineItemList() As LineItem()
            Get
                ' Returns the live array, so changes to its items bypass this object's
                ' notifications.
                Return Me.lineItemListField
            End Get
            Set
                ' Only replacing the whole list raises an event; resizing means assigning a new
                ' array.
                Me.lineItemListField = value
                Me.RaisePropertyChanged("LineItemList")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=1)>  _
        Public Property DateShippedGMT() As System.Nullable(Of Date)
            Get
                ' Callers should test HasValue first, as in FullShipmentContents.
                Return Me.dateShippedGMTField
            End Get
            Set
                Me.dateShippedGMTField = value
                Me.RaisePropertyChanged("DateShippedGMT")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property CarrierCode() As String
            Get
                Return Me.carrierCodeField
            End Get
            Set
                Me.carrierCodeField = value
                Me.RaisePropertyChanged("CarrierCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property ClassCode() As String
            Get
                Return Me.classCodeField
            End Get
            Set
                Me.classCodeField = value
                Me.RaisePropertyChanged("ClassCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property TrackingNumber() As String
            Get
                Return Me.trackingNumberField
            End Get
            Set
                Me.trackingNumberField = value
                Me.RaisePropertyChanged("TrackingNumber")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property SellerFulfillmentID() As String
            Get
                Return Me.sellerFulfillmentIDField
            End Get
            Set
                Me.sellerFulfillmentIDField = value
                ' The ID string is passed through untouched and sent only if it is not Nothing.
                Me.RaisePropertyChanged("SellerFulfillmentID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=6)>  _
        Public Property ShipmentCost() As System.Nullable(Of Decimal)
            Get
                Return Me.shipmentCostField
            End Get
            Set
                Me.shipmentCostField = value
                Me.RaisePropertyChanged("ShipmentCost")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=7)>  _
        Public Property ShipmentTaxCost() As System.Nullable(Of Decimal)
            Get
                Return Me.shipmentTaxCostField
            End Get
            Set
                Me.shipmentTaxCostField = value
                Me.RaisePropertyChanged("ShipmentTaxCost")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=8)>  _
        Public Property InsuranceCost() As System.Nullable(Of Decimal)
            Get
                Return Me.insuranceCostField
            End Get
            Set
                Me.insuranceCostField = value
                ' The notification carries the name only; listeners read InsuranceCost back to get
                ' the new amount.
                Me.RaisePropertyChanged("InsuranceCost")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property FulfillmentType() As String
            Get
                Return Me.fulfillmentTypeField
            End Get
            Set
                ' Assigning the same FulfillmentType again still raises an event.
                Me.fulfillmentTypeField = value
                Me.RaisePropertyChanged("FulfillmentType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property FulfillmentStatus() As String
            Get
                Return Me.fulfillmentStatusField
            End Get
            Set
                Me.fulfillmentStatusField = value
                Me.RaisePropertyChanged("FulfillmentStatus")
            End Set
        End Property
        
        ''' <summary>
        ''' Event declared for this class alone; changes in LineItem objects do not surface through
        ''' it.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                ' Handlers run before the setter returns, so a slow handler slows every
                ' assignment, including those made while XML is being read.
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Partial Public Class OrderShipment
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' A Nullable Integer with IsNullable, so an order sent without a numeric ID shows up as a
        ''' nil OrderID element instead of a misleading 0.
        ''' </summary>
        Private orderIDField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' A string identifier alongside OrderID; the code does not require either one to be set.
        ''' </summary>
        Private clientOrderIdentifierField As String
        
        ''' <summary>
        ''' ShipmentType is a plain string. Nothing in this class links it to which content property
        ''' is filled.
        ''' </summary>
        Private shipmentTypeField As String
        
        ''' <summary>
        ''' PartialShipment and FullShipment are independent references. The class allows both, one
        ''' or neither; any that is Nothing is omitted from the XML, and any that is set is
        ''' serialized in Order 3, then 4.
        ''' </summary>
        Private partialShipmentField As PartialShipmentContents
        
        ''' <summary>
        ''' Holds the whole-order form of the shipment data; when both forms are set, the partial
        ''' one is written first.
        ''' </summary>
        Private fullShipmentField As FullShipmentContents
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=0)>  _
        Public Property OrderID() As System.Nullable(Of Integer)
            Get
                ' Returns the Nullable; check HasValue before using Value.
                Return Me.orderIDField
            End Get
            Set
                Me.orderIDField = value
                Me.RaisePropertyChanged("OrderID")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property ShipmentType() As String
            Get
                Return Me.shipmentTypeField
            End Get
            Set
                Me.shipmentTypeField = value
                Me.RaisePropertyChanged("ShipmentType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property PartialShipment() As PartialShipmentContents
            Get
                Return Me.partialShipmentField
            End Get
            Set
                ' Only the reference is stored and notified. Later edits to the contents object
                ' raise events on that object, not on OrderShipment.
                Me.partialShipmentField = value
                Me.RaisePropertyChanged("PartialShipment")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property FullShipment() As FullShipmentContents
            Get
                Return Me.fullShipmentField
            End Get
            Set
                ' Replacing FullShipment raises one event, whatever the state of PartialShipment.
                Me.fullShipmentField = value
                Me.RaisePropertyChanged("FullShipment")
            End Set
        End Property
        
        ''' <summary>
        ''' Listeners here learn of reference swaps and scalar changes on this wrapper only.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                ' Sender is the OrderShipment, letting a shared handler tell which shipment
                ' changed.
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/ShippingService")>  _
    Partial Public Class ShipmentLineItemResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' LineItemID is a non-nullable Integer, so a reply without it reads as 0. This type shares
        ''' the ShipmentResponse XML namespace, not the one used by the envelopes.
        ''' </summary>
        Private lineItemIDField As Integer
        
        ''' <summary>
        ''' SKU repeats LineItem's field, so this reply can be matched to a submitted item by SKU as
        ''' well as by ID.
        ''' </summary>
        Private sKUField As String
        
        ''' <summary>
        ''' Quantity is stored as received, with no check against any earlier request.
        ''' </summary>
        Private quantityField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property LineItemID() As Integer
            Get
                ' Getter returns the stored ID with no lookup.
                Return Me.lineItemIDField
            End Get
            Set
                Me.lineItemIDField = value
                Me.RaisePropertyChanged("LineItemID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property SKU() As String
            Get
                Return Me.sKUField
            End Get
            Set
                ' Like every setter here, it stores and then notifies, with no validation of the
                ' SKU text.
                Me.sKUField = value
                Me.RaisePropertyChanged("SKU")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Quantity() As Integer
            Get
                Return Me.quantityField
            End Get
            Set
                Me.quantityField = value
                ' The name is "Quantity", identical to LineItem's, so listeners must check the
                ' sender's type if they watch both.
                Me.RaisePropertyChanged("Quantity")
            End Set
        End Property
        
        ''' <summary>
        ''' The last of the identical event declarations; each class carries its own so the types
        ''' stay independent.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                ' Invokes the copied delegate; every subscriber runs in subscription order before
                ' control returns to the setter.
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
