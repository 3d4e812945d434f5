Imports System.Globalization
Imports System.Text
Imports CefSharp

''' <summary>
''' Base of every wrapper of a page object. The object is kept by the page script as DOM.Ref['id']
''' (JSRef), and every member sends a script about it to the browser: reads wait for the answer,
''' writes go without waiting, and the page runs them in the order sent.
''' A name or script starting with "." or "[" is a member of JSRef and one starting with "=" is
''' assigned to it; a plain name is taken as a member, so Txt("title") reads JSRef.title. In
''' Execute, Evaluate and their kin, $0 stands for JSRef.
''' </summary>
Public Class CSScript

    Private ReadOnly _DOMBase As DOMBase
    Private ReadOnly _JRef As String

    ''' <summary>While set, Exec keeps its scripts in Deferred instead of sending them.</summary>
    Friend DeferObj As Boolean
    Friend Deferred As New StringBuilder

    ''' <summary>A wrapper with a new reference id of its own.</summary>
    Public Sub New(Browser As DOMBase)
        _DOMBase = Browser
        _JRef = CStr(Browser.DOMHost.Ref)
    End Sub

    ''' <summary>A wrapper of the page object already kept under RefId.</summary>
    Public Sub New(Browser As DOMBase, RefId As String)
        _DOMBase = Browser
        _JRef = RefId
    End Sub

    Public ReadOnly Property DOMBase As DOMBase
        Get
            Return _DOMBase
        End Get
    End Property

    Friend ReadOnly Property DOMHost As CSDOMHost
        Get
            Return _DOMBase.DOMHost
        End Get
    End Property

    ''' <summary>The key of the object in DOM.Ref, e.g. "1005".</summary>
    Public ReadOnly Property JRef As String
        Get
            Return _JRef
        End Get
    End Property

    ''' <summary>The script expression of the object, e.g. DOM.Ref['1005'].</summary>
    Public ReadOnly Property JSRef As String
        Get
            Return $"DOM.Ref['{_JRef}']"
        End Get
    End Property

    ''' <summary>Binds JSRef to what Script gives ("=expression") and returns this wrapper.</summary>
    Friend Function CreateJSRef(Script As String) As CSScript
        DOMHost.EvaluateAsync(Member(Script))
        Return Me
    End Function

#Region "Values"
    ''' <summary>A member read as its script value (Nothing for null, undefined or a failed read) or written as JSON.</summary>
    Default Public Property Item(Name As String) As Object
        Get
            Return Result(Member(Name))
        End Get
        Set(Value As Object)
            Send($"{Member(Name)}={ToJson(Value)}")
        End Set
    End Property

    ''' <summary>A member as text; null and undefined read as "".</summary>
    Public Property Txt(Name As String) As String
        Get
            Return Text(Result(Member(Name)))
        End Get
        Set(Value As String)
            Send($"{Member(Name)}={ToJson(Value)}")
        End Set
    End Property

    Public Property Int(Name As String) As Integer
        Get
            Return CInt(If(Result(Member(Name)), 0))
        End Get
        Set(Value As Integer)
            Send($"{Member(Name)}={Value}")
        End Set
    End Property

    Public Property Dec(Name As String) As Decimal
        Get
            Return CDec(If(Result(Member(Name)), 0))
        End Get
        Set(Value As Decimal)
            Send($"{Member(Name)}={Value.ToString(CultureInfo.InvariantCulture)}")
        End Set
    End Property

    Public Property [Boolean](Name As String) As Boolean
        Get
            Return CBool(If(Result(Member(Name)), False))
        End Get
        Set(Value As Boolean)
            Send($"{Member(Name)}={ToJS(Value)}")
        End Set
    End Property

    ''' <summary>The JSON text Script gives, read as a T.</summary>
    Public Function Obj(Of T)(Script As String) As T
        Return FromJson(Of T)(Text(Evaluate(Script)))
    End Function

    ''' <summary>The object Script gives, through its JSON form; Nothing when it has none.</summary>
    Public Function Dict(Script As String) As Dictionary(Of String, Object)
        Return FromJson(Text(Evaluate($"JSON.stringify({Script})")))
    End Function
#End Region

#Region "Scripts"
    ''' <summary>Sends a script about JSRef without waiting; kept back while layout is deferred.</summary>
    Public Sub Exec(Script As String)
        Send(Member(Script))
    End Sub

    ''' <summary>The value of a script about JSRef.</summary>
    Public Function Eval(Script As String) As Object
        Return Result(Member(Script))
    End Function

    ''' <summary>Runs Script and waits until it has run.</summary>
    Public Sub Execute(Script As String)
        Result(Script.Replace("$0", JSRef))
    End Sub

    ''' <summary>Sends Script without waiting.</summary>
    Public Sub ExecuteAsync(Script As String)
        DOMHost.EvaluateAsync(Script.Replace("$0", JSRef))
    End Sub

    ''' <summary>The value of Script.</summary>
    Public Function Evaluate(Script As String) As Object
        Return Result(Script.Replace("$0", JSRef))
    End Function

    ''' <summary>The text Script gives, waiting as long as it takes, as a page dialog does.</summary>
    Public Function ExecuteWait(Script As String) As String
        Return Text(Result(Script.Replace("$0", JSRef), -1))
    End Function

    ''' <summary>The object as DevTools knows it, for DevTools methods that take its object id.</summary>
    Friend ReadOnly Property RemoteObject As CefSharp.DevTools.Runtime.RemoteObject
        Get
            Return Utilities.Await(DOMBase.DevTools.Runtime.EvaluateAsync(JSRef)).Result
        End Get
    End Property

    Private Function Member(Name As String) As String
        If Name.StartsWith(".") Or Name.StartsWith("=") Or Name.StartsWith("[") Then Return JSRef & Name
        Return $"{JSRef}.{Name}"
    End Function

    Private Sub Send(Script As String)
        If DeferObj Then
            Deferred.Append(Script).Append(";")
        ElseIf DOMHost.DeferDOM Then
            DOMHost.Deferred.Append(Script).Append(";")
        Else
            DOMHost.EvaluateAsync(Script)
        End If
    End Sub

    Private Function Result(Script As String, Optional TimeOut As Integer = 5000) As Object
        Dim Response = New WaitTask(DOMBase) With {.TimeOut = TimeOut}.Wait(DOMHost.EvaluateAsync(Script))
        Return If(Response.Success, Response.Result, Nothing)
    End Function

    Private Shared Function Text(Value As Object) As String
        If Value Is Nothing Then Return ""
        Return Convert.ToString(Value, CultureInfo.InvariantCulture)
    End Function
#End Region

End Class
