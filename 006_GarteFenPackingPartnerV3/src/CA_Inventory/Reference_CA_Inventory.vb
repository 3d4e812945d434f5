' Defines data classes that the XML serializer writes into, and reads back from, the SOAP messages
' of an inventory web service. InventoryItemSubmit carries one item to submit, and it nests
' AttributeInfo, VariationInfo and StoreInfo objects along with arrays of other item types.
' DistributionCenterResponse holds one distribution center as read back from the service. Every
' class keeps each value in a private field behind a property whose setter writes the field and
' then calls RaisePropertyChanged with the property's name, so listeners learn of each assignment
' through INotifyPropertyChanged. The Order values fix the sequence of child elements, and
' IsNullable decides whether an unset value goes out as a nil element or is left out; no member
' checks or changes the data.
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
    ''' Gathers every field of one inventory item for a submit request. The XmlType namespace places
    ''' the type and its elements in the service's XML namespace, so editing that string makes the
    ''' serializer write elements under a different namespace. DebuggerStepThrough makes the
    ''' debugger step over these accessors instead of into them, and DesignerCategory keeps the file
    ''' opening in code view.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class InventoryItemSubmit
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private skuField As String
        
        Private titleField As String
        
        Private subtitleField As String
        
        Private shortDescriptionField As String
        
        Private descriptionField As String
        
        ''' <summary>
        ''' Nullable so that an unset weight can be told apart from zero; Nothing and 0 produce
        ''' different XML, as the Weight property shows.
        ''' </summary>
        Private weightField As System.Nullable(Of Decimal)
        
        Private supplierCodeField As String
        
        Private warehouseLocationField As String
        
        Private taxProductCodeField As String
        
        Private flagStyleField As String
        
        Private flagDescriptionField As String
        
        ''' <summary>
        ''' Nullable Boolean, so an unset flag is sent as nil rather than being forced to False.
        ''' </summary>
        Private isBlockedField As System.Nullable(Of Boolean)
        
        Private blockCommentField As String
        
        Private blockExternalQuantityField As System.Nullable(Of Boolean)
        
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
        
        Private dCQuantityUpdateTypeField As String
        
        ''' <summary>
        ''' Array fields hold whatever array reference the setter was given. Replacing an element
        ''' inside the array changes the outgoing XML but raises no PropertyChanged, because only
        ''' the setter raises the event.
        ''' </summary>
        Private distributionCenterListField() As DistributionCenterInfoSubmit
        
        ''' <summary>
        ''' The nested object is held by reference, so changes made inside it raise no event on this
        ''' item.
        ''' </summary>
        Private priceInfoField As PriceInfo
        
        Private attributeListField() As AttributeInfo
        
        Private variationInfoField As VariationInfo
        
        Private storeInfoField As StoreInfo
        
        Private imageListField() As ImageInfoSubmit
        
        ''' <summary>
        ''' Serialized as a wrapper element with one string child per entry; for example {"red",
        ''' "sale"} becomes
        ''' &lt;LabelList&gt;&lt;string&gt;red&lt;/string&gt;&lt;string&gt;sale&lt;/string&gt;&lt;/LabelList&gt;.
        ''' </summary>
        Private labelListField() As String
        
        Private metaDescriptionField As String
        
        ''' <summary>
        ''' IsNullable:=true writes a Nothing Sku as &lt;Sku xsi:nil="true" /&gt;, so this element
        ''' is always present, and Order:=0 puts it first. Once any member of a class uses Order,
        ''' XmlSerializer requires an Order on every serialized member of that class, so a new
        ''' property here needs one too.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=0)>  _
        Public Property Sku() As String
            Get
                Return Me.skuField
            End Get
            Set
                Me.skuField = value
                ' The field is stored before the event is raised, so a handler that reads Sku sees
                ' the new value. The event fires on every assignment, even when the new value
                ' equals the old one.
                Me.RaisePropertyChanged("Sku")
            End Set
        End Property
        
        ''' <summary>
        ''' Title has no IsNullable, so a Nothing Title is left out of the XML entirely, unlike Sku.
        ''' An empty string is still written, as an empty &lt;Title /&gt; element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
                Me.RaisePropertyChanged("Title")
            End Set
        End Property
        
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
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property ShortDescription() As String
            Get
                Return Me.shortDescriptionField
            End Get
            Set
                Me.shortDescriptionField = value
                Me.RaisePropertyChanged("ShortDescription")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' A Nullable(Of Decimal) with IsNullable writes &lt;Weight xsi:nil="true" /&gt; when unset
        ''' and the number otherwise. Decimals go through XmlConvert, so 2.5 is written as 2.5
        ''' whatever the thread's culture.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=5)>  _
        Public Property Weight() As System.Nullable(Of Decimal)
            Get
                Return Me.weightField
            End Get
            Set
                Me.weightField = value
                Me.RaisePropertyChanged("Weight")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property SupplierCode() As String
            Get
                Return Me.supplierCodeField
            End Get
            Set
                Me.supplierCodeField = value
                Me.RaisePropertyChanged("SupplierCode")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' Leaving IsBlocked as Nothing sends nil, not an explicit false; True and False are
        ''' written as true and false.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=11)>  _
        Public Property IsBlocked() As System.Nullable(Of Boolean)
            Get
                Return Me.isBlockedField
            End Get
            Set
                Me.isBlockedField = value
                Me.RaisePropertyChanged("IsBlocked")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' Follows the same nil-or-value rule as IsBlocked, and is independent of it: nothing here
        ''' links the two flags or BlockComment.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=13)>  _
        Public Property BlockExternalQuantity() As System.Nullable(Of Boolean)
            Get
                Return Me.blockExternalQuantityField
            End Get
            Set
                Me.blockExternalQuantityField = value
                Me.RaisePropertyChanged("BlockExternalQuantity")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>  _
        Public Property ASIN() As String
            Get
                Return Me.aSINField
            End Get
            Set
                Me.aSINField = value
                Me.RaisePropertyChanged("ASIN")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=15)>  _
        Public Property ISBN() As String
            Get
                Return Me.iSBNField
            End Get
            Set
                Me.iSBNField = value
                Me.RaisePropertyChanged("ISBN")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=16)>  _
        Public Property UPC() As String
            Get
                Return Me.uPCField
            End Get
            Set
                Me.uPCField = value
                Me.RaisePropertyChanged("UPC")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=17)>  _
        Public Property MPN() As String
            Get
                Return Me.mPNField
            End Get
            Set
                Me.mPNField = value
                Me.RaisePropertyChanged("MPN")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=18)>  _
        Public Property EAN() As String
            Get
                Return Me.eANField
            End Get
            Set
                Me.eANField = value
                Me.RaisePropertyChanged("EAN")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=19)>  _
        Public Property Manufacturer() As String
            Get
                Return Me.manufacturerField
            End Get
            Set
                Me.manufacturerField = value
                Me.RaisePropertyChanged("Manufacturer")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=20)>  _
        Public Property Brand() As String
            Get
                Return Me.brandField
            End Get
            Set
                Me.brandField = value
                Me.RaisePropertyChanged("Brand")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=21)>  _
        Public Property Condition() As String
            Get
                Return Me.conditionField
            End Get
            Set
                Me.conditionField = value
                Me.RaisePropertyChanged("Condition")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=22)>  _
        Public Property Warranty() As String
            Get
                Return Me.warrantyField
            End Get
            Set
                Me.warrantyField = value
                Me.RaisePropertyChanged("Warranty")
            End Set
        End Property
        
        ''' <summary>
        ''' Nullable decimal with IsNullable, so Nothing gives a nil element while 0 is written as
        ''' 0; no range is checked.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=23)>  _
        Public Property ProductMargin() As System.Nullable(Of Decimal)
            Get
                Return Me.productMarginField
            End Get
            Set
                Me.productMarginField = value
                Me.RaisePropertyChanged("ProductMargin")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=24)>  _
        Public Property SupplierPO() As String
            Get
                Return Me.supplierPOField
            End Get
            Set
                Me.supplierPOField = value
                Me.RaisePropertyChanged("SupplierPO")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=25)>  _
        Public Property HarmonizedCode() As String
            Get
                Return Me.harmonizedCodeField
            End Get
            Set
                Me.harmonizedCodeField = value
                Me.RaisePropertyChanged("HarmonizedCode")
            End Set
        End Property
        
        ''' <summary>
        ''' Height, Length and Width are independent nullable decimals. The code checks neither
        ''' units nor sign, and does not require all three to be set together.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=26)>  _
        Public Property Height() As System.Nullable(Of Decimal)
            Get
                Return Me.heightField
            End Get
            Set
                Me.heightField = value
                Me.RaisePropertyChanged("Height")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=27)>  _
        Public Property Length() As System.Nullable(Of Decimal)
            Get
                Return Me.lengthField
            End Get
            Set
                Me.lengthField = value
                Me.RaisePropertyChanged("Length")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=28)>  _
        Public Property Width() As System.Nullable(Of Decimal)
            Get
                Return Me.widthField
            End Get
            Set
                Me.widthField = value
                Me.RaisePropertyChanged("Width")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=29)>  _
        Public Property Classification() As String
            Get
                Return Me.classificationField
            End Get
            Set
                Me.classificationField = value
                Me.RaisePropertyChanged("Classification")
            End Set
        End Property
        
        ''' <summary>
        ''' Plain text with no check against a list of allowed values; any restriction lies outside
        ''' this class.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=30)>  _
        Public Property DCQuantityUpdateType() As String
            Get
                Return Me.dCQuantityUpdateTypeField
            End Get
            Set
                Me.dCQuantityUpdateTypeField = value
                Me.RaisePropertyChanged("DCQuantityUpdateType")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlArray writes a DistributionCenterList wrapper with one DistributionCenterInfoSubmit
        ''' child per element. A Nothing array omits the wrapper, while an empty array writes an
        ''' empty wrapper, so the two cases do not look the same on the wire.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=31)>  _
        Public Property DistributionCenterList() As DistributionCenterInfoSubmit()
            Get
                Return Me.distributionCenterListField
            End Get
            Set
                Me.distributionCenterListField = value
                Me.RaisePropertyChanged("DistributionCenterList")
            End Set
        End Property
        
        ''' <summary>
        ''' A Nothing PriceInfo leaves the element out, with no nil marker; when set, the nested
        ''' object's own members are serialized inside it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=32)>  _
        Public Property PriceInfo() As PriceInfo
            Get
                Return Me.priceInfoField
            End Get
            Set
                Me.priceInfoField = value
                Me.RaisePropertyChanged("PriceInfo")
            End Set
        End Property
        
        ''' <summary>
        ''' Each entry becomes an AttributeInfo child holding Name then Value. Duplicate names are
        ''' sent as given, since nothing here merges or removes them.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=33)>  _
        Public Property AttributeList() As AttributeInfo()
            Get
                Return Me.attributeListField
            End Get
            Set
                Me.attributeListField = value
                Me.RaisePropertyChanged("AttributeList")
            End Set
        End Property
        
        ''' <summary>
        ''' When a VariationInfo is set, its Boolean members are always written, so a freshly
        ''' created one sends IsInRelationship and IsParent as false. When it is Nothing, the
        ''' element is omitted.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=34)>  _
        Public Property VariationInfo() As VariationInfo
            Get
                Return Me.variationInfoField
            End Get
            Set
                Me.variationInfoField = value
                Me.RaisePropertyChanged("VariationInfo")
            End Set
        End Property
        
        ''' <summary>
        ''' Omitted when Nothing. Its Title and Description are separate from the item's own Title
        ''' and Description.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=35)>  _
        Public Property StoreInfo() As StoreInfo
            Get
                Return Me.storeInfoField
            End Get
            Set
                Me.storeInfoField = value
                Me.RaisePropertyChanged("StoreInfo")
            End Set
        End Property
        
        ''' <summary>
        ''' Same wrapper rule as the other arrays: Nothing omits ImageList, and an empty array sends
        ''' an empty wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=36)>  _
        Public Property ImageList() As ImageInfoSubmit()
            Get
                Return Me.imageListField
            End Get
            Set
                Me.imageListField = value
                Me.RaisePropertyChanged("ImageList")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayAttribute(Order:=37)>  _
        Public Property LabelList() As String()
            Get
                Return Me.labelListField
            End Get
            Set
                Me.labelListField = value
                Me.RaisePropertyChanged("LabelList")
            End Set
        End Property
        
        ''' <summary>
        ''' Order:=38 is the highest position in this class, so a member meant to follow
        ''' MetaDescription needs a larger Order value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=38)>  _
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
        ''' Declared with Implements, so handlers attached through the INotifyPropertyChanged
        ''' interface receive the notifications that every setter raises.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Each setter passes its property's name as a string literal, so renaming a property
        ''' without changing its literal leaves listeners hearing the old name. RaiseEvent does
        ''' nothing when no handler is attached, so setters called by the serializer on an object it
        ''' has just created notify no one.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The sender is Me, so one handler shared by several instances can tell which one
            ' changed.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' A name–value pair, with one instance per entry of InventoryItemSubmit.AttributeList. Neither
    ''' member uses IsNullable, so a Nothing Name or Value is left out of its element rather than
    ''' sent as nil.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class AttributeInfo
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private nameField As String
        
        Private valueField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
                Me.RaisePropertyChanged("Name")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                ' Inside Set, the implicit parameter named value shadows the Value property
                ' despite VB's case-insensitive lookup, so this line stores the incoming string
                ' and does not call the property again.
                Me.valueField = value
                Me.RaisePropertyChanged("Value")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Describes whether an item takes part in a relationship and its role there. Both Booleans are
    ''' plain rather than nullable, so they are always serialized and default to False; after
    ''' deserialization they stay False when their element is missing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class VariationInfo
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private isInRelationshipField As Boolean
        
        Private relationshipNameField As String
        
        ''' <summary>
        ''' No code ties IsParent to ParentSku or to IsInRelationship, so it is up to the caller to
        ''' keep their combination consistent.
        ''' </summary>
        Private isParentField As Boolean
        
        Private parentSkuField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property IsInRelationship() As Boolean
            Get
                Return Me.isInRelationshipField
            End Get
            Set
                Me.isInRelationshipField = value
                Me.RaisePropertyChanged("IsInRelationship")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property RelationshipName() As String
            Get
                Return Me.relationshipNameField
            End Get
            Set
                Me.relationshipNameField = value
                Me.RaisePropertyChanged("RelationshipName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property IsParent() As Boolean
            Get
                Return Me.isParentField
            End Get
            Set
                Me.isParentField = value
                Me.RaisePropertyChanged("IsParent")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property ParentSku() As String
            Get
                Return Me.parentSkuField
            End Get
            Set
                Me.parentSkuField = value
                Me.RaisePropertyChanged("ParentSku")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Store-specific display data for an item. Setting its Title or Description leaves the item's
    ''' top-level Title and Description untouched, and the reverse holds too.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class StoreInfo
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Nullable with IsNullable, so an unset value goes out as nil rather than False.
        ''' </summary>
        Private displayInStoreField As System.Nullable(Of Boolean)
        
        Private titleField As String
        
        Private descriptionField As String
        
        ''' <summary>
        ''' With IsNullable, Nothing gives &lt;CategoryID xsi:nil="true" /&gt;, while 0 is written
        ''' as 0, so the two cases stay distinct.
        ''' </summary>
        Private categoryIDField As System.Nullable(Of Integer)
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=0)>  _
        Public Property DisplayInStore() As System.Nullable(Of Boolean)
            Get
                Return Me.displayInStoreField
            End Get
            Set
                Me.displayInStoreField = value
                Me.RaisePropertyChanged("DisplayInStore")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
                Me.RaisePropertyChanged("Title")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
                Me.RaisePropertyChanged("Description")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=3)>  _
        Public Property CategoryID() As System.Nullable(Of Integer)
            Get
                Return Me.categoryIDField
            End Get
            Set
                Me.categoryIDField = value
                Me.RaisePropertyChanged("CategoryID")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds one distribution center as returned by the service and filled in by deserialization.
    ''' It uses the same notifying setters as the submit types, though any listener can only attach
    ''' after the serializer has finished building the object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class DistributionCenterResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private distributionCenterCodeField As String
        
        Private distributionCenterNameField As String
        
        Private distributionCenterTypeField As String
        
        Private contactNameField As String
        
        Private contactEmailField As String
        
        Private contactPhoneField As String
        
        Private address1Field As String
        
        Private address2Field As String
        
        Private cityField As String
        
        Private regionNameField As String
        
        Private countryNameField As String
        
        Private postalCodeField As String
        
        ''' <summary>
        ''' The four flags are plain Booleans, so a flag whose element is absent from the response
        ''' stays False, and an absent flag cannot be told apart from an explicit false.
        ''' </summary>
        Private isDefaultField As Boolean
        
        Private isExternallyManagedField As Boolean
        
        Private isPickupLocationField As Boolean
        
        Private isShipLocationField As Boolean
        
        ''' <summary>
        ''' String members read back from XML are Nothing when their element is absent and an empty
        ''' string when the element is present but empty.
        ''' </summary>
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
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property DistributionCenterName() As String
            Get
                Return Me.distributionCenterNameField
            End Get
            Set
                Me.distributionCenterNameField = value
                Me.RaisePropertyChanged("DistributionCenterName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property DistributionCenterType() As String
            Get
                Return Me.distributionCenterTypeField
            End Get
            Set
                Me.distributionCenterTypeField = value
                Me.RaisePropertyChanged("DistributionCenterType")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property ContactName() As String
            Get
                Return Me.contactNameField
            End Get
            Set
                Me.contactNameField = value
                Me.RaisePropertyChanged("ContactName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property ContactEmail() As String
            Get
                Return Me.contactEmailField
            End Get
            Set
                Me.contactEmailField = value
                Me.RaisePropertyChanged("ContactEmail")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property ContactPhone() As String
            Get
                Return Me.contactPhoneField
            End Get
            Set
                Me.contactPhoneField = value
                Me.RaisePropertyChanged("ContactPhone")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property Address1() As String
            Get
                Return Me.address1Field
            End Get
            Set
                Me.address1Field = value
                Me.RaisePropertyChanged("Address1")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property Address2() As String
            Get
                Return Me.address2Field
            End Get
            Set
                Me.address2Field = value
                Me.RaisePropertyChanged("Address2")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
                Me.RaisePropertyChanged("City")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property RegionName() As String
            Get
                Return Me.regionNameField
            End Get
            Set
                Me.regionNameField = value
                Me.RaisePropertyChanged("RegionName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property CountryName() As String
            Get
                Return Me.countryNameField
            End Get
            Set
                Me.countryNameField = value
                Me.RaisePropertyChanged("CountryName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property PostalCode() As String
            Get
                Return Me.postalCodeField
            End Get
            Set
                Me.postalCodeField = value
                Me.RaisePropertyChanged("PostalCode")
            End Set
        End Property
        
        ''' <summary>
        ''' Taken only from the XML; nothing here checks that just one center in a set is marked as
        ''' the default.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property IsDefault() As Boolean
            Get
                Return Me.isDefaultField
            End Get
            Set
                Me.isDefaultField = value
                Me.RaisePropertyChanged("IsDefault")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property IsExternallyManaged() As Boolean
            Get
                Return Me.isExternallyManagedField
            End Get
            Set
                Me.isExternallyManagedField = value
                Me.RaisePropertyChanged("IsExternallyManaged")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>  _
        Public Property IsPickupLocation() As Boolean
            Get
                Return Me.isPickupLocationField
            End Get
            Set
                Me.isPickupLocationField = value
                Me.RaisePropertyChanged("IsPickupLocation")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=15)>  _
        Public Property IsShipLocation() As Boolean
            Get
                Return Me.isShipLocationField
            End Get
            Set
                Me.isShipLocationField = value
                Me.RaisePropertyChanged("IsShipLocation")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Each class here carries its own copy of this helper and event, since none of them shares
        ''' a base type beyond Object.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
