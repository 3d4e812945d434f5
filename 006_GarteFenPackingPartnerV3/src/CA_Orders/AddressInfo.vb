' Holds a postal address as a bindable XML data contract. It has seven string fields, and each
' property setter stores its value and then raises PropertyChanged with the property's own name.
' The Order values fix the sequence in which the serializer writes the elements, and subclasses
' write their own elements after these seven. The protected RaisePropertyChanged is the single
' notification path, and the derived contact, billing and shipping types call it from their own
' setters.
Imports System.ComponentModel

Imports System.Xml.Serialization

Namespace CA_Orders
''' <summary>
''' The XmlInclude list lets the serializer write and read these derived types through a member
''' declared as AddressInfo, tagging each with xsi:type. A new subclass has to be added here before
''' it can travel through such a member.
''' </summary>
<System.SerializableAttribute()>
<System.Xml.Serialization.XmlIncludeAttribute(GetType(ContactComplete))>
<System.Xml.Serialization.XmlIncludeAttribute(GetType(ShippingInfo))>
<System.Xml.Serialization.XmlIncludeAttribute(GetType(ShippingInfoResponse))>
<System.Xml.Serialization.XmlIncludeAttribute(GetType(ShippingInfoSubmit))>
<System.Xml.Serialization.XmlIncludeAttribute(GetType(ShippingInfoUpdateSubmit))>
<System.Xml.Serialization.XmlIncludeAttribute(GetType(BillingInfo))>
<System.Xml.Serialization.XmlIncludeAttribute(GetType(BillingInfoUpdateSubmit))>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")>
<System.Diagnostics.DebuggerStepThroughAttribute()>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>
Public Class AddressInfo
    Implements System.ComponentModel.INotifyPropertyChanged

    Private addressLine1Field As String

    Private addressLine2Field As String

    Private cityField As String

    Private regionField As String

    Private regionDescriptionField As String

    Private postalCodeField As String

    Private countryCodeField As String

    ''' <summary>
    ''' Order 0 to 6 give the element sequence AddressLine1, AddressLine2, City, Region,
    ''' RegionDescription, PostalCode, CountryCode. A Nothing value leaves its element out of the
    ''' XML.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property AddressLine1() As String
        Get
            Return Me.addressLine1Field
        End Get
        Set(Value As String)
            Me.addressLine1Field = Value
            ' The setter raises the event on every assignment, even when the new value equals the
            ' old one.
            Me.RaisePropertyChanged("AddressLine1")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
    Public Property AddressLine2() As String
        Get
            Return Me.addressLine2Field
        End Get
        Set(Value As String)
            Me.addressLine2Field = Value
            Me.RaisePropertyChanged("AddressLine2")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
    Public Property City() As String
        Get
            Return Me.cityField
        End Get
        Set(Value As String)
            Me.cityField = Value
            Me.RaisePropertyChanged("City")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
    Public Property Region() As String
        Get
            Return Me.regionField
        End Get
        Set(Value As String)
            Me.regionField = Value
            Me.RaisePropertyChanged("Region")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
    Public Property RegionDescription() As String
        Get
            Return Me.regionDescriptionField
        End Get
        Set(Value As String)
            Me.regionDescriptionField = Value
            Me.RaisePropertyChanged("RegionDescription")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
    Public Property PostalCode() As String
        Get
            Return Me.postalCodeField
        End Get
        Set(Value As String)
            Me.postalCodeField = Value
            Me.RaisePropertyChanged("PostalCode")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=6)>
    Public Property CountryCode() As String
        Get
            Return Me.countryCodeField
        End Get
        Set(Value As String)
            Me.countryCodeField = Value
            Me.RaisePropertyChanged("CountryCode")
        End Set
    End Property

    Public Event PropertyChanged As PropertyChangedEventHandler _
        Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The name passed must match a property name exactly, because binding clients use it to choose
    ''' which value to re-read. With no handlers attached, RaiseEvent does nothing.
    ''' </summary>
    Protected Sub RaisePropertyChanged(propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
End Class
End Namespace
