''' <summary>
''' Floating form that follows a dragged tab along its strip and reorders TabStrip on drop. It never
''' takes focus. A drop or click hides it, and these, like DragLeave, release the cursor clip.
''' </summary>
Friend Class DragFrm
    Friend TabStrip As ToolStrip = New ToolStrip
    Friend Offset As Integer

    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            Return True
        End Get
    End Property

    Private Sub DragFrm_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Dim dragTab As ToolStripItem = e.Data.GetData(GetType(CSTabButton))
        Dim dropTab = TabStrip.GetItemAt(TabStrip.PointToClient(New Point(e.X, e.Y)))
        ' The dragged tab goes in at the index of the tab under the drop point. A drop on itself
        ' or on a non-tab item changes nothing.
        If TypeOf dropTab Is CSTabButton AndAlso Not ReferenceEquals(dropTab, dragTab) Then
            Dim DropIndex As Integer = TabStrip.Items.IndexOf(dropTab)
            TabStrip.Items.Insert(DropIndex, dragTab)
        End If
        Me.Hide()
        Cursor.Clip = Nothing
    End Sub

    Private Sub DragFrm_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        ' Left trails the screen x by Offset: for example, e.X 300 with Offset 40 gives 260.
        Me.Left = e.X - Offset
        Cursor.Clip = Me.Bounds
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub DragFrm_DragLeave(sender As Object, e As System.EventArgs) Handles Me.DragLeave
        Cursor.Clip = Nothing
    End Sub

    Private Sub DragFrm_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Me.Hide()
        Cursor.Clip = Nothing
    End Sub
End Class
