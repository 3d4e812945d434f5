' Supports a script debugger by holding the variables and step lines captured at a break,
' evaluating watch expressions against those variables, and rendering objects as indented text
' trees for viewer dialogs. UpdateVariables has to run before EvalCode or ShowWatchViewer, because
' EvalData supplies the names and values passed to each evaluation. ReflectObject, ReflectItem and
' ReflectArray call one another recursively and append to one shared StringBuilder, using tabs for
' depth. RefVal and Info turn leaf values into short display text.
Imports System.Runtime.CompilerServices
Imports System.Text
Imports ScintillaNET
Module DebugView
    Structure EvalItemStruct
        Dim Item As Object
        Dim Name As String
        Sub New(ByVal NewName As String, ByVal NewItem As Object)
            Name = NewName : Item = NewItem
        End Sub
    End Structure

    ' ****************************************************************************************
    ' Reflection Test bad code eval
    ' ****************************************************************************************
    Private InfoSubst As String = "Int32|Integer|Int64|Long|`1[|(Of |`2[|(Of |`1|(Of T)|[]|()"
    ''' <summary>
    ''' Extends InfoSubst with line-break, null-character and Void entries, so Info receives a
    ''' single substitution list.
    ''' </summary>
    Private ViewSubst As String = $"{InfoSubst}|{vbCrLf}|{vbLf}|{vbLf}|�|{vbNullChar}|Void|Sub"

    Friend EvalData As EvalDataStruct
    Structure EvalDataStruct
        ''' <summary>
        ''' Names are split on commas and matched to Objects by position, so the first name takes
        ''' Objects(0). An empty Names sets Items to Nothing, and then Names returns an empty string
        ''' and Objects returns Nothing.
        ''' </summary>
        Sub AddItems(ByVal Names As String, ByVal Objects() As Object)
            If Names = "" Then Items = Nothing : Exit Sub
            Items = New List(Of EvalItemStruct)
            Dim I As Integer = 0
            For Each Name As String In Names.Split(",")
                Items.Add(New EvalItemStruct(Name, Objects(I)))
                I += 1
            Next
        End Sub

        Public ReadOnly Property Names() As String
            Get
                Dim S As String = ""
                If Items Is Nothing Then Return S
                For Each Item In Items
                    ' Each variable is declared As Object, so evaluated code binds late to
                    ' whatever value was captured.
                    S &= $"{Item.Name} As Object,"
                Next
                Return S.TrimList
            End Get
        End Property

        Public ReadOnly Property Objects() As Object()
            Get
                If Items Is Nothing Then Return Nothing
                Dim ObjList As New List(Of Object)
                For Each Item In Items
                    ObjList.Add(Item.Item)
                Next
                Return ObjList.ToArray
            End Get
        End Property
        Dim Items As List(Of EvalItemStruct)
    End Structure

    ''' <summary>
    ''' True while the debug view is on; DebugViewDlg turns it off as it closes.
    ''' </summary>
    Friend ShowDebug As Boolean
    ''' <summary>
    ''' The step lines of the running script at the last break.
    ''' </summary>
    Friend Jumps As Integer()

    Friend Sub ToggleDebugView()
        ShowDebug = Not ShowDebug
    End Sub

    ''' <summary>
    ''' The names and values in scope at a break; EvalCode compiles with them.
    ''' </summary>
    Friend Sub UpdateVariables(ByVal Vars As EvalDataStruct)
        EvalData = Vars
    End Sub

    Friend Sub UpdateJumps(ByVal Points As Integer())
        Jumps = Points
    End Sub

    Public Sub ShowWatchViewer(ByVal Name As String)
        ' The name is prefixed with ? and evaluated against the variables captured at the last
        ' break, so a watch shows the current value rather than a stored one.
        Dim Obj = EvalCode($"?{Name}")
        ShowObjectViewer(Obj, Name)
    End Sub

    Public Function EvalCode(ByVal Code As String) As Object
        Return ScriptMod.Compiler.Eval(Code, EvalData.Names, EvalData.Objects)
    End Function

    Public Function FormatInfo(ByVal Obj As Object) As String
        Dim Value As String = Info(Obj)
        ' Reflection names of by-reference types end in &, so a name like System.Int32& is shown
        ' as ByRef followed by the name without the &.
        If Value.EndsWith("&") Then Return "ByRef " & Value.TrimEnd("&")
        Return Value
    End Function

    Public Function Info(ByVal Obj As Object) As String
        Dim InfoText = Obj.ToString
        ' ToString output is cut to at most 255 characters before substitution, so a 300-character
        ' value shows only its first 255.
        Return MultiRep(InfoText.Substring(0, Math.Min(InfoText.Length, 255)), ViewSubst)
    End Function

    Private Function IsPrintable(ByVal Obj As Object) As Boolean
        Return IsNumeric(Obj) OrElse TypeOf Obj Is String OrElse TypeOf Obj Is Boolean
    End Function

    Private Function ObjName(ByVal Obj As Object) As String
        Try
            ' Obj.Name is bound late. A type without a Name member throws, which is caught, and
            ' then no #name suffix is added.
            Return " #" & Obj.Name
        Catch
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Arrays report length and lists or collections report Count, both read through late binding.
    ''' For any other type the function falls through and returns False, leaving Count untouched.
    ''' </summary>
    Private Function RefArray(ByVal Obj As Object, ByRef Count As Integer) As Boolean
        If TypeOf Obj Is Array Then Count = Obj.length : Return True
        If TypeOf Obj Is IList Or TypeOf Obj Is ICollection Then Count = Obj.Count : Return True
    End Function

    Private Function RefKey(ByVal Name As String, Optional ByVal Ind As Integer = 0) As String
        Return New String(vbTab, Ind) & Name
    End Function

    Private Function ReflectArray(ByVal Obj As Object, ByVal SB As StringBuilder, ByVal Ind As Integer) As Boolean
        Dim Count As Integer
        If RefArray(Obj, Count) Then
            SB.AppendLine($"{RefVal(Obj)} #{Count}")
            Dim I As Integer = 0
            ' At most 100 elements are listed, indices 0 to 99. When the 101st element is reached,
            ' a "First 100 of Count" note is written and the loop stops.
            For Each Item In Obj
                If I > 99 Then SB.AppendLine(RefKey($"#First 100 of {Count} ...", Ind + 1)) : Exit For
                If Item Is Nothing OrElse IsPrintable(Item) Then
                    SB.AppendLine(RefKey($"{I}", Ind + 1) & RefVal(Item))
                Else
                    ' Elements that are not printable are expanded as full objects at the same
                    ' Ind. Nothing and printable values get an index key and their value instead.
                    ReflectObject(Item, SB, Ind)
                End If
                I += 1
            Next
            Return True
        Else
        End If
    End Function

    Private Sub ReflectItem(ByVal Item As Object, ByVal Name As String, ByVal SB As StringBuilder, ByVal Ind As Integer)
        SB.Append(RefKey(Name, Ind))
        ' The Nothing check is evaluated first and short-circuits, so an array or list is expanded
        ' in place, while other values are written on the same line as their name.
        If Item Is Nothing OrElse Not ReflectArray(Item, SB, Ind) Then
            SB.AppendLine(RefVal(Item))
        End If
    End Sub

    Friend Sub ReflectObject(ByVal Obj As Object, ByVal SB As StringBuilder, Optional ByVal Ind As Integer = 0)
        If ReflectArray(Obj, SB, Ind) Then Exit Sub
        SB.AppendLine($"{RefKey(Obj.GetType.ToString, Ind)}{ChrW(160)}{ObjName(Obj)}")
        Ind += 1
        ' Public members are visited in name order. Only fields and properties are written, and
        ' methods, events and nested types are skipped.
        For Each Member As Reflection.MemberInfo In Obj.GetType.GetMembers.OrderBy(Function(a) a.Name)
            Try
                Select Case Member.MemberType
                    Case Reflection.MemberTypes.Field
                        ReflectItem(CType(Member, Reflection.FieldInfo).GetValue(Obj), Member.Name, SB, Ind)
                    Case Reflection.MemberTypes.Property
                        ReflectItem(CType(Member, Reflection.PropertyInfo).GetValue(Obj), Member.Name, SB, Ind)
                End Select
            Catch
            End Try
        Next
    End Sub

    Private Function RefVal(ByVal Obj As Object) As String
        If Obj Is Nothing Then
            Return " : Nothing"
        ElseIf TypeOf Obj Is String Then
            Return $" : '{Info(Obj)}'"
        ElseIf TypeOf Obj Is [Enum] Then
            ' Enums show their numeric value followed by their name after #.
            Return $" : {Val(Obj)} #{Obj.ToString}"
        ElseIf TypeOf Obj Is Boolean Or IsNumeric(Obj) Then
            Return $" : {Obj.ToString}"
        Else
            ' Other objects show their trimmed Info text, passed once more through MultiRep with a
            ' brace and comma list and wrapped in non-breaking spaces.
            Return $" :{ChrW(160)}{MultiRep(Info(Obj).Trim, "{||}||, |,|,|, ")}{ChrW(160)}"
        End If
    End Function

    Public ReadOnly Property ShiftCtrl As Boolean
        Get
            ' True only while both Ctrl and Shift are held down.
            Return My.Computer.Keyboard.CtrlKeyDown And My.Computer.Keyboard.ShiftKeyDown
        End Get
    End Property

    Public Sub ShowMarkupViewer(ByVal Text As String, ByVal Title As String)
        ShowMarkupViewer(Text, Title, Lexer.Vb)
    End Sub

    Public Sub ShowMarkupViewer(ByVal Text As String, ByVal Title As String, ByVal Lang As Lexer)
        Using S As New MarkupViewDlg
            ' The wait cursor covers loading the text into the view and is restored before the
            ' modal dialog opens. The Using block disposes the dialog after it closes.
            Cursor.Current = Cursors.WaitCursor
            S.View.Indented = True : S.View.ReadOnly = True
            S.Folding = True
            S.View.Text(Lang) = Text
            S.Text = Title & " - " & S.View.ViewType
            Cursor.Current = Cursors.Default
            S.ShowDialog()
        End Using
    End Sub

    Public Sub ShowObjectViewer(ByVal Obj As Object, ByVal Name As String)
        Using S As New ObjectViewDlg
            S.TxtEvaluate.Text = Name
            S.AddObject(Obj)
            S.ShowDialog()
        End Using
    End Sub

End Module
