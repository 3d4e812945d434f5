' Stand-in for CefSharp's folder scheme handler (namespace CefSharp.SchemeHandler): it names the
' folder that answers a custom scheme. With no engine here no request reaches it.

Imports System.IO

Namespace SchemeHandler

    Public Class FolderSchemeHandlerFactory
        Implements ISchemeHandlerFactory

        Public ReadOnly Property RootFolder As String
        Public ReadOnly Property SchemeName As String
        Public ReadOnly Property HostName As String

        Public Sub New(RootFolder As String, Optional SchemeName As String = Nothing, Optional HostName As String = Nothing, Optional DefaultPage As String = "index.html", Optional ResourceFileShare As FileShare = FileShare.Read)
            Me.RootFolder = RootFolder
            Me.SchemeName = SchemeName
            Me.HostName = HostName
        End Sub
    End Class

End Namespace
