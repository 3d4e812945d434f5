' Reports the export-status outcome for one order: which order (numeric ID and client identifier)
' and whether the change succeeded. The export-status envelope holds these entries in its
' ResultData array. Each setter stores the value and then raises PropertyChanged named after the
' property.
Imports System.CodeDom.Compiler
Imports System.Xml.Serialization

Namespace CA_Orders
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
Public Class SetExportStatusResponse
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Nullable so an entry can lack a numeric ID; an entry might be identified only by its client
    ''' identifier.
    ''' </summary>
    Private orderIDField As System.Nullable(Of Integer)
    
    Private clientOrderIdentifierField As String
    
    ''' <summary>
    ''' Defaults to False, so an entry whose Success element is missing counts as not successful.
    ''' </summary>
    Private successField As Boolean
    
    ''' <summary>
    ''' IsNullable pairs with the Nullable type: Nothing is written as an explicit nil element, and
    ''' a nil element reads back as Nothing rather than 0.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=0)>  _
    Public Property OrderID() As System.Nullable(Of Integer)
        Get
            Return Me.orderIDField
        End Get
        Set
            Me.orderIDField = Value
            Me.RaisePropertyChanged("OrderID")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
    Public Property ClientOrderIdentifier() As String
        Get
            Return Me.clientOrderIdentifierField
        End Get
        Set
            Me.clientOrderIdentifierField = Value
            Me.RaisePropertyChanged("ClientOrderIdentifier")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
    Public Property Success() As Boolean
        Get
            Return Me.successField
        End Get
        Set
            ' Assigning the same value again still raises PropertyChanged; there is no equality
            ' check.
            Me.successField = Value
            Me.RaisePropertyChanged("Success")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' The name is passed through unchecked, so it must match the property for listeners to react.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

End Namespace
