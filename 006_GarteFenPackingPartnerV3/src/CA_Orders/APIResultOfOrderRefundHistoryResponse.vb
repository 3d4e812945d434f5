' Wraps the reply to a refund-history request: a status, a numeric message code, two strings, and
' a single OrderRefundHistoryResponse as payload, all mapped to XML by XmlSerializer. Properties
' serialize as child elements in their Order sequence, and each setter raises PropertyChanged
' after storing, so bound UI can track every assignment.
Namespace CA_Orders
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>
Public Class APIResultOfOrderRefundHistoryResponse
    Implements System.ComponentModel.INotifyPropertyChanged

    Private statusField As ResultStatus

    ''' <summary>
    ''' Defaults to 0 and is always written, because an Integer cannot be absent.
    ''' </summary>
    Private messageCodeField As Integer

    Private messageField As String

    Private dataField As String

    ''' <summary>
    ''' Nothing until set. The payload is held by reference, so changes made inside it raise that
    ''' object's own events, not this envelope's.
    ''' </summary>
    Private resultDataField As OrderRefundHistoryResponse

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property Status() As ResultStatus
        Get
            Return Me.statusField
        End Get
        Set(value As ResultStatus)
            Me.statusField = value
            Me.RaisePropertyChanged("Status")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
    Public Property MessageCode() As Integer
        Get
            Return Me.messageCodeField
        End Get
        Set(value As Integer)
            Me.messageCodeField = value
            Me.RaisePropertyChanged("MessageCode")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
    Public Property Message() As String
        Get
            Return Me.messageField
        End Get
        Set(value As String)
            Me.messageField = value
            Me.RaisePropertyChanged("Message")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
    Public Property Data() As String
        Get
            Return Me.dataField
        End Get
        Set(value As String)
            Me.dataField = value
            Me.RaisePropertyChanged("Data")
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
    Public Property ResultData() As OrderRefundHistoryResponse
        Get
            Return Me.resultDataField
        End Get
        Set(value As OrderRefundHistoryResponse)
            ' Being a plain XmlElement rather than an array, the payload appears as one ResultData
            ' element whose children come from OrderRefundHistoryResponse; when it is Nothing, the
            ' element is left out of the output.
            Me.resultDataField = value
            Me.RaisePropertyChanged("ResultData")
        End Set
    End Property


    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' The local copy of the event delegate means the Nothing test and the invoke see the same
        ' handler list, even if a subscriber detaches in between.
        Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChangedHandler) Is Nothing) Then
            propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
End Namespace
