' Builds an OAuth 1.0 Authorization header value, signed with HMAC-SHA256, from the method, the
' request URL and the four key and secret properties. Each read of Authorization rebuilds both
' parameter lists from scratch with a fresh nonce and timestamp. As a side effect it sets Encoded
' to the request URL with its query re-encoded, so Encoded is only current after Authorization has
' been read.
Option Strict On
Public Class OAuthCreator
    Public Property Method As String
    Public Property Request As String
    Public Property ConsumerKey As String
    Public Property ConsumerSecret As String
    Public Property AccessToken As String
    Public Property AccessSecret As String

    Public ReadOnly Property Encoded As String

    Private AuthList As New List(Of String)
    Private SignList As New List(Of String)


    Public ReadOnly Property Authorization As Object
        Get
            AuthList.Clear()
            SignList.Clear()

            AddAuth("oauth_consumer_key", ConsumerKey)
            AddAuth("oauth_nonce", CStr(Now.Ticks))
            AddAuth("oauth_signature_method", "HMAC-SHA256")
            AddAuth("oauth_timestamp", CStr(Now.ToUniversalTime.ToUnixTime))
            AddAuth("oauth_token", AccessToken)
            AddAuth("oauth_version", "1.0")

            Dim PathQuery = Request.Split("?"c)

            If PathQuery.Length = 2 Then
                Dim Parameters = PathQuery(1).Split("&"c)

                For Each Item In Parameters
                    AddSign(Item.Split("="c))
                Next

                _Encoded = $"{PathQuery(0)}?{Join(SignList.ToArray, "&")}"
            Else
                _Encoded = Request
            End If

            ' The signature base covers the query parameters and the oauth parameters together,
            ' sorted ordinally after encoding; oauth_signature is added to AuthList only after
            ' signing.
            SignList.AddRange(AuthList)
            SignList.Sort(StringComparer.Ordinal)

            Dim SignString = $"{Method}&{Encode(PathQuery(0))}&{SignResult}"
            Dim Signature = HmacSHA256(SignString, $"{ConsumerSecret}&{AccessSecret}")

            AddAuth("oauth_signature", Signature)
            Return $"OAuth {AuthResult}"
        End Get
    End Property

    Private Sub AddAuth(ByVal Name As String, ByVal Value As String)
        AuthList.Add($"{Name}={Encode(Value)}")
    End Sub

    Private Sub AddSign(ByVal Values() As String)
        SignList.Add($"{Encode(Values(0))}={Encode(Values(1))}")
    End Sub

    Private ReadOnly Property AuthResult As String
        Get
            ' Quotes every value, so a=1,b=2 becomes a="1",b="2". The plain Replace calls work
            ' because Encode has already escaped any = or , inside the names and values.
            Return $"{Join(AuthList.ToArray, ",").Replace("=", "=""").Replace(",", """,")}"""
        End Get
    End Property

    Private Function Encode(ByVal Value As String) As String
        Return Uri.EscapeDataString(Value)
    End Function

    Private ReadOnly Property SignResult As String
        Get
            Return Encode(Join(SignList.ToArray, "&"))
        End Get
    End Property
End Class
