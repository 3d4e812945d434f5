''' <summary>
''' Gecko browser of the older channels: the navigation states and request types they set, and
''' requests sent with the channel's headers.
''' </summary>
Public Class FXManual
    Inherits FXBrowser

    Public Headers() As String = {}

    ''' <summary>Where the channel's collect or update of this page has got to.</summary>
    Public Property NavState As StateEnum

    ''' <summary>The page's address as text.</summary>
    Public ReadOnly Property Uri As String
        Get
            Return If(Url Is Nothing, "", Url.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Values follow DVManual.StateEnum, since the older channels set these on the current
    ''' collector's NavState.
    ''' </summary>
    Public Enum StateEnum
        Started
        Download
        Loaded
        Record
        GetEmail
        GetItems
        Complete
        Confirmed
        Timer
        Failed
        TimedOut
        LoggedOut
    End Enum

    ''' <summary>
    ''' Values follow DVManual.TypeEnum; XHRMixed (requests through the page) has no match there.
    ''' </summary>
    Public Enum TypeEnum
        HTTP
        API
        Fetch
        Abort
        Cancel
        Ignore
        XHRMixed
    End Enum

    Public Function GetData(Url As String) As String

        Using Req As New HTTPReqCls
            Req.Headers = Headers
            Return Req.GetData(Url)
        End Using

    End Function

    Public Function PostData(Url As String, Data As String) As String

        Using Req As New HTTPReqCls
            Req.Headers = Headers
            Return Req.PostData(Url, Data)
        End Using

    End Function

End Class
