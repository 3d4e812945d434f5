' Defines the request objects that add a domestic consignment, as data contracts that the
' DataContractSerializer maps to XML elements in one fixed contract namespace.
' AddDomesticConsignmentWebRequestV2 derives from WebRequest and carries account, service, parcel,
' contact and recipient-address members. AddDomesticConsignmentWebRequestV3 derives from it and
' adds two customs-declaration members. Every property has a private backing field, and every
' setter writes the field and calls the inherited RaisePropertyChanged only when the value
' differs. Strings, arrays and objects are compared by reference, and value types by Equals. A
' member marked IsRequired must be present in XML that is read back, or deserialization throws;
' the other members may be absent.
Option Strict Off
Option Explicit On

Imports System
Imports System.Diagnostics
Imports System.Runtime.Serialization

Namespace UKMail_Consignment
    
    ''' <summary>
    ''' KnownType(V3) lets the serializer write and read a V3 instance where a V2 is declared,
    ''' marking the element with an xsi:type attribute; without it, a V3 passed as a V2 fails to
    ''' serialize. Serializable together with the OptionalField marks makes the fields version
    ''' tolerant under binary formatters: an optional field that is missing from a stream is left at
    ''' its default instead of causing an error.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="AddDomesticConsignmentWebRequestV2", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(AddDomesticConsignmentWebRequestV3))>  _
    Friend Class AddDomesticConsignmentWebRequestV2
        Inherits WebRequest
        
        ''' <summary>
        ''' Fields without OptionalField, such as this one, must be present when a binary-formatted
        ''' stream is read back. The XML contract is governed by the DataMember attributes on the
        ''' properties, not by these field attributes.
        ''' </summary>
        Private AccountNumberField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AlternativeRefField As String
        
        Private BookInField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BusinessNameField As String
        
        ''' <summary>
        ''' When it is never set, this stays at Date.MinValue. The property's DataMember keeps the
        ''' default EmitDefaultValue, so that value is still written out rather than left out.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CollectionDateField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CollectionJobNumberField As String
        
        Private ConfirmationOfDeliveryField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ContactNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CurrencyCodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CustomersRefField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DescriptionOfGoodsField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EmailField As String
        
        Private ExchangeOnDeliveryField As Boolean
        
        Private ExtendedCoverField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FirstMileDropOffField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private HeightField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private InboxReturnField As Boolean
        
        Private ItemsField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LabelFormatField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LengthField As Integer
        
        Private LongLengthField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PreDeliveryNotificationField As PreDeliveryNotificationType
        
        ''' <summary>
        ''' Holds the caller's array reference as given, so later edits to its elements through
        ''' either reference change this request too.
        ''' </summary>
        Private RecipientAddressListField() As Address
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ReturnAccountNumberField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ReturnCustomerReferenceField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SecureLocation1Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SecureLocation2Field As String
        
        Private ServiceKeyField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ServicePointIdField As String
        
        Private SignatureOptionalField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SpecialInstructions1Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SpecialInstructions2Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TelephoneField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ValueField As Decimal
        
        Private WeightField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private WidthField As Integer
        
        ''' <summary>
        ''' IsRequired makes deserialization throw when the AccountNumber element is missing from
        ''' received XML. On write, a Nothing value is still emitted as a nil element, so the
        ''' requirement does not stop an unset string from being sent.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property AccountNumber() As String
            Get
                Return Me.AccountNumberField
            End Get
            Set
                ' Change detection uses ReferenceEquals, not string equality. Assigning Nothing
                ' over Nothing, or the same instance again, raises nothing. Assigning an equal
                ' string built at run time, such as one concatenated from parts, replaces the
                ' field and raises a change.
                If (Object.ReferenceEquals(Me.AccountNumberField, value) <> true) Then
                    Me.AccountNumberField = value
                    ' This literal must match the property name exactly; listeners that filter by
                    ' name ignore any other text, so renaming the property needs this string
                    ' changed too.
                    Me.RaisePropertyChanged("AccountNumber")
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
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property BookIn() As Boolean
            Get
                Return Me.BookInField
            End Get
            Set
                ' For value-typed members the test is Equals, so setting True on a field that
                ' already holds True raises nothing; only a real flip notifies.
                If (Me.BookInField.Equals(value) <> true) Then
                    Me.BookInField = value
                    Me.RaisePropertyChanged("BookIn")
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property CollectionDate() As Date
            Get
                Return Me.CollectionDateField
            End Get
            Set
                ' Date.Equals compares ticks only and ignores Kind. So assigning a Utc value with
                ' the same ticks as a stored Local value keeps the Local one and raises nothing,
                ' and the serializer then writes the stored value's offset.
                If (Me.CollectionDateField.Equals(value) <> true) Then
                    Me.CollectionDateField = value
                    Me.RaisePropertyChanged("CollectionDate")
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
        Friend Property CurrencyCode() As String
            Get
                Return Me.CurrencyCodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CurrencyCodeField, value) <> true) Then
                    Me.CurrencyCodeField = value
                    Me.RaisePropertyChanged("CurrencyCode")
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
        Friend Property DescriptionOfGoods() As String
            Get
                Return Me.DescriptionOfGoodsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DescriptionOfGoodsField, value) <> true) Then
                    Me.DescriptionOfGoodsField = value
                    Me.RaisePropertyChanged("DescriptionOfGoods")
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
        
        ''' <summary>
        ''' Required on read. On write, an unset value goes out as 0, because nothing in this setter
        ''' checks the range.
        ''' </summary>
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property FirstMileDropOff() As Boolean
            Get
                Return Me.FirstMileDropOffField
            End Get
            Set
                If (Me.FirstMileDropOffField.Equals(value) <> true) Then
                    Me.FirstMileDropOffField = value
                    Me.RaisePropertyChanged("FirstMileDropOff")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Optional in the contract, yet an unset Height is still sent as 0, because
        ''' EmitDefaultValue stays true. Being optional only matters on read, where a missing Height
        ''' element leaves 0 in place.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Height() As Integer
            Get
                Return Me.HeightField
            End Get
            Set
                If (Me.HeightField.Equals(value) <> true) Then
                    Me.HeightField = value
                    Me.RaisePropertyChanged("Height")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property InboxReturn() As Boolean
            Get
                Return Me.InboxReturnField
            End Get
            Set
                If (Me.InboxReturnField.Equals(value) <> true) Then
                    Me.InboxReturnField = value
                    Me.RaisePropertyChanged("InboxReturn")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' A missing Items element in received XML makes deserialization throw. Locally, any
        ''' Integer is accepted, including 0 and negative counts.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property Items() As Integer
            Get
                Return Me.ItemsField
            End Get
            Set
                If (Me.ItemsField.Equals(value) <> true) Then
                    Me.ItemsField = value
                    Me.RaisePropertyChanged("Items")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property LabelFormat() As String
            Get
                Return Me.LabelFormatField
            End Get
            Set
                If (Object.ReferenceEquals(Me.LabelFormatField, value) <> true) Then
                    Me.LabelFormatField = value
                    Me.RaisePropertyChanged("LabelFormat")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Length() As Integer
            Get
                Return Me.LengthField
            End Get
            Set
                If (Me.LengthField.Equals(value) <> true) Then
                    Me.LengthField = value
                    Me.RaisePropertyChanged("Length")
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
                If (Me.PreDeliveryNotificationField.Equals(value) <> true) Then
                    Me.PreDeliveryNotificationField = value
                    Me.RaisePropertyChanged("PreDeliveryNotification")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required, so received XML without this element fails to deserialize. An empty array
        ''' serializes as an empty element, and each Address inside is written through its own
        ''' contract.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property RecipientAddressList() As Address()
            Get
                Return Me.RecipientAddressListField
            End Get
            Set
                ' The reference test means a notification fires only when a different array is
                ' assigned. Replacing or editing an element inside the current array raises
                ' nothing, so assign a new array when listeners must refresh.
                If (Object.ReferenceEquals(Me.RecipientAddressListField, value) <> true) Then
                    Me.RecipientAddressListField = value
                    Me.RaisePropertyChanged("RecipientAddressList")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property ReturnAccountNumber() As String
            Get
                Return Me.ReturnAccountNumberField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ReturnAccountNumberField, value) <> true) Then
                    Me.ReturnAccountNumberField = value
                    Me.RaisePropertyChanged("ReturnAccountNumber")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property ReturnCustomerReference() As String
            Get
                Return Me.ReturnCustomerReferenceField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ReturnCustomerReferenceField, value) <> true) Then
                    Me.ReturnCustomerReferenceField = value
                    Me.RaisePropertyChanged("ReturnCustomerReference")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property SecureLocation1() As String
            Get
                Return Me.SecureLocation1Field
            End Get
            Set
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
        Friend Property ServicePointId() As String
            Get
                Return Me.ServicePointIdField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ServicePointIdField, value) <> true) Then
                    Me.ServicePointIdField = value
                    Me.RaisePropertyChanged("ServicePointId")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property SignatureOptional() As Boolean
            Get
                Return Me.SignatureOptionalField
            End Get
            Set
                If (Me.SignatureOptionalField.Equals(value) <> true) Then
                    Me.SignatureOptionalField = value
                    Me.RaisePropertyChanged("SignatureOptional")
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
        
        ''' <summary>
        ''' Decimal.Equals compares the numeric value and ignores scale. Setting 10.00D over a
        ''' stored 10.0D therefore counts as no change: the field keeps 10.0, and that scale is what
        ''' gets serialized.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Value() As Decimal
            Get
                Return Me.ValueField
            End Get
            Set
                If (Me.ValueField.Equals(value) <> true) Then
                    Me.ValueField = value
                    Me.RaisePropertyChanged("Value")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required on read, like the other members marked IsRequired. The same scale rule as Value
        ''' applies: 2.50D assigned over a stored 2.5D leaves 2.5 in place and raises nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property Weight() As Decimal
            Get
                Return Me.WeightField
            End Get
            Set
                If (Me.WeightField.Equals(value) <> true) Then
                    Me.WeightField = value
                    Me.RaisePropertyChanged("Weight")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Width() As Integer
            Get
                Return Me.WidthField
            End Get
            Set
                If (Me.WidthField.Equals(value) <> true) Then
                    Me.WidthField = value
                    Me.RaisePropertyChanged("Width")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Extends the V2 request with two optional customs members. The serializer writes all
    ''' inherited members first, in their alphabetical order, then these two, so both follow Width
    ''' in the element sequence. Since V2 lists this type as a known type, a V3 can be passed
    ''' wherever a V2 request is declared.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="AddDomesticConsignmentWebRequestV3", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.SerializableAttribute()>  _
    Friend Class AddDomesticConsignmentWebRequestV3
        Inherits AddDomesticConsignmentWebRequestV2
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BasicCustomsDeclarationField As BasicCustomsDeclaration
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FullCustomsDeclarationField As CustomsDeclaration
        
        ''' <summary>
        ''' The two customs members are independent. Nothing here stops both from being set, or
        ''' neither, and an unset one is written as a nil element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property BasicCustomsDeclaration() As BasicCustomsDeclaration
            Get
                Return Me.BasicCustomsDeclarationField
            End Get
            Set
                ' Compared by reference, so changing properties on a declaration that is already
                ' assigned raises no change on this request; only assigning a different instance
                ' does.
                If (Object.ReferenceEquals(Me.BasicCustomsDeclarationField, value) <> true) Then
                    Me.BasicCustomsDeclarationField = value
                    Me.RaisePropertyChanged("BasicCustomsDeclaration")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Same rules as BasicCustomsDeclaration, with a different element type. An instance can
        ''' carry both members at once, and the serializer writes them in alphabetical order, Basic
        ''' first.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property FullCustomsDeclaration() As CustomsDeclaration
            Get
                Return Me.FullCustomsDeclarationField
            End Get
            Set
                If (Object.ReferenceEquals(Me.FullCustomsDeclarationField, value) <> true) Then
                    Me.FullCustomsDeclarationField = value
                    Me.RaisePropertyChanged("FullCustomsDeclaration")
                End If
            End Set
        End Property
    End Class
    
End Namespace
