' Holds the data contracts that a service client serializes with the DataContractSerializer: a
' service point's address details, and a customs declaration built from a recipient, a wrapper
' object named Articles and an array of ArticleDetail items. Each class keeps its values in
' private fields that only its properties touch. Each setter writes the field and raises
' PropertyChanged only when the new value differs from the stored one. Each class also keeps an
' ExtensionData bag, so elements the contract does not declare survive a deserialize and
' re-serialize round trip.
Option Strict On
Option Explicit On

Imports System
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Runtime.Serialization

Namespace UKMail_Consignment
    
    ''' <summary>
    ''' Describes a service point by address lines, codes and shop name, all as strings. Its
    ''' contract namespace differs from the other four classes, so its elements are read and written
    ''' under a separate XML namespace. DebuggerStepThrough makes the debugger step over these
    ''' accessors.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ServicePointWebModel", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.SerializableAttribute()>  _
    Friend Class ServicePointWebModel
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized keeps the extension bag out of the formatter path that Serializable
        ''' enables, so unknown elements are kept only through the data contract path.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets the Serializable formatter path deserialize older payloads that lack
        ''' this field without throwing; the field is then left as Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AddressLine1Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CityField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CountryCodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private HouseNoField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private KeywordField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PostNumberField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PostcodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ShopNameField As String
        
        ''' <summary>
        ''' The serializer fills this bag with unrecognised elements on read and writes them back on
        ''' write. Browsable(False) hides it from property grids.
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
        ''' With no Name or Order given, the element name is the property name, and elements are
        ''' ordered alphabetically, which matches the declaration order here.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property AddressLine1() As String
            Get
                Return Me.AddressLine1Field
            End Get
            Set
                ' Strings are compared by reference, not by text. Assigning a different string
                ' instance with the same characters still raises the event. Assigning Nothing over
                ' Nothing raises nothing, because ReferenceEquals(Nothing, Nothing) is True.
                If (Object.ReferenceEquals(Me.AddressLine1Field, value) <> true) Then
                    Me.AddressLine1Field = value
                    Me.RaisePropertyChanged("AddressLine1")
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
        Friend Property Code() As String
            Get
                Return Me.CodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CodeField, value) <> true) Then
                    Me.CodeField = value
                    Me.RaisePropertyChanged("Code")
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
        Friend Property HouseNo() As String
            Get
                Return Me.HouseNoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.HouseNoField, value) <> true) Then
                    Me.HouseNoField = value
                    Me.RaisePropertyChanged("HouseNo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Keyword() As String
            Get
                Return Me.KeywordField
            End Get
            Set
                If (Object.ReferenceEquals(Me.KeywordField, value) <> true) Then
                    Me.KeywordField = value
                    Me.RaisePropertyChanged("Keyword")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property PostNumber() As String
            Get
                Return Me.PostNumberField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PostNumberField, value) <> true) Then
                    Me.PostNumberField = value
                    Me.RaisePropertyChanged("PostNumber")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property ShopName() As String
            Get
                Return Me.ShopNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ShopNameField, value) <> true) Then
                    Me.ShopNameField = value
                    Me.RaisePropertyChanged("ShopName")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The event carries only the property name. Listeners must read the new value back from
        ''' the property.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so no null check is needed. The
        ''' method is Protected so derived classes can signal their own properties.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Customs data for a shipment: invoice fields, optional enum choices, charges and totals, plus
    ''' the Articles wrapper that holds the line items. Value-type properties use Equals for change
    ''' detection, while reference-type properties use reference identity.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="CustomsDeclaration", [Namespace]:="http://schemas.datacontract.org/2004/07/UKMWebAPICommon.WebRequests"),  _
     System.SerializableAttribute()>  _
    Friend Class CustomsDeclaration
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Holds the wrapper object rather than the array itself, so the serialized form nests an
        ''' Articles element around the individual ArticleDetail elements.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ArticlesField As Articles
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CurrencyCodeField As String
        
        ''' <summary>
        ''' InvoiceDate is not nullable and EmitDefaultValue is left at its default of True. If it
        ''' is never set, the date is still written, as DateTime.MinValue.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private InvoiceDateField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private InvoiceNumberField As String
        
        ''' <summary>
        ''' Nullable enum fields let the element be left unset. A Nothing value stays distinct from
        ''' the enum's first member, which a plain enum would default to.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private InvoiceTypeField As System.Nullable(Of InvoiceType)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ReasonForExportField As System.Nullable(Of ReasonForExport)
        
        ''' <summary>
        ''' ShippingCharges is a plain Decimal, so an unset value is sent as 0. TotalValue below is
        ''' nullable and can be left unset instead.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ShippingChargesField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TermsOfDeliveryField As System.Nullable(Of TermsOfDelivery)
        
        ''' <summary>
        ''' TotalArticles is a plain Integer and defaults to 0. Nothing in this class counts
        ''' Articles to fill it, so any agreement with the article list is left to the caller.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TotalArticlesField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TotalValueField As System.Nullable(Of Decimal)
        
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
        Friend Property Articles() As Articles
            Get
                Return Me.ArticlesField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ArticlesField, value) <> true) Then
                    Me.ArticlesField = value
                    Me.RaisePropertyChanged("Articles")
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
        Friend Property InvoiceDate() As Date
            Get
                Return Me.InvoiceDateField
            End Get
            Set
                ' DateTime.Equals compares only Ticks and ignores Kind. Assigning the same instant
                ' with a different Kind (for example Utc after Local with equal ticks) raises no
                ' event and keeps the old Kind.
                If (Me.InvoiceDateField.Equals(value) <> true) Then
                    Me.InvoiceDateField = value
                    Me.RaisePropertyChanged("InvoiceDate")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property InvoiceNumber() As String
            Get
                Return Me.InvoiceNumberField
            End Get
            Set
                If (Object.ReferenceEquals(Me.InvoiceNumberField, value) <> true) Then
                    Me.InvoiceNumberField = value
                    Me.RaisePropertyChanged("InvoiceNumber")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property InvoiceType() As System.Nullable(Of InvoiceType)
            Get
                Return Me.InvoiceTypeField
            End Get
            Set
                ' Nullable Equals treats two unset values as equal and an unset value as unequal
                ' to any set one. Going from Nothing to a value raises the event, while repeating
                ' Nothing does not.
                If (Me.InvoiceTypeField.Equals(value) <> true) Then
                    Me.InvoiceTypeField = value
                    Me.RaisePropertyChanged("InvoiceType")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property ReasonForExport() As System.Nullable(Of ReasonForExport)
            Get
                Return Me.ReasonForExportField
            End Get
            Set
                If (Me.ReasonForExportField.Equals(value) <> true) Then
                    Me.ReasonForExportField = value
                    Me.RaisePropertyChanged("ReasonForExport")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property ShippingCharges() As Decimal
            Get
                Return Me.ShippingChargesField
            End Get
            Set
                ' Decimal.Equals compares numeric value, not scale. Setting 5.00D after 5.0D
                ' raises no event and keeps the stored 5.0D, so the serialized text keeps the
                ' first scale.
                If (Me.ShippingChargesField.Equals(value) <> true) Then
                    Me.ShippingChargesField = value
                    Me.RaisePropertyChanged("ShippingCharges")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property TermsOfDelivery() As System.Nullable(Of TermsOfDelivery)
            Get
                Return Me.TermsOfDeliveryField
            End Get
            Set
                If (Me.TermsOfDeliveryField.Equals(value) <> true) Then
                    Me.TermsOfDeliveryField = value
                    Me.RaisePropertyChanged("TermsOfDelivery")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property TotalArticles() As Integer
            Get
                Return Me.TotalArticlesField
            End Get
            Set
                If (Me.TotalArticlesField.Equals(value) <> true) Then
                    Me.TotalArticlesField = value
                    Me.RaisePropertyChanged("TotalArticles")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property TotalValue() As System.Nullable(Of Decimal)
            Get
                Return Me.TotalValueField
            End Get
            Set
                ' TotalValue is compared through Nullable Equals, so Nothing to Nothing is silent.
                ' Setting 0D over Nothing raises the event, because an unset value never equals a
                ' set zero.
                If (Me.TotalValueField.Equals(value) <> true) Then
                    Me.TotalValueField = value
                    Me.RaisePropertyChanged("TotalValue")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Identifies who receives the shipment: contact strings, a tax reference and a nested
    ''' RecipientAddress object. It shares the namespace of the customs contracts.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Recipient", [Namespace]:="http://schemas.datacontract.org/2004/07/UKMWebAPICommon.WebRequests"),  _
     System.SerializableAttribute()>  _
    Friend Class Recipient
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ContactEmailField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ContactNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ContactNumberField As String
        
        ''' <summary>
        ''' Holds a reference to the nested address object. The object is serialized as a child
        ''' element under the RecipientAddress name.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RecipientAddressField As RecipientAddress
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TaxReferenceField As String
        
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
        Friend Property ContactEmail() As String
            Get
                Return Me.ContactEmailField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ContactEmailField, value) <> true) Then
                    Me.ContactEmailField = value
                    Me.RaisePropertyChanged("ContactEmail")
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
        Friend Property ContactNumber() As String
            Get
                Return Me.ContactNumberField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ContactNumberField, value) <> true) Then
                    Me.ContactNumberField = value
                    Me.RaisePropertyChanged("ContactNumber")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property RecipientAddress() As RecipientAddress
            Get
                Return Me.RecipientAddressField
            End Get
            Set
                ' The comparison is by object identity. Changing fields inside the existing
                ' address object raises no event here; only assigning a different object does.
                If (Object.ReferenceEquals(Me.RecipientAddressField, value) <> true) Then
                    Me.RecipientAddressField = value
                    Me.RaisePropertyChanged("RecipientAddress")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property TaxReference() As String
            Get
                Return Me.TaxReferenceField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TaxReferenceField, value) <> true) Then
                    Me.TaxReferenceField = value
                    Me.RaisePropertyChanged("TaxReference")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Wraps the article array in its own contract, so the array is serialized as repeated
    ''' ArticleDetail items inside an Article element nested in Articles.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Articles", [Namespace]:="http://schemas.datacontract.org/2004/07/UKMWebAPICommon.WebRequests"),  _
     System.SerializableAttribute()>  _
    Friend Class Articles
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' The array may be Nothing or empty. Either way, no items are written; with
        ''' EmitDefaultValue left True, Nothing is written as a nil element.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ArticleField() As ArticleDetail
        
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
        Friend Property Article() As ArticleDetail()
            Get
                Return Me.ArticleField
            End Get
            Set
                ' Only replacing the whole array raises the event. Writing into an element, such
                ' as Article(0) = x, changes the shared array in place and notifies no one.
                If (Object.ReferenceEquals(Me.ArticleField, value) <> true) Then
                    Me.ArticleField = value
                    Me.RaisePropertyChanged("Article")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' One customs line item: commodity and origin codes, a description, and optional quantity,
    ''' unit value and unit weight. Multiplying quantity by unit value or weight is not done here.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ArticleDetail", [Namespace]:="http://schemas.datacontract.org/2004/07/UKMWebAPICommon.WebRequests"),  _
     System.SerializableAttribute()>  _
    Friend Class ArticleDetail
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CommodityCodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CountryOfManufactureField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private GoodsDescriptionField As String
        
        ''' <summary>
        ''' Quantity is nullable, so an item can be sent without a count. A Nothing quantity is
        ''' written as a nil element rather than as 0.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private QuantityField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Unit values are Double here, while the declaration's totals and charges are Decimal.
        ''' Amounts like 0.1 are therefore held as binary fractions on items but exactly on the
        ''' declaration.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UnitValueField As System.Nullable(Of Double)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UnitWeightField As System.Nullable(Of Double)
        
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
        Friend Property CommodityCode() As String
            Get
                Return Me.CommodityCodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CommodityCodeField, value) <> true) Then
                    Me.CommodityCodeField = value
                    Me.RaisePropertyChanged("CommodityCode")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property CountryOfManufacture() As String
            Get
                Return Me.CountryOfManufactureField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CountryOfManufactureField, value) <> true) Then
                    Me.CountryOfManufactureField = value
                    Me.RaisePropertyChanged("CountryOfManufacture")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property GoodsDescription() As String
            Get
                Return Me.GoodsDescriptionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.GoodsDescriptionField, value) <> true) Then
                    Me.GoodsDescriptionField = value
                    Me.RaisePropertyChanged("GoodsDescription")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Quantity() As System.Nullable(Of Integer)
            Get
                Return Me.QuantityField
            End Get
            Set
                If (Me.QuantityField.Equals(value) <> true) Then
                    Me.QuantityField = value
                    Me.RaisePropertyChanged("Quantity")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property UnitValue() As System.Nullable(Of Double)
            Get
                Return Me.UnitValueField
            End Get
            Set
                ' Double.Equals treats NaN as equal to NaN and 0.0 as equal to -0.0. Reassigning
                ' NaN, or switching between the two zeros, raises no event and leaves the stored
                ' sign unchanged.
                If (Me.UnitValueField.Equals(value) <> true) Then
                    Me.UnitValueField = value
                    Me.RaisePropertyChanged("UnitValue")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property UnitWeight() As System.Nullable(Of Double)
            Get
                Return Me.UnitWeightField
            End Get
            Set
                If (Me.UnitWeightField.Equals(value) <> true) Then
                    Me.UnitWeightField = value
                    Me.RaisePropertyChanged("UnitWeight")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same notification helper as the other contracts. Each class carries its own copy, so a
        ''' handler on an ArticleDetail hears only that item's changes, not changes to its parent
        ''' Articles or CustomsDeclaration.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
