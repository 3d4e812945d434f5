Imports mshtml

''' <summary>
''' Runs one XMLHttpRequest kept in the page's global PP_XR through execScript on the hosted
''' browser's window, and reads each result back through window.name; Create must run before Get or
''' Post, and the open calls make each request synchronous.
''' </summary>
Class XMLHTTPRequest
    Private _Web As WebBrowser

    Public Function [Get](Url As String,Optional Headers As String()=Nothing) As String
        On Error Resume Next
        DomWindow.execScript("PP_XR.open('GET','" & Url & "',false)","JScript")
        SetHeaders(Headers)
        DomWindow.execScript("PP_XR.send()","JScript")
        DomWindow.execScript("name=PP_XR.responseText","JScript")
        Return DomWindow.name
    End Function

    Public Function [Create](Optional Credentials As Boolean=False) As Boolean
        On Error Resume Next
        DomWindow.execScript("PP_XR=new XMLHttpRequest()","JScript")
        If Credentials Then DomWindow.execScript("PP_XR.withCredentials=true","JScript")
        DomWindow.execScript("name=PP_XR","JScript")
        ' True only when the created object converts to the string "[object XMLHttpRequest]",
        ' meaning the page's script engine provides it.
        Return DomWindow.name="[object XMLHttpRequest]"
    End Function
    Private ReadOnly Property DomWindow As HTMLWindow2
        Get
            On Error Resume Next
            Return _Web.Document.Window.DomWindow
        End Get
    End Property

    Friend Sub New(Web As WebBrowser)
        _Web=Web
    End Sub

    Public Function Post(Url As String,Data As String,Optional Headers As String()=Nothing) As String
        On Error Resume Next
        DomWindow.execScript("PP_XR.open('POST','" & Url & "',false)","JScript")
        SetHeaders(Headers)
        DomWindow.execScript("PP_XR.send('" & XMLReqCls.JsText(Data) & "')","JScript")
        DomWindow.execScript("name=PP_XR.responseText","JScript")
        Return DomWindow.name
    End Function

    Private Sub SetHeaders(Headers As String())
        On Error Resume Next
        Dim Bits() As String={}

        For Each Header As String In Headers
            ' The limit of 2 keeps any later colons in the value, so "Host: a:8080" gives the name
            ' Host and the value a:8080.
            Bits=Split(Header,":",2)
            DomWindow.execScript("PP_XR.setRequestHeader('" & Bits(0).Trim & "','" & Bits(1).Trim & "')","JScript")
        Next
    End Sub

End Class
