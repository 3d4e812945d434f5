' Defines the data classes that carry web-service responses as XML: four result wrappers each pair
' a Status, MessageCode, Message and Data string with a typed ResultData payload, and the payload
' classes describe classification configurations, their attributes and quantity counts. The
' XmlSerializer fills an object by setting its properties in the sequence fixed by each Order
' value. Every setter stores the value first and then calls the class's own RaisePropertyChanged,
' so a bound view sees the new value when the event fires. Objects share no state; each class
' keeps its own fields and its own PropertyChanged event.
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
    Partial Public Class APIResultOfVariationInfo
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing fields hold values exactly as assigned, with no validation or trimming. If an
        ''' element is absent from the response XML, the field keeps its default: Nothing for
        ''' strings and objects, 0 for MessageCode, and the default value of ResultStatus for
        ''' Status.
        ''' </summary>
        Private statusField As ResultStatus
        
        Private messageCodeField As Integer
        
        Private messageField As String
        
        Private dataField As String
        
        ''' <summary>
        ''' This wrapper carries one VariationInfo object rather than an array. ResultData is
        ''' Nothing until it is assigned or filled from the response.
        ''' </summary>
        Private resultDataField As VariationInfo
        
        ''' <summary>
        ''' The explicit Order values fix the element sequence that the XmlSerializer writes and
        ''' expects. Once any member of a class has an Order, every serialized member needs one. A
        ''' property added to this class must therefore get its own Order value, here 5 or higher,
        ''' or building the serializer fails.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Status() As ResultStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                ' The event is raised on every assignment, even when the new value equals the old
                ' one. The string passed must match the property name exactly, or listeners
                ' filtering on the name will not refresh.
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
        
        ''' <summary>
        ''' Message and Data are separate plain strings next to the typed ResultData. Nothing here
        ''' parses them or ties them to Status or MessageCode.
        ''' </summary>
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
        ''' Because this is an XmlElement rather than an XmlArray, the payload is one nested
        ''' ResultData element whose children are the members of VariationInfo.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property ResultData() As VariationInfo
            Get
                Return Me.resultDataField
            End Get
            Set
                Me.resultDataField = value
                Me.RaisePropertyChanged("ResultData")
            End Set
        End Property
        
        ''' <summary>
        ''' Visual Basic backs this event with a hidden field named PropertyChangedEvent, which
        ''' RaisePropertyChanged reads directly to get the current handler list.
        ''' </summary>
        Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The handler list is copied into a local first. If a subscriber detaches between the
            ' Nothing check and the call, the call still uses the copy and cannot hit a null
            ' reference.
            Dim propertyChanged As PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the field is Nothing, so the setter only stores the value and
            ' nothing else happens.
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers run synchronously on the thread that ran the setter, with this object
                ' as sender. An exception thrown by a handler propagates out of the property
                ' setter.
                propertyChanged(Me, New PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Partial Public Class APIResultOfArrayOfAttributeInfo
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private statusField As ResultStatus
        
        Private messageCodeField As Integer
        
        Private messageField As String
        
        Private dataField As String
        
        ''' <summary>
        ''' This wrapper holds an array of AttributeInfo rather than a single object. The array is
        ''' Nothing by default, so callers should test for Nothing as well as for zero length before
        ''' indexing.
        ''' </summary>
        Private resultDataField() As AttributeInfo
        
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
        ''' XmlArray serializes ResultData as one wrapper element containing one child element per
        ''' AttributeInfo, rather than as repeated elements directly under the result.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=4)>  _
        Public Property ResultData() As AttributeInfo()
            Get
                ' The getter returns the same array reference it stores. Replacing one element in
                ' place changes this object's data without raising PropertyChanged; only assigning
                ' a whole new array raises the event.
                Return Me.resultDataField
            End Get
            Set
                Me.resultDataField = value
                Me.RaisePropertyChanged("ResultData")
            End Set
        End Property
        
        Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Partial Public Class ClassificationConfigurationInformationAttribute
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Each instance describes one named setting: a Name, a DefaultValue and a ListOfChoices,
        ''' all kept as plain strings.
        ''' </summary>
        Private nameField As String
        
        Private defaultValueField As String
        
        ''' <summary>
        ''' ListOfChoices is one string, not a collection. Nothing in this class splits or checks it
        ''' against DefaultValue, so any format it has is left to the caller.
        ''' </summary>
        Private listOfChoicesField As String
        
        ''' <summary>
        ''' Orders 0 to 2 put Name, DefaultValue and ListOfChoices in that fixed sequence in the
        ''' XML.
        ''' </summary>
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
        Public Property DefaultValue() As String
            Get
                Return Me.defaultValueField
            End Get
            Set
                Me.defaultValueField = value
                Me.RaisePropertyChanged("DefaultValue")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property ListOfChoices() As String
            Get
                Return Me.listOfChoicesField
            End Get
            Set
                Me.listOfChoicesField = value
                Me.RaisePropertyChanged("ListOfChoices")
            End Set
        End Property
        
        Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Partial Public Class ClassificationConfigurationInformation
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Name identifies the configuration as a whole, while each array element carries the name
        ''' of one of its settings.
        ''' </summary>
        Private nameField As String
        
        ''' <summary>
        ''' Nesting is two levels deep: a result holds an array of configurations, and each
        ''' configuration holds an array of these attribute objects.
        ''' </summary>
        Private classificationConfigurationInformationAttributeArrayField() As ClassificationConfigurationInformationAttribute
        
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
        
        ''' <summary>
        ''' The array is written as a wrapper element named after the property, with one child per
        ''' attribute. It stays Nothing until assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=1)>  _
        Public Property ClassificationConfigurationInformationAttributeArray() As ClassificationConfigurationInformationAttribute()
            Get
                Return Me.classificationConfigurationInformationAttributeArrayField
            End Get
            Set
                ' Replacing the array raises the full property name as the change notification.
                ' Changes to individual attribute objects raise events only on those objects, not
                ' on this configuration.
                Me.classificationConfigurationInformationAttributeArrayField = value
                Me.RaisePropertyChanged("ClassificationConfigurationInformationAttributeArray")
            End Set
        End Property
        
        Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Partial Public Class APIResultOfArrayOfClassificationConfigurationInformation
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private statusField As ResultStatus
        
        Private messageCodeField As Integer
        
        Private messageField As String
        
        Private dataField As String
        
        ''' <summary>
        ''' The payload here is an array of configurations, each carrying its own attribute array,
        ''' so one response can describe several configurations.
        ''' </summary>
        Private resultDataField() As ClassificationConfigurationInformation
        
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
        ''' As with the other array results, ResultData is a wrapper element whose children are the
        ''' configurations. A missing or empty wrapper must be handled by the caller.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=4)>  _
        Public Property ResultData() As ClassificationConfigurationInformation()
            Get
                Return Me.resultDataField
            End Get
            Set
                Me.resultDataField = value
                Me.RaisePropertyChanged("ResultData")
            End Set
        End Property
        
        Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Partial Public Class APIResultOfQuantityInfoResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private statusField As ResultStatus
        
        Private messageCodeField As Integer
        
        Private messageField As String
        
        Private dataField As String
        
        ''' <summary>
        ''' This wrapper carries one QuantityInfoResponse, so a single result holds one full set of
        ''' counts.
        ''' </summary>
        Private resultDataField As QuantityInfoResponse
        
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
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property ResultData() As QuantityInfoResponse
            Get
                Return Me.resultDataField
            End Get
            Set
                Me.resultDataField = value
                Me.RaisePropertyChanged("ResultData")
            End Set
        End Property
        
        Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Partial Public Class QuantityInfoResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Every count is a 32-bit Integer that starts at 0. A count missing from the XML is
        ''' therefore indistinguishable from a real zero.
        ''' </summary>
        Private availableField As Integer
        
        Private openAllocatedField As Integer
        
        Private openUnallocatedField As Integer
        
        Private pendingCheckoutField As Integer
        
        Private pendingPaymentField As Integer
        
        Private pendingShipmentField As Integer
        
        ''' <summary>
        ''' Total is stored as received and is not computed from the other counts. Setting Available
        ''' or any pending count leaves Total unchanged, and no check keeps them consistent.
        ''' </summary>
        Private totalField As Integer
        
        ''' <summary>
        ''' Six pooled counterparts follow, one for each count above except Available, and they
        ''' follow the same rule: each is stored independently.
        ''' </summary>
        Private openAllocatedPooledField As Integer
        
        Private openUnallocatedPooledField As Integer
        
        Private pendingCheckoutPooledField As Integer
        
        Private pendingPaymentPooledField As Integer
        
        Private pendingShipmentPooledField As Integer
        
        Private totalPooledField As Integer
        
        ''' <summary>
        ''' Orders 0 to 6 cover the seven unpooled counts and Orders 7 to 12 the six pooled ones.
        ''' The XML must list them in that sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Available() As Integer
            Get
                Return Me.availableField
            End Get
            Set
                Me.availableField = value
                Me.RaisePropertyChanged("Available")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property OpenAllocated() As Integer
            Get
                Return Me.openAllocatedField
            End Get
            Set
                Me.openAllocatedField = value
                Me.RaisePropertyChanged("OpenAllocated")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property OpenUnallocated() As Integer
            Get
                Return Me.openUnallocatedField
            End Get
            Set
                Me.openUnallocatedField = value
                Me.RaisePropertyChanged("OpenUnallocated")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property PendingCheckout() As Integer
            Get
                Return Me.pendingCheckoutField
            End Get
            Set
                Me.pendingCheckoutField = value
                Me.RaisePropertyChanged("PendingCheckout")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property PendingPayment() As Integer
            Get
                Return Me.pendingPaymentField
            End Get
            Set
                Me.pendingPaymentField = value
                Me.RaisePropertyChanged("PendingPayment")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property PendingShipment() As Integer
            Get
                Return Me.pendingShipmentField
            End Get
            Set
                Me.pendingShipmentField = value
                Me.RaisePropertyChanged("PendingShipment")
            End Set
        End Property
        
        ''' <summary>
        ''' Total has Order 6, the last of the unpooled block, so it is written after
        ''' PendingShipment and before OpenAllocatedPooled.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property Total() As Integer
            Get
                Return Me.totalField
            End Get
            Set
                Me.totalField = value
                Me.RaisePropertyChanged("Total")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property OpenAllocatedPooled() As Integer
            Get
                Return Me.openAllocatedPooledField
            End Get
            Set
                Me.openAllocatedPooledField = value
                Me.RaisePropertyChanged("OpenAllocatedPooled")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property OpenUnallocatedPooled() As Integer
            Get
                Return Me.openUnallocatedPooledField
            End Get
            Set
                Me.openUnallocatedPooledField = value
                Me.RaisePropertyChanged("OpenUnallocatedPooled")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property PendingCheckoutPooled() As Integer
            Get
                Return Me.pendingCheckoutPooledField
            End Get
            Set
                Me.pendingCheckoutPooledField = value
                Me.RaisePropertyChanged("PendingCheckoutPooled")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property PendingPaymentPooled() As Integer
            Get
                Return Me.pendingPaymentPooledField
            End Get
            Set
                Me.pendingPaymentPooledField = value
                Me.RaisePropertyChanged("PendingPaymentPooled")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property PendingShipmentPooled() As Integer
            Get
                Return Me.pendingShipmentPooledField
            End Get
            Set
                Me.pendingShipmentPooledField = value
                Me.RaisePropertyChanged("PendingShipmentPooled")
            End Set
        End Property
        
        ''' <summary>
        ''' TotalPooled has Order 12, the last element. A new count added to this class would need
        ''' Order 13 or a renumbering that matches the service's sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property TotalPooled() As Integer
            Get
                Return Me.totalPooledField
            End Get
            Set
                Me.totalPooledField = value
                Me.RaisePropertyChanged("TotalPooled")
            End Set
        End Property
        
        ''' <summary>
        ''' Each of the thirteen setters raises this event separately. Filling a whole response
        ''' therefore produces thirteen notifications, one per property.
        ''' </summary>
        Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Takes the same local-copy step as the other classes, so a subscriber detaching
            ' during a notification cannot cause a null reference here.
            Dim propertyChanged As PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
End Namespace
