' Builds code-completion data for script text by reflection. A background load reads the running
' assembly and a filtered set of its referenced assemblies, collecting namespaces, extension
' methods and the public members of types whose names end in "Mod". After each compile, the
' compiled lines are read to record module and class members, method parameters and declared
' locals, each tagged with a scope string. Lookups search locals first, then modules, then
' publics, then assembly types. The list, method and case queries return without work until the
' background load has set Initialized.
Imports System.Reflection
Imports System.Text.RegularExpressions

Class ScriptAutoCls
  ''' <summary>
  ''' NonPublic is included so private members of the compiled script's modules can be found.
  ''' </summary>
  Private LocalFlags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic
  Private ExtensionType As Type = GetType(Runtime.CompilerServices.ExtensionAttribute)
  ''' <summary>
  ''' Type names are kept as strings. FullType is assembly-qualified so Type.GetType can reload the
  ''' declaring type, and BaseType is the first parameter's type name with the ByRef "&amp;"
  ''' removed.
  ''' </summary>
  Private Structure ExtensionStruct
    Dim VarName, FullType, ReturnType, BaseType As String
  End Structure
  ''' <summary>
  ''' Scope is either a module or class name, or "Module.Method" for locals and parameters, so a
  ''' caller's scope can be matched by prefix.
  ''' </summary>
  Private Structure LocalStruct
    Dim VarName As String
    Dim Type As Type
    Dim Scope As String
  End Structure
  Private Structure PublicStruct
    Dim VarName As String
    Dim Type As Type
  End Structure
  Private ENDNUMS() As Char = "1234567890".ToArray
  Private Assemblies As New List(Of Assembly)
  Private NameSpaces As New List(Of String)
  Private Extensions As New List(Of ExtensionStruct)
  Private Publics As New List(Of PublicStruct)
  Private Modules As New List(Of Type)
  Private Locals As New List(Of LocalStruct)
  ''' <summary>
  ''' Set only after the background load finishes; GetTypeList, GetMethodList and GetMemberCase
  ''' return early until then.
  ''' </summary>
  Private Initialized As Boolean = False

#Region "Load Assemblies"
  ''' <summary>
  ''' The Contains check makes a repeated assembly a no-op, so its namespaces and extensions are not
  ''' recorded twice.
  ''' </summary>
  Private Sub AddAssembly(Asm As Assembly)
    If Not Assemblies.Contains(Asm) Then
      Assemblies.Add(Asm)
      AddNamespaces(Asm)
      LoadExtensions(Asm)
    End If
  End Sub
  ''' <summary>
  ''' Returns True only when the method carries ExtensionAttribute and was recorded.
  ''' LoadPublicMembers relies on False to store the method as a public member instead. Parameter 0
  ''' is the extended type.
  ''' </summary>
  Private Function AddExtension(Item As MethodInfo) As Boolean
    If IsExtension(Item) Then
      Dim Itm As New ExtensionStruct With {.VarName = Item.Name}
      Itm.FullType = Item.DeclaringType.AssemblyQualifiedName
      Itm.ReturnType = ReturnType(Item.ReturnType)
      Itm.BaseType = Item.GetParameters(0).ParameterType.Name.TrimEnd("&")
      Extensions.Add(Itm)
      Return True
    Else
      Return False
    End If
  End Function
  Private Sub AddPublic(VarName As String, Type As Type)
    Dim Item As New PublicStruct With {.VarName = VarName, .Type = Type}
    Publics.Add(Item)
  End Sub
  Private Sub AddListEntry(Name As String, List As List(Of String))
    ' Cull secondary and ignored members
    If Name.StartsWith("_") Or Name.EndsWith("EventHandler") Then Return
    ' This is a partial match, so any name containing one of these words is dropped, not just
    ' exact names.
    If Regex.IsMatch(Name, "Finalize|GetType|GetTypeCode|MemberwiseClone|value__|Func\(|Func`") Then Return
    Name = Name.ReplaceM("`1|(Of |`2|(Of ")
    If Not List.Contains(Name) Then List.Add(Name)
  End Sub
  Private Sub AddLocal(VarName As String, Type As Type, Scope As String)
    Dim Item As New LocalStruct With {.VarName = VarName, .Type = Type, .Scope = Scope}
    Locals.Add(Item)
  End Sub
  ''' <summary>
  ''' Entry is ByRef so the caller keeps this type for the method lines that follow. A field
  ''' starting with "_" that backs a property of the same name without the underscore is stored
  ''' under the property name, so "_Count" becomes "Count".
  ''' </summary>
  Private Sub AddLocalModule(Line As String, Ref As Assembly, ByRef Entry As Type)
    Entry = Ref.GetType(Line.Right(" "))
    For Each itm As FieldInfo In Entry.GetFields(LocalFlags)
      If itm.Name.StartsWith("_") AndAlso Entry.GetProperty(itm.Name.Substring(1), LocalFlags) IsNot Nothing Then
        AddLocal(itm.Name.Substring(1), itm.FieldType, Entry.Name)
      Else
        AddLocal(itm.Name, itm.FieldType, Entry.Name)
      End If
    Next
    For Each itm As Type In Entry.GetNestedTypes(LocalFlags)
      AddLocal(itm.Name, itm, Entry.Name)
    Next
    Modules.Add(Entry)
  End Sub
  ''' <summary>
  ''' Constructors are found only under the name "New", which uses the first constructor. Other
  ''' names use the first public method with that name.
  ''' </summary>
  Private Sub AddLocalVariables(Name As String, Scope As Type)
    Dim Args As MethodBase
    If Name = "New" Then
      Args = Scope.GetConstructors()(0)
    Else
      Args = Scope.GetMethods.First(Function(m) m.Name = Name)
    End If
    If Args IsNot Nothing Then
      ' Reflection gives method-body locals no names, so each is stored under its sanitised type
      ' name until AddNameToLocals renames it from the source declaration.
      For Each Itm As Reflection.LocalVariableInfo In Args.GetMethodBody.LocalVariables
        AddLocal(Sanitise(Itm.LocalType.Name), Itm.LocalType, Scope.Name & "." & Name)
      Next
      For Each Itm As Reflection.ParameterInfo In Args.GetParameters
        AddLocal(Itm.Name, Itm.ParameterType, Scope.Name & "." & Name)
      Next
    End If
  End Sub
  Private Sub AddNamespaces(Asm As Assembly)
    For Each Type As Type In Asm.GetTypes
      If Type.Namespace IsNot Nothing Then
        If Not NameSpaces.Contains(Type.Namespace) Then NameSpaces.Add(Type.Namespace)
      End If
    Next
  End Sub
  Private Sub AddNameToLocals(Line As String, Method As String)
    ' The quoted-string alternative consumes literals so text inside quotes is not read as a
    ' declaration. Group 1 is the declared name, group 2 the type, and groups 3 and 4 capture
    ' array parentheses after the name or type.
    Dim Itm = Regex.Match(Line, """+.*""|(?<1>\w+)(?<3>\(*)\S*\s+(?:as\s+new|as)\s+(?<2>\w+)(?<4>(?:\(\))*)", RegexOptions.IgnoreCase)
    Dim VarType = Itm.Groups(1).Value
    Dim VarName = Itm.Groups(2).Value
    ' The type text gets "[]" appended for either array form, so it can match the type name
    ' recorded for an array local.
    If Itm.Groups(3).Length Or Itm.Groups(4).Length Then VarName &= "[]"
    AddLocalName(VarType, VarName, Method)
  End Sub
  Public Sub BGLoadTypes()
    ' Loading runs on a thread-pool task so the caller is not blocked; it starts only while
    ' Publics is still empty.
    If Publics.Count = 0 Then Task.Run(Sub() LoadTypes())
  End Sub
  ''' <summary>
  ''' Maps a member to the type it yields: a field or property to its type, a method to its return
  ''' type and an event to its handler delegate type. Anything else, such as a nested Type, is
  ''' returned as it is.
  ''' </summary>
  Private Function CastInfo(Info As MemberInfo) As Type
    Select Case Info.MemberType
      Case MemberTypes.Field : Return CType(Info, FieldInfo).FieldType
      Case MemberTypes.Method : Return CType(Info, MethodInfo).ReturnType
      Case MemberTypes.Property : Return CType(Info, PropertyInfo).PropertyType
      Case MemberTypes.Event : Return CType(Info, EventInfo).EventHandlerType
      Case Else
        Return Info
    End Select
  End Function
  Friend Function FindKnownType(Name As String, Scope As String) As Type
    ' Only the first segment before "." or "(" is matched against locals, modules and publics, so
    ' "frm.Controls(0)" looks up "frm".
    Dim VarName = Name.Split(".").First.Split("(").First
    For Each Local In Locals
      ' An empty scope matches every local. Otherwise the local's scope must be a prefix of the
      ' caller's, so scope "Main.Run" sees locals of "Main" and "Main.Run".
      If Scope = "" Or Scope.StartsWith(Local.Scope, StringComparison.OrdinalIgnoreCase) Then
        If Local.VarName.Equals(VarName, StringComparison.OrdinalIgnoreCase) Then Return Local.Type
      End If
    Next
    For Each Module_ In Modules
      If Module_.Name.Equals(VarName, StringComparison.OrdinalIgnoreCase) Then Return Module_
      For Each Member In Module_.GetMembers(LocalFlags)
        If Member.Name.Equals(VarName, StringComparison.OrdinalIgnoreCase) Then Return CastInfo(Member)
      Next
    Next
    For Each Public_ In Publics
      If Public_.VarName.Equals(VarName, StringComparison.OrdinalIgnoreCase) Then Return Public_.Type
    Next
    ' The full dotted name is used from here on. Each assembly is tried by exact name first, then
    ' by a suffix match on exported full names, then Type.GetType.
    Name = Name.Replace("mshtml.HTML", "mshtml.DispHTML")
    For Each Ref In Assemblies
      Dim t = Ref.GetType(Name)
      If t Is Nothing Then
        For Each Type In Ref.GetExportedTypes
          If Type.FullName.EndsWith(Name, StringComparison.OrdinalIgnoreCase) Then Return Type
        Next
      Else
        Return t
      End If
    Next
    Return Type.GetType(Name)
  End Function
  ''' <summary>
  ''' Classifies the first token of an expression. A trailing quote gives String, a number gives
  ''' Decimal, and any name starting with "now" gives DateTime. "if" is rewritten to ".IIf" so
  ''' ResolveType, which starts at segment 1, resolves IIf on the Interaction type.
  ''' </summary>
  Friend Function FindParentType(ByRef Name As String, Scope As String) As Type
    If Name.EndsWith(Chr(34)) Then
      Return GetType(String)
    ElseIf IsNumeric(Name) Then
      Return GetType(Decimal)
    ElseIf Name.StartsWith("now", StringComparison.OrdinalIgnoreCase) Then
      Return Now.GetType
    ElseIf Name.Equals("if", StringComparison.OrdinalIgnoreCase) Then
      Name = ".IIf"
      Return GetType(Microsoft.VisualBasic.Interaction)
    Else
      Return FindKnownType(Name, Scope)
    End If
  End Function

  ''' <summary>
  ''' Uses a prefix match, and the first extension whose base type matches wins. Root becomes that
  ''' extension's return type, or Nothing when Type.GetType cannot load it.
  ''' </summary>
  Private Sub GetExtension(Name As String, ByRef Root As Type)
    For Each Extn In Extensions
      If Extn.VarName.StartsWith(Name, StringComparison.OrdinalIgnoreCase) AndAlso TypeMatches(Root.Name, Extn.BaseType) Then
        Root = Type.GetType(Extn.ReturnType)
        Return
      End If
    Next
  End Sub
  ''' <summary>
  ''' Walks the compiled lines as a small state machine. A module or class line sets Entry, a sub or
  ''' function line opens a method scope and records its parameters and locals, and "as" lines
  ''' inside a method rename those locals. The Assets module is always added last.
  ''' </summary>
  Public Sub GetLocalsAfterCompile()
    Locals.Clear()
    Modules.Clear()
    Dim Entry As Type = Nothing
    Dim InFunction As Boolean = False
    Dim MethodName As String = ""
    For Each Line As String In Compiler.Lines
      ' The in-method check comes first, so declaration lines are never mistaken for module or
      ' method headers.
      If InFunction And Line.Contains(" as ", True) Then
        AddNameToLocals(Line, MethodName)
      ElseIf Regex.IsMatch(Line, "^module |^class ", RegexOptions.IgnoreCase) Then
        AddLocalModule(Line, Compiler.RefAssembly, Entry)
      ElseIf Regex.IsMatch(Line, "^sub |^function ", RegexOptions.IgnoreCase) Then
        MethodName = Line.Mid(" ", "(").Trim
        ' Requires that a module or class line was seen earlier, since Entry supplies the type
        ' searched for the method.
        AddLocalVariables(MethodName, Entry)
        InFunction = True
      ElseIf Regex.IsMatch(Line, "^end (?:sub|function)", RegexOptions.IgnoreCase) Then
        InFunction = False
      End If
    Next
    AddLocalModule("Module Assets", Compiler.RefAssembly, Nothing)
  End Sub
  ''' <summary>
  ''' Rewrites Name in place with the declared casing of each segment. If local "MyForm" is a Form,
  ''' "myform.text" becomes "MyForm.Text". Parts after the first unresolved segment keep their typed
  ''' casing.
  ''' </summary>
  Public Sub GetMemberCase(ByRef Name As String, Scope As String)
    If Not Initialized Then Return
    Dim Parts = Name.Split(".")
    For Each Loc As LocalStruct In Locals
      If Loc.VarName.Equals(Parts.First, StringComparison.OrdinalIgnoreCase) Then
        ResolveMemberCase(Loc.Type, Loc.VarName, Parts, Name) : Return
      End If
    Next
    For Each itm In Modules
      If itm.Name.Equals(Parts.First, StringComparison.OrdinalIgnoreCase) Then
        ResolveMemberCase(itm, itm.Name, Parts, Name) : Return
      End If
      For Each Member In itm.GetMembers(LocalFlags)
        If Member.Name.Equals(Parts.First, StringComparison.OrdinalIgnoreCase) Then
          ResolveMemberCase(Member, Member.Name, Parts, Name) : Return
        End If
      Next
    Next
    For Each Public_ In Publics
      If Public_.VarName.Equals(Parts.First, StringComparison.OrdinalIgnoreCase) Then
        ResolveMemberCase(Public_.Type, Public_.VarName, Parts, Name) : Return
      End If
    Next
  End Sub
  ''' <summary>
  ''' On a case-insensitive hit, Info advances to that member so the next segment is resolved
  ''' against its type. Otherwise an extension with the exact name and a matching base type moves
  ''' Info to its return type. False ends the caller's loop.
  ''' </summary>
  Private Function SetMemberCase(ByRef Name As String, ByRef Info As MemberInfo) As Boolean
    Dim Item = CastInfo(Info).GetMember(Name, LocalFlags Or BindingFlags.IgnoreCase)
    If Item.Count Then
      Info = Item.First
      Name = Info.Name
      Return True
    Else
      For Each Extn In Extensions
        If Extn.VarName.Equals(Name, StringComparison.OrdinalIgnoreCase) AndAlso TypeMatches(CastInfo(Info).Name, Extn.BaseType) Then
          Info = Type.GetType(Extn.ReturnType)
          Name = Extn.VarName
          Return Info IsNot Nothing
        End If
      Next
    End If
  End Function
  Public Sub GetMethodList(Name As String, Scope As String, ByRef Info As List(Of MemberInfo))
    If Not Initialized Then Return
    ' Module members whose name equals the whole of Name are included, with at most one per
    ' module.
    Info = FindLocalMembers(Name).ToList
    Dim Root = FindParentType(Name, Scope)
    ' NotLast stops before the final segment. For "sb.Append" with sb a StringBuilder, Root stays
    ' StringBuilder and the Append overloads are listed.
    ResolveType(Root, Name, False, True)
    If Root IsNot Nothing Then
      ' A name that resolves to a type's full name is a constructor call, so constructors are
      ' listed instead of members.
      If Root.FullName = Name Then
        For Each Item In Root.GetConstructors
          Info.Add(Item)
        Next
      Else
        Name = Name.Split(".").Last
        For Each Item In GetExtensions(Root, Name)
          Info.Add(Item)
        Next
        For Each Item In Root.GetMember(Name)
          Info.Add(Item)
        Next
      End If
    End If
  End Sub
  ''' <summary>
  ''' With EndDot, the members and events of Name's type are listed, filtered by Word. If Name is
  ''' not a type, it is treated as a namespace prefix. Without a dot, Word (or Name when Word is
  ''' empty) is matched against root-level names.
  ''' </summary>
  Public Sub GetTypeList(Name As String, Word As String, Scope As String, EndDot As Boolean, ByRef List As List(Of String))
    If Not Initialized Then Return
    If EndDot Then
      Dim Root = FindParentType(Name, Scope)
      ResolveType(Root, Name, EndDot, NotLast:=False)   ' Resolve complex member names
      If Root IsNot Nothing Then
        ListTypeMembers(Root, Word, List)
        ListTypeEvents(Root, Word, List)
      Else
        ListTypes(Name, Word, List)
      End If
    Else
      If Word = "" Then Word = Name
      ListRootMembers(Word, Scope, List)
    End If
  End Sub
  Private Function IsExtension(Item As MethodInfo) As Boolean
    Return Item.IsDefined(ExtensionType, False)
  End Function


  ''' <summary>
  ''' Module members are listed for every module regardless of scope.
  ''' </summary>
  Private Sub ListRootMembers(Name As String, Scope As String, List As List(Of String))
    For Each Itm In Locals
      If Scope.StartsWith(Itm.Scope) Or Scope = "" Then
        If Itm.VarName.Contains(Name, True) Then AddListEntry(Itm.VarName, List)
      End If
    Next
    For Each Itm In Modules
      If Itm.FullName.StartsWith(Name, StringComparison.OrdinalIgnoreCase) Then AddListEntry(Itm.Name, List)
      ListTypeMembers(Itm, Name, List)
    Next
    For Each Itm In Publics
      If Itm.VarName.StartsWith(Name, StringComparison.OrdinalIgnoreCase) Then AddListEntry(Itm.VarName, List)
    Next
    For Each Ns In NameSpaces
      If Ns.StartsWith(Name, StringComparison.OrdinalIgnoreCase) Then AddListEntry(Ns, List)
    Next
    For Each Ref In Assemblies
      For Each Type In Ref.GetExportedTypes
        If Type.Name.StartsWith(Name, StringComparison.OrdinalIgnoreCase) Then
          AddListEntry(Type.Name, List)
        ElseIf Type.Name.Length < Name.Length + 5 AndAlso Type.Name.Contains(Name, True) Then
          AddListEntry(Type.Name, List)
        End If
      Next
    Next
  End Sub
  Friend Sub ListTypeEvents(Type As Type, Word As String, List As List(Of String))
    For Each Item In Type.GetEvents
      If Item.Name.Contains(Word, True) Then AddListEntry(Item.Name, List)
    Next
  End Sub
  ''' <summary>
  ''' NonPublic is added only for the script's own modules. Private fields stay hidden even there.
  ''' </summary>
  Private Sub ListTypeMembers(Type As Type, Word As String, List As List(Of String))
    Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public
    If Modules.Contains(Type) Then flags = flags Or BindingFlags.NonPublic
    For Each Item In Type.GetProperties(flags)
      ' For a write-only property GetMethod is Nothing, the condition evaluates to Nothing and the
      ' property is skipped.
      If Not Item.GetMethod?.IsPrivate Then
        If Item.Name.Contains(Word, True) Then AddListEntry(Item.Name, List)
      End If
    Next
    For Each Item In Type.GetFields(flags)
      If Not Item.IsPrivate Then
        If Item.Name.Contains(Word, True) Then AddListEntry(Item.Name, List)
      End If
    Next
    For Each Item In Type.GetMethods(flags)
      If Item.Name.Contains(Word, True) Then
        If CanAddMethod(Item.Name) Then AddListEntry(Item.Name, List)
      End If
    Next
    For Each Item In Type.GetNestedTypes(flags)
      If Item.Name.Contains(Word, True) Then AddListEntry(Item.Name, List)
    Next
    For Each Extn In Extensions
      If Extn.VarName.Contains(Word, True) Then
        If TypeMatches(Type.Name, Extn.BaseType) Then AddListEntry(Extn.VarName, List)
      End If
    Next
  End Sub
  ''' <summary>
  ''' Results are the remainder after "Name.". With Name "System.Text" and Word "Str",
  ''' "System.Text.StringBuilder" yields "StringBuilder".
  ''' </summary>
  Private Sub ListTypes(Name As String, Word As String, List As List(Of String))
    ' A statement that throws is skipped and the loops carry on.
    On Error Resume Next
    Dim len As Integer = Name.Length + 1
    Dim Search As String = Name & "." & Word
    For Each Ref In Assemblies
      For Each Type As Type In Ref.GetExportedTypes
        If Type.FullName.StartsWith(Search, StringComparison.OrdinalIgnoreCase) Then
          AddListEntry(Type.FullName.Substring(len), List)
        End If
      Next
    Next
    For Each NS In NameSpaces
      If NS.StartsWith(Search, StringComparison.OrdinalIgnoreCase) Then AddListEntry(NS.Substring(len), List)
    Next
  End Sub
  Private Sub LoadAssemblies()
    NameSpaces.Clear()
    Assemblies.Clear()
    Extensions.Clear()
    ' The running assembly's own modules are published before any referenced assembly is examined.
    LoadPublicMembers(Assembly.GetExecutingAssembly)
    For Each Ref In Assembly.GetExecutingAssembly.GetReferencedAssemblies
      ' This is a partial match on the reference name, so any name containing one of these strings
      ' is loaded.
      If Regex.IsMatch(Ref.Name, "mscorlib|System.Core|System.Drawing|System.Windows.Forms|System.Xml|Microsoft.VisualBasic|Extensions|MDITabControl|Microsoft.mshtml|ChilkatDotNet45|PDFLibNet|DOMView|testcompile") Then
        AddAssembly(Assembly.Load(Ref.FullName))
      End If
    Next
  End Sub

  ''' <summary>
  ''' Every public method of every exported type is tested, and AddExtension keeps only those marked
  ''' as extensions.
  ''' </summary>
  Private Sub LoadExtensions(Assembly As Assembly)
    For Each Type In Assembly.GetExportedTypes
      For Each Item In Type.GetMethods
        AddExtension(Item)
      Next
    Next
  End Sub

  Private Sub LoadPublicMembers(Assembly As Assembly)
    For Each Type In Assembly.GetExportedTypes
      If Type.Name.EndsWith("Mod") Then
        AddPublic(Type.Name, Type)
        For Each Member In Type.GetMethods
          If CanAddPublic(Member.Name) Then
            ' A module method is stored against its module type, not its return type, so looking
            ' up the method name yields the module.
            If Not AddExtension(Member) Then AddPublic(Member.Name, Type)
          End If
        Next
        For Each Member In Type.GetFields
          AddPublic(Member.Name, Member.FieldType)
        Next
        For Each Member In Type.GetProperties
          AddPublic(Member.Name, Member.PropertyType)
        Next
        For Each Member In Type.GetNestedTypes
          AddPublic(Member.Name, Member.UnderlyingSystemType)
        Next
      ElseIf "OAuthCreator|JSONBuilder|JSONReader|XMLBuilder".Contains(Type.Name) Then
        AddPublic(Type.Name, Type)
      End If
    Next
  End Sub
  Private Sub LoadTypes()
    LoadAssemblies()
    Initialized = True
  End Sub

  ''' <summary>
  ''' Removes quoted text together with the quotes so dots inside literals do not split segments.
  ''' For example, x.Split(".").Length becomes x.Split().Length.
  ''' </summary>
  Private Function RemoveStr(Text As String) As String
    Dim Skip As Boolean = False
    Dim Out As String = ""
    For Each Letter In Text
      If Letter = Chr(34) Then
        Skip = Not Skip
      ElseIf Not Skip Then
        Out &= Letter
      End If
    Next
    Return Out
  End Function
  Private Sub ResolveMemberCase(Info As MemberInfo, First As String, Parts() As String, ByRef Name As String)
    If Info IsNot Nothing Then
      If Parts.First.Equals(First, StringComparison.OrdinalIgnoreCase) Then Parts(0) = First
      For i = 1 To Parts.UBound
        If Not SetMemberCase(Parts(i), Info) Then Exit For
      Next
    End If
    ' Name is always rejoined. When Info is Nothing, the parts come back unchanged.
    Name = Join(Parts, ".")
  End Sub
  Private Sub ResolveType(ByRef Root As Type, Name As String, Optional EndDot As Boolean = False, Optional NotLast As Boolean = False)
    If Root IsNot Nothing Then   ' Resolve complex member names
      Dim Parts = RemoveStr(Name).Split(".")
      Dim Array As Boolean = False
      ' Segment 0 was resolved by FindParentType. CInt(True) is -1, so NotLast drops the final
      ' segment from the walk.
      For i = 1 To Parts.UBound + CInt(NotLast)
        Dim Itm = Parts(i)
        Dim SName = Itm.Split("(").First
        ' The previous segment indexed an array, as in Items(0), so its element type is used.
        If Array Then Root = Root.GetElementType
        Dim Member = Root.GetMember(SName, LocalFlags)
        If Member.Length Then
          Root = CastInfo(Member.First)
        Else
          GetExtension(SName, Root)
          If Root Is Nothing Then Exit For
        End If
        Array = Root.IsArray And Itm.EndsWith(")")
      Next
      If EndDot And Root IsNot Nothing Then
        ' A trailing index on the last segment gives the element type, or the last generic
        ' argument. For Dictionary(Of String, Integer) that is Integer. Any other type gives
        ' Nothing, so no members are listed.
        If Parts.Last.EndsWith(")") Then
          If Root.IsArray Then
            Root = Root.GetElementType
          ElseIf Root.GetGenericArguments.Count Then
            Root = Root.GetGenericArguments.Last
          Else
            Root = Nothing
          End If
        End If
      End If
    End If
  End Sub
  Private Function ReturnType(Type As Type) As String
    ' Generic parameters have no assembly-qualified name, and Nothing compares equal to "". They
    ' fall back to a bare name such as "T", which Type.GetType then cannot load.
    If Type.AssemblyQualifiedName > "" Then Return Type.AssemblyQualifiedName Else Return Type.Name
  End Function
  Private Function Sanitise(Name As String) As String
    ' Trailing digits are trimmed after the replacement.
    Return Name.MultiRep("`||Int32|Integer").TrimEnd(ENDNUMS)
  End Function
  ''' <summary>
  ''' Item is an extension's base type name. It matches a type ending with the same name, or an
  ''' array when the base is IEnumerable-based or ends in "T[]". Otherwise any base ending in "T",
  ''' such as a generic parameter, matches every type.
  ''' </summary>
  Private Function TypeMatches(Name As String, Item As String) As Boolean
    If Item.EndsWith(Name) Then Return True
    If Item.Contains("IEnumerable") Then Return Name.EndsWith("[]")
    If Item.EndsWith("T[]") Then Return Name.EndsWith("[]")
    Return Item.EndsWith("T")
  End Function
#End Region

#Region "Set Locals"
  Private Sub AddLocalName(VarName As String, Type As String, Method As String)     ' Update the supplied variable name with its name
    ' Reflection reports Date locals as DateTime, so the declared keyword is mapped to match the
    ' stored name.
    If Type.Equals("date", StringComparison.OrdinalIgnoreCase) Then Type = "DateTime"
    For i = 0 To Locals.Count - 1
      Dim Itm = Locals(i)
      ' The type comparison is case-sensitive. Exit For renames only the first match, so repeated
      ' declarations of one type rename successive unnamed locals in order.
      If Itm.VarName.Equals(Type) And Itm.Scope.EndsWith(Method, StringComparison.OrdinalIgnoreCase) Then
        ' Locals holds structures, so the element is copied, changed and written back.
        Dim Present = Locals(i)
        Present.VarName = VarName
        Locals(i) = Present
        Exit For
      End If
      Itm = Nothing
    Next
  End Sub
#End Region

#Region "IEnumerable"
  ''' <summary>
  ''' Yields at most one member per module: the first with an equal name.
  ''' </summary>
  Private Iterator Function FindLocalMembers(Name As String) As IEnumerable(Of MemberInfo)
    For Each Module_ In Modules
      Dim Members = Module_.GetMembers(LocalFlags)
      For Each Member In Members
        If Member.Name.Equals(Name, StringComparison.OrdinalIgnoreCase) Then
          Yield Member
          Exit For
        End If
      Next
    Next
  End Function
  ''' <summary>
  ''' Reloads the declaring type by its assembly-qualified name and yields the first public overload
  ''' whose first parameter type matches Root.
  ''' </summary>
  Private Iterator Function GetExtensions(Root As Type, Name As String) As IEnumerable(Of MemberInfo)
    For Each Extn In Extensions
      If Extn.VarName.Equals(Name, StringComparison.InvariantCultureIgnoreCase) Then
        If TypeMatches(Root.Name, Extn.BaseType) Then
          Dim roots = Type.GetType(Extn.FullType).GetMember(Name)
          For Each Member In roots
            Dim Method = CType(Member, MethodInfo)
            If TypeMatches(Root.Name, Method.GetParameters.First.ParameterType.Name.TrimEnd("&")) Then
              Yield Method
              Exit For
            End If
          Next
        End If
      End If
    Next
  End Function
#End Region

End Class
