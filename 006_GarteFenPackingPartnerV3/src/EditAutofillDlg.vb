' Lets the user review, filter, edit and delete saved autofill entries in an HTML table before
' writing them back. On load, the shared AutoFillList is copied into AutoFills, sorted by domain,
' and each entry's Index field records its position there. FilterList fills Working with the
' indices of entries that match the filter text, and the table's row events map each visible row
' through Working back into AutoFills. Checkbox, username and password edits change only this
' working copy. Save replaces AutoFillList with it and persists the list, while Cancel closes
' without copying it back.
Option Explicit On

Imports CSBrowser.Structures
Imports CSBrowser.Utilities

Partial Friend Class EditAutofillDlg
    ''' <summary>
    ''' Because this is a structure, a List indexer hands back a copy, so every edit below reads an
    ''' entry, changes it, and stores it back at the same position.
    ''' </summary>
    Public Structure AutoEditStruct
        Public Autofill As AutoFillItem
        ''' <summary>
        ''' Kept equal to the entry's position in AutoFills, and Working stores these values.
        ''' </summary>
        Public Index As Integer
        Public Checked As Boolean
        Public ReadOnly Property ToSearch As String
            Get
                With Autofill
                    ' Joins domain, user name and decrypted password with bars, so one Like
                    ' pattern can match any of the three fields.
                    Return $"{ .Domain }|{ .UserValue }|{CEFSupport.Decrypt( .PassValue )}"
                End With
            End Get
        End Property
    End Structure

#Region "Declarations"
    Dim AutoFills As New List(Of AutoEditStruct)
    ''' <summary>
    ''' Holds the AutoFills positions of the rows currently shown, in display order, so table row n
    ''' is AutoFills(Working(n)).
    ''' </summary>
    Dim Working As New List(Of Integer)

#End Region
#Region "Methods"

#End Region
#Region "Event Support"
    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub
    Private Sub BtnDelete_Click(sender As Object, e As EventArgs) Handles BtnDelete.Click
        ' Rebuilds the list from unchecked entries and renumbers Index to keep it equal to list
        ' position: with A, B and C where B is checked, A keeps 0 and C becomes 1.
        Dim Keeping As New List(Of AutoEditStruct)
        For Each Entry In AutoFills
            If Not Entry.Checked Then
                Keeping.Add(New AutoEditStruct With { .Autofill = Entry.Autofill, .Index = Keeping.Count, .Checked = False })
            End If
        Next
        ' If the count did not shrink, nothing was checked, so the user is prompted instead.
        If AutoFills.Count > Keeping.Count Then
            AutoFills = Keeping
            FilterList()
        Else
            Msg.Show("Please select one or more rows to delete", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If
    End Sub
    Private Sub BtnReveal_CheckChanged(sender As Object, e As EventArgs) Handles BtnReveal.CheckedChanged
        If Visible Then
            If BtnReveal.Checked Then
                BtnReveal.Text = "Hide passwords"
            Else
                BtnReveal.Text = "Show passwords"
            End If
            TblView.RefreshView(True)
        End If
    End Sub
    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        ' Replaces the shared list with the edited copy, so deleted entries drop out and the order
        ' becomes domain order, then persists it.
        AutoFillList.Clear()
        For Each Entry In AutoFills
            AutoFillList.Add(Entry.Autofill)
        Next
        CEFSupport.SaveAutoFillList()
        DialogResult = DialogResult.OK
    End Sub
    Private Sub EditAutofillDlg_Load(sender As Object, e As EventArgs) Handles Me.Load
        tStrip.Renderer = Render
        sStrip.Renderer = Render
        For Each Entry In (From Item In AutoFillList Order By Item.Domain)
            ' Index is read before Add, so it equals the new entry's position.
            AutoFills.Add(New AutoEditStruct With { .Autofill = Entry, .Index = AutoFills.Count, .Checked = False })
        Next
        With TblView
            Dim Hdr =
                 "<style>table,th,td{padding:5px}" &
                 "input[type=password],input[type=text]{width:100%;padding:4px;border:none}" &
                 "</style>" &
                 "<th style='width:24px;max-width:24px' name='chk'><input type=checkbox></th>" &
                 "<th name='Domain' width=50%>Domain</th>" &
                 "<th width=30% name='Username'>Username</th>" &
                 "<th width=20% name='Password'>Password</th>"
            .View.LoadBrowser(My.Resources.table_html.Replace("{head}", Hdr))
        End With
    End Sub
    Private Sub EditAutofillDlg_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        FilterList()
    End Sub
    Private Sub FilterList()
        Dim Key = LikeText(TxtFilter.Text.ToLower)
        Working.Clear()
        For Each Entry In AutoFills
            If Entry.ToSearch Like Key Then
                Working.Add(Entry.Index)
            End If
        Next
        TblView.Display(Working.Count - 1, 0, -1)
    End Sub
    Private Sub TblView_CheckClicked(Index As Integer, Column As Integer, Checked As Boolean) Handles TblView.CheckClicked
        ' Index is a visible row number, which is translated through Working to the AutoFills
        ' position.
        Dim Entry = AutoFills(Working(Index))
        Entry.Checked = Checked
        AutoFills(Working(Index)) = Entry
    End Sub
    Private Sub TblView_HeaderClicked(Sender As mshtml.IHTMLElement) Handles TblView.HeaderClicked
        If Sender.tagName = "INPUT" Then
            ' Sets every currently filtered row to the header checkbox's state, while rows hidden
            ' by the filter keep theirs.
            Dim Checked = MSInput(Sender).checked
            For Each Node In Working
                Dim Entry = AutoFills(Node)
                Entry.Checked = Checked
                AutoFills(Node) = Entry
            Next
            TblView.RefreshView(False)
        End If
    End Sub
    Private Sub TblView_RowHtml(Index As Integer, ByRef Value As String) Handles TblView.RowHtml
        Dim Entry = AutoFills(Working(Index))
        ' The row id carries the AutoFills position, and stored values are HTML-encoded before
        ' they go into the markup.
        Value = $"<tr id={Entry.Index} style='background:{RowColor(Index)}'>" &
                $"<td class=ctr><input type=checkbox {If(Entry.Checked, "checked", "")}></td>" &
                $"<td>{Net.WebUtility.HtmlEncode(Entry.Autofill.Domain)}</td>" &
                $"<td><input type=text value='{Net.WebUtility.HtmlEncode(Entry.Autofill.UserValue)}'></td>" &
                $"<td>"
        ' A revealed password uses a text input and a hidden one uses a password input, and both
        ' carry the decrypted value.
        If BtnReveal.Checked Then
            Value &= $"<input type=text value='{Net.WebUtility.HtmlEncode(CEFSupport.Decrypt(Entry.Autofill.PassValue))}'></td></tr>"
        Else
            Value &= $"<input type=password value='{Net.WebUtility.HtmlEncode(CEFSupport.Decrypt(Entry.Autofill.PassValue))}'></td></tr>"
        End If
        Entry = Nothing
    End Sub
    Private Sub TblView_ValueChanged(Index As Integer, Column As Integer, Text As String) Handles TblView.ValueChanged
        Dim Entry = AutoFills(Working(Index))
        ' Columns follow the header order (0 checkbox, 1 domain, 2 username, 3 password), so
        ' domain edits are ignored.
        If Column = 2 Then
            Entry.Autofill.UserValue = Text
        ElseIf Column = 3 Then
            ' Stored encrypted again, matching the Decrypt calls used for display and search.
            Entry.Autofill.PassValue = CEFSupport.Encrypt(Text)
        Else
            Exit Sub
        End If
        AutoFills(Working(Index)) = Entry
    End Sub
    Private Sub TxtFilter_TypingStopped() Handles TxtFilter.TypingStopped
        FilterList()
    End Sub
#End Region

End Class
