' Carries account credentials and web-lead details as a data contract that a
' DataContractSerializer writes to, and reads from, the wire names given in the attributes. Each
' property wraps one private field. Its setter stores a new value and raises PropertyChanged only
' when that value differs from the stored one, so listeners get one notification per real change.
' Unknown elements met while reading are kept in ExtensionData so they can be written back on a
' later send. No call order is required: strings start as Nothing and the plugin code starts at
' its type's default value.
Namespace WorldOptionsShipment

    <System.Serializable()>
    <System.Diagnostics.DebuggerStepThrough()>
    <System.CodeDom.Compiler.GeneratedCode("System.Runtime.Serialization", "4.0.0.0")>
    <System.Runtime.Serialization.DataContractAttribute(Name:="wsAuthenticationDetail", [Namespace]:="http://schemas.datacontract.org/2004/07/WOWebServices.Model")>
    Friend Class wsAuthenticationDetail
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' NonSerialized keeps this field out of the Serializable formatter path; the data contract
        ''' serializer fills and reads it through the ExtensionData property instead.
        ''' </summary>
        <System.NonSerialized()>
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' OptionalField lets the Serializable formatter read a stream that lacks this field
        ''' without failing, leaving the field at its default; the same holds for every field marked
        ''' this way below.
        ''' </summary>
        <System.Runtime.Serialization.OptionalField()>
        Private KeyField As String

        <System.Runtime.Serialization.OptionalField()>
        Private MeterNumberField As String

        <System.Runtime.Serialization.OptionalField()>
        Private PasswordField As String

        <System.Runtime.Serialization.OptionalField()>
        Private PluginCodeField As PluginWebServiceCode

        <System.Runtime.Serialization.OptionalField()>
        Private SubUserKeyField As String

        <System.Runtime.Serialization.OptionalField()>
        Private WebLeadCompanyNameField As String

        <System.Runtime.Serialization.OptionalField()>
        Private WebLeadPostalCodeField As String

        ''' <summary>
        ''' Implements IExtensibleDataObject, which is how the data contract serializer parks
        ''' elements it has no member for and writes them out again.
        ''' </summary>
        Public Property ExtensionData As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get

            Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
                Me.extensionDataField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Friend Property Key As String
            Get
                Return Me.KeyField
            End Get

            Set(ByVal Value As String)

                ' Strings are compared by reference, not by text. Setting Nothing over Nothing
                ' raises nothing, but a freshly built "ABC" stored over an existing "ABC" is a
                ' different instance, so it counts as a change and raises the event.
                If (Object.ReferenceEquals(Me.KeyField, Value) <> True) Then
                    Me.KeyField = Value
                    Me.RaisePropertyChanged("Key")
                End If

            End Set

        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Friend Property MeterNumber As String

            Get
                Return Me.MeterNumberField
            End Get

            Set(ByVal Value As String)

                If (Object.ReferenceEquals(Me.MeterNumberField, Value) <> True) Then
                    Me.MeterNumberField = Value
                    Me.RaisePropertyChanged("MeterNumber")
                End If
            End Set

        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Friend Property Password As String

            Get
                Return Me.PasswordField
            End Get

            Set(ByVal Value As String)

                If (Object.ReferenceEquals(Me.PasswordField, Value) <> True) Then
                    Me.PasswordField = Value
                    Me.RaisePropertyChanged("Password")
                End If

            End Set

        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Friend Property PluginCode As PluginWebServiceCode

            Get
                Return Me.PluginCodeField
            End Get

            Set(ByVal Value As PluginWebServiceCode)

                ' Compared with Equals rather than by reference, so assigning the value already
                ' stored raises nothing; because the field starts at the default value, assigning
                ' that default first also raises no event.
                If (Me.PluginCodeField.Equals(Value) <> True) Then
                    Me.PluginCodeField = Value
                    Me.RaisePropertyChanged("PluginCode")
                End If

            End Set

        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Friend Property SubUserKey As String

            Get
                Return Me.SubUserKeyField
            End Get

            Set(ByVal Value As String)

                If (Object.ReferenceEquals(Me.SubUserKeyField, Value) <> True) Then
                    Me.SubUserKeyField = Value
                    Me.RaisePropertyChanged("SubUserKey")
                End If

            End Set

        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Friend Property WebLeadCompanyName As String

            Get
                Return Me.WebLeadCompanyNameField
            End Get

            Set(ByVal Value As String)

                If (Object.ReferenceEquals(Me.WebLeadCompanyNameField, Value) <> True) Then
                    Me.WebLeadCompanyNameField = Value
                    Me.RaisePropertyChanged("WebLeadCompanyName")
                End If

            End Set

        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Friend Property WebLeadPostalCode As String

            Get
                Return Me.WebLeadPostalCodeField
            End Get

            Set(ByVal Value As String)

                If (Object.ReferenceEquals(Me.WebLeadPostalCodeField, Value) <> True) Then
                    Me.WebLeadPostalCodeField = Value
                    Me.RaisePropertyChanged("WebLeadPostalCode")
                End If

            End Set

        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so setters can run during
        ''' deserialization or before anyone subscribes. The name passed must match the property
        ''' name exactly for bound listeners to react.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub

    End Class

End Namespace
