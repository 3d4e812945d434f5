' Lets the user review, filter, edit and delete saved autofill logins in an HTML table, then
' writes the result back to the shared AutoFillList. Load copies each login, sorted by domain,
' into AutoFills as an AutoEditStruct whose Index equals its position there. Working lists the
' AutoFills indexes that pass the current filter, and every table event maps its row number
' through Working. A SHA-256 hash of all entries, taken when the form is shown, lets closing
' detect unsaved edits.
Imports mshtml
Imports DOMView2.Globals
Imports System.Text

Friend Class AutofillDlg
    Private AutoFills As New List(Of AutoEditStruct)
    ''' <summary>
    ''' Row number in the table maps to an AutoFills index; FilterList rebuilds it after every
    ''' filter or delete.
    ''' </summary>
    Private Working As New List(Of Integer)
    Private CheckSum As String
    ''' <summary>
    ''' Only a Cancel close compares checksums; any other result saves without asking. In the
    ''' prompt, Button1 saves, Button3 keeps the form open, and any other choice closes and discards
    ''' the edits.
    ''' </summary>
    Private Sub AutofillDlg_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If DialogResult = Windows.Forms.DialogResult.Cancel Then
            If CheckSum <> AutoChecksum() Then
                Select Case Msg.Show("One or more logins has changed, save the changes now?", , , MsgButtons.YesNoCancel, MsgIcons.Default, MsgBeeps.Asterisk)
                    Case MsgResult.Button1
                        SaveAutoList()
                    Case MsgResult.Button3
                        e.Cancel = True
                End Select
            End If
        Else
            SaveAutoList()
        End If
    End Sub

    Private Sub AutofillDlg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tStrip.Renderer = Render
        sStrip.Renderer = Render
        ' Index is assigned in sorted order, so it always matches the item's position in
        ' AutoFills, which Working and the row ids rely on.
        For Each Login In AutoFillList.OrderBy(Function(n) n.Domain)
            Dim AutoStruct As New AutoEditStruct
            AutoStruct.Autofill = Login
            AutoStruct.Index = AutoFills.Count
            AutoStruct.Checked = False
            AutoFills.Add(AutoStruct)
        Next
        With TblView
            LoadBrowser(.View, My.Resources.table_html.Replace("{head}", "<style>table,th,td{padding:5px}input[type=password],input[type=text]{width:100%;padding:4px;border:none}</style>" &
                          "<th style='width:24px;max-width:24px' name='chk'><input type=checkbox></th>" &
                          "<th name='Domain' width=50%>Domain</th>" &
                          "<th width=30% name='Username'>Username</th>" &
                          "<th width=20% name='Password'>Password</th>"))
        End With
    End Sub

    Private Sub AutofillDlg_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Taken after Load has filled AutoFills, so it reflects the logins as they were when the
        ' dialog opened.
        CheckSum = AutoChecksum()
        FilterList()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub BtnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnDelete.Click
        Dim NewList As New List(Of AutoEditStruct)
        For Each Login In AutoFills
            If Not Login.Checked Then
                ' Survivors are renumbered so Index stays equal to position. For example, deleting
                ' the second of three logins makes the third one Index 1.
                Login.Index = NewList.Count
                NewList.Add(Login)
            End If
        Next
        ' If nothing was checked, the list is left unchanged and the user is prompted instead.
        If AutoFills.Count > NewList.Count Then
            AutoFills = NewList
            FilterList()
        Else
            Msg.Show("Please select one or more rows to delete")
        End If
    End Sub

    Private Sub BtnReveal_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnReveal.CheckedChanged
        ' Skips the refresh while the form is not yet visible.
        If Visible Then
            If BtnReveal.Checked Then
                BtnReveal.Text = "Hide passwords"
            Else
                BtnReveal.Text = "Show passwords"
            End If
            TblView.RefreshView(True)
        End If
    End Sub

    Private Sub BtnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub FilterList()
        Dim Mask As String = LikeText(TxtFilter.Text)
        Working.Clear()
        For Each Item In AutoFills
            ' Matching runs against domain, username and decrypted password joined by bars, so
            ' password text can also match the filter.
            If CompareMod.Like(Item.ToSearch, Mask) Then Working.Add(Item.Index)
        Next
        TblView.Display(Working.Count - 1, 0, -1)
    End Sub

    Private Sub SaveAutoList()
        ' The shared list is replaced wholesale, so deletions take effect and the saved order
        ' becomes domain-sorted.
        AutoFillList.Clear()
        For Each Login In AutoFills
            AutoFillList.Add(Login.Autofill)
        Next
        DOMViewMod.SaveAutoFillList()
    End Sub

    Private Sub TblView_CheckClicked(ByVal Index As Integer, ByVal Column As Integer, ByVal [Checked] As Boolean) Handles TblView.CheckClicked
        ' AutoEditStruct is a value type, so the modified copy must be written back.
        Dim Item = AutoFills.Item(Working(Index))
        Item.Checked = [Checked]
        AutoFills.Item(Working(Index)) = Item
    End Sub

    Private Sub TblView_HeaderClicked(ByVal Sender As mshtml.IHTMLElement) Handles TblView.HeaderClicked
        If Sender.tagName = "INPUT" Then
            ' The header checkbox changes only the rows that pass the current filter; hidden rows
            ' keep their state.
            Dim Checked As Boolean = MSInput(Sender).checked
            For Each Index In Working
                Dim Item As AutoEditStruct = AutoFills(Index)
                Item.Checked = Checked
                AutoFills(Index) = Item
            Next
            TblView.RefreshView()
        End If
    End Sub

    Private Sub TblView_RowHtml(ByVal Index As Integer, ByRef Value As String) Handles TblView.RowHtml
        Dim Item As AutoEditStruct = AutoFills(Working(Index))
        ' The row id carries the AutoFills index, while RowColor uses the visible row number.
        ' Values are HTML-encoded so quotes in a login cannot break the markup.
        Value = $"<tr id={Item.Index} style='background:{RowColor(Index)}'><td class=ctr><input type=checkbox {If(Item.Checked, "checked", "")}></td>" &
                $"<td>{System.Net.WebUtility.HtmlEncode(Item.Autofill.Domain)}</td><td><input type=text value='{System.Net.WebUtility.HtmlEncode(Item.Autofill.UserValue)}'></td><td>"
        If BtnReveal.Checked Then
            Value &= $"<input type=text value='{System.Net.WebUtility.HtmlEncode(DOMViewMod.Decrypt(Item.Autofill.PassValue))}'></td></tr>"
        Else
            Value &= $"<input type=password value='{System.Net.WebUtility.HtmlEncode(DOMViewMod.Decrypt(Item.Autofill.PassValue))}'></td></tr>"
        End If
        Item = Nothing
    End Sub

    Private Sub TblView_ValueChanged(ByVal Index As Integer, ByVal Column As Integer, ByVal Text As String) Handles TblView.ValueChanged
        Index = Working(Index)
        Dim Item As AutoEditStruct = AutoFills.Item(Index)
        Select Case Column
            Case 2
                Item.Autofill.UserValue = Text
            Case 3
                ' The edited password is encrypted again before storage; the checkbox and domain
                ' columns are ignored.
                Item.Autofill.PassValue = DOMViewMod.Encrypt(Text)
            Case Else
                Exit Sub
        End Select
        AutoFills.Item(Index) = Item
    End Sub

    Private Sub TxtFilter_TypingStopped() Handles TxtFilter.TypingStopped
        FilterList()
    End Sub

    Private Function AutoChecksum() As String
        ' The fingerprint covers every login's domain, username and decrypted password in list
        ' order, so a deletion or reordering also changes it.
        Dim Check As String = ""
        For Each Login In AutoFills
            Check &= Login.ToSearch
        Next
        Using Hasher = System.Security.Cryptography.SHA256.Create()
            Return Convert.ToBase64String(Hasher.ComputeHash(Encoding.Unicode.GetBytes(Check)))
        End Using
    End Function

    Structure AutoEditStruct
        Public Autofill As AutoFillItem
        Public Index As Integer
        Public Checked As Boolean
        ''' <summary>
        ''' Shared by filtering and the checksum, so any change to this format affects both.
        ''' </summary>
        Public ReadOnly Property ToSearch As String
            Get
                With Autofill
                    Return $"{.Domain}|{.UserValue}|{DOMViewMod.Decrypt(.PassValue)}"
                End With
            End Get
        End Property
    End Structure
End Class
