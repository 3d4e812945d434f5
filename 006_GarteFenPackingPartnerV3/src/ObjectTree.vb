' Shows any object as a browsable tree, built by reflection. AddObject makes a root node tagged
' with the object and lists its enumerable items and its public properties, fields and methods,
' sorted by name. Each child node keeps its value in Tag. Double-clicking a leaf lists that value
' the same way, unless a NodeDoubleClick handler sets Handled. FindNext and RelistFind share List,
' FindText and FindIndex to step through the nodes whose text contains the search string, ignoring
' case.
Imports System.Reflection

Class ObjectTree : Inherits TreeView


    Public Event NodeDoubleClick(ByVal Obj As Object, ByRef Handled As Boolean)
    Public Property Methods As Boolean = True

    ''' <summary>
    ''' Matching nodes in depth-first order, as FindNodes collects them; FindIndex points into this
    ''' list.
    ''' </summary>
    Dim List As New List(Of TreeNode)
    Dim FindText As String
    Dim FindIndex As Integer

    Sub New()
    End Sub

    Sub AddItem(ByVal Item As Object, ByVal Name As String, ByVal Node As TreeNode)
        If Item Is Nothing Then
            Node.Nodes.Add(Name, $"{Name} : Nothing").Tag = Item
        Else
            If TypeOf Item Is Byte() Then
                Dim S As String = ""
                ' When IsUTF8 returns True, the node's tag is the string left in S, not the byte
                ' array.
                If DirectCast(Item, Byte()).IsUTF8(S) Then
                    Node.Nodes.Add(Name, $"{Name} : {DebugView.Info(S.ToString)}").Tag = S
                Else
                    Node.Nodes.Add(Name, $"{Name} : {DebugView.Info(Item.ToString)}").Tag = Item
                End If
            Else : Node.Nodes.Add(Name, $"{Name} : {DebugView.Info(Item.ToString)}").Tag = Item
            End If
        End If
    End Sub


    Friend Sub AddObject(Obj As Object)
        ' Clearing FindText makes the next FindNext rebuild the match list for the new tree.
        Nodes.Clear() : List.Clear() : FindText = ""
        If Obj Is Nothing Then
            Nodes.Add("Nothing").Tag = Nothing
        Else
            Nodes.Add(Obj.GetType.Name, DebugView.Info(Obj.ToString)).Tag = Obj
            ListNode(Obj, Nodes(0))
        End If
    End Sub

    Public Sub FindNext(Text As String)
        ' Empty or Nothing text does nothing.
        If Text > "" Then
            Text = Text.ToLower
            ' A new search string rebuilds the matches from the top, while repeating the same
            ' string moves on to the next match.
            If Text <> FindText Then
                List.Clear()
                FindIndex = 0
                FindText = Text
                FindNodes(Nodes)
            Else
                FindIndex += 1
            End If
            If FindIndex < List.Count Then
                SelectedNode = List(FindIndex)
                SelectedNode.EnsureVisible()
            ElseIf List.Count <> 0 Then
                FindIndex = 0
                Beep()
            End If
        End If
    End Sub

    Sub FindNodes(Nodes As TreeNodeCollection)
        For Each Item As TreeNode In Nodes
            If Item.Text.ToLower.Contains(FindText) Then List.Add(Item)
            ' The integer Count is converted to Boolean, so the search descends only into nodes
            ' that have children.
            If Item.Nodes.Count Then FindNodes(Item.Nodes)
        Next
    End Sub


    Sub ListNode(Obj As Object, Node As TreeNode)
        Cursor.Current = Cursors.WaitCursor
        Me.BeginUpdate()
        Try
            ' Collections derived from NameValueCollection enumerate their keys, so each child is
            ' named by its key and shows the value looked up by that key.
            If Obj.GetType.BaseType.Name = "NameValueCollection" Then
                For Each Item As Object In Obj
                    AddItem(Obj(Item), Item, Node)
                Next
            ElseIf Obj.GetType.Name <> "String" Then
                Dim Count As Integer = 0
                For Each Item In Obj
                    AddItem(Item, CStr(Count), Node)
                    Count += 1
                Next
            End If

        Catch
        End Try
        Try
            Dim Mem As MemberInfo() = Obj.GetType.GetMembers
            For Each Member As MemberInfo In Mem.OrderBy(Function(a) a.Name)
                ' Each member has its own Try, so a getter that throws, or an indexed property,
                ' drops only that member.
                Try
                    ' This is a substring test on the literal, so any member named "Sync", "Root"
                    ' or any other part of "SyncRoot" is skipped too.
                    If Not "SyncRoot".Contains(Member.Name) Then
                        Select Case Member.MemberType
                            Case MemberTypes.Property
                                AddItem(DirectCast(Member, PropertyInfo).GetValue(Obj), Member.Name, Node)
                            Case MemberTypes.Field
                                AddItem(DirectCast(Member, FieldInfo).GetValue(Obj), Member.Name, Node)
                            Case MemberTypes.Method
                                If Me.Methods Then
                                    ' The hidden accessor methods of properties and events are
                                    ' left out. Other methods are added with their MethodInfo as
                                    ' the tag.
                                    If Not (Member.Name.StartsWith("set_") Or Member.Name.StartsWith("get_") Or Member.Name.StartsWith("add_") Or Member.Name.StartsWith("remove_")) Then _
                                            AddItem(Member, Member.Name, Node)
                                End If
                        End Select
                    End If
                Catch
                End Try
            Next
        Catch
        End Try

        Node.Expand()
        Me.EndUpdate()
        Cursor.Current = Cursors.Default

    End Sub


    Private Sub ObjectTree_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles Me.NodeMouseDoubleClick
        If e.Node.Tag Is Nothing Then Exit Sub
        Dim Handled As Boolean = False
        RaiseEvent NodeDoubleClick(e.Node.Tag, Handled)
        If Handled = True Then Exit Sub
        ' Only nodes that have not been listed yet are filled, so a second double-click adds no
        ' duplicates.
        If e.Node.Nodes.Count = 0 Then
            ListNode(e.Node.Tag, e.Node)
            e.Node.Expand()
            ' New nodes join the match list of the current search, and FindIndex is kept.
            RelistFind()
        End If
    End Sub


    Public Sub RelistFind()
        If FindText > "" Then
            List.Clear()
            FindNodes(Nodes)
        End If
    End Sub

End Class
