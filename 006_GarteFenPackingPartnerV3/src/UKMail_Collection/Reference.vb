' Defines the data contracts and the client proxy for booking a collection with a remote web
' service over WCF. The caller fills an AddCollectionWebRequest, which carries the shared
' credentials from WebRequest plus the collection details, and passes it to
' UKMCollectionServiceClient.BookCollection. The proxy serializes the request, sends it through
' the channel that ClientBase builds from configuration or from the binding and address given, and
' deserializes the reply into UKMAddCollectionWebResponse. That reply carries the inherited
' Result, optional Errors and Warnings arrays, a booking message and a job number. Each contract
' class raises PropertyChanged only when a setter sees a changed value.
Option Strict On
Option Explicit On


Namespace UKMail_Collection
    
    ''' <summary>
    ''' Base request contract holding the credentials every call needs. The KnownType attribute lets
    ''' DataContractSerializer write and read an AddCollectionWebRequest wherever the contract
    ''' declares a WebRequest; without it, sending the derived type fails with an unexpected-type
    ''' serialization error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="WebRequest", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(AddCollectionWebRequest))>  _
    Class WebRequest
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds XML elements the contract does not define, so a received object can be written
        ''' back without losing them. It is excluded from runtime (Serializable) serialization
        ''' because ExtensionDataObject is not meant to be persisted that way.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private AuthenticationTokenField As String
        
        Private UsernameField As String
        
        ''' <summary>
        ''' Setting this raises no PropertyChanged, unlike the data members below; only the
        ''' serializer is expected to fill it.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsRequired means reading a message that lacks this element throws a
        ''' SerializationException. On writing, a Nothing value is still emitted, as a nil element,
        ''' because EmitDefaultValue keeps its default of True.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property AuthenticationToken() As String
            Get
                Return Me.AuthenticationTokenField
            End Get
            Set
                ' Strings are compared by reference, not content. Assigning a different String
                ' instance that holds the same text still stores it and raises the event, while
                ' assigning the same instance again does neither.
                If (Object.ReferenceEquals(Me.AuthenticationTokenField, value) <> true) Then
                    Me.AuthenticationTokenField = value
                    Me.RaisePropertyChanged("AuthenticationToken")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property Username() As String
            Get
                Return Me.UsernameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UsernameField, value) <> true) Then
                    Me.UsernameField = value
                    Me.RaisePropertyChanged("Username")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' A VB RaiseEvent with no handlers attached does nothing, so no null check is needed
        ''' before raising.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so derived contracts such as AddCollectionWebRequest can signal changes to
        ''' their own members through this one event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Collection booking request. All six members are required, so each is always serialized, and
    ''' a missing element on reading throws.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="AddCollectionWebRequest", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts")>  _
    Class AddCollectionWebRequest
        Inherits WebRequest
        
        Private AccountNumberField As String
        
        Private ClosedForLunchField As Boolean
        
        ''' <summary>
        ''' Date is a value type, so an unset date is sent as Date.MinValue rather than left out.
        ''' The same holds for LatestTime and RequestedCollectionDate.
        ''' </summary>
        Private EarliestTimeField As Date
        
        Private LatestTimeField As Date
        
        Private RequestedCollectionDateField As Date
        
        Private SpecialInstructionsField As String
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property AccountNumber() As String
            Get
                Return Me.AccountNumberField
            End Get
            Set
                If (Object.ReferenceEquals(Me.AccountNumberField, value) <> true) Then
                    Me.AccountNumberField = value
                    Me.RaisePropertyChanged("AccountNumber")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property ClosedForLunch() As Boolean
            Get
                Return Me.ClosedForLunchField
            End Get
            Set
                ' Value types use Equals, so assigning the stored value again is ignored. Setting
                ' ClosedForLunch to True twice raises PropertyChanged once.
                If (Me.ClosedForLunchField.Equals(value) <> true) Then
                    Me.ClosedForLunchField = value
                    Me.RaisePropertyChanged("ClosedForLunch")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property EarliestTime() As Date
            Get
                Return Me.EarliestTimeField
            End Get
            Set
                ' DateTime.Equals compares ticks only, not Kind. Assigning a value that differs
                ' only in Kind (Local versus Utc at the same ticks) is ignored, and the field
                ' keeps its old Kind.
                If (Me.EarliestTimeField.Equals(value) <> true) Then
                    Me.EarliestTimeField = value
                    Me.RaisePropertyChanged("EarliestTime")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property LatestTime() As Date
            Get
                Return Me.LatestTimeField
            End Get
            Set
                If (Me.LatestTimeField.Equals(value) <> true) Then
                    Me.LatestTimeField = value
                    Me.RaisePropertyChanged("LatestTime")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property RequestedCollectionDate() As Date
            Get
                Return Me.RequestedCollectionDateField
            End Get
            Set
                If (Me.RequestedCollectionDateField.Equals(value) <> true) Then
                    Me.RequestedCollectionDateField = value
                    Me.RaisePropertyChanged("RequestedCollectionDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property SpecialInstructions() As String
            Get
                Return Me.SpecialInstructionsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.SpecialInstructionsField, value) <> true) Then
                    Me.SpecialInstructionsField = value
                    Me.RaisePropertyChanged("SpecialInstructions")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Base reply contract. Result is required, while Errors and Warnings may be missing from the
    ''' reply, leaving those arrays Nothing rather than empty. Readers must check for Nothing before
    ''' iterating. KnownType lets the reply arrive as UKMAddCollectionWebResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="UKMWebResponse", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(UKMAddCollectionWebResponse))>  _
    Class UKMWebResponse
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets runtime serialization read older payloads that lack this field
        ''' without failing; the matching DataMember has no IsRequired for the same reason on the
        ''' wire.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ErrorsField() As UKMWebError
        
        Private ResultField As UKMResultState
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private WarningsField() As UKMWebWarning
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Errors() As UKMWebError()
            Get
                Return Me.ErrorsField
            End Get
            Set
                ' Arrays are compared by reference. Changing an element inside the existing array
                ' raises nothing; only assigning a different array instance does.
                If (Object.ReferenceEquals(Me.ErrorsField, value) <> true) Then
                    Me.ErrorsField = value
                    Me.RaisePropertyChanged("Errors")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property Result() As UKMResultState
            Get
                Return Me.ResultField
            End Get
            Set
                ' Equals on the enum boxes the value but still compares it by value, so
                ' reassigning the same state raises nothing.
                If (Me.ResultField.Equals(value) <> true) Then
                    Me.ResultField = value
                    Me.RaisePropertyChanged("Result")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Warnings() As UKMWebWarning()
            Get
                Return Me.WarningsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.WarningsField, value) <> true) Then
                    Me.WarningsField = value
                    Me.RaisePropertyChanged("Warnings")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply to a collection booking. Both members are optional and stay Nothing when the service
    ''' omits them, which can happen even when the base Result is present.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="UKMAddCollectionWebResponse", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts")>  _
    Class UKMAddCollectionWebResponse
        Inherits UKMWebResponse
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BookingMessageField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CollectionJobNumberField As String
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property BookingMessage() As String
            Get
                Return Me.BookingMessageField
            End Get
            Set
                If (Object.ReferenceEquals(Me.BookingMessageField, value) <> true) Then
                    Me.BookingMessageField = value
                    Me.RaisePropertyChanged("BookingMessage")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property CollectionJobNumber() As String
            Get
                Return Me.CollectionJobNumberField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CollectionJobNumberField, value) <> true) Then
                    Me.CollectionJobNumberField = value
                    Me.RaisePropertyChanged("CollectionJobNumber")
                End If
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="UKMWebError", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts")>  _
    Class UKMWebError
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' When the element is absent the Integer keeps its default of 0, so a 0 Code cannot tell
        ''' an omitted code from one actually sent as 0.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CodeField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DescriptionField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Code() As Integer
            Get
                Return Me.CodeField
            End Get
            Set
                If (Me.CodeField.Equals(value) <> true) Then
                    Me.CodeField = value
                    Me.RaisePropertyChanged("Code")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Description() As String
            Get
                Return Me.DescriptionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DescriptionField, value) <> true) Then
                    Me.DescriptionField = value
                    Me.RaisePropertyChanged("Description")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Same shape as UKMWebError, with Code and Description that default to 0 and Nothing when
    ''' omitted, but a separate contract name so warnings and errors deserialize into distinct
    ''' types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="UKMWebWarning", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts")>  _
    Class UKMWebWarning
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CodeField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DescriptionField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Code() As Integer
            Get
                Return Me.CodeField
            End Get
            Set
                If (Me.CodeField.Equals(value) <> true) Then
                    Me.CodeField = value
                    Me.RaisePropertyChanged("Code")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Description() As String
            Get
                Return Me.DescriptionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DescriptionField, value) <> true) Then
                    Me.DescriptionField = value
                    Me.RaisePropertyChanged("Description")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Proxy over ClientBase. Each constructor forwards to the matching ClientBase overload, which
    ''' sets up the endpoint. The channel is built on first use of Channel, and after a
    ''' communication failure the client is faulted and must be aborted rather than reused.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Friend Class UKMCollectionServiceClient
        Inherits System.ServiceModel.ClientBase(Of GarteFen.PackingPartnerV3.UKMail_Collection.IUKMCollectionService)
        Implements GarteFen.PackingPartnerV3.UKMail_Collection.IUKMCollectionService
        
        ''' <summary>
        ''' Uses the single endpoint configured for the IUKMCollectionService contract; construction
        ''' throws if none or more than one exists.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' The configured endpoint supplies the binding and behaviours, while the given string
        ''' replaces only its address.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the endpoint entirely in code, bypassing configuration.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        Public Function BookCollection(ByVal request As AddCollectionWebRequest) As UKMAddCollectionWebResponse Implements IUKMCollectionService.BookCollection
            ' Forwards the call unchanged through the channel; serialization, the network round
            ' trip and deserialization happen inside it. Transport or fault errors surface as
            ' exceptions, not through the response's Errors array.
            Return MyBase.Channel.BookCollection(request)
        End Function
    End Class
End Namespace
