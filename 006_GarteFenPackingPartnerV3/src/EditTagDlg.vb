''' <summary>
''' A dialog for editing the user's record tags, each shown as a button on TStrip whose Text holds
''' the name, ToolTipText the description and BackColor the colour. Load builds one button per entry
''' in RecordTags.UserTags and selects the first. Clicking a button makes it the active one, shown
''' in bold, and loads its values into the text boxes and colour picker. Edits in those controls are
''' written straight back to the active button, and the strip is handed to
''' RecordTags.CreateRecordTags only when the dialog closes with OK.
''' </summary>
Friend Class EditTagDlg

    ''' <summary>
    ''' The button that edits write into; it is Nothing when the strip is empty.
    ''' </summary>
    Dim ActiveButton As ToolStripButton

    Private Sub btAdd_Click(sender As System.Object, e As System.EventArgs) Handles btAdd.Click
        Dim TButton = RecordTags.TagButton
        TStrip.Items.Add(TButton)
        ' Clicking raises ItemClicked, so the new button becomes active at once.
        TButton.PerformClick()
    End Sub

    Private Sub BtnCancel_Click(sender As System.Object, e As System.EventArgs) Handles BtnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub BtnSave_Click(sender As System.Object, e As System.EventArgs) Handles BtnSave.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btRemove_Click(sender As System.Object, e As System.EventArgs) Handles btRemove.Click
        ' After removal, the selection moves to the item now at the same index, else the previous
        ' one. For example, removing index 2 of 3 leaves a count of 2, so index 1 is clicked. Exit
        ' For is needed because the loop bound was fixed before the removal.
        For i = 0 To TStrip.Items.Count - 1
            If TStrip.Items(i) Is ActiveButton Then
                TStrip.Items.RemoveAt(i)
                If i < TStrip.Items.Count Then
                    TStrip.Items(i).PerformClick()
                ElseIf TStrip.Items.Count Then
                    TStrip.Items(i - 1).PerformClick()
                Else
                    ActiveButton = Nothing
                End If
                Exit For
            End If
        Next
    End Sub

    Private Sub cPicker_ColourChange() Handles cPicker.ColourChange
        If ActiveButton IsNot Nothing Then ActiveButton.BackColor = cPicker.Colour
    End Sub

    Private Sub EditTagDlg_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Cancel leaves RecordTags unchanged, because the edits exist only on the buttons.
        If DialogResult = DialogResult.OK Then RecordTags.CreateRecordTags(TStrip)
    End Sub
    Private Sub MarkerDlg_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        TStrip.Renderer = Render
        SStrip.Renderer = Render
        CreateMarkerButtons()
        If TStrip.Items.Count Then TStrip.Items(0).PerformClick()
    End Sub


    Sub CreateMarkerButtons()
        For Each UserTag In RecordTags.UserTags
            Dim TButton = RecordTags.TagButton
            With TButton
                .Text = UserTag.Name
                .ToolTipText = UserTag.Desc
                ' The colour is stored as an HTML string.
                .BackColor = UserTag.Colour.FromHtml
                .Checked = True
                TStrip.Items.Add(TButton)
            End With
        Next
    End Sub

    Private Sub TStrip_ItemAdded(sender As System.Object, e As System.Windows.Forms.ToolStripItemEventArgs) Handles TStrip.ItemAdded
        ' Count converts to Boolean, so Remove is enabled only while buttons remain.
        btRemove.Enabled = TStrip.Items.Count
    End Sub

    Private Sub TStrip_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles TStrip.ItemClicked
        ' The previous active button gets the form's regular font back.
        If ActiveButton IsNot Nothing Then ActiveButton.Font = Font
        ActiveButton = e.ClickedItem
        ActiveButton.Font = New Drawing.Font(Font, Drawing.FontStyle.Bold)
        TxtMarker.Text = ActiveButton.Text
        TxtDesc.Text = ActiveButton.ToolTipText
        cPicker.Colour = ActiveButton.BackColor
    End Sub

    Private Sub TStrip_ItemRemoved(sender As System.Object, e As System.Windows.Forms.ToolStripItemEventArgs) Handles TStrip.ItemRemoved
        btRemove.Enabled = TStrip.Items.Count
    End Sub

    Private Sub TxtDesc_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtDesc.TextChanged
        If ActiveButton IsNot Nothing Then ActiveButton.ToolTipText = TxtDesc.Text
    End Sub

    Private Sub TxtMarker_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtMarker.TextChanged
        If ActiveButton IsNot Nothing Then ActiveButton.Text = TxtMarker.Text
    End Sub

    Private Sub cPicker_Load(sender As System.Object, e As System.EventArgs) Handles cPicker.Load

    End Sub
End Class
