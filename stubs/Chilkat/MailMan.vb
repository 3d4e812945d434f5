' Stand-in for Chilkat's MailMan (namespace Chilkat), handing on to MailKit's SmtpClient: opens an
' SMTP connection with the settings given, sends Email objects and reports the last error as XML.
' UnlockComponent checks no key and answers False; nothing depends on it here.

Imports MailKit.Net.Smtp
Imports MailKit.Security

Public Class MailMan

    Private Client As SmtpClient

    Public Property SmtpHost As String = ""
    Public Property SmtpPort As Integer = 25
    Public Property SmtpUsername As String = ""
    Public Property SmtpPassword As String = ""
    Public Property SmtpSsl As Boolean
    Public Property StartTLS As Boolean
    ''' <summary>Seconds.</summary>
    Public Property ConnectTimeout As Integer = 30
    Public ReadOnly Property LastErrorXml As String = "<ChilkatLog></ChilkatLog>"

    Public Function UnlockComponent(UnlockCode As String) As Boolean
        Return False
    End Function

    Public ReadOnly Property IsSmtpConnected As Boolean
        Get
            Return Client IsNot Nothing AndAlso Client.IsConnected
        End Get
    End Property

    Public Function OpenSmtpConnection() As Boolean
        CloseSmtpConnection()
        Client = New SmtpClient With {.Timeout = ConnectTimeout * 1000}
        Try
            Dim Security As SecureSocketOptions = If(SmtpSsl, SecureSocketOptions.SslOnConnect,
                                                     If(StartTLS, SecureSocketOptions.StartTls, SecureSocketOptions.None))
            Client.Connect(SmtpHost, SmtpPort, Security)
            If SmtpUsername > "" Then Client.Authenticate(SmtpUsername, SmtpPassword)
            ClearError()
            Return True
        Catch ex As Exception
            SetError(ex)
            CloseSmtpConnection()
            Return False
        End Try
    End Function

    Public Function CloseSmtpConnection() As Boolean
        If Client Is Nothing Then Return True
        Try
            If Client.IsConnected Then Client.Disconnect(True)
            Return True
        Catch ex As Exception
            SetError(ex)
            Return False
        Finally
            Client.Dispose()
            Client = Nothing
        End Try
    End Function

    ''' <summary>Opens the connection first when it is not open.</summary>
    Public Function SendEmail(Email As Email) As Boolean
        If Not IsSmtpConnected AndAlso Not OpenSmtpConnection() Then Return False
        Try
            Client.Send(Email.ToMimeMessage)
            ClearError()
            Return True
        Catch ex As Exception
            SetError(ex)
            Return False
        End Try
    End Function

    Private Sub SetError(ex As Exception)
        _LastErrorXml = $"<ChilkatLog><error>{System.Security.SecurityElement.Escape(ex.Message)}</error></ChilkatLog>"
    End Sub

    Private Sub ClearError()
        _LastErrorXml = "<ChilkatLog></ChilkatLog>"
    End Sub

End Class
