' Runs JavaScript stored as named strings in a ResourceManager inside a DOMBase browser. It can
' evaluate synchronously, evaluate as a task, or execute without a result. Each public call first
' copies its ResourceData, or the shared JSResourceData with a new ScriptPath, into the private
' Data field through SetHelperData. ResourceScript then reads Data to find the script text, so
' those two steps must stay in that order. Data is module-wide state: Manager and Culture carry
' over between calls unless a call supplies new ones.
Imports System.Globalization
Imports System.IO
Imports System.Resources
Imports System.Runtime.CompilerServices
Imports CefSharp

Public Module JSResourceHelper

    ''' <summary>
    ''' Return the folder of the file calling this method
    ''' </summary>
    ''' <param name="Path"></param>
    ''' <returns></returns>
    ReadOnly Property GetCallerFolder(<CallerFilePath> Optional Path As String = "") As String
        Get
            Return IO.Path.GetDirectoryName(Path)
        End Get
    End Property

    ''' <summary>
    ''' Shared settings for the overloads that take only a script path: they overwrite its
    ''' ScriptPath, then pass it through SetHelperData, so its Manager, Culture and BaseFolder
    ''' apply.
    ''' </summary>
    Public JSResourceData As ResourceData

    ''' <summary>
    ''' Evaluate a script synchronously
    ''' </summary>
    ''' <param name="Browser"></param>
    ''' <param name="ResourceData"></param>
    ''' <param name="Args"></param>
    ''' <returns></returns>
    Function EvaluateJS(Browser As DOMBase, ResourceData As ResourceData, ParamArray Args() As String) As Object

        SetHelperData(ResourceData)

        ' An empty ParamArray arrives as a zero-length array, and a nonzero Length converts to
        ' True, so the overload with arguments is used only when some were given.
        If Args.Length Then
            Return Browser.Evaluate(ResourceScript(), Args)
        Else
            Return Browser.Evaluate(ResourceScript())
        End If

    End Function

    ''' <summary>
    ''' Evaluate a script synchronously
    ''' </summary>
    ''' <param name="Browser"></param>
    ''' <param name="ScriptPath"></param>
    ''' <param name="Args"></param>
    ''' <returns></returns>
    Function EvaluateJS(Browser As DOMBase, ScriptPath As String, ParamArray Args() As String) As Object

        ' JSResourceData is a field, not a property, so this edits the stored structure itself,
        ' and the path stays set for later calls.
        JSResourceData.ScriptPath = ScriptPath

        SetHelperData(JSResourceData)

        If Args.Length Then
            Return Browser.Evaluate(ResourceScript(), Args)
        Else
            Return Browser.Evaluate(ResourceScript())
        End If

    End Function

    ''' <summary>
    ''' Eval a script asynchronously
    ''' </summary>
    ''' <param name="Browser"></param>
    ''' <param name="ResourceData"></param>
    ''' <param name="Args"></param>
    ''' <returns></returns>
    Function EvaluateJSAsync(Browser As DOMBase, ResourceData As ResourceData, ParamArray Args() As String) As Threading.Tasks.Task(Of JavascriptResponse)

        SetHelperData(ResourceData)

        If Args.Length Then
            Return Browser.EvaluateAsync(ResourceScript(), Args)
        Else
            Return Browser.EvaluateAsync(ResourceScript())
        End If

    End Function

    ''' <summary>
    ''' Eval a script asynchronously
    ''' </summary>
    ''' <param name="Browser"></param>
    ''' <param name="ScriptPath"></param>
    ''' <param name="Args"></param>
    ''' <returns></returns>
    Function EvaluateJSAsync(Browser As DOMBase, ScriptPath As String, ParamArray Args() As String) As Threading.Tasks.Task(Of JavascriptResponse)

        JSResourceData.ScriptPath = ScriptPath

        SetHelperData(JSResourceData)

        If Args.Length Then
            Return Browser.EvaluateAsync(ResourceScript(), Args)
        Else
            Return Browser.EvaluateAsync(ResourceScript())
        End If

    End Function

    ''' <summary>
    ''' Execute a script asynchronously
    ''' </summary>
    ''' <param name="Browser"></param>
    ''' <param name="ResourceData"></param>
    ''' <param name="Args"></param>
    Sub ExecuteJSAsync(Browser As DOMBase, ResourceData As ResourceData, ParamArray Args() As String)

        SetHelperData(ResourceData)

        If Args.Length Then
            Browser.ExecuteAsync(ResourceScript(), Args)
        Else
            Browser.ExecuteAsync(ResourceScript())
        End If

    End Sub

    ''' <summary>
    ''' Execute a script asynchronously
    ''' </summary>
    ''' <param name="Browser"></param>
    ''' <param name="ScriptPath"></param>
    ''' <param name="Args"></param>
    Sub ExecuteJSAsync(Browser As DOMBase, ScriptPath As String, ParamArray Args() As String)

        JSResourceData.ScriptPath = ScriptPath

        SetHelperData(JSResourceData)

        If Args.Length Then
            Browser.ExecuteAsync(ResourceScript(), Args)
        Else
            Browser.ExecuteAsync(ResourceScript())
        End If

    End Sub

    Private Data As ResourceData

    ''' <summary>
    ''' Walks up from the application directory to the nearest folder named bin and returns its
    ''' parent, so C:\proj\bin\Debug gives C:\proj. If there is no bin ancestor, or bin has no
    ''' parent, the application directory is used. The result is kept in a Static local, so the walk
    ''' repeats only while it is empty.
    ''' </summary>
    Private Function BaseFolder() As String

        Static dir As String = ""

        If dir = "" Then

            Dim path As DirectoryInfo = New DirectoryInfo(My.Application.Info.DirectoryPath)

            Do While path IsNot Nothing AndAlso path.Name <> "bin"

                path = path.Parent

            Loop

            If path IsNot Nothing AndAlso path.Parent IsNot Nothing Then
                dir = path.Parent.FullName
            Else
                dir = My.Application.Info.DirectoryPath
            End If

        End If

        Return dir

    End Function

    Private ReadOnly Property IsFromFile As Boolean
        Get
            Return False
        End Get
    End Property

    Private Function ResourceScript() As String

        Dim ResourceKey As String = ""
        Dim Script As String = ""

        If IsFromFile Then

            ResourceKey = Path.Combine(Data.BaseFolder, Data.ScriptPath)

            Try

                Script = File.ReadAllText(ResourceKey)

            Catch ex As Exception

                Console.WriteLine(ex.Message)

            End Try

        Else

            ' Only the file name without its extension is the key, so scripts\click.js becomes
            ' click; a click_min resource is preferred when one exists.
            ResourceKey = Path.GetFileNameWithoutExtension(Data.ScriptPath)

            If Data.Manager.GetString($"{ResourceKey}_min", Data.Culture) IsNot Nothing Then
                ResourceKey &= "_min"
            End If

            ' When neither key exists, GetString gives Nothing, a message goes to the console, and
            ' Nothing is returned to the caller.
            Script = Data.Manager.GetString(ResourceKey, Data.Culture)

            If Script Is Nothing Then
                Console.WriteLine($"Cannot find resource file: {ResourceKey}")
            End If

        End If

        Return Script

    End Function

    ''' <summary>
    ''' Merges a caller's settings into Data. An empty or Nothing BaseFolder (VB treats Nothing as
    ''' equal to "") falls back to the computed folder. A Nothing Manager or Culture keeps the
    ''' earlier value, so a Manager must be supplied at least once before any script can be read.
    ''' IgnoreCase is set on each call, so keys match regardless of case.
    ''' </summary>
    Private Sub SetHelperData(Helper As ResourceData)

        If Helper.BaseFolder = "" Then
            Data.BaseFolder = BaseFolder()
        Else
            Data.BaseFolder = Helper.BaseFolder
        End If

        If Helper.Manager IsNot Nothing Then
            Data.Manager = Helper.Manager
        End If

        If Data.Manager IsNot Nothing Then
            Data.Manager.IgnoreCase = True
        End If

        If Helper.Culture IsNot Nothing Then
            Data.Culture = Helper.Culture
        End If

        Data.ScriptPath = Helper.ScriptPath

    End Sub

    ''' <summary>
    ''' As a Structure it is copied when assigned or passed by value, so later edits to a caller's
    ''' copy do not reach Data.
    ''' </summary>
    Public Structure ResourceData

        Property ScriptPath As String
        Property BaseFolder As String
        Property Manager As ResourceManager
        Property Culture As CultureInfo

    End Structure

End Module
