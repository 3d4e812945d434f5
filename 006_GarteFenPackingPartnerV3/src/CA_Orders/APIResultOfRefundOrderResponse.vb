' Holds the result envelope of a refund call as XML-serializable data: status, message code,
' message, data string and a single RefundOrderResponse. The layout matches the export-status
' envelope except that ResultData is one nested object rather than an array. Order values 0 to 4
' set the element sequence on output. Each setter stores the value and then raises PropertyChanged
' named after the property, so bound listeners see each change.
Imports System.CodeDom.Compiler
Imports System.Xml.Serialization

Namespace CA_Orders
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
Public Class APIResultOfRefundOrderResponse
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private statusField As ResultStatus
    
    ''' <summary>
    ''' Being an Integer, a missing code comes through as 0.
    ''' </summary>
    Private messageCodeField As Integer
    
    Private messageField As String
    
    Private dataField As String
    
    ''' <summary>
    ''' Nothing until a reply or caller assigns it; readers should check for Nothing before using
    ''' the refund details.
    ''' </summary>
    Private resultDataField As RefundOrderResponse
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
    Public Property Status() As ResultStatus
        Get
            Return Me.statusField
        End Get
        Set
            Me.statusField = Value
            Me.RaisePropertyChanged("Status")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
    Public Property MessageCode() As Integer
        Get
            Return Me.messageCodeField
        End Get
        Set
            Me.messageCodeField = Value
            Me.RaisePropertyChanged("MessageCode")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
    Public Property Message() As String
        Get
            Return Me.messageField
        End Get
        Set
            Me.messageField = Value
            Me.RaisePropertyChanged("Message")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
    Public Property Data() As String
        Get
            Return Me.dataField
        End Get
        Set
            Me.dataField = Value
            Me.RaisePropertyChanged("Data")
        End Set
    End Property
    
    ''' <summary>
    ''' XmlElement rather than XmlArray: the nested response is written as one ResultData element
    ''' holding its own ordered children.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
    Public Property ResultData() As RefundOrderResponse
        Get
            Return Me.resultDataField
        End Get
        Set
            Me.resultDataField = Value
            ' The notification carries only the name; listeners must read ResultData again to get
            ' the new object.
            Me.RaisePropertyChanged("ResultData")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' The string is not checked against the class's properties, so a typo in a setter would notify
    ''' under a name no binding uses.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

End Namespace
