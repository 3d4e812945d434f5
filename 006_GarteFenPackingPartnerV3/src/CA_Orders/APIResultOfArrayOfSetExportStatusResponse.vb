' Holds the result envelope of an export-status call as XML-serializable data: a status, a numeric
' message code, a message, a free-text data string and an array of per-order
' SetExportStatusResponse entries. The XmlElement and XmlArray Order values fix the element
' sequence 0 to 4 when the object is written, so changing them changes the XML layout. Each setter
' stores its value and then raises PropertyChanged with the property's name, so listeners see
' every assignment, including ones made while a reply is read.
Imports System.CodeDom.Compiler
Imports System.Xml.Serialization

Namespace CA_Orders
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
Public Class APIResultOfArrayOfSetExportStatusResponse
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Backing field for Status; holds the enum's default value until a reply or caller sets it.
    ''' </summary>
    Private statusField As ResultStatus
    
    ''' <summary>
    ''' Integer, so an absent code reads back as 0 and cannot be told apart from a real code of 0.
    ''' </summary>
    Private messageCodeField As Integer
    
    Private messageField As String
    
    Private dataField As String
    
    ''' <summary>
    ''' Remains Nothing until assigned; under XmlArray at order 4 the entries sit inside a single
    ''' ResultData element, one child per SetExportStatusResponse.
    ''' </summary>
    Private resultDataField() As SetExportStatusResponse
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
    Public Property Status() As ResultStatus
        Get
            Return Me.statusField
        End Get
        Set
            Me.statusField = Value
            ' Raised only after the field is stored, so a handler that reads Status sees the new
            ' value.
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
    
    <System.Xml.Serialization.XmlArrayAttribute(Order:=4)>  _
    Public Property ResultData() As SetExportStatusResponse()
        Get
            Return Me.resultDataField
        End Get
        Set
            Me.resultDataField = Value
            Me.RaisePropertyChanged("ResultData")
        End Set
    End Property
    
    ''' <summary>
    ''' With no subscribers, RaiseEvent does nothing, so setters work the same whether or not
    ''' anything is bound.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Sends the name exactly as given; nothing ties the string to a real property, so renaming a
    ''' property means changing the literal in its setter too.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

End Namespace
