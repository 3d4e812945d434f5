' Defines the XML-serializable response objects for a remote shipping web service: shipment
' history per order, lists of carriers and rate quotes. The two APIResultOf envelopes each carry a
' status, a numeric message code, message text, a free-form Data string and a ResultData array. In
' the history result that array nests three levels: each order entry holds its shipments, and each
' shipment holds its line items. None of the classes compute anything. Every property setter
' writes its backing field and then raises PropertyChanged with the property's name, so listeners
' see each assignment. Setters also run while XmlSerializer fills a new object, though no handler
' is attached at that point. The Order value on each property fixes the sequence of child elements
' on the wire.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace CA_Shipping

    ''' <summary>
    ''' Holds one shipment within an order's history: its ship date, the carrier and class codes,
    ''' the tracking number, the distribution center, three separate cost amounts, a seller
    ''' fulfillment ID, its line items, and the fulfillment type and status. Its XmlType namespace
    ''' differs from the one used by the envelope classes below. Child elements are read in this
    ''' type's namespace, so if the string here stops matching what the service sends, those
    ''' elements are skipped and the properties keep their defaults.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/ShippingService")>
    Public Class OrderShipmentResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Date is a value type, so if the element is absent this stays at Date.MinValue. No
        ''' companion Specified flag exists to tell a missing date from a real one.
        ''' </summary>
        Private shipmentDateGMTField As Date

        Private carrierCodeField As String

        Private classCodeField As String

        Private trackingNumberField As String

        Private distributionCenterCodeField As String

        ''' <summary>
        ''' The three costs are stored separately and the class holds no total. Decimal keeps
        ''' base-10 digits exactly, so a caller adding 5.00, 0.40 and 1.00 gets exactly 6.40. A
        ''' missing element reads as 0, the same as a real zero cost.
        ''' </summary>
        Private shipmentCostField As Decimal

        Private shipmentTaxCostField As Decimal

        Private shipmentInsuranceCostField As Decimal

        Private sellerFulfillmentIDField As String

        ''' <summary>
        ''' Stays Nothing when the response has no ShipmentLineItems wrapper, so check for Nothing
        ''' before looping over it.
        ''' </summary>
        Private shipmentLineItemsField() As ShipmentLineItemResponse

        Private fulfillmentTypeField As String

        Private fulfillmentStatusField As String

        ''' <summary>
        ''' The Order values 0 through 11 fix the element sequence for this type. Once any member of
        ''' a type uses Order, XmlSerializer requires an Order on every serialized member. A new
        ''' property therefore needs its own Order, for example 12, or building the serializer for
        ''' this type fails.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property ShipmentDateGMT() As Date
            Get
                Return Me.shipmentDateGMTField
            End Get
            Set
                ' The field is written before the event fires, so a handler that reads
                ' ShipmentDateGMT sees the new value. There is no equality check, so assigning the
                ' same date again still raises the event.
                Me.shipmentDateGMTField = value
                Me.RaisePropertyChanged("ShipmentDateGMT")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property CarrierCode() As String
            Get
                Return Me.carrierCodeField
            End Get
            Set
                Me.carrierCodeField = value
                Me.RaisePropertyChanged("CarrierCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property ClassCode() As String
            Get
                Return Me.classCodeField
            End Get
            Set
                Me.classCodeField = value
                Me.RaisePropertyChanged("ClassCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property TrackingNumber() As String
            Get
                Return Me.trackingNumberField
            End Get
            Set
                Me.trackingNumberField = value
                Me.RaisePropertyChanged("TrackingNumber")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property DistributionCenterCode() As String
            Get
                Return Me.distributionCenterCodeField
            End Get
            Set
                Me.distributionCenterCodeField = value
                Me.RaisePropertyChanged("DistributionCenterCode")
            End Set
        End Property

        ''' <summary>
        ''' Decimal maps to the XML decimal type. Text such as "12.50" keeps its scale, so it reads
        ''' back as 12.50 rather than 12.5.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
        Public Property ShipmentCost() As Decimal
            Get
                Return Me.shipmentCostField
            End Get
            Set
                Me.shipmentCostField = value
                Me.RaisePropertyChanged("ShipmentCost")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>
        Public Property ShipmentTaxCost() As Decimal
            Get
                Return Me.shipmentTaxCostField
            End Get
            Set
                Me.shipmentTaxCostField = value
                Me.RaisePropertyChanged("ShipmentTaxCost")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>
        Public Property ShipmentInsuranceCost() As Decimal
            Get
                Return Me.shipmentInsuranceCostField
            End Get
            Set
                Me.shipmentInsuranceCostField = value
                Me.RaisePropertyChanged("ShipmentInsuranceCost")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>
        Public Property SellerFulfillmentID() As String
            Get
                Return Me.sellerFulfillmentIDField
            End Get
            Set
                Me.sellerFulfillmentIDField = value
                Me.RaisePropertyChanged("SellerFulfillmentID")
            End Set
        End Property

        ''' <summary>
        ''' XmlArray rather than XmlElement, so the items sit inside a single ShipmentLineItems
        ''' wrapper element rather than appearing as repeated siblings. Two items, for example,
        ''' serialize as one wrapper holding two child elements named after the item type.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=9)>
        Public Property ShipmentLineItems() As ShipmentLineItemResponse()
            Get
                Return Me.shipmentLineItemsField
            End Get
            Set
                ' Only replacing the whole array raises PropertyChanged. Changing an element
                ' inside the existing array goes through no setter here and raises nothing.
                Me.shipmentLineItemsField = value
                Me.RaisePropertyChanged("ShipmentLineItems")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>
        Public Property FulfillmentType() As String
            Get
                Return Me.fulfillmentTypeField
            End Get
            Set
                Me.fulfillmentTypeField = value
                Me.RaisePropertyChanged("FulfillmentType")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>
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
        ''' Each setter in this class raises this event, and it is raised nowhere else.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached. When handlers are attached,
            ' they run synchronously on the caller's thread before the setter returns.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Holds the shipping history of one order: its numeric ID, the client's own order identifier,
    ''' an overall shipping status with the time it last changed, and the shipments that make up the
    ''' order. ResultData in the history envelope holds an array of these, and each one points down
    ''' to OrderShipmentResponse.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/ShippingService")>
    Public Class OrderShipmentHistoryResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' An Integer, so a missing OrderID reads as 0. ClientOrderIdentifier carries the client's
        ''' string key beside it.
        ''' </summary>
        Private orderIDField As Integer

        Private clientOrderIdentifierField As String

        Private shippingStatusField As String

        ''' <summary>
        ''' As with the shipment date, an absent element leaves Date.MinValue, which cannot be told
        ''' apart from a sent value.
        ''' </summary>
        Private shippingStatusUpdateDateGMTField As Date

        Private orderShipmentsField() As OrderShipmentResponse

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property OrderID() As Integer
            Get
                Return Me.orderIDField
            End Get
            Set
                Me.orderIDField = value
                Me.RaisePropertyChanged("OrderID")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property ClientOrderIdentifier() As String
            Get
                Return Me.clientOrderIdentifierField
            End Get
            Set
                Me.clientOrderIdentifierField = value
                Me.RaisePropertyChanged("ClientOrderIdentifier")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property ShippingStatus() As String
            Get
                Return Me.shippingStatusField
            End Get
            Set
                Me.shippingStatusField = value
                Me.RaisePropertyChanged("ShippingStatus")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property ShippingStatusUpdateDateGMT() As Date
            Get
                Return Me.shippingStatusUpdateDateGMTField
            End Get
            Set
                Me.shippingStatusUpdateDateGMTField = value
                Me.RaisePropertyChanged("ShippingStatusUpdateDateGMT")
            End Set
        End Property

        ''' <summary>
        ''' An order with three shipments yields a three-element array. If the wrapper element is
        ''' absent, the array stays Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=4)>
        Public Property OrderShipments() As OrderShipmentResponse()
            Get
                Return Me.orderShipmentsField
            End Get
            Set
                Me.orderShipmentsField = value
                Me.RaisePropertyChanged("OrderShipments")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Protected, so subclasses can raise the event for their own properties. The argument must
        ''' be the exact property name, because bindings match on it to refresh the right value.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' The envelope returned for a shipment-history request. Status, MessageCode and Message
    ''' describe the outcome, and ResultData carries the payload. Nothing here checks one against
    ''' the other, so ResultData can be read whatever Status says, and reading Status first is left
    ''' to the caller.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>
    Public Class APIResultOfArrayOfOrderShipmentHistoryResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private statusField As ResultStatus

        ''' <summary>
        ''' An Integer, so a missing element reads as 0, the same as an explicit 0 from the service.
        ''' </summary>
        Private messageCodeField As Integer

        Private messageField As String

        ''' <summary>
        ''' A plain string alongside the typed ResultData array. Nothing in this code parses it.
        ''' </summary>
        Private dataField As String

        Private resultDataField() As OrderShipmentHistoryResponse

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property Status() As ResultStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                Me.RaisePropertyChanged("Status")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property MessageCode() As Integer
            Get
                Return Me.messageCodeField
            End Get
            Set
                Me.messageCodeField = value
                Me.RaisePropertyChanged("MessageCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
                Me.RaisePropertyChanged("Message")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property Data() As String
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
                Me.RaisePropertyChanged("Data")
            End Set
        End Property

        ''' <summary>
        ''' Holds one entry per order. For example, a reply covering two orders gives a two-element
        ''' array, and each entry has its own OrderShipments array.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=4)>
        Public Property ResultData() As OrderShipmentHistoryResponse()
            Get
                Return Me.resultDataField
            End Get
            Set
                Me.resultDataField = value
                Me.RaisePropertyChanged("ResultData")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Holds one carrier and service-class pair, with both numeric IDs and string codes plus
    ''' display names for each. A caller can match on either form. CarrierCode and ClassCode use the
    ''' same property names as on OrderShipmentResponse, but no code here links the two classes.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>
    Public Class ShippingCarrier
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Both ID fields are Integers, so a missing CarrierID or ClassID reads as 0.
        ''' </summary>
        Private carrierIDField As Integer

        Private classIDField As Integer

        Private carrierNameField As String

        Private carrierCodeField As String

        Private classCodeField As String

        Private classNameField As String

        ''' <summary>
        ''' Orders 0 to 5 put the IDs first, then the carrier name and code, then the class code and
        ''' name. This is not the same order as the field declarations above, which place the class
        ''' name last as well but list them differently.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property CarrierID() As Integer
            Get
                Return Me.carrierIDField
            End Get
            Set
                Me.carrierIDField = value
                Me.RaisePropertyChanged("CarrierID")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property ClassID() As Integer
            Get
                Return Me.classIDField
            End Get
            Set
                Me.classIDField = value
                Me.RaisePropertyChanged("ClassID")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property CarrierName() As String
            Get
                Return Me.carrierNameField
            End Get
            Set
                Me.carrierNameField = value
                Me.RaisePropertyChanged("CarrierName")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property CarrierCode() As String
            Get
                Return Me.carrierCodeField
            End Get
            Set
                Me.carrierCodeField = value
                Me.RaisePropertyChanged("CarrierCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property ClassCode() As String
            Get
                Return Me.classCodeField
            End Get
            Set
                Me.classCodeField = value
                Me.RaisePropertyChanged("ClassCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
        Public Property ClassName() As String
            Get
                Return Me.classNameField
            End Get
            Set
                Me.classNameField = value
                Me.RaisePropertyChanged("ClassName")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Has the same envelope shape as APIResultOfArrayOfOrderShipmentHistoryResponse, with
    ''' ResultData typed as ShippingCarrier. The two classes share no base class or interface beyond
    ''' INotifyPropertyChanged, so code that reads Status or Message from both must handle each type
    ''' separately.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>
    Public Class APIResultOfArrayOfShippingCarrier
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Holds the ResultStatus type's default value until a Status element is read.
        ''' </summary>
        Private statusField As ResultStatus

        Private messageCodeField As Integer

        Private messageField As String

        Private dataField As String

        Private resultDataField() As ShippingCarrier

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property Status() As ResultStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                Me.RaisePropertyChanged("Status")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property MessageCode() As Integer
            Get
                Return Me.messageCodeField
            End Get
            Set
                Me.messageCodeField = value
                Me.RaisePropertyChanged("MessageCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
                Me.RaisePropertyChanged("Message")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property Data() As String
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
                Me.RaisePropertyChanged("Data")
            End Set
        End Property

        ''' <summary>
        ''' Holds one entry per carrier and class pair that the service lists. It stays Nothing when
        ''' the wrapper element is absent.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=4)>
        Public Property ResultData() As ShippingCarrier()
            Get
                Return Me.resultDataField
            End Get
            Set
                Me.resultDataField = value
                Me.RaisePropertyChanged("ResultData")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Holds one rate option: a carrier name, a class name and the cost of shipping that way.
    ''' Despite its name it is an ordinary class and is not inherited anywhere shown. It identifies
    ''' the carrier and class only by display name, with no ID or code.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>
    Public Class ShippingItemBase
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private carrierNameField As String

        Private classNameField As String

        ''' <summary>
        ''' A missing ShippingCost reads as 0, which looks the same as a quoted free rate. A rate of
        ''' 7.95 stays exactly 7.95 because the type is Decimal.
        ''' </summary>
        Private shippingCostField As Decimal

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property CarrierName() As String
            Get
                Return Me.carrierNameField
            End Get
            Set
                Me.carrierNameField = value
                Me.RaisePropertyChanged("CarrierName")
            End Set
        End Property

        ''' <summary>
        ''' This is a display name, not the ClassCode string that shipments carry.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property ClassName() As String
            Get
                Return Me.classNameField
            End Get
            Set
                Me.classNameField = value
                Me.RaisePropertyChanged("ClassName")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property ShippingCost() As Decimal
            Get
                Return Me.shippingCostField
            End Get
            Set
                Me.shippingCostField = value
                Me.RaisePropertyChanged("ShippingCost")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' The rate-quote payload, holding only the list of ShippingItemBase options. Unlike the
    ''' APIResultOf envelopes, it has no Status, MessageCode or Message of its own.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>
    Public Class ShippingRateResult
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private shippingDetailListField() As ShippingItemBase

        ''' <summary>
        ''' Options are read from and written inside one ShippingDetailList wrapper. Three quotes,
        ''' for example, become three child elements, and the array stays Nothing when the wrapper
        ''' is absent.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=0)>
        Public Property ShippingDetailList() As ShippingItemBase()
            Get
                Return Me.shippingDetailListField
            End Get
            Set
                ' Assigning a new array raises the event once, however many options it holds.
                Me.shippingDetailListField = value
                Me.RaisePropertyChanged("ShippingDetailList")
            End Set
        End Property

        ''' <summary>
        ''' Only the ShippingDetailList setter raises this event.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Raised synchronously, and with no effect when nothing is subscribed.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

End Namespace
