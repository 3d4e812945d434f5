' Defines the XML shapes exchanged with a remote SOAP service: a credentials object, several
' result envelopes, an authorization record and the wrapped request for listing authorizations.
' XmlSerializer maps each data class to elements in the service namespace, writing them in the
' Order given on each property. The result envelopes share Status, MessageCode, Message and Data,
' and differ only in the type of ResultData. Each data class raises PropertyChanged from every
' setter, so anything bound to an instance is notified whether a caller or the deserializer
' assigns the property.
Option Strict On
Option Explicit On


Namespace CA_Admin
    
    ''' <summary>
    ''' Credentials object for the service, serialized with the service namespace so the receiving
    ''' side can match its elements by qualified name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class APICredentials
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the value sent as the first element, because DeveloperKey has Order 0.
        ''' </summary>
        Private developerKeyField As String
        
        ''' <summary>
        ''' Holds the value sent second, after DeveloperKey, because Password has Order 1.
        ''' </summary>
        Private passwordField As String
        
        ''' <summary>
        ''' Keeps any XML attributes on the credentials element that no property maps. This lets
        ''' them survive a read and a later write instead of being dropped.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property DeveloperKey() As String
            Get
                Return Me.developerKeyField
            End Get
            Set
                Me.developerKeyField = value
                ' The event fires on every assignment, even when the new value equals the old one,
                ' because the setter makes no comparison first.
                Me.RaisePropertyChanged("DeveloperKey")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
                Me.RaisePropertyChanged("Password")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                Me.anyAttrField = value
                ' Replacing the whole array raises the event, but changing one element inside the
                ' existing array does not, since the setter never runs.
                Me.RaisePropertyChanged("AnyAttr")
            End Set
        End Property
        
        ''' <summary>
        ''' VB stores subscribers for this event in the hidden field PropertyChangedEvent, which
        ''' RaisePropertyChanged reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The delegate is copied to a local first. If another thread removes the last handler
            ' between the check and the call, the local copy still holds the old list, so the call
            ' cannot hit Nothing.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' Not binds more loosely than Is, so this reads "not (propertyChanged Is Nothing)" and
            ' skips raising when no one has subscribed.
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
    Public Class APIResultOfString
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Takes the enum's default value when the reply leaves Status out, because the field is a
        ''' value type that starts at zero.
        ''' </summary>
        Private statusField As ResultStatus
        
        ''' <summary>
        ''' Stays 0 when the element is absent, so a 0 here cannot tell "no code sent" apart from an
        ''' actual code of 0.
        ''' </summary>
        Private messageCodeField As Integer
        
        Private messageField As String
        
        Private dataField As String
        
        ''' <summary>
        ''' Plain-text payload of this envelope. Only this member's type changes between the
        ''' APIResult classes.
        ''' </summary>
        Private resultDataField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Status() As ResultStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                ' Each setter passes its own property name as a literal string. Renaming a
                ' property without changing that string would make listeners receive a name that
                ' no longer exists.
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
        Public Property ResultData() As String
            Get
                Return Me.resultDataField
            End Get
            Set
                Me.resultDataField = value
                ' Assigning Nothing still raises the event, so listeners must accept a null
                ' ResultData.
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
        ''' Because this is a Boolean, an absent or empty reply reads as False, which looks the same
        ''' as a real False answer.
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
    Public Class AuthorizationResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Record for one authorization entry. Its six elements are written in order, from
        ''' AccountID at Order 0 to Status at Order 5.
        ''' </summary>
        Private accountIDField As String
        
        ''' <summary>
        ''' Numeric identifier that reads as 0 when missing.
        ''' </summary>
        Private localIDField As Integer
        
        Private accountNameField As String
        
        Private accountTypeField As String
        
        Private resourceNameField As String
        
        ''' <summary>
        ''' Status here is free text, unlike the ResultStatus enum used by the result envelopes, so
        ''' no fixed set of values is enforced when it is read.
        ''' </summary>
        Private statusField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property AccountID() As String
            Get
                Return Me.accountIDField
            End Get
            Set
                Me.accountIDField = value
                Me.RaisePropertyChanged("AccountID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property LocalID() As Integer
            Get
                Return Me.localIDField
            End Get
            Set
                Me.localIDField = value
                Me.RaisePropertyChanged("LocalID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property AccountName() As String
            Get
                Return Me.accountNameField
            End Get
            Set
                Me.accountNameField = value
                Me.RaisePropertyChanged("AccountName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property AccountType() As String
            Get
                Return Me.accountTypeField
            End Get
            Set
                Me.accountTypeField = value
                Me.RaisePropertyChanged("AccountType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property ResourceName() As String
            Get
                Return Me.resourceNameField
            End Get
            Set
                Me.resourceNameField = value
                Me.RaisePropertyChanged("ResourceName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property Status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                Me.RaisePropertyChanged("Status")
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
    Public Class APIResultOfArrayOfAuthorizationResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Envelope whose ResultData holds a list of AuthorizationResponse records instead of a
        ''' single value.
        ''' </summary>
        Private statusField As ResultStatus
        
        Private messageCodeField As Integer
        
        Private messageField As String
        
        Private dataField As String
        
        ''' <summary>
        ''' An empty list element gives a zero-length array, while a missing element leaves this
        ''' field as Nothing. Callers should check for both before indexing.
        ''' </summary>
        Private resultDataField() As AuthorizationResponse
        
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
        Public Property ResultData() As AuthorizationResponse()
            Get
                Return Me.resultDataField
            End Get
            Set
                Me.resultDataField = value
                ' Only swapping the whole array raises the event. Edits to an
                ' AuthorizationResponse inside it raise that item's own PropertyChanged instead.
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
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetAuthorizationList", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Friend Class GetAuthorizationListRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
        Public APICredentials As APICredentials
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public localID As String
        
        '''<remarks/>
        Public Sub New()
            ' A parameterless constructor lets the serialization stack create an empty request and
            ' then fill its members.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal APICredentials As APICredentials, ByVal localID As String)
            ' The parameters share names with the fields, so Me. is needed to reach the fields on
            ' the next two lines. Without it, each value would be assigned to itself.
            MyBase.New
            Me.APICredentials = APICredentials
            Me.localID = localID
        End Sub
    End Class
    
End Namespace
