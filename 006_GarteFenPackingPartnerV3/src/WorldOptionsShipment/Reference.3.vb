' Defines data contract types for a shipment web service (ShippingLabel, ValidationFault and
' ValidationDetail) and a WCF client that sends a ShipmentBookingRequest and returns the
' ShipmentBookingReply. Each contract class stores its values in private fields, exposes them
' through DataMember properties, and raises PropertyChanged from a setter only when the new value
' differs from the stored one. ExtensionData holds XML members that the class does not declare, so
' they survive a read and write round trip. ShipmentServiceClient adds no logic of its own: it
' passes each call through the channel that ClientBase builds, either from configuration or from
' an explicit binding and address.
Option Strict On
Option Explicit On


Namespace WorldOptionsShipment
''' <summary>
''' The Name and Namespace in the contract attribute must match the names the service uses in its
''' XML, or the class will not map to the service's data.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")> _
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.Runtime.Serialization.DataContractAttribute(Name:="ShippingLabel", [Namespace]:="http://schemas.datacontract.org/2004/07/WOModel.ShippingLabel")>  _
Class ShippingLabel
    Inherits Object
    Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' NonSerialized keeps the extension data out of the binary serialization that the Serializable
    ''' attribute enables. The data contract serializer still fills it through ExtensionData.
    ''' </summary>
    <System.NonSerializedAttribute()>  _
    Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
    
    ''' <summary>
    ''' OptionalField lets binary deserialization accept a stream that lacks this field, and the
    ''' field is then left at its default.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private ImageField() As Byte
    
    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private ImageLengthField As Integer
    
    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private IsThermalPrintField As Boolean
    
    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private LabelTypeField As String
    
    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private LabelURLField As String
    
    ''' <summary>
    ''' Browsable(false) hides this property from designer property grids.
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
    ''' The data contract serializer reads and writes Friend members marked DataMember, so these
    ''' properties do not need to be public.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute()>  _
    Friend Property Image() As Byte()
        Get
            Return Me.ImageField
        End Get
        Set
            ' Arrays are compared by reference. Assigning a new array with the same bytes still
            ' raises the event, while changing bytes inside the stored array raises nothing.
            If (Object.ReferenceEquals(Me.ImageField, value) <> true) Then
                Me.ImageField = value
                Me.RaisePropertyChanged("Image")
            End If
        End Set
    End Property
    
    <System.Runtime.Serialization.DataMemberAttribute()>  _
    Friend Property ImageLength() As Integer
        Get
            Return Me.ImageLengthField
        End Get
        Set
            ' Values are compared here: setting ImageLength to 500 when it is already 500 stores
            ' nothing and raises no event.
            If (Me.ImageLengthField.Equals(value) <> true) Then
                Me.ImageLengthField = value
                Me.RaisePropertyChanged("ImageLength")
            End If
        End Set
    End Property
    
    <System.Runtime.Serialization.DataMemberAttribute()>  _
    Friend Property IsThermalPrint() As Boolean
        Get
            Return Me.IsThermalPrintField
        End Get
        Set
            If (Me.IsThermalPrintField.Equals(value) <> true) Then
                Me.IsThermalPrintField = value
                Me.RaisePropertyChanged("IsThermalPrint")
            End If
        End Set
    End Property
    
    <System.Runtime.Serialization.DataMemberAttribute()>  _
    Friend Property LabelType() As String
        Get
            Return Me.LabelTypeField
        End Get
        Set
            ' Strings are compared by reference, so a separately built string with the same text
            ' can still count as a change and raise the event.
            If (Object.ReferenceEquals(Me.LabelTypeField, value) <> true) Then
                Me.LabelTypeField = value
                Me.RaisePropertyChanged("LabelType")
            End If
        End Set
    End Property
    
    <System.Runtime.Serialization.DataMemberAttribute()>  _
    Friend Property LabelURL() As String
        Get
            Return Me.LabelURLField
        End Get
        Set
            If (Object.ReferenceEquals(Me.LabelURLField, value) <> true) Then
                Me.LabelURLField = value
                Me.RaisePropertyChanged("LabelURL")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' PropertyChangedEvent, read in RaisePropertyChanged, is the hidden delegate field that Visual
    ''' Basic creates for this event.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' Copying the delegate to a local means a handler removed by another thread between the
        ' check and the call cannot leave a null reference.
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Carries the array of ValidationDetail items sent with a validation fault. It uses the same
''' change notification and extension data pattern as ShippingLabel.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")> _
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.Runtime.Serialization.DataContractAttribute(Name:="ValidationFault", [Namespace]:="http://www.microsoft.com/practices/EnterpriseLibrary/2007/01/wcf/validation")>  _
Class ValidationFault
    Inherits Object
    Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
    
    <System.NonSerializedAttribute()>  _
    Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
    
    ''' <summary>
    ''' Details stays Nothing when no details arrive, so a loop over it needs a Nothing check first.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private DetailsField() As ValidationDetail
    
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
    Friend Property Details() As ValidationDetail()
        Get
            Return Me.DetailsField
        End Get
        Set
            ' Another array reference comparison: replacing the array raises the event, and
            ' editing its elements does not.
            If (Object.ReferenceEquals(Me.DetailsField, value) <> true) Then
                Me.DetailsField = value
                Me.RaisePropertyChanged("Details")
            End If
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
''' The namespace is joined from two literals at compile time, and the joined result must still
''' equal the service's namespace in full.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")> _
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.Runtime.Serialization.DataContractAttribute(Name:="ValidationDetail", [Namespace]:="http://schemas.datacontract.org/2004/07/Microsoft.Practices.EnterpriseLibrary." & _ 
    "Validation.Integration.WCF")>  _
Class ValidationDetail
    Inherits Object
    Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
    
    <System.NonSerializedAttribute()>  _
    Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
    
    ''' <summary>
    ''' Key, Message and Tag are all optional and stay Nothing until they are set or deserialized.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private KeyField As String
    
    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private MessageField As String
    
    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private TagField As String
    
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
    Friend Property Key() As String
        Get
            Return Me.KeyField
        End Get
        Set
            ' A reference comparison like the other string setters, so an equal but distinct
            ' string still raises Key.
            If (Object.ReferenceEquals(Me.KeyField, value) <> true) Then
                Me.KeyField = value
                Me.RaisePropertyChanged("Key")
            End If
        End Set
    End Property
    
    <System.Runtime.Serialization.DataMemberAttribute()>  _
    Friend Property Message() As String
        Get
            Return Me.MessageField
        End Get
        Set
            If (Object.ReferenceEquals(Me.MessageField, value) <> true) Then
                Me.MessageField = value
                Me.RaisePropertyChanged("Message")
            End If
        End Set
    End Property
    
    <System.Runtime.Serialization.DataMemberAttribute()>  _
    Friend Property Tag() As String
        Get
            Return Me.TagField
        End Get
        Set
            If (Object.ReferenceEquals(Me.TagField, value) <> true) Then
                Me.TagField = value
                Me.RaisePropertyChanged("Tag")
            End If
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
''' ClientBase creates and owns the channel to the service; this class only adds typed constructors
''' and forwards the single operation.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
Friend Class ShipmentServiceClient
    Inherits System.ServiceModel.ClientBase(Of WorldOptionsShipment.IShipmentService)
    Implements WorldOptionsShipment.IShipmentService
    
    ''' <summary>
    ''' Uses the one endpoint configured for IShipmentService in the application configuration.
    ''' Construction throws if there are none or several.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Sub New(ByVal endpointConfigurationName As String)
        MyBase.New(endpointConfigurationName)
    End Sub
    
    ''' <summary>
    ''' Takes the endpoint settings by name but replaces their address with remoteAddress.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub
    
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub
    
    ''' <summary>
    ''' Needs no configuration file, because the binding and address are given in code.
    ''' </summary>
    Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(binding, remoteAddress)
    End Sub
    
    Public Function DoShipment(ByVal shipment As WorldOptionsShipment.ShipmentBookingRequest) As WorldOptionsShipment.ShipmentBookingReply Implements WorldOptionsShipment.IShipmentService.DoShipment
        ' The call is synchronous and blocks until a reply or fault arrives. Faults and transport
        ' errors come back to the caller as exceptions from the channel.
        Return MyBase.Channel.DoShipment(shipment)
    End Function
End Class
End Namespace
