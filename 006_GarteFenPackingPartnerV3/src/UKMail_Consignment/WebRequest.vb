' Defines the base request contract shared by every consignment operation of a WCF web service. It
' carries the AuthenticationToken and Username each call must send and registers all derived
' request types, so the serializer can handle them wherever a WebRequest is declared. Its setters
' raise PropertyChanged only when the stored value actually changes.
Option Strict On
Option Explicit On


Namespace UKMail_Consignment
    
    ''' <summary>
    ''' Every request type sent through a WebRequest-typed slot must appear in this list. A derived
    ''' request left out makes DataContractSerializer throw an unexpected-type error when it is
    ''' serialized or received.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="WebRequest", [Namespace]:="http://www.UKMail.com/Services/Contracts/DataContracts"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(AddConsignmentWebRequest)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(AddDomesticConsignmentWebRequest)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(AddInternationalConsignmentWebRequest)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(AddInternationalConsignmentWebRequestV2)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(AddInternationalConsignmentWebRequestV3)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(AddReturnWebRequest)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(AddSendToThirdPartyWebRequest)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(CancelConsignmentWebRequest)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(CancelReturnWebRequest)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(AddConsignmentDeferredWebRequest)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(AddDomesticConsignmentDeferredWebRequest)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(AddDomesticConsignmentDeferredWebRequestV2)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(AddDomesticConsignmentWebRequestV2)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(AddDomesticConsignmentWebRequestV3))>  _
    Class WebRequest
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Keeps unknown elements for round-tripping, and is not part of runtime serialization
        ''' because ExtensionDataObject is not meant to be stored that way.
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
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Friend Property AuthenticationToken() As String
            Get
                Return Me.AuthenticationTokenField
            End Get
            Set
                ' Compares by reference, so the same text in a new String instance still counts as
                ' a change and raises the event.
                If (Object.ReferenceEquals(Me.AuthenticationTokenField, value) <> true) Then
                    Me.AuthenticationTokenField = value
                    Me.RaisePropertyChanged("AuthenticationToken")
                End If
            End Set
        End Property
        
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
        ''' Protected so the derived request contracts can raise change notifications through this
        ''' one event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
