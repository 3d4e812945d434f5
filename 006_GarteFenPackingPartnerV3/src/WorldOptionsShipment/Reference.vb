' Holds three data-contract classes that carry shipment options, recipient details and sender
' details as property bags to be serialized to and from a web service. Each class keeps its values
' in private backing fields and exposes them through Friend properties marked as data members.
' Each setter raises PropertyChanged only when its comparison finds the stored value has changed.
' The classes share no state and call nothing on one another, so callers may fill properties in
' any order before handing an instance to the serializer. XML elements that match no data member
' are kept in ExtensionData, so they survive a read, modify and write round trip.
Namespace WorldOptionsShipment
    
    ''' <summary>
    ''' The contract attribute fixes the wire name and XML namespace the DataContractSerializer uses
    ''' for this type, and billing detail sits in a different namespace from the recipient and
    ''' sender contracts below. Serializable also lets field-based formatters persist the private
    ''' fields directly, which is why those fields carry their own OptionalField and NonSerialized
    ''' attributes. DebuggerStepThrough makes the debugger step over every accessor in the class
    ''' instead of into it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="wsBillingDetail", [Namespace]:="http://schemas.datacontract.org/2004/07/WOWebServices")>  _
    Friend Class wsBillingDetail
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Kept out of field-based formatter serialization, so only the data-contract path carries
        ''' unknown elements, through the ExtensionData property. After a formatter round trip this
        ''' field comes back as Nothing, and anything captured earlier is dropped on that path.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets a formatter stream that lacks this field deserialize without error,
        ''' leaving the field at its default; every backing field in the file carries it, so any of
        ''' them may be absent. The close time is free text, and nothing in this class parses or
        ''' checks its format.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CloseTimeField As String
        
        ''' <summary>
        ''' Enum-typed fields start at the underlying value zero, never Nothing. The data member
        ''' does not suppress default values, so an instance built without setting CollectionOptions
        ''' still sends whatever zero maps to in that enum.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CollectionOptionsField As CollectionOptionTypes
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DutiesAccNumberField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DutiesPayorField As DutiesPayorTypes
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LocationDescriptionField As String
        
        ''' <summary>
        ''' The notification flags are plain Booleans that default to False and are not nullable, so
        ''' the receiving side cannot tell a flag the caller never set from an explicit False.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OnOurWayNotificationsEmailField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OnOurWayNotificationsSMSField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OtherDeliveryNotificationField As Boolean
        
        ''' <summary>
        ''' Email addresses are stored as given, without validation. A delivery or exception flag
        ''' can be True while its matching address is Nothing, because no setter checks one member
        ''' against another.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OtherEmailAddressField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OtherExceptionNotificationField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OtherShipmentNotificationField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PersonalMessageField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PickUpLocationField As PickUpLocationTypes
        
        ''' <summary>
        ''' ReadyDate and ReadyTime are separate strings, so any combined date and time has to be
        ''' put together by whoever reads them; this class does no parsing, padding or time-zone
        ''' handling.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ReadyDateField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ReadyTimeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RecipientDeliveryNotificationField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RecipientEmailAddressField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RecipientExceptionNotificationField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RecipientShipmentNotificationField As Boolean
        
        ''' <summary>
        ''' Account numbers are unchecked strings, with no length or digit test.
        ''' TransportationAccNumber and TransportationPayor are set independently, as are
        ''' DutiesAccNumber and DutiesPayor, so keeping each pair consistent is the caller's job.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TransportationAccNumberField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TransportationPayorField As TransportationPayorTypes
        
        ''' <summary>
        ''' Implements IExtensibleDataObject: during deserialization the serializer stores here any
        ''' elements with no matching data member, and writes them back out on serialization. It is
        ''' not a data member itself, so it never appears as an element of its own. Browsable(False)
        ''' hides it from property grids. Its setter assigns directly without raising
        ''' PropertyChanged, so listeners are not told when extension data is replaced.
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
        ''' DataMember without a Name uses the property name as the element name, so renaming this
        ''' property changes the wire contract. With no Order given, the serializer writes members
        ''' in alphabetical order, which is also the order they are declared in here.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property CloseTime() As String
            Get
                Return Me.CloseTimeField
            End Get
            Set
                ' Strings are compared by reference, not by text. Reading "1700" from an input
                ' twice yields two distinct instances, and each assignment raises the event;
                ' assigning the same literal twice raises it once; assigning Nothing when the
                ' field is already Nothing raises nothing.
                If (Object.ReferenceEquals(Me.CloseTimeField, value) <> true) Then
                    Me.CloseTimeField = value
                    ' The event is raised after the field is written, so a handler that reads
                    ' CloseTime sees the new value. The name string must match the property name
                    ' exactly, because listeners look the property up by that text.
                    Me.RaisePropertyChanged("CloseTime")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property CollectionOptions() As CollectionOptionTypes
            Get
                Return Me.CollectionOptionsField
            End Get
            Set
                ' Value-typed members compare with Equals, which for an enum compares the
                ' underlying numbers. Setting CollectionOptions to its current value therefore
                ' raises nothing, and only a real change fires PropertyChanged.
                If (Me.CollectionOptionsField.Equals(value) <> true) Then
                    Me.CollectionOptionsField = value
                    Me.RaisePropertyChanged("CollectionOptions")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property DutiesAccNumber() As String
            Get
                Return Me.DutiesAccNumberField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DutiesAccNumberField, value) <> true) Then
                    Me.DutiesAccNumberField = value
                    Me.RaisePropertyChanged("DutiesAccNumber")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property DutiesPayor() As DutiesPayorTypes
            Get
                Return Me.DutiesPayorField
            End Get
            Set
                If (Me.DutiesPayorField.Equals(value) <> true) Then
                    Me.DutiesPayorField = value
                    Me.RaisePropertyChanged("DutiesPayor")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property LocationDescription() As String
            Get
                Return Me.LocationDescriptionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.LocationDescriptionField, value) <> true) Then
                    Me.LocationDescriptionField = value
                    Me.RaisePropertyChanged("LocationDescription")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property OnOurWayNotificationsEmail() As Boolean
            Get
                Return Me.OnOurWayNotificationsEmailField
            End Get
            Set
                If (Me.OnOurWayNotificationsEmailField.Equals(value) <> true) Then
                    Me.OnOurWayNotificationsEmailField = value
                    Me.RaisePropertyChanged("OnOurWayNotificationsEmail")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property OnOurWayNotificationsSMS() As Boolean
            Get
                Return Me.OnOurWayNotificationsSMSField
            End Get
            Set
                If (Me.OnOurWayNotificationsSMSField.Equals(value) <> true) Then
                    Me.OnOurWayNotificationsSMSField = value
                    Me.RaisePropertyChanged("OnOurWayNotificationsSMS")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property OtherDeliveryNotification() As Boolean
            Get
                Return Me.OtherDeliveryNotificationField
            End Get
            Set
                If (Me.OtherDeliveryNotificationField.Equals(value) <> true) Then
                    Me.OtherDeliveryNotificationField = value
                    Me.RaisePropertyChanged("OtherDeliveryNotification")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property OtherEmailAddress() As String
            Get
                Return Me.OtherEmailAddressField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OtherEmailAddressField, value) <> true) Then
                    Me.OtherEmailAddressField = value
                    Me.RaisePropertyChanged("OtherEmailAddress")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property OtherExceptionNotification() As Boolean
            Get
                Return Me.OtherExceptionNotificationField
            End Get
            Set
                If (Me.OtherExceptionNotificationField.Equals(value) <> true) Then
                    Me.OtherExceptionNotificationField = value
                    Me.RaisePropertyChanged("OtherExceptionNotification")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property OtherShipmentNotification() As Boolean
            Get
                Return Me.OtherShipmentNotificationField
            End Get
            Set
                If (Me.OtherShipmentNotificationField.Equals(value) <> true) Then
                    Me.OtherShipmentNotificationField = value
                    Me.RaisePropertyChanged("OtherShipmentNotification")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property PersonalMessage() As String
            Get
                Return Me.PersonalMessageField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PersonalMessageField, value) <> true) Then
                    Me.PersonalMessageField = value
                    Me.RaisePropertyChanged("PersonalMessage")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property PickUpLocation() As PickUpLocationTypes
            Get
                Return Me.PickUpLocationField
            End Get
            Set
                If (Me.PickUpLocationField.Equals(value) <> true) Then
                    Me.PickUpLocationField = value
                    Me.RaisePropertyChanged("PickUpLocation")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property ReadyDate() As String
            Get
                Return Me.ReadyDateField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ReadyDateField, value) <> true) Then
                    Me.ReadyDateField = value
                    Me.RaisePropertyChanged("ReadyDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property ReadyTime() As String
            Get
                Return Me.ReadyTimeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ReadyTimeField, value) <> true) Then
                    Me.ReadyTimeField = value
                    Me.RaisePropertyChanged("ReadyTime")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property RecipientDeliveryNotification() As Boolean
            Get
                Return Me.RecipientDeliveryNotificationField
            End Get
            Set
                If (Me.RecipientDeliveryNotificationField.Equals(value) <> true) Then
                    Me.RecipientDeliveryNotificationField = value
                    Me.RaisePropertyChanged("RecipientDeliveryNotification")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property RecipientEmailAddress() As String
            Get
                Return Me.RecipientEmailAddressField
            End Get
            Set
                If (Object.ReferenceEquals(Me.RecipientEmailAddressField, value) <> true) Then
                    Me.RecipientEmailAddressField = value
                    Me.RaisePropertyChanged("RecipientEmailAddress")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property RecipientExceptionNotification() As Boolean
            Get
                Return Me.RecipientExceptionNotificationField
            End Get
            Set
                If (Me.RecipientExceptionNotificationField.Equals(value) <> true) Then
                    Me.RecipientExceptionNotificationField = value
                    Me.RaisePropertyChanged("RecipientExceptionNotification")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property RecipientShipmentNotification() As Boolean
            Get
                Return Me.RecipientShipmentNotificationField
            End Get
            Set
                If (Me.RecipientShipmentNotificationField.Equals(value) <> true) Then
                    Me.RecipientShipmentNotificationField = value
                    Me.RaisePropertyChanged("RecipientShipmentNotification")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property TransportationAccNumber() As String
            Get
                Return Me.TransportationAccNumberField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TransportationAccNumberField, value) <> true) Then
                    Me.TransportationAccNumberField = value
                    Me.RaisePropertyChanged("TransportationAccNumber")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property TransportationPayor() As TransportationPayorTypes
            Get
                Return Me.TransportationPayorField
            End Get
            Set
                If (Me.TransportationPayorField.Equals(value) <> true) Then
                    Me.TransportationPayorField = value
                    Me.RaisePropertyChanged("TransportationPayor")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The instance holds a delegate to each subscriber, so a subscriber stays reachable for as
        ''' long as this object does unless it removes its handler.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Visual Basic's RaiseEvent checks for subscribers itself, so this does nothing when
            ' nobody is listening and needs no null test. Being Protected, it also lets a derived
            ' class report changes to properties it adds through the same event.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Recipient contract, placed in the model sub-namespace named on its attribute and shared with
    ''' wsSender. Its members overlap the sender's, but several element names differ, so code
    ''' filling both from one source has to map names rather than copy them blindly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="wsRecipient", [Namespace]:="http://schemas.datacontract.org/2004/07/WOWebServices.Model")>  _
    Friend Class wsRecipient
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Address1Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Address2Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Address3Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CityField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CompanyField As String
        
        ''' <summary>
        ''' Country_Code keeps its underscore, while wsSender uses CountryCode; Postalcode and
        ''' State_Code likewise differ from the sender's PostalCode and State. Because element names
        ''' come from property names, changing any spelling changes what is sent and what is
        ''' expected back.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Country_CodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EmailField As String
        
        ''' <summary>
        ''' Fax and Residential exist only on the recipient; the sender contract has no equivalent
        ''' members.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FaxField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PhoneField As String
        
        ''' <summary>
        ''' Dial code and number are kept as separate strings; this class neither combines them nor
        ''' checks that either holds digits.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PhoneDialCodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PostalcodeField As String
        
        ''' <summary>
        ''' Residential is the only non-string member of this class. It is therefore the only one
        ''' compared with Equals rather than by reference, and the only one that cannot be left
        ''' unset, since it defaults to False.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ResidentialField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private State_CodeField As String
        
        ''' <summary>
        ''' Each instance keeps its own extension data, so copying properties one by one into a new
        ''' wsRecipient does not carry any unknown elements across.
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Address1() As String
            Get
                Return Me.Address1Field
            End Get
            Set
                ' Setting a line back to Nothing after it held text counts as a change, because
                ' ReferenceEquals between a string and Nothing is False, so clearing a field
                ' notifies listeners.
                If (Object.ReferenceEquals(Me.Address1Field, value) <> true) Then
                    Me.Address1Field = value
                    Me.RaisePropertyChanged("Address1")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Address2() As String
            Get
                Return Me.Address2Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.Address2Field, value) <> true) Then
                    Me.Address2Field = value
                    Me.RaisePropertyChanged("Address2")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Address3() As String
            Get
                Return Me.Address3Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.Address3Field, value) <> true) Then
                    Me.Address3Field = value
                    Me.RaisePropertyChanged("Address3")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property City() As String
            Get
                Return Me.CityField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CityField, value) <> true) Then
                    Me.CityField = value
                    Me.RaisePropertyChanged("City")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Company() As String
            Get
                Return Me.CompanyField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CompanyField, value) <> true) Then
                    Me.CompanyField = value
                    Me.RaisePropertyChanged("Company")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Country_Code() As String
            Get
                Return Me.Country_CodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.Country_CodeField, value) <> true) Then
                    Me.Country_CodeField = value
                    Me.RaisePropertyChanged("Country_Code")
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
        Friend Property Fax() As String
            Get
                Return Me.FaxField
            End Get
            Set
                If (Object.ReferenceEquals(Me.FaxField, value) <> true) Then
                    Me.FaxField = value
                    Me.RaisePropertyChanged("Fax")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Name() As String
            Get
                Return Me.NameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NameField, value) <> true) Then
                    Me.NameField = value
                    Me.RaisePropertyChanged("Name")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Phone() As String
            Get
                Return Me.PhoneField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PhoneField, value) <> true) Then
                    Me.PhoneField = value
                    Me.RaisePropertyChanged("Phone")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property PhoneDialCode() As String
            Get
                Return Me.PhoneDialCodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PhoneDialCodeField, value) <> true) Then
                    Me.PhoneDialCodeField = value
                    Me.RaisePropertyChanged("PhoneDialCode")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Postalcode() As String
            Get
                Return Me.PostalcodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PostalcodeField, value) <> true) Then
                    Me.PostalcodeField = value
                    Me.RaisePropertyChanged("Postalcode")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Residential() As Boolean
            Get
                Return Me.ResidentialField
            End Get
            Set
                ' Assigning True twice in a row raises one event, while going from False to True
                ' and back to False raises two.
                If (Me.ResidentialField.Equals(value) <> true) Then
                    Me.ResidentialField = value
                    Me.RaisePropertyChanged("Residential")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property State_Code() As String
            Get
                Return Me.State_CodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.State_CodeField, value) <> true) Then
                    Me.State_CodeField = value
                    Me.RaisePropertyChanged("State_Code")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Each of the three classes declares its own copy of this helper and its own event instead
        ''' of sharing a base class. A listener must therefore subscribe to each instance
        ''' separately, and any change to notification behaviour has to be repeated in every class.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Sender contract in the same namespace as wsRecipient, following the same pattern. All twelve
    ''' of its data members are typed String, so every setter here uses the reference comparison and
    ''' none has a non-Nothing default.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="wsSender", [Namespace]:="http://schemas.datacontract.org/2004/07/WOWebServices.Model")>  _
    Friend Class wsSender
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Address1Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Address2Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Address3Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CityField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CompanyField As String
        
        ''' <summary>
        ''' CountryCode, PostalCode and State are spelled differently from the matching recipient
        ''' members, so code that copies a recipient into a sender has to pair them by hand.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CountryCodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EmailField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PhoneField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PhoneDialCodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PostalCodeField As String
        
        ''' <summary>
        ''' State holds whatever text the caller supplies; no setter here enforces a length, case or
        ''' format.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private StateField As String
        
        ''' <summary>
        ''' The serializer reaches this through the IExtensibleDataObject interface rather than as a
        ''' data member, so its contents are merged back into the sender element and do not show up
        ''' as a separate child.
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Address1() As String
            Get
                Return Me.Address1Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.Address1Field, value) <> true) Then
                    Me.Address1Field = value
                    Me.RaisePropertyChanged("Address1")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Address2() As String
            Get
                Return Me.Address2Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.Address2Field, value) <> true) Then
                    Me.Address2Field = value
                    Me.RaisePropertyChanged("Address2")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Address3() As String
            Get
                Return Me.Address3Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.Address3Field, value) <> true) Then
                    Me.Address3Field = value
                    Me.RaisePropertyChanged("Address3")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property City() As String
            Get
                Return Me.CityField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CityField, value) <> true) Then
                    Me.CityField = value
                    Me.RaisePropertyChanged("City")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Company() As String
            Get
                Return Me.CompanyField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CompanyField, value) <> true) Then
                    Me.CompanyField = value
                    Me.RaisePropertyChanged("Company")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property CountryCode() As String
            Get
                Return Me.CountryCodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CountryCodeField, value) <> true) Then
                    Me.CountryCodeField = value
                    Me.RaisePropertyChanged("CountryCode")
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
        Friend Property Name() As String
            Get
                Return Me.NameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NameField, value) <> true) Then
                    Me.NameField = value
                    Me.RaisePropertyChanged("Name")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Phone() As String
            Get
                Return Me.PhoneField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PhoneField, value) <> true) Then
                    Me.PhoneField = value
                    Me.RaisePropertyChanged("Phone")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property PhoneDialCode() As String
            Get
                Return Me.PhoneDialCodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PhoneDialCodeField, value) <> true) Then
                    Me.PhoneDialCodeField = value
                    Me.RaisePropertyChanged("PhoneDialCode")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property PostalCode() As String
            Get
                Return Me.PostalCodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PostalCodeField, value) <> true) Then
                    Me.PostalCodeField = value
                    Me.RaisePropertyChanged("PostalCode")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' State sorts last alphabetically, so it is the final member written inside the sender
        ''' element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property State() As String
            Get
                Return Me.StateField
            End Get
            Set
                If (Object.ReferenceEquals(Me.StateField, value) <> true) Then
                    Me.StateField = value
                    Me.RaisePropertyChanged("State")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The event is declared Public inside a Friend class, so it is still visible only within
        ''' this assembly. Binding frameworks reach it through the INotifyPropertyChanged interface.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
