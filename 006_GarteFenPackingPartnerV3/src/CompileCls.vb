' Turns the user's VB script, plus any library files it pulls in through "Imports name.vb" lines,
' into one source by filling a base template, then compiles it with the CodeDom VB provider.
' SourceCode builds the combined line list and CodeMap; in stepping mode it also instruments each
' procedure with _Enter, _Step and _Exit calls that carry the names and values of the variables in
' scope. Compile runs SourceCode, moves compiler error lines back to script lines and source
' files, and adds unknown-event warnings. A real build also fills the name lists that gate the
' reflective Invoke members, and Eval compiles one-off snippets against proxies of those members.
Imports Extensions
Imports System.CodeDom.Compiler
Imports System.CodeDom.Compiler.CodeDomProvider
Imports System.Reflection
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports System.Text

Class CompileCls
  Private Const FriendFlags As BindingFlags = BindingFlags.Static Or BindingFlags.NonPublic
  Private Const AllFlags As BindingFlags = BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public
  Private Const GetFieldFlags As BindingFlags = BindingFlags.Static Or BindingFlags.GetField Or BindingFlags.NonPublic
  Private Const SetFieldFlags As BindingFlags = BindingFlags.Static Or BindingFlags.SetField Or BindingFlags.NonPublic

  ''' <summary>
  ''' Each include starts at the line count current when it was read, and is inserted at the front,
  ''' so StartLines fall down the list and the first entry with StartLine at or below a line is the
  ''' file holding it.
  ''' </summary>
  Friend CodeMap As New List(Of CodeMapStruct)
  ''' <summary>
  ''' Rebuilt on every Compile: mapped compiler errors, with event warnings merged in line order.
  ''' </summary>
  Friend Errors As New List(Of CompilerError)

  ''' <summary>
  ''' The main script's lines followed by each include's, one entry per source line, so an index
  ''' here is the Lineno used in step calls and error mapping.
  ''' </summary>
  Friend Lines As New List(Of String)
  Friend SourceWrite As Date = Now
  ''' <summary>
  ''' Set only by a test compile with no errors.
  ''' </summary>
  Friend RefAssembly As Assembly
  Friend Script As ScriptStruct
  Friend LibCode As String

  ''' <summary>
  ''' Include names queued while lines are added; includes named inside included files are queued
  ''' too.
  ''' </summary>
  Private Include As New Queue(Of String)
  ''' <summary>
  ''' Filled by LoadScriptModules from the compiled Scripting type; the Invoke members act only on
  ''' names listed in Methods, Props and Fields, and EvalProxies wraps each one.
  ''' </summary>
  Private Methods As New List(Of String)
  Private Props As New List(Of String)
  Private Fields As New List(Of String)
  Private CallAfter As EventHandler
  Private SysMod As Type
  Private ScrMod As Type
  Private EventList As New List(Of String)
  ''' <summary>
  ''' New completes this into a pattern of the form ^(Sub|Function) (prefix|prefix)_ that picks out
  ''' handler declarations.
  ''' </summary>
  Private EventRegex As String = "^(Sub|Function) ("
  ''' <summary>
  ''' Shared by Compile and Eval; each sets OutputAssembly itself before compiling.
  ''' </summary>
  Private CP As CompilerParameters = CompilerParameters()
  Private WithEvents BGCompile As New BackgroundWorker

  Private Sub AddEventWarning(Err As CompilerError)
    For i As Integer = 0 To Errors.Count - 1
      If Err.Line <= Errors(i).Line Then
        Errors.Insert(i, Err)
        Exit Sub
      End If
    Next
    Errors.Add(Err)
  End Sub

  Private Sub AddEventWarnings()
    ' Script lines are counted from 1; the regex and prefix tests are case-sensitive.
    Dim i As Integer = 1

    For Each Text As String In Script.Code.SplitLines
      Text = Text.Trim
      If Regex.IsMatch(Text, EventRegex) Then
        If IsUnknownEvent(Text) Then
          ' Splitting on space and "(" puts the word after Sub or Function at index 1, so "Sub
          ' Foo_Bar(x)" gives Foo_Bar.
          Dim Name As String = Text.Split(" (".ToCharArray)(1)
          Dim Err As New CompilerError("Main script", i, 1, "PP4000", $"Event '{Name}' is not a recognised script event. Check the name in the events menu")
          Err.IsWarning = True
          AddEventWarning(Err)
        End If
      End If
      i += 1
    Next
  End Sub

  ''' <summary>
  ''' Files one finished procedure's step lines under the source holding its first step line, so the
  ''' array must have at least one entry. Code is a copy of the structure, but its Lines list is the
  ''' same object, so the Add reaches CodeMap.
  ''' </summary>
  Private Sub AddScopesToMap(Lines() As Integer)
    Dim Start As Integer = Lines(0)
    For Each Code As CodeMapStruct In CodeMap
      If Start >= Code.StartLine Then
        Code.Lines.Add(Lines)
        Exit Sub
      End If
    Next
  End Sub

  ''' <summary>
  ''' Blank lines are kept too, so line positions stay aligned for error mapping.
  ''' </summary>
  Private Sub AddScriptLines(Text As String)
    For Each Line As String In Text.SplitLines
      Line = Line.TrimSpace
      If Line > "" Then
        ' A line ending in &, comma or > is taken as unfinished and given an explicit
        ' continuation, which SourceCode later uses to keep step calls out of the statement.
        If "&,>".Contains(Line.Last) Then
          Me.Lines.Add($"{Line} _")
        Else
          ' The include line is commented out rather than dropped so line numbers stay aligned;
          ' Substring(8) is the text after "Imports ".
          If Line.StartsWith("Imports") And Line.EndsWith(".vb") Then
            Include.Enqueue(Line.Substring(8))
            Me.Lines.Add($"'{Line}")
          Else
            Me.Lines.Add(Line)
          End If
        End If
      Else
        Me.Lines.Add(Line)
      End If
    Next
  End Sub

  Private Sub bgCompile_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BGCompile.DoWork
    ' Runs on the worker thread as a test compile on the compiler held by ScriptMod; the locals
    ' list is refreshed only when it succeeds.
    If ScriptMod.Compiler.Compile(True) Then ScriptMod.AutoList.GetLocalsAfterCompile
  End Sub

  Private Sub bgCompile_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BGCompile.RunWorkerCompleted
    ' The callback is whichever one CompileAsync stored last.
    If CallAfter IsNot Nothing Then CallAfter.Invoke(Me, New EventArgs)
  End Sub

  Friend Function CanInvoke(Name As String) As Boolean

    Return Methods.Contains(Name)

  End Function

  Friend Sub ClearScript()

    ' IsRunning turns False and the Invoke members return Nothing without calling; the name lists
    ' are left as they are.
    ScrMod = Nothing
    SysMod = Nothing

  End Sub

  ''' <summary>
  ''' Returns True when the compiler reported no errors, warnings allowed. A test compile forces
  ''' stepping mode, writes testcompile.dll and keeps the assembly in RefAssembly; a real build
  ''' writes the script DLL, shows a message on errors and loads the script types on success.
  ''' </summary>
  Friend Function Compile(Test As Boolean) As Boolean
    Dim Res As CompilerResults
    Using CodeCls As CodeDomProvider = CodeDomProvider.CreateProvider("VisualBasic")
      CP.TempFiles = New TempFileCollection(FileMod.TempFolder, False)

      Res = Nothing
      If Test Then
        ' A failure here leaves Res as Nothing, so the function returns False with Errors emptied.
        Try
          ScriptMod.StepMode = ScriptMod.StepModeEnum.Stepping
          CP.OutputAssembly = FileMod.ScriptFolder & "testcompile.dll"
          Res = CodeCls.CompileAssemblyFromSource(CP, SourceCode)
          If Not Res.Errors.HasErrors Then RefAssembly = Res.CompiledAssembly
        Catch
        End Try
      Else

        Try
          CP.OutputAssembly = ScriptMod.ScriptDLLFile
          Res = CodeCls.CompileAssemblyFromSource(CP, SourceCode)
          If Res.Errors.HasErrors Then
            Msg.Show("Errors in script, please see script editor for details", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
          Else
            LoadScriptModules(Res.CompiledAssembly)
          End If
        Catch ex As Exception
          Msg.Show($"Script compile error: {ex.Message}", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End Try

      End If
      Errors.Clear
      If Res IsNot Nothing Then
        If Res.Errors.Count Then
          Dim pre As Integer = Script.Base.Left("'Module Start", False).SplitLines.Length
          For Each Err As CompilerError In Res.Errors
            ' These three diagnostic numbers are dropped, matched as substrings of the joined
            ' text.
            If Not "BC42104BC42109BC40056".Contains(Err.ErrorNumber) Then
              Err.Line = If(Err.Line > pre, (Err.Line - pre - 1) \ 2, Err.Line)
              Err.FileName = "Main script"
              MapError(Err)
              Errors.Add(Err)
            End If
          Next
        End If
        ' Event warnings are added even when there are compile errors.
        AddEventWarnings()
        Compile = Not Res.Errors.HasErrors
      Else
        Compile = False
      End If
    End Using
  End Function

  ''' <summary>
  ''' Compiles Source on its own into a new assembly in memory. A compile error throws with the
  ''' text of the last error, as Eval reports it.
  ''' </summary>
  Friend Function CompileAssembly(Source As String) As Assembly
    Using CodeCls As CodeDomProvider = CodeDomProvider.CreateProvider("VisualBasic")
      ' Fresh parameters, so the shared CP and its output path are left untouched.
      Dim Res As CompilerResults = CodeCls.CompileAssemblyFromSource(CompilerParameters(), {Source})
      If Res.Errors.HasErrors Then Throw New Exception(Res.Errors(Res.Errors.Count - 1).ErrorText)
      Return Res.CompiledAssembly
    End Using
  End Function

  ''' <summary>
  ''' If a compile is already running, none is started, but the callback is still replaced, so the
  ''' running compile reports to the newest callback and the earlier one is not called.
  ''' </summary>
  Friend Sub CompileAsync(CallBack As EventHandler)

    CallAfter = CallBack
    If Not BGCompile.IsBusy Then BGCompile.RunWorkerAsync()

  End Sub

  ''' <summary>
  ''' Builds an in-memory class library at warning level 4 with warnings not fatal, referencing
  ''' framework assemblies plus the application's own exe and DLLs in ExeFolder so scripts can use
  ''' their types.
  ''' </summary>
  Private Function CompilerParameters() As CompilerParameters
    Dim Params As New CompilerParameters
    With Params
      .WarningLevel = 4
      .GenerateInMemory = True
      .GenerateExecutable = False
      .TreatWarningsAsErrors = False
      .ReferencedAssemblies.Add("System.dll")
      .ReferencedAssemblies.Add("System.Core.dll")
      .ReferencedAssemblies.Add("System.Drawing.dll")
      .ReferencedAssemblies.Add("System.Windows.Forms.dll")
      .ReferencedAssemblies.Add("System.Xml.dll")
      .ReferencedAssemblies.Add("System.Xml.Linq.dll")
      .ReferencedAssemblies.Add("Microsoft.VisualBasic.dll")
      .ReferencedAssemblies.Add(ExeFolder & "Packing Partner V3.exe")
      .ReferencedAssemblies.Add(ExeFolder & "Extensions.dll")
      .ReferencedAssemblies.Add(ExeFolder & "DOMView2.dll")
      .ReferencedAssemblies.Add(ExeFolder & "ChilkatDotNet46.dll")
      .ReferencedAssemblies.Add(ExeFolder & "Microsoft.mshtml.dll")
      .ReferencedAssemblies.Add(ExeFolder & "PDFLibNet.dll")
    End With
    CompilerParameters = Params
  End Function

  ''' <summary>
  ''' Returns the names declared on one line as a comma-terminated list, keeping only names followed
  ''' by As, so inferred declarations yield nothing. Lower gives the positions; the names are cut
  ''' from Line in their original case.
  ''' </summary>
  Private Function Declares(Lower As String, Line As String) As String
    ' Dropping the initializer keeps an As inside it from being taken as the declared type.
    Lower = Lower.Split("=").First
    Dim Start As Integer = Lower.LastIndexOf(" as ") + 3
    Dim DecStart As Integer = 0
    ' Leading keywords: modifiers move DecStart past themselves, WithEvents, Each and Catch end
    ' the walk, and Sub, Function and Property move DecStart into the parameter list.
    For Each Part As String In Lower.Substring(0, Start).Split
      Select Case Part
        Case "dim", "private", "for", "friend"
          DecStart += Part.Length + 1
        Case "withevents", "each", "catch"
          DecStart += Part.Length + 1
          Exit For
        Case "property", "function"
          ' For Function and Property the last As is the return type, so Start steps back to the
          ' As before it and only parameters remain.
          Start = Lower.LastIndexOf(" as ", Start - 1) + 3
          DecStart = Lower.IndexOf("(") + 1
          Exit For
        Case "sub"
          DecStart = Lower.IndexOf("(") + 1
          Exit For
        Case Else
          Exit For
      End Select
    Next

    Declares = ""
    ' For "dim a as integer, b as string", DecStart = 4, the region is "a as integer, b as", and
    ' each word just before an "as" is kept, giving "a,b,".
    If Start > DecStart Then
      Dim Name As String = ""
      ' Parenthesised text is removed first, so "arr(5) as integer" yields arr.
      For Each Part As String In RemoveParams(Line.Substring(DecStart, Start - DecStart)).Split
        If Part.ToLower.Equals("as") And Name > "" Then Declares &= Name & ","
        Name = Part
      Next
    End If
  End Function

  ''' <summary>
  ''' Failures are returned, not thrown: a compile error as a new Exception with the last error's
  ''' text, a run-time error as the invocation's inner exception, so callers must check the result's
  ''' type.
  ''' </summary>
  Friend Function Eval(Code As String, Params As String, Values() As Object) As Object
    Using CodeCls As CodeDomProvider = CodeDomProvider.CreateProvider("VisualBasic")
      CP.OutputAssembly = $"{FileMod.ScriptFolder}evalcompile.dll"
      ' A leading ? marks an expression whose value is returned; other code is inserted as
      ' statements.
      If Code.StartsWith("?") Then
        Code = My.Resources.BaseEval.Replace("%eval%", $"Return {Code.Substring(1)}").Replace("%params%", Params).Replace("%methods%", EvalProxies)
      Else
        Code = My.Resources.BaseEval.Replace("%eval%", Code).Replace("%params%", Params).Replace("%methods%", EvalProxies)
      End If

      Dim Res As CompilerResults = CodeCls.CompileAssemblyFromSource(CP, {Code})

      If Res.Errors.HasErrors Then

        Return New Exception(Res.Errors(Res.Errors.Count - 1).ErrorText)

      Else

        Try
          Return Res.CompiledAssembly.GetType("Scripting").GetMethod("Eval").Invoke(Nothing, Values)
        Catch ex As Exception
          If ex.InnerException IsNot Nothing Then
            Return ex.InnerException
          Else
            Return ex
          End If
        End Try

      End If

    End Using

  End Function

  ''' <summary>
  ''' Each proxy forwards by name to InvokeScript, InvokeGet/InvokeSet or InvokeField, so the
  ''' snippet can use script members by their plain names. The lists come from the last real build.
  ''' </summary>
  Private Function EvalProxies() As String
    Dim Result As New StringBuilder
    For Each Meth As String In Methods
      Result.AppendFormat("Function {0}(ParamArray Params() As Object){1}{2}Return InvokeScript(""{0}"",Params){1}End Function{1}{1}", Meth, vbLf, vbTab)
    Next
    For Each Prop As String In Props
      Result.AppendFormat("Property {0}(ParamArray Params() As Object){1}Get{1}{2}Return InvokeGet(""{0}"",Params){1}End Get{1}Set{1}{2}InvokeSet(""{0}"",Value,Params){1}End Set{1}End Property{1}{1}", Prop, vbLf, vbTab)
    Next
    For Each Fld As String In Fields
      Result.AppendFormat("Property {0}{1}Get{1}{2}Return InvokeField(""{0}""){1}End Get{1}Set{1}{2}InvokeField(""{0}"")=Value{1}End Set{1}End Property{1}{1}", Fld, vbLf, vbTab)
    Next
    Return Result.ToString
  End Function

  ''' <summary>
  ''' SourceCode passes its InHeader and InScope, so here the first flag means inside a procedure
  ''' and the second means at module level; a procedure start sets the first and clears the second,
  ''' and its end does the reverse.
  ''' </summary>
  Private Sub GetScope(Lower As String, ByRef InScope As Boolean, ByRef InSpace As Boolean)
    ' Static, so the saved value lasts across calls and instances.
    Static EndIfScope As Boolean = False

    If PassedStart(Lower) Then
      InSpace = False
      InScope = True
    ElseIf PassedEnd(Lower) Then
      InSpace = True
      InScope = False
    ElseIf InSpace Then
      ' At module level, #If clears the procedure flag and saves it, and #End If restores the
      ' saved value.
      If Lower.StartsWith("#if") Then
        InScope = False
        EndIfScope = InScope
      ElseIf Lower.StartsWith("#end if") Then
        InScope = EndIfScope
      End If
    End If

  End Sub

  ''' <summary>
  ''' Unknown names, a failed call (logged) and an unloaded script all give Nothing.
  ''' </summary>
  Friend Function Invoke(Name As String, ParamArray Params As Object()) As Object
    If ScrMod IsNot Nothing Then
      If Methods.Contains(Name) Then
        Try
          Invoke = ScrMod.InvokeMember(Name, BindingFlags.InvokeMethod, Nothing, Nothing, Params)
        Catch ex As Exception
          ReportInvokeError(Name, ex)
        End Try
      End If
    Else
      Invoke = Nothing
    End If
  End Function

  ''' <summary>
  ''' Default property, so an instance indexed by a name reads or writes a non-public static field
  ''' of the script type; unknown names read as Nothing and writes to them are ignored.
  ''' </summary>
  Friend Default Property InvokeField(Name As String) As Object
    Get
      If ScrMod IsNot Nothing Then
        If Fields.Contains(Name) Then
          Try
            InvokeField = ScrMod.InvokeMember(Name, FriendFlags Or BindingFlags.GetField, Nothing, Nothing, Nothing)
          Catch ex As Exception
            ReportInvokeError(Name, ex)
          End Try
        End If
      Else
        InvokeField = Nothing
      End If
    End Get
    Set(value As Object)
      If ScrMod IsNot Nothing Then
        If Fields.Contains(Name) Then
          Try
            ScrMod.InvokeMember(Name, FriendFlags Or BindingFlags.SetField, Nothing, Nothing, {value})
          Catch ex As Exception
            ReportInvokeError(Name, ex)
          End Try
        End If
      End If
    End Set
  End Property

  Friend Function InvokeGet(Name As String, ParamArray Params As Object()) As Object
    If ScrMod IsNot Nothing Then
      If Props.Contains(Name) Then
        Try
          InvokeGet = ScrMod.InvokeMember(Name, BindingFlags.GetProperty, Nothing, Nothing, Params)
        Catch ex As Exception
          ReportInvokeError(Name, ex)
        End Try
      End If
    Else
      InvokeGet = Nothing
    End If
  End Function

  ''' <summary>
  ''' For SetProperty, InvokeMember takes the new value as the last element of Params.
  ''' </summary>
  Friend Sub InvokeSet(Name As String, ParamArray Params As Object())
    If ScrMod IsNot Nothing Then
      If Props.Contains(Name) Then
        Try
          ScrMod.InvokeMember(Name, BindingFlags.SetProperty, Nothing, Nothing, Params)
        Catch ex As Exception
          ReportInvokeError(Name, ex)
        End Try
      End If
    End If
  End Sub

  Friend ReadOnly Property IsRunning As Boolean
    Get
      ' True from a successful real build until ClearScript; test compiles do not set it.
      Return ScrMod IsNot Nothing
    End Get
  End Property

  ''' <summary>
  ''' With an empty EventList every handler line counts as unknown.
  ''' </summary>
  Private Function IsUnknownEvent(Line As String) As Boolean
    For Each s As String In EventList
      If Line.StartsWith(s) Then Return False
    Next
    Return True
  End Function

  ''' <summary>
  ''' Lists public static methods other than special names such as accessors, public properties and
  ''' non-public static fields. Without a Scripting type the old lists stay.
  ''' </summary>
  Private Sub LoadScriptModules(Assy As Assembly)
    SysMod = Assy.GetType("SystemMod")
    ScrMod = Assy.GetType("Scripting")
    If ScrMod IsNot Nothing Then
      Methods.Clear()
      For Each Proc As MethodInfo In ScrMod.GetMethods
        If Proc.IsStatic And Not Proc.IsSpecialName Then
          Methods.Add(Proc.Name)
        End If
      Next
      Props.Clear()
      For Each Prop As PropertyInfo In ScrMod.GetProperties()
        Props.Add(Prop.Name)
      Next
      Fields.Clear()
      For Each Field As FieldInfo In ScrMod.GetFields(BindingFlags.Static Or BindingFlags.NonPublic)
        Fields.Add(Field.Name)
      Next
    End If
  End Sub

  Private Sub MapError(ByRef Item As CompilerError)
    For Each Code As CodeMapStruct In CodeMap
      If Item.Line >= Code.StartLine Then
        Item.Line -= Code.StartLine
        Item.FileName = Code.FileName
        Exit Sub
      End If
    Next
  End Sub

  ''' <summary>
  ''' StartLine is the index in the combined lines where the file begins; LocalLine is set only on
  ''' copies returned by MapSource; Lines gathers the step lines of each finished procedure.
  ''' </summary>
  Friend Structure CodeMapStruct
    Public FileName As String
    Public StartLine As Integer
    Public LocalLine As Integer
    Public Lines As List(Of Integer())
    Public Sub New(NewName As String, NewLine As Integer)
      FileName = NewName
      StartLine = NewLine
      Lines = New List(Of Integer())
    End Sub
  End Structure

  ''' <summary>
  ''' Returns a copy with LocalLine set to the line within the file; without a match it returns an
  ''' empty entry whose FileName and Lines are Nothing.
  ''' </summary>
  Public Function MapSource(Line As Integer) As CodeMapStruct
    For Each Code As CodeMapStruct In CodeMap
      If Line >= Code.StartLine Then
        Code.LocalLine = Line - Code.StartLine
        Return Code
      End If
    Next
    Return New CodeMapStruct
  End Function

  ''' <summary>
  ''' One Public ReadOnly member per image, text and ScriptAssets ini setting, named by its tag and
  ''' loaded by tag at run time, so each tag must be a valid identifier.
  ''' </summary>
  Private Function NamedAssets() As String
    Dim NewCode As New List(Of String)
    If ScriptAssets.AssetImages IsNot Nothing Then
      For Each Img As Image In ScriptAssets.AssetImages
        NewCode.Add($"Public ReadOnly {Img.Tag} As Image = ScriptAssets.GetImage(""{Img.Tag}"")")
      Next
    End If
    If ScriptAssets.AssetTexts IsNot Nothing Then
      For Each Txt As ScriptMod.TextStruct In ScriptAssets.AssetTexts
        NewCode.Add($"Public ReadOnly {Txt.Tag} As String = ScriptAssets.GetText(""{Txt.Tag}"")")
      Next
    End If
    For Each Setting In PublicMod.Ini.SectionValues("ScriptAssets")
      NewCode.Add($"Public ReadOnly {Setting.Name} As String = ScriptAssets.GetSetting(""{Setting.Name}"")")
    Next
    NamedAssets = NewCode.JoinLines
  End Function

  Sub New()

    EventList.Clear()
    For Each sLine As String In My.Resources.ScriptEvents.SplitLines
      ' Split on = or ·: the text before the first underscore of the first field becomes a regex
      ' alternative, and the second field is an accepted event prefix.
      Dim Line As String() = sLine.Split("=·".ToCharArray)
      Dim RegexPart As String = Line.First.Split("_").First & "|"
      ' Only a repeat of the alternative just added is skipped; an earlier one is added again,
      ' which does not change what matches.
      If Not EventRegex.EndsWith(RegexPart) Then EventRegex &= RegexPart
      EventList.Add(Line(1))
    Next
    ' Prefixes A and B give ^(Sub|Function) (A|B)_.
    EventRegex = $"{EventRegex.TrimEnd("|")})_"

  End Sub

  Private Function PassedEnd(Text As String) As Boolean
    Return Regex.IsMatch(Text, "^end (sub|function|get|set)")
  End Function

  ''' <summary>
  ''' Expects lowercase, comment-free text; get and set need no following space.
  ''' </summary>
  Private Function PassedStart(Text As String) As Boolean
    Return Regex.IsMatch(Text, "^(sub |function |get|set)")
  End Function

  ''' <summary>
  ''' Copies characters outside parentheses and drops the brackets, so "arr(5) as" gives "arr as".
  ''' </summary>
  Private Function RemoveParams(Text As String) As String
    Dim FoundParam As Boolean = False
    RemoveParams = ""

    For Each Asc As Char In Text
      If Asc = "(" Then
        FoundParam = True
      ElseIf Asc = ")" Then
        FoundParam = False
      ElseIf Not FoundParam Then
        RemoveParams &= Asc
      End If
    Next
  End Function

  Private Sub ReportInvokeError(Name As String, Ex As Exception)

    ' Reflection wraps the script's own exception, so the inner one is logged with its stack
    ' trace.
    If Ex.InnerException IsNot Nothing Then Ex = Ex.InnerException
    LoggingMod.PrintLog($"Error in {Name}: {vbLf}{Ex.Message}{vbLf}{Ex.StackTrace}")

  End Sub

  ''' <summary>
  ''' Joins the scope entries and removes duplicates: {"", "a,b,", "b,c,"} gives "a,b,c"; entries
  ''' with no names give "".
  ''' </summary>
  Private Function ScopedList(Scoped() As String) As String
    Dim Result As New List(Of String)
    Dim List As String = Join(Scoped, "").TrimEnd(",")
    For Each Name As String In List.Split(",")
      If Not Result.Contains(Name) Then Result.Add(Name)
    Next
    Return Join(Result.ToArray, ",").TrimEnd(",")
  End Function

  Friend Sub SetJumpLine(Line As Integer)
    ' System does no checks, so this needs a loaded build.
    System("SetJumpLine", Line)
  End Sub

  ''' <summary>
  ''' For a Structure or Enum line, moves i to the line after the first line starting with "end "
  ''' and loads it into Text, returning True; a procedure start returns False, anything else True.
  ''' </summary>
  Private Function SkipDefines(ByRef Text As String, ByRef i As Integer) As Boolean
    If Text.StartsWith("structure") Or Text.StartsWith("enum") Then
      For i = i + 1 To Lines.Count - 1
        Text = Lines(i).ToLower
        If Text.StartsWith("end ") Then
          i += 1
          Text = Lines(i).ToLower
          SkipDefines = True
          Exit For
        End If
      Next
    ElseIf PassedStart(Text) Then
      SkipDefines = False
    Else
      SkipDefines = True
    End If
  End Function

  ''' <summary>
  ''' Gathers the lines, then in stepping mode walks them with NewCode as a stack of comma lists of
  ''' names, one per open block, writing each line into ScopeBlock with step hooks. The result fills
  ''' Script.Base.
  ''' </summary>
  Private Function SourceCode() As String
    Dim NewCode As New List(Of String)
    Dim InScope As Boolean = True
    Dim InHeader As Boolean = False
    Dim InStatement As Boolean = False
    Dim CaseOf As Boolean = False
    Dim SkipEnd As Boolean = False
    Dim Text As String = ""
    Dim Methname As String = ""

    Lines.Clear()
    Include.Clear()
    CodeMap.Clear()
    CodeMap.Add(New CodeMapStruct("Main script", 0))
    AddScriptLines(Script.Code)
    ' An include found inside another include is read in the same loop and mapped at the line
    ' count where its text begins.
    While Include.Count
      CodeMap.Insert(0, New CodeMapStruct(Include.Dequeue, Lines.Count))
      Dim Path As String = $"{ScriptMod.LibFolder}{CodeMap.First.FileName}"
      ' Off the dialog's UI thread, the file at LibPath comes from LibCode instead of disk.
      If ScriptMod.ScriptDlg.InvokeRequired And Path = ScriptMod.LibPath Then
        AddScriptLines(LibCode)
      Else
        AddScriptLines(FileMod.ReadText(Path))
      End If
    End While

    Dim HasSteps As Boolean = StepMode = ScriptMod.StepModeEnum.Stepping
    Dim Declarations As String = ""
    ' Friend declarations from all lines are collected once and added to every scope entry, so
    ' each step call shows them.
    If HasSteps Then
      For i As Integer = 0 To Lines.Count - 1
        Text = TrimComment(Lines(i).ToLower)
        If Text.StartsWith("friend ") Then
          Declarations &= Declares(Text, Lines(i))
        End If
      Next
    End If
    Dim ScopeBlock As New StringBuilder

    Dim Jumpable As Boolean = False
    Dim Lineno As Integer = 0
    Dim SubBlock As Integer = 0
    Dim EndBlock As Integer = 0
    Dim WithBlock As Integer = 0
    Dim PropName As String = ""
    Dim PropScope As Integer = 0
    Dim ScopeLines() As Integer = {}

    NewCode.Add("")
    ScopeLines.Clear()
    For Each Line As String In Lines
      ' No hooks here, but the line still takes two output lines, keeping the spacing Compile
      ' relies on.
      If Line = "" OrElse Line.First = "'" Then
        ScopeBlock.Append($"{vbLf}{Line}{vbLf}")
      Else
        Text = TrimComment(Line.ToLower)
        ' EndBlock, SubBlock and WithBlock mark the offsets before the step call, before the line
        ' and after it, for inserts made once the scope change is known.
        EndBlock = ScopeBlock.Length

        ' Step calls go in only while InHeader is set, and not on a line that continues a
        ' statement or between Select Case and its first Case, where VB allows no statement.
        If HasSteps And InHeader And Not (InStatement Or CaseOf) Then
          Dim ScopedDecs As String = ScopedList(NewCode.ToArray)
          ' _Step gets the combined line index, the names as one quoted string and their current
          ' values as an array.
          ScopeBlock.Append($"_Step({Lineno},{ScopedDecs.QuoteD},{{{ScopedDecs}}})")
          ScopeLines.Add(Lineno)
        End If

        SubBlock = ScopeBlock.Length
        ScopeBlock.Append($"{vbLf}{Line}{vbLf}")
        WithBlock = ScopeBlock.Length

        ' Each line is followed by an empty line, so a continued line also makes that empty line a
        ' continuation and keeps the statement joined.
        If Line.EndsWith(" _") Then
          ScopeBlock.Append(" _")
          InStatement = True
        Else
          InStatement = False
        End If

        ' Get adds and Set subtracts; at End Property a lone Get makes the property ReadOnly and a
        ' lone Set WriteOnly, as VB requires when one accessor is present.
        If Text.StartsWith("property") Then
          PropName = Line
          PropScope = 0
        ElseIf Text.StartsWith("get") Then
          PropScope += 1
        ElseIf Text.StartsWith("set") Then
          PropScope -= 1
        ElseIf Text.StartsWith("end property") Then
          If PropName > "" Then
            If PropScope = 1 Then
              ScopeBlock.Replace(PropName, $"ReadOnly {PropName}")
            ElseIf PropScope = -1 Then
              ScopeBlock.Replace(PropName, $"WriteOnly {PropName}")
            End If
          End If
        End If

        If HasSteps Then
          Dim oldscope As Boolean = InScope

          GetScope(Text, InHeader, InScope)

          ' On leaving a procedure, its step lines are filed, :_Exit() goes before the End line,
          ' and _End: before that line's step call if a Return was rewritten; the later offset is
          ' written first so EndBlock stays valid. On entering, _Enter(): opens the line after the
          ' header.
          If oldscope <> InScope Then
            If InScope Then
              AddScopesToMap(ScopeLines)
              ScopeBlock.Insert(SubBlock, ":_Exit()")
              If Jumpable Then ScopeBlock.Insert(EndBlock, "_End:")
              ScopeLines.Clear()
            Else
              ScopeBlock.Insert(WithBlock, "_Enter():")
            End If
          End If

          If InScope And (Jumpable Or Text.StartsWith("end function") Or Text.StartsWith("end property")) Then
            Jumpable = False
            Methname = ""
          End If

          ' Scope indexes the innermost open block.
          Dim Scope As Integer = NewCode.Count - 1
          Select Case Text.Split.First
            ' A single-line If has text after Then and opens no block.
            Case "if" : If Not Text.Contains(" then ") Then NewCode.Add(Declarations)
            Case "for", "do", "while", "try"
              NewCode.Add(Declarations)
            ' Branches replace the innermost entry, dropping names declared in the previous
            ' branch.
            Case "else", "elseif", "finally"
              NewCode(Scope) = Declarations
            Case "catch"
              NewCode(Scope) = Declarations & Declares(Text, Line)
            ' Closers pop the innermost entry, except the End of an Enum, Structure or Interface,
            ' which opened none.
            Case "end", "loop", "next"
              If Not SkipEnd Then NewCode.RemoveAt(Scope)
              SkipEnd = False
            Case "select"
              CaseOf = True
              NewCode.Add(Declarations)
            Case "case"
              CaseOf = False
              NewCode(Scope) = Declarations
            ' The function's own name is watched as its return variable.
            Case "function"
              Methname = Line.Mid(" ", "(")
              NewCode.Add(Declarations & Methname & "," & Declares(Text, Line))
            Case "property"
              Methname = Line.Mid(" ", "(")
              NewCode.Add(Declarations & Declares(Text, Line))
            Case "get"
              NewCode.Add(Declarations & Methname & ",")
            Case "set"
              If Line.Contains("(") Then
                NewCode.Add(Declarations & Declares(Text, Line))
              Else
                NewCode.Add(Declarations & "Value,")
              End If
            Case "return"

              ' Return becomes an assignment and a jump to _End so _Exit still runs: "Return x +
              ' 1" in function Foo becomes "Foo = x + 1: Goto _End". Substring(6) drops the word
              ' Return, and the replace is limited to this line's text.
              Dim Len As Integer = ScopeBlock.Length - SubBlock
              If Methname > "" Then
                ScopeBlock.Replace(Line, $"{Methname} ={Line.Substring(6)}: Goto _End", SubBlock, Len)
              Else
                ScopeBlock.Replace(Line, $"Goto _End{Line.Substring(6)}", SubBlock, Len)
              End If
              Jumpable = True
            Case "module", "class", "sub", "using", "with"
              NewCode.Add(Declarations & Declares(Text, Line))
            Case "enum", "structure", "interface"
              SkipEnd = True
            Case "dim", "private"
              ' Local declarations join the innermost block's names.
              If Not SkipEnd Then NewCode(Scope) &= Declares(Text, Line)
          End Select

        End If
      End If
      Lineno += 1
    Next

    Dim SetModeText As String = Ini("Script", "TestMode", False).ToString

    SourceCode = Script.Base.Replace("%script%", ScopeBlock.ToString).Replace("%test%", SetModeText).Replace("%assets%", NamedAssets)
    ' The source is written to disk on a separate task that is not awaited.
    Task.Run(Sub() WriteSource(SourceCode))

  End Function

  Friend Function System(Name As String, ParamArray Params As Object()) As Object
    Return SysMod.InvokeMember(Name, BindingFlags.InvokeMethod, Nothing, Nothing, Params)
  End Function

  Private Function TrimComment(Text As String) As String
    Dim InQuotes As Boolean = False
    TrimComment = ""

    For Each Asc As Char In Text
      If Not InQuotes And Asc = "'" Then
        ' Drops everything from the first apostrophe outside double quotes: x = "a'b" ' note gives
        ' x = "a'b". Lines without a comment come back untrimmed.
        Return TrimComment.Trim
      ElseIf Asc = """" Then
        InQuotes = Not InQuotes
      End If
      TrimComment &= Asc
    Next
  End Function

  Private Sub WriteSource(Code As String)
    IO.File.WriteAllText(ScriptVBPath, Code)
  End Sub
End Class
