' Models the refund history of one order: its numeric ID, a client order identifier string, an
' overall refund status string, and the per-line refunds as an array of
' OrderLineItemRefundHistoryResponse. The type sits in a different XML namespace from the reply
' envelope that carries it. Each setter saves the value and raises PropertyChanged so bound views
' stay current.
Namespace CA_Orders
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>
Public Class OrderRefundHistoryResponse
    Implements System.ComponentModel.INotifyPropertyChanged

    Private orderIDField As Integer

    Private clientOrderIdentifierField As String

    Private refundStatusField As String

    ''' <summary>
    ''' Nothing until set. The getter returns this array itself, so replacing an element through it
    ''' raises no event here, though each line item still raises its own.
    ''' </summary>
    Private lineItemRefundsField() As OrderLineItemRefundHistoryResponse

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property OrderID() As Integer
        Get
            Return Me.orderIDField
        End Get
        Set(value As Integer)
            Me.orderIDField = value
            Me.RaisePropertyChanged("OrderID")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
    Public Property ClientOrderIdentifier() As String
        Get
            Return Me.clientOrderIdentifierField
        End Get
        Set(value As String)
            Me.clientOrderIdentifierField = value
            Me.RaisePropertyChanged("ClientOrderIdentifier")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
    Public Property RefundStatus() As String
        Get
            Return Me.refundStatusField
        End Get
        Set(value As String)
            Me.refundStatusField = value
            Me.RaisePropertyChanged("RefundStatus")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlArrayAttribute(Order:=3)>
    Public Property LineItemRefunds() As OrderLineItemRefundHistoryResponse()
        Get
            Return Me.lineItemRefundsField
        End Get
        Set(value As OrderLineItemRefundHistoryResponse())
            ' XmlArray writes a LineItemRefunds wrapper with one child per line item. A Nothing
            ' array omits the wrapper, while an empty one yields an empty wrapper and, on reading,
            ' an empty array.
            Me.lineItemRefundsField = value
            Me.RaisePropertyChanged("LineItemRefunds")
        End Set
    End Property


    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' Holding the delegate in a local keeps the check and the call on the same handler list.
        Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChangedHandler) Is Nothing) Then
            propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
End Namespace
