Option Strict On
Option Explicit On


Namespace CA_Admin
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", ConfigurationName:="CA_Admin.AdminServiceSoap")>  _
    Friend Interface AdminServiceSoap
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/GetAuthorizationList", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAuthorizationList(ByVal request As GetAuthorizationListRequest) As GetAuthorizationListResponse
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.channeladvisor.com/webservices/RequestAccess", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function RequestAccess(ByVal request As RequestAccessRequest) As RequestAccessResponse
    End Interface
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetAuthorizationListResponse", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Friend Class GetAuthorizationListResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public GetAuthorizationListResult As APIResultOfArrayOfAuthorizationResponse
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal GetAuthorizationListResult As APIResultOfArrayOfAuthorizationResponse)
            MyBase.New
            Me.GetAuthorizationListResult = GetAuthorizationListResult
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RequestAccess", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Friend Class RequestAccessRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")>  _
        Public APICredentials As APICredentials
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=0)>  _
        Public localID As Integer
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal APICredentials As APICredentials, ByVal localID As Integer)
            MyBase.New
            Me.APICredentials = APICredentials
            Me.localID = localID
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RequestAccessResponse", WrapperNamespace:="http://api.channeladvisor.com/webservices/", IsWrapped:=true)>  _
    Friend Class RequestAccessResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.channeladvisor.com/webservices/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public RequestAccessResult As APIResultOfBoolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal RequestAccessResult As APIResultOfBoolean)
            MyBase.New
            Me.RequestAccessResult = RequestAccessResult
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Friend Class AdminServiceSoapClient
        Inherits System.ServiceModel.ClientBase(Of GarteFen.PackingPartnerV3.CA_Admin.AdminServiceSoap)
        Implements GarteFen.PackingPartnerV3.CA_Admin.AdminServiceSoap
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function CA_Admin_AdminServiceSoap_GetAuthorizationList(ByVal request As GarteFen.PackingPartnerV3.CA_Admin.GetAuthorizationListRequest) As GarteFen.PackingPartnerV3.CA_Admin.GetAuthorizationListResponse Implements GarteFen.PackingPartnerV3.CA_Admin.AdminServiceSoap.GetAuthorizationList
            Return MyBase.Channel.GetAuthorizationList(request)
        End Function
        
        Public Function GetAuthorizationList(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Admin.APICredentials, ByVal localID As String) As GarteFen.PackingPartnerV3.CA_Admin.APIResultOfArrayOfAuthorizationResponse
            Dim inValue As GarteFen.PackingPartnerV3.CA_Admin.GetAuthorizationListRequest = New GarteFen.PackingPartnerV3.CA_Admin.GetAuthorizationListRequest()
            inValue.APICredentials = APICredentials
            inValue.localID = localID
            Dim retVal As GarteFen.PackingPartnerV3.CA_Admin.GetAuthorizationListResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Admin.AdminServiceSoap).GetAuthorizationList(inValue)
            Return retVal.GetAuthorizationListResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function CA_Admin_AdminServiceSoap_RequestAccess(ByVal request As GarteFen.PackingPartnerV3.CA_Admin.RequestAccessRequest) As GarteFen.PackingPartnerV3.CA_Admin.RequestAccessResponse Implements GarteFen.PackingPartnerV3.CA_Admin.AdminServiceSoap.RequestAccess
            Return MyBase.Channel.RequestAccess(request)
        End Function
        
        Public Function RequestAccess(ByVal APICredentials As GarteFen.PackingPartnerV3.CA_Admin.APICredentials, ByVal localID As Integer) As GarteFen.PackingPartnerV3.CA_Admin.APIResultOfBoolean
            Dim inValue As GarteFen.PackingPartnerV3.CA_Admin.RequestAccessRequest = New GarteFen.PackingPartnerV3.CA_Admin.RequestAccessRequest()
            inValue.APICredentials = APICredentials
            inValue.localID = localID
            Dim retVal As GarteFen.PackingPartnerV3.CA_Admin.RequestAccessResponse = CType(Me,GarteFen.PackingPartnerV3.CA_Admin.AdminServiceSoap).RequestAccess(inValue)
            Return retVal.RequestAccessResult
        End Function
    End Class
End Namespace
