' Defines the data contracts and the client proxy for a remote authentication service reached
' through WCF. LoginWebRequest carries a username and password to Login, whose UKMLoginResponse
' adds an authentication token and an account list to the shared UKMWebResponse fields: a result,
' errors and warnings. WebRequest carries a username and token to Logout, and AuthenticateByToken
' takes the same pair as plain strings and returns the base response type. Every contract keeps
' XML elements it does not recognise in ExtensionData, so they survive a read and re-send. Every
' property setter raises PropertyChanged only when the stored value really changes.
Option Strict On
Option Explicit On


Namespace UKMail_Authentication
    
    ''' <summary>
    ''' Request body for Login; DataContractSerializer reads and writes it by the contract name and
    ''' namespace given here, not by the .NET class name, so renaming the class does not change the
    ''' wire format.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
    <System.Runtime.Serialization.DataContractAttribute(Name:="LoginWebRequest", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.SerializableAttribute()>  _
    Friend Class LoginWebRequest
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds elements from incoming XML that match no data member; NonSerialized only keeps it
        ''' out of binary serialization, while the data contract serializer still fills and writes
        ''' it through ExtensionData.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Backing store for Password; the property holds the marked data member, so the field name
        ''' itself is not used on the wire.
        ''' </summary>
        Private PasswordField As String
        
        Private UsernameField As String
        
        ''' <summary>
        ''' Called by the serializer after reading and before writing, which is how unknown elements
        ''' round-trip; Browsable false hides it from property grids.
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
        ''' IsRequired means deserializing XML without a Password element throws a
        ''' SerializationException instead of leaving the field Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property Password() As String
            Get
                Return Me.PasswordField
            End Get
            Set
                ' Compares string references, not contents: assigning an equal string held in a
                ' different instance still raises the event, while assigning Nothing over Nothing
                ' raises nothing.
                If (Object.ReferenceEquals(Me.PasswordField, value) <> true) Then
                    Me.PasswordField = value
                    Me.RaisePropertyChanged("Password")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Also required, so a request read from XML must carry both elements or deserialization
        ''' fails.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property Username() As String
            Get
                Return Me.UsernameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UsernameField, value) <> true) Then
                    Me.UsernameField = value
                    Me.RaisePropertyChanged("Username")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Bindings subscribe here; VB stores the handlers in the hidden PropertyChangedEvent field
        ''' read below.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Shared by every setter in the class, so each notification carries the property name as a
        ''' literal string that must match the property if it is renamed.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate first means a handler removed on another thread between the
            ' check and the call cannot turn the invoke into a NullReferenceException.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Base shape of every service reply; the KnownType entries let the serializer accept a logout
    ''' or login response wherever this base type is declared, as in the AuthenticateByToken return
    ''' value, and without them such XML would fail to deserialize.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="UKMWebResponse", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(UKMLogoutResponse)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(UKMLoginResponse))>  _
    Friend Class UKMWebResponse
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets a binary stream without this field deserialize with it left Nothing;
        ''' callers must therefore treat a missing Errors array as no errors.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ErrorsField() As UKMWebError
        
        ''' <summary>
        ''' Compared with Equals in the setter rather than by reference, so the result is handled as
        ''' a value.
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
        
        ''' <summary>
        ''' Not required, so a reply with no Errors element deserializes with the property Nothing
        ''' rather than an empty array.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Errors() As UKMWebError()
            Get
                Return Me.ErrorsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ErrorsField, value) <> true) Then
                    Me.ErrorsField = value
                    Me.RaisePropertyChanged("Errors")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required, so a reply missing its Result element fails to deserialize rather than
        ''' reporting the type's default value.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property Result() As UKMResultState
            Get
                Return Me.ResultField
            End Get
            Set
                ' Equals compares values: setting the same result again raises no event, while any
                ' different value does.
                If (Me.ResultField.Equals(value) <> true) Then
                    Me.ResultField = value
                    Me.RaisePropertyChanged("Result")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Like Errors, absent warnings come back as Nothing, so loop over this array only after a
        ''' null check.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Warnings() As UKMWebWarning()
            Get
                Return Me.WarningsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.WarningsField, value) <> true) Then
                    Me.WarningsField = value
                    Me.RaisePropertyChanged("Warnings")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so derived replies such as UKMLoginResponse can raise notifications through
        ''' the base class event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Adds no members; Logout returns it so callers read Result, Errors and Warnings from the base
    ''' class.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="UKMLogoutResponse", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.SerializableAttribute()>  _
    Friend Class UKMLogoutResponse
        Inherits UKMWebResponse
        
    End Class
    
    ''' <summary>
    ''' Reply to Login; extends the base reply, so its contract output carries the inherited Result,
    ''' Errors and Warnings as well as its own accounts and token.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="UKMLoginResponse", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.SerializableAttribute()>  _
    Friend Class UKMLoginResponse
        Inherits UKMWebResponse
        
        ''' <summary>
        ''' Optional, so a login reply without accounts leaves this Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AccountsField() As AccountWebModel
        
        ''' <summary>
        ''' The only non-optional field of this class; its string form matches what WebRequest and
        ''' AuthenticateByToken accept.
        ''' </summary>
        Private AuthenticationTokenField As String
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property Accounts() As AccountWebModel()
            Get
                Return Me.AccountsField
            End Get
            Set
                ' Uses the inherited RaisePropertyChanged, so the sender passed to handlers is
                ' this derived instance.
                If (Object.ReferenceEquals(Me.AccountsField, value) <> true) Then
                    Me.AccountsField = value
                    Me.RaisePropertyChanged("Accounts")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required: a login reply read from XML without an AuthenticationToken element throws
        ''' during deserialization instead of yielding an empty token.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property AuthenticationToken() As String
            Get
                Return Me.AuthenticationTokenField
            End Get
            Set
                If (Object.ReferenceEquals(Me.AuthenticationTokenField, value) <> true) Then
                    Me.AuthenticationTokenField = value
                    Me.RaisePropertyChanged("AuthenticationToken")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One error entry in a reply's Errors array, a code paired with a description.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="UKMWebError", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.SerializableAttribute()>  _
    Friend Class UKMWebError
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Optional, so an entry without a code reads back as 0, which cannot be told apart from a
        ''' real code 0.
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
                ' Integer comparison by value, so reassigning the same code, for example 5 over 5,
                ' raises no notification.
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
                ' Reference comparison again, so a fresh but equal description string still
                ' notifies listeners.
                If (Object.ReferenceEquals(Me.DescriptionField, value) <> true) Then
                    Me.DescriptionField = value
                    Me.RaisePropertyChanged("Description")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Same shape as UKMWebError but a separate contract, so warnings and errors deserialize into
    ''' different types and cannot be mixed in one array.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="UKMWebWarning", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.SerializableAttribute()>  _
    Friend Class UKMWebWarning
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Keeps unknown warning elements so they survive a round trip through this object.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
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
                ' A Nothing description assigned over Nothing is skipped because ReferenceEquals
                ' treats two Nothing values as equal.
                If (Object.ReferenceEquals(Me.DescriptionField, value) <> true) Then
                    Me.DescriptionField = value
                    Me.RaisePropertyChanged("Description")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' One account in a login reply; every data member is optional, so any subset of fields may
    ''' arrive and the rest keep their defaults.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="AccountWebModel", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.SerializableAttribute()>  _
    Friend Class AccountWebModel
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Strings left out of the XML stay Nothing, so callers should check before using them, for
        ''' example before trimming or comparing the account number.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AccountNumberField As String
        
        ''' <summary>
        ''' When the status element is missing this keeps its type's default value, which may look
        ''' like a real status to callers.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AccountStatusField As AccountStatusEnum
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AccountTypeField As AccountTypeEnum
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AlternativeRefAliasField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CompanyNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ContactNumberField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CustomerRefAliasField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PostcodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RegionField As RegionEnum
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TradingAddressField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VATNumberField As String
        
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property AccountStatus() As AccountStatusEnum
            Get
                Return Me.AccountStatusField
            End Get
            Set
                ' Value comparison as for Result: only a different status raises the AccountStatus
                ' notification.
                If (Me.AccountStatusField.Equals(value) <> true) Then
                    Me.AccountStatusField = value
                    Me.RaisePropertyChanged("AccountStatus")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property AccountType() As AccountTypeEnum
            Get
                Return Me.AccountTypeField
            End Get
            Set
                ' Same rule for the account type: an equal value is ignored, a changed one
                ' notifies.
                If (Me.AccountTypeField.Equals(value) <> true) Then
                    Me.AccountTypeField = value
                    Me.RaisePropertyChanged("AccountType")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property AlternativeRefAlias() As String
            Get
                Return Me.AlternativeRefAliasField
            End Get
            Set
                If (Object.ReferenceEquals(Me.AlternativeRefAliasField, value) <> true) Then
                    Me.AlternativeRefAliasField = value
                    Me.RaisePropertyChanged("AlternativeRefAlias")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property CompanyName() As String
            Get
                Return Me.CompanyNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CompanyNameField, value) <> true) Then
                    Me.CompanyNameField = value
                    Me.RaisePropertyChanged("CompanyName")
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
        Friend Property CustomerRefAlias() As String
            Get
                Return Me.CustomerRefAliasField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CustomerRefAliasField, value) <> true) Then
                    Me.CustomerRefAliasField = value
                    Me.RaisePropertyChanged("CustomerRefAlias")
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
        Friend Property Region() As RegionEnum
            Get
                Return Me.RegionField
            End Get
            Set
                ' The region follows the same value rule; its default applies when the element is
                ' absent.
                If (Me.RegionField.Equals(value) <> true) Then
                    Me.RegionField = value
                    Me.RaisePropertyChanged("Region")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property TradingAddress() As String
            Get
                Return Me.TradingAddressField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TradingAddressField, value) <> true) Then
                    Me.TradingAddressField = value
                    Me.RaisePropertyChanged("TradingAddress")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Friend Property VATNumber() As String
            Get
                Return Me.VATNumberField
            End Get
            Set
                ' Last of the string members; each string setter in this class raises its own
                ' property name so bindings refresh one field at a time.
                If (Object.ReferenceEquals(Me.VATNumberField, value) <> true) Then
                    Me.VATNumberField = value
                    Me.RaisePropertyChanged("VATNumber")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Request body for Logout, pairing a username with an authentication token; both are required
    ''' when deserialized.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="WebRequest", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.SerializableAttribute()>  _
    Friend Class WebRequest
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Extension data for requests is rarely filled locally, but any elements read into it are
        ''' written back out.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private AuthenticationTokenField As String
        
        Private UsernameField As String
        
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
        ''' Required on read, so XML lacking the token element fails to deserialize.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property AuthenticationToken() As String
            Get
                Return Me.AuthenticationTokenField
            End Get
            Set
                If (Object.ReferenceEquals(Me.AuthenticationTokenField, value) <> true) Then
                    Me.AuthenticationTokenField = value
                    Me.RaisePropertyChanged("AuthenticationToken")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required as well; a WebRequest read without a Username element throws.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property Username() As String
            Get
                Return Me.UsernameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UsernameField, value) <> true) Then
                    Me.UsernameField = value
                    Me.RaisePropertyChanged("Username")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same copy-then-check pattern as the other contracts, guarding against handlers being
        ''' removed mid-call.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Proxy for the service contract; each method forwards straight to the channel that ClientBase
    ''' builds from the chosen endpoint and binding, so faults and timeouts reach the caller as
    ''' exceptions.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Friend Class UKMAuthenticationServiceClient
        Inherits System.ServiceModel.ClientBase(Of GarteFen.PackingPartnerV3.UKMail_Authentication.IUKMAuthenticationService)
        Implements GarteFen.PackingPartnerV3.UKMail_Authentication.IUKMAuthenticationService
        
        ''' <summary>
        ''' Uses the single client endpoint for this contract in the application configuration;
        ''' ClientBase throws if there are none or more than one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects a named endpoint from the configuration file, useful when several endpoints
        ''' share this contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes the binding from the named configured endpoint but replaces its address with the
        ''' given URI string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as above with an EndpointAddress, which can also carry identity and headers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client entirely in code from a binding and address, without any configuration
        ''' file entries.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Sends the username and password and returns the login reply; its Result, Errors and
        ''' Warnings must be checked, since a reply can arrive without a usable token or accounts.
        ''' </summary>
        Public Function Login(ByVal loginWebRequest As LoginWebRequest) As UKMLoginResponse Implements IUKMAuthenticationService.Login
            Return MyBase.Channel.Login(loginWebRequest)
        End Function
        
        ''' <summary>
        ''' Sends a username and token, typically the AuthenticationToken from a login reply, and
        ''' returns a reply that has only the base Result, Errors and Warnings.
        ''' </summary>
        Public Function Logout(ByVal webRequest As WebRequest) As UKMLogoutResponse Implements IUKMAuthenticationService.Logout
            Return MyBase.Channel.Logout(webRequest)
        End Function
        
        ''' <summary>
        ''' Takes the username and token as plain strings and returns the base reply type; thanks to
        ''' the KnownType entries the object may be a derived reply at run time.
        ''' </summary>
        Public Function AuthenticateByToken(ByVal username As String, ByVal authenticationToken As String) As UKMWebResponse Implements IUKMAuthenticationService.AuthenticateByToken
            Return MyBase.Channel.AuthenticateByToken(username, authenticationToken)
        End Function
    End Class
End Namespace
