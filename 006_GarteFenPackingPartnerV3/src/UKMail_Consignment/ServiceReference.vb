' Defines the data contracts that the consignment web service and this program exchange: a
' recipient address and a customs declaration that go out with requests, and a response hierarchy
' that carries a result state, errors, warnings, consignment numbers and label bytes. The
' DataContractSerializer reads and writes each class. It matches elements by the Name and
' Namespace on the class attribute and by property name, so renaming any of these breaks the match
' with the service. Each property setter stores a value only when it differs from the current one
' and then calls RaisePropertyChanged, which raises INotifyPropertyChanged for any bound
' listeners. The two consignment responses inherit Errors, Result, Warnings, the change event and
' ExtensionData from UKMWebResponseV2 rather than declaring their own.
Option Strict On
Option Explicit On


Namespace UKMail_Consignment
    
     <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RecipientAddress", [Namespace]:="http://schemas.datacontract.org/2004/07/UKMWebAPICommon.WebRequests"),  _
     System.SerializableAttribute()>  _
    Partial Friend Class RecipientAddress
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds any elements the serializer read but this contract does not define, so they are
        ''' written back out unchanged on a later write. NonSerialized keeps it out of the binary
        ''' serialization that SerializableAttribute enables, so only the data contract path
        ''' preserves unknown members.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets binary deserialization succeed when an older stream lacks this field,
        ''' which then stays Nothing. Every address field is marked this way, and no address
        ''' DataMember is IsRequired, so the XML may also omit any of them.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Address1Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Address2Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private Address3Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BusinessNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CountryCodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CountyField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PostalTownField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ZipcodeField As String
        
        ''' <summary>
        ''' The serializer fills this while reading and reads it back while writing.
        ''' Browsable(False) hides it from property grids, and unlike the data properties its setter
        ''' raises no change event.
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
        ''' Friend access does not stop serialization, because DataMemberAttribute, not visibility,
        ''' selects the members the data contract serializer uses. With no Order given, members are
        ''' written in alphabetical order, which here matches the field order.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Address1() As String
            Get
                Return Me.Address1Field
            End Get
            Set
                ' ReferenceEquals compares string instances, not text. Assigning Nothing over
                ' Nothing skips the event, but assigning a new "A" over a different instance that
                ' also holds "A" stores it and still raises PropertyChanged.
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
        Friend Property BusinessName() As String
            Get
                Return Me.BusinessNameField
            End Get
            Set
                ' Same rule as Address1: the event fires only when a different string instance
                ' arrives, whatever its text.
                If (Object.ReferenceEquals(Me.BusinessNameField, value) <> true) Then
                    Me.BusinessNameField = value
                    Me.RaisePropertyChanged("BusinessName")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property CountryCode() As String
            Get
                Return Me.CountryCodeField
            End Get
            Set
                ' No length or format check is made here; whatever string is assigned is
                ' serialized as it stands.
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Zipcode() As String
            Get
                Return Me.ZipcodeField
            End Get
            Set
                ' Last address member in the alphabetical order, so this element comes last inside
                ' the RecipientAddress XML.
                If (Object.ReferenceEquals(Me.ZipcodeField, value) <> true) Then
                    Me.ZipcodeField = value
                    Me.RaisePropertyChanged("Zipcode")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Visual Basic backs this event with a hidden field named PropertyChangedEvent, which
        ''' RaisePropertyChanged reads directly instead of using RaiseEvent.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The delegate is copied to a local first. If another thread removes the last listener
            ' between the Nothing check and the call, the call still uses the copy instead of
            ' hitting a null reference.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the field is Nothing, and the notification is skipped without
            ' error.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
     <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="BasicCustomsDeclaration", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.SerializableAttribute()>  _
    Partial Friend Class BasicCustomsDeclaration
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Keeps unmapped customs elements so they survive a read-then-write round trip, as in
        ''' RecipientAddress.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' CurrencyCode, DescriptionOfGoods, InvoiceType and Value carry no OptionalField. Binary
        ''' deserialization of a stream that lacks any of them therefore fails, while DocumentsOnly
        ''' may be absent and then stays False.
        ''' </summary>
        Private CurrencyCodeField As String
        
        Private DescriptionOfGoodsField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentsOnlyField As Boolean
        
        Private InvoiceTypeField As InvoiceType
        
        Private ValueField As Decimal
        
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
        ''' IsRequired makes the DataContractSerializer throw a SerializationException when it reads
        ''' XML without this element. On writing, the element is always emitted, as Nothing if the
        ''' property was never set.
        ''' </summary>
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
        
        ''' <summary>
        ''' Required like CurrencyCode, and compared by reference, so a new string with the same
        ''' text still raises the event.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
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
        Friend Property DocumentsOnly() As Boolean
            Get
                Return Me.DocumentsOnlyField
            End Get
            Set
                ' Value types are compared with Equals. Reassigning the current Boolean raises no
                ' event, and False is also what a missing optional element leaves in place.
                If (Me.DocumentsOnlyField.Equals(value) <> true) Then
                    Me.DocumentsOnlyField = value
                    Me.RaisePropertyChanged("DocumentsOnly")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property InvoiceType() As InvoiceType
            Get
                Return Me.InvoiceTypeField
            End Get
            Set
                ' Required, so a read fails without it; if the property is never assigned, the
                ' type's default value is what gets written.
                If (Me.InvoiceTypeField.Equals(value) <> true) Then
                    Me.InvoiceTypeField = value
                    Me.RaisePropertyChanged("InvoiceType")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property Value() As Decimal
            Get
                Return Me.ValueField
            End Get
            Set
                ' Decimal.Equals compares numeric value and ignores scale. Setting 10.00D over a
                ' stored 10.0D raises no event, and the stored 10.0 keeps its single decimal
                ' place, which is the value then serialized.
                If (Me.ValueField.Equals(value) <> true) Then
                    Me.ValueField = value
                    Me.RaisePropertyChanged("Value")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Each base class declares its own event; the two consignment responses raise this one
        ''' through the inherited RaisePropertyChanged.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
     <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="UKMWebResponseV2", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.GarteFen.PackingPartnerV3.UKMail_Consignment.UKMAddInternationalConsignmentWebResponseV2)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.GarteFen.PackingPartnerV3.UKMail_Consignment.UKMAddDomesticConsignmentWebResponseV2)),  _
     System.SerializableAttribute()>  _
    Partial Friend Class UKMWebResponseV2
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The KnownType entries on this class let the serializer read either consignment response
        ''' wherever UKMWebResponseV2 is the declared type. Elements they do not map end up in this
        ''' one ExtensionData, which the subclasses share.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Errors and Warnings are optional, so a response may carry Nothing rather than an empty
        ''' array. Check for Nothing before looping over either one.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ErrorsField() As UKMWebError
        
        ''' <summary>
        ''' Result is the only required member of this contract; a response without it fails to
        ''' deserialize instead of defaulting.
        ''' </summary>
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
                ' Arrays are compared by reference. Replacing the array with a new one of
                ' identical contents raises PropertyChanged, while changing an element inside the
                ' current array raises nothing.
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
                ' Value comparison through Equals: setting the same result state again is ignored.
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
                ' Same reference rule as Errors; assigning Nothing when the field is already
                ' Nothing raises no event.
                If (Object.ReferenceEquals(Me.WarningsField, value) <> true) Then
                    Me.WarningsField = value
                    Me.RaisePropertyChanged("Warnings")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so the derived consignment responses notify through this same event and need
        ''' no handler of their own.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' The property name passed in is the literal string each setter supplies. If a
                ' property is renamed without updating that string, listeners are told about a
                ' name that no longer exists.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
     <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="UKMAddInternationalConsignmentWebResponseV2", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.SerializableAttribute()>  _
    Partial Friend Class UKMAddInternationalConsignmentWebResponseV2
        Inherits UKMWebResponseV2
        
        ''' <summary>
        ''' Derived members are written after the base members. The XML order is Errors, Result,
        ''' Warnings, then ConsignmentNumber, InvoiceBytes, Labels and ReturnConsignmentNumber, each
        ''' group alphabetical.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ConsignmentNumberField As String
        
        ''' <summary>
        ''' A byte array travels as base64 text in the XML and arrives as one array; it is Nothing
        ''' when the element is absent.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private InvoiceBytesField() As Byte
        
        ''' <summary>
        ''' Jagged array: each inner byte array is one label's bytes. For example, Labels(0) is the
        ''' first label and Labels.Length the label count, and either level can be Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LabelsField()() As Byte
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ReturnConsignmentNumberField As String
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property InvoiceBytes() As Byte()
            Get
                Return Me.InvoiceBytesField
            End Get
            Set
                ' Only the array reference is compared, so writing into the existing invoice array
                ' notifies no listener.
                If (Object.ReferenceEquals(Me.InvoiceBytesField, value) <> true) Then
                    Me.InvoiceBytesField = value
                    Me.RaisePropertyChanged("InvoiceBytes")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Labels() As Byte()()
            Get
                Return Me.LabelsField
            End Get
            Set
                ' Only the outer array is compared. Replacing one inner label array inside the
                ' current outer array does not raise PropertyChanged.
                If (Object.ReferenceEquals(Me.LabelsField, value) <> true) Then
                    Me.LabelsField = value
                    Me.RaisePropertyChanged("Labels")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property ReturnConsignmentNumber() As String
            Get
                Return Me.ReturnConsignmentNumberField
            End Get
            Set
                ' Optional like every member of this subclass, so it may be Nothing even when
                ' ConsignmentNumber is set.
                If (Object.ReferenceEquals(Me.ReturnConsignmentNumberField, value) <> true) Then
                    Me.ReturnConsignmentNumberField = value
                    Me.RaisePropertyChanged("ReturnConsignmentNumber")
                End If
            End Set
        End Property
    End Class
    
     <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="UKMAddDomesticConsignmentWebResponseV2", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.SerializableAttribute()>  _
    Partial Friend Class UKMAddDomesticConsignmentWebResponseV2
        Inherits UKMWebResponseV2
        
        ''' <summary>
        ''' A missing element leaves this Long at 0, which cannot be told apart from a received id
        ''' of 0. Unlike the international response, this contract has the numeric id and no
        ''' InvoiceBytes.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ConsignmentIdField As Long
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ConsignmentNumberField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LabelsField()() As Byte
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ReturnConsignmentNumberField As String
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property ConsignmentId() As Long
            Get
                Return Me.ConsignmentIdField
            End Get
            Set
                ' Long values compare through Equals, so assigning the current id again raises no
                ' event.
                If (Me.ConsignmentIdField.Equals(value) <> true) Then
                    Me.ConsignmentIdField = value
                    Me.RaisePropertyChanged("ConsignmentId")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property ConsignmentNumber() As String
            Get
                Return Me.ConsignmentNumberField
            End Get
            Set
                ' Same reference comparison as the international response; the two classes keep
                ' separate fields even though the member names match.
                If (Object.ReferenceEquals(Me.ConsignmentNumberField, value) <> true) Then
                    Me.ConsignmentNumberField = value
                    Me.RaisePropertyChanged("ConsignmentNumber")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Labels() As Byte()()
            Get
                Return Me.LabelsField
            End Get
            Set
                ' Same jagged layout as the international Labels, one inner array per label, with
                ' only the outer reference compared.
                If (Object.ReferenceEquals(Me.LabelsField, value) <> true) Then
                    Me.LabelsField = value
                    Me.RaisePropertyChanged("Labels")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property ReturnConsignmentNumber() As String
            Get
                Return Me.ReturnConsignmentNumberField
            End Get
            Set
                ' Last member of the domestic contract in alphabetical order, so its element
                ' follows Labels in the XML.
                If (Object.ReferenceEquals(Me.ReturnConsignmentNumberField, value) <> true) Then
                    Me.ReturnConsignmentNumberField = value
                    Me.RaisePropertyChanged("ReturnConsignmentNumber")
                End If
            End Set
        End Property
    End Class
    
     <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="UKMWebError", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.SerializableAttribute()>  _
    Partial Friend Class UKMWebError
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Extension data for one error entry inside the base response's Errors array.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Code and Description are both optional, so an error may arrive with Code 0 and
        ''' Description Nothing. Code 0 cannot be told apart from a missing code.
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
                ' Integer comparison through Equals: the event fires only when the code actually
                ' changes.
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
                ' Reference comparison again; a fresh string with the same text still raises
                ' PropertyChanged.
                If (Object.ReferenceEquals(Me.DescriptionField, value) <> true) Then
                    Me.DescriptionField = value
                    Me.RaisePropertyChanged("Description")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same copy-then-check pattern as the other classes. Errors and warnings have separate
        ''' events, so a listener on one entry hears nothing from another.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
     <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="UKMWebWarning", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.SerializableAttribute()>  _
    Partial Friend Class UKMWebWarning
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' UKMWebWarning has the same members as UKMWebError but its own contract name. Array items
        ''' are named after the contract, so the serializer keeps the two apart and an error element
        ''' will not read as a warning.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Optional as in UKMWebError; a missing code leaves 0.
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
                ' Value comparison, so reassigning the same code is ignored.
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
                ' Compared by reference, so only a different string instance raises the event.
                If (Object.ReferenceEquals(Me.DescriptionField, value) <> true) Then
                    Me.DescriptionField = value
                    Me.RaisePropertyChanged("Description")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Listeners receive this warning instance as sender and the changed property's name in the
        ''' event arguments.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' The handler runs on the thread that called the setter. During deserialization,
                ' setters that run at all raise it there too.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
