Imports System.Xml.Serialization

Namespace CA_Orders

    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(OrderLineItemInvoice)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(OrderLineItemPromo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(OrderLineItemItemPromo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(OrderLineItemItem)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(OrderLineItemItemResponse))>  _
    Public MustInherit Class OrderLineItemBase
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private lineItemTypeField As String

        Private unitPriceField As Decimal

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property LineItemType() As String
            Get
                Return Me.lineItemTypeField
            End Get
            Set
                Me.lineItemTypeField = value
                Me.RaisePropertyChanged("LineItemType")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property UnitPrice() As Decimal
            Get
                Return Me.unitPriceField
            End Get
            Set
                Me.unitPriceField = value
                Me.RaisePropertyChanged("UnitPrice")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>  _
    Public Class OrderLineItemInvoice
        Inherits OrderLineItemBase
    End Class

    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>  _
    Public Class OrderLineItemItemResponse
        Inherits OrderLineItemItem

        Private unitWeightField As ItemWeight

        Private warehouseLocationField As String

        Private userNameField As String

        Private distributionCenterCodeField As String

        Private isExternallyFulfilledField As Boolean

        Private itemSaleSourceTransactionIDField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property UnitWeight() As ItemWeight
            Get
                Return Me.unitWeightField
            End Get
            Set
                Me.unitWeightField = value
                Me.RaisePropertyChanged("UnitWeight")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property WarehouseLocation() As String
            Get
                Return Me.warehouseLocationField
            End Get
            Set
                Me.warehouseLocationField = value
                Me.RaisePropertyChanged("WarehouseLocation")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property UserName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
                Me.RaisePropertyChanged("UserName")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property DistributionCenterCode() As String
            Get
                Return Me.distributionCenterCodeField
            End Get
            Set
                Me.distributionCenterCodeField = value
                Me.RaisePropertyChanged("DistributionCenterCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property IsExternallyFulfilled() As Boolean
            Get
                Return Me.isExternallyFulfilledField
            End Get
            Set
                Me.isExternallyFulfilledField = value
                Me.RaisePropertyChanged("IsExternallyFulfilled")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property ItemSaleSourceTransactionID() As String
            Get
                Return Me.itemSaleSourceTransactionIDField
            End Get
            Set
                Me.itemSaleSourceTransactionIDField = value
                Me.RaisePropertyChanged("ItemSaleSourceTransactionID")
            End Set
        End Property
    End Class

    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>  _
    Public Class ItemWeight
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private unitOfMeasureField As String

        Private valueField As Double

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property UnitOfMeasure() As String
            Get
                Return Me.unitOfMeasureField
            End Get
            Set
                Me.unitOfMeasureField = value
                Me.RaisePropertyChanged("UnitOfMeasure")
            End Set
        End Property

        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As Double
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
                Me.RaisePropertyChanged("Value")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>  _
    Public Class OrderResponseDetailComplete
        Inherits OrderResponseDetailHigh

        Private customValueListField() As CustomValue

        Private buyerIpAddressField As String

        Private transactionNotesField As String

        <System.Xml.Serialization.XmlArrayAttribute(Order:=0)>  _
        Public Property CustomValueList() As CustomValue()
            Get
                Return Me.customValueListField
            End Get
            Set
                Me.customValueListField = value
                Me.RaisePropertyChanged("CustomValueList")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property BuyerIpAddress() As String
            Get
                Return Me.buyerIpAddressField
            End Get
            Set
                Me.buyerIpAddressField = value
                Me.RaisePropertyChanged("BuyerIpAddress")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property TransactionNotes() As String
            Get
                Return Me.transactionNotesField
            End Get
            Set
                Me.transactionNotesField = value
                Me.RaisePropertyChanged("TransactionNotes")
            End Set
        End Property
    End Class

    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>  _
    Public Class CustomValue
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private idField As Integer

        Private valueField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ID() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("ID")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
                Me.RaisePropertyChanged("Value")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class APIResultOfArrayOfOrderResponseItem
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private statusField As ResultStatus

        Private messageCodeField As Integer

        Private messageField As String

        Private dataField As String

        Private resultDataField() As OrderResponseItem

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Status() As ResultStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                Me.RaisePropertyChanged("Status")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property MessageCode() As Integer
            Get
                Return Me.messageCodeField
            End Get
            Set
                Me.messageCodeField = value
                Me.RaisePropertyChanged("MessageCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
                Me.RaisePropertyChanged("Message")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Data() As String
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
                Me.RaisePropertyChanged("Data")
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayAttribute(Order:=4)>  _
        Public Property ResultData() As OrderResponseItem()
            Get
                Return Me.resultDataField
            End Get
            Set
                Me.resultDataField = value
                Me.RaisePropertyChanged("ResultData")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/datacontracts/orders")>  _
    Public Class OrderCriteria
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private orderCreationFilterBeginTimeGMTField As System.Nullable(Of Date)

        Private orderCreationFilterEndTimeGMTField As System.Nullable(Of Date)

        Private statusUpdateFilterBeginTimeGMTField As System.Nullable(Of Date)

        Private statusUpdateFilterEndTimeGMTField As System.Nullable(Of Date)

        Private joinDateFiltersWithOrField As System.Nullable(Of Boolean)

        Private detailLevelField As String

        Private exportStateField As String

        Private orderIDListField() As Integer

        Private clientOrderIdentifierListField() As String

        Private orderStateFilterField As String

        Private paymentStatusFilterField As String

        Private checkoutStatusFilterField As String

        Private shippingStatusFilterField As String

        Private refundStatusFilterField As String

        Private distributionCenterCodeField As String

        Private fulfillmentTypeFilterField As String

        Private pageNumberFilterField As System.Nullable(Of Integer)

        Private pageSizeField As System.Nullable(Of Integer)

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=0)>  _
        Public Property OrderCreationFilterBeginTimeGMT() As System.Nullable(Of Date)
            Get
                Return Me.orderCreationFilterBeginTimeGMTField
            End Get
            Set
                Me.orderCreationFilterBeginTimeGMTField = value
                Me.RaisePropertyChanged("OrderCreationFilterBeginTimeGMT")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=1)>  _
        Public Property OrderCreationFilterEndTimeGMT() As System.Nullable(Of Date)
            Get
                Return Me.orderCreationFilterEndTimeGMTField
            End Get
            Set
                Me.orderCreationFilterEndTimeGMTField = value
                Me.RaisePropertyChanged("OrderCreationFilterEndTimeGMT")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=2)>  _
        Public Property StatusUpdateFilterBeginTimeGMT() As System.Nullable(Of Date)
            Get
                Return Me.statusUpdateFilterBeginTimeGMTField
            End Get
            Set
                Me.statusUpdateFilterBeginTimeGMTField = value
                Me.RaisePropertyChanged("StatusUpdateFilterBeginTimeGMT")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=3)>  _
        Public Property StatusUpdateFilterEndTimeGMT() As System.Nullable(Of Date)
            Get
                Return Me.statusUpdateFilterEndTimeGMTField
            End Get
            Set
                Me.statusUpdateFilterEndTimeGMTField = value
                Me.RaisePropertyChanged("StatusUpdateFilterEndTimeGMT")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=4)>  _
        Public Property JoinDateFiltersWithOr() As System.Nullable(Of Boolean)
            Get
                Return Me.joinDateFiltersWithOrField
            End Get
            Set
                Me.joinDateFiltersWithOrField = value
                Me.RaisePropertyChanged("JoinDateFiltersWithOr")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property DetailLevel() As String
            Get
                Return Me.detailLevelField
            End Get
            Set
                Me.detailLevelField = value
                Me.RaisePropertyChanged("DetailLevel")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property ExportState() As String
            Get
                Return Me.exportStateField
            End Get
            Set
                Me.exportStateField = value
                Me.RaisePropertyChanged("ExportState")
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayAttribute(Order:=7)>  _
        Public Property OrderIDList() As Integer()
            Get
                Return Me.orderIDListField
            End Get
            Set
                Me.orderIDListField = value
                Me.RaisePropertyChanged("OrderIDList")
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayAttribute(Order:=8)>  _
        Public Property ClientOrderIdentifierList() As String()
            Get
                Return Me.clientOrderIdentifierListField
            End Get
            Set
                Me.clientOrderIdentifierListField = value
                Me.RaisePropertyChanged("ClientOrderIdentifierList")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property OrderStateFilter() As String
            Get
                Return Me.orderStateFilterField
            End Get
            Set
                Me.orderStateFilterField = value
                Me.RaisePropertyChanged("OrderStateFilter")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property PaymentStatusFilter() As String
            Get
                Return Me.paymentStatusFilterField
            End Get
            Set
                Me.paymentStatusFilterField = value
                Me.RaisePropertyChanged("PaymentStatusFilter")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property CheckoutStatusFilter() As String
            Get
                Return Me.checkoutStatusFilterField
            End Get
            Set
                Me.checkoutStatusFilterField = value
                Me.RaisePropertyChanged("CheckoutStatusFilter")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property ShippingStatusFilter() As String
            Get
                Return Me.shippingStatusFilterField
            End Get
            Set
                Me.shippingStatusFilterField = value
                Me.RaisePropertyChanged("ShippingStatusFilter")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property RefundStatusFilter() As String
            Get
                Return Me.refundStatusFilterField
            End Get
            Set
                Me.refundStatusFilterField = value
                Me.RaisePropertyChanged("RefundStatusFilter")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>  _
        Public Property DistributionCenterCode() As String
            Get
                Return Me.distributionCenterCodeField
            End Get
            Set
                Me.distributionCenterCodeField = value
                Me.RaisePropertyChanged("DistributionCenterCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=15)>  _
        Public Property FulfillmentTypeFilter() As String
            Get
                Return Me.fulfillmentTypeFilterField
            End Get
            Set
                Me.fulfillmentTypeFilterField = value
                Me.RaisePropertyChanged("FulfillmentTypeFilter")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=16)>  _
        Public Property PageNumberFilter() As System.Nullable(Of Integer)
            Get
                Return Me.pageNumberFilterField
            End Get
            Set
                Me.pageNumberFilterField = value
                Me.RaisePropertyChanged("PageNumberFilter")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=17)>  _
        Public Property PageSize() As System.Nullable(Of Integer)
            Get
                Return Me.pageSizeField
            End Get
            Set
                Me.pageSizeField = value
                Me.RaisePropertyChanged("PageSize")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class APIResultOfInt32
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private statusField As ResultStatus

        Private messageCodeField As Integer

        Private messageField As String

        Private dataField As String

        Private resultDataField As Integer

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Status() As ResultStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                Me.RaisePropertyChanged("Status")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property MessageCode() As Integer
            Get
                Return Me.messageCodeField
            End Get
            Set
                Me.messageCodeField = value
                Me.RaisePropertyChanged("MessageCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
                Me.RaisePropertyChanged("Message")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Data() As String
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
                Me.RaisePropertyChanged("Data")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property ResultData() As Integer
            Get
                Return Me.resultDataField
            End Get
            Set
                Me.resultDataField = value
                Me.RaisePropertyChanged("ResultData")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

End Namespace
