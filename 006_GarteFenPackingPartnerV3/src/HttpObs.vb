''' <summary>
''' Listens for Gecko's "http-on-modify-request" notifications and raises HttpObserve with the URL,
''' method, headers and upload body of each outgoing request. Start records a window id and
''' registers the observer. Observe passes only channels whose top-level outer content window id
''' matches that id, or every channel when the id is zero. Headers are gathered through one shared
''' HeaderVisitor that is cleared per request, so each event carries the same collection object and
''' it is emptied when the next request arrives.
''' </summary>
Friend Class HttpObsCls : Implements Gecko.nsIObserver

  Friend Structure HttpObserveArgs
    Dim Url As Uri
    Dim RequestMethod As String
    Dim RequestHeaders As Net.WebHeaderCollection
    Dim RequestBody() As Byte
  End Structure
  Friend Delegate Sub HttpObserveEventHandler(ByVal e As HttpObserveArgs)
  Friend Event HttpObserve As HttpObserveEventHandler

  Private Visitor As New HeaderVisitor
  Private WindowId As Integer

  Public Sub New()

  End Sub
  Friend Sub [Stop]()
    Try
      ' Any exception from removing the observer is swallowed.
      Gecko.ObserverService.RemoveObserver(Me, "http-on-modify-request")
    Catch
    End Try
  End Sub
  Friend Sub Observe(ByVal Subject As Gecko.nsISupports, ByVal Topic As String, ByVal Data As String) Implements Gecko.nsIObserver.Observe
    Dim Chan As Gecko.nsIHttpChannel = Gecko.Xpcom.QueryInterface(Of Gecko.nsIHttpChannel)(Subject)
    If (WindowId = 0 Or Chan.GetTopLevelOuterContentWindowIdAttribute = WindowId) Then
      Dim args As HttpObserveArgs
      args.Url = Gecko.Xpcom.ToUri(Chan.GetURIAttribute)
      Dim Method As New Gecko.nsACString
      Chan.GetRequestMethodAttribute(CType(Method, Gecko.nsACStringBase))
      args.RequestMethod = Method.ToString
      Visitor.Headers.Clear()
      Chan.VisitRequestHeaders(Visitor)
      args.RequestHeaders = Visitor.Headers
      args.RequestBody = RequestBody(Chan)
      RaiseEvent HttpObserve(args)
    End If
  End Sub
  Private Function RequestBody(ByVal Channel As Gecko.nsIHttpChannel) As Byte()
    Using GC As Gecko.Net.HttpChannel = Gecko.Net.HttpChannel.Create(Channel)
      Dim stream As Gecko.IO.InputStream = GC.CastToUploadChannel().UploadStream
      If (stream IsNot Nothing) Then
        Dim len As Long = stream.Available
        ' The buffer is sized from Available: with 12 bytes available the array runs 0 to 11, and
        ' with 0 available CInt(-1) gives an empty array.
        Dim b(CInt(len - 1)) As Byte
        stream.Read(b, 0, CInt(len))
        ' The stream is rewound to its start so it is positioned as it was before this read.
        stream.Seek(0, IO.SeekOrigin.Begin)
        Return b
      End If
      Return Nothing
    End Using
  End Function
  Friend Sub Start(ByVal OuterWindowId As Integer)
    WindowId = OuterWindowId
    ' The third argument is ownsWeak; False makes the observer service hold a strong reference to
    ' this object until Stop removes it.
    Gecko.ObserverService.AddObserver(Me, "http-on-modify-request", False)
  End Sub


End Class
''' <summary>
''' WebHeaderCollection.Add merges repeated header names into one comma-separated value rather than
''' replacing the earlier one.
''' </summary>
Friend Class HeaderVisitor : Implements Gecko.nsIHttpHeaderVisitor
  Friend Headers As New Net.WebHeaderCollection
  Friend Sub VisitHeader(ByVal aHeader As Gecko.nsACStringBase, ByVal aValue As Gecko.nsACStringBase) Implements Gecko.nsIHttpHeaderVisitor.VisitHeader
    Headers.Add(aHeader.ToString, aValue.ToString)
  End Sub
End Class
