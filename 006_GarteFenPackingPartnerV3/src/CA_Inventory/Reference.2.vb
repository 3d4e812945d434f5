' Holds the results returned by a SOAP web service as classes that XmlSerializer fills from, and
' writes to, the XML namespace named on each type. Five envelope classes share one shape: Status,
' MessageCode, Message and Data, then a ResultData member whose type varies. It can be an array of
' distribution-centre, inventory-quantity or image-info items, a single Integer, or a StoreInfo.
' ImageInfoResponse in turn nests an array of ImageThumbInfo. Every setter stores its backing
' field and then calls the class's own RaisePropertyChanged, so listeners bound to these objects
' are notified whether a caller or the serializer assigns the value.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace CA_Inventory
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Partial Public Class APIResultOfArrayOfDistributionCenterResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Status, MessageCode, Message and Data make up the envelope repeated in each APIResultOf
        ''' class in this file; only the type of resultDataField differs between them. As an enum
        ''' field, statusField holds the ResultStatus member whose underlying value is 0 until it is
        ''' assigned.
        ''' </summary>
        Private statusField As ResultStatus
        
        ''' <summary>
        ''' Being an Integer, this stays 0 when the XML has no MessageCode element, so a reader
        ''' cannot tell a code of 0 from a missing one.
        ''' </summary>
        Private messageCodeField As Integer
        
        Private messageField As String
        
        ''' <summary>
        ''' Data is kept as raw text next to the typed ResultData; nothing in this class parses it.
        ''' </summary>
        Private dataField As String
        
        ''' <summary>
        ''' If the response lacks the ResultData wrapper element, this stays Nothing; an empty
        ''' wrapper gives a zero-length array instead, so code that loops over ResultData has to
        ''' handle both cases.
        ''' </summary>
        Private resultDataField() As DistributionCenterResponse
        
        ''' <summary>
        ''' The Order values 0 through 4 fix the sequence of child elements for both reading and
        ''' writing. Once any member has an explicit Order, XmlSerializer requires one on every
        ''' serialized member, so a property added here needs the next free Order value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Status() As ResultStatus
            Get
                Return Me.statusField
            End Get
            Set
                ' The field is written before the event is raised, so a handler that reads Status
                ' back sees the new value.
                Me.statusField = value
                ' There is no equality check, so assigning the same value again still raises
                ' PropertyChanged.
                Me.RaisePropertyChanged("Status")
            End Set
        End Property
        
        ''' <summary>
        ''' MessageCode is the second element, Order 1, and follows Status in the XML.
        ''' </summary>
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
        ''' XmlArray writes one ResultData container element with a child per item. With no
        ''' XmlArrayItem given, each child is named after its type, DistributionCenterResponse;
        ''' XmlElement would emit the items unwrapped instead.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=4)>  _
        Public Property ResultData() As DistributionCenterResponse()
            Get
                Return Me.resultDataField
            End Get
            Set
                ' The array reference is stored as given, so later changes to its elements raise
                ' no event; only replacing the whole array does.
                Me.resultDataField = value
                Me.RaisePropertyChanged("ResultData")
            End Set
        End Property
        
        ''' <summary>
        ''' This public event is required by INotifyPropertyChanged. VB backs it with the hidden
        ''' delegate field PropertyChangedEvent, which RaisePropertyChanged reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' The string passed in has to match a property name exactly, such as "Status", because
        ''' binding listeners match on that text and ignore names they do not know.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The delegate is copied into a local first. A handler removed on another thread
            ' between the Nothing check and the call then cannot leave a null delegate to invoke.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing, and the method returns without doing
            ' anything.
            If (Not (propertyChanged) Is Nothing) Then
                ' The handlers run in the order they subscribed. An exception from one skips the
                ' rest and reaches the setter's caller after the field has already changed.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Partial Public Class InventoryQuantityResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Unlike the envelopes, each item carries its own MessageCode and Message besides the SKU
        ''' and Quantity, so every element of an array can report a code separate from the
        ''' envelope's Status.
        ''' </summary>
        Private sKUField As String
        
        ''' <summary>
        ''' The setter accepts any Integer, including negative values, and the field reads 0 when
        ''' the Quantity element is absent.
        ''' </summary>
        Private quantityField As Integer
        
        Private messageCodeField As Integer
        
        Private messageField As String
        
        ''' <summary>
        ''' The SKU string is copied from the element text as is; an empty element gives an empty
        ''' string, and a missing one leaves Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property SKU() As String
            Get
                Return Me.sKUField
            End Get
            Set
                Me.sKUField = value
                ' The notification follows the store, in the same pattern as every setter in this
                ' file.
                Me.RaisePropertyChanged("SKU")
            End Set
        End Property
        
        ''' <summary>
        ''' Quantity is the second element, Order 1, between SKU and the per-item MessageCode.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Quantity() As Integer
            Get
                Return Me.quantityField
            End Get
            Set
                Me.quantityField = value
                Me.RaisePropertyChanged("Quantity")
            End Set
        End Property
        
        ''' <summary>
        ''' This per-item code has the same name as the envelope's MessageCode but sits inside each
        ''' array element, at Order 2.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property MessageCode() As Integer
            Get
                Return Me.messageCodeField
            End Get
            Set
                Me.messageCodeField = value
                Me.RaisePropertyChanged("MessageCode")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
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
        ''' Each class declares its own event and raiser rather than sharing a base class, because
        ''' every type here inherits directly from Object.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The local copy guards against a concurrent unsubscribe, as in the envelope classes
            ' above.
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Partial Public Class APIResultOfArrayOfInventoryQuantityResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This envelope has the same shape as the distribution-centre envelope, but ResultData
        ''' holds InventoryQuantityResponse items, each with its own code and message.
        ''' </summary>
        Private statusField As ResultStatus
        
        Private messageCodeField As Integer
        
        Private messageField As String
        
        Private dataField As String
        
        ''' <summary>
        ''' This field is Nothing when the ResultData wrapper is absent and a zero-length array when
        ''' the wrapper is empty.
        ''' </summary>
        Private resultDataField() As InventoryQuantityResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Status() As ResultStatus
            Get
                Return Me.statusField
            End Get
            Set
                ' The field is set, then the event fires, so handlers observe the new Status.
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
        ''' Each item is written as an InventoryQuantityResponse child element inside a single
        ''' ResultData wrapper element.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=4)>  _
        Public Property ResultData() As InventoryQuantityResponse()
            Get
                Return Me.resultDataField
            End Get
            Set
                ' Assigning a new array raises one ResultData notification; editing an item inside
                ' it raises that item's own event instead.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Partial Public Class APIResultOfInt32
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This envelope wraps a single Integer result instead of a collection; the other four
        ''' envelope members match the classes above.
        ''' </summary>
        Private statusField As ResultStatus
        
        Private messageCodeField As Integer
        
        Private messageField As String
        
        Private dataField As String
        
        ''' <summary>
        ''' This is a value type, so ResultData reads 0 when the element is missing, the same as
        ''' when the service sends 0.
        ''' </summary>
        Private resultDataField As Integer
        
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
        ''' A scalar result uses XmlElement, not XmlArray, because there is no item list to wrap.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property ResultData() As Integer
            Get
                Return Me.resultDataField
            End Get
            Set
                Me.resultDataField = value
                ' Setting ResultData to the value it already holds still raises the event.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Partial Public Class APIResultOfArrayOfImageInfoResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Same envelope again, with ResultData holding ImageInfoResponse items, each of which can
        ''' nest its own thumbnail array.
        ''' </summary>
        Private statusField As ResultStatus
        
        Private messageCodeField As Integer
        
        Private messageField As String
        
        Private dataField As String
        
        ''' <summary>
        ''' Nothing when the wrapper element is missing; a zero-length array when it is present but
        ''' empty.
        ''' </summary>
        Private resultDataField() As ImageInfoResponse
        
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
        ''' The items are written as ImageInfoResponse children of one ResultData wrapper element,
        ''' at Order 4, after Data.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=4)>  _
        Public Property ResultData() As ImageInfoResponse()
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Partial Public Class ImageInfoResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Placement name, folder name and URL are three plain strings taken from the XML without
        ''' checks, followed by an optional array of thumbnails.
        ''' </summary>
        Private placementNameField As String
        
        Private folderNameField As String
        
        ''' <summary>
        ''' The URL is kept as text; the setter does not parse it or check its format.
        ''' </summary>
        Private urlField As String
        
        ''' <summary>
        ''' This is a second array level below the envelope's ResultData. It stays Nothing when the
        ''' ImageThumbList wrapper is absent, so code walking from an envelope into thumbnails has
        ''' to check both levels.
        ''' </summary>
        Private imageThumbListField() As ImageThumbInfo
        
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
        
        ''' <summary>
        ''' FolderName is the second element, Order 1, after PlacementName.
        ''' </summary>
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
        Public Property Url() As String
            Get
                Return Me.urlField
            End Get
            Set
                Me.urlField = value
                Me.RaisePropertyChanged("Url")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlArray wraps the thumbnails in one ImageThumbList element, with each ImageThumbInfo as
        ''' a child element named after its type.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=3)>  _
        Public Property ImageThumbList() As ImageThumbInfo()
            Get
                Return Me.imageThumbListField
            End Get
            Set
                Me.imageThumbListField = value
                ' Only replacing the whole thumbnail array raises this event; changing a thumbnail
                ' raises that ImageThumbInfo's own event.
                Me.RaisePropertyChanged("ImageThumbList")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Partial Public Class ImageThumbInfo
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Each thumbnail is a pair of strings, a type name and a URL, both stored exactly as read
        ''' from the XML.
        ''' </summary>
        Private typeNameField As String
        
        Private urlField As String
        
        ''' <summary>
        ''' TypeName must stay before Url, at Order 0, to match the element sequence this class
        ''' reads and writes.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property TypeName() As String
            Get
                Return Me.typeNameField
            End Get
            Set
                Me.typeNameField = value
                Me.RaisePropertyChanged("TypeName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Url() As String
            Get
                Return Me.urlField
            End Get
            Set
                Me.urlField = value
                ' Listeners of the ImageThumbInfo itself receive this notification, not those of
                ' the ImageInfoResponse that contains it.
                Me.RaisePropertyChanged("Url")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Partial Public Class APIResultOfStoreInfo
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This last envelope carries one StoreInfo object as its result instead of an array or a
        ''' number.
        ''' </summary>
        Private statusField As ResultStatus
        
        Private messageCodeField As Integer
        
        Private messageField As String
        
        Private dataField As String
        
        ''' <summary>
        ''' A reference field, so it stays Nothing when the XML has no ResultData element, unlike
        ''' the Integer result above, which falls back to 0.
        ''' </summary>
        Private resultDataField As StoreInfo
        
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
        ''' A single nested object uses XmlElement, so the StoreInfo content appears directly under
        ''' a ResultData element at Order 4.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property ResultData() As StoreInfo
            Get
                Return Me.resultDataField
            End Get
            Set
                Me.resultDataField = value
                ' Replacing the StoreInfo raises ResultData here; changes made inside the existing
                ' StoreInfo object do not raise it.
                Me.RaisePropertyChanged("ResultData")
            End Set
        End Property
        
        ''' <summary>
        ''' Required by INotifyPropertyChanged; callers subscribe with AddHandler, and
        ''' RaisePropertyChanged is its only raiser here.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Reading the delegate into a local before the check keeps the invocation safe from a
            ' handler removed on another thread in the meantime.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers run one after another on the thread that ran the setter, which may be a
                ' serializer thread rather than a UI thread.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
