' Stand-in for the GeckoFX request streams and channels (namespaces Gecko.IO and Gecko.Net).

Namespace IO

    ''' <summary>
    ''' A readable stream of request data.
    ''' </summary>
    Public Class InputStream

        Private ReadOnly Data As System.IO.MemoryStream

        Public Sub New(Bytes As Byte())
            Data = New System.IO.MemoryStream(Bytes, False)
        End Sub

        Public ReadOnly Property Available As Long
            Get
                Return Data.Length - Data.Position
            End Get
        End Property

        Public Function Read(Buffer As Byte(), Offset As Integer, Count As Integer) As Integer
            Return Data.Read(Buffer, Offset, Count)
        End Function

        Public Sub Seek(Offset As Long, Origin As System.IO.SeekOrigin)
            Data.Seek(Offset, Origin)
        End Sub

    End Class

End Namespace

Namespace Net

    Public Class UploadChannel

        Friend Sub New(Stream As IO.InputStream)
            UploadStream = Stream
        End Sub

        ''' <summary>The request body, or Nothing for a request without one.</summary>
        Public ReadOnly Property UploadStream As IO.InputStream

    End Class

    ''' <summary>
    ''' An HTTP request of the engine.
    ''' </summary>
    Public Class HttpChannel
        Implements IDisposable

        Private ReadOnly Channel As nsIHttpChannel

        Private Sub New(Channel As nsIHttpChannel)
            Me.Channel = Channel
        End Sub

        Public Shared Function Create(Channel As nsIHttpChannel) As HttpChannel
            Return New HttpChannel(Channel)
        End Function

        Public Function CastToUploadChannel() As UploadChannel
            Return New UploadChannel(Nothing)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
