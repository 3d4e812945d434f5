' Describes the XML shapes of small request objects and of the result envelopes read back from a
' web service. The request objects each hold one of three things: a carrier and class code, two
' status strings, or a note with an overwrite flag. Each envelope pairs a ResultStatus, a numeric
' code and message text with a typed ResultData: a single Boolean in APIResultOfBoolean, or an
' array of OrderUpdateResponse in the array variant. OrderUpdateResponse reports each area of an
' update as its own success flag and message. Every class repeats one pattern: a private field, a
' setter that stores the value and then raises PropertyChanged, and its own RaisePropertyChanged
' helper.
Namespace CA_Orders

    ''' <summary>
    ''' XmlType puts these types in the web-service namespace, not the data-contract namespace used
    ''' by Order. XmlSerializer matches elements by both name and namespace, so changing it stops
    ''' existing XML from being read into this class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class APIResultOfBoolean
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' XmlSerializer writes enum values as their member names, so renaming a ResultStatus
        ''' member changes which XML text matches.
        ''' </summary>
        Private statusField As ResultStatus
        
        ''' <summary>
        ''' MessageCode is an Integer that is always written and is 0 when never set, so after a
        ''' round trip a zero code cannot be told from an absent one.
        ''' </summary>
        Private messageCodeField As Integer
        
        Private messageField As String
        
        ''' <summary>
        ''' Data is free text that sits beside the typed ResultData; nothing in this class parses
        ''' it.
        ''' </summary>
        Private dataField As String
        
        ''' <summary>
        ''' A Boolean result defaults to False, the same value as an unset one, so ResultData only
        ''' means something when read together with Status.
        ''' </summary>
        Private resultDataField As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Status() As ResultStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                ' The setter does not compare values, so it raises even when the new status equals
                ' the old one.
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
        Public Property ResultData() As Boolean
            Get
                Return Me.resultDataField
            End Get
            Set
                Me.resultDataField = value
                Me.RaisePropertyChanged("ResultData")
            End Set
        End Property
        
        ''' <summary>
        ''' Implements ties this event to INotifyPropertyChanged.PropertyChanged, so data binding
        ''' that looks through that interface subscribes here.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Handlers run synchronously on the thread doing the assignment. An exception from a
        ''' handler propagates out of the setter after the field has already changed.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Reports five areas of an update, each as a success flag paired with message text: flags and
    ''' notes, order status, shipping and COID, billing and payment, and requested shipping method.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class OrderUpdateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The five Boolean flags are always serialized and read False when absent, so once
        ''' deserialized a missing element looks the same as an explicit failure.
        ''' </summary>
        Private flagAndNotesSuccessField As Boolean
        
        ''' <summary>
        ''' A message string that is Nothing is left out of the XML, while an empty string writes an
        ''' empty element.
        ''' </summary>
        Private flagAndNotesMessageField As String
        
        Private orderStatusSuccessField As Boolean
        
        Private orderStatusMessageField As String
        
        Private shippingAndCOIDSuccessField As Boolean
        
        Private shippingAndCOIDMessageField As String
        
        Private billingAndPaymentSuccessField As Boolean
        
        Private billingAndPaymentMessageField As String
        
        Private requestedShippingMethodSuccessField As Boolean
        
        Private requestedShippingMethodMessageField As String
        
        ''' <summary>
        ''' Order numbers alternate flag then message for each area, from 0 and 1 for flags and
        ''' notes to 8 and 9 for the requested shipping method. A new area would take 10 and 11.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property FlagAndNotesSuccess() As Boolean
            Get
                Return Me.flagAndNotesSuccessField
            End Get
            Set
                ' Each property raises its own event, so a listener on this object gets ten
                ' separate notifications when a response is filled in one field at a time.
                Me.flagAndNotesSuccessField = value
                Me.RaisePropertyChanged("FlagAndNotesSuccess")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property FlagAndNotesMessage() As String
            Get
                Return Me.flagAndNotesMessageField
            End Get
            Set
                Me.flagAndNotesMessageField = value
                Me.RaisePropertyChanged("FlagAndNotesMessage")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property OrderStatusSuccess() As Boolean
            Get
                Return Me.orderStatusSuccessField
            End Get
            Set
                Me.orderStatusSuccessField = value
                Me.RaisePropertyChanged("OrderStatusSuccess")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property OrderStatusMessage() As String
            Get
                Return Me.orderStatusMessageField
            End Get
            Set
                Me.orderStatusMessageField = value
                Me.RaisePropertyChanged("OrderStatusMessage")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property ShippingAndCOIDSuccess() As Boolean
            Get
                Return Me.shippingAndCOIDSuccessField
            End Get
            Set
                Me.shippingAndCOIDSuccessField = value
                Me.RaisePropertyChanged("ShippingAndCOIDSuccess")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property ShippingAndCOIDMessage() As String
            Get
                Return Me.shippingAndCOIDMessageField
            End Get
            Set
                Me.shippingAndCOIDMessageField = value
                Me.RaisePropertyChanged("ShippingAndCOIDMessage")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property BillingAndPaymentSuccess() As Boolean
            Get
                Return Me.billingAndPaymentSuccessField
            End Get
            Set
                Me.billingAndPaymentSuccessField = value
                Me.RaisePropertyChanged("BillingAndPaymentSuccess")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property BillingAndPaymentMessage() As String
            Get
                Return Me.billingAndPaymentMessageField
            End Get
            Set
                Me.billingAndPaymentMessageField = value
                Me.RaisePropertyChanged("BillingAndPaymentMessage")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property RequestedShippingMethodSuccess() As Boolean
            Get
                Return Me.requestedShippingMethodSuccessField
            End Get
            Set
                Me.requestedShippingMethodSuccessField = value
                Me.RaisePropertyChanged("RequestedShippingMethodSuccess")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property RequestedShippingMethodMessage() As String
            Get
                Return Me.requestedShippingMethodMessageField
            End Get
            Set
                Me.requestedShippingMethodMessageField = value
                Me.RaisePropertyChanged("RequestedShippingMethodMessage")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' The Nothing test covers objects that have no subscribers, such as one XmlSerializer
        ''' creates and fills before any handler could be attached.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Uses the same envelope as APIResultOfBoolean, except that ResultData carries
    ''' OrderUpdateResponse items instead of one Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class APIResultOfArrayOfOrderUpdateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Status, MessageCode, Message and Data match APIResultOfBoolean in name and Order number,
        ''' so in XML the two envelopes differ only by the ResultData element.
        ''' </summary>
        Private statusField As ResultStatus
        
        Private messageCodeField As Integer
        
        Private messageField As String
        
        Private dataField As String
        
        ''' <summary>
        ''' Assigning ResultData replaces the whole reference; changing one item of the current
        ''' array in place raises no event.
        ''' </summary>
        Private resultDataField() As OrderUpdateResponse
        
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
        ''' XmlArray makes ResultData a wrapper element whose children are OrderUpdateResponse
        ''' elements. A missing wrapper leaves the property Nothing, and a present but empty wrapper
        ''' gives an empty array, so code that loops over it must handle both cases.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=4)>  _
        Public Property ResultData() As OrderUpdateResponse()
            Get
                Return Me.resultDataField
            End Get
            Set
                Me.resultDataField = value
                Me.RaisePropertyChanged("ResultData")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Each class has its own copy of this helper because the event belongs to that class, so a
        ''' raise here reaches only handlers attached to this object.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Carries two free-form codes as plain strings. No check or lookup happens here, so any value,
    ''' Nothing included, is accepted and serialized as given.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class ShippingMethodInfoUpdateSubmit
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private carrierCodeField As String
        
        Private classCodeField As String

        ''' <summary>
        ''' CarrierCode is written before ClassCode; swapping the Order numbers changes the sequence
        ''' in which the elements are written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property CarrierCode() As String
            Get
                Return Me.carrierCodeField
            End Get
            Set
                Me.carrierCodeField = value
                Me.RaisePropertyChanged("CarrierCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property ClassCode() As String
            Get
                Return Me.classCodeField
            End Get
            Set
                Me.classCodeField = value
                Me.RaisePropertyChanged("ClassCode")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' PropertyChangedEvent becomes Nothing again when the last handler is removed. Reading it
        ''' once keeps the test and the call on the same delegate.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Statuses are plain strings rather than enums, so a misspelled value is not caught here and
    ''' reaches the XML unchanged.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class OrderStatusUpdateSubmit
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private checkoutPaymentStatusField As String
        
        Private shippingStatusField As String
        
        ''' <summary>
        ''' A Nothing value leaves its element out of the XML, so either status can be omitted while
        ''' the other is written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property CheckoutPaymentStatus() As String
            Get
                Return Me.checkoutPaymentStatusField
            End Get
            Set
                Me.checkoutPaymentStatusField = value
                Me.RaisePropertyChanged("CheckoutPaymentStatus")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property ShippingStatus() As String
            Get
                Return Me.shippingStatusField
            End Get
            Set
                Me.shippingStatusField = value
                Me.RaisePropertyChanged("ShippingStatus")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' propertyName is passed through unchecked, so it must match the property name exactly for
        ''' bindings to react. That is why each setter passes its own name as a literal.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Pairs note text with a ShouldOverwrite flag. The flag has no Specified companion, so it is
    ''' always sent, as False unless set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class TransactionNoteSubmit
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private noteField As String
        
        Private shouldOverwriteField As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Note() As String
            Get
                Return Me.noteField
            End Get
            Set
                ' Note is sent exactly as assigned: Nothing omits the element, while an empty
                ' string writes an empty Note element.
                Me.noteField = value
                Me.RaisePropertyChanged("Note")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property ShouldOverwrite() As Boolean
            Get
                Return Me.shouldOverwriteField
            End Get
            Set
                ' Reassigning the same flag value still raises the event, since no comparison is
                ' made.
                Me.shouldOverwriteField = value
                Me.RaisePropertyChanged("ShouldOverwrite")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected rather than Private, so a class deriving from this one could raise the event
        ''' for its own properties, the way OrderSubmit does with Order.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
End Namespace
