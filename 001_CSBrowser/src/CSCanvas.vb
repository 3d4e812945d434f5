Imports System.IO

''' <summary>Wraps a canvas element: its drawing context and picture.</summary>
Public Class CSCanvas
    Inherits CSHTMLElement

    Public Sub New(Browser As DOMBase, RefId As String)
        MyBase.New(Browser, CULng(RefId))
    End Sub

    ''' <summary>The drawing context, e.g. "2d", kept under a new reference.</summary>
    Public Function getContext(ContextType As String) As CSCanvasRenderingContext2D
        Dim Context As New CSCanvasRenderingContext2D(DOMBase, CStr(DOMHost.Ref))
        Context.CreateJSRef($"={JSRef}.getContext({ToJson(ContextType)})")
        Return Context
    End Function

    ''' <summary>The picture as a data: URL, PNG unless Type names another format.</summary>
    Private Function toDataURL(Optional Type As String = "image/png") As String
        Return Txt($".toDataURL({ToJson(Type)})")
    End Function

    ''' <summary>The picture as an image, or Nothing when the page gives none.</summary>
    Public Function ToImage() As Image
        Dim Url = toDataURL()
        Dim Comma = Url.IndexOf(",")
        If Comma < 0 Then Return Nothing
        Try
            Return Image.FromStream(New MemoryStream(FromBase64(Url.Substring(Comma + 1))))
        Catch
            Return Nothing
        End Try
    End Function

End Class
