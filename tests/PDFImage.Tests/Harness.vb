Imports System.Collections.Concurrent
Imports System.Dynamic
Imports System.Reflection
Imports CefSharp.WinForms
Imports CSBrowser
Imports Xunit

''' <summary>
''' Plays the page of a new reader's browser: the CefSharp stand-in runs no script, so each script
''' the reader sends is recorded and handed to Answer, and Post is the page's DOM.sendMessage,
''' reaching the host object the browser bound as the page's script would.
''' </summary>
Friend Class ReaderPage
    Friend ReadOnly Reader As PDFReader
    Friend ReadOnly Scripts As New ConcurrentQueue(Of String)
    Friend Answer As Func(Of String, Object) = Function(Script) Nothing
    Private ReadOnly Web As ChromiumWebBrowser
    Private ReadOnly Host As String

    ''' <summary>No page answers "ready" while the reader is made, so its wait for it runs out.</summary>
    Sub New()
        Reader = New PDFReader
        Dim View = DirectCast(Field(Reader, "_Browser"), DOMBase)
        Host = $"DOM_{Field(Field(View, "DOMHost"), "Hash")}"
        Web = View.Browser
        Web.Renderer = Function(Script)
                           Scripts.Enqueue(Script)
                           Return Answer(Script)
                       End Function
    End Sub

    Private Shared Function Field(Target As Object, Name As String) As Object
        Return Target.GetType.GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Target)
    End Function

    ''' <summary>The page posting a message made of names and values.</summary>
    Sub Post(ParamArray NamesAndValues As Object())
        Web.JavascriptObjectRepository.Invoke(Host, "sendMessage", Js(NamesAndValues))
    End Sub

    ''' <summary>A script object as CefSharp hands it to .NET.</summary>
    Shared Function Js(ParamArray NamesAndValues As Object()) As ExpandoObject
        Dim Result As New ExpandoObject
        Dim Members As IDictionary(Of String, Object) = Result
        For n = 0 To NamesAndValues.Length - 1 Step 2
            Members(CStr(NamesAndValues(n))) = NamesAndValues(n + 1)
        Next
        Return Result
    End Function
End Class
