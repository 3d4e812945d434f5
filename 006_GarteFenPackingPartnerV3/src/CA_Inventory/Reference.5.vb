' Defines the data classes that the XML serializer maps to and from the inventory web service's
' messages. One class describes a stocked item and one says whether a SKU exists. Four result
' envelopes each wrap a status, a message code, a message text, a free-form data string and a
' typed ResultData payload. Every class keeps its values in private fields behind properties, and
' each setter raises PropertyChanged through the class's own helper, so bound views see every
' assignment, including those the serializer makes while reading a response. The Order values fix
' the element sequence the serializer writes, and the XmlType namespace qualifies every element,
' so both have to match the service schema.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace CA_Inventory
  
  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
  Public Class InventoryItemResponse
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' The serializer reads and writes through the public properties, not these private fields, so
    ''' a new field is invisible to the XML until a matching public property with its own Order
    ''' value is added.
    ''' </summary>
    Private skuField As String
    
    Private titleField As String
    
    Private subtitleField As String
    
    Private shortDescriptionField As String
    
    Private descriptionField As String
    
    ''' <summary>
    ''' Nullable so that an absent or nil weight stays distinct from an explicit 0; the other
    ''' Nullable(Of Decimal) fields and the Nullable(Of Boolean) field below follow the same rule.
    ''' </summary>
    Private weightField As System.Nullable(Of Decimal)
    
    Private supplierCodeField As String
    
    Private warehouseLocationField As String
    
    Private taxProductCodeField As String
    
    Private flagStyleField As String
    
    Private flagDescriptionField As String
    
    ''' <summary>
    ''' Nullable(Of Boolean) gives three states, True, False and Nothing, so a response that says
    ''' nothing about blocking is not read as False.
    ''' </summary>
    Private isBlockedField As System.Nullable(Of Boolean)
    
    Private blockCommentField As String
    
    Private aSINField As String
    
    Private iSBNField As String
    
    Private uPCField As String
    
    Private mPNField As String
    
    Private eANField As String
    
    Private manufacturerField As String
    
    Private brandField As String
    
    Private conditionField As String
    
    Private warrantyField As String
    
    Private productMarginField As System.Nullable(Of Decimal)
    
    Private supplierPOField As String
    
    Private harmonizedCodeField As String
    
    Private heightField As System.Nullable(Of Decimal)
    
    Private lengthField As System.Nullable(Of Decimal)
    
    Private widthField As System.Nullable(Of Decimal)
    
    Private classificationField As String
    
    ''' <summary>
    ''' Arrays are stored by reference, so replacing an element in place or changing a nested item
    ''' does not raise PropertyChanged; only assigning a new array through the property does.
    ''' </summary>
    Private distributionCenterListField() As DistributionCenterInfoResponse
    
    ''' <summary>
    ''' This class subscribes to no events of the nested objects it holds, so a change made inside
    ''' the Quantity, PriceInfo, VariationInfo or StoreInfo object raises nothing here.
    ''' </summary>
    Private quantityField As QuantityInfoResponse
    
    Private priceInfoField As PriceInfo
    
    Private attributeListField() As AttributeInfo
    
    Private variationInfoField As VariationInfo
    
    Private storeInfoField As StoreInfo
    
    Private imageListField() As ImageInfoResponse
    
    ''' <summary>
    ''' Last field in schema order; a new element added after it would need a field here and a
    ''' property with Order 37.
    ''' </summary>
    Private metaDescriptionField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
    Public Property Sku() As String
      Get
        ' Getters return the field exactly as stored, with no default substitution, so a Sku that
        ' was never set reads as Nothing rather than an empty string.
        Return Me.skuField
      End Get
      Set
        Me.skuField = value
        ' The field is assigned before the event is raised, so a handler that reads Sku sees the
        ' new value. There is no equality check, so assigning the same value again still raises
        ' the event.
        Me.RaisePropertyChanged("Sku")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
    Public Property Title() As String
      Get
        Return Me.titleField
      End Get
      Set
        Me.titleField = value
        ' The literal passed here must equal the property name exactly, because binding clients
        ' compare it with the name; renaming the property without changing the string leaves
        ' bindings stale.
        Me.RaisePropertyChanged("Title")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
    Public Property Subtitle() As String
      Get
        Return Me.subtitleField
      End Get
      Set
        Me.subtitleField = value
        Me.RaisePropertyChanged("Subtitle")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
    Public Property ShortDescription() As String
      Get
        ' Once any member uses Order, the serializer requires an Order on every serialized member
        ' of the class, so a property added anywhere needs its own unique value.
        Return Me.shortDescriptionField
      End Get
      Set
        Me.shortDescriptionField = value
        Me.RaisePropertyChanged("ShortDescription")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
    Public Property Description() As String
      Get
        Return Me.descriptionField
      End Get
      Set
        Me.descriptionField = value
        Me.RaisePropertyChanged("Description")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=5)>  _
    Public Property Weight() As System.Nullable(Of Decimal)
      Get
        ' With IsNullable true, Nothing is written as a Weight element marked xsi:nil="true"
        ' rather than left out. A value of 2.5 is written as <Weight>2.5</Weight>, and reading a
        ' nil element sets Weight back to Nothing.
        Return Me.weightField
      End Get
      Set
        Me.weightField = value
        Me.RaisePropertyChanged("Weight")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
    Public Property SupplierCode() As String
      Get
        ' A string property without IsNullable is left out of the XML when it is Nothing, and a
        ' missing element on read leaves the field Nothing as well.
        Return Me.supplierCodeField
      End Get
      Set
        Me.supplierCodeField = value
        Me.RaisePropertyChanged("SupplierCode")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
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
    <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
    Public Property TaxProductCode() As String
      Get
        Return Me.taxProductCodeField
      End Get
      Set
        Me.taxProductCodeField = value
        Me.RaisePropertyChanged("TaxProductCode")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
    Public Property FlagStyle() As String
      Get
        Return Me.flagStyleField
      End Get
      Set
        Me.flagStyleField = value
        Me.RaisePropertyChanged("FlagStyle")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
    Public Property FlagDescription() As String
      Get
        Return Me.flagDescriptionField
      End Get
      Set
        Me.flagDescriptionField = value
        Me.RaisePropertyChanged("FlagDescription")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=11)>  _
    Public Property IsBlocked() As System.Nullable(Of Boolean)
      Get
        Return Me.isBlockedField
      End Get
      Set
        Me.isBlockedField = value
        ' Raised for every assignment, including one that only switches between Nothing and a
        ' value, so listeners must handle a Nothing IsBlocked.
        Me.RaisePropertyChanged("IsBlocked")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
    Public Property BlockComment() As String
      Get
        Return Me.blockCommentField
      End Get
      Set
        Me.blockCommentField = value
        Me.RaisePropertyChanged("BlockComment")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
    Public Property ASIN() As String
      Get
        Return Me.aSINField
      End Get
      Set
        Me.aSINField = value
        ' The all-caps spelling in this literal has to stay in step with the property name, as it
        ' does for UPC, MPN, EAN and ISBN.
        Me.RaisePropertyChanged("ASIN")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=14)>  _
    Public Property ISBN() As String
      Get
        Return Me.iSBNField
      End Get
      Set
        Me.iSBNField = value
        Me.RaisePropertyChanged("ISBN")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=15)>  _
    Public Property UPC() As String
      Get
        Return Me.uPCField
      End Get
      Set
        Me.uPCField = value
        Me.RaisePropertyChanged("UPC")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=16)>  _
    Public Property MPN() As String
      Get
        Return Me.mPNField
      End Get
      Set
        Me.mPNField = value
        Me.RaisePropertyChanged("MPN")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=17)>  _
    Public Property EAN() As String
      Get
        Return Me.eANField
      End Get
      Set
        Me.eANField = value
        Me.RaisePropertyChanged("EAN")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=18)>  _
    Public Property Manufacturer() As String
      Get
        Return Me.manufacturerField
      End Get
      Set
        Me.manufacturerField = value
        Me.RaisePropertyChanged("Manufacturer")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=19)>  _
    Public Property Brand() As String
      Get
        Return Me.brandField
      End Get
      Set
        Me.brandField = value
        Me.RaisePropertyChanged("Brand")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=20)>  _
    Public Property Condition() As String
      Get
        Return Me.conditionField
      End Get
      Set
        Me.conditionField = value
        Me.RaisePropertyChanged("Condition")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=21)>  _
    Public Property Warranty() As String
      Get
        Return Me.warrantyField
      End Get
      Set
        Me.warrantyField = value
        Me.RaisePropertyChanged("Warranty")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=22)>  _
    Public Property ProductMargin() As System.Nullable(Of Decimal)
      Get
        ' Marked IsNullable like Weight, so a margin the response omits or sends as nil comes back
        ' as Nothing and is never read as 0.
        Return Me.productMarginField
      End Get
      Set
        Me.productMarginField = value
        Me.RaisePropertyChanged("ProductMargin")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=23)>  _
    Public Property SupplierPO() As String
      Get
        Return Me.supplierPOField
      End Get
      Set
        Me.supplierPOField = value
        Me.RaisePropertyChanged("SupplierPO")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=24)>  _
    Public Property HarmonizedCode() As String
      Get
        Return Me.harmonizedCodeField
      End Get
      Set
        Me.harmonizedCodeField = value
        Me.RaisePropertyChanged("HarmonizedCode")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=25)>  _
    Public Property Height() As System.Nullable(Of Decimal)
      Get
        ' Height, Length and Width (Orders 25 to 27) each carry IsNullable on their own, so any
        ' single dimension can be nil while the others hold values.
        Return Me.heightField
      End Get
      Set
        Me.heightField = value
        Me.RaisePropertyChanged("Height")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=26)>  _
    Public Property Length() As System.Nullable(Of Decimal)
      Get
        Return Me.lengthField
      End Get
      Set
        Me.lengthField = value
        Me.RaisePropertyChanged("Length")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=27)>  _
    Public Property Width() As System.Nullable(Of Decimal)
      Get
        Return Me.widthField
      End Get
      Set
        Me.widthField = value
        Me.RaisePropertyChanged("Width")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=28)>  _
    Public Property Classification() As String
      Get
        Return Me.classificationField
      End Get
      Set
        Me.classificationField = value
        Me.RaisePropertyChanged("Classification")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayAttribute(Order:=29)>  _
    Public Property DistributionCenterList() As DistributionCenterInfoResponse()
      Get
        ' The getter returns the live array, not a copy, so callers that change its elements
        ' change this object's data without any notification.
        Return Me.distributionCenterListField
      End Get
      Set
        Me.distributionCenterListField = value
        ' XmlArray writes a DistributionCenterList wrapper with one child per element, named after
        ' the element type by default. Nothing leaves the wrapper out, while an empty array writes
        ' an empty one.
        Me.RaisePropertyChanged("DistributionCenterList")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=30)>  _
    Public Property Quantity() As QuantityInfoResponse
      Get
        ' A nested complex element: Nothing leaves it out of the XML, and on read the serializer
        ' assigns the object it builds here, which raises a single PropertyChanged for the whole
        ' object.
        Return Me.quantityField
      End Get
      Set
        Me.quantityField = value
        Me.RaisePropertyChanged("Quantity")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=31)>  _
    Public Property PriceInfo() As PriceInfo
      Get
        Return Me.priceInfoField
      End Get
      Set
        Me.priceInfoField = value
        Me.RaisePropertyChanged("PriceInfo")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayAttribute(Order:=32)>  _
    Public Property AttributeList() As AttributeInfo()
      Get
        Return Me.attributeListField
      End Get
      Set
        Me.attributeListField = value
        ' Like DistributionCenterList, a Nothing list and an empty list serialize differently, so
        ' code that clears the attributes should pick on purpose between assigning Nothing and
        ' assigning an empty array.
        Me.RaisePropertyChanged("AttributeList")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=33)>  _
    Public Property VariationInfo() As VariationInfo
      Get
        Return Me.variationInfoField
      End Get
      Set
        Me.variationInfoField = value
        Me.RaisePropertyChanged("VariationInfo")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=34)>  _
    Public Property StoreInfo() As StoreInfo
      Get
        Return Me.storeInfoField
      End Get
      Set
        Me.storeInfoField = value
        Me.RaisePropertyChanged("StoreInfo")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayAttribute(Order:=35)>  _
    Public Property ImageList() As ImageInfoResponse()
      Get
        Return Me.imageListField
      End Get
      Set
        Me.imageListField = value
        ' Replacing the array raises ImageList once, whatever the number of items; listeners that
        ' need per-image changes must compare the old and new arrays themselves.
        Me.RaisePropertyChanged("ImageList")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=36)>  _
    Public Property MetaDescription() As String
      Get
        Return Me.metaDescriptionField
      End Get
      Set
        Me.metaDescriptionField = value
        Me.RaisePropertyChanged("MetaDescription")
      End Set
    End Property
    
    ''' <summary>
    ''' Declaring the event makes VB create a hidden PropertyChangedEvent delegate field, which
    ''' RaisePropertyChanged reads directly; handlers attach through AddHandler or WithEvents.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Protected, so a derived class can raise the event for its own members. Each class here
    ''' repeats this helper because none of them shares a base other than Object.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
      ' Copying the delegate into a local first means that a handler removed on another thread
      ' between the test and the call cannot leave Nothing to be invoked.
      Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
      ' With no subscribers the delegate is Nothing and nothing happens, so filling an instance
      ' before any handler is attached raises no events.
      If (Not (propertyChanged) Is Nothing) Then
        ' Each call creates new event args carrying the given name. The subscribers then run
        ' synchronously, in the order they were added, before the setter returns.
        propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
      End If
    End Sub
  End Class
  
  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
  Public Class APIResultOfArrayOfInventoryItemResponse
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private statusField As ResultStatus
    
    ''' <summary>
    ''' A plain Integer, not Nullable, so a response with no MessageCode element leaves 0, which
    ''' cannot be told apart from an explicit 0.
    ''' </summary>
    Private messageCodeField As Integer
    
    Private messageField As String
    
    Private dataField As String
    
    ''' <summary>
    ''' The only member that differs between the envelope classes. The other four fields and
    ''' properties repeat identically in each APIResultOf class, so a change to the envelope layout
    ''' has to be made in all four.
    ''' </summary>
    Private resultDataField() As InventoryItemResponse
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
    Public Property Status() As ResultStatus
      Get
        Return Me.statusField
      End Get
      Set
        Me.statusField = value
        ' The envelope elements serialize as Status, MessageCode, Message, Data and ResultData, in
        ' the sequence fixed by Orders 0 to 4.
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
    Public Property ResultData() As InventoryItemResponse()
      Get
        ' An array of two items is written as a ResultData wrapper with two InventoryItemResponse
        ' children, and on read each child's own setters run as it is filled.
        Return Me.resultDataField
      End Get
      Set
        Me.resultDataField = value
        Me.RaisePropertyChanged("ResultData")
      End Set
    End Property
    
    ''' <summary>
    ''' The event covers only the envelope's own properties; changes inside the
    ''' InventoryItemResponse objects in ResultData are raised on those objects, not here.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
      Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
      If (Not (propertyChanged) Is Nothing) Then
        propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
      End If
    End Sub
  End Class
  
  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
  Public Class DoesSkuExistResponse
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Carries a Sku alongside the Boolean Result, which lets a caller pair each entry in an array
    ''' of these with its SKU without relying on array position.
    ''' </summary>
    Private skuField As String
    
    ''' <summary>
    ''' Not Nullable, so a missing Result element reads as False, the same as an explicit negative
    ''' answer.
    ''' </summary>
    Private resultField As Boolean
    
    ''' <summary>
    ''' A plain string, left out of the XML when Nothing; it sits beside Result, so a False Result
    ''' can come with or without text.
    ''' </summary>
    Private errorMessageField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
    Public Property Sku() As String
      Get
        Return Me.skuField
      End Get
      Set
        Me.skuField = value
        Me.RaisePropertyChanged("Sku")
      End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
    Public Property Result() As Boolean
      Get
        Return Me.resultField
      End Get
      Set
        Me.resultField = value
        ' Raised on every assignment, so a caller that sets Sku, Result and ErrorMessage in turn
        ' produces three separate notifications.
        Me.RaisePropertyChanged("Result")
      End Set
    End Property
    
    '''<remarks/>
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
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
      Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
      If (Not (propertyChanged) Is Nothing) Then
        propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
      End If
    End Sub
  End Class
  
  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
  Public Class APIResultOfArrayOfDoesSkuExistResponse
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private statusField As ResultStatus
    
    Private messageCodeField As Integer
    
    Private messageField As String
    
    Private dataField As String
    
    ''' <summary>
    ''' ResultData holds an array of DoesSkuExistResponse; otherwise this class matches
    ''' APIResultOfArrayOfInventoryItemResponse member for member.
    ''' </summary>
    Private resultDataField() As DoesSkuExistResponse
    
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
    Public Property ResultData() As DoesSkuExistResponse()
      Get
        Return Me.resultDataField
      End Get
      Set
        Me.resultDataField = value
        ' Assigning an array of three DoesSkuExistResponse entries raises ResultData once; the
        ' three entries keep their own separate events.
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
  
  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
  Public Class APIResultOfBoolean
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private statusField As ResultStatus
    
    Private messageCodeField As Integer
    
    Private messageField As String
    
    Private dataField As String
    
    ''' <summary>
    ''' A single Boolean, so ResultData uses XmlElement rather than XmlArray and is written as one
    ''' ResultData element holding true or false. If the element is missing, the field stays False.
    ''' </summary>
    Private resultDataField As Boolean
    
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
    <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
    Public Property ResultData() As Boolean
      Get
        Return Me.resultDataField
      End Get
      Set
        Me.resultDataField = value
        ' Assigning the same Boolean twice still raises ResultData twice, since this setter does
        ' not compare values either.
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
  
  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
  Public Class APIResultOfArrayOfBoolean
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private statusField As ResultStatus
    
    Private messageCodeField As Integer
    
    Private messageField As String
    
    Private dataField As String
    
    ''' <summary>
    ''' Boolean() with XmlArray writes a ResultData wrapper holding one child per value, so { True,
    ''' False } becomes two children reading true and false, and Nothing leaves the wrapper out.
    ''' </summary>
    Private resultDataField() As Boolean
    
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
    Public Property ResultData() As Boolean()
      Get
        Return Me.resultDataField
      End Get
      Set
        Me.resultDataField = value
        Me.RaisePropertyChanged("ResultData")
      End Set
    End Property
    
    ''' <summary>
    ''' Each class declares its own event and helper, so a handler attached to an
    ''' APIResultOfArrayOfBoolean sees only changes to its five properties, never element changes
    ''' inside the ResultData array.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
      Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
      If (Not (propertyChanged) Is Nothing) Then
        ' The sender passed is Me, so one handler attached to several envelopes can tell which
        ' instance changed from its first argument.
        propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
      End If
    End Sub
  End Class
  
End Namespace
