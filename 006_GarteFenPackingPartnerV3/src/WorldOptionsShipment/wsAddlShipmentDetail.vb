' Holds the extra customs and export details of a shipment as a data contract, with a nested
' GoodsDetail structure per line item kept in an array on the outer class. Both types follow one
' pattern: a private field per value, a property whose setter stores the value and raises
' PropertyChanged only on a change, and an ExtensionData slot for elements the
' DataContractSerializer does not recognise. Totals, quantities, prices and weights are kept as
' text and are not parsed here, while the custom total is a Decimal and the item number an
' Integer.
Namespace WorldOptionsShipment

    <System.Serializable()>
    <System.Diagnostics.DebuggerStepThrough()>
    <System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")>
    <System.Runtime.Serialization.DataContractAttribute(Name:="wsAddlShipmentDetail", [Namespace]:="http://schemas.datacontract.org/2004/07/WOModel.AddlShipmentDetails")>
    Friend Class wsAddlShipmentDetail
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Skipped by the Serializable formatter; the data contract serializer reaches it only
        ''' through the ExtensionData property.
        ''' </summary>
        <System.NonSerialized()>
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' OptionalField lets the Serializable formatter read older streams that lack this field; a
        ''' missing field keeps its default, Nothing for strings and arrays, zero for numbers.
        ''' </summary>
        <System.Runtime.Serialization.OptionalField()>
        Private AdditionalCommentsField As String

        <System.Runtime.Serialization.OptionalField()>
        Private CommercialInvoiceTypeField As CommercialInvoice

        <System.Runtime.Serialization.OptionalField()>
        Private EORINumberField As String

        <System.Runtime.Serialization.OptionalField()>
        Private ExportReasonField As ReasonForExportTypes

        <System.Runtime.Serialization.OptionalField()>
        Private ExportTypeField As ExportTypes

        ''' <summary>
        ''' Nothing until assigned. An empty array and Nothing are distinct states, and both are
        ''' passed on as they are.
        ''' </summary>
        <System.Runtime.Serialization.OptionalField()>
        Private GoodsDetailsField() As wsAddlShipmentDetail.GoodsDetail

        <System.Runtime.Serialization.OptionalField()>
        Private InvoiceNumberField As String

        <System.Runtime.Serialization.OptionalField()>
        Private ReceiverCompanyNumberField As String

        <System.Runtime.Serialization.OptionalField()>
        Private ReceiverTaxIdField As String

        ''' <summary>
        ''' Kept as text, unlike the Decimal custom total below, so any conversion or formatting is
        ''' left to the code that sets or reads it.
        ''' </summary>
        <System.Runtime.Serialization.OptionalField()>
        Private TotalCalculatedValueField As String

        ''' <summary>
        ''' Starts at 0 until a value is assigned.
        ''' </summary>
        <System.Runtime.Serialization.OptionalField()>
        Private TotalCustomValueField As Decimal

        <System.Runtime.Serialization.OptionalField()>
        Private TradeTermField As String

        Public Property ExtensionData As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get

            Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
                Me.extensionDataField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Friend Property AdditionalComments As String
            Get
                Return Me.AdditionalCommentsField
            End Get

            Set(ByVal value As String)

                ' Reference comparison: an equal but separately built string still raises the
                ' event, while Nothing over Nothing does not.
                If (Object.ReferenceEquals(Me.AdditionalCommentsField, value) <> True) Then
                    Me.AdditionalCommentsField = value
                    Me.RaisePropertyChanged("AdditionalComments")
                End If

            End Set

        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Friend Property CommercialInvoiceType As CommercialInvoice
            Get
                Return Me.CommercialInvoiceTypeField
            End Get

            Set(ByVal value As CommercialInvoice)

                ' Compared with Equals rather than by reference, so re-assigning the stored value
                ' raises nothing; the same holds for the export reason and export type below.
                If (Me.CommercialInvoiceTypeField.Equals(value) <> True) Then
                    Me.CommercialInvoiceTypeField = value
                    Me.RaisePropertyChanged("CommercialInvoiceType")
                End If

            End Set

        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Friend Property EORINumber As String
            Get
                Return Me.EORINumberField
            End Get

            Set(ByVal value As String)

                If (Object.ReferenceEquals(Me.EORINumberField, value) <> True) Then
                    Me.EORINumberField = value
                    Me.RaisePropertyChanged("EORINumber")
                End If

            End Set

        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Friend Property ExportReason As ReasonForExportTypes
            Get
                Return Me.ExportReasonField
            End Get

            Set(ByVal value As ReasonForExportTypes)

                If (Me.ExportReasonField.Equals(value) <> True) Then
                    Me.ExportReasonField = value
                    Me.RaisePropertyChanged("ExportReason")
                End If

            End Set

        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Friend Property ExportType As ExportTypes
            Get
                Return Me.ExportTypeField
            End Get

            Set(ByVal value As ExportTypes)

                If (Me.ExportTypeField.Equals(value) <> True) Then
                    Me.ExportTypeField = value
                    Me.RaisePropertyChanged("ExportType")
                End If

            End Set

        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Friend Property GoodsDetails As wsAddlShipmentDetail.GoodsDetail()
            Get
                Return Me.GoodsDetailsField
            End Get

            Set(ByVal value As wsAddlShipmentDetail.GoodsDetail())

                ' Only the array reference is compared. Assigning a new array or Nothing raises
                ' GoodsDetails, but changing items inside the current array, or assigning the same
                ' array again, raises nothing here.
                If (Object.ReferenceEquals(Me.GoodsDetailsField, value) <> True) Then
                    Me.GoodsDetailsField = value
                    Me.RaisePropertyChanged("GoodsDetails")
                End If

            End Set

        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Friend Property InvoiceNumber As String
            Get
                Return Me.InvoiceNumberField
            End Get

            Set(ByVal value As String)

                If (Object.ReferenceEquals(Me.InvoiceNumberField, value) <> True) Then
                    Me.InvoiceNumberField = value
                    Me.RaisePropertyChanged("InvoiceNumber")
                End If

            End Set

        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Friend Property ReceiverCompanyNumber As String
            Get
                Return Me.ReceiverCompanyNumberField
            End Get

            Set(ByVal value As String)

                If (Object.ReferenceEquals(Me.ReceiverCompanyNumberField, value) <> True) Then
                    Me.ReceiverCompanyNumberField = value
                    Me.RaisePropertyChanged("ReceiverCompanyNumber")
                End If

            End Set

        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Friend Property ReceiverTaxId As String
            Get
                Return Me.ReceiverTaxIdField
            End Get

            Set(ByVal value As String)

                If (Object.ReferenceEquals(Me.ReceiverTaxIdField, value) <> True) Then
                    Me.ReceiverTaxIdField = value
                    Me.RaisePropertyChanged("ReceiverTaxId")
                End If

            End Set

        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Friend Property TotalCalculatedValue As String
            Get
                Return Me.TotalCalculatedValueField
            End Get

            Set(ByVal value As String)

                ' The text is stored exactly as given; "12.50" and "12.5" are different strings
                ' and both count as a change against each other.
                If (Object.ReferenceEquals(Me.TotalCalculatedValueField, value) <> True) Then
                    Me.TotalCalculatedValueField = value
                    Me.RaisePropertyChanged("TotalCalculatedValue")
                End If

            End Set

        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Friend Property TotalCustomValue As Decimal
            Get
                Return Me.TotalCustomValueField
            End Get

            Set(ByVal value As Decimal)

                ' Decimal.Equals ignores trailing zeros: with 1.0 stored, assigning 1.00 compares
                ' equal, so no event is raised and the stored 1.0 keeps its original scale.
                If (Me.TotalCustomValueField.Equals(value) <> True) Then
                    Me.TotalCustomValueField = value
                    Me.RaisePropertyChanged("TotalCustomValue")
                End If

            End Set

        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Friend Property TradeTerm As String
            Get
                Return Me.TradeTermField
            End Get

            Set(ByVal value As String)

                If (Object.ReferenceEquals(Me.TradeTermField, value) <> True) Then
                    Me.TradeTermField = value
                    Me.RaisePropertyChanged("TradeTerm")
                End If

            End Set

        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Safe to call with no subscribers, since RaiseEvent skips the call when the handler list
        ''' is empty; setters rely on this during deserialization.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub

        ''' <summary>
        ''' GoodsDetail is a value type. Reading an element out of the array into a variable copies
        ''' it, so setting properties on that copy leaves the array element unchanged unless the
        ''' copy is written back. The contract name includes the outer type name and a dot, and it
        ''' must match the name the service uses for this element.
        ''' </summary>
        <System.Serializable()>
        <System.Diagnostics.DebuggerStepThrough()>
        <System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")>
        <System.Runtime.Serialization.DataContractAttribute(Name:="wsAddlShipmentDetail.GoodsDetail", [Namespace]:="http://schemas.datacontract.org/2004/07/WOModel.AddlShipmentDetails")>
        Friend Structure GoodsDetail
            Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

            ''' <summary>
            ''' Per-item store for unrecognised elements, filled by the data contract serializer and
            ''' skipped by the Serializable formatter.
            ''' </summary>
            <System.NonSerialized()>
            Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

            <System.Runtime.Serialization.OptionalField()>
            Private CountryCodeField As String

            <System.Runtime.Serialization.OptionalField()>
            Private DescriptionField As String

            <System.Runtime.Serialization.OptionalField()>
            Private HTSNumberField As String

            ''' <summary>
            ''' An Integer starting at 0, so a new item reads as item 0 until it is numbered.
            ''' </summary>
            <System.Runtime.Serialization.OptionalField()>
            Private ItemNumberField As Integer

            ''' <summary>
            ''' Quantity, unit price and weight are held as text, so no numeric range or format is
            ''' checked when they are set.
            ''' </summary>
            <System.Runtime.Serialization.OptionalField()>
            Private QuantityField As String

            <System.Runtime.Serialization.OptionalField()>
            Private UnitPriceField As String

            <System.Runtime.Serialization.OptionalField()>
            Private WtField As String

            Public Property ExtensionData As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
                Get
                    Return Me.extensionDataField
                End Get

                Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
                    Me.extensionDataField = value
                End Set
            End Property

            <System.Runtime.Serialization.DataMemberAttribute()>
            Friend Property CountryCode As String
                Get
                    Return Me.CountryCodeField
                End Get

                Set(ByVal value As String)

                    ' Reference comparison, as in the outer class: a new string instance with the
                    ' same text still raises the event.
                    If (Object.ReferenceEquals(Me.CountryCodeField, value) <> True) Then
                        Me.CountryCodeField = value
                        Me.RaisePropertyChanged("CountryCode")
                    End If

                End Set

            End Property


            <System.Runtime.Serialization.DataMemberAttribute()>
            Friend Property Description As String
                Get
                    Return Me.DescriptionField
                End Get

                Set(ByVal value As String)

                    If (Object.ReferenceEquals(Me.DescriptionField, value) <> True) Then
                        Me.DescriptionField = value
                        Me.RaisePropertyChanged("Description")
                    End If

                End Set

            End Property

            <System.Runtime.Serialization.DataMemberAttribute()>
            Friend Property HTSNumber As String

                Get
                    Return Me.HTSNumberField
                End Get

                Set(ByVal value As String)

                    If (Object.ReferenceEquals(Me.HTSNumberField, value) <> True) Then
                        Me.HTSNumberField = value
                        Me.RaisePropertyChanged("HTSNumber")
                    End If

                End Set

            End Property


            <System.Runtime.Serialization.DataMemberAttribute()>
            Friend Property ItemNumber As Integer

                Get
                    Return Me.ItemNumberField
                End Get

                Set(ByVal value As Integer)
                    ' Integer values compare by value. On a fresh item, setting ItemNumber to 0
                    ' matches the starting value and raises no event; setting it to 1 raises one.
                    If (Me.ItemNumberField.Equals(value) <> True) Then
                        Me.ItemNumberField = value
                        Me.RaisePropertyChanged("ItemNumber")
                    End If

                End Set
            End Property

            <System.Runtime.Serialization.DataMemberAttribute()>
            Friend Property Quantity As String

                Get
                    Return Me.QuantityField
                End Get

                Set(ByVal value As String)

                    If (Object.ReferenceEquals(Me.QuantityField, value) <> True) Then
                        Me.QuantityField = value
                        Me.RaisePropertyChanged("Quantity")
                    End If

                End Set

            End Property

            <System.Runtime.Serialization.DataMemberAttribute()>
            Friend Property UnitPrice As String

                Get
                    Return Me.UnitPriceField
                End Get

                Set(ByVal value As String)

                    If (Object.ReferenceEquals(Me.UnitPriceField, value) <> True) Then
                        Me.UnitPriceField = value
                        Me.RaisePropertyChanged("UnitPrice")
                    End If

                End Set

            End Property

            <System.Runtime.Serialization.DataMemberAttribute()>
            Friend Property Wt As String

                Get
                    Return Me.WtField
                End Get

                Set(ByVal value As String)

                    If (Object.ReferenceEquals(Me.WtField, value) <> True) Then
                        Me.WtField = value
                        Me.RaisePropertyChanged("Wt")
                    End If

                End Set

            End Property

            ''' <summary>
            ''' The handler list lives inside the structure, so it is copied with the structure:
            ''' handlers attached before a copy is made fire on the copy as well, while those
            ''' attached to one copy afterwards do not reach the other.
            ''' </summary>
            Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

            ''' <summary>
            ''' Structure members cannot be Protected, so this is Public and any caller can raise
            ''' the event with any name; the setters pass the exact property name.
            ''' </summary>
            Public Sub RaisePropertyChanged(ByVal propertyName As String)
                RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End Sub

        End Structure

    End Class

End Namespace
