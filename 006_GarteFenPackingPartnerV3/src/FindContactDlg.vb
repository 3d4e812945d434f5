''' <summary>
''' Searches archived records for contacts whose search text contains the typed text, ignoring case,
''' and lists each distinct matching address with its customer postcode. FindDelivery chooses
''' whether delivery or customer contacts are matched. Each match stores its customer and delivery
''' contacts at the same index in two parallel arrays. The row's Tag holds that index, so
''' SelectedCustomer and SelectedDelivery can return the pair for the selected row. The search
''' button switches to Stop while searching and signals the shared Cancel object, which is checked
''' after each record.
''' </summary>
Public Class FindContactDlg
    Public FindDelivery As Boolean
    ''' <summary>
    ''' Always filled alongside Delivery, so one index gives both contacts of the same record.
    ''' </summary>
    Dim Customer(-1) As RecordMod.ContactStruct
    Dim Delivery(-1) As RecordMod.ContactStruct
    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btSearch_Click(sender As Object, e As EventArgs) Handles btSearch.Click
        If btSearch.Text = "Search" Then
            FindContacts()
        Else
            Cancel.Cancel()
        End If
    End Sub

    ''' <summary>
    ''' Find must already be lowercase, because only the record side is lowered here. Lines is set
    ''' only when the function returns True.
    ''' </summary>
    Private Function FindContact(Rec As RecordMod.RecordStruct,
                                 Find As String,
                                 ByRef Lines As String) As Boolean
        On Error Resume Next
        If FindDelivery Then
            If Rec.Delivery.ToSearch.ToLower.Contains(Find) Then
                Lines = Rec.Delivery.Address.Replace(vbCrLf, ", ")
                FindContact = True
            End If
        Else
            If Rec.Customer.ToSearch.ToLower.Contains(Find) Then
                Lines = Rec.Customer.Address.Replace(vbCrLf, ", ")
                FindContact = True
            Else
            End If
        End If
    End Function

    Private Sub FindContactDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        sStrip.Renderer = Render
    End Sub

    Private Sub FindContacts()
        On Error Resume Next
        Dim Find As String
        Dim Lines As String = ""
        Dim Found As Integer

        Find = txFind.Text.ToLower
        Dim Records(-1) As RecordMod.RecordStruct
        Dim archives = ArchiveFiles(FirstArchiveDate(), Today, False)
        ' The archive list is reversed, so archives are searched in the opposite order to the one
        ' ArchiveFiles returns.
        Array.Reverse(archives)

        lvFound.Items.Clear()
        pbProgress.Maximum = archives.Count
        pbProgress.Value = 0
        Cancel.Reset()
        btSearch.Text = "Stop"
        lbCaption.Text = "Searching records"
        For Each archive In archives
            'Get records to search though
            ReadRecords(archive, Records)
            'Find customer
            For Each Rec In Records
                If FindContact(Rec, Find, Lines) Then
                    ' Matching is done on the address text, so an address found in ten archives
                    ' still gives only one row.
                    If lvFound.FindItemWithText(Lines, False, 0, False) Is Nothing Then
                        ' Found restarts at zero on each search, so entries from an earlier search
                        ' are overwritten from index zero.
                        ExtensionMod.Resize(Customer, Found, False)
                        ExtensionMod.Resize(Delivery, Found, False)
                        Customer(Found) = Rec.Customer
                        Delivery(Found) = Rec.Delivery
                        With lvFound.Items.Add(Lines)
                            .SubItems.Add(Rec.Customer.PostCode)
                            ' The row keeps this array index, which the Selected functions read
                            ' back.
                            .Tag = Found
                        End With
                        Found += 1
                        lbCaption.Text = $"Found {Found}"
                    End If
                End If
                If Cancel.Check Then Exit For
            Next
            ' Checked again here so that Stop also leaves the outer loop over archives, not only
            ' the loop over records.
            If Cancel.Check Then Exit For
            pbProgress.Value += 1
        Next
        pbProgress.Value = 0
        btSearch.Text = "Search"
        ' Selects the first row, so OK returns a contact without the user picking one.
        lvFound.Items(0).Selected = True
    End Sub
    Private Sub lvFound_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lvFound.MouseDoubleClick
        DialogResult = DialogResult.OK
    End Sub

    Friend Function SelectedCustomer() As RecordMod.ContactStruct
        Return Customer(CType(lvFound.SelectedItems(0).Tag, Integer))
    End Function

    Friend Function SelectedDelivery() As RecordMod.ContactStruct
        Return Delivery(CType(lvFound.SelectedItems(0).Tag, Integer))
    End Function

    Private Sub txFind_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txFind.KeyPress
        ' Enter starts a search only when the button is enabled, which means the find box holds
        ' text.
        If e.KeyChar = vbCr And btSearch.Enabled Then
            FindContacts()
            e.Handled = True
        End If
    End Sub

    Private Sub txFind_TextChanged(sender As Object, e As EventArgs) Handles txFind.TextChanged
        btSearch.Enabled = txFind.Text > ""
    End Sub

End Class
