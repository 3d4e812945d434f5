' Lets the user review, filter, sort, check, edit, redo, delete and export a list of translations
' shown as an HTML table. Translates holds every entry, and Working holds the filtered rows the
' table draws through RowHtml. Each Working entry's Index is its position in Translates, so every
' edit is written to both arrays. Sorting and deleting renumber Translates, so Index is reassigned
' each time the array is reordered or shrunk.
Imports System.Text

Public Class TranslateDlg

    ''' <summary>
    ''' The full list; the caller fills it before showing the dialog and reads it back afterwards.
    ''' </summary>
    Friend Translates() As TranslateStruct

    Private SortAsc As Boolean
    Private SortCol As Integer

    ''' <summary>
    ''' Rows currently shown; tView row numbers index into this array.
    ''' </summary>
    Private Working() As TranslateStruct

#Region "Dialog Buttons"

    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        If Msg.Show("Delete " & CheckCount & " selected Translations", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
            DeleteTranslations()
        End If
    End Sub

    ''' <summary>
    ''' Errors such as a failed write are swallowed, so a failed export gives no message.
    ''' </summary>
    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        On Error Resume Next

        Using sd As New SaveFileDialog
            sd.InitialDirectory = SpecialDirectories.MyDocuments
            sd.Title = "Export translations as Tab delimited file"
            sd.Filter = "Tab delimited files|*.txt;*tab|All files|*.*"
            sd.DefaultExt = "txt"
            sd.AddExtension = True
            If ShowCentre(sd) = DialogResult.OK Then
                Dim t As New StringBuilder
                ' Each entry's ToSearch text has its en dash separators replaced by tabs, giving
                ' one tab delimited line per translation.
                For Each l As TranslateStruct In Translates
                    t.AppendLine(l.ToSearch.Replace("–", vbTab))
                Next
                ExportText(sd.FileName, t.ToString.TrimCR, False)
            End If
        End Using
    End Sub

    Private Sub btHelp_Click(sender As Object, e As EventArgs) Handles btHelp.Click
        OnHelpRequested(New HelpEventArgs(New Point(0, 0)))
    End Sub

    Private Sub btInvert_Click(sender As Object, e As EventArgs) Handles btInvert.Click
        FilterTranslations()
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        DialogResult = DialogResult.OK
    End Sub
#End Region

    ''' <summary>
    ''' Column 0 takes the checkbox state from its string value and column 3 takes the edited
    ''' translated text; other columns are ignored, and a failed conversion is swallowed.
    ''' </summary>
    Private Sub ChangeValue(ByRef Translate As TranslateStruct, ByVal Column As Integer, ByVal Value As String)
        On Error Resume Next
        Select Case Column
            Case 0
                Translate.Checked = Value
            Case 3
                Translate.Local = Value
        End Select
    End Sub

    ''' <summary>
    ''' CInt(True) is -1 in Visual Basic, so subtracting it once per checked entry leaves the number
    ''' checked, e.g. three checked entries give 0 - (-3) = 3.
    ''' </summary>
    Private ReadOnly Property CheckCount As Integer
        Get
            For Each t In Translates
                CheckCount -= CInt(t.Checked)
            Next
        End Get
    End Property

    Private Sub DeleteTranslations()
        On Error Resume Next

        Dim TranslateCount As Integer = -1
        Dim CurrentRow As Integer = tView.VScroll.Value
        ' The entry's Translates index is noted before the arrays change, so the table can stay
        ' near where the user was scrolled.
        Dim CurrentIndex As Integer = Working(CurrentRow).Index

        ' Kept entries are packed to the front and renumbered from 0. If the scrolled-to row
        ' survives, CurrentIndex follows it to its new index.
        ReDim Working(UBound(Translates))
        For Each t In Translates
            If Not t.Checked Then
                TranslateCount += 1
                If t.Index = CurrentIndex Then CurrentIndex = TranslateCount
                Working(TranslateCount) = t
                Working(TranslateCount).Index = TranslateCount
            End If
        Next t

        ExtensionMod.Resize(Working, TranslateCount, False)
        ExtensionMod.Resize(Translates, TranslateCount, False)

        ' After packing, each kept entry's Index equals its new position, so this copies the
        ' survivors back into the shrunk Translates in order.
        For Each t In Working
            Translates(t.Index) = t
        Next t

        ' Working is rebuilt with the filter that is still shown, and CurrentRow follows the
        ' scrolled-to entry to its filtered position.
        Dim SearchString As String = LikeText(txFilter.Text)
        TranslateCount = -1
        For Each t In Translates
            If CompareMod.Like(t.ToSearch, SearchString) Xor btInvert.Checked Then
                TranslateCount += 1
                If t.Index = CurrentIndex Then CurrentRow = TranslateCount
                Working(TranslateCount) = t
            End If
        Next t
        ExtensionMod.Resize(Working, TranslateCount, False)

        ' If the scrolled-to entry was deleted or is filtered out, CurrentRow keeps its old row
        ' number.
        tView.Display(UBound(Working), CurrentRow, -1)
        ShowCaption()
    End Sub

    Private Sub DisplayTranslations(ByVal Column As Integer)
        On Error Resume Next

        ' Clicking the current sort column again only reverses the array and flips SortAsc; a new
        ' column is sorted by its key array and SortAsc is reset to False.
        If Column = SortCol Then
            SortAsc = Not SortAsc
            Array.Reverse(Translates)
        Else
            ' SortCol has to be set before SortOrder is read, since the key array is built from
            ' the column in SortCol.
            SortCol = Column
            SortAsc = False
            Array.Sort(SortOrder, Translates)
        End If

        If SortAsc Then
            tView.SetSortColumn(Column, True)
        Else
            tView.SetSortColumn(Column, False)
        End If

        ' Positions have changed, so every Index is rewritten to keep Working entries pointing at
        ' the right Translates slot.
        For i As Integer = 0 To UBound(Translates)
            Translates(i).Index = i
        Next i

        ' The filter is cleared, so the table shows the full newly sorted list.
        txFilter.Text = ""
        FilterTranslations()
    End Sub

    Private Sub FilterTranslations()
        On Error Resume Next

        Dim TranslateCount As Integer = -1
        Dim SearchString As String = LikeText(txFilter.Text)

        ' Sized one slot larger than Translates, which always holds every match before it is
        ' trimmed.
        ReDim Working(Translates.Length)
        For Each t In Translates
            ' With Invert checked the Xor keeps the entries that do not match the filter instead.
            If CompareMod.Like(t.ToSearch, SearchString) Xor btInvert.Checked Then
                TranslateCount += 1
                Working(TranslateCount) = t
            End If
        Next t
        ExtensionMod.Resize(Working, TranslateCount, False)
        tView.Display(UBound(Working), 0, -1)
        ShowCaption()
    End Sub

    Private Sub hl1_Click(sender As Object, e As EventArgs)
        DisplayTranslations(1)
    End Sub

    Private Sub hl2_Click(sender As Object, e As EventArgs)
        DisplayTranslations(2)
    End Sub

    Private Sub hl3_Click(sender As Object, e As EventArgs)
        DisplayTranslations(3)
    End Sub

    Public Sub ShowCaption()
        Dim cc As Integer = CheckCount
        ' Delete is enabled only while at least one entry is checked.
        btDelete.Enabled = cc > 0
        lbCaption.Text = String.Format("{0} translations, {1} filtered, {2} selected", Translates.Length, Working.Length, cc)
    End Sub

    ''' <summary>
    ''' Builds one sort key per entry, in Translates order, from the field of SortCol: 1 Native, 2
    ''' Lang, 3 Local.
    ''' </summary>
    Private ReadOnly Property SortOrder As String()
        Get
            On Error Resume Next

            Dim TranslateCursor As Integer
            Dim Order(UBound(Translates)) As String

            For Each lang As TranslateStruct In Translates
                Select Case SortCol
                    Case 1 : Order(TranslateCursor) = lang.Native
                    Case 2 : Order(TranslateCursor) = lang.Lang
                    Case 3 : Order(TranslateCursor) = lang.Local
                End Select
                TranslateCursor += 1
            Next

            Return Order
        End Get
    End Property

    Private Sub TranslateDlg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        ' The header columns are checkbox, native text, language code, translated text and the
        ' Redo button, in the same order as the cells built in tView_RowHtml.
        LoadBrowser(tView.View, My.Resources.table_html.Replace("{head}", "<th width=24 name='chk'><input type=checkbox></th><th name='Native Text'>Native Text</th><th width=80 name='ISO'>Trans</th><th  name='Translated Text'>Translated Text</th><th width=80 name='Redo'>Redo</th>"))

        'set up table
        For i As Integer = 0 To UBound(Translates)
            ' Checks left over from a previous use of the array are cleared so Delete starts
            ' disabled.
            Translates(i).Checked = False
        Next
        tView.LeftMax = 3
        tView.RightMax = 3

        tStrip.Renderer = Render
        ' SortCol starts at 0, so column 1 counts as a new column and the list is sorted by native
        ' text on first show.
        DisplayTranslations(1)
    End Sub

    Private Sub tView_CellClicked(ByVal Index As Integer, ByVal Column As Integer, ByVal Elem As mshtml.IHTMLElement) Handles tView.CellClicked
        On Error Resume Next

        ' RedoTranslation refreshes the Working row, which is then copied to Translates, and the
        ' row's language cell and textarea are updated in place rather than redrawing the table.
        If Elem.tagName = "INPUT" Then
            RedoTranslation(Working(Index))
            Translates(Working(Index).Index) = Working(Index)
            ' Elem is inside a cell, so two parents up is the row; child 2 is the language cell
            ' and child 3 holds the textarea.
            Elem.parentElement.parentElement.children(2).InnerText = Working(Index).Lang
            Elem.parentElement.parentElement.children(3).All(0).InnerText = Working(Index).Local
        End If
    End Sub

    Private Sub tView_CheckClicked(ByVal Index As Integer, ByVal Column As Integer, ByVal Checked As Boolean) Handles tView.CheckClicked
        Working(Index).Checked = Checked
        Translates(Working(Index).Index).Checked = Checked
        ShowCaption()
    End Sub

    Private Sub tView_ColumnClicked(ByVal Sender As mshtml.IHTMLElement) Handles tView.HeaderClicked
        ' The header checkbox checks or unchecks only the filtered rows; hidden entries keep their
        ' state. Any other header cell sorts by its cell position.
        If Sender.tagName = "INPUT" Then
            Dim Checked As Boolean = Sender.MSInput.checked
            For i As Integer = 0 To UBound(Working)
                With Working(i)
                    .Checked = Checked
                    Translates(.Index).Checked = Checked
                End With
            Next
            tView.RefreshView(False)
            ShowCaption()
        Else
            DisplayTranslations(Sender.MSCell.cellIndex)
        End If
    End Sub

    Private Sub tView_MultiChecked(ByVal First As Integer, ByVal Last As Integer, ByVal Checked As Boolean) Handles tView.MultiChecked
        On Error Resume Next
        ' First and Last are both included in the range.
        For i As Integer = First To Last
            Working(i).Checked = Checked
            Translates(Working(i).Index).Checked = Checked
        Next i
        ShowCaption()
    End Sub

    Private Sub tView_RowHtml(ByVal Index As Integer, ByRef Value As String) Handles tView.RowHtml
        With Working(Index)
            ' Text fields are HTML encoded so markup in a translation is shown as text instead of
            ' breaking the row.
            Value = String.Format("<tr><td><input name=check type=checkbox {0}></td><td>{1}</td><td class=tc>{2}</td><td><textarea>{3}</textarea></td><td class='tc tv'><input type=button value=Redo></td></tr>", If(.Checked, "checked", ""), System.Net.WebUtility.HtmlEncode(.Native), System.Net.WebUtility.HtmlEncode(.Lang), System.Net.WebUtility.HtmlEncode(.Local))
        End With
    End Sub

    ''' <summary>
    ''' Edits are applied to the shown row and to its entry in the full list, since both are read
    ''' later.
    ''' </summary>
    Private Sub tView_ValueChanged(ByVal Index As Integer, ByVal Column As Integer, ByVal Value As String) Handles tView.ValueChanged
        ChangeValue(Working(Index), Column, Value)
        ChangeValue(Translates(Working(Index).Index), Column, Value)
    End Sub

    Private Sub txFilter_TypingStopped() Handles txFilter.TypingStopped
        ' The filter runs only while the filter box has focus, and focus is put back on it after
        ' the table is redrawn so typing can continue.
        If txFilter.Focused Then
            FilterTranslations()
            txFilter.Focus()
        End If
    End Sub

End Class
