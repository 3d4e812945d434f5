' Holds one cookie's host, path, name, value, flags and expiry as a serializable value type.
Imports Gecko
Imports Gecko.Events
Imports Gecko.DOM

<Serializable>
Friend Structure CookieStruct
    Public Host As String
    Public Path As String
    Public Name As String
    Public Value As String
    Public Secure As Boolean
    Public HttpOnly As Boolean
    Public Session As Boolean
    Public Expiry As Long
End Structure
