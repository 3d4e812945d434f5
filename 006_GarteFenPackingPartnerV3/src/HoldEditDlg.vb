''' <summary>
''' HoldEditDlg (formerly named Holding Section Dlg) came about due to adding
''' colours for each of the holding sections and allowing variablity of the 
''' list. The list has it's own properties that can be determined by the user. 
''' Properties supported are not the same as Product Property class.
''' </summary>
Friend Class HoldEditDlg

#Region "Properties"
    ''' <summary>
    ''' Reads or replaces the list entry at the current selection. Setting it invalidates the list
    ''' so the owner-drawn row repaints with the new name or icon. Its callers run only while a row
    ''' is selected, because the editors that trigger them are disabled when SelectedIndex is -1.
    ''' </summary>
    Private Property ActiveItem() As HoldingSection.SectionStruct
        Get
            Return CType(LstNames.Items(LstNames.SelectedIndex), HoldingSection.SectionStruct)
        End Get
        Set(ByVal value As HoldingSection.SectionStruct)
            LstNames.Items(LstNames.SelectedIndex) = value
            LstNames.Invalidate()
        End Set
    End Property
#End Region

#Region "Procedures"

#Region "Event Handlers"

    Private Sub btCreate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btCreate.Click
        ' A new section starts light grey. The colour is stored as an HTML string and the icon is
        ' built from that same colour. Selecting the new entry raises SelectedIndexChanged, which
        ' loads its values into the editors.
        Dim Section As New HoldingSection.SectionStruct
        Section.Name = "New Section"
        Section.Description = "Section Description"
        Section.Color = Color.LightGray.ToHtml
        Section.Image = HoldingSection.HoldIcon(Section.Color.FromHtml)
        LstNames.Items.Add(Section)
        LstNames.SelectedItem = Section
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub BtnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnSave.Click
        Dim l As New List(Of String)
        For Each entry As HoldingSection.SectionStruct In LstNames.Items.OfType(Of HoldingSection.SectionStruct)
            ' Names are compared in lower case, so "Cold" and "cold" count as duplicates. The
            ' early Return leaves DialogResult unset, so the dialog stays open for correction.
            If l.Contains(entry.Name.ToLower) Then
                Msg.Show(String.Format("Section names must be unique, there are two named '{0}'", entry.Name), "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                Return
            Else
                l.Add(entry.Name.ToLower)
            End If
        Next
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btRemove.Click
        Dim row As Integer = LstNames.SelectedIndex
        ' After removal, the selection stays at the same index, or moves to the last row if the
        ' removed row was last. For example, removing index 4 of 5 items leaves 4 items and
        ' selects index 3. An emptied list gets no selection.
        LstNames.Items.RemoveAt(row)
        If LstNames.Items.Count <> 0 Then LstNames.SelectedIndex = Math.Min(row, LstNames.Items.Count - 1)

    End Sub

    Private Sub cPicker_ColourChange() Handles cPicker.ColourChange
        ' The entry is copied out, changed and written back through ActiveItem, which stores it in
        ' the list and repaints it.
        Dim Item As HoldingSection.SectionStruct = ActiveItem
        Item.Color = cPicker.Colour.ToHtml
        Item.Image = HoldingSection.HoldIcon(Item.Color.FromHtml)
        ActiveItem = Item
    End Sub

    Private Sub HoldEditDlg_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' The edited entries are passed to CreateHoldingSections only when the dialog closed with
        ' OK.
        If DialogResult = Windows.Forms.DialogResult.OK Then HoldingSection.CreateHoldingSections(LstNames)
    End Sub

    Private Sub HoldEditDlg_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        HoldingSection.CreateSectionItems(LstNames)
    End Sub

    Private Sub LstNames_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles LstNames.DrawItem

        ' DrawItem can be raised with index -1, for example when the list is empty, so there is no
        ' entry to draw.
        If e.Index < 0 Then Return

        Dim Item As HoldingSection.SectionStruct = CType(LstNames.Items(e.Index), HoldingSection.SectionStruct)
        If (e.State And DrawItemState.Selected) <> 0 Then
            e.Graphics.FillRectangle(Visual.CheckBrush, e.Bounds)
        Else
            e.Graphics.FillRectangle(Visual.WhiteBrush, e.Bounds)
        End If

        ' The icon is inset 4 pixels and the name starts 28 pixels in, leaving room for the icon
        ' beside it.
        e.Graphics.DrawImage(Item.Image, e.Bounds.Left + 4, e.Bounds.Top + 4)
        e.Graphics.DrawString(Item.Name, Visual.AppFont, Brushes.Black, New PointF(e.Bounds.Left + 28, e.Bounds.Top + 4))

    End Sub

    Private Sub LstNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstNames.SelectedIndexChanged

        ' With no selection the editors are cleared and disabled, so none of the handlers that use
        ' ActiveItem can run.
        If LstNames.SelectedIndex < 0 Then
            TxtName.Text = ""
            TxtDesc.Text = ""
            cPicker.Colour = Color.Black
            TxtName.Enabled = False
            TxtDesc.Enabled = False
            cPicker.Enabled = False
            btRemove.Enabled = False
        Else
            TxtName.Text = ActiveItem.Name
            TxtDesc.Text = ActiveItem.Description
            cPicker.Colour = ActiveItem.Color.FromHtml
            TxtName.Enabled = True
            TxtDesc.Enabled = True
            cPicker.Enabled = True
            btRemove.Enabled = True
        End If
    End Sub

    Private Sub TxtDesc_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TxtDesc.TextChanged
        ' The Focused check writes back only text the user types. Text filled in by
        ' SelectedIndexChanged is not copied to the entry.
        If TxtDesc.Focused Then
            Dim Item As HoldingSection.SectionStruct = ActiveItem
            Item.Description = TxtDesc.Text
            ActiveItem = Item
        End If
    End Sub

    Private Sub TxtName_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TxtName.TextChanged
        If TxtName.Focused Then
            Dim Item As HoldingSection.SectionStruct = ActiveItem
            ' The name is trimmed before storing, so "Cold " and "cold" clash in the save check.
            Item.Name = TxtName.Text.Trim
            ActiveItem = Item
        End If
    End Sub

    Private Sub TableEx2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles LayButtons.Paint

    End Sub


#End Region

#Region " Functions "

#End Region


#End Region

End Class
