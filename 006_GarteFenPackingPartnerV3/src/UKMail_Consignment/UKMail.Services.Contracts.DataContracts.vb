' Defines the request messages for adding international, return, third-party, deferred and
' domestic consignments and for cancelling consignments and returns. Each message is a property
' bag that a caller fills and the data contract serializer writes out under a fixed contract name
' and namespace. The types form inheritance chains: AddSendToThirdPartyWebRequest extends
' AddReturnWebRequest, and AddDomesticConsignmentDeferredWebRequestV2 extends
' AddDomesticConsignmentDeferredWebRequest, which extends AddConsignmentDeferredWebRequest; the
' chain roots and both cancel requests derive from WebRequest. Every property setter follows one
' pattern: compare the incoming value with its backing field, store it only on a difference, then
' pass the property's name to RaisePropertyChanged. Base classes list their subclasses as known
' types so that a slot typed as the base can carry a subclass through serialization.
Namespace UKMail_Consignment

    ''' <summary>
    ''' Adds customs flags, a customs declaration and a recipient to everything
    ''' AddInternationalConsignmentWebRequestV2 carries. With no Order given, the serializer writes
    ''' the inherited members first and then these five alphabetically. The explicit Name keeps the
    ''' contract name fixed even if the class is renamed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts", Name:="AddInternationalConsignmentWebRequestV3")>  _
    Friend Class AddInternationalConsignmentWebRequestV3
        Inherits AddInternationalConsignmentWebRequestV2

        ''' <summary>
        ''' All five backing fields are marked optional, so formatter-based deserialization through
        ''' SerializableAttribute accepts a stream without them and leaves each at its default,
        ''' False or Nothing, instead of failing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BasicCustomsField As Boolean

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CustomsDeclarationField As CustomsDeclaration

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FullCustomsField As Boolean

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private InvoiceRequiredField As Boolean

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RecipientField As Recipient

        ''' <summary>
        ''' This member is not IsRequired, so a message without it reads back as False. It is still
        ''' written on output, because EmitDefaultValue defaults to true.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property BasicCustoms() As Boolean
            Get
                Return Me.BasicCustomsField
            End Get
            Set
                ' Value-type setters compare with Equals. Setting True when the field already
                ' holds True skips both the store and the RaisePropertyChanged call, so a
                ' notification fires only on a real change.
                If (Me.BasicCustomsField.Equals(value) <> true) Then
                    Me.BasicCustomsField = value
                    Me.RaisePropertyChanged("BasicCustoms")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property CustomsDeclaration() As CustomsDeclaration
            Get
                Return Me.CustomsDeclarationField
            End Get
            Set
                ' Reference-type setters compare identity, not content. Assigning the same
                ' CustomsDeclaration instance again raises nothing, while a different instance
                ' with identical contents is stored and raises a notification. Assigning Nothing
                ' over Nothing is skipped, because ReferenceEquals(Nothing, Nothing) is True.
                If (Object.ReferenceEquals(Me.CustomsDeclarationField, value) <> true) Then
                    Me.CustomsDeclarationField = value
                    ' The literal must match the property name exactly, because listeners receive
                    ' this string and not the property itself; a renamed property with a stale
                    ' literal would notify under the old name.
                    Me.RaisePropertyChanged("CustomsDeclaration")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property FullCustoms() As Boolean
            Get
                Return Me.FullCustomsField
            End Get
            Set
                ' FullCustoms and BasicCustoms are independent flags: no setter here clears one
                ' when the other is set, so both can be True at once.
                If (Me.FullCustomsField.Equals(value) <> true) Then
                    Me.FullCustomsField = value
                    Me.RaisePropertyChanged("FullCustoms")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property InvoiceRequired() As Boolean
            Get
                Return Me.InvoiceRequiredField
            End Get
            Set
                If (Me.InvoiceRequiredField.Equals(value) <> true) Then
                    Me.InvoiceRequiredField = value
                    Me.RaisePropertyChanged("InvoiceRequired")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Recipient() As Recipient
            Get
                Return Me.RecipientField
            End Get
            Set
                ' Replacing the Recipient object triggers a notification, but changing a member
                ' inside the existing Recipient does not pass through this setter at all.
                If (Object.ReferenceEquals(Me.RecipientField, value) <> true) Then
                    Me.RecipientField = value
                    Me.RaisePropertyChanged("Recipient")
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Base of the return booking chain. It holds the account, service key, collection party,
    ''' collection timing, and instruction and goods text lines. The KnownType entry lets a member
    ''' declared as AddReturnWebRequest carry an AddSendToThirdPartyWebRequest; a new subclass needs
    ''' its own entry, or deserializing it through this base fails.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts", Name:="AddReturnWebRequest"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(AddSendToThirdPartyWebRequest))>  _
    Friend Class AddReturnWebRequest
        Inherits WebRequest

        ''' <summary>
        ''' Backing fields without OptionalField must be present when the formatter path reads a
        ''' stream. Independently, properties marked IsRequired must be present as XML elements when
        ''' the data contract serializer reads a message.
        ''' </summary>
        Private AccountNumberField As String

        Private BookInField As Boolean

        Private CollectionAddressField As AddressWebModel

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CollectionBusinessNameField As String

        Private CollectionContactNameField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CollectionCustomersRefField As String

        ''' <summary>
        ''' Date fields start at Date.MinValue. A request sent without setting CollectionDate,
        ''' CollectionLatestPickup or CollectionTimeReady therefore carries 0001-01-01 for them
        ''' rather than omitting them.
        ''' </summary>
        Private CollectionDateField As Date

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CollectionEmailField As String

        Private CollectionLatestPickupField As Date

        Private CollectionOpenLunchtimeField As Boolean

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CollectionSpecialInstructions1Field As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CollectionSpecialInstructions2Field As String

        Private CollectionTelephoneField As String

        Private CollectionTimeReadyField As Date

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DeliverySpecialInstructions1Field As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DeliverySpecialInstructions2Field As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DescriptionOfGoods1Field As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DescriptionOfGoods2Field As String

        ''' <summary>
        ''' ServiceKey is a plain Integer with no range check here; if never set it is sent as 0.
        ''' </summary>
        Private ServiceKeyField As Integer

        ''' <summary>
        ''' IsRequired makes the data contract serializer throw a SerializationException when
        ''' reading a message that lacks this element. It does not stop Nothing from being sent,
        ''' which is written as a nil element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property AccountNumber() As String
            Get
                Return Me.AccountNumberField
            End Get
            Set
                ' Because strings are compared by reference here, an equal string built at run
                ' time, such as one read from input, is stored again and raises a notification.
                ' Only the very same instance, or Nothing over Nothing, is skipped.
                If (Object.ReferenceEquals(Me.AccountNumberField, value) <> true) Then
                    Me.AccountNumberField = value
                    Me.RaisePropertyChanged("AccountNumber")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property BookIn() As Boolean
            Get
                Return Me.BookInField
            End Get
            Set
                ' BookIn is required on read, so a message must state it explicitly even when
                ' False.
                If (Me.BookInField.Equals(value) <> true) Then
                    Me.BookInField = value
                    Me.RaisePropertyChanged("BookIn")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property CollectionAddress() As AddressWebModel
            Get
                Return Me.CollectionAddressField
            End Get
            Set
                ' The address object is kept by reference, not copied, so later edits to the
                ' caller's AddressWebModel change what this request sends.
                If (Object.ReferenceEquals(Me.CollectionAddressField, value) <> true) Then
                    Me.CollectionAddressField = value
                    Me.RaisePropertyChanged("CollectionAddress")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property CollectionBusinessName() As String
            Get
                Return Me.CollectionBusinessNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CollectionBusinessNameField, value) <> true) Then
                    Me.CollectionBusinessNameField = value
                    Me.RaisePropertyChanged("CollectionBusinessName")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property CollectionContactName() As String
            Get
                Return Me.CollectionContactNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CollectionContactNameField, value) <> true) Then
                    Me.CollectionContactNameField = value
                    Me.RaisePropertyChanged("CollectionContactName")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property CollectionCustomersRef() As String
            Get
                Return Me.CollectionCustomersRefField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CollectionCustomersRefField, value) <> true) Then
                    Me.CollectionCustomersRefField = value
                    Me.RaisePropertyChanged("CollectionCustomersRef")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property CollectionDate() As Date
            Get
                Return Me.CollectionDateField
            End Get
            Set
                ' Date.Equals compares ticks only. Assigning the same clock time with a different
                ' DateTimeKind counts as no change, so the field keeps its old Kind and no
                ' notification is raised.
                If (Me.CollectionDateField.Equals(value) <> true) Then
                    Me.CollectionDateField = value
                    Me.RaisePropertyChanged("CollectionDate")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property CollectionEmail() As String
            Get
                Return Me.CollectionEmailField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CollectionEmailField, value) <> true) Then
                    Me.CollectionEmailField = value
                    Me.RaisePropertyChanged("CollectionEmail")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property CollectionLatestPickup() As Date
            Get
                Return Me.CollectionLatestPickupField
            End Get
            Set
                ' Example: if CollectionLatestPickup already holds 17:00 on a day and the same
                ' 17:00 value is assigned again, Equals returns True and nothing happens; 17:01 is
                ' stored and notified.
                If (Me.CollectionLatestPickupField.Equals(value) <> true) Then
                    Me.CollectionLatestPickupField = value
                    Me.RaisePropertyChanged("CollectionLatestPickup")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property CollectionOpenLunchtime() As Boolean
            Get
                Return Me.CollectionOpenLunchtimeField
            End Get
            Set
                If (Me.CollectionOpenLunchtimeField.Equals(value) <> true) Then
                    Me.CollectionOpenLunchtimeField = value
                    Me.RaisePropertyChanged("CollectionOpenLunchtime")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property CollectionSpecialInstructions1() As String
            Get
                Return Me.CollectionSpecialInstructions1Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.CollectionSpecialInstructions1Field, value) <> true) Then
                    Me.CollectionSpecialInstructions1Field = value
                    Me.RaisePropertyChanged("CollectionSpecialInstructions1")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property CollectionSpecialInstructions2() As String
            Get
                Return Me.CollectionSpecialInstructions2Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.CollectionSpecialInstructions2Field, value) <> true) Then
                    Me.CollectionSpecialInstructions2Field = value
                    Me.RaisePropertyChanged("CollectionSpecialInstructions2")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property CollectionTelephone() As String
            Get
                Return Me.CollectionTelephoneField
            End Get
            Set
                ' CollectionTelephone is required on read, but the setter accepts any string,
                ' including an empty one, without checking its format.
                If (Object.ReferenceEquals(Me.CollectionTelephoneField, value) <> true) Then
                    Me.CollectionTelephoneField = value
                    Me.RaisePropertyChanged("CollectionTelephone")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property CollectionTimeReady() As Date
            Get
                Return Me.CollectionTimeReadyField
            End Get
            Set
                ' No setter checks that CollectionTimeReady comes before CollectionLatestPickup or
                ' that either falls on CollectionDate; any combination is stored as given.
                If (Me.CollectionTimeReadyField.Equals(value) <> true) Then
                    Me.CollectionTimeReadyField = value
                    Me.RaisePropertyChanged("CollectionTimeReady")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property DeliverySpecialInstructions1() As String
            Get
                Return Me.DeliverySpecialInstructions1Field
            End Get
            Set
                ' Delivery instruction lines sit on the return request itself, separately from the
                ' collection instruction lines, and both pairs are optional on read.
                If (Object.ReferenceEquals(Me.DeliverySpecialInstructions1Field, value) <> true) Then
                    Me.DeliverySpecialInstructions1Field = value
                    Me.RaisePropertyChanged("DeliverySpecialInstructions1")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property DeliverySpecialInstructions2() As String
            Get
                Return Me.DeliverySpecialInstructions2Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.DeliverySpecialInstructions2Field, value) <> true) Then
                    Me.DeliverySpecialInstructions2Field = value
                    Me.RaisePropertyChanged("DeliverySpecialInstructions2")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property DescriptionOfGoods1() As String
            Get
                Return Me.DescriptionOfGoods1Field
            End Get
            Set
                ' DescriptionOfGoods1 and DescriptionOfGoods2 are optional on read and are
                ' serialized as separate elements, in alphabetical order after
                ' DeliverySpecialInstructions2.
                If (Object.ReferenceEquals(Me.DescriptionOfGoods1Field, value) <> true) Then
                    Me.DescriptionOfGoods1Field = value
                    Me.RaisePropertyChanged("DescriptionOfGoods1")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property DescriptionOfGoods2() As String
            Get
                Return Me.DescriptionOfGoods2Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.DescriptionOfGoods2Field, value) <> true) Then
                    Me.DescriptionOfGoods2Field = value
                    Me.RaisePropertyChanged("DescriptionOfGoods2")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property ServiceKey() As Integer
            Get
                Return Me.ServiceKeyField
            End Get
            Set
                ' The setter follows the same Equals pattern as the other Integer members:
                ' assigning the current key again raises nothing.
                If (Me.ServiceKeyField.Equals(value) <> true) Then
                    Me.ServiceKeyField = value
                    Me.RaisePropertyChanged("ServiceKey")
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Extends a return request with a delivery party. The serialized message contains the
    ''' WebRequest members, then all AddReturnWebRequest members, then these five, so the collection
    ''' side keeps the same shape as a plain return.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts", Name:="AddSendToThirdPartyWebRequest")>  _
    Friend Class AddSendToThirdPartyWebRequest
        Inherits AddReturnWebRequest

        ''' <summary>
        ''' DeliveryAddress and DeliveryTelephone have no OptionalField and their properties are
        ''' IsRequired, so both must be present when a message is read back. The name, contact and
        ''' email members are optional.
        ''' </summary>
        Private DeliveryAddressField As AddressWebModel

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DeliveryBusinessNameField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DeliveryContactNameField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DeliveryEmailField As String

        Private DeliveryTelephoneField As String

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property DeliveryAddress() As AddressWebModel
            Get
                Return Me.DeliveryAddressField
            End Get
            Set
                ' As with CollectionAddress, the AddressWebModel instance is stored by reference;
                ' reusing one address object for both collection and delivery makes both members
                ' point at the same data.
                If (Object.ReferenceEquals(Me.DeliveryAddressField, value) <> true) Then
                    Me.DeliveryAddressField = value
                    Me.RaisePropertyChanged("DeliveryAddress")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property DeliveryBusinessName() As String
            Get
                Return Me.DeliveryBusinessNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DeliveryBusinessNameField, value) <> true) Then
                    Me.DeliveryBusinessNameField = value
                    Me.RaisePropertyChanged("DeliveryBusinessName")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property DeliveryContactName() As String
            Get
                Return Me.DeliveryContactNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DeliveryContactNameField, value) <> true) Then
                    Me.DeliveryContactNameField = value
                    Me.RaisePropertyChanged("DeliveryContactName")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property DeliveryEmail() As String
            Get
                Return Me.DeliveryEmailField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DeliveryEmailField, value) <> true) Then
                    Me.DeliveryEmailField = value
                    Me.RaisePropertyChanged("DeliveryEmail")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property DeliveryTelephone() As String
            Get
                Return Me.DeliveryTelephoneField
            End Get
            Set
                ' Setting DeliveryTelephone to the same string instance it already holds raises
                ' nothing; an equal but separately created string is stored and notified.
                If (Object.ReferenceEquals(Me.DeliveryTelephoneField, value) <> true) Then
                    Me.DeliveryTelephoneField = value
                    Me.RaisePropertyChanged("DeliveryTelephone")
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Carries only the consignment number to cancel. This class and CancelReturnWebRequest have
    ''' identical members but distinct contract names, so the serializer treats them as different
    ''' message types and they cannot be swapped on the wire.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts", Name:="CancelConsignmentWebRequest")>  _
    Friend Class CancelConsignmentWebRequest
        Inherits WebRequest

        Private ConsignmentNumberField As String

        ''' <summary>
        ''' The number must be present on read, but it may be Nothing or empty when sent, because no
        ''' setter here checks its content.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property ConsignmentNumber() As String
            Get
                Return Me.ConsignmentNumberField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ConsignmentNumberField, value) <> true) Then
                    Me.ConsignmentNumberField = value
                    Me.RaisePropertyChanged("ConsignmentNumber")
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Same single-member shape as CancelConsignmentWebRequest, registered under its own contract
    ''' name, CancelReturnWebRequest.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts", Name:="CancelReturnWebRequest")>  _
    Friend Class CancelReturnWebRequest
        Inherits WebRequest

        Private ConsignmentNumberField As String

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property ConsignmentNumber() As String
            Get
                Return Me.ConsignmentNumberField
            End Get
            Set
                ' Identity comparison applies here too: assigning the same string instance twice
                ' raises one notification in total, on the first assignment.
                If (Object.ReferenceEquals(Me.ConsignmentNumberField, value) <> true) Then
                    Me.ConsignmentNumberField = value
                    Me.RaisePropertyChanged("ConsignmentNumber")
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Root of the deferred consignment chain. It lists both domestic subclasses as known types,
    ''' including the second-level V2, so a member typed as this class can carry either one through
    ''' serialization.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts", Name:="AddConsignmentDeferredWebRequest"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(AddDomesticConsignmentDeferredWebRequest)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(AddDomesticConsignmentDeferredWebRequestV2))>  _
    Friend Class AddConsignmentDeferredWebRequest
        Inherits WebRequest

        ''' <summary>
        ''' Required members below have no OptionalField on their backing fields, while the optional
        ''' text members do. This keeps the formatter path and the XML contract in agreement about
        ''' which values may be absent.
        ''' </summary>
        Private AccountNumberField As String

        Private AddressField As AddressWebModel

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AlternativeRefField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BusinessNameField As String

        Private CollectionDateField As Date

        Private ConfirmationOfDeliveryField As Boolean

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ContactNameField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CustomersRefField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EmailField As String

        ''' <summary>
        ''' Items and ServiceKey default to 0 and Weight to 0D when never set. As required value
        ''' types they are always written, so an unset request sends zeros rather than omitting
        ''' them.
        ''' </summary>
        Private ItemsField As Integer

        ''' <summary>
        ''' An unset enum field holds the underlying value 0 of LabelFormatType, and that is what
        ''' gets sent if the caller never assigns LabelFormat.
        ''' </summary>
        Private LabelFormatField As LabelFormatType

        Private ServiceKeyField As Integer

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SpecialInstructions1Field As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SpecialInstructions2Field As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TelephoneField As String

        Private WeightField As Decimal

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
        Friend Property Address() As AddressWebModel
            Get
                Return Me.AddressField
            End Get
            Set
                ' A required AddressWebModel; sending Nothing writes a nil element, which still
                ' satisfies IsRequired on read, since the element is present.
                If (Object.ReferenceEquals(Me.AddressField, value) <> true) Then
                    Me.AddressField = value
                    Me.RaisePropertyChanged("Address")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property AlternativeRef() As String
            Get
                Return Me.AlternativeRefField
            End Get
            Set
                If (Object.ReferenceEquals(Me.AlternativeRefField, value) <> true) Then
                    Me.AlternativeRefField = value
                    Me.RaisePropertyChanged("AlternativeRef")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property BusinessName() As String
            Get
                Return Me.BusinessNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.BusinessNameField, value) <> true) Then
                    Me.BusinessNameField = value
                    Me.RaisePropertyChanged("BusinessName")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property CollectionDate() As Date
            Get
                Return Me.CollectionDateField
            End Get
            Set
                If (Me.CollectionDateField.Equals(value) <> true) Then
                    Me.CollectionDateField = value
                    Me.RaisePropertyChanged("CollectionDate")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property ConfirmationOfDelivery() As Boolean
            Get
                Return Me.ConfirmationOfDeliveryField
            End Get
            Set
                If (Me.ConfirmationOfDeliveryField.Equals(value) <> true) Then
                    Me.ConfirmationOfDeliveryField = value
                    Me.RaisePropertyChanged("ConfirmationOfDelivery")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property ContactName() As String
            Get
                Return Me.ContactNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ContactNameField, value) <> true) Then
                    Me.ContactNameField = value
                    Me.RaisePropertyChanged("ContactName")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property CustomersRef() As String
            Get
                Return Me.CustomersRefField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CustomersRefField, value) <> true) Then
                    Me.CustomersRefField = value
                    Me.RaisePropertyChanged("CustomersRef")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Email() As String
            Get
                Return Me.EmailField
            End Get
            Set
                If (Object.ReferenceEquals(Me.EmailField, value) <> true) Then
                    Me.EmailField = value
                    Me.RaisePropertyChanged("Email")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property Items() As Integer
            Get
                Return Me.ItemsField
            End Get
            Set
                ' Example: if Items holds 3 and 3 is assigned again, Equals is True and nothing
                ' happens; assigning 4 stores it and notifies "Items". Negative counts are not
                ' rejected here.
                If (Me.ItemsField.Equals(value) <> true) Then
                    Me.ItemsField = value
                    Me.RaisePropertyChanged("Items")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property LabelFormat() As LabelFormatType
            Get
                Return Me.LabelFormatField
            End Get
            Set
                ' Enum values are compared through Equals on the boxed value, which compares the
                ' underlying numbers, so reassigning the current LabelFormat is a no-op.
                If (Me.LabelFormatField.Equals(value) <> true) Then
                    Me.LabelFormatField = value
                    Me.RaisePropertyChanged("LabelFormat")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property ServiceKey() As Integer
            Get
                Return Me.ServiceKeyField
            End Get
            Set
                If (Me.ServiceKeyField.Equals(value) <> true) Then
                    Me.ServiceKeyField = value
                    Me.RaisePropertyChanged("ServiceKey")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property SpecialInstructions1() As String
            Get
                Return Me.SpecialInstructions1Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.SpecialInstructions1Field, value) <> true) Then
                    Me.SpecialInstructions1Field = value
                    Me.RaisePropertyChanged("SpecialInstructions1")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property SpecialInstructions2() As String
            Get
                Return Me.SpecialInstructions2Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.SpecialInstructions2Field, value) <> true) Then
                    Me.SpecialInstructions2Field = value
                    Me.RaisePropertyChanged("SpecialInstructions2")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Telephone() As String
            Get
                Return Me.TelephoneField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TelephoneField, value) <> true) Then
                    Me.TelephoneField = value
                    Me.RaisePropertyChanged("Telephone")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property Weight() As Decimal
            Get
                Return Me.WeightField
            End Get
            Set
                ' Decimal.Equals ignores scale. With Weight at 2.5D, assigning 2.50D counts as
                ' equal, so the field keeps 2.5 and no notification fires; 2.51D is stored.
                If (Me.WeightField.Equals(value) <> true) Then
                    Me.WeightField = value
                    Me.RaisePropertyChanged("Weight")
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Domestic extension of the deferred request, adding booking, cash-on-delivery, confirmation
    ''' contacts, cover, length, notification, safe-place and signature options. Its KnownType entry
    ''' lets a member typed as this class carry the V2 subclass.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts", Name:="AddDomesticConsignmentDeferredWebRequest"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(AddDomesticConsignmentDeferredWebRequestV2))>  _
    Friend Class AddDomesticConsignmentDeferredWebRequest
        Inherits AddConsignmentDeferredWebRequest

        Private BookInField As Boolean

        ''' <summary>
        ''' CODAmount is a required Decimal; left unset it is sent as 0, with no sign or range check
        ''' in the setter.
        ''' </summary>
        Private CODAmountField As Decimal

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ConfirmationEmailField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ConfirmationTelephoneField As String

        Private ExchangeOnDeliveryField As Boolean

        ''' <summary>
        ''' ExtendedCover is an Integer whose meaning is not interpreted here; any value, including
        ''' 0 or a negative number, is stored as given.
        ''' </summary>
        Private ExtendedCoverField As Integer

        Private LongLengthField As Boolean

        ''' <summary>
        ''' PreDeliveryNotification is optional on read, so a message without it yields the enum's
        ''' zero value. It is still written on output, because EmitDefaultValue defaults to true.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PreDeliveryNotificationField As PreDeliveryNotificationType

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SecureLocation1Field As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SecureLocation2Field As String

        Private SignatureOptionalField As Boolean

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property BookIn() As Boolean
            Get
                Return Me.BookInField
            End Get
            Set
                If (Me.BookInField.Equals(value) <> true) Then
                    Me.BookInField = value
                    Me.RaisePropertyChanged("BookIn")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property CODAmount() As Decimal
            Get
                Return Me.CODAmountField
            End Get
            Set
                ' Example: with CODAmount at 10D, assigning 10.00D leaves the field at 10D and
                ' raises nothing, because the values compare equal regardless of their differing
                ' scale.
                If (Me.CODAmountField.Equals(value) <> true) Then
                    Me.CODAmountField = value
                    Me.RaisePropertyChanged("CODAmount")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property ConfirmationEmail() As String
            Get
                Return Me.ConfirmationEmailField
            End Get
            Set
                ' ConfirmationEmail and ConfirmationTelephone are optional and independent;
                ' either, both or neither may be set.
                If (Object.ReferenceEquals(Me.ConfirmationEmailField, value) <> true) Then
                    Me.ConfirmationEmailField = value
                    Me.RaisePropertyChanged("ConfirmationEmail")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property ConfirmationTelephone() As String
            Get
                Return Me.ConfirmationTelephoneField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ConfirmationTelephoneField, value) <> true) Then
                    Me.ConfirmationTelephoneField = value
                    Me.RaisePropertyChanged("ConfirmationTelephone")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property ExchangeOnDelivery() As Boolean
            Get
                Return Me.ExchangeOnDeliveryField
            End Get
            Set
                If (Me.ExchangeOnDeliveryField.Equals(value) <> true) Then
                    Me.ExchangeOnDeliveryField = value
                    Me.RaisePropertyChanged("ExchangeOnDelivery")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property ExtendedCover() As Integer
            Get
                Return Me.ExtendedCoverField
            End Get
            Set
                If (Me.ExtendedCoverField.Equals(value) <> true) Then
                    Me.ExtendedCoverField = value
                    Me.RaisePropertyChanged("ExtendedCover")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property LongLength() As Boolean
            Get
                Return Me.LongLengthField
            End Get
            Set
                If (Me.LongLengthField.Equals(value) <> true) Then
                    Me.LongLengthField = value
                    Me.RaisePropertyChanged("LongLength")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property PreDeliveryNotification() As PreDeliveryNotificationType
            Get
                Return Me.PreDeliveryNotificationField
            End Get
            Set
                ' The same enum comparison as LabelFormat applies: only a different underlying
                ' value is stored and notified.
                If (Me.PreDeliveryNotificationField.Equals(value) <> true) Then
                    Me.PreDeliveryNotificationField = value
                    Me.RaisePropertyChanged("PreDeliveryNotification")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property SecureLocation1() As String
            Get
                Return Me.SecureLocation1Field
            End Get
            Set
                ' SecureLocation1 and SecureLocation2 are separate optional text members; nothing
                ' here requires the second to be empty when the first is.
                If (Object.ReferenceEquals(Me.SecureLocation1Field, value) <> true) Then
                    Me.SecureLocation1Field = value
                    Me.RaisePropertyChanged("SecureLocation1")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property SecureLocation2() As String
            Get
                Return Me.SecureLocation2Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.SecureLocation2Field, value) <> true) Then
                    Me.SecureLocation2Field = value
                    Me.RaisePropertyChanged("SecureLocation2")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property SignatureOptional() As Boolean
            Get
                Return Me.SignatureOptionalField
            End Get
            Set
                ' SignatureOptional is required on read even though it is a simple flag, so a
                ' message must carry it explicitly.
                If (Me.SignatureOptionalField.Equals(value) <> true) Then
                    Me.SignatureOptionalField = value
                    Me.RaisePropertyChanged("SignatureOptional")
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Second domestic variant, adding a basic and a full customs declaration to every member of
    ''' AddDomesticConsignmentDeferredWebRequest. Both are optional objects, and no code here stops
    ''' a caller from setting both or neither.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts", Name:="AddDomesticConsignmentDeferredWebRequestV2")>  _
    Friend Class AddDomesticConsignmentDeferredWebRequestV2
        Inherits AddDomesticConsignmentDeferredWebRequest

        ''' <summary>
        ''' Both fields are marked optional so that formatter-based deserialization of a stream
        ''' without them leaves them as Nothing rather than failing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BasicCustomsDeclarationField As BasicCustomsDeclaration

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FullCustomsDeclarationField As CustomsDeclaration

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property BasicCustomsDeclaration() As BasicCustomsDeclaration
            Get
                Return Me.BasicCustomsDeclarationField
            End Get
            Set
                ' The declaration object is held by reference; changes made to it after assignment
                ' are sent without any notification from this setter.
                If (Object.ReferenceEquals(Me.BasicCustomsDeclarationField, value) <> true) Then
                    Me.BasicCustomsDeclarationField = value
                    Me.RaisePropertyChanged("BasicCustomsDeclaration")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property FullCustomsDeclaration() As CustomsDeclaration
            Get
                Return Me.FullCustomsDeclarationField
            End Get
            Set
                ' FullCustomsDeclaration reuses the CustomsDeclaration type that
                ' AddInternationalConsignmentWebRequestV3 exposes as CustomsDeclaration, so one
                ' declaration instance could be shared between both request kinds.
                If (Object.ReferenceEquals(Me.FullCustomsDeclarationField, value) <> true) Then
                    Me.FullCustomsDeclarationField = value
                    Me.RaisePropertyChanged("FullCustomsDeclaration")
                End If
            End Set
        End Property
    End Class

End Namespace
