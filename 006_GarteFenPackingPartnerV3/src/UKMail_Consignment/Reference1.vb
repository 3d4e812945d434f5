' Defines two address shapes as data contracts that the DataContractSerializer maps to XML in the
' same namespace as the consignment requests. Address is the element type of the V2 request's
' RecipientAddressList. It requires three address lines, an address type, a town, a three-digit
' country code and a zip code. AddressWebModel requires only the first line, a country code and a
' postcode, and calls its postal element Postcode rather than Zipcode, so the two shapes are not
' interchangeable on the wire. Both keep unknown XML members in ExtensionData, and both raise
' their own PropertyChanged event when a setter receives a different reference.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Runtime.Serialization

Namespace UKMail_Consignment
    
    ''' <summary>
    ''' Inherits Object directly and implements IExtensibleDataObject and INotifyPropertyChanged
    ''' itself, so it declares its own event and raiser instead of inheriting them.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Address", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.SerializableAttribute()>  _
    Friend Class Address
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized keeps this out of binary-formatter output. The DataContractSerializer
        ''' fills it on read with elements this contract does not declare, and writes them back out
        ''' on a later write.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private Address1Field As String
        
        Private Address2Field As String
        
        Private Address3Field As String
        
        Private AddressTypeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BusinessNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CountyField As String
        
        Private PostalTownField As String
        
        Private ThreeDigitCountryCodeField As String
        
        Private ZipcodeField As String
        
        ''' <summary>
        ''' Browsable(false) hides this property from property grids. The setter stores the value
        ''' without comparing it and raises no notification.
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
        ''' Address1 to Address3 are all required, so incoming XML must carry all three elements,
        ''' though a nil element satisfies the check. An address with no second line still has
        ''' Address2 written.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property Address1() As String
            Get
                Return Me.Address1Field
            End Get
            Set
                ' Same reference test as the other string members: an equal string held in a
                ' different instance counts as a change and notifies.
                If (Object.ReferenceEquals(Me.Address1Field, value) <> true) Then
                    Me.Address1Field = value
                    Me.RaisePropertyChanged("Address1")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property AddressType() As String
            Get
                Return Me.AddressTypeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.AddressTypeField, value) <> true) Then
                    Me.AddressTypeField = value
                    Me.RaisePropertyChanged("AddressType")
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
        Friend Property County() As String
            Get
                Return Me.CountyField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CountyField, value) <> true) Then
                    Me.CountyField = value
                    Me.RaisePropertyChanged("County")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required, so incoming XML must carry it; only the presence of the element is enforced,
        ''' not its content.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property PostalTown() As String
            Get
                Return Me.PostalTownField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PostalTownField, value) <> true) Then
                    Me.PostalTownField = value
                    Me.RaisePropertyChanged("PostalTown")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Only presence is enforced; nothing here checks that the code has three characters or is
        ''' a known country.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property ThreeDigitCountryCode() As String
            Get
                Return Me.ThreeDigitCountryCodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ThreeDigitCountryCodeField, value) <> true) Then
                    Me.ThreeDigitCountryCodeField = value
                    Me.RaisePropertyChanged("ThreeDigitCountryCode")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property Zipcode() As String
            Get
                Return Me.ZipcodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ZipcodeField, value) <> true) Then
                    Me.ZipcodeField = value
                    Me.RaisePropertyChanged("Zipcode")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Raised only through RaisePropertyChanged, with this Address as sender and the property
        ''' name as written in the setter.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so setters can call this without
        ''' checking. It is Protected so that derived types can raise it for their own members.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Follows the same pattern as Address, but with a different contract: only Address1,
    ''' CountryCode and Postcode are required, and it has no AddressType or BusinessName members.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="AddressWebModel", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.SerializableAttribute()>  _
    Friend Class AddressWebModel
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' As in Address, excluded from binary formatting and used only by the
        ''' DataContractSerializer to carry unknown elements through a read-then-write cycle.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private Address1Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Address2Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Address3Field As String
        
        Private CountryCodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CountyField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PostalTownField As String
        
        Private PostcodeField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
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
        
        ''' <summary>
        ''' Named CountryCode here and ThreeDigitCountryCode in Address, so copying between the two
        ''' shapes needs explicit mapping; no length is enforced in either.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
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
        Friend Property County() As String
            Get
                Return Me.CountyField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CountyField, value) <> true) Then
                    Me.CountyField = value
                    Me.RaisePropertyChanged("County")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property PostalTown() As String
            Get
                Return Me.PostalTownField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PostalTownField, value) <> true) Then
                    Me.PostalTownField = value
                    Me.RaisePropertyChanged("PostalTown")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required here, while the matching value in Address is Zipcode. A missing Postcode
        ''' element makes deserialization throw.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property Postcode() As String
            Get
                Return Me.PostcodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PostcodeField, value) <> true) Then
                    Me.PostcodeField = value
                    Me.RaisePropertyChanged("Postcode")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' A separate copy of Address's raiser, because the two classes share no base type. A
        ''' listener attached to one instance never sees the other's changes.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
