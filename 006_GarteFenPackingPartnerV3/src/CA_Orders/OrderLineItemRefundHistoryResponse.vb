' Describes the refund details for one order line as returned in a refund history, extending
' RefundItem with invoice, sale-source, status, payment, restock and creation-time values. It
' declares no event of its own. Every setter stores its field and then calls the inherited
' protected RaisePropertyChanged, so subscribers to the base PropertyChanged event hear about
' changes to these properties and to the inherited ones alike.
Namespace CA_Orders
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>
Public Class OrderLineItemRefundHistoryResponse
    Inherits RefundItem


    ''' <summary>
    ''' An Integer, so it is 0 until assigned and always written.
    ''' </summary>
    Private invoiceItemIDField As Integer

    Private itemSaleSourceField As String

    Private refundRequestStatusField As String

    ''' <summary>
    ''' A nested object held by reference; when it is Nothing, its element is left out of the XML.
    ''' </summary>
    Private refundPaymentInfoField As PaymentInfo

    Private restockStatusField As String

    ''' <summary>
    ''' A Date is never absent, so an instance whose date was never set holds Date.MinValue and
    ''' still serializes that value.
    ''' </summary>
    Private refundCreateDateGMTField As Date

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property InvoiceItemID() As Integer
        Get
            Return Me.invoiceItemIDField
        End Get
        Set(value As Integer)
            Me.invoiceItemIDField = value
            ' The name passed must spell the property exactly, since listeners match on this
            ' string; renaming the property without updating it silences the change for them.
            Me.RaisePropertyChanged("InvoiceItemID")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
    Public Property ItemSaleSource() As String
        Get
            Return Me.itemSaleSourceField
        End Get
        Set(value As String)
            Me.itemSaleSourceField = value
            Me.RaisePropertyChanged("ItemSaleSource")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
    Public Property RefundRequestStatus() As String
        Get
            Return Me.refundRequestStatusField
        End Get
        Set(value As String)
            Me.refundRequestStatusField = value
            Me.RaisePropertyChanged("RefundRequestStatus")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
    Public Property RefundPaymentInfo() As PaymentInfo
        Get
            Return Me.refundPaymentInfoField
        End Get
        Set(value As PaymentInfo)
            Me.refundPaymentInfoField = value
            Me.RaisePropertyChanged("RefundPaymentInfo")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
    Public Property RestockStatus() As String
        Get
            Return Me.restockStatusField
        End Get
        Set(value As String)
            Me.restockStatusField = value
            Me.RaisePropertyChanged("RestockStatus")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
    Public Property RefundCreateDateGMT() As Date
        Get
            Return Me.refundCreateDateGMTField
        End Get
        Set(value As Date)
            Me.refundCreateDateGMTField = value
            Me.RaisePropertyChanged("RefundCreateDateGMT")
        End Set
    End Property


End Class
End Namespace
