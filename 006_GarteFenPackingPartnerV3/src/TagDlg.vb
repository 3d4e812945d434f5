''' <summary>
''' A Dialog for creating/editing Record Tags 
''' or 'Markers' as they were originally called
''' </summary>
Friend Class TagDlg
#Region "Declarations"
#End Region

#Region "Form Events"
    ''' <summary>
    ''' The tag button currently being edited; the text, description and colour handlers write into
    ''' it, and it is Nothing until a tag is selected or after the last tag is removed.
    ''' </summary>
    Private ActiveTag As ToolStripButton

    Private Sub btAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btAdd.Click
        Dim tBut As ToolStripButton = RecordTags.TagButton
        tStrip.Items.Add(tBut)
        ' Clicking the new button runs TStrip_ItemClicked, which makes it ActiveTag and loads its
        ' values into the editors.
        tBut.PerformClick() ' Select this new Button
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btRemove_Click(sender As Object, e As EventArgs) Handles btRemove.Click
        ' With tags A, B, C, removing B (i = 1) selects C, which is now at index 1; removing C (i
        ' = 2) selects B at index 1.
        For i As Integer = 0 To tStrip.Items.Count - 1
            If tStrip.Items(i) Is ActiveTag Then
                tStrip.Items.RemoveAt(i)
                If i < tStrip.Items.Count Then
                    tStrip.Items(i).PerformClick() ' Select the next Button
                ElseIf tStrip.Items.Count <> 0 Then
                    tStrip.Items(i - 1).PerformClick() ' Select Previous Button
                Else
                    ActiveTag = Nothing
                End If
                ' The Items collection has just shrunk, so the loop must stop instead of running
                ' on with stale indices.
                Exit For
            End If
        Next
    End Sub

    Private Sub cPicker_ColourChange() Handles cPicker.ColourChange
        If ActiveTag IsNot Nothing Then
            ActiveTag.BackColor = cPicker.Colour
        End If
    End Sub

    Private Sub EditTagDlg_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Edits change the buttons directly as the user types; only an OK close passes the strip
        ' to RecordTags.CreateRecordTags.
        If DialogResult = DialogResult.OK Then RecordTags.CreateRecordTags(tStrip)
    End Sub

    Private Sub MarkerDlg_Load(sender As Object, e As EventArgs) Handles Me.Load
        RecordTags.CreateTagButtons(tStrip)
        If tStrip.Items.Count <> 0 Then
            tStrip.Items(0).PerformClick() ' Select first tag
        End If
    End Sub

    Private Sub TStrip_ItemAdded(sender As Object, e As ToolStripItemEventArgs) Handles tStrip.ItemAdded
        ' The Remove button is enabled only while the strip holds at least one tag.
        btRemove.Enabled = tStrip.Items.Count <> 0
    End Sub

    Private Sub TStrip_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tStrip.ItemClicked
        If ActiveTag IsNot Nothing Then ActiveTag.Font = Font ' Go back to normal font for the previously selected tag
        ' ActiveTag is reassigned before the editors are filled, so their change events write back
        ' into the new tag, not the previous one.
        ActiveTag = CType(e.ClickedItem, ToolStripButton)
        ActiveTag.Font = New Font(Font, FontStyle.Bold) ' Set the bold font for the new tag
        TxtMarker.Text = ActiveTag.Text
        TxtDesc.Text = ActiveTag.ToolTipText
        cPicker.Colour = ActiveTag.BackColor
    End Sub

    Private Sub TStrip_ItemRemoved(sender As Object, e As ToolStripItemEventArgs) Handles tStrip.ItemRemoved
        ' Same rule as on add, so Remove turns off once the last tag is gone.
        btRemove.Enabled = tStrip.Items.Count <> 0
    End Sub

    Private Sub TxtDesc_TextChanged(sender As Object, e As EventArgs) Handles TxtDesc.TextChanged
        If ActiveTag IsNot Nothing Then
            ActiveTag.ToolTipText = TxtDesc.Text
        End If
    End Sub

    Private Sub TxtMarker_TextChanged(sender As Object, e As EventArgs) Handles TxtMarker.TextChanged
        If ActiveTag IsNot Nothing Then
            ActiveTag.Text = TxtMarker.Text
        End If
    End Sub

#End Region

#Region "Methods"

#End Region

#Region "Private Methods"
    Private Sub cPicker_Load(sender As Object, e As EventArgs) Handles cPicker.Load

    End Sub
#End Region
End Class
