' Carries the reply envelope of a web-service call whose payload is a list of Boolean values,
' shaped for XmlSerializer to read and write. Each property maps to one child element, written in
' the sequence its Order value fixes. Each setter stores the value and then calls
' RaisePropertyChanged, so bound listeners hear of every assignment, including those the
' serializer makes while filling an instance from a reply.
Namespace CA_Orders
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>
Public Class APIResultOfArrayOfBoolean
    Implements System.ComponentModel.INotifyPropertyChanged

    Private statusField As ResultStatus

    Private messageCodeField As Integer

    Private messageField As String

    Private dataField As String

    ''' <summary>
    ''' The getter hands back this same array, so editing its elements changes the result without
    ''' raising PropertyChanged; only replacing the whole array does.
    ''' </summary>
    Private resultDataField As Boolean()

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
    Public Property ResultData() As Boolean()
        Get
            Return Me.resultDataField
        End Get
        Set(value As Boolean())
            ' Under XmlArray the values sit inside a ResultData wrapper with one boolean child
            ' each; a Nothing array leaves the wrapper out, while an empty one writes it with no
            ' children.
            Me.resultDataField = value
            Me.RaisePropertyChanged("ResultData")
        End Set
    End Property


    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' The event's hidden backing delegate is copied to a local first, so a handler removed
        ' between the test and the call cannot turn the invoke into a call on Nothing; with no
        ' subscribers nothing is raised.
        Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChangedHandler) Is Nothing) Then
            propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
End Namespace
