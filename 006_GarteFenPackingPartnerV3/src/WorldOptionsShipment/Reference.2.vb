' Defines the data contracts exchanged with a shipment-booking web service: a shipping request
' (wsShippingDetail, with nested ParcelShop and PackageDetail structures) and the booking reply
' (ShipmentBookingReply). DataContractSerializer reads and writes each DataMember property, so the
' contract Name and Namespace strings, together with the property names, decide the XML element
' names that must match the service. Every property setter follows one pattern: it compares the
' stored value with the new one and, only when they differ, stores it and raises PropertyChanged
' with the property's own name. Strings and arrays are compared by reference, and value types with
' Equals. Each type also keeps an ExtensionData slot so that elements it does not recognise can
' survive a read-then-write round trip.
Imports System
Imports System.Diagnostics
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Runtime.Serialization

Namespace WorldOptionsShipment
    
    ''' <summary>
    ''' The Namespace argument is one string split across two lines with &amp; and _ only for
    ''' layout. Together with Name it must equal the contract identity used by the service exactly,
    ''' or the serializer will not recognise the element. The class is Friend, so only this assembly
    ''' can use it, and DebuggerStepThrough makes the debugger step over its members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/WOWebServices.Model.wsShippingDeta"& _ 
        "ils", Name:="wsShippingDetail")>  _
    Friend Class wsShippingDetail
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds unrecognised XML members captured by DataContractSerializer through
        ''' IExtensibleDataObject. NonSerialized keeps it out of runtime binary serialization, and
        ''' no setter raises PropertyChanged for it.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets runtime binary serialization accept a stream in which this field is
        ''' absent, leaving the field at its default. The same attribute is on every data field in
        ''' this file.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CollectionDropOffInfoField As wsShippingDetail.ParcelShop
        
        ''' <summary>
        ''' Compared with Equals in its setter, like the other non-string, non-array fields.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CurrencyField As CurrencyTypes
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CustomerReferenceField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DeliveryDropOffInfoField As wsShippingDetail.ParcelShop
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DescriptionField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private InsuranceField As String
        
        ''' <summary>
        ''' Booleans default to False, so assigning False to a new object raises no change event.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IsCollectionDropoffRequiredField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IsDeliveryDropoffRequiredField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IsResidentialCollectionField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IsSMSRequiredField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LabelDeliveryMethodField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumberOfPiecesOnAllPalletsField As String
        
        ''' <summary>
        ''' Starts at 0; assigning 0 before any other value raises nothing because Integer.Equals
        ''' reports no change.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PODTypeField As Integer
        
        ''' <summary>
        ''' Array of PackageDetail structures. Only assigning a different array instance counts as a
        ''' change; altering the elements inside the current array raises no notification.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PackageDetailsField() As wsShippingDetail.PackageDetail
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PackageTypeCodeField As wsPackageTypes
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SenderVatNoField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ServiceTypeField As wsServiceCompanyTypes
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ServiceTypeCodeField As wsServiceTypes
        
        ''' <summary>
        ''' Lower-case name kept as it stands. DataContractSerializer orders members without an
        ''' explicit Order by ordinal name comparison, so isPOD comes after all the upper-case
        ''' members in the XML.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private isPODField As Boolean
        
        ''' <summary>
        ''' Implements IExtensibleDataObject for the serializer. Browsable(False) hides it from
        ''' property grids, and the setter stores the value directly without a change check or
        ''' event.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataMember on the property, not the field, makes the serializer go through this getter
        ''' and setter, so deserializing also runs the change check and may raise PropertyChanged.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property CollectionDropOffInfo() As wsShippingDetail.ParcelShop
            Get
                Return Me.CollectionDropOffInfoField
            End Get
            Set
                ' ValueType.Equals compares the two structures field by field, so the event fires
                ' only when at least one field of the incoming ParcelShop differs from the stored
                ' one.
                If (Me.CollectionDropOffInfoField.Equals(value) <> true) Then
                    Me.CollectionDropOffInfoField = value
                    Me.RaisePropertyChanged("CollectionDropOffInfo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Currency() As CurrencyTypes
            Get
                Return Me.CurrencyField
            End Get
            Set
                If (Me.CurrencyField.Equals(value) <> true) Then
                    Me.CurrencyField = value
                    Me.RaisePropertyChanged("Currency")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property CustomerReference() As String
            Get
                Return Me.CustomerReferenceField
            End Get
            Set
                ' Reference comparison, not text comparison: a different String instance with the
                ' same characters still counts as a change and raises the event, while assigning
                ' Nothing when the field is already Nothing raises nothing.
                If (Object.ReferenceEquals(Me.CustomerReferenceField, value) <> true) Then
                    Me.CustomerReferenceField = value
                    Me.RaisePropertyChanged("CustomerReference")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property DeliveryDropOffInfo() As wsShippingDetail.ParcelShop
            Get
                Return Me.DeliveryDropOffInfoField
            End Get
            Set
                ' Same field-by-field structure comparison as CollectionDropOffInfo; a new default
                ' ParcelShop assigned to a fresh object equals the stored default, so no event is
                ' raised.
                If (Me.DeliveryDropOffInfoField.Equals(value) <> true) Then
                    Me.DeliveryDropOffInfoField = value
                    Me.RaisePropertyChanged("DeliveryDropOffInfo")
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
        
        ''' <summary>
        ''' Kept as a String, so the value is passed through as text and not checked or converted
        ''' here.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Insurance() As String
            Get
                Return Me.InsuranceField
            End Get
            Set
                If (Object.ReferenceEquals(Me.InsuranceField, value) <> true) Then
                    Me.InsuranceField = value
                    Me.RaisePropertyChanged("Insurance")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property IsCollectionDropoffRequired() As Boolean
            Get
                Return Me.IsCollectionDropoffRequiredField
            End Get
            Set
                ' Example: with the field False, assigning True stores it and raises
                ' "IsCollectionDropoffRequired"; assigning True again finds Equals true and does
                ' nothing.
                If (Me.IsCollectionDropoffRequiredField.Equals(value) <> true) Then
                    Me.IsCollectionDropoffRequiredField = value
                    Me.RaisePropertyChanged("IsCollectionDropoffRequired")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property IsDeliveryDropoffRequired() As Boolean
            Get
                Return Me.IsDeliveryDropoffRequiredField
            End Get
            Set
                If (Me.IsDeliveryDropoffRequiredField.Equals(value) <> true) Then
                    Me.IsDeliveryDropoffRequiredField = value
                    Me.RaisePropertyChanged("IsDeliveryDropoffRequired")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property IsResidentialCollection() As Boolean
            Get
                Return Me.IsResidentialCollectionField
            End Get
            Set
                If (Me.IsResidentialCollectionField.Equals(value) <> true) Then
                    Me.IsResidentialCollectionField = value
                    Me.RaisePropertyChanged("IsResidentialCollection")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property IsSMSRequired() As Boolean
            Get
                Return Me.IsSMSRequiredField
            End Get
            Set
                If (Me.IsSMSRequiredField.Equals(value) <> true) Then
                    Me.IsSMSRequiredField = value
                    Me.RaisePropertyChanged("IsSMSRequired")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property LabelDeliveryMethod() As String
            Get
                Return Me.LabelDeliveryMethodField
            End Get
            Set
                If (Object.ReferenceEquals(Me.LabelDeliveryMethodField, value) <> true) Then
                    Me.LabelDeliveryMethodField = value
                    Me.RaisePropertyChanged("LabelDeliveryMethod")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' A String despite holding a count, so no numeric validation happens here and any text
        ''' reaches the serializer unchanged.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property NumberOfPiecesOnAllPallets() As String
            Get
                Return Me.NumberOfPiecesOnAllPalletsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NumberOfPiecesOnAllPalletsField, value) <> true) Then
                    Me.NumberOfPiecesOnAllPalletsField = value
                    Me.RaisePropertyChanged("NumberOfPiecesOnAllPallets")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Plain Integer with no range check; any value, negative included, is stored and
        ''' serialized.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property PODType() As Integer
            Get
                Return Me.PODTypeField
            End Get
            Set
                ' The name passed to RaisePropertyChanged must match the property name exactly,
                ' because listeners bound by name look up that string.
                If (Me.PODTypeField.Equals(value) <> true) Then
                    Me.PODTypeField = value
                    Me.RaisePropertyChanged("PODType")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the stored array itself, not a copy, so callers that modify it change this
        ''' object's data without any notification.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property PackageDetails() As wsShippingDetail.PackageDetail()
            Get
                Return Me.PackageDetailsField
            End Get
            Set
                ' Assigning the same array reference is ignored even if its contents were edited
                ' since the last assignment; assigning Nothing over an array counts as a change.
                If (Object.ReferenceEquals(Me.PackageDetailsField, value) <> true) Then
                    Me.PackageDetailsField = value
                    Me.RaisePropertyChanged("PackageDetails")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The type is defined outside this file; the setter only relies on its Equals to detect a
        ''' change.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property PackageTypeCode() As wsPackageTypes
            Get
                Return Me.PackageTypeCodeField
            End Get
            Set
                If (Me.PackageTypeCodeField.Equals(value) <> true) Then
                    Me.PackageTypeCodeField = value
                    Me.RaisePropertyChanged("PackageTypeCode")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property SenderVatNo() As String
            Get
                Return Me.SenderVatNoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.SenderVatNoField, value) <> true) Then
                    Me.SenderVatNoField = value
                    Me.RaisePropertyChanged("SenderVatNo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property ServiceType() As wsServiceCompanyTypes
            Get
                Return Me.ServiceTypeField
            End Get
            Set
                If (Me.ServiceTypeField.Equals(value) <> true) Then
                    Me.ServiceTypeField = value
                    Me.RaisePropertyChanged("ServiceType")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property ServiceTypeCode() As wsServiceTypes
            Get
                Return Me.ServiceTypeCodeField
            End Get
            Set
                If (Me.ServiceTypeCodeField.Equals(value) <> true) Then
                    Me.ServiceTypeCodeField = value
                    Me.RaisePropertyChanged("ServiceTypeCode")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property isPOD() As Boolean
            Get
                Return Me.isPODField
            End Get
            Set
                ' Example: a new object holds False, so setting isPOD to False raises nothing,
                ' while setting it to True raises "isPOD".
                If (Me.isPODField.Equals(value) <> true) Then
                    Me.isPODField = value
                    Me.RaisePropertyChanged("isPOD")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Listeners attached here receive the sender and the changed property's name.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Called by every change-checked setter after the field is updated, so handlers read the
        ''' new value. RaiseEvent does nothing when no handler is attached. Protected, so subclasses
        ''' can raise the event for their own properties.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
        
        ''' <summary>
        ''' Nested structure serialized under the dotted Name given here and the same namespace as
        ''' its parent. Being a value type, it is copied on every assignment, return and array read
        ''' into a local.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.Runtime.Serialization.DataContractAttribute(Name:="wsShippingDetail.ParcelShop", [Namespace]:="http://schemas.datacontract.org/2004/07/WOWebServices.Model.wsShippingDeta"& _ 
            "ils")>  _
        Friend Structure ParcelShop
            Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
            
            ''' <summary>
            ''' Unknown XML members for this structure; because the structure is copied by value,
            ''' each copy carries its own reference to this object.
            ''' </summary>
            <System.NonSerializedAttribute()>  _
            Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private CityField As String
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private DescriptionField As String
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private DropOffIdField As String
            
            ''' <summary>
            ''' Nullable, so an absent coordinate stays null instead of becoming 0.
            ''' </summary>
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private LatitudeField As System.Nullable(Of Decimal)
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private LongitudeField As System.Nullable(Of Decimal)
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private PostCodeField As String
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private StreetField As String
            
            ''' <summary>
            ''' Same ExtensionData pattern as the outer class: stored directly, no change event.
            ''' </summary>
            <Global.System.ComponentModel.Browsable(false)>  _
            Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
                Get
                    Return Me.extensionDataField
                End Get
                Set
                    Me.extensionDataField = value
                End Set
            End Property
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Friend Property City() As String
                Get
                    Return Me.CityField
                End Get
                Set
                    ' Reference comparison on String, as in the outer class: equal text in a new
                    ' instance still raises "City".
                    If (Object.ReferenceEquals(Me.CityField, value) <> true) Then
                        Me.CityField = value
                        Me.RaisePropertyChanged("City")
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
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Friend Property DropOffId() As String
                Get
                    Return Me.DropOffIdField
                End Get
                Set
                    If (Object.ReferenceEquals(Me.DropOffIdField, value) <> true) Then
                        Me.DropOffIdField = value
                        Me.RaisePropertyChanged("DropOffId")
                    End If
                End Set
            End Property
            
            ''' <summary>
            ''' Nullable(Of Decimal) lets a missing coordinate be told apart from a real zero.
            ''' </summary>
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Friend Property Latitude() As System.Nullable(Of Decimal)
                Get
                    Return Me.LatitudeField
                End Get
                Set
                    ' Nullable Equals treats two nulls as equal and a null against any number as
                    ' different. Example: stored null, value 51.5 raises "Latitude"; stored null,
                    ' value null raises nothing.
                    If (Me.LatitudeField.Equals(value) <> true) Then
                        Me.LatitudeField = value
                        Me.RaisePropertyChanged("Latitude")
                    End If
                End Set
            End Property
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Friend Property Longitude() As System.Nullable(Of Decimal)
                Get
                    Return Me.LongitudeField
                End Get
                Set
                    ' Decimal comparison is by numeric value, so 0.10 replacing a stored 0.1 is
                    ' not a change and raises no event.
                    If (Me.LongitudeField.Equals(value) <> true) Then
                        Me.LongitudeField = value
                        Me.RaisePropertyChanged("Longitude")
                    End If
                End Set
            End Property
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Friend Property PostCode() As String
                Get
                    Return Me.PostCodeField
                End Get
                Set
                    If (Object.ReferenceEquals(Me.PostCodeField, value) <> true) Then
                        Me.PostCodeField = value
                        Me.RaisePropertyChanged("PostCode")
                    End If
                End Set
            End Property
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Friend Property Street() As String
                Get
                    Return Me.StreetField
                End Get
                Set
                    If (Object.ReferenceEquals(Me.StreetField, value) <> true) Then
                        Me.StreetField = value
                        Me.RaisePropertyChanged("Street")
                    End If
                End Set
            End Property
            
            ''' <summary>
            ''' Because the structure is copied by value, handlers attached to one copy belong only
            ''' to that copy.
            ''' </summary>
            Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
            
            ''' <summary>
            ''' Public here, unlike the outer classes where it is Protected; any code holding the
            ''' structure can raise a change notification for any name.
            ''' </summary>
            Public Sub RaisePropertyChanged(ByVal propertyName As String)
                RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End Sub
        End Structure
        
        ''' <summary>
        ''' Per-piece dimensions and values, held by wsShippingDetail in its PackageDetails array.
        ''' Serialized under the dotted Name and the parent's namespace.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.Runtime.Serialization.DataContractAttribute(Name:="wsShippingDetail.PackageDetail", [Namespace]:="http://schemas.datacontract.org/2004/07/WOWebServices.Model.wsShippingDeta"& _ 
            "ils")>  _
        Friend Structure PackageDetail
            Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
            
            <System.NonSerializedAttribute()>  _
            Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
            
            ''' <summary>
            ''' All measures are Decimal with no unit or range enforced here; defaults are 0.
            ''' </summary>
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private BreadthField As Decimal
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private CustomValueField As Decimal
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private HeightField As Decimal
            
            ''' <summary>
            ''' Integer with no uniqueness or ordering check across the PackageDetails array;
            ''' duplicates are stored as given.
            ''' </summary>
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private ItemNumberField As Integer
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private LengthField As Decimal
            
            ''' <summary>
            ''' Short name kept as it stands; it becomes the element name Wt in the serialized XML.
            ''' </summary>
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private WtField As Decimal
            
            <Global.System.ComponentModel.Browsable(false)>  _
            Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
                Get
                    Return Me.extensionDataField
                End Get
                Set
                    Me.extensionDataField = value
                End Set
            End Property
            
            ''' <summary>
            ''' Same change-checked pattern as the outer class; decimals are compared with
            ''' Decimal.Equals.
            ''' </summary>
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Friend Property Breadth() As Decimal
                Get
                    Return Me.BreadthField
                End Get
                Set
                    ' Example: stored 10, assigning 10.00 compares equal by value, so nothing is
                    ' stored or raised; assigning 10.5 stores it and raises "Breadth".
                    If (Me.BreadthField.Equals(value) <> true) Then
                        Me.BreadthField = value
                        Me.RaisePropertyChanged("Breadth")
                    End If
                End Set
            End Property
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Friend Property CustomValue() As Decimal
                Get
                    Return Me.CustomValueField
                End Get
                Set
                    If (Me.CustomValueField.Equals(value) <> true) Then
                        Me.CustomValueField = value
                        Me.RaisePropertyChanged("CustomValue")
                    End If
                End Set
            End Property
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Friend Property Height() As Decimal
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
            
            ''' <summary>
            ''' Integer compared with Equals; starts at 0, so a first assignment of 0 raises
            ''' nothing.
            ''' </summary>
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Friend Property ItemNumber() As Integer
                Get
                    Return Me.ItemNumberField
                End Get
                Set
                    If (Me.ItemNumberField.Equals(value) <> true) Then
                        Me.ItemNumberField = value
                        Me.RaisePropertyChanged("ItemNumber")
                    End If
                End Set
            End Property
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Friend Property Length() As Decimal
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
            
            ''' <summary>
            ''' Decimal with no lower bound; zero or negative values are accepted as they are.
            ''' </summary>
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Friend Property Wt() As Decimal
                Get
                    Return Me.WtField
                End Get
                Set
                    ' The event fires only when the numeric value differs, not when only its scale
                    ' differs.
                    If (Me.WtField.Equals(value) <> true) Then
                        Me.WtField = value
                        Me.RaisePropertyChanged("Wt")
                    End If
                End Set
            End Property
            
            ''' <summary>
            ''' Declared per structure, so each copy keeps its own handler list.
            ''' </summary>
            Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
            
            ''' <summary>
            ''' Public, as in ParcelShop; it builds a new PropertyChangedEventArgs for each call and
            ''' sends it with the current instance as sender.
            ''' </summary>
            Public Sub RaisePropertyChanged(ByVal propertyName As String)
                RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End Sub
        End Structure
    End Class
    
    ''' <summary>
    ''' Reply contract in a different namespace from wsShippingDetail; its Name is also one string
    ''' split over two lines, and both must match the service's reply element to deserialize.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/WOWebServices", Name:="ShipmentBook"& _ 
        "ingReply")>  _
    Friend Class ShipmentBookingReply
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Captures reply members this class does not declare, so they are not lost on
        ''' re-serialization.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' A String, not a date type; the content is passed on exactly as received.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CollectionDateNumberField As String
        
        ''' <summary>
        ''' Array of ShippingLabel, a type defined elsewhere; it is Nothing when the reply holds no
        ''' labels element, so callers must check for Nothing before indexing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LabelsField() As ShippingLabel
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MasterTrackingNoField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MessageField As String
        
        ''' <summary>
        ''' Property and element name kept with their spelling; renaming either would stop it
        ''' matching the element the service sends.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NotificationtTypeField As wsNotificationType
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private WarningField As String
        
        ''' <summary>
        ''' Same ExtensionData pattern as the request types: stored directly, no change check.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property CollectionDateNumber() As String
            Get
                Return Me.CollectionDateNumberField
            End Get
            Set
                ' Reference comparison: during deserialization each string is a new instance, so
                ' any non-null value replacing Nothing raises the event.
                If (Object.ReferenceEquals(Me.CollectionDateNumberField, value) <> true) Then
                    Me.CollectionDateNumberField = value
                    Me.RaisePropertyChanged("CollectionDateNumber")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the stored array itself; edits to its elements are not reported.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Labels() As ShippingLabel()
            Get
                Return Me.LabelsField
            End Get
            Set
                ' Only assigning a different array instance, or Nothing over an array, raises
                ' "Labels".
                If (Object.ReferenceEquals(Me.LabelsField, value) <> true) Then
                    Me.LabelsField = value
                    Me.RaisePropertyChanged("Labels")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property MasterTrackingNo() As String
            Get
                Return Me.MasterTrackingNoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MasterTrackingNoField, value) <> true) Then
                    Me.MasterTrackingNoField = value
                    Me.RaisePropertyChanged("MasterTrackingNo")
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
        Friend Property NotificationtType() As wsNotificationType
            Get
                Return Me.NotificationtTypeField
            End Get
            Set
                ' Compared with Equals, as for the other non-reference members; the default value
                ' of the type is what a new reply holds until set.
                If (Me.NotificationtTypeField.Equals(value) <> true) Then
                    Me.NotificationtTypeField = value
                    Me.RaisePropertyChanged("NotificationtType")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Warning() As String
            Get
                Return Me.WarningField
            End Get
            Set
                ' Warning and Message are separate strings; each is checked by reference and
                ' notified under its own name.
                If (Object.ReferenceEquals(Me.WarningField, value) <> true) Then
                    Me.WarningField = value
                    Me.RaisePropertyChanged("Warning")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Implements INotifyPropertyChanged for the reply, so bound listeners can follow changes
        ''' to it.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Shared by all setters of the reply; it raises the event only after the field has been
        ''' updated, and does nothing when no handler is attached.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
