' Shipping contact for updates. It inherits ContactComplete directly rather than ShippingInfo, and
' appends an email address, shipping instructions and two optional dates after the fifteen
' inherited address and contact elements. Each setter notifies through the inherited
' RaisePropertyChanged.
Namespace CA_Orders
<System.SerializableAttribute()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")>
<System.Diagnostics.DebuggerStepThroughAttribute()>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>
Public Class ShippingInfoUpdateSubmit
    Inherits ContactComplete

    Private emailAddressField As String

    Private shippingInstructionsField As String

    Private estimatedShipDateField As System.Nullable(Of Date)

    Private deliveryDateField As System.Nullable(Of Date)

    ''' <summary>
    ''' This EmailAddress is a separate member from the one on BillingInfoUpdateSubmit. The two
    ''' classes share ContactComplete but not this field.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property EmailAddress() As String
        Get
            Return Me.emailAddressField
        End Get
        Set(Value As String)
            Me.emailAddressField = Value
            Me.RaisePropertyChanged("EmailAddress")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
    Public Property ShippingInstructions() As String
        Get
            Return Me.shippingInstructionsField
        End Get
        Set(Value As String)
            Me.shippingInstructionsField = Value
            Me.RaisePropertyChanged("ShippingInstructions")
        End Set
    End Property

    ''' <summary>
    ''' The dates are nullable with IsNullable True, so an unknown date is written as an empty
    ''' xsi:nil element and reads back as Nothing rather than as the default Date value.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=2)>
    Public Property EstimatedShipDate() As System.Nullable(Of Date)
        Get
            Return Me.estimatedShipDateField
        End Get
        Set(Value As Global.System.Nullable(Of Date))
            Me.estimatedShipDateField = Value
            Me.RaisePropertyChanged("EstimatedShipDate")
        End Set
    End Property

    ''' <summary>
    ''' Nothing checks DeliveryDate against EstimatedShipDate, and either date can be set without
    ''' the other.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=3)>
    Public Property DeliveryDate() As System.Nullable(Of Date)
        Get
            Return Me.deliveryDateField
        End Get
        Set(Value As Global.System.Nullable(Of Date))
            Me.deliveryDateField = Value
            Me.RaisePropertyChanged("DeliveryDate")
        End Set
    End Property
End Class
End Namespace
