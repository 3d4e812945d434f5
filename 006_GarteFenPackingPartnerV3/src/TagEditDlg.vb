' Edits a set of tags shown as buttons on a tool strip. On load, RecordTags fills tStrip with
' buttons and the first one is clicked. Clicking a button makes it the active tag and copies its
' text, tooltip and back colour into the inputs. Edits in those inputs write straight back to the
' active button. Save rejects names that repeat when case is ignored, and closing with OK passes
' the strip to RecordTags.CreateRecordTags.
Imports GarteFen.Extensions
Imports GarteFen.PackingPartnerV3.PublicMod

Friend Class TagEditDlg
    ''' <summary>
    ''' The selected button, drawn in bold. It is Nothing only when the strip has no items, and in
    ''' that case the inputs are disabled.
    ''' </summary>
    Private ActiveTag As ToolStripButton


    ' Add a tag and select it.
    Private Sub btCreate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btCreate.Click
        Dim NewTag As ToolStripButton = RecordTags.TagButton
        tStrip.Items.Add(NewTag)
        ' PerformClick raises ItemClicked, so the new tag becomes the active one.
        NewTag.PerformClick()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub BtnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnSave.Click
        Dim TagNames As New List(Of String)
        For Each t As ToolStripButton In tStrip.Items.OfType(Of ToolStripButton)()
            ' Names are compared after ToLower, so "Red" and "red" count as duplicates and the
            ' dialog stays open.
            If TagNames.Contains(t.Text.ToLower) Then
                Msg.Show(String.Format("Tag names must be unique, there are two named '{0}'", t.Text), "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                Exit Sub
            Else
                TagNames.Add(t.Text.ToLower)
            End If
        Next
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btRemove.Click
        Dim n As Integer = tStrip.Items.Count - 1
        For i As Integer = 0 To n
            If tStrip.Items(i) Is ActiveTag Then
                tStrip.Items.RemoveAt(i)
                ' After RemoveAt, index i holds the following item. If the removed item was last,
                ' the previous item is selected instead. For example, removing index 2 of 3 items
                ' leaves 2 items, so 2 < 2 fails and item 1 is clicked.
                If i < tStrip.Items.Count Then
                    tStrip.Items(i).PerformClick()
                ElseIf tStrip.Items.Count <> 0 Then
                    tStrip.Items(i - 1).PerformClick()
                Else
                    ActiveTag = Nothing
                    UpdateInputs()
                End If
                Exit For
            End If
        Next
    End Sub

    Private Sub cPicker_ColourChange() Handles cPicker.ColourChange
        ActiveTag.BackColor = cPicker.Colour
    End Sub

    Private Sub MarkerDlg_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        RecordTags.CreateTagButtons(tStrip)
        If tStrip.Items.Count <> 0 Then tStrip.Items(0).PerformClick()
    End Sub

    Private Sub TagEditDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' The strip's buttons are passed back only when the dialog is saved, so Cancel discards
        ' all edits.
        If DialogResult = DialogResult.OK Then RecordTags.CreateRecordTags(tStrip)
    End Sub

    Private Sub TStrip_ItemAdded(sender As Object, e As ToolStripItemEventArgs) Handles tStrip.ItemAdded
        btRemove.Enabled = tStrip.Items.Count <> 0
    End Sub

    Private Sub TStrip_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles tStrip.ItemClicked
        ' Restores the normal font on the previous selection before the new one is bolded.
        If ActiveTag IsNot Nothing Then ActiveTag.Font = Visual.AppFont
        ActiveTag = CType(e.ClickedItem, ToolStripButton)
        ActiveTag.Font = Visual.BoldFont
        UpdateInputs()
    End Sub

    Private Sub TStrip_ItemRemoved(sender As Object, e As ToolStripItemEventArgs) Handles tStrip.ItemRemoved
        btRemove.Enabled = tStrip.Items.Count <> 0
    End Sub

    Private Sub TxtDesc_TextChanged(sender As Object, e As EventArgs) Handles TxtDesc.TextChanged
        ' Only typing in the focused box is written back, so text set by UpdateInputs does not
        ' change the tag.
        If TxtDesc.Focused Then ActiveTag.ToolTipText = TxtDesc.Text
    End Sub

    Private Sub TxtMarker_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TxtMarker.TextChanged
        If TxtMarker.Focused Then ActiveTag.Text = TxtMarker.Text
    End Sub

    Private Sub UpdateInputs()
        If ActiveTag IsNot Nothing Then
            TxtMarker.Text = ActiveTag.Text
            TxtDesc.Text = ActiveTag.ToolTipText
            cPicker.Colour = ActiveTag.BackColor
            ' The inputs are enabled only while a tag is active, because their change handlers
            ' dereference ActiveTag.
            TxtMarker.Enabled = True
            TxtDesc.Enabled = True
            cPicker.Enabled = True
        Else
            TxtMarker.Text = ""
            TxtDesc.Text = ""
            cPicker.Colour = Color.Black
            TxtMarker.Enabled = False
            TxtDesc.Enabled = False
            cPicker.Enabled = False
        End If
    End Sub

End Class
