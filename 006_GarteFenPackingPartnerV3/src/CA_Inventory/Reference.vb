' Defines the XML message shapes exchanged with the inventory web service. They cover a per-SKU
' sync result, an envelope that wraps an array of those results with a call-level status and
' message, and the submit-side records for an item's images, distribution-center stock and
' shipping rates. Each class keeps its values in private fields behind public properties, and
' their XmlElement or XmlArray attributes fix the element order XmlSerializer writes and expects.
' Every setter stores the value and then raises PropertyChanged through the class's own
' RaisePropertyChanged, including assignments the serializer makes while filling an object from a
' reply. DistributionCenterInfoSubmit nests ShippingRateInfo arrays, and the envelope nests
' SynchInventoryItemResponse arrays.
#Region "Imports"

Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.ServiceModel

#End Region

Namespace CA_Inventory
    
    ''' <summary>
    ''' Serializable lets the type pass through runtime serializers besides XmlSerializer.
    ''' DebuggerStepThrough makes the debugger step over these accessors, so a breakpoint must be
    ''' placed inside one explicitly. The XmlType namespace must match the one the service uses, or
    ''' XmlSerializer skips the elements and the properties keep their defaults.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class SynchInventoryItemResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private skuField As String
        
        Private resultField As Boolean
        
        Private errorMessageField As String
        
        ''' <summary>
        ''' Order values 0, 1 and 2 fix the element sequence. Once any member of a class uses Order,
        ''' XmlSerializer requires it on every serialized member, so a property added here needs its
        ''' own Order or building the serializer throws.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Sku() As String
            Get
                Return Me.skuField
            End Get
            Set
                Me.skuField = value
                ' The event is raised after the field is updated, so a handler that reads the
                ' property sees the new value. It fires on every assignment, even when the new
                ' value equals the old one.
                Me.RaisePropertyChanged("Sku")
            End Set
        End Property
        
        ''' <summary>
        ''' Boolean is a value type, so Result is always written. A reply that lacks the element
        ''' leaves it False, which looks the same as an explicit false.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Result() As Boolean
            Get
                Return Me.resultField
            End Get
            Set
                Me.resultField = value
                Me.RaisePropertyChanged("Result")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property ErrorMessage() As String
            Get
                Return Me.errorMessageField
            End Get
            Set
                Me.errorMessageField = value
                Me.RaisePropertyChanged("ErrorMessage")
            End Set
        End Property
        
        ''' <summary>
        ''' VB backs this event with the hidden field PropertyChangedEvent, which
        ''' RaisePropertyChanged reads directly instead of using RaiseEvent.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The delegate is copied to a local first. If another thread removes the last handler
            ' between the check and the call, the invocation still cannot become a
            ' NullReferenceException.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing, and the setter only stores the value.
            If (Not (propertyChanged) Is Nothing) Then
                ' The name passed is the property's literal name. If a property is renamed without
                ' updating its string, listeners keep watching a name that never fires.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Envelope for a sync reply. Status, MessageCode, Message and Data describe the call as a
    ''' whole, while ResultData carries the per-SKU SynchInventoryItemResponse entries.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class APIResultOfArrayOfSynchInventoryItemResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' ResultStatus is an enum-typed value. Being a value type, it is always serialized and
        ''' starts at that type's default until set.
        ''' </summary>
        Private statusField As ResultStatus
        
        Private messageCodeField As Integer
        
        Private messageField As String
        
        Private dataField As String
        
        ''' <summary>
        ''' Stays Nothing until the serializer or a caller assigns an array. Code that loops over
        ''' ResultData should check for Nothing first.
        ''' </summary>
        Private resultDataField() As SynchInventoryItemResponse
        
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
        
        ''' <summary>
        ''' XmlArray writes a wrapper element named ResultData with one child element per entry,
        ''' named after the item type. For example, two results become one ResultData element
        ''' holding two SynchInventoryItemResponse elements. An absent wrapper leaves the property
        ''' Nothing, and an empty wrapper yields a zero-length array.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=4)>  _
        Public Property ResultData() As SynchInventoryItemResponse()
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
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' One image to attach to an item. All three members are strings without IsNullable, so any
    ''' left Nothing is omitted from the XML rather than sent as an empty element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class ImageInfoSubmit
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private placementNameField As String
        
        Private folderNameField As String
        
        Private filenameOrUrlField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property PlacementName() As String
            Get
                Return Me.placementNameField
            End Get
            Set
                Me.placementNameField = value
                Me.RaisePropertyChanged("PlacementName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property FolderName() As String
            Get
                Return Me.folderNameField
            End Get
            Set
                Me.folderNameField = value
                Me.RaisePropertyChanged("FolderName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property FilenameOrUrl() As String
            Get
                Return Me.filenameOrUrlField
            End Get
            Set
                Me.filenameOrUrlField = value
                Me.RaisePropertyChanged("FilenameOrUrl")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Stock and shipping details for one distribution center. The nullable members let a caller
    ''' leave a value out instead of sending a default.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class DistributionCenterInfoSubmit
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private distributionCenterCodeField As String
        
        ''' <summary>
        ''' Nullable so that "no quantity given" stays distinct from a quantity of zero.
        ''' </summary>
        Private quantityField As System.Nullable(Of Integer)
        
        Private quantityUpdateTypeField As String
        
        Private warehouseLocationField As String
        
        Private receivedInInventoryField As System.Nullable(Of Date)
        
        Private shippingRateListField() As ShippingRateInfo
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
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
        ''' IsNullable:=true makes XmlSerializer write Nothing as an element flagged xsi:nil="true"
        ''' instead of omitting it. For example, Quantity = Nothing gives &lt;Quantity
        ''' xsi:nil="true" /&gt;, and Quantity = 5 gives &lt;Quantity&gt;5&lt;/Quantity&gt;.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=1)>  _
        Public Property Quantity() As System.Nullable(Of Integer)
            Get
                Return Me.quantityField
            End Get
            Set
                Me.quantityField = value
                Me.RaisePropertyChanged("Quantity")
            End Set
        End Property
        
        ''' <summary>
        ''' Sent as free text. Nothing here restricts it to values the service accepts, so the
        ''' caller must supply a valid one.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property QuantityUpdateType() As String
            Get
                Return Me.quantityUpdateTypeField
            End Get
            Set
                Me.quantityUpdateTypeField = value
                Me.RaisePropertyChanged("QuantityUpdateType")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property WarehouseLocation() As String
            Get
                Return Me.warehouseLocationField
            End Get
            Set
                Me.warehouseLocationField = value
                Me.RaisePropertyChanged("WarehouseLocation")
            End Set
        End Property
        
        ''' <summary>
        ''' Uses the same nil handling as Quantity. A set value is written in XML date-time form, so
        ''' its DateTime.Kind decides whether a UTC marker or local offset appears in the output.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=4)>  _
        Public Property ReceivedInInventory() As System.Nullable(Of Date)
            Get
                Return Me.receivedInInventoryField
            End Get
            Set
                Me.receivedInInventoryField = value
                Me.RaisePropertyChanged("ReceivedInInventory")
            End Set
        End Property
        
        ''' <summary>
        ''' Wrapped like ResultData, with a ShippingRateList element holding one ShippingRateInfo
        ''' element per entry. Leaving it Nothing omits the wrapper entirely.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=5)>  _
        Public Property ShippingRateList() As ShippingRateInfo()
            Get
                Return Me.shippingRateListField
            End Get
            Set
                Me.shippingRateListField = value
                Me.RaisePropertyChanged("ShippingRateList")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' One shipping rate entry, sent inside DistributionCenterInfoSubmit.ShippingRateList. It names
    ''' a destination zone, carrier and class code, followed by the rates and their attribute
    ''' strings in a fixed element order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class ShippingRateInfo
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private destinationZoneNameField As String
        
        Private carrierCodeField As String
        
        Private classCodeField As String
        
        ''' <summary>
        ''' The four rate fields are nullable decimals serialized with IsNullable. An unset rate
        ''' therefore goes out as an xsi:nil element rather than as 0, so zero and "not given" reach
        ''' the service differently.
        ''' </summary>
        Private firstItemRateField As System.Nullable(Of Decimal)
        
        Private additionalItemRateField As System.Nullable(Of Decimal)
        
        Private firstItemHandlingRateField As System.Nullable(Of Decimal)
        
        Private additionalItemHandlingRateField As System.Nullable(Of Decimal)
        
        ''' <summary>
        ''' Plain Boolean: always serialized, and False if never assigned.
        ''' </summary>
        Private freeShippingIfBuyItNowField As Boolean
        
        Private firstItemRateAttributeField As String
        
        Private firstItemHandlingRateAttributeField As String
        
        Private additionalItemRateAttributeField As String
        
        Private additionalItemHandlingRateAttributeField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property DestinationZoneName() As String
            Get
                Return Me.destinationZoneNameField
            End Get
            Set
                Me.destinationZoneNameField = value
                Me.RaisePropertyChanged("DestinationZoneName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property CarrierCode() As String
            Get
                Return Me.carrierCodeField
            End Get
            Set
                Me.carrierCodeField = value
                Me.RaisePropertyChanged("CarrierCode")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' Decimal values are written with invariant formatting regardless of the machine's
        ''' culture. For example, 4.5 is sent as 4.5 even where the local decimal separator is a
        ''' comma.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=3)>  _
        Public Property FirstItemRate() As System.Nullable(Of Decimal)
            Get
                Return Me.firstItemRateField
            End Get
            Set
                Me.firstItemRateField = value
                Me.RaisePropertyChanged("FirstItemRate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=4)>  _
        Public Property AdditionalItemRate() As System.Nullable(Of Decimal)
            Get
                Return Me.additionalItemRateField
            End Get
            Set
                Me.additionalItemRateField = value
                Me.RaisePropertyChanged("AdditionalItemRate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=5)>  _
        Public Property FirstItemHandlingRate() As System.Nullable(Of Decimal)
            Get
                Return Me.firstItemHandlingRateField
            End Get
            Set
                Me.firstItemHandlingRateField = value
                Me.RaisePropertyChanged("FirstItemHandlingRate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=6)>  _
        Public Property AdditionalItemHandlingRate() As System.Nullable(Of Decimal)
            Get
                Return Me.additionalItemHandlingRateField
            End Get
            Set
                Me.additionalItemHandlingRateField = value
                Me.RaisePropertyChanged("AdditionalItemHandlingRate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property FreeShippingIfBuyItNow() As Boolean
            Get
                Return Me.freeShippingIfBuyItNowField
            End Get
            Set
                Me.freeShippingIfBuyItNowField = value
                Me.RaisePropertyChanged("FreeShippingIfBuyItNow")
            End Set
        End Property
        
        ''' <summary>
        ''' The four Attribute strings follow the rates at Orders 8 to 11. A Nothing value omits its
        ''' element rather than sending it empty.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property FirstItemRateAttribute() As String
            Get
                Return Me.firstItemRateAttributeField
            End Get
            Set
                Me.firstItemRateAttributeField = value
                Me.RaisePropertyChanged("FirstItemRateAttribute")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property FirstItemHandlingRateAttribute() As String
            Get
                Return Me.firstItemHandlingRateAttributeField
            End Get
            Set
                Me.firstItemHandlingRateAttributeField = value
                Me.RaisePropertyChanged("FirstItemHandlingRateAttribute")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property AdditionalItemRateAttribute() As String
            Get
                Return Me.additionalItemRateAttributeField
            End Get
            Set
                Me.additionalItemRateAttributeField = value
                Me.RaisePropertyChanged("AdditionalItemRateAttribute")
            End Set
        End Property
        
        ''' <summary>
        ''' Last element in the sequence. A member added after it must carry its own Order, or the
        ''' serializer rejects the class.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property AdditionalItemHandlingRateAttribute() As String
            Get
                Return Me.additionalItemHandlingRateAttributeField
            End Get
            Set
                Me.additionalItemHandlingRateAttributeField = value
                Me.RaisePropertyChanged("AdditionalItemHandlingRateAttribute")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same pattern as the other classes: a local copy of the backing delegate, a Nothing
        ''' check, then an invocation with this instance as the sender.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
