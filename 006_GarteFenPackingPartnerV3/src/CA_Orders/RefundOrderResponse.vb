' Holds the reply to a refund as XML-serializable data: the order's client identifier and numeric
' ID, the refund items it covers, and a message code with its text. The element order on output is
' ClientOrderIdentifier, OrderID, RefundItems, MessageCode and then Message. This differs from the
' result envelope, which puts its message fields first. APIResultOfRefundOrderResponse holds one
' instance as ResultData. Each setter stores its value and then raises PropertyChanged with the
' property's name.
Imports System.CodeDom.Compiler
Imports System.Xml.Serialization

Namespace CA_Orders
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>  _
Public Class RefundOrderResponse
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private clientOrderIdentifierField As String
    
    ''' <summary>
    ''' An Integer, so a reply without this element leaves it at 0.
    ''' </summary>
    Private orderIDField As Integer
    
    ''' <summary>
    ''' Nothing until set; the array reference is kept as assigned, not copied.
    ''' </summary>
    Private refundItemsField() As RefundItem
    
    ''' <summary>
    ''' A separate code from the envelope's MessageCode; both exist and can differ.
    ''' </summary>
    Private messageCodeField As Integer
    
    Private messageField As String
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
    Public Property ClientOrderIdentifier() As String
        Get
            Return Me.clientOrderIdentifierField
        End Get
        Set
            Me.clientOrderIdentifierField = Value
            Me.RaisePropertyChanged("ClientOrderIdentifier")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
    Public Property OrderID() As Integer
        Get
            Return Me.orderIDField
        End Get
        Set
            Me.orderIDField = Value
            Me.RaisePropertyChanged("OrderID")
        End Set
    End Property
    
    ''' <summary>
    ''' XmlArray at order 2 places the items between OrderID and MessageCode, so moving this Order
    ''' value reshuffles the written XML.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayAttribute(Order:=2)>  _
    Public Property RefundItems() As RefundItem()
        Get
            Return Me.refundItemsField
        End Get
        Set
            Me.refundItemsField = Value
            ' Only a new array triggers this; editing items inside the current array does not.
            Me.RaisePropertyChanged("RefundItems")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
    Public Property MessageCode() As Integer
        Get
            Return Me.messageCodeField
        End Get
        Set
            Me.messageCodeField = Value
            Me.RaisePropertyChanged("MessageCode")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
    Public Property Message() As String
        Get
            Return Me.messageField
        End Get
        Set
            ' Stores the text as given; an empty string and Nothing remain distinct.
            Me.messageField = Value
            Me.RaisePropertyChanged("Message")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Sends the given name without validation against the class's properties.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

End Namespace
