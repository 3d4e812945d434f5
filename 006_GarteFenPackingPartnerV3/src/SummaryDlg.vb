' Lets the user edit a list of sales-summary entries held in the Summary array, with each entry
' shown as one row of an HTML table in the wbSum browser. HighlightCls tracks the selected table
' row and raises RowChanged. UpdateToolbar then copies that entry into the toolbar controls, and
' EntryChanged writes control edits back into the entry and patches the row's cells in place.
' Table row positions and array indexes must stay in step, because rowIndex is used directly as
' the array index. A load-time MD5 of the array lets closing without OK ask whether to save.
Imports GarteFen.SQL
Imports GarteFen.Extensions
Friend Class SummaryDlg
    ''' <summary>
    ''' These strings fill the combo boxes on Load and are the exact values matched by the Select
    ''' Case blocks, so an entry here must match the text tested there.
    ''' </summary>
    Private TypeList() As String = New String() {"Compare rows", "Heading", "Item count", "Item value", "Sales count", "Sales value", "Shipping value", "Sum rows"}
    Private DateList() As String = New String() {"Current 1 month", "Current 1 week", "Current 2 months", "Current 2 weeks", "Current 3 months",
                                                 "Previous 1 month", "Previous 1 month to date", "Previous 1 week", "Previous 1 week to date", "Previous 2 months",
                                                 "Previous 2 months to date", "Previous 2 weeks", "Previous 2 weeks to date", "Previous 3 months", "Previous 3 months to date",
                                                 "Today", "Yesterday"}
    Private CurrList() As String = New String() {"AUD", "CAD", "EUR", "GBP", "USD", "ALL"}
    ''' <summary>
    ''' Friend, so the caller can fill the array before showing the dialog and read it back after an
    ''' OK result.
    ''' </summary>
    Friend Summary() As Summary.SummaryStruct = {}
    ''' <summary>
    ''' The MD5 of Summary taken on Load, compared on close to detect edits.
    ''' </summary>
    Private CheckSum As String
    Private WithEvents High As New HighlightCls

    Public Sub New()
        InitializeComponent()

        ' The base target makes links open in a new window. The body starts empty and is filled by
        ' ShowSummary once the document exists.
        LoadBrowser(wbSum, "<html><head><base target=_blank><style>*{font:[font]}table,td{border-bottom:1px solid gainsboro}table{border-collapse:collapse}td{text-align:top;padding:4px}</style></head><body style='margin:0;padding:0'></body>")
    End Sub

    Private Sub AddNewRow()
        Dim NewRow As Integer

        ' The returned value is used as the index of the new last slot, which is also the id its
        ' table row gets in ShowSummary.
        NewRow = Summary.Extend(1)

        Summary(NewRow) = NewItem()

        ShowSummary()

        ' Re-rendering discarded the old row element, so the new row is found again by its id,
        ' which equals its array index.
        High.HighlightRow(wbSum.Document.GetElementById(NewRow).DomElement, False)
        UpdateToolbar()
    End Sub

    Private Sub btColour_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles btColour.DropDownOpening
        Dim CurrentRow As Integer

        ' The button is disabled by UpdateToolbar when no row is selected, so a selection exists
        ' here.
        CurrentRow = High.SelectedRow.rowIndex

        mnColourPicker.Colour = Summary(CurrentRow).Colour
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btOptions_Click(sender As Object, e As System.EventArgs) Handles btOptions.Click
        NonModal.ShowSettings("tpsettings", "Sales Summary")
    End Sub

    Private Sub btQuick_Click(sender As Object, e As System.EventArgs) Handles btQuick.Click
        EntryChanged()
    End Sub

    Private Sub btRefresh_Click(sender As Object, e As System.EventArgs) Handles btRefresh.Click
        ' Captured before ShowSummary replaces the table, because the selected element does not
        ' survive the re-render.
        Dim CurrentRow As Integer = If(High.SelectedRow Is Nothing, -1, High.SelectedRow.rowIndex)

        ' BuildSummary is given the array before rendering, so whatever it updates in the entries
        ' appears in the new table.
        BuildSummary(Summary)

        ShowSummary()

        If CurrentRow >= 0 Then High.HighlightRow(wbSum.Document.GetElementById(CurrentRow).DomElement, False)
    End Sub

    Private Sub btRows_DropDownOpening(sender As Object, e As System.EventArgs) Handles btRows.DropDownOpening
        ' Up and down are offered only when a neighbouring row exists to swap with.
        mnRowUp.Enabled = High.SelectedRow IsNot Nothing AndAlso High.SelectedRow.PrevSibling(1) IsNot Nothing
        mnRowDown.Enabled = High.SelectedRow IsNot Nothing AndAlso High.SelectedRow.NextSibling(1) IsNot Nothing
        mnRowDelete.Enabled = High.SelectedRow IsNot Nothing
    End Sub

    Private Sub cbCurrency_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cbCurrency.SelectedIndexChanged
        If cbCurrency.Focused Then EntryChanged()
    End Sub

    Private Sub cbPeriod_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cbPeriod.SelectedIndexChanged
        If cbPeriod.Focused Then EntryChanged()
    End Sub

    Private Sub cbType_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cbType.SelectedIndexChanged
        Dim RowsVisible As Boolean
        Dim DateVisible As Boolean
        Dim CurrVisible As Boolean
        Dim Title As String = ""
        Dim Summary As Summary.SummaryStruct

        ' Layout is suspended while several controls change visibility, so the strip lays out
        ' once.
        tStrip.SuspendLayout()

        btColour.Enabled = True

        ' txFind is reused: for Heading, Sum rows and Compare rows it edits Heading, and for every
        ' other type it edits FindText. Only the value and count types show the period and
        ' currency pickers.
        Select Case cbType.Text
            Case "Heading"
                RowsVisible = False
                DateVisible = False
                CurrVisible = False
                Title = "Title"
                txFind.Width = 240
                Summary = Me.Summary(High.SelectedRow.rowIndex)
                txFind.Text = Summary.Heading
            Case "Sum rows", "Compare rows"
                RowsVisible = True
                DateVisible = False
                CurrVisible = False
                Title = "Title"
                txFind.Width = 160
                Summary = Me.Summary(High.SelectedRow.rowIndex)
                txFind.Text = Summary.Heading
            Case Else
                RowsVisible = False
                DateVisible = True
                CurrVisible = True
                Title = "Find"
                txFind.Width = 120
                Summary = Me.Summary(High.SelectedRow.rowIndex)
                txFind.Text = Summary.FindText
        End Select

        lbRows.Visible = RowsVisible
        txRows.Visible = RowsVisible


        lbPeriod.Visible = DateVisible
        cbPeriod.Visible = DateVisible

        lbText.Text = Title

        ' The caption box appears only for the types whose text label is "Title".
        lbCaption.Visible = Title = "Title"
        txCaption.Visible = Title = "Title"

        lbCurrency.Visible = CurrVisible
        cbCurrency.Visible = CurrVisible

        tStrip.ResumeLayout()

        ' The focus check means a type set in code by UpdateToolbar changes only the layout. Only
        ' a change made by the user is written back into the entry.
        If cbType.Focused Then EntryChanged()
    End Sub

    ''' <summary>
    ''' Writes every control's value into the selected entry, then rewrites only that row's cells
    ''' instead of re-rendering, so the highlighted element stays valid. Cell 1 holds the
    ''' description, cell 2 the quick marker, and cell 3 the heading or date range, matching the
    ''' layout ShowSummary builds.
    ''' </summary>
    Private Sub EntryChanged()
        Dim CurrentRow As Integer

        CurrentRow = High.SelectedRow.rowIndex

        With Summary(CurrentRow)

            .Display = cbType.Text
            .Rows = txRows.Text
            .Period = cbPeriod.Text
            .Caption = txCaption.Text
            .Currency = cbCurrency.Text
            .Quick = btQuick.Checked

            Select Case .Display
                Case "Heading"
                    .Heading = txFind.Text
                    High.SelectedRow.cells(1).innerhtml = "Heading: " & .Heading & "<br>Caption: " & .Caption
                    High.SelectedRow.cells(3).innerHtml = .Heading
                    High.SelectedRow.cells(3).style.fontweight = "bold"
                Case "Sum rows", "Compare rows"
                    .Heading = txFind.Text
                    High.SelectedRow.cells(1).innerHtml = .Display & " " & .Rows & "<br>Caption:" & .Caption
                    High.SelectedRow.cells(3).innerHtml = .Heading
                    High.SelectedRow.cells(3).style.fontweight = ""
                Case Else
                    .FindText = txFind.Text
                    High.SelectedRow.cells(1).innerhtml = .Display & ": " & .Period & "<br>Find:" & .FindText
                    High.SelectedRow.cells(3).innerHtml = .DateStart.ToLongDateString & "<br>" & .DateEnd.ToLongDateString
                    High.SelectedRow.cells(3).style.fontweight = ""
            End Select

            High.SelectedRow.cells(2).innerhtml = If(.Quick, "Q", "")
            ' Cells 3 and 4 take the entry colour, as ShowSummary's background styles do.
            High.SelectedRow.cells(3).style.backgroundcolor = .Colour.ToHtml
            High.SelectedRow.cells(4).style.backgroundcolor = .Colour.ToHtml

        End With

    End Sub

    Private Sub High_RowChanged() Handles High.RowChanged
        UpdateToolbar()
    End Sub

    Private Sub InsertNewRow()
        Dim InsertRow As Integer

        ' With no selection the new entry goes first. Otherwise it takes the selected index and
        ' pushes the selected entry down; selecting index 2 puts the new item at 2 and moves the
        ' old one to 3.
        InsertRow = If(High.SelectedRow Is Nothing, 0, High.SelectedRow.rowIndex)

        Summary.Insert({NewItem}, InsertRow)

        ShowSummary()

        ' The inserted row has the old selected index as its id after re-rendering, so it becomes
        ' the selection.
        High.HighlightRow(wbSum.Document.GetElementById(InsertRow).DomElement, False)

        UpdateToolbar()
    End Sub

    Private Sub mnColourPicker_Click(sender As Object, e As System.EventArgs) Handles mnColourPicker.Click
        Dim CurrentRow As Integer

        CurrentRow = High.SelectedRow.rowIndex

        Summary(CurrentRow).Colour = mnColourPicker.Colour

        ' EntryChanged reapplies the new colour to the row's cells.
        EntryChanged()
    End Sub

    Private Sub mnRowAdd_Click(sender As Object, e As System.EventArgs) Handles mnRowAdd.Click
        AddNewRow()
    End Sub

    Private Sub mnRowDelete_Click(sender As Object, e As System.EventArgs) Handles mnRowDelete.Click
        Dim CurrentRow As Integer
        Dim NewRow As Integer
        Dim NewSelect As mshtml.IHTMLElement

        CurrentRow = High.SelectedRow.rowIndex
        ' The index of the last slot once one entry is removed. With 4 entries, deleting index 1
        ' gives 2: the loop copies 2 to 1 and 3 to 2, then ReDim keeps indexes 0 to 2.
        NewRow = Summary.Length - 2

        For i = CurrentRow To NewRow
            Summary(i) = Summary(i + 1)
        Next

        ReDim Preserve Summary(NewRow)

        ' The next row is preferred as the new selection and the previous one is the fallback.
        ' Both are read before the node is removed.
        NewSelect = High.SelectedRow.NextSibling(1)

        If NewSelect Is Nothing Then NewSelect = High.SelectedRow.PrevSibling(1)

        ' The table row is removed directly rather than re-rendered. Lookups use rowIndex, which
        ' follows position, so rows after the deleted one still map to their shifted array
        ' entries.
        High.SelectedRow.removeNode(True)

        High.HighlightRow(NewSelect, False)

        UpdateToolbar()
    End Sub

    Private Sub mnRowDown_Click(sender As Object, e As System.EventArgs) Handles mnRowDown.Click
        Dim CurrentRow As Integer
        Dim NewRow As Integer

        CurrentRow = High.SelectedRow.rowIndex
        NewRow = CurrentRow + 1

        ' The DOM rows and the array entries are swapped together, so rowIndex keeps matching the
        ' array index without a re-render.
        High.SelectedRow.swapnode(High.SelectedRow.NextSibling)

        Swap(Summary(CurrentRow), Summary(NewRow))

        UpdateToolbar()
    End Sub

    Private Sub mnRowInsert_Click(sender As Object, e As EventArgs) Handles mnRowInsert.Click
        InsertNewRow()
    End Sub

    Private Sub mnRowUp_Click(sender As Object, e As System.EventArgs) Handles mnRowUp.Click
        Dim CurrentRow As Integer
        Dim NewRow As Integer

        CurrentRow = High.SelectedRow.rowIndex
        NewRow = CurrentRow - 1

        High.SelectedRow.swapnode(High.SelectedRow.PrevSibling)

        Swap(Summary(CurrentRow), Summary(NewRow))

        UpdateToolbar()
    End Sub

    ''' <summary>
    ''' Defaults for a new entry: a sales-value row for the current month in the sender's currency.
    ''' Colour, Quick and Rows keep their structure defaults.
    ''' </summary>
    Private Function NewItem() As Summary.SummaryStruct
        Return New Summary.SummaryStruct With {.Display = "Sales value", .Period = "Current 1 month", .FindText = "", .Heading = "", .Caption = "",
                      .Currency = Gbl.SenderCurrency}
    End Function

    Private Sub ShowSummary()
        Dim sb As New Text.StringBuilder
        Dim i As Integer

        sb.Append("<table width=100%>")

        ' Each row's id is its array index, and its first cell shows the 1-based number; the third
        ' entry gets id 2 and shows 3. Every layout has five cells, which EntryChanged indexes as
        ' 0 to 4.
        For Each SumRow In Summary
            Select Case SumRow.Display

                Case "Heading"
                    ' For Heading rows the heading text fills both the description cell and the
                    ' bold title cell, through the repeated placeholder {5}.
                    sb.AppendFormat("<tr name=selrow id={0}><td align=center>{1}<td width=40%>Heading: {5}<br>Caption: {2}<td align=center>{3}<td style='font-weight:bold;background:{4}'>{5}<td style='background:{4}'></tr>",
                                    i, i + 1, SumRow.Caption, If(SumRow.Quick, "Q", ""), SumRow.Colour.ToHtml, SumRow.Heading)

                Case "Compare rows", "Sum rows"
                    sb.AppendFormat("<tr name=selrow id={0}><td align=center>{1}<td>{2}: {3}<br>Caption:{4}<td align=center>{5}<td style='Background:{7}'>{6}<td align=right style='font-weight:bold;Background:{7}'>{8}</tr>",
                                    i, i + 1, SumRow.Display, SumRow.Rows, SumRow.Caption, If(SumRow.Quick, "Q", ""), SumRow.Heading, SumRow.Colour.ToHtml, SumRow.Result)

                Case Else
                    sb.AppendFormat("<tr name=selrow id={0}><td align=center>{1}<td>{2}: {3}<br>Find: {4}<td align=center>{5}<td style='Background:{8}'>{6}<br>{7}<td align=right style='Background:{8}'>{9}</tr>",
                                        i, i + 1, SumRow.Display, SumRow.Period, SumRow.FindText, If(SumRow.Quick, "Q", ""), SumRow.DateStart.ToLongDateString,
                                        SumRow.DateEnd.ToLongDateString, SumRow.Colour.ToHtml, SumRow.Result)

            End Select

            i += 1
        Next

        sb.Append("</table>")

        ' Replacing the body discards the previously highlighted row element; callers that want a
        ' selection afterwards re-highlight it by id. Mono's WebBrowser has no engine: with no
        ' document the rows are not shown.
        If wbSum.Document IsNot Nothing Then wbSum.Document.Body.InnerHtml = sb.ToString

    End Sub

    Private Sub SummaryDlg_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Start As String

        ' An OK close skips the check, since the caller takes the edited array.
        If DialogResult <> System.Windows.Forms.DialogResult.OK Then

            Start = MD5Object(Summary)

            ' An unchanged array closes without a prompt, whatever button or close box was used.
            If CheckSum = Start Then Exit Sub

            Select Case Msg.Show("The summary has changed, do you want to save the changes?", "", "", ExtMsgBox.MsgButtons.YesNoCancel, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                ' Yes turns the close into OK, so the caller keeps the edits. No closes with the
                ' existing result. Cancel keeps the dialog open.
                Case ExtMsgBox.MsgResult.Button1
                    DialogResult = System.Windows.Forms.DialogResult.OK

                Case ExtMsgBox.MsgResult.Button3
                    e.Cancel = True

            End Select

        End If

    End Sub

    Private Sub SummaryDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cbType.Items.AddRange(TypeList)
        cbPeriod.Items.AddRange(DateList)
        cbCurrency.Items.AddRange(CurrList)

        ' The checksum is taken from the array as passed in, before BuildSummary runs on it.
        CheckSum = MD5Object(Summary)

        BuildSummary(Summary)

        ShowSummary()

        UpdateToolbar()
    End Sub

    Private Sub txCaption_TextChanged(sender As Object, e As System.EventArgs) Handles txCaption.TextChanged
        If txCaption.Focused Then EntryChanged()
    End Sub

    Private Sub txFind_Click(sender As Object, e As System.EventArgs) Handles txFind.Click, txFind.Click
    End Sub

    Private Sub txFind_TextChanged(sender As Object, e As System.EventArgs) Handles txFind.TextChanged
        If txFind.Focused Then EntryChanged()
    End Sub

    Private Sub txRows_TextChanged(sender As Object, e As System.EventArgs) Handles txRows.TextChanged
        If txRows.Focused Then EntryChanged()
    End Sub

    Private Sub UpdateToolbar()
        Dim hasRow As Boolean

        hasRow = High.SelectedRow IsNot Nothing

        ' Row-specific buttons are enabled only with a selection. Rows, Refresh and Options stay
        ' available so a first row can be added and the list refreshed.
        For Each Button As ToolStripItem In tStrip.Items.OfType(Of ToolStripItem)
            If Button Is btRows Or Button Is btRefresh Or Button Is btOptions Then
                Button.Enabled = True
            Else
                Button.Enabled = hasRow
            End If
        Next

        If hasRow Then

            If High.SelectedRow.rowIndex >= 0 Then

                With Summary(High.SelectedRow.rowIndex)
                    ' Setting the type first fires cbType_SelectedIndexChanged, which lays out the
                    ' strip for this type. The controls are not focused during this, so none of
                    ' these assignments calls EntryChanged.
                    cbType.Text = .Display
                    cbPeriod.Text = .Period
                    cbCurrency.Text = .Currency
                    txRows.Text = .Rows

                    Select Case .Display
                        Case "Heading", "Sum rows", "Compare rows"
                            txFind.Text = .Heading

                        Case Else
                            txFind.Text = .FindText

                    End Select

                    txCaption.Text = .Caption
                    btQuick.Checked = .Quick
                    btColour.BackColor = .Colour
                End With

            End If

        End If

    End Sub


    Private Sub wbSum_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wbSum.DocumentCompleted
        ' Hands the loaded document to the highlighter, whose SelectedRow and RowChanged the rest
        ' of the dialog depends on.
        High.AttachView(wbSum.Document, Nothing)
    End Sub

    Private Sub wbSum_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles wbSum.PreviewKeyDown
        ' The browser takes key presses, so F1 is turned into the form's HelpRequested event here.
        If e.KeyCode = Keys.F1 Then OnHelpRequested(New HelpEventArgs(New Point(0, 0)))
    End Sub

End Class
