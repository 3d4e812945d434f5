' Holds the reply envelope of a web-service call that returns a list of 32-bit integers, laid out
' so XmlSerializer can map it to and from XML. Every property becomes a child element in the
' sequence its Order value sets, and every setter assigns its field and then raises
' PropertyChanged with the property's own name, so bound views follow each change.
Namespace CA_Orders
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>
Public Class APIResultOfArrayOfInt32
    Implements System.ComponentModel.INotifyPropertyChanged

    Private statusField As ResultStatus

    ''' <summary>
    ''' A plain Integer, so it holds 0 until assigned, and the serializer writes it even then.
    ''' </summary>
    Private messageCodeField As Integer

    Private messageField As String

    Private dataField As String

    Private resultDataField As Integer()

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
    <System.Xml.Serialization.XmlArrayAttribute(Order:=4)>
    Public Property ResultData() As Integer()
        Get
            Return Me.resultDataField
        End Get
        Set(value As Integer())
            ' Only assigning a new array raises the event, because the getter returns this same
            ' array and element writes through it go unannounced. Under XmlArray each value
            ' becomes an int child of a ResultData wrapper, and Nothing drops the wrapper
            ' entirely.
            Me.resultDataField = value
            Me.RaisePropertyChanged("ResultData")
        End Set
    End Property


    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' Reading the event's backing field into a local first keeps a handler that unsubscribes
        ' mid-call from turning the invoke into a null call.
        Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChangedHandler) Is Nothing) Then
            propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
End Namespace
