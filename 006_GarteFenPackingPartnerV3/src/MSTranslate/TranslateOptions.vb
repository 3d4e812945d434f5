' Carries the optional settings of one translation request in a form the data contract serializer
' can write and read. Each member is written only when it holds a non-default value. ExtensionData
' keeps elements this type does not know, so they survive a read-then-write round trip. Every
' setter compares the new value with its backing field and calls RaisePropertyChanged only when
' they differ, so listeners see one notification per change.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.Web
Imports System.Xml.Serialization

Namespace MSTranslate

<GeneratedCode("System.Runtime.Serialization", "4.0.0.0"), DebuggerStepThrough>
<DataContract(Name:="TranslateOptions", [Namespace]:="http://schemas.datacontract.org/2004/07/Microsoft.MT.Web.Service.V2")>
<Serializable()>
Friend Class TranslateOptions : Implements IExtensibleDataObject, INotifyPropertyChanged

	''' <summary>
	''' Excluded from binary serialization; it only holds unknown elements that the data contract
	''' serializer stores and reads back through ExtensionData.
	''' </summary>
	<NonSerialized()>
	Private extensionDataField As ExtensionDataObject

	Public Property ExtensionData() As ExtensionDataObject Implements IExtensibleDataObject.ExtensionData
		Get
			Return Me.extensionDataField
		End Get
		Set(value As ExtensionDataObject)
			Me.extensionDataField = value
		End Set
	End Property

	''' <summary>
	''' OptionalField lets binary deserialization of a stream that lacks this field succeed, leaving
	''' Nothing or False.
	''' </summary>
	<OptionalField()>
	Private CategoryField As String
	<OptionalField()>
	Private ContentTypeField As String
	<OptionalField()>
	Private GenderFromField As String
	<OptionalField()>
	Private GenderToField As String
	<OptionalField()>
	Private IncludeMultipleMTAlternativesField As Boolean
	<OptionalField()>
	Private ProfanityActionField As String
	<OptionalField()>
	Private ReservedFlagsField As String
	<OptionalField()>
	Private StateField As String
	<OptionalField()>
	Private UriField As String
	<OptionalField()>
	Private UserField As String

	''' <summary>
	''' With EmitDefaultValue off, a Nothing value writes no element at all, so an unset option is
	''' left out of the request rather than sent empty.
	''' </summary>
	<DataMember(EmitDefaultValue:=False)>
	Friend Property Category() As String
		Get
			Return Me.CategoryField
		End Get
		Set(value As String)
			' The test is by reference. Assigning Nothing over Nothing raises nothing, but an
			' equal string held in a different instance counts as a change and raises the event
			' again.
			If (Not Object.ReferenceEquals(Me.CategoryField, value)) Then
				Me.CategoryField = value
				Me.RaisePropertyChanged("Category")
			End If
		End Set
	End Property

	<DataMember(EmitDefaultValue:=False)>
	Friend Property ContentType() As String
		Get
			Return Me.ContentTypeField
		End Get
		Set(value As String)
			If (Not Object.ReferenceEquals(Me.ContentTypeField, value)) Then
				Me.ContentTypeField = value
				Me.RaisePropertyChanged("ContentType")
			End If
		End Set
	End Property

	<DataMember(EmitDefaultValue:=False)>
	Friend Property GenderFrom() As String
		Get
			Return Me.GenderFromField
		End Get
		Set(value As String)
			If (Not Object.ReferenceEquals(Me.GenderFromField, value)) Then
				Me.GenderFromField = value
				Me.RaisePropertyChanged("GenderFrom")
			End If
		End Set
	End Property

	<DataMember(EmitDefaultValue:=False)>
	Friend Property GenderTo() As String
		Get
			Return Me.GenderToField
		End Get
		Set(value As String)
			If (Not Object.ReferenceEquals(Me.GenderToField, value)) Then
				Me.GenderToField = value
				Me.RaisePropertyChanged("GenderTo")
			End If
		End Set
	End Property

	<DataMember(EmitDefaultValue:=False)>
	Friend Property IncludeMultipleMTAlternatives() As Boolean
		Get
			Return Me.IncludeMultipleMTAlternativesField
		End Get
		Set(value As Boolean)
			' Booleans compare by value. False is the default and is not emitted, so a False set
			' on purpose and a flag that was never set look the same on the wire.
			If (Not Me.IncludeMultipleMTAlternativesField.Equals(value)) Then
				Me.IncludeMultipleMTAlternativesField = value
				Me.RaisePropertyChanged("IncludeMultipleMTAlternatives")
			End If
		End Set
	End Property

	<DataMember(EmitDefaultValue:=False)>
	Friend Property ProfanityAction() As String
		Get
			Return Me.ProfanityActionField
		End Get
		Set(value As String)
			If (Not Object.ReferenceEquals(Me.ProfanityActionField, value)) Then
				Me.ProfanityActionField = value
				Me.RaisePropertyChanged("ProfanityAction")
			End If
		End Set
	End Property

	<DataMember(EmitDefaultValue:=False)>
	Friend Property ReservedFlags() As String
		Get
			Return Me.ReservedFlagsField
		End Get
		Set(value As String)
			If (Not Object.ReferenceEquals(Me.ReservedFlagsField, value)) Then
				Me.ReservedFlagsField = value
				Me.RaisePropertyChanged("ReservedFlags")
			End If
		End Set
	End Property

	<DataMember(EmitDefaultValue:=False)>
	Friend Property State() As String
		Get
			Return Me.StateField
		End Get
		Set(value As String)
			If (Not Object.ReferenceEquals(Me.StateField, value)) Then
				Me.StateField = value
				Me.RaisePropertyChanged("State")
			End If
		End Set
	End Property

	<DataMember(EmitDefaultValue:=False)>
	Friend Property Uri() As String
		Get
			Return Me.UriField
		End Get
		Set(value As String)
			If (Not Object.ReferenceEquals(Me.UriField, value)) Then
				Me.UriField = value
				Me.RaisePropertyChanged("Uri")
			End If
		End Set
	End Property

	<DataMember(EmitDefaultValue:=False)>
	Friend Property User() As String
		Get
			Return Me.UserField
		End Get
		Set(value As String)
			If (Not Object.ReferenceEquals(Me.UserField, value)) Then
				Me.UserField = value
				Me.RaisePropertyChanged("User")
			End If
		End Set
	End Property

	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

	''' <summary>
	''' Raises synchronously on the setter's thread with the member name; with no subscribers
	''' RaiseEvent does nothing.
	''' </summary>
	Protected Sub RaisePropertyChanged(propertyName As String)
		RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
	End Sub

End Class

End Namespace
