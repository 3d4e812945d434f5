Option Strict On
Option Explicit On


Namespace MSTranslate

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ServiceModel.ServiceContractAttribute([Namespace]:="http://api.microsofttranslator.com/V2", ConfigurationName:="MSTranslate.LanguageService")>  _
Friend Interface LanguageService

    '''<remarks/>
    <System.ServiceModel.OperationContractAttribute(Action:="http://api.microsofttranslator.com/V2/LanguageService/Detect", ReplyAction:="http://api.microsofttranslator.com/V2/LanguageService/DetectResponse")>  _
    Function Detect(ByVal appId As String, ByVal text As String) As String

    '''<remarks/>
    <System.ServiceModel.OperationContractAttribute(Action:="http://api.microsofttranslator.com/V2/LanguageService/Translate", ReplyAction:="http://api.microsofttranslator.com/V2/LanguageService/TranslateResponse")>  _
    Function Translate(ByVal appId As String, ByVal text As String, ByVal [from] As String, ByVal [to] As String, ByVal contentType As String, ByVal category As String, ByVal reservedFlags As String) As String
End Interface

'''<remarks/>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
Friend Class LanguageServiceClient
    Inherits System.ServiceModel.ClientBase(Of MSTranslate.LanguageService)
    Implements MSTranslate.LanguageService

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

    Public Function Detect(ByVal appId As String, ByVal text As String) As String Implements MSTranslate.LanguageService.Detect
        Return MyBase.Channel.Detect(appId, text)
    End Function

    Public Function Translate(ByVal appId As String, ByVal text As String, ByVal [from] As String, ByVal [to] As String, ByVal contentType As String, ByVal category As String, ByVal reservedFlags As String) As String Implements MSTranslate.LanguageService.Translate
        Return MyBase.Channel.Translate(appId, text, [from], [to], contentType, category, reservedFlags)
    End Function
End Class
End Namespace
