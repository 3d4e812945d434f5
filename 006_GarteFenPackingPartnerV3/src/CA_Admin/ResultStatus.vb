Namespace CA_Admin
''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>
Public Enum ResultStatus
    '''<remarks/>
    Success

    '''<remarks/>
    Failure
End Enum
End Namespace
