' Wraps browser events and outgoing requests. CSDOMEventTarget registers event types with its base
' target. When the base reports an event, it wraps the event's reference string in a CSEvent and
' raises it again as DOMEventAsync. ResourceHandler rewrites each request before it loads, using
' its method, credential flag, body bytes and header lines.
Imports CefSharp
Imports CefSharp.Handler

Public Class CSDOMEventTarget
    Inherits CSEventTarget

    Public Event DOMEventAsync(Type As String, e As CSEvent)

    Public Overloads Sub AddEventHandler(Type As String, Capture As Boolean)
        AddEventTarget(Type, Capture)
    End Sub

    Private Sub CSDOMEventTarget_EventAsync(Type As String, EventRef As String) Handles Me.EventAsync
        Dim TmpEvent As New CSEvent(DOMBase, EventRef)
        RaiseEvent DOMEventAsync(Type, TmpEvent)
    End Sub

    Public Sub New(Browser As DOMBase)
        MyBase.New(Browser)
    End Sub

    Public Sub New(Browser As DOMBase, RefId As String)
        MyBase.New(Browser, RefId)

    End Sub

End Class

Friend Class ResourceHandler
    Inherits ResourceRequestHandler

    Friend Method As String
    Friend Headers(-1) As String
    Friend Bytes(-1) As Byte
    Friend Creds As Boolean

    Protected Overrides Function OnBeforeResourceLoad(chromiumWebBrowser As IWebBrowser, browser As IBrowser, frame As IFrame, request As IRequest, callback As IRequestCallback) As CefReturnValue
        request.Method = Method
        ' The flags are assigned, not combined, so this replaces any flags the request already
        ' had.
        If Creds Then request.Flags = UrlRequestFlags.AllowStoredCredentials
        ' A non-zero count converts to True; an empty array leaves the request without post data.
        If Bytes.Count Then
            request.InitializePostData()
            request.PostData.AddData(Bytes)
        End If
        For Each H In Headers
            ' The limit of 2 keeps later colons in the value, so "Host: a:8080" gives "Host" and
            ' "a:8080". Lines without a colon are skipped.
            Dim Segs As String() = H.Split({":"c}, 2)
            If Segs.Length > 1 Then request.SetHeaderByName(Segs(0).Trim, Segs(1).Trim, True)
        Next
        Return CefReturnValue.[Continue]
    End Function

End Class
