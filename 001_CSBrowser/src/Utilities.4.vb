' Wraps CEF's global cookie store: reads all cookies, cookies for one URL, or the distinct
' domains, and converts them to System.Net cookies. It also deletes cookies globally or per
' domain. Every read goes through the cached CookieManager and the Await helper.
Imports System.Net
Imports CefSharp

Partial Public Module Utilities

    Const TLSNew As Integer = 3120

    Friend ReadOnly Property CookieManager As ICookieManager
        Get
            ' The Static local fetches the global cookie manager once, on first use, and returns
            ' that same instance on each later call.
            Static Manager As ICookieManager = Cef.GetGlobalCookieManager(Nothing)
            Return Manager
        End Get
    End Property

    ReadOnly Property GetAllCookies As CookieCollection
        Get
            Dim Cookies As New CookieCollection
            For Each Cookie As CefSharp.Cookie In Await(CookieManager.VisitAllCookiesAsync())
                Cookies.Add(New Net.Cookie(Cookie.Name, Cookie.Value, Cookie.Path, Cookie.Domain))
            Next
            Return Cookies
        End Get
    End Property

    ''' <summary>
    ''' Domains are collected in the order first seen. Any exception is swallowed, so callers get
    ''' the domains gathered so far, possibly none.
    ''' </summary>
    ReadOnly Property GetAllCookieDomains As String()
        Get
            Dim Domains As List(Of String) = New List(Of String)
            Try
                For Each Cookie As CefSharp.Cookie In Await(CookieManager.VisitAllCookiesAsync())
                    If Not Domains.Contains(Cookie.Domain) Then
                        Domains.Add(Cookie.Domain)
                    End If
                Next
            Catch
            End Try
            Return Domains.ToArray()
        End Get
    End Property

    ReadOnly Property GetCookies(Url As String) As CookieCollection
        Get
            Dim Cookies As New CookieCollection
            For Each Cookie As CefSharp.Cookie In Await(CookieManager.VisitUrlCookiesAsync(Url, True))
                Cookies.Add(New Net.Cookie(Cookie.Name, Cookie.Value, Cookie.Path, Cookie.Domain))
            Next
            Return Cookies
        End Get
    End Property

    Public Sub ClearAllCookies()
        CookieManager.DeleteCookies()
    End Sub

    Public Sub ClearCookies(Domain As String, Optional Name As String = "")
        Dim Url As String = $"https://{Domain}"
        Dim Cookies As List(Of CefSharp.Cookie) = Await(CookieManager.VisitUrlCookiesAsync(Url, True))
        If Cookies IsNot Nothing Then
            For Each Cookie As CefSharp.Cookie In Cookies
                If Name > "" Then
                    CookieManager.DeleteCookies(Url, Name)
                Else
                    CookieManager.DeleteCookies(Url, Cookie.Name)
                End If
            Next
        End If
    End Sub

End Module
