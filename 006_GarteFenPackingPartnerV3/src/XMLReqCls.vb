''' <summary>
''' Runs an XMLHttpRequest inside a Gecko browser window by evaluating script strings. The request
''' object lives in the page global PP_XR, so Create must succeed before any request method is
''' called. GetData, Post and PutData open a synchronous request, apply the Headers lines, send, and
''' return responseText. GetBlob sends asynchronously and polls PP_64 for a base64 data URL. Every
''' value embedded in script is escaped with JsText, because the values sit inside single-quoted
''' literals.
''' </summary>
Friend Class XMLReqCls

  ''' <summary>
  ''' Each entry has the form "Name: value" and is applied to every synchronous request.
  ''' </summary>
  Friend Headers() As String = {}
  Private Browser As Gecko.GeckoWebBrowser

  Friend Function IsAlive() As Boolean
    Return (Evaluate("PP_XR").ToString = "[object XMLHttpRequest]")
  End Function
  Friend Function Create() As Boolean
    Evaluate("PP_XR=new XMLHttpRequest()")
    Return IsAlive()
  End Function
  Private Function Evaluate(ByVal Script As String) As String
    Return GeckoMod.ExecScript(Browser.Window, Script)
  End Function
  Friend Shared Function JsText(ByVal Value As String) As String
    If (Value Is Nothing) Then Return ""
    Dim sb As New System.Text.StringBuilder(Value.Length)
    For Each c As Char In Value
      Dim Code As Integer = AscW(c)
      If (c = "\"c) Then
        sb.Append("\\")
      ElseIf (c = "'"c) Then
        sb.Append("\'")
      ElseIf (c = """"c) Then
        sb.Append("\""")
      ElseIf (Code < 32 OrElse Code = &H2028 OrElse Code = &H2029) Then
        sb.Append("\u" & Code.ToString("x4"))
      Else
        sb.Append(c)
      End If
    Next
    Return sb.ToString
  End Function
  Friend Function GetBlob(ByVal Url As String) As String
    ' PP_64 is reset first, so WaitBlob cannot pick up the result of an earlier download.
    Evaluate("var PP_64=''")
    ' The onload handler converts the response blob with FileReader.readAsDataURL, giving a string
    ' of the form "data:<type>;base64,<data>" in PP_64.
    Evaluate("PP_XR.onload=function(e){let r=new FileReader();r.onloadend=function(){PP_64=r.result};r.readAsDataURL(PP_XR.response)}")
    Evaluate("PP_XR.open('GET','" & JsText(Url) & "')")
    Evaluate("PP_XR.responseType='blob'")
    Evaluate("PP_XR.send()")
    Return WaitBlob()
  End Function
  Friend Function GetData(ByVal Url As String) As String
    Evaluate("PP_XR.open('GET','" & JsText(Url) & "',false)")
    ' XMLHttpRequest accepts setRequestHeader only after open and before send, so the headers are
    ' applied between those two calls.
    SetHeaders()
    Evaluate("PP_XR.send()")
    Return Evaluate("PP_XR.responseText")
  End Function
  Friend Sub New(ByVal NewBrowser As Gecko.GeckoWebBrowser)
    Browser = NewBrowser
  End Sub
  Friend Function Post(ByVal Url As String, Data As String) As String
    Evaluate("PP_XR.open('POST','" & JsText(Url) & "',false)")
    SetHeaders()
    Evaluate("PP_XR.send('" & JsText(Data) & "')")
    Return Evaluate("PP_XR.responseText")
  End Function
  Friend Function PutData(ByVal Url As String, Data As String) As String
    Evaluate("PP_XR.open('PUT','" & JsText(Url) & "',false)")
    SetHeaders()
    Evaluate("PP_XR.send('" & JsText(Data) & "')")
    Return Evaluate("PP_XR.responseText")
  End Function
  Friend Function ResponseHeaders() As String()
    Return Evaluate("PP_XR.getAllResponseHeaders()").SplitLines
  End Function
  Private Sub SetHeaders()
    Dim Values() As String = {}
    For Each Line As String In Headers
      ' Each line is split at its first colon only, so values containing colons stay whole. A line
      ' without a colon is skipped.
      Values = Split(Line, ":", 2)
      ' JsText escapes both the header name and the value before they are placed inside the script
      ' string.
      If Values.Length > 1 Then ExecScript(Browser.Window, "PP_XR.setRequestHeader('" & JsText(Values(0).Trim) & "','" & JsText(Values(1).Trim) & "')")
    Next
  End Sub
  Private Function WaitBlob() As String
    Dim Wait As New WaitingCls
    Dim Data As String

    Wait.TimeOut = 30
    ' Polling continues while Wait.Pause(1) returns true, with TimeOut set to 30 above.
    Do While (Wait.Pause(1))
      Data = Evaluate("PP_64")
      If (Data > "") Then
        ' Everything up to and including the first comma is dropped, leaving only the base64
        ' payload of the data URL.
        Return Data.Substring(Data.IndexOf(",") + 1)
      End If
    Loop
    ' An empty string means polling ended before the FileReader stored its result.
    Return ""
  End Function
End Class
