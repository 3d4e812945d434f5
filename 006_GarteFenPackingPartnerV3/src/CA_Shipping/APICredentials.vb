' Declares the credentials type for a second group of service proxies, with the same XML shape,
' namespace and element order as CA_Admin.APICredentials. The two are still separate .NET types,
' so an instance of one cannot be passed where the other is expected, even though they serialize
' alike. Each setter stores its value and then raises PropertyChanged for that property.
Option Strict On
Option Explicit On


Namespace CA_Shipping
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
    Public Class APICredentials
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Written first, as element Order 0.
        ''' </summary>
        Private developerKeyField As String
        
        Private passwordField As String
        
        ''' <summary>
        ''' Holds any unmapped attributes that arrive on the credentials element so they can be
        ''' written back out.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property DeveloperKey() As String
            Get
                Return Me.developerKeyField
            End Get
            Set
                Me.developerKeyField = value
                ' Raises the change even when the same key is assigned again.
                Me.RaisePropertyChanged("DeveloperKey")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
                Me.RaisePropertyChanged("Password")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                Me.anyAttrField = value
                Me.RaisePropertyChanged("AnyAttr")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copies the handler list into a local so a concurrent unsubscribe cannot leave it
            ' Nothing between the check and the call.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
