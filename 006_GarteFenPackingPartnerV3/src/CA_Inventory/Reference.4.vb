' Defines serializable message types that the XmlSerializer converts to and from XML in a fixed
' web-service namespace: two result envelopes, a per-distribution-center inventory record, a
' detail-level flag set and a query criteria object. Each class stores values in private backing
' fields and exposes them through properties whose setters assign the field and then raise
' PropertyChanged, so bound listeners see every change, including those made while the serializer
' fills a new instance during deserialization. The Order values on the XML attributes fix the
' element sequence, and the reader expects that sequence. Nullable members marked IsNullable are
' written as nil elements when empty, and plain Integer members are always written.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace CA_Inventory
    
    ''' <summary>
    ''' XmlType places this type in the service's XML namespace, so element names must match what
    ''' the service sends. DebuggerStepThrough makes the debugger step over these accessors, and
    ''' DesignerCategory("code") keeps design tools from opening the class in a designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class APIResultOfArrayOfDistributionCenterInfoResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The result envelope keeps Status, MessageCode, Message and Data next to the typed
        ''' payload, so a caller can inspect the outcome fields even when ResultData is Nothing.
        ''' </summary>
        Private statusField As ResultStatus
        
        ''' <summary>
        ''' This is a plain Integer, not Nullable, so it reads 0 until it is set and is always
        ''' written to XML. A missing element therefore cannot be told apart from an explicit 0.
        ''' </summary>
        Private messageCodeField As Integer
        
        Private messageField As String
        
        Private dataField As String
        
        ''' <summary>
        ''' The payload array. XmlArray on the property wraps the items in one ResultData container
        ''' element. Its item element names come from the serializer's defaults for the element
        ''' type, because no XmlArrayItem attribute renames them.
        ''' </summary>
        Private resultDataField() As DistributionCenterInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Status() As ResultStatus
            Get
                ' Getters just return the backing field with no copy or validation, so the caller
                ' gets the same instance the serializer stored.
                Return Me.statusField
            End Get
            Set
                ' The field is assigned before the event is raised, so a handler reading Status
                ' inside PropertyChanged sees the new value. Equal values are not filtered, so
                ' setting the same value twice raises the event twice.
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
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
                Me.RaisePropertyChanged("Data")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=4)>  _
        Public Property ResultData() As DistributionCenterInfoResponse()
            Get
                ' Returns the array reference itself. Changing an element in place raises no
                ' PropertyChanged, because only the setter raises the event.
                Return Me.resultDataField
            End Get
            Set
                ' Assigning Nothing is allowed. A Nothing array is left out of the XML entirely
                ' rather than being written as an empty container.
                Me.resultDataField = value
                Me.RaisePropertyChanged("ResultData")
            End Set
        End Property
        
        ''' <summary>
        ''' This single event carries notifications for every property. Listeners tell them apart by
        ''' PropertyName, which holds the property name as a literal string.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so a derived class can raise notifications for its own members. The name
        ''' passed in is not checked, which means a misspelled literal in a setter raises an event
        ''' that no binding will match.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' In Visual Basic, RaiseEvent does nothing when no handler is attached, so a setter
            ' works without any subscribers. It also runs the handlers synchronously on the
            ' caller's thread, before the setter returns.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class DistributionCenterInfoResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Read first (Order 0). A string element that is Nothing is omitted on write, and it stays
        ''' Nothing after reading if the element is absent.
        ''' </summary>
        Private distributionCenterCodeField As String
        
        ''' <summary>
        ''' Nullable Integer with IsNullable=true: HasValue False is written as an element with
        ''' xsi:nil="true", and 5 is written as the element text 5. This lets a quantity that was
        ''' never sent be told apart from a real 0.
        ''' </summary>
        Private availableQuantityField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Follows the same nil-versus-value rule as AvailableQuantity. The three quantity fields
        ''' are independent, and no code here relates one to another.
        ''' </summary>
        Private openAllocatedQuantityField As System.Nullable(Of Integer)
        
        Private openAllocatedPooledQuantityField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Unlike the quantities, this is a plain string without IsNullable, so Nothing leaves the
        ''' element out instead of writing a nil element.
        ''' </summary>
        Private warehouseLocationField As String
        
        ''' <summary>
        ''' Date values are read and written in XML date-time form. When there is no value, a nil
        ''' element is written, following the same IsNullable rule as the quantities.
        ''' </summary>
        Private receivedInInventoryField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' Nested array of ShippingRateInfo, a type that is not shown here. Each record can carry
        ''' its own list, and it is wrapped in a ShippingRateList container when serialized.
        ''' </summary>
        Private shippingRateListField() As ShippingRateInfo
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property DistributionCenterCode() As String
            Get
                ' Getters here, like those in the other classes, only return the backing field.
                ' Any defaulting or interpretation of missing values is left to the caller.
                Return Me.distributionCenterCodeField
            End Get
            Set
                Me.distributionCenterCodeField = value
                Me.RaisePropertyChanged("DistributionCenterCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=1)>  _
        Public Property AvailableQuantity() As System.Nullable(Of Integer)
            Get
                Return Me.availableQuantityField
            End Get
            Set
                ' Assigning Nothing to a Nullable property also raises PropertyChanged. A listener
                ' therefore cannot assume that the new value HasValue.
                Me.availableQuantityField = value
                Me.RaisePropertyChanged("AvailableQuantity")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=2)>  _
        Public Property OpenAllocatedQuantity() As System.Nullable(Of Integer)
            Get
                Return Me.openAllocatedQuantityField
            End Get
            Set
                Me.openAllocatedQuantityField = value
                Me.RaisePropertyChanged("OpenAllocatedQuantity")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=3)>  _
        Public Property OpenAllocatedPooledQuantity() As System.Nullable(Of Integer)
            Get
                Return Me.openAllocatedPooledQuantityField
            End Get
            Set
                Me.openAllocatedPooledQuantityField = value
                Me.RaisePropertyChanged("OpenAllocatedPooledQuantity")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property WarehouseLocation() As String
            Get
                Return Me.warehouseLocationField
            End Get
            Set
                Me.warehouseLocationField = value
                Me.RaisePropertyChanged("WarehouseLocation")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=5)>  _
        Public Property ReceivedInInventory() As System.Nullable(Of Date)
            Get
                Return Me.receivedInInventoryField
            End Get
            Set
                Me.receivedInInventoryField = value
                Me.RaisePropertyChanged("ReceivedInInventory")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=6)>  _
        Public Property ShippingRateList() As ShippingRateInfo()
            Get
                Return Me.shippingRateListField
            End Get
            Set
                Me.shippingRateListField = value
                Me.RaisePropertyChanged("ShippingRateList")
            End Set
        End Property
        
        ''' <summary>
        ''' Each class declares its own event and raiser rather than sharing a base class. A change
        ''' to the notification pattern must therefore be repeated in every class.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Handlers receive this record as the sender. When many records sit in one ResultData
            ' array, a shared handler identifies the source through the sender argument.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class APIResultOfArrayOfString
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This envelope has the same five-field shape as the distribution-center result. Only the
        ''' payload element type differs, so code that reads Status, MessageCode or Message works
        ''' the same way on both.
        ''' </summary>
        Private statusField As ResultStatus
        
        Private messageCodeField As Integer
        
        Private messageField As String
        
        Private dataField As String
        
        ''' <summary>
        ''' String payload. Each entry becomes one item element inside the ResultData container, in
        ''' array order.
        ''' </summary>
        Private resultDataField() As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Status() As ResultStatus
            Get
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
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
                Me.RaisePropertyChanged("Data")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=4)>  _
        Public Property ResultData() As String()
            Get
                ' A returned array with zero length and a Nothing array are different results: the
                ' first means the container element was present but held no items, and the second
                ' means it was absent.
                Return Me.resultDataField
            End Get
            Set
                ' Replacing the array raises one ResultData notification. Edits to individual
                ' strings afterwards raise none.
                Me.resultDataField = value
                Me.RaisePropertyChanged("ResultData")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The same raiser as in the other classes: it creates a new PropertyChangedEventArgs
            ' on each call and holds no state between calls.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class InventoryItemDetailLevel
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Each flag is a Nullable Boolean, so a flag has three states: True, False, or no value.
        ''' No value is written as a nil element rather than being left out or sent as False.
        ''' </summary>
        Private includeQuantityInfoField As System.Nullable(Of Boolean)
        
        Private includePriceInfoField As System.Nullable(Of Boolean)
        
        ''' <summary>
        ''' The three flags are serialized in Order 0 to 2. Nothing in this class requires any of
        ''' them to be set, or ties one to another.
        ''' </summary>
        Private includeClassificationInfoField As System.Nullable(Of Boolean)
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=0)>  _
        Public Property IncludeQuantityInfo() As System.Nullable(Of Boolean)
            Get
                ' Returns the Nullable as stored. Calling .Value when it is empty throws, so
                ' callers should check HasValue or use GetValueOrDefault.
                Return Me.includeQuantityInfoField
            End Get
            Set
                ' As with the other flags, going from no value to False raises a notification, and
                ' setting False again raises another one.
                Me.includeQuantityInfoField = value
                Me.RaisePropertyChanged("IncludeQuantityInfo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=1)>  _
        Public Property IncludePriceInfo() As System.Nullable(Of Boolean)
            Get
                Return Me.includePriceInfoField
            End Get
            Set
                Me.includePriceInfoField = value
                Me.RaisePropertyChanged("IncludePriceInfo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=2)>  _
        Public Property IncludeClassificationInfo() As System.Nullable(Of Boolean)
            Get
                Return Me.includeClassificationInfoField
            End Get
            Set
                Me.includeClassificationInfoField = value
                Me.RaisePropertyChanged("IncludeClassificationInfo")
            End Set
        End Property
        
        ''' <summary>
        ''' A PropertyChanged event that is declared separately in each class and implements
        ''' INotifyPropertyChanged. Nothing links it to the events in the other classes.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class InventoryItemCriteria
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Filter values are free-form strings with no validation in this class. An unset string is
        ''' left out of the XML rather than sent empty.
        ''' </summary>
        Private dateRangeFieldField As String
        
        ''' <summary>
        ''' The start and end of the date range are independent Nullable values. Nothing here checks
        ''' that the start comes before the end, or that either is set when DateRangeField is set.
        ''' </summary>
        Private dateRangeStartGMTField As System.Nullable(Of Date)
        
        Private dateRangeEndGMTField As System.Nullable(Of Date)
        
        Private partialSkuField As String
        
        ''' <summary>
        ''' PartialSku, SkuStartsWith and SkuEndsWith are separate elements in Order 3 to 5. Setting
        ''' more than one sends all of them together, and this class does not resolve or reject the
        ''' combination.
        ''' </summary>
        Private skuStartsWithField As String
        
        Private skuEndsWithField As String
        
        Private classificationNameField As String
        
        Private labelNameField As String
        
        Private quantityCheckFieldField As String
        
        ''' <summary>
        ''' The quantity check is spread over three elements: a field name, a type string and a
        ''' nullable value. The class does not require them to be set together.
        ''' </summary>
        Private quantityCheckTypeField As String
        
        ''' <summary>
        ''' A nullable value written as a nil element when empty, so leaving it unset still puts a
        ''' QuantityCheckValue element into the request.
        ''' </summary>
        Private quantityCheckValueField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Plain Integer, so it starts at 0 and is always serialized. A criteria object built with
        ''' New and sent unchanged carries PageNumber 0 and PageSize 0.
        ''' </summary>
        Private pageNumberField As Integer
        
        ''' <summary>
        ''' Same rule as PageNumber: the value is not range-checked here, and negative numbers are
        ''' written exactly as given.
        ''' </summary>
        Private pageSizeField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property DateRangeField() As String
            Get
                ' DateRangeField is the property name, and it gets its own backing field with a
                ' doubled Field suffix, so the property and its storage stay distinct.
                Return Me.dateRangeFieldField
            End Get
            Set
                Me.dateRangeFieldField = value
                Me.RaisePropertyChanged("DateRangeField")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=1)>  _
        Public Property DateRangeStartGMT() As System.Nullable(Of Date)
            Get
                Return Me.dateRangeStartGMTField
            End Get
            Set
                Me.dateRangeStartGMTField = value
                Me.RaisePropertyChanged("DateRangeStartGMT")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=2)>  _
        Public Property DateRangeEndGMT() As System.Nullable(Of Date)
            Get
                Return Me.dateRangeEndGMTField
            End Get
            Set
                Me.dateRangeEndGMTField = value
                Me.RaisePropertyChanged("DateRangeEndGMT")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property PartialSku() As String
            Get
                Return Me.partialSkuField
            End Get
            Set
                Me.partialSkuField = value
                Me.RaisePropertyChanged("PartialSku")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property SkuStartsWith() As String
            Get
                Return Me.skuStartsWithField
            End Get
            Set
                Me.skuStartsWithField = value
                Me.RaisePropertyChanged("SkuStartsWith")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property SkuEndsWith() As String
            Get
                Return Me.skuEndsWithField
            End Get
            Set
                Me.skuEndsWithField = value
                Me.RaisePropertyChanged("SkuEndsWith")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property ClassificationName() As String
            Get
                Return Me.classificationNameField
            End Get
            Set
                Me.classificationNameField = value
                Me.RaisePropertyChanged("ClassificationName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property LabelName() As String
            Get
                Return Me.labelNameField
            End Get
            Set
                Me.labelNameField = value
                Me.RaisePropertyChanged("LabelName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property QuantityCheckField() As String
            Get
                Return Me.quantityCheckFieldField
            End Get
            Set
                Me.quantityCheckFieldField = value
                Me.RaisePropertyChanged("QuantityCheckField")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property QuantityCheckType() As String
            Get
                Return Me.quantityCheckTypeField
            End Get
            Set
                Me.quantityCheckTypeField = value
                Me.RaisePropertyChanged("QuantityCheckType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=10)>  _
        Public Property QuantityCheckValue() As System.Nullable(Of Integer)
            Get
                Return Me.quantityCheckValueField
            End Get
            Set
                Me.quantityCheckValueField = value
                Me.RaisePropertyChanged("QuantityCheckValue")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property PageNumber() As Integer
            Get
                ' Paging values are read back as they were set. The class keeps no state between
                ' pages, so the caller must raise PageNumber itself to move through the results.
                Return Me.pageNumberField
            End Get
            Set
                ' The page number is written in Order 11, after every filter element, because the
                ' serializer emits elements in ascending Order.
                Me.pageNumberField = value
                Me.RaisePropertyChanged("PageNumber")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property PageSize() As Integer
            Get
                Return Me.pageSizeField
            End Get
            Set
                ' The last element written (Order 12). Setting the page size raises PageSize, but
                ' nothing resets PageNumber when the size changes.
                Me.pageSizeField = value
                Me.RaisePropertyChanged("PageSize")
            End Set
        End Property
        
        ''' <summary>
        ''' The same notification contract as the other classes: one event per class, raised from
        ''' every setter.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The sender is the criteria object itself, so a handler can rebuild or resend the
            ' request from the updated instance.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
