' Carries the details of one refund as XML-serializable data: which order (by client identifier
' and numeric ID), the amount, a reason, a seller-side refund ID and a list of RefundItem entries.
' Order values 0 to 5 set the element sequence on output, under the orders data-contract namespace
' given on the type. SubmitOrderRefundRequest wraps an instance as its request body member. Each
' setter stores the value and then raises PropertyChanged with the property's name.
Imports System.CodeDom.Compiler
Imports System.Xml.Serialization

Namespace CA_Orders
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>  _
Public Class RefundOrderRequest
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Nothing by default; stored and sent as given, with no format check.
    ''' </summary>
    Private clientOrderIdentifierField As String
    
    ''' <summary>
    ''' An Integer, so leaving it unset sends 0 rather than omitting the element.
    ''' </summary>
    Private orderIDField As Integer
    
    ''' <summary>
    ''' A Decimal keeps currency amounts exact; for example 19.99 is stored as exactly 19.99, with
    ''' no binary rounding. The setter accepts any value, including zero or negative ones.
    ''' </summary>
    Private amountField As Decimal
    
    ''' <summary>
    ''' Free text sent as given; no value list is enforced here.
    ''' </summary>
    Private adjustmentReasonField As String
    
    Private sellerRefundIDField As String
    
    ''' <summary>
    ''' Nothing by default; the array reference is kept, not copied, so later changes to the
    ''' caller's array show up in this request.
    ''' </summary>
    Private refundItemsField() As RefundItem
    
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
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
    Public Property Amount() As Decimal
        Get
            Return Me.amountField
        End Get
        Set
            Me.amountField = Value
            Me.RaisePropertyChanged("Amount")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
    Public Property AdjustmentReason() As String
        Get
            Return Me.adjustmentReasonField
        End Get
        Set
            Me.adjustmentReasonField = Value
            Me.RaisePropertyChanged("AdjustmentReason")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
    Public Property SellerRefundID() As String
        Get
            Return Me.sellerRefundIDField
        End Get
        Set
            Me.sellerRefundIDField = Value
            Me.RaisePropertyChanged("SellerRefundID")
        End Set
    End Property
    
    ''' <summary>
    ''' XmlArray at order 5 puts all items under one RefundItems element, placed last.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayAttribute(Order:=5)>  _
    Public Property RefundItems() As RefundItem()
        Get
            Return Me.refundItemsField
        End Get
        Set
            Me.refundItemsField = Value
            ' Raised only when the array itself is replaced; changing an element inside the array
            ' raises nothing.
            Me.RaisePropertyChanged("RefundItems")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Notifies by name only; the string must match the property for bindings to react.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

End Namespace
