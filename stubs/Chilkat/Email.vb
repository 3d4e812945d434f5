' Stand-in for Chilkat's Email (namespace Chilkat), handing on to MimeKit: an email with sender,
' recipients, headers, an HTML body, a plain-text body and related (inline) files, written to and
' read from .eml files.

Imports System.IO
Imports MimeKit
Imports MimeKit.Utils

Public Class Email
    Implements IDisposable

    Private Message As New MimeMessage
    Private Html As String
    Private Plain As String
    Private ReadOnly Related As New List(Of MimePart)

    Public Property Subject As String
        Get
            Return If(Message.Subject, "")
        End Get
        Set(value As String)
            Message.Subject = If(value, "")
        End Set
    End Property

    Public Property FromName As String
        Get
            Return If(Message.From.Mailboxes.FirstOrDefault?.Name, "")
        End Get
        Set(value As String)
            SetFrom(value, FromAddress)
        End Set
    End Property

    Public Property FromAddress As String
        Get
            Return If(Message.From.Mailboxes.FirstOrDefault?.Address, "")
        End Get
        Set(value As String)
            SetFrom(FromName, value)
        End Set
    End Property

    Private Sub SetFrom(Name As String, Address As String)
        Message.From.Clear()
        If Name > "" OrElse Address > "" Then Message.From.Add(New MailboxAddress(If(Name, ""), If(Address, "")))
    End Sub

    Public Property ReplyTo As String
        Get
            Return If(Message.ReplyTo.Mailboxes.FirstOrDefault?.Address, "")
        End Get
        Set(value As String)
            Message.ReplyTo.Clear()
            If value > "" Then Message.ReplyTo.Add(New MailboxAddress("", value))
        End Set
    End Property

    ''' <summary>The date in the Date header, in local time.</summary>
    Public Property EmailDate As Date
        Get
            Return Message.Date.LocalDateTime
        End Get
        Set(value As Date)
            Message.Date = New DateTimeOffset(value)
        End Set
    End Property

    ''' <summary>The HTML body when there is one, else the plain-text body.</summary>
    Public Property Body As String
        Get
            Return If(Html, If(Plain, ""))
        End Get
        Set(value As String)
            If Html IsNot Nothing Then Html = value Else Plain = value
        End Set
    End Property

    Public Function AddTo(FriendlyName As String, EmailAddress As String) As Boolean
        Try
            Message.To.Add(New MailboxAddress(If(FriendlyName, ""), If(EmailAddress, "")))
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>Nothing when there is no recipient at the index.</summary>
    Public Function GetToAddr(Index As Integer) As String
        Return Message.To.Mailboxes.ElementAtOrDefault(Index)?.Address
    End Function

    Public Function GetToName(Index As Integer) As String
        Return Message.To.Mailboxes.ElementAtOrDefault(Index)?.Name
    End Function

    Public Sub SetHtmlBody(Html As String)
        Me.Html = If(Html, "")
    End Sub

    ''' <summary>Nothing when the email has no HTML body.</summary>
    Public Function GetHtmlBody() As String
        Return Html
    End Function

    ''' <summary>Nothing when the email has no plain-text body.</summary>
    Public Function GetPlainTextBody() As String
        Return Plain
    End Function

    Public Function AddPlainTextAlternativeBody(Text As String) As Boolean
        Plain = If(Text, "")
        Return True
    End Function

    ''' <summary>Sets a header, replacing one of the same name.</summary>
    Public Sub AddHeaderField(Name As String, Value As String)
        Message.Headers.Replace(Name, If(Value, ""))
    End Sub

    ''' <summary>Nothing when the header is absent.</summary>
    Public Function GetHeaderField(Name As String) As String
        Return Message.Headers(Name)
    End Function

    Public Sub RemoveHeaderField(Name As String)
        Message.Headers.RemoveAll(Name)
    End Sub

    ''' <summary>Adds a file shown inside the HTML body and gives its content ID (for "cid:").</summary>
    Public Function AddRelatedFile(Path As String) As String
        Dim Part As New MimePart(MimeTypes.GetMimeType(Path)) With {
            .Content = New MimeContent(New MemoryStream(File.ReadAllBytes(Path))),
            .ContentDisposition = New ContentDisposition(ContentDisposition.Inline),
            .ContentTransferEncoding = ContentEncoding.Base64,
            .FileName = System.IO.Path.GetFileName(Path),
            .ContentId = MimeUtils.GenerateMessageId()}
        Related.Add(Part)
        Return Part.ContentId
    End Function

    Public ReadOnly Property NumRelatedItems As Integer
        Get
            Return Related.Count
        End Get
    End Property

    Public Function GetRelatedContentID(Index As Integer) As String
        Return Related(Index).ContentId
    End Function

    Public Function GetRelatedFilename(Index As Integer) As String
        Return If(Related(Index).FileName, Related(Index).ContentId)
    End Function

    ''' <summary>Writes a related file into a folder under its own file name.</summary>
    Public Function SaveRelatedItem(Index As Integer, DirPath As String) As Boolean
        Try
            Using Output = File.Create(Path.Combine(DirPath, GetRelatedFilename(Index)))
                Related(Index).Content.DecodeTo(Output)
            End Using
            Return True
        Catch
            Return False
        End Try
    End Function

    Public Function SaveEml(Path As String) As Boolean
        Try
            ToMimeMessage.WriteTo(Path)
            Return True
        Catch
            Return False
        End Try
    End Function

    Public Function LoadEml(Path As String) As Boolean
        Try
            Message = MimeMessage.Load(Path)
        Catch
            Return False
        End Try
        Html = Message.HtmlBody
        Plain = Message.TextBody
        Related.Clear()
        For Each Part In Message.BodyParts.OfType(Of MimePart)
            If Part.ContentId > "" AndAlso Not TypeOf Part Is TextPart Then Related.Add(Part)
        Next
        Return True
    End Function

    ''' <summary>The message with its body parts: plain text and HTML as alternatives, related
    ''' files beside the HTML.</summary>
    Friend Function ToMimeMessage() As MimeMessage
        Dim HtmlEntity As MimeEntity = Nothing
        If Html IsNot Nothing Then
            HtmlEntity = New TextPart("html") With {.Text = Html}
            If Related.Count > 0 Then
                Dim Group As New MultipartRelated With {.Root = HtmlEntity}
                For Each Part In Related
                    Group.Add(Part)
                Next
                HtmlEntity = Group
            End If
        End If
        Dim PlainEntity As MimeEntity = If(Plain IsNot Nothing OrElse HtmlEntity Is Nothing, New TextPart("plain") With {.Text = If(Plain, "")}, Nothing)
        If HtmlEntity IsNot Nothing AndAlso PlainEntity IsNot Nothing Then
            Message.Body = New MultipartAlternative From {PlainEntity, HtmlEntity}
        Else
            Message.Body = If(HtmlEntity, PlainEntity)
        End If
        Return Message
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

End Class
