' Records one shipment's carrier, shipping class and tracking number as three strings, serialized
' in that order. Each setter stores its value and raises PropertyChanged under the property's
' name. The class has no base type and owns its own event and helper.
Imports System.ComponentModel

Imports System.Xml.Serialization

Namespace CA_Orders
<System.SerializableAttribute()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")>
<System.Diagnostics.DebuggerStepThroughAttribute()>
<System.ComponentModel.DesignerCategoryAttribute("code")>
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>
Public Class Shipment
    Implements System.ComponentModel.INotifyPropertyChanged

    Private shippingCarrierField As String

    Private shippingClassField As String

    Private trackingNumberField As String

    ''' <summary>
    ''' All three properties are plain strings with no format check. A Nothing value leaves its
    ''' element out of the XML, while an empty string writes an empty element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property ShippingCarrier() As String
        Get
            Return Me.shippingCarrierField
        End Get
        Set(Value As String)
            Me.shippingCarrierField = Value
            Me.RaisePropertyChanged("ShippingCarrier")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
    Public Property ShippingClass() As String
        Get
            Return Me.shippingClassField
        End Get
        Set(Value As String)
            Me.shippingClassField = Value
            Me.RaisePropertyChanged("ShippingClass")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
    Public Property TrackingNumber() As String
        Get
            Return Me.trackingNumberField
        End Get
        Set(Value As String)
            Me.trackingNumberField = Value
            Me.RaisePropertyChanged("TrackingNumber")
        End Set
    End Property

    Public Event PropertyChanged As PropertyChangedEventHandler _
        Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Every setter calls this helper, even when the value is unchanged. RaiseEvent with no
    ''' subscribers does nothing.
    ''' </summary>
    Protected Sub RaisePropertyChanged(propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
End Class
End Namespace
