' Declares the serializable data contracts for translation service replies: a response holding a
' list of candidate translations, a record for one candidate, a record for one translated item,
' and two per-item results of an array translation. Each class maps its properties onto named data
' members in one shared contract namespace. A data contract serializer fills or reads the private
' backing fields through the Friend properties. In every class, each data-member setter stores a
' value only when it differs from the current one and then raises PropertyChanged with the
' property's name. An ExtensionData slot keeps members the contract does not declare, so they
' survive a read-then-write round trip, and GetTranslationsResponse links to TranslationMatch
' through its Translations array.
Option Strict On
Option Explicit On


Namespace MSTranslate

''' <summary>
''' The contract Name and Namespace here, not the class name, set the XML element names the
''' serializer matches, so changing either stops payloads from binding. Serializable also enables
''' formatter-based serialization of the fields, and DebuggerStepThrough makes the debugger step
''' over these accessors.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.Runtime.Serialization.DataContractAttribute(Name:="GetTranslationsResponse", [Namespace]:="http://schemas.datacontract.org/2004/07/Microsoft.MT.Web.Service.V2")>  _
Friend Class GetTranslationsResponse
    Inherits Object
    Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' NonSerialized keeps this field out of formatter-based serialization; it is reached through
    ''' the ExtensionData property, where the data contract serializer keeps unrecognised members.
    ''' </summary>
    <System.NonSerializedAttribute()>  _
    Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

    ''' <summary>
    ''' OptionalField lets formatter-based deserialization succeed when a stream lacks this field,
    ''' leaving it Nothing.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private FromField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private StateField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private TranslationsField() As TranslationMatch

    ''' <summary>
    ''' Hidden from property grids. On read, the serializer stores any elements it does not
    ''' recognise here, and on write it emits them again, so members from a newer contract are
    ''' carried through instead of dropped.
    ''' </summary>
    <Global.System.ComponentModel.BrowsableAttribute(false)> _
    Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
        Get
            Return Me.extensionDataField
        End Get
        Set
            ' Stored without a change check or event, unlike the data-member setters below.
            Me.extensionDataField = value
        End Set
    End Property

    ''' <summary>
    ''' EmitDefaultValue false means a Nothing value is left out of the serialized output entirely
    ''' instead of being written as a nil element.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
    Friend Property From() As String
        Get
            Return Me.FromField
        End Get
        Set
            ' The comparison is by reference, not by text: assigning an equal but distinct string
            ' still stores it and raises PropertyChanged, while reassigning the same instance does
            ' nothing.
            If (Object.ReferenceEquals(Me.FromField, value) <> true) Then
                Me.FromField = value
                ' Raised only after the field has been updated, so a handler that reads From sees
                ' the new value.
                Me.RaisePropertyChanged("From")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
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
    ''' Replacing the array reference raises PropertyChanged, but changing elements inside the
    ''' existing array does not, because the setter sees only the reference.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
    Friend Property Translations() As TranslationMatch()
        Get
            Return Me.TranslationsField
        End Get
        Set
            If (Object.ReferenceEquals(Me.TranslationsField, value) <> true) Then
                Me.TranslationsField = value
                Me.RaisePropertyChanged("Translations")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raised by the data-member setters when a value changes; the ExtensionData setter never
    ''' raises it.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' With no subscribers attached, RaiseEvent does nothing, so setters are harmless to call
    ''' before any binding exists.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' One candidate translation as held in GetTranslationsResponse.Translations. Unlike the response
''' classes, four of its members are marked required.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.Runtime.Serialization.DataContractAttribute(Name:="TranslationMatch", [Namespace]:="http://schemas.datacontract.org/2004/07/Microsoft.MT.Web.Service.V2")>  _
Friend Class TranslationMatch
    Inherits Object
    Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

    <System.NonSerializedAttribute()>  _
    Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

    ''' <summary>
    ''' Count, MatchDegree, Rating and TranslatedText lack the OptionalField mark that Error and
    ''' MatchedOriginalText carry.
    ''' </summary>
    Private CountField As Integer

    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private ErrorField As String

    Private MatchDegreeField As Integer

    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private MatchedOriginalTextField As String

    Private RatingField As Integer

    Private TranslatedTextField As String

    <Global.System.ComponentModel.BrowsableAttribute(false)> _
    Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
        Get
            Return Me.extensionDataField
        End Get
        Set
            Me.extensionDataField = value
        End Set
    End Property

    ''' <summary>
    ''' IsRequired true makes deserialization throw a SerializationException when the element is
    ''' absent. EmitDefaultValue stays at its default, so a Count of 0 is still written out.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
    Friend Property Count() As Integer
        Get
            Return Me.CountField
        End Get
        Set
            ' Value types compare with Equals, so setting Count to the value it already holds,
            ' e.g. 3 over 3, raises no event.
            If (Me.CountField.Equals(value) <> true) Then
                Me.CountField = value
                Me.RaisePropertyChanged("Count")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Error is bracketed because it is a Visual Basic keyword. The data member name is still
    ''' Error, matching the string passed to RaisePropertyChanged.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
    Friend Property [Error]() As String
        Get
            Return Me.ErrorField
        End Get
        Set
            If (Object.ReferenceEquals(Me.ErrorField, value) <> true) Then
                Me.ErrorField = value
                Me.RaisePropertyChanged("Error")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Required like Count; an element missing on read fails deserialization rather than defaulting
    ''' to 0.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
    Friend Property MatchDegree() As Integer
        Get
            Return Me.MatchDegreeField
        End Get
        Set
            If (Me.MatchDegreeField.Equals(value) <> true) Then
                Me.MatchDegreeField = value
                Me.RaisePropertyChanged("MatchDegree")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Optional on read and omitted on write when Nothing, so a match without this text serializes
    ''' with no element for it.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
    Friend Property MatchedOriginalText() As String
        Get
            Return Me.MatchedOriginalTextField
        End Get
        Set
            If (Object.ReferenceEquals(Me.MatchedOriginalTextField, value) <> true) Then
                Me.MatchedOriginalTextField = value
                Me.RaisePropertyChanged("MatchedOriginalText")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
    Friend Property Rating() As Integer
        Get
            Return Me.RatingField
        End Get
        Set
            If (Me.RatingField.Equals(value) <> true) Then
                Me.RatingField = value
                Me.RaisePropertyChanged("Rating")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Required like Count, so a match without translated text fails to deserialize. A Nothing
    ''' value is still written, as a nil element, because EmitDefaultValue is not turned off.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
    Friend Property TranslatedText() As String
        Get
            Return Me.TranslatedTextField
        End Get
        Set
            If (Object.ReferenceEquals(Me.TranslatedTextField, value) <> true) Then
                Me.TranslatedTextField = value
                Me.RaisePropertyChanged("TranslatedText")
            End If
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' A single translated item that pairs original and translated text. Here Rating and Sequence are
''' optional and suppressed at their default, unlike the required integers in TranslationMatch.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.Runtime.Serialization.DataContractAttribute(Name:="Translation", [Namespace]:="http://schemas.datacontract.org/2004/07/Microsoft.MT.Web.Service.V2")>  _
Friend Class Translation
    Inherits Object
    Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

    <System.NonSerializedAttribute()>  _
    Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

    Private OriginalTextField As String

    ''' <summary>
    ''' Integer fields start at 0, so when these members are missing on read the values stay 0.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private RatingField As Integer

    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private SequenceField As Integer

    Private TranslatedTextField As String

    <Global.System.ComponentModel.BrowsableAttribute(false)> _
    Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
        Get
            Return Me.extensionDataField
        End Get
        Set
            Me.extensionDataField = value
        End Set
    End Property

    ''' <summary>
    ''' Required on read; a missing OriginalText element makes deserialization fail.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
    Friend Property OriginalText() As String
        Get
            Return Me.OriginalTextField
        End Get
        Set
            If (Object.ReferenceEquals(Me.OriginalTextField, value) <> true) Then
                Me.OriginalTextField = value
                Me.RaisePropertyChanged("OriginalText")
            End If
        End Set
    End Property

    ''' <summary>
    ''' With EmitDefaultValue false on an Integer, a value of 0 is omitted on write. Reading the
    ''' omitted member back leaves the field at 0, so Rating 0 is written as nothing and read back
    ''' as 0 without loss.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
    Friend Property Rating() As Integer
        Get
            Return Me.RatingField
        End Get
        Set
            If (Me.RatingField.Equals(value) <> true) Then
                Me.RatingField = value
                Me.RaisePropertyChanged("Rating")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same default suppression as Rating: a Sequence of 0 is left out, while a Sequence of 2 is
    ''' written.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
    Friend Property Sequence() As Integer
        Get
            Return Me.SequenceField
        End Get
        Set
            If (Me.SequenceField.Equals(value) <> true) Then
                Me.SequenceField = value
                Me.RaisePropertyChanged("Sequence")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Required in both directions: a Nothing value is written as nil rather than skipped, and an
    ''' absent element fails deserialization.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
    Friend Property TranslatedText() As String
        Get
            Return Me.TranslatedTextField
        End Get
        Set
            If (Object.ReferenceEquals(Me.TranslatedTextField, value) <> true) Then
                Me.TranslatedTextField = value
                Me.RaisePropertyChanged("TranslatedText")
            End If
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' A per-item result in which every member is optional and omitted when Nothing, so a reply
''' carrying only Error, or only the translation fields, deserializes without a required-member
''' failure.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.Runtime.Serialization.DataContractAttribute(Name:="TranslateArrayResponse", [Namespace]:="http://schemas.datacontract.org/2004/07/Microsoft.MT.Web.Service.V2")>  _
Friend Class TranslateArrayResponse
    Inherits Object
    Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

    <System.NonSerializedAttribute()>  _
    Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private ErrorField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private FromField As String

    ''' <summary>
    ''' Integer arrays are reference types, so these fields stay Nothing rather than becoming an
    ''' empty array when the member is absent.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private OriginalTextSentenceLengthsField() As Integer

    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private StateField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private TranslatedTextField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private TranslatedTextSentenceLengthsField() As Integer

    <Global.System.ComponentModel.BrowsableAttribute(false)> _
    Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
        Get
            Return Me.extensionDataField
        End Get
        Set
            Me.extensionDataField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
    Friend Property [Error]() As String
        Get
            Return Me.ErrorField
        End Get
        Set
            If (Object.ReferenceEquals(Me.ErrorField, value) <> true) Then
                Me.ErrorField = value
                Me.RaisePropertyChanged("Error")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
    Friend Property From() As String
        Get
            Return Me.FromField
        End Get
        Set
            If (Object.ReferenceEquals(Me.FromField, value) <> true) Then
                Me.FromField = value
                Me.RaisePropertyChanged("From")
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty array is not Nothing, so it is still written as an empty element; only Nothing is
    ''' omitted.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
    Friend Property OriginalTextSentenceLengths() As Integer()
        Get
            Return Me.OriginalTextSentenceLengthsField
        End Get
        Set
            If (Object.ReferenceEquals(Me.OriginalTextSentenceLengthsField, value) <> true) Then
                Me.OriginalTextSentenceLengthsField = value
                Me.RaisePropertyChanged("OriginalTextSentenceLengths")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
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

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
    Friend Property TranslatedText() As String
        Get
            Return Me.TranslatedTextField
        End Get
        Set
            If (Object.ReferenceEquals(Me.TranslatedTextField, value) <> true) Then
                Me.TranslatedTextField = value
                Me.RaisePropertyChanged("TranslatedText")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
    Friend Property TranslatedTextSentenceLengths() As Integer()
        Get
            Return Me.TranslatedTextSentenceLengthsField
        End Get
        Set
            ' As with Translations in GetTranslationsResponse, only the array reference is
            ' tracked, and editing an element in place raises no event.
            If (Object.ReferenceEquals(Me.TranslatedTextSentenceLengthsField, value) <> true) Then
                Me.TranslatedTextSentenceLengthsField = value
                Me.RaisePropertyChanged("TranslatedTextSentenceLengths")
            End If
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Carries the same members as TranslateArrayResponse plus Alignment. The two classes share no base
''' type beyond Object, so code that handles both must read each one separately.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.Runtime.Serialization.DataContractAttribute(Name:="TranslateArray2Response", [Namespace]:="http://schemas.datacontract.org/2004/07/Microsoft.MT.Web.Service.V2")>  _
Friend Class TranslateArray2Response
    Inherits Object
    Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

    <System.NonSerializedAttribute()>  _
    Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

    ''' <summary>
    ''' Alignment is kept as a plain string; this class applies no structure or parsing to it.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private AlignmentField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private ErrorField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private FromField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private OriginalTextSentenceLengthsField() As Integer

    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private StateField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private TranslatedTextField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()>  _
    Private TranslatedTextSentenceLengthsField() As Integer

    <Global.System.ComponentModel.BrowsableAttribute(false)> _
    Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
        Get
            Return Me.extensionDataField
        End Get
        Set
            Me.extensionDataField = value
        End Set
    End Property

    ''' <summary>
    ''' No Order is set on any member, so the serializer writes them alphabetically by data member
    ''' name. Renaming a property changes both its element name and its position in the output.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
    Friend Property Alignment() As String
        Get
            Return Me.AlignmentField
        End Get
        Set
            If (Object.ReferenceEquals(Me.AlignmentField, value) <> true) Then
                Me.AlignmentField = value
                Me.RaisePropertyChanged("Alignment")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
    Friend Property [Error]() As String
        Get
            Return Me.ErrorField
        End Get
        Set
            If (Object.ReferenceEquals(Me.ErrorField, value) <> true) Then
                Me.ErrorField = value
                Me.RaisePropertyChanged("Error")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
    Friend Property From() As String
        Get
            Return Me.FromField
        End Get
        Set
            If (Object.ReferenceEquals(Me.FromField, value) <> true) Then
                Me.FromField = value
                Me.RaisePropertyChanged("From")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
    Friend Property OriginalTextSentenceLengths() As Integer()
        Get
            Return Me.OriginalTextSentenceLengthsField
        End Get
        Set
            If (Object.ReferenceEquals(Me.OriginalTextSentenceLengthsField, value) <> true) Then
                Me.OriginalTextSentenceLengthsField = value
                Me.RaisePropertyChanged("OriginalTextSentenceLengths")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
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

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
    Friend Property TranslatedText() As String
        Get
            Return Me.TranslatedTextField
        End Get
        Set
            ' A new string instance with the same text still counts as a change here, because the
            ' check is ReferenceEquals.
            If (Object.ReferenceEquals(Me.TranslatedTextField, value) <> true) Then
                Me.TranslatedTextField = value
                Me.RaisePropertyChanged("TranslatedText")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
    Friend Property TranslatedTextSentenceLengths() As Integer()
        Get
            Return Me.TranslatedTextSentenceLengthsField
        End Get
        Set
            If (Object.ReferenceEquals(Me.TranslatedTextSentenceLengthsField, value) <> true) Then
                Me.TranslatedTextSentenceLengthsField = value
                Me.RaisePropertyChanged("TranslatedTextSentenceLengths")
            End If
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Used by every data-member setter in this class. The name argument must match the property
    ''' name exactly for bindings listening on PropertyChanged to refresh the right value.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

End Namespace
