' Evaluates an expression typed into TxtEvaluate and shows the result in one of two stacked views:
' a member tree (ObjView) or a text editor (SciView). The checked tab button decides which view an
' evaluation fills, and ChangeTab brings that view to the front. Selecting a tree node shows its
' dotted path in the status label. Search text goes to whichever view is active, and
' AutoSuggestCls offers completions from the script type list.
Imports System.Text

Friend Class ObjectViewDlg
    Private WithEvents Auto As New AutoSuggestCls

    Public Sub AddObject(Obj As Object)
        ChangeTab(TabObject)
        ObjView.AddObject(Obj)
    End Sub

    ''' <summary>
    ''' Strings are shown raw with no lexer; any other object is reflected into text from depth 0
    ''' and shown with Python highlighting.
    ''' </summary>
    Private Sub AddText(Obj As Object)
        ChangeTab(TabText)

        If TypeOf Obj Is String Then
            SciView.Text(ScintillaNET.Lexer.Null) = Obj.ToString
        Else
            Dim Builder As New StringBuilder
            DebugView.ReflectObject(Obj, Builder, 0)
            SciView.Text(ScintillaNET.Lexer.Python) = Builder.ToString
        End If
    End Sub

    Private Sub Auto_AutoListNeeded(Name As String, Word As String, EndDot As Boolean, ByRef List As List(Of String)) Handles Auto.AutoListNeeded
        ScriptMod.AutoList.GetTypeList(Name, Word, "", EndDot, List)
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnEvaluate_Click(sender As Object, e As EventArgs) Handles BtnEvaluate.Click
        Evaluate()
    End Sub

    ''' <summary>
    ''' Matches on the control's Name, so renaming either button leaves the tabs unchanged. The
    ''' status path is refreshed at the end, which clears it when the Text tab is active.
    ''' </summary>
    Public Sub ChangeTab(Button As ToolStripButton)
        Select Case Button.Name
            Case "TabObject"
                TabText.Checked = False
                TabObject.Checked = True
                ObjView.BringToFront()
            Case "TabText"
                TabObject.Checked = False
                TabText.Checked = True
                SciView.BringToFront()
        End Select
        ShowSelectedPath()
    End Sub

    ''' <summary>
    ''' The input is prefixed with "?" before it is passed to EvalCode, and the result is routed by
    ''' whichever tab is checked.
    ''' </summary>
    Private Sub Evaluate()
        Cursor.Current = Cursors.WaitCursor

        If TabObject.Checked Then
            AddObject(DebugView.EvalCode($"?{TxtEvaluate.Text}"))
        Else
            AddText(DebugView.EvalCode($"?{TxtEvaluate.Text}"))
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ObjectViewDlg_Load(sender As Object, e As EventArgs) Handles Me.Load
        tStrip.Renderer = Render
        sStrip.Renderer = Render
        ' Completion is attached to the inner TextBox of the tool strip text box, and the
        ' suggestion box is owned by this dialog.
        Auto.TextBox = TxtEvaluate.TextBox
        Auto.AutoBox.Owner = Me
    End Sub

    Private Sub ObjectViewDlg_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        TxtEvaluate.Focus()
    End Sub

    Private Sub ObjView_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles ObjView.AfterSelect
        ShowSelectedPath()
    End Sub

    ''' <summary>
    ''' A String opens in the Text tab; an Image or Boolean is marked handled with no action; any
    ''' other type leaves Handled as it was.
    ''' </summary>
    Private Sub ObjView_NodeDoubleClick(Obj As Object, ByRef Handled As Boolean) Handles ObjView.NodeDoubleClick
        Select Case Obj.GetType.Name
            Case "String"
                AddText(Obj)
                Handled = True
            Case "Image", "Boolean"
                Handled = True
            Case Else
                Exit Sub
        End Select
    End Sub

    Private Sub ShowSelectedPath()
        LblStatus.Text = ""

        If TabObject.Checked Then
            If ObjView.SelectedNode Is Nothing = False Then
                Dim Node As TreeNode = ObjView.SelectedNode
                Dim Path As String = ""

                ' Walks up to the root and prepends each name, so the path ends with a dot; child
                ' "Size" under root "Form" gives "Form.Size.".
                Do While Node Is Nothing = False
                    Path = $"{Node.Name}.{Path}"
                    Node = Node.Parent
                Loop

                LblStatus.Text = Path
            End If
        End If
    End Sub

    Private Sub TabObject_Click(sender As Object, e As EventArgs) Handles TabObject.Click
        ChangeTab(TabObject)
    End Sub

    Private Sub TabText_Click(sender As Object, e As EventArgs) Handles TabText.Click
        ChangeTab(TabText)
    End Sub

    Private Sub TxtEvaluate_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtEvaluate.KeyDown
        Select Case e.KeyCode
            ' Marking the key handled and evaluating here makes Enter run the expression.
            Case Keys.Enter, Keys.Return
                e.Handled = True
                Evaluate()
            Case Keys.Tab
                TxtEvaluate.Focus()
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Searches only the view that is currently in front.
    ''' </summary>
    Private Sub TxtSearch_TypingStopped() Handles TxtSearch.TypingStopped
        If TabObject.Checked Then
            ObjView.FindNext(TxtSearch.Text)
        Else
            SciView.FindNext(TxtSearch.Text, False)
        End If
    End Sub
End Class
