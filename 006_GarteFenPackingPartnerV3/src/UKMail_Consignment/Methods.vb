' Defines the WCF data contracts that carry replies from the UKMail consignment service, and a
' client proxy that sends requests to that service. Each call on UKMConsignmentServiceClient is
' passed unchanged to the channel held by ClientBase. DataContractSerializer turns the reply into
' one of the response classes, and each of them inherits the Errors, Warnings and Result members
' of UKMWebResponse. Every data-member setter raises PropertyChanged only when a different
' instance or value is stored, so views bound to these objects see caller edits. A second
' namespace holds ShipmentBookingRequest, which is built on the same pattern but has its own
' notification code and its own contract namespace.
Namespace UKMail_Consignment
''' <summary>
''' Class UKMWebResponse.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
 System.Runtime.Serialization.DataContractAttribute(Name:="UKMWebResponse", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"), _
 System.Runtime.Serialization.KnownTypeAttribute(GetType(UKMAddInternationalConsignmentWebResponse)), _
 System.Runtime.Serialization.KnownTypeAttribute(GetType(UKMAddReturnToSenderWebResponse)), _
 System.Runtime.Serialization.KnownTypeAttribute(GetType(UKMAddSendToThirdPartyWebResponse)), _
 System.Runtime.Serialization.KnownTypeAttribute(GetType(UKMCancelConsignmentWebResponse)), _
 System.Runtime.Serialization.KnownTypeAttribute(GetType(UKMCancelReturnWebResponse)), _
 System.Runtime.Serialization.KnownTypeAttribute(GetType(UKMAddDomesticConsignmentWebResponse))> _
<Serializable()> _
Class UKMWebResponse
    Inherits Object
    Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' NonSerialized keeps this out of binary serialization, so any unknown XML elements that
    ''' DataContractSerializer captured here are lost when the object is copied through a binary
    ''' formatter; they survive only on a data-contract round trip.
    ''' </summary>
    <System.NonSerialized()> _
    Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

    ''' <summary>
    ''' OptionalField lets an older binary stream that lacks this field still deserialize, leaving
    ''' it Nothing. The data member is not required either, so a reply without errors may hold
    ''' Nothing rather than an empty array, and readers must allow for both.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private ErrorsField() As UKMWebError

    ''' <summary>
    ''' Result carries no OptionalField and its data member is marked IsRequired, so deserializing
    ''' XML that lacks a Result element fails instead of leaving the type's default value.
    ''' </summary>
    Private ResultField As UKMResultState

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private WarningsField() As UKMWebWarning

    ''' <summary>
    ''' ExtensionData.
    ''' </summary>
    ''' <value>The extension data.</value>
    Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
        Get
            ' Returns whatever unrecognised content the serializer last stored, or Nothing for an
            ' object built in code.
            Return Me.extensionDataField
        End Get
        Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
            ' Unlike the data-member setters, this one raises no PropertyChanged, so bindings
            ' never see extension data change.
            Me.extensionDataField = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the errors.
    ''' </summary>
    ''' <value>The errors.</value>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Friend Property Errors() As UKMWebError()
        Get
            ' Friend visibility does not hide this member from the serializer, because
            ' DataContractSerializer reads and writes any member marked DataMember, whatever its
            ' access level.
            Return Me.ErrorsField
        End Get
        Set(ByVal value As UKMWebError())
            ' The comparison is by reference. Assigning the same array again is silent, but a new
            ' array with identical contents still counts as a change and raises Errors.
            If (Object.ReferenceEquals(Me.ErrorsField, value) <> True) Then
                Me.ErrorsField = value
                Me.RaisePropertyChanged("Errors")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the result.
    ''' </summary>
    ''' <value>The result.</value>
    <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True)> _
    Friend Property Result() As UKMResultState
        Get
            Return Me.ResultField
        End Get
        Set(ByVal value As UKMResultState)
            ' Result is compared with Equals rather than by reference, so storing a value equal to
            ' the current one raises nothing.
            If (Me.ResultField.Equals(value) <> True) Then
                Me.ResultField = value
                Me.RaisePropertyChanged("Result")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the warnings.
    ''' </summary>
    ''' <value>The warnings.</value>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Friend Property Warnings() As UKMWebWarning()
        Get
            Return Me.WarningsField
        End Get
        Set(ByVal value As UKMWebWarning())
            ' This follows the same reference rule as Errors. Storing Nothing over Nothing is
            ' silent, while storing Nothing over an existing array raises Warnings.
            If (Object.ReferenceEquals(Me.WarningsField, value) <> True) Then
                Me.WarningsField = value
                Me.RaisePropertyChanged("Warnings")
            End If
        End Set
    End Property

    ''' <summary>
    ''' VB gives this event a hidden backing field named PropertyChangedEvent, and
    ''' RaisePropertyChanged reads that field directly.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises the property changed.
    ''' </summary>
    ''' <param name="propertyName">Name of the property.</param>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' The delegate is copied to a local first, so a handler removed on another thread between
        ' the test and the call cannot leave a Nothing delegate being invoked.
        Dim changedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        ' With no subscribers, nothing is raised, and a setter then costs only its comparison and
        ' assignment.
        If (Not (changedHandler) Is Nothing) Then
            ' The sender is Me, so a derived reply reports itself. The argument carries the name
            ' the setter passed, for example ConsignmentNumber from the derived classes.
            changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Class UKMAddInternationalConsignmentWebResponse.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
 System.Runtime.Serialization.DataContractAttribute(Name:="UKMAddInternationalConsignmentWebResponse", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts")> _
<Serializable()> _
Class UKMAddInternationalConsignmentWebResponse
    Inherits UKMWebResponse

    ''' <summary>
    ''' Optional in both binary and XML form, so a reply that omits the element leaves Nothing here.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private ConsignmentNumberField As String

    ''' <summary>
    ''' Held as a raw byte array exactly as received; nothing in this class decodes or checks its
    ''' content.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private InvoiceBytesField() As Byte

    ''' <summary>
    ''' This is a jagged array: each outer element is an independent byte array with its own length.
    ''' For example, two entries of 1200 and 900 bytes give Labels.Length 2, Labels(0).Length 1200
    ''' and Labels(1).Length 900.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private LabelsField()() As Byte

    ''' <summary>
    ''' Gets or sets the consignment number.
    ''' </summary>
    ''' <value>The consignment number.</value>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Friend Property ConsignmentNumber() As String
        Get
            ' Returns Nothing until a reply or a caller has set a number.
            Return Me.ConsignmentNumberField
        End Get
        Set(ByVal value As String)
            ' String setters also compare by reference, so assigning equal text held in a
            ' different string instance still raises ConsignmentNumber.
            If (Object.ReferenceEquals(Me.ConsignmentNumberField, value) <> True) Then
                Me.ConsignmentNumberField = value
                Me.RaisePropertyChanged("ConsignmentNumber")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the invoice bytes.
    ''' </summary>
    ''' <value>The invoice bytes.</value>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Friend Property InvoiceBytes() As Byte()
        Get
            ' Returns the stored array itself, so changes a caller makes to its bytes alter this
            ' object without raising PropertyChanged.
            Return Me.InvoiceBytesField
        End Get
        Set(ByVal value() As Byte)
            ' Only a different array reference counts as a change. Rewriting bytes inside the
            ' current array raises nothing.
            If (Object.ReferenceEquals(Me.InvoiceBytesField, value) <> True) Then
                Me.InvoiceBytesField = value
                Me.RaisePropertyChanged("InvoiceBytes")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the labels.
    ''' </summary>
    ''' <value>The labels.</value>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Friend Property Labels() As Byte()()
        Get
            ' Returns the outer array itself, so replacing an inner element in place raises no
            ' notification.
            Return Me.LabelsField
        End Get
        Set(ByVal value()() As Byte)
            ' The reference check looks at the outer array only, so reassigning the same outer
            ' array after swapping an inner label is silent.
            If (Object.ReferenceEquals(Me.LabelsField, value) <> True) Then
                Me.LabelsField = value
                Me.RaisePropertyChanged("Labels")
            End If
        End Set
    End Property
End Class

''' <summary>
''' Class UKMAddReturnToSenderWebResponse.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
 System.Runtime.Serialization.DataContractAttribute(Name:="UKMAddReturnToSenderWebResponse", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts")> _
<Serializable()> _
Class UKMAddReturnToSenderWebResponse
    Inherits UKMWebResponse

    ''' <summary>
    ''' Besides the inherited Errors, Warnings and Result, this reply adds only the consignment
    ''' number.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private ConsignmentNumberField As String

    ''' <summary>
    ''' Gets or sets the consignment number.
    ''' </summary>
    ''' <value>The consignment number.</value>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Friend Property ConsignmentNumber() As String
        Get
            ' Returns Nothing when the reply carried no number.
            Return Me.ConsignmentNumberField
        End Get
        Set(ByVal value As String)
            ' The same reference rule as the other string setters applies here.
            If (Object.ReferenceEquals(Me.ConsignmentNumberField, value) <> True) Then
                Me.ConsignmentNumberField = value
                Me.RaisePropertyChanged("ConsignmentNumber")
            End If
        End Set
    End Property
End Class

''' <summary>
''' Class UKMAddSendToThirdPartyWebResponse.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
 System.Runtime.Serialization.DataContractAttribute(Name:="UKMAddSendToThirdPartyWebResponse", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts")> _
<Serializable()> _
Class UKMAddSendToThirdPartyWebResponse
    Inherits UKMWebResponse

    ''' <summary>
    ''' Like the return-to-sender reply, this adds only a consignment number to the inherited
    ''' members.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private ConsignmentNumberField As String

    ''' <summary>
    ''' Gets or sets the consignment number.
    ''' </summary>
    ''' <value>The consignment number.</value>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Friend Property ConsignmentNumber() As String
        Get
            Return Me.ConsignmentNumberField
        End Get
        Set(ByVal value As String)
            ' Raises ConsignmentNumber only when a different string instance is stored.
            If (Object.ReferenceEquals(Me.ConsignmentNumberField, value) <> True) Then
                Me.ConsignmentNumberField = value
                Me.RaisePropertyChanged("ConsignmentNumber")
            End If
        End Set
    End Property
End Class

''' <summary>
''' Class UKMCancelConsignmentWebResponse.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
 System.Runtime.Serialization.DataContractAttribute(Name:="UKMCancelConsignmentWebResponse", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts")> _
<Serializable()> _
Class UKMCancelConsignmentWebResponse
    Inherits UKMWebResponse
End Class

''' <summary>
''' Class UKMCancelReturnWebResponse.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
 System.Runtime.Serialization.DataContractAttribute(Name:="UKMCancelReturnWebResponse", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts")> _
<Serializable()> _
Class UKMCancelReturnWebResponse
    Inherits UKMWebResponse
End Class

''' <summary>
''' Class UKMAddDomesticConsignmentWebResponse.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
 System.Runtime.Serialization.DataContractAttribute(Name:="UKMAddDomesticConsignmentWebResponse", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts")> _
<Serializable()> _
Class UKMAddDomesticConsignmentWebResponse
    Inherits UKMWebResponse

    ''' <summary>
    ''' The domestic reply carries a number and labels but, unlike the international reply, no
    ''' invoice bytes.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private ConsignmentNumberField As String

    ''' <summary>
    ''' This is the same jagged layout as in the international reply: one inner byte array per
    ''' entry, each of any length.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private LabelsField()() As Byte

    ''' <summary>
    ''' Gets or sets the consignment number.
    ''' </summary>
    ''' <value>The consignment number.</value>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Friend Property ConsignmentNumber() As String
        Get
            Return Me.ConsignmentNumberField
        End Get
        Set(ByVal value As String)
            ' Only a different string instance raises the change.
            If (Object.ReferenceEquals(Me.ConsignmentNumberField, value) <> True) Then
                Me.ConsignmentNumberField = value
                Me.RaisePropertyChanged("ConsignmentNumber")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the labels.
    ''' </summary>
    ''' <value>The labels.</value>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Friend Property Labels() As Byte()()
        Get
            Return Me.LabelsField
        End Get
        Set(ByVal value()() As Byte)
            ' A new outer array raises Labels, while edits inside the current one do not.
            If (Object.ReferenceEquals(Me.LabelsField, value) <> True) Then
                Me.LabelsField = value
                Me.RaisePropertyChanged("Labels")
            End If
        End Set
    End Property
End Class

''' <summary>
''' Class UKMConsignmentServiceClient.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
Class UKMConsignmentServiceClient
    Inherits System.ServiceModel.ClientBase(Of GarteFen.PackingPartnerV3.UKMail_Consignment.IUKMConsignmentService)
    Implements GarteFen.PackingPartnerV3.UKMail_Consignment.IUKMConsignmentService

    ''' <summary>
    ''' Initializes a new instance of the <see cref="UKMConsignmentServiceClient" /> class.
    ''' </summary>
    Public Sub New()
        ' With no endpoint name, ClientBase takes the endpoint for this contract from
        ' configuration, and construction throws if that configuration holds several endpoints for
        ' the contract.
        MyBase.New
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="UKMConsignmentServiceClient" /> class.
    ''' </summary>
    ''' <param name="endpointConfigurationName">Name of the endpoint configuration.</param>
    Public Sub New(ByVal endpointConfigurationName As String)
        ' Selects one named endpoint element from configuration, which is needed when several
        ' endpoints declare this contract.
        MyBase.New(endpointConfigurationName)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="UKMConsignmentServiceClient" /> class.
    ''' </summary>
    ''' <param name="endpointConfigurationName">Name of the endpoint configuration.</param>
    ''' <param name="remoteAddress">The remote address.</param>
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
        ' Binding and behaviours come from the named configuration, but this string replaces its
        ' address and must parse as an absolute URI.
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="UKMConsignmentServiceClient" /> class.
    ''' </summary>
    ''' <param name="endpointConfigurationName">Name of the endpoint configuration.</param>
    ''' <param name="remoteAddress">The remote address.</param>
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        ' Same as the string overload, but the caller supplies an EndpointAddress, which can also
        ' carry identity and headers.
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="UKMConsignmentServiceClient" /> class.
    ''' </summary>
    ''' <param name="binding">The binding.</param>
    ''' <param name="remoteAddress">The remote address.</param>
    Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        ' Bypasses configuration entirely: the binding and address both come from code.
        MyBase.New(binding, remoteAddress)
    End Sub

    ''' <summary>
    ''' Adds the domestic consignment V2.
    ''' </summary>
    ''' <param name="request">The request.</param>
    ''' <returns>UKMAddDomesticConsignmentWebResponseV2.</returns>
    Public Function AddDomesticConsignmentV2(ByVal request As GarteFen.PackingPartnerV3.UKMail_Consignment.AddDomesticConsignmentWebRequestV2) As GarteFen.PackingPartnerV3.UKMail_Consignment.UKMAddDomesticConsignmentWebResponseV2 Implements GarteFen.PackingPartnerV3.UKMail_Consignment.IUKMConsignmentService.AddDomesticConsignmentV2
        ' Every operation forwards straight to the channel that ClientBase creates on first access
        ' and reuses for later calls on this client. Communication errors and service faults
        ' propagate to the caller as exceptions, and a faulted channel must be replaced by
        ' creating a new client.
        Return MyBase.Channel.AddDomesticConsignmentV2(request)
    End Function

    ''' <summary>
    ''' Creates the consignment V2.
    ''' </summary>
    ''' <param name="request">The request.</param>
    ''' <returns>UKMAddDomesticConsignmentWebResponseV2.</returns>
    Public Function CreateConsignmentV2(ByVal request As GarteFen.PackingPartnerV3.UKMail_Consignment.AddDomesticConsignmentWebRequestV2) As GarteFen.PackingPartnerV3.UKMail_Consignment.UKMAddDomesticConsignmentWebResponseV2 Implements GarteFen.PackingPartnerV3.UKMail_Consignment.IUKMConsignmentService.CreateConsignmentV2
        ' Takes the same request type and returns the same reply type as AddDomesticConsignmentV2;
        ' only the service operation invoked differs.
        Return MyBase.Channel.CreateConsignmentV2(request)
    End Function

    ''' <summary>
    ''' Creates the consignment V3.
    ''' </summary>
    ''' <param name="request">The request.</param>
    ''' <returns>UKMAddDomesticConsignmentWebResponseV2.</returns>
    Public Function CreateConsignmentV3(ByVal request As GarteFen.PackingPartnerV3.UKMail_Consignment.AddDomesticConsignmentWebRequestV3) As GarteFen.PackingPartnerV3.UKMail_Consignment.UKMAddDomesticConsignmentWebResponseV2 Implements GarteFen.PackingPartnerV3.UKMail_Consignment.IUKMConsignmentService.CreateConsignmentV3
        ' Sends a V3 request but receives the V2 reply type, so callers read the same reply
        ' members as for the V2 operations.
        Return MyBase.Channel.CreateConsignmentV3(request)
    End Function

    ''' <summary>
    ''' Gets the label V2.
    ''' </summary>
    ''' <param name="request">The request.</param>
    ''' <param name="response">The response.</param>
    ''' <returns>UKMAddDomesticConsignmentWebResponseV2.</returns>
    Public Function GetLabelV2(ByVal request As GarteFen.PackingPartnerV3.UKMail_Consignment.AddDomesticConsignmentWebRequestV2, ByVal response As GarteFen.PackingPartnerV3.UKMail_Consignment.UKMAddDomesticConsignmentWebResponseV2) As GarteFen.PackingPartnerV3.UKMail_Consignment.UKMAddDomesticConsignmentWebResponseV2 Implements GarteFen.PackingPartnerV3.UKMail_Consignment.IUKMConsignmentService.GetLabelV2
        ' Both the request and an earlier reply are serialized and sent to the service. The reply
        ' passed in is not updated in place; the result is a separately deserialized object.
        Return MyBase.Channel.GetLabelV2(request, response)
    End Function

    ''' <summary>
    ''' Adds the domestic consignment.
    ''' </summary>
    ''' <param name="request">The request.</param>
    ''' <returns>UKMAddDomesticConsignmentWebResponse.</returns>
    Public Function AddDomesticConsignment(ByVal request As GarteFen.PackingPartnerV3.UKMail_Consignment.AddDomesticConsignmentWebRequest) As GarteFen.PackingPartnerV3.UKMail_Consignment.UKMAddDomesticConsignmentWebResponse Implements GarteFen.PackingPartnerV3.UKMail_Consignment.IUKMConsignmentService.AddDomesticConsignment
        ' Returns UKMAddDomesticConsignmentWebResponse, defined above, so the consignment number
        ' and labels are read from that reply's members.
        Return MyBase.Channel.AddDomesticConsignment(request)
    End Function

    ''' <summary>
    ''' Adds the international consignment.
    ''' </summary>
    ''' <param name="request">The request.</param>
    ''' <returns>UKMAddInternationalConsignmentWebResponse.</returns>
    Public Function AddInternationalConsignment(ByVal request As GarteFen.PackingPartnerV3.UKMail_Consignment.AddInternationalConsignmentWebRequest) As GarteFen.PackingPartnerV3.UKMail_Consignment.UKMAddInternationalConsignmentWebResponse Implements GarteFen.PackingPartnerV3.UKMail_Consignment.IUKMConsignmentService.AddInternationalConsignment
        ' Returns UKMAddInternationalConsignmentWebResponse, the one reply class here that also
        ' carries invoice bytes.
        Return MyBase.Channel.AddInternationalConsignment(request)
    End Function

    ''' <summary>
    ''' Adds the international consignment V2.
    ''' </summary>
    ''' <param name="request">The request.</param>
    ''' <returns>UKMAddInternationalConsignmentWebResponseV2.</returns>
    Public Function AddInternationalConsignmentV2(ByVal request As GarteFen.PackingPartnerV3.UKMail_Consignment.AddInternationalConsignmentWebRequestV2) As GarteFen.PackingPartnerV3.UKMail_Consignment.UKMAddInternationalConsignmentWebResponseV2 Implements GarteFen.PackingPartnerV3.UKMail_Consignment.IUKMConsignmentService.AddInternationalConsignmentV2
        ' The V2 request pairs with the V2 international reply type, not with the class defined
        ' above.
        Return MyBase.Channel.AddInternationalConsignmentV2(request)
    End Function

    ''' <summary>
    ''' Adds the return to sender.
    ''' </summary>
    ''' <param name="request">The request.</param>
    ''' <returns>UKMAddReturnToSenderWebResponse.</returns>
    Public Function AddReturnToSender(ByVal request As GarteFen.PackingPartnerV3.UKMail_Consignment.AddReturnWebRequest) As GarteFen.PackingPartnerV3.UKMail_Consignment.UKMAddReturnToSenderWebResponse Implements GarteFen.PackingPartnerV3.UKMail_Consignment.IUKMConsignmentService.AddReturnToSender
        ' Returns UKMAddReturnToSenderWebResponse, whose only extra member is the consignment
        ' number.
        Return MyBase.Channel.AddReturnToSender(request)
    End Function

    ''' <summary>
    ''' Adds the send to third party.
    ''' </summary>
    ''' <param name="request">The request.</param>
    ''' <returns>UKMAddSendToThirdPartyWebResponse.</returns>
    Public Function AddSendToThirdParty(ByVal request As GarteFen.PackingPartnerV3.UKMail_Consignment.AddSendToThirdPartyWebRequest) As GarteFen.PackingPartnerV3.UKMail_Consignment.UKMAddSendToThirdPartyWebResponse Implements GarteFen.PackingPartnerV3.UKMail_Consignment.IUKMConsignmentService.AddSendToThirdParty
        ' Returns UKMAddSendToThirdPartyWebResponse, which has the same shape as the
        ' return-to-sender reply.
        Return MyBase.Channel.AddSendToThirdParty(request)
    End Function

    ''' <summary>
    ''' Cancels the consignment.
    ''' </summary>
    ''' <param name="request">The request.</param>
    ''' <returns>UKMCancelConsignmentWebResponse.</returns>
    Public Function CancelConsignment(ByVal request As GarteFen.PackingPartnerV3.UKMail_Consignment.CancelConsignmentWebRequest) As GarteFen.PackingPartnerV3.UKMail_Consignment.UKMCancelConsignmentWebResponse Implements GarteFen.PackingPartnerV3.UKMail_Consignment.IUKMConsignmentService.CancelConsignment
        ' The cancel reply adds no members, so Result, Errors and Warnings are the only outcome
        ' the caller gets.
        Return MyBase.Channel.CancelConsignment(request)
    End Function

    ''' <summary>
    ''' Cancels the return.
    ''' </summary>
    ''' <param name="request">The request.</param>
    ''' <returns>UKMCancelReturnWebResponse.</returns>
    Public Function CancelReturn(ByVal request As GarteFen.PackingPartnerV3.UKMail_Consignment.CancelReturnWebRequest) As GarteFen.PackingPartnerV3.UKMail_Consignment.UKMCancelReturnWebResponse Implements GarteFen.PackingPartnerV3.UKMail_Consignment.IUKMConsignmentService.CancelReturn
        ' Like CancelConsignment, the reply holds only the inherited members.
        Return MyBase.Channel.CancelReturn(request)
    End Function

    ''' <summary>
    ''' Adds the domestic consignment deferred.
    ''' </summary>
    ''' <param name="request">The request.</param>
    ''' <returns>UKMAddDomesticConsignmentWebResponse.</returns>
    Public Function AddDomesticConsignmentDeferred(ByVal request As GarteFen.PackingPartnerV3.UKMail_Consignment.AddDomesticConsignmentDeferredWebRequest) As GarteFen.PackingPartnerV3.UKMail_Consignment.UKMAddDomesticConsignmentWebResponse Implements GarteFen.PackingPartnerV3.UKMail_Consignment.IUKMConsignmentService.AddDomesticConsignmentDeferred
        ' The deferred operation returns the original domestic reply type, defined above, not its
        ' V2 counterpart.
        Return MyBase.Channel.AddDomesticConsignmentDeferred(request)
    End Function

    ''' <summary>
    ''' Adds the domestic consignment deferred v2.
    ''' </summary>
    ''' <param name="request">The request.</param>
    ''' <returns>UKMAddDomesticConsignmentWebResponse.</returns>
    Public Function AddDomesticConsignmentDeferredV2(ByVal request As GarteFen.PackingPartnerV3.UKMail_Consignment.AddDomesticConsignmentDeferredWebRequestV2) As GarteFen.PackingPartnerV3.UKMail_Consignment.UKMAddDomesticConsignmentWebResponse Implements GarteFen.PackingPartnerV3.UKMail_Consignment.IUKMConsignmentService.AddDomesticConsignmentDeferredV2
        ' The V2 deferred request still returns the original domestic reply type rather than
        ' UKMAddDomesticConsignmentWebResponseV2.
        Return MyBase.Channel.AddDomesticConsignmentDeferredV2(request)
    End Function

    ''' <summary>
    ''' Adds the international consignment v3.
    ''' </summary>
    ''' <param name="request">The request.</param>
    ''' <returns>UKMAddInternationalConsignmentWebResponseV2.</returns>
    Public Function AddInternationalConsignmentV3(ByVal request As GarteFen.PackingPartnerV3.UKMail_Consignment.AddInternationalConsignmentWebRequestV3) As GarteFen.PackingPartnerV3.UKMail_Consignment.UKMAddInternationalConsignmentWebResponseV2 Implements GarteFen.PackingPartnerV3.UKMail_Consignment.IUKMConsignmentService.AddInternationalConsignmentV3
        ' The V3 request pairs with the V2 international reply type, just as CreateConsignmentV3
        ' does for domestic consignments.
        Return MyBase.Channel.AddInternationalConsignmentV3(request)
    End Function
End Class
End Namespace


Namespace WorldOptionsShipment
''' <summary>
''' Groups six optional detail objects into one booking request that DataContractSerializer writes
''' under its own contract namespace, separate from the UKMail contracts. It repeats the
''' UKMWebResponse pattern because it does not inherit from that class.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
    System.Runtime.Serialization.DataContractAttribute(Name:="ShipmentBookingRequest", [Namespace]:="http://schemas.datacontract.org/2004/07/WOWebServices")> _
<Serializable()> _
    Class ShipmentBookingRequest
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' As in UKMWebResponse, NonSerialized drops captured unknown elements on a binary copy.
        ''' </summary>
        <System.NonSerialized()> _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' None of the six parts is required. Any part left Nothing is simply absent after
        ''' deserialization, so readers must check each part before use.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()> _
        Private AdditionalShipmentDetailField As wsAddlShipmentDetail

        ''' <summary>
        ''' Authentication detail travels in the message body as an ordinary data member, so it is
        ''' serialized together with the rest of the request.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()> _
        Private AuthenticationDetailField As wsAuthenticationDetail

        <System.Runtime.Serialization.OptionalFieldAttribute()> _
        Private BillingDetailField As wsBillingDetail

        <System.Runtime.Serialization.OptionalFieldAttribute()> _
        Private RecipientsDetailsField As wsRecipient

        <System.Runtime.Serialization.OptionalFieldAttribute()> _
        Private SendersDetailsField As wsSender

        <System.Runtime.Serialization.OptionalFieldAttribute()> _
        Private ShippingDetailField As wsShippingDetail

        ''' <summary>
        ''' Holds elements the serializer did not recognise, so they can be written back unchanged
        ''' if this request is serialized again.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set(value As System.Runtime.Serialization.ExtensionDataObject)
                ' No PropertyChanged is raised for extension data.
                Me.extensionDataField = value
            End Set
        End Property

        ''' <summary>
        ''' Friend access does not stop DataContractSerializer from writing this member, because the
        ''' DataMember attribute is what it reads.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()> _
        Friend Property AdditionalShipmentDetail() As wsAddlShipmentDetail
            Get
                Return Me.AdditionalShipmentDetailField
            End Get
            Set(value As wsAddlShipmentDetail)
                ' A reference comparison: assigning the same detail object again is silent, while
                ' a copy with identical contents still raises the change.
                If (Object.ReferenceEquals(Me.AdditionalShipmentDetailField, value) <> True) Then
                    Me.AdditionalShipmentDetailField = value
                    Me.RaisePropertyChanged("AdditionalShipmentDetail")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Friend Property AuthenticationDetail() As wsAuthenticationDetail
            Get
                Return Me.AuthenticationDetailField
            End Get
            Set(value As wsAuthenticationDetail)
                ' Only a different authentication object raises AuthenticationDetail; edits made
                ' inside the current object raise nothing here.
                If (Object.ReferenceEquals(Me.AuthenticationDetailField, value) <> True) Then
                    Me.AuthenticationDetailField = value
                    Me.RaisePropertyChanged("AuthenticationDetail")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Friend Property BillingDetail() As wsBillingDetail
            Get
                Return Me.BillingDetailField
            End Get
            Set(value As wsBillingDetail)
                ' Changing members inside the current billing object goes unnoticed by this class;
                ' only a replacement raises BillingDetail.
                If (Object.ReferenceEquals(Me.BillingDetailField, value) <> True) Then
                    Me.BillingDetailField = value
                    Me.RaisePropertyChanged("BillingDetail")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Friend Property RecipientsDetails() As wsRecipient
            Get
                Return Me.RecipientsDetailsField
            End Get
            Set(value As wsRecipient)
                ' Replacing the recipient object with Nothing counts as a change and raises
                ' RecipientsDetails.
                If (Object.ReferenceEquals(Me.RecipientsDetailsField, value) <> True) Then
                    Me.RecipientsDetailsField = value
                    Me.RaisePropertyChanged("RecipientsDetails")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Friend Property SendersDetails() As wsSender
            Get
                Return Me.SendersDetailsField
            End Get
            Set(value As wsSender)
                ' Same reference rule as the other detail setters.
                If (Object.ReferenceEquals(Me.SendersDetailsField, value) <> True) Then
                    Me.SendersDetailsField = value
                    Me.RaisePropertyChanged("SendersDetails")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Friend Property ShippingDetail() As wsShippingDetail
            Get
                Return Me.ShippingDetailField
            End Get
            Set(value As wsShippingDetail)
                ' Raises ShippingDetail only when a different object reference is stored.
                If (Object.ReferenceEquals(Me.ShippingDetailField, value) <> True) Then
                    Me.ShippingDetailField = value
                    Me.RaisePropertyChanged("ShippingDetail")
                End If
            End Set
        End Property

        ''' <summary>
        ''' As in UKMWebResponse, VB backs this event with a hidden PropertyChangedEvent field.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(propertyName As String)
            ' This uses the same local-copy pattern as UKMWebResponse.RaisePropertyChanged, which
            ' this class has to repeat because it inherits directly from Object.
            Dim changedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (changedHandler) Is Nothing) Then
                ' The event fires only when handlers are attached, with this request as sender and
                ' the setter's property name as the argument.
                changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
End Namespace
