' Extends the address with a person's name, company and phone details, each a string property that
' stores its value and raises PropertyChanged through the inherited AddressInfo helper. XML
' serialization writes base members first, so the full element order is the seven address elements
' followed by these eight, CompanyName through PhoneNumberEvening. The types named in XmlInclude
' can be carried through a member declared as ContactComplete and are tagged with xsi:type when
' written.
Namespace CA_Orders
<System.SerializableAttribute()>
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
Public Class ContactComplete
    Inherits AddressInfo

    Private companyNameField As String

    Private jobTitleField As String

    Private titleField As String

    Private firstNameField As String

    Private lastNameField As String

    Private suffixField As String

    Private phoneNumberDayField As String

    Private phoneNumberEveningField As String

    ''' <summary>
    ''' Order restarts at 0 in each class and ranks elements only within ContactComplete.
    ''' CompanyName is therefore written as the eighth element overall, right after CountryCode.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property CompanyName() As String
        Get
            Return Me.companyNameField
        End Get
        Set(Value As String)
            Me.companyNameField = Value
            Me.RaisePropertyChanged("CompanyName")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
    Public Property JobTitle() As String
        Get
            Return Me.jobTitleField
        End Get
        Set(Value As String)
            Me.jobTitleField = Value
            Me.RaisePropertyChanged("JobTitle")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
    Public Property Title() As String
        Get
            Return Me.titleField
        End Get
        Set(Value As String)
            Me.titleField = Value
            Me.RaisePropertyChanged("Title")
        End Set
    End Property

    ''' <summary>
    ''' FirstName and LastName are stored separately; nothing here joins them into one name or
    ''' requires either to be set.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
    Public Property FirstName() As String
        Get
            Return Me.firstNameField
        End Get
        Set(Value As String)
            Me.firstNameField = Value
            Me.RaisePropertyChanged("FirstName")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
    Public Property LastName() As String
        Get
            Return Me.lastNameField
        End Get
        Set(Value As String)
            Me.lastNameField = Value
            Me.RaisePropertyChanged("LastName")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
    Public Property Suffix() As String
        Get
            Return Me.suffixField
        End Get
        Set(Value As String)
            Me.suffixField = Value
            Me.RaisePropertyChanged("Suffix")
        End Set
    End Property

    ''' <summary>
    ''' The two phone numbers are plain strings, so any format is accepted. An unset number is left
    ''' out of the XML rather than written empty.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=6)>
    Public Property PhoneNumberDay() As String
        Get
            Return Me.phoneNumberDayField
        End Get
        Set(Value As String)
            Me.phoneNumberDayField = Value
            Me.RaisePropertyChanged("PhoneNumberDay")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=7)>
    Public Property PhoneNumberEvening() As String
        Get
            Return Me.phoneNumberEveningField
        End Get
        Set(Value As String)
            Me.phoneNumberEveningField = Value
            Me.RaisePropertyChanged("PhoneNumberEvening")
        End Set
    End Property
End Class
End Namespace
