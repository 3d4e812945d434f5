' Stand-in for CefSharp's DevTools protocol client (namespaces CefSharp.DevTools, .DOM, .Runtime):
' each method goes to the browser's Renderer as "Domain.method" followed by its parameters as JSON,
' since there is no page here to carry it out. Runtime.evaluate gives the page's answer to the
' expression as a remote object with a new object id.

Imports System.Threading
Imports System.Web.Script.Serialization
Imports CefSharp.WinForms

Namespace DevTools

    Public Class DevToolsMethodResponse
        Public Property Success As Boolean
    End Class

    ''' <summary>Sends DevTools methods to one browser.</summary>
    Public Class DevToolsClient

        Private ReadOnly Owner As ChromiumWebBrowser

        Friend Sub New(Owner As ChromiumWebBrowser)
            Me.Owner = Owner
            DOM = New Global.CefSharp.DevTools.DOM.DOMClient(Me)
            Runtime = New Global.CefSharp.DevTools.Runtime.RuntimeClient(Me)
        End Sub

        Public ReadOnly Property DOM As Global.CefSharp.DevTools.DOM.DOMClient
        Public ReadOnly Property Runtime As Global.CefSharp.DevTools.Runtime.RuntimeClient

        Public Function ExecuteDevToolsMethodAsync(Method As String, Optional Parameters As IDictionary(Of String, Object) = Nothing) As Task(Of DevToolsMethodResponse)
            Dim Text = $"{Method} {New JavaScriptSerializer().Serialize(If(Parameters, New Dictionary(Of String, Object)))}"
            Return Owner.EvaluateScriptAsync(Text).ContinueWith(
                Function(T) New DevToolsMethodResponse With {.Success = T.Result.Success})
        End Function

        Friend Function EvaluateAsync(Expression As String) As Task(Of JavascriptResponse)
            Return Owner.EvaluateScriptAsync(Expression)
        End Function
    End Class

End Namespace

Namespace DevTools.DOM

    Public Class DOMClient
        Private ReadOnly Client As DevToolsClient

        Friend Sub New(Client As DevToolsClient)
            Me.Client = Client
        End Sub

        ''' <summary>Sets the files of a file input, found by node id, backend node id or object id.</summary>
        Public Function SetFileInputFilesAsync(Files As IEnumerable(Of String), Optional NodeId As Integer? = Nothing, Optional BackendNodeId As Integer? = Nothing, Optional ObjectId As String = Nothing) As Task(Of DevToolsMethodResponse)
            Dim Parameters As New Dictionary(Of String, Object) From {{"files", Files.ToArray}}
            If NodeId.HasValue Then Parameters("nodeId") = NodeId.Value
            If BackendNodeId.HasValue Then Parameters("backendNodeId") = BackendNodeId.Value
            If ObjectId IsNot Nothing Then Parameters("objectId") = ObjectId
            Return Client.ExecuteDevToolsMethodAsync("DOM.setFileInputFiles", Parameters)
        End Function
    End Class

End Namespace

Namespace DevTools.Runtime

    ''' <summary>A value held by the page, known to DevTools by its object id.</summary>
    Public Class RemoteObject
        Public Property Value As Object
        Public Property ObjectId As String
    End Class

    Public Class EvaluateResponse
        Public Property Result As RemoteObject
    End Class

    Public Class RuntimeClient
        Private ReadOnly Client As DevToolsClient
        Private Shared LastObject As Integer

        Friend Sub New(Client As DevToolsClient)
            Me.Client = Client
        End Sub

        Public Function EvaluateAsync(Expression As String) As Task(Of EvaluateResponse)
            Return Client.EvaluateAsync(Expression).ContinueWith(
                Function(T)
                    Dim Value = T.Result.Result
                    Return New EvaluateResponse With {.Result = New RemoteObject With {
                        .Value = Value,
                        .ObjectId = $"{{""injectedScriptId"":1,""id"":{Interlocked.Increment(LastObject)}}}"}}
                End Function)
        End Function
    End Class

End Namespace
