' Defines the data contracts for adding consignments through a web service.
' AddConsignmentWebRequest holds the fields common to every consignment, and its domestic and
' international subclasses add their own options. AddInternationalConsignmentWebRequestV2 is a
' separate flat contract that derives from WebRequest itself, not from that hierarchy. Callers
' build a request by setting properties. Each setter stores the value and calls the inherited
' RaisePropertyChanged with the property's own name, but only when the value differs from the
' backing field: strings, arrays and models are compared by reference, value types by Equals. The
' DataMember IsRequired flags and the KnownType lists control what the DataContractSerializer
' writes and accepts.
Option Strict Off
Option Explicit On

Imports System
Imports System.Diagnostics
Imports System.Runtime.Serialization
Imports System.ServiceModel


Namespace UKMail_Consignment
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="AddConsignmentWebRequest", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(AddDomesticConsignmentWebRequest)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(AddInternationalConsignmentWebRequest))>  _
    Partial Friend Class AddConsignmentWebRequest
        Inherits WebRequest
        
        ''' <summary>
        ''' Backing fields of the shared consignment contract. The class is Friend, so only this
        ''' assembly can build it. Its KnownType list lets the DataContractSerializer accept an
        ''' AddDomesticConsignmentWebRequest or an AddInternationalConsignmentWebRequest wherever
        ''' this base type is declared. Without that list, a subclass instance placed in a
        ''' base-typed slot fails to serialize.
        ''' </summary>
        Private AccountNumberField As String
        
        ''' <summary>
        ''' Starts as Nothing. It is exposed through a required data member, so a request built
        ''' without setting it still writes the element, empty, because EmitDefaultValue is left at
        ''' its default of true. The serializer does not reject Nothing on output.
        ''' </summary>
        Private AddressField As AddressWebModel
        
        ''' <summary>
        ''' OptionalField matters only to formatter-based serialization under the Serializable
        ''' attribute: a stream missing this field leaves it at Nothing instead of failing. The
        ''' DataContractSerializer ignores this attribute and uses the DataMember flags instead.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AlternativeRefField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BusinessNameField As String
        
        Private CollectionJobNumberField As String
        
        ''' <summary>
        ''' A required Boolean is always written, so an unset flag goes out as false rather than
        ''' being omitted.
        ''' </summary>
        Private ConfirmationOfDeliveryField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ContactNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CustomersRefField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EmailField As String
        
        ''' <summary>
        ''' Optional and a value type. An incoming message without this element leaves False, which
        ''' looks the same as an explicit false.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FirstMileDropOffField As Boolean
        
        ''' <summary>
        ''' No range check exists anywhere in this class. Zero, negative or very large counts are
        ''' stored and sent exactly as given.
        ''' </summary>
        Private ItemsField As Integer
        
        ''' <summary>
        ''' An Integer in this contract but a String in AddInternationalConsignmentWebRequestV2.
        ''' Code that copies between the two must convert, and with Option Strict Off a non-numeric
        ''' string would fail only at run time.
        ''' </summary>
        Private ServiceKeyField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SpecialInstructions1Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SpecialInstructions2Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TelephoneField As String
        
        ''' <summary>
        ''' Decimal keeps its scale, so 2.5 and 2.50 are sent as written, subject to the setter rule
        ''' below.
        ''' </summary>
        Private WeightField As Decimal
        
        ''' <summary>
        ''' IsRequired makes deserialization throw a SerializationException when the incoming XML
        ''' lacks this element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property AccountNumber() As String
            Get
                Return Me.AccountNumberField
            End Get
            Set
                ' Reference comparison, not text comparison. If the field holds one "A1" instance
                ' and a different "A1" instance, for example one built at run time, is assigned,
                ' the check passes. The new instance is stored and a notification fires even
                ' though the text is unchanged. Assigning Nothing when the field is already
                ' Nothing does nothing.
                If (Object.ReferenceEquals(Me.AccountNumberField, value) <> true) Then
                    Me.AccountNumberField = value
                    ' The literal must match the property name exactly. Renaming the property
                    ' without updating this string makes listeners see a name that no longer
                    ' exists.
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
                ' Only reassigning the Address object is noticed here. Changing a field inside the
                ' existing AddressWebModel does not pass through this setter, so no notification
                ' is raised for it at this level.
                If (Object.ReferenceEquals(Me.AddressField, value) <> true) Then
                    Me.AddressField = value
                    Me.RaisePropertyChanged("Address")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' A data member without IsRequired may be absent from incoming XML, in which case the
        ''' field stays Nothing and no error occurs.
        ''' </summary>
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
        
        ''' <summary>
        ''' Required here but optional in AddInternationalConsignmentWebRequestV2. The same value
        ''' therefore has different rules in the two contracts.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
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
                ' Boolean.Equals compares by value. On a fresh instance the field is False, so
                ' setting False stores nothing and raises no notification; setting True raises
                ' one.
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
                ' Follows the same reference rule as the other string setters. Assigning a string
                ' with equal text that was read from another request usually still counts as a
                ' change.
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property FirstMileDropOff() As Boolean
            Get
                Return Me.FirstMileDropOffField
            End Get
            Set
                ' Like the other value-type setters, this one cannot tell "never set" apart from
                ' "set to False". Both leave the field False and, after the first assignment,
                ' raise nothing.
                If (Me.FirstMileDropOffField.Equals(value) <> true) Then
                    Me.FirstMileDropOffField = value
                    Me.RaisePropertyChanged("FirstMileDropOff")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property Items() As Integer
            Get
                Return Me.ItemsField
            End Get
            Set
                ' Example: the field starts at 0. Setting 3 stores 3 and notifies "Items"; setting
                ' 3 again is ignored; setting 0 stores 0 and notifies again.
                If (Me.ItemsField.Equals(value) <> true) Then
                    Me.ItemsField = value
                    Me.RaisePropertyChanged("Items")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property ServiceKey() As Integer
            Get
                Return Me.ServiceKeyField
            End Get
            Set
                ' Integer equality. Any value differing from the current one, including 0 after a
                ' non-zero key, is stored and reported.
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
                ' No length or content check is made on either instruction line. Both strings pass
                ' to the serializer unchanged, and Nothing is accepted.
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
                ' The comparison is by reference, so trimming or reformatting a number produces a
                ' new instance that is reported as a change even if the text ends up the same.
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
                ' Decimal.Equals ignores scale. If the field holds 1.0 and 1.00 is assigned, the
                ' values compare equal, nothing is stored, and the field keeps 1.0 with its single
                ' decimal place.
                If (Me.WeightField.Equals(value) <> true) Then
                    Me.WeightField = value
                    Me.RaisePropertyChanged("Weight")
                End If
            End Set
        End Property
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="AddDomesticConsignmentWebRequest", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts")>  _
    Partial Friend Class AddDomesticConsignmentWebRequest
        Inherits AddConsignmentWebRequest
        
        ''' <summary>
        ''' Domestic additions to the base contract. The DataContractSerializer writes the inherited
        ''' members first, then these, each group in alphabetical order. This class is one of the
        ''' types listed in the base class's KnownType attribute.
        ''' </summary>
        Private BookInField As Boolean
        
        ''' <summary>
        ''' Decimal defaulting to 0. The member is required, so an unset amount is sent as 0 rather
        ''' than left out.
        ''' </summary>
        Private CODAmountField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ConfirmationEmailField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ConfirmationTelephoneField As String
        
        ''' <summary>
        ''' Required Boolean, so it is always present on the wire and defaults to false.
        ''' </summary>
        Private ExchangeOnDeliveryField As Boolean
        
        ''' <summary>
        ''' An Integer here, whereas the international contracts carry a Boolean
        ''' ExtendedCoverRequired. The two are not interchangeable when mapping between request
        ''' types.
        ''' </summary>
        Private ExtendedCoverField As Integer
        
        Private LongLengthField As Boolean
        
        ''' <summary>
        ''' An optional enum field. Until it is set, it holds the enum's zero value, whatever member
        ''' that is.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PreDeliveryNotificationField As PreDeliveryNotificationType
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SecureLocation1Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SecureLocation2Field As String
        
        ''' <summary>
        ''' Required Boolean that defaults to False, so a signature-related option is sent as false
        ''' unless set.
        ''' </summary>
        Private SignatureOptionalField As Boolean
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property BookIn() As Boolean
            Get
                Return Me.BookInField
            End Get
            Set
                ' Setting True on a new instance raises a "BookIn" notification. Setting False
                ' first raises nothing because False is already the default.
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
                ' Decimal equality ignores trailing zeros. Changing 10 to 10.00 leaves the stored
                ' value, and its scale, as 10.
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
                ' Optional string. The reference check means assigning Nothing over a value raises
                ' a change, and the element is then absent on read only if the sender omitted it.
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
                ' Integer compared by value. No bounds are applied, so any Integer the caller
                ' supplies is sent.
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
                ' Enum Equals compares the boxed enum by value. Assigning the value already held,
                ' including the zero value of a fresh instance, raises no notification.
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
                ' Same reference rule as the other strings. Each of the two location lines is
                ' tracked separately, with its own notification name.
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
                ' Last domestic setter. Like every setter here, it raises at most one notification
                ' per assignment and never validates the value.
                If (Me.SignatureOptionalField.Equals(value) <> true) Then
                    Me.SignatureOptionalField = value
                    Me.RaisePropertyChanged("SignatureOptional")
                End If
            End Set
        End Property
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="AddInternationalConsignmentWebRequest", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts")>  _
    Partial Friend Class AddInternationalConsignmentWebRequest
        Inherits AddConsignmentWebRequest
        
        ''' <summary>
        ''' International additions to the base contract, also listed as a KnownType there. Several
        ''' names repeat in AddInternationalConsignmentWebRequestV2 with different types or required
        ''' flags, so the two contracts must be mapped field by field.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CurrencyCodeField As String
        
        ''' <summary>
        ''' Optional enum field. Incoming XML without it leaves the enum's zero value.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DeliveryChoiceField As AddInternationalConsignmentWebRequestDeliveryChoiceType
        
        Private DocumentsOnlyField As Boolean
        
        ''' <summary>
        ''' A Boolean flag, unlike the domestic contract's Integer ExtendedCover.
        ''' </summary>
        Private ExtendedCoverRequiredField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private GoodsDescription1Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private GoodsDescription2Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private GoodsDescription3Field As String
        
        ''' <summary>
        ''' Height, Length and Width are required Integers with no units or range enforced. Each is
        ''' 0 unless set, and 0 is sent as-is.
        ''' </summary>
        Private HeightField As Integer
        
        Private InFreeCirculationEUField As Boolean
        
        ''' <summary>
        ''' A typed enum here, while AddInternationalConsignmentWebRequestV2 carries InvoiceType as
        ''' a free String. A mapping must convert between the two forms.
        ''' </summary>
        Private InvoiceTypeField As InvoiceTypeList
        
        Private LengthField As Integer
        
        Private NoDangerousGoodsField As Boolean
        
        ''' <summary>
        ''' Optional nested model. It stays Nothing unless assigned, and only replacing the whole
        ''' object triggers this class's notification.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ServicePointField As ServicePointWebModel
        
        ''' <summary>
        ''' Required Decimal, while CurrencyCode is optional in this contract. A value can therefore
        ''' be sent with no currency attached.
        ''' </summary>
        Private ValueField As Decimal
        
        Private WidthField As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property CurrencyCode() As String
            Get
                Return Me.CurrencyCodeField
            End Get
            Set
                ' Reference comparison again, so assigning a different instance with the same code
                ' text still notifies.
                If (Object.ReferenceEquals(Me.CurrencyCodeField, value) <> true) Then
                    Me.CurrencyCodeField = value
                    Me.RaisePropertyChanged("CurrencyCode")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property DeliveryChoice() As AddInternationalConsignmentWebRequestDeliveryChoiceType
            Get
                Return Me.DeliveryChoiceField
            End Get
            Set
                ' The current enum is boxed and compared by value. Only a different member causes
                ' a store and a "DeliveryChoice" notification.
                If (Me.DeliveryChoiceField.Equals(value) <> true) Then
                    Me.DeliveryChoiceField = value
                    Me.RaisePropertyChanged("DeliveryChoice")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property DocumentsOnly() As Boolean
            Get
                Return Me.DocumentsOnlyField
            End Get
            Set
                If (Me.DocumentsOnlyField.Equals(value) <> true) Then
                    Me.DocumentsOnlyField = value
                    Me.RaisePropertyChanged("DocumentsOnly")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property ExtendedCoverRequired() As Boolean
            Get
                Return Me.ExtendedCoverRequiredField
            End Get
            Set
                If (Me.ExtendedCoverRequiredField.Equals(value) <> true) Then
                    Me.ExtendedCoverRequiredField = value
                    Me.RaisePropertyChanged("ExtendedCoverRequired")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property GoodsDescription1() As String
            Get
                Return Me.GoodsDescription1Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.GoodsDescription1Field, value) <> true) Then
                    Me.GoodsDescription1Field = value
                    Me.RaisePropertyChanged("GoodsDescription1")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property GoodsDescription2() As String
            Get
                Return Me.GoodsDescription2Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.GoodsDescription2Field, value) <> true) Then
                    Me.GoodsDescription2Field = value
                    Me.RaisePropertyChanged("GoodsDescription2")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property GoodsDescription3() As String
            Get
                Return Me.GoodsDescription3Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.GoodsDescription3Field, value) <> true) Then
                    Me.GoodsDescription3Field = value
                    Me.RaisePropertyChanged("GoodsDescription3")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property Height() As Integer
            Get
                Return Me.HeightField
            End Get
            Set
                ' Integer compare. Setting the same height twice raises one notification, not two.
                If (Me.HeightField.Equals(value) <> true) Then
                    Me.HeightField = value
                    Me.RaisePropertyChanged("Height")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property InFreeCirculationEU() As Boolean
            Get
                Return Me.InFreeCirculationEUField
            End Get
            Set
                If (Me.InFreeCirculationEUField.Equals(value) <> true) Then
                    Me.InFreeCirculationEUField = value
                    Me.RaisePropertyChanged("InFreeCirculationEU")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property InvoiceType() As InvoiceTypeList
            Get
                Return Me.InvoiceTypeField
            End Get
            Set
                ' Assigning the current enum member is a no-op, and any other member is stored
                ' without validation.
                If (Me.InvoiceTypeField.Equals(value) <> true) Then
                    Me.InvoiceTypeField = value
                    Me.RaisePropertyChanged("InvoiceType")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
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
        Friend Property NoDangerousGoods() As Boolean
            Get
                Return Me.NoDangerousGoodsField
            End Get
            Set
                If (Me.NoDangerousGoodsField.Equals(value) <> true) Then
                    Me.NoDangerousGoodsField = value
                    Me.RaisePropertyChanged("NoDangerousGoods")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property ServicePoint() As ServicePointWebModel
            Get
                Return Me.ServicePointField
            End Get
            Set
                ' Compares object identity, not contents. Two ServicePointWebModel instances with
                ' identical data still count as different.
                If (Object.ReferenceEquals(Me.ServicePointField, value) <> true) Then
                    Me.ServicePointField = value
                    Me.RaisePropertyChanged("ServicePoint")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property Value() As Decimal
            Get
                Return Me.ValueField
            End Get
            Set
                ' VB names are case-insensitive, so inside this Set block "value" is the implicit
                ' setter parameter, not this Value property. A read of the property itself would
                ' have to be written as Me.Value.
                If (Me.ValueField.Equals(value) <> true) Then
                    Me.ValueField = value
                    Me.RaisePropertyChanged("Value")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property Width() As Integer
            Get
                Return Me.WidthField
            End Get
            Set
                ' Final setter of the international subclass. It follows the same
                ' store-and-notify-on-change pattern.
                If (Me.WidthField.Equals(value) <> true) Then
                    Me.WidthField = value
                    Me.RaisePropertyChanged("Width")
                End If
            End Set
        End Property
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="AddInternationalConsignmentWebRequestV2", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(AddInternationalConsignmentWebRequestV3))>  _
    Partial Friend Class AddInternationalConsignmentWebRequestV2
        Inherits WebRequest
        
        ''' <summary>
        ''' Backing fields of a standalone international contract. It inherits WebRequest directly,
        ''' so it cannot be passed where an AddConsignmentWebRequest is expected. Its KnownType
        ''' attribute lets the serializer accept AddInternationalConsignmentWebRequestV3 wherever
        ''' this type is declared.
        ''' </summary>
        Private AccountNumberField As String
        
        Private AlternativeReferenceField As String
        
        ''' <summary>
        ''' Optional Date. Until set it holds DateTime.MinValue, the Date default, and that value is
        ''' serialized if the caller never assigns a date.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CollectionDateField As Date
        
        ''' <summary>
        ''' Optional in this contract, unlike the required CollectionJobNumber of
        ''' AddConsignmentWebRequest.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CollectionJobNumberField As String
        
        ''' <summary>
        ''' Required here, so serialization writes it even when Nothing, and deserialization fails
        ''' if it is missing.
        ''' </summary>
        Private CurrencyCodeField As String
        
        Private CustomerReferenceField As String
        
        Private DocumentsOnlyField As Boolean
        
        Private EmailAddressField As String
        
        Private ExtendedCoverRequiredField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FirstMileDropOffField As Boolean
        
        Private GoodsDescription1Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private GoodsDescription2Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private GoodsDescription3Field As String
        
        Private HeightField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private InboxReturnField As Boolean
        
        ''' <summary>
        ''' Carried as a String rather than the InvoiceTypeList enum used by
        ''' AddInternationalConsignmentWebRequest. Any text, including Nothing, is accepted by the
        ''' setter.
        ''' </summary>
        Private InvoiceTypeField As String
        
        Private ItemsField As Integer
        
        ''' <summary>
        ''' Required string with no check of its content in this class.
        ''' </summary>
        Private LabelFormatField As String
        
        Private LengthField As Integer
        
        ''' <summary>
        ''' An array of Address items. The setter stores the caller's array reference as given, so
        ''' later changes the caller makes to its elements are visible through this property.
        ''' </summary>
        Private RecipientAddressListField() As Address
        
        Private RecipientAddressTypeField As String
        
        Private RecipientNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ReturnAccountNumberField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ReturnCustomerReferenceField As String
        
        ''' <summary>
        ''' A String here, against an Integer in AddConsignmentWebRequest. Any text is accepted by
        ''' the setter.
        ''' </summary>
        Private ServiceKeyField As String
        
        Private TelephoneNumberField As String
        
        ''' <summary>
        ''' Optional string. It is absent from incoming XML unless the sender includes it.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TelephoneNumberTypeField As String
        
        Private ValueField As Decimal
        
        Private WeightField As Decimal
        
        Private WidthField As Integer
        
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
        Friend Property AlternativeReference() As String
            Get
                Return Me.AlternativeReferenceField
            End Get
            Set
                If (Object.ReferenceEquals(Me.AlternativeReferenceField, value) <> true) Then
                    Me.AlternativeReferenceField = value
                    Me.RaisePropertyChanged("AlternativeReference")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property CollectionDate() As Date
            Get
                Return Me.CollectionDateField
            End Get
            Set
                ' DateTime.Equals compares ticks only and ignores Kind. Assigning a UTC value with
                ' the same ticks as the stored local value counts as equal, so the old Kind is
                ' kept and no notification fires.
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
                ' Same reference rule as the other string setters. Nothing over Nothing is
                ' ignored, and any different instance is stored.
                If (Object.ReferenceEquals(Me.CollectionJobNumberField, value) <> true) Then
                    Me.CollectionJobNumberField = value
                    Me.RaisePropertyChanged("CollectionJobNumber")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property CustomerReference() As String
            Get
                Return Me.CustomerReferenceField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CustomerReferenceField, value) <> true) Then
                    Me.CustomerReferenceField = value
                    Me.RaisePropertyChanged("CustomerReference")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property DocumentsOnly() As Boolean
            Get
                Return Me.DocumentsOnlyField
            End Get
            Set
                If (Me.DocumentsOnlyField.Equals(value) <> true) Then
                    Me.DocumentsOnlyField = value
                    Me.RaisePropertyChanged("DocumentsOnly")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property EmailAddress() As String
            Get
                Return Me.EmailAddressField
            End Get
            Set
                ' Required, so a request built without it still writes an empty element and relies
                ' on the receiver to reject or accept it.
                If (Object.ReferenceEquals(Me.EmailAddressField, value) <> true) Then
                    Me.EmailAddressField = value
                    Me.RaisePropertyChanged("EmailAddress")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property ExtendedCoverRequired() As Boolean
            Get
                Return Me.ExtendedCoverRequiredField
            End Get
            Set
                If (Me.ExtendedCoverRequiredField.Equals(value) <> true) Then
                    Me.ExtendedCoverRequiredField = value
                    Me.RaisePropertyChanged("ExtendedCoverRequired")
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
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property GoodsDescription1() As String
            Get
                Return Me.GoodsDescription1Field
            End Get
            Set
                ' Required in this contract but optional in AddInternationalConsignmentWebRequest.
                ' A value left Nothing is serialized rather than omitted.
                If (Object.ReferenceEquals(Me.GoodsDescription1Field, value) <> true) Then
                    Me.GoodsDescription1Field = value
                    Me.RaisePropertyChanged("GoodsDescription1")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property GoodsDescription2() As String
            Get
                Return Me.GoodsDescription2Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.GoodsDescription2Field, value) <> true) Then
                    Me.GoodsDescription2Field = value
                    Me.RaisePropertyChanged("GoodsDescription2")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property GoodsDescription3() As String
            Get
                Return Me.GoodsDescription3Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.GoodsDescription3Field, value) <> true) Then
                    Me.GoodsDescription3Field = value
                    Me.RaisePropertyChanged("GoodsDescription3")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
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
                ' Optional Boolean. It stays False when the incoming message omits it.
                If (Me.InboxReturnField.Equals(value) <> true) Then
                    Me.InboxReturnField = value
                    Me.RaisePropertyChanged("InboxReturn")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property InvoiceType() As String
            Get
                Return Me.InvoiceTypeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.InvoiceTypeField, value) <> true) Then
                    Me.InvoiceTypeField = value
                    Me.RaisePropertyChanged("InvoiceType")
                End If
            End Set
        End Property
        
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
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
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
        Friend Property RecipientAddressList() As Address()
            Get
                Return Me.RecipientAddressListField
            End Get
            Set
                ' Compares array identity only. Replacing an element inside the current array, or
                ' assigning the same array again, raises no "RecipientAddressList" notification.
                ' Assigning a new array, even with the same elements, does raise one.
                If (Object.ReferenceEquals(Me.RecipientAddressListField, value) <> true) Then
                    Me.RecipientAddressListField = value
                    Me.RaisePropertyChanged("RecipientAddressList")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property RecipientAddressType() As String
            Get
                Return Me.RecipientAddressTypeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.RecipientAddressTypeField, value) <> true) Then
                    Me.RecipientAddressTypeField = value
                    Me.RaisePropertyChanged("RecipientAddressType")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property RecipientName() As String
            Get
                Return Me.RecipientNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.RecipientNameField, value) <> true) Then
                    Me.RecipientNameField = value
                    Me.RaisePropertyChanged("RecipientName")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property ReturnAccountNumber() As String
            Get
                Return Me.ReturnAccountNumberField
            End Get
            Set
                ' The return account and return reference are both optional, and each is tracked
                ' and notified separately.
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
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property ServiceKey() As String
            Get
                Return Me.ServiceKeyField
            End Get
            Set
                ' Reference comparison. A key string rebuilt from the same text is reported as a
                ' change.
                If (Object.ReferenceEquals(Me.ServiceKeyField, value) <> true) Then
                    Me.ServiceKeyField = value
                    Me.RaisePropertyChanged("ServiceKey")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property TelephoneNumber() As String
            Get
                Return Me.TelephoneNumberField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TelephoneNumberField, value) <> true) Then
                    Me.TelephoneNumberField = value
                    Me.RaisePropertyChanged("TelephoneNumber")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property TelephoneNumberType() As String
            Get
                Return Me.TelephoneNumberTypeField
            End Get
            Set
                ' No check that this type matches TelephoneNumber. The two strings are set and
                ' notified independently.
                If (Object.ReferenceEquals(Me.TelephoneNumberTypeField, value) <> true) Then
                    Me.TelephoneNumberTypeField = value
                    Me.RaisePropertyChanged("TelephoneNumberType")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property Value() As Decimal
            Get
                Return Me.ValueField
            End Get
            Set
                ' As in the other contract's Value setter, "value" here is the setter parameter,
                ' and Decimal.Equals treats 5 and 5.00 as equal, so no change is recorded between
                ' them.
                If (Me.ValueField.Equals(value) <> true) Then
                    Me.ValueField = value
                    Me.RaisePropertyChanged("Value")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property Weight() As Decimal
            Get
                Return Me.WeightField
            End Get
            Set
                ' Required Decimal. 0 is sent if never set, and equal values of different scale do
                ' not replace each other.
                If (Me.WeightField.Equals(value) <> true) Then
                    Me.WeightField = value
                    Me.RaisePropertyChanged("Weight")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property Width() As Integer
            Get
                Return Me.WidthField
            End Get
            Set
                ' Last setter of this contract. As with Height and Length, any Integer is stored
                ' once it differs from the current value.
                If (Me.WidthField.Equals(value) <> true) Then
                    Me.WidthField = value
                    Me.RaisePropertyChanged("Width")
                End If
            End Set
        End Property
    End Class
    
End Namespace
