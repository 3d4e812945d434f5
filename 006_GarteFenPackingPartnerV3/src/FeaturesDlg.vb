''' <summary>
''' Lets the user tick features in an HTML table hosted in a web browser control, counts the credits
''' of the ticked rows against the subscription limit, and saves the choices when the dialog is
''' closed with OK. The table is filled only once the browser finishes loading, which is also when
''' HTDoc is set, so counting, filtering and saving all depend on that event having run. Text
''' filtering and the show-checked toggle both run FilterFeatures, and each tick change reported by
''' the highlighter refreshes the caption and reapplies the checked filter. Folder sync and mail are
''' enabled again whenever the form closes.
''' </summary>
Public Class FeaturesDlg
    Private WithEvents High As New HighlightCls
    Private WithEvents HTDoc As System.Windows.Forms.HtmlDocument

    Private Sub btChecked_Click(sender As System.Object, e As System.EventArgs) Handles btChecked.Click
        FilterFeatures()
    End Sub

    Private Sub btClear_Click(sender As System.Object, e As System.EventArgs)
        txFilter.Text = ""
    End Sub

    Private Function FeatureCount() As Integer
        For Each Row As mshtml.HTMLTableRow In FeatureRows.rows
            ' Only rows with more than one cell count. Each adds the number in its third cell when
            ' its box is ticked, because negating True gives 1 and False gives 0, so a ticked row
            ' showing 3 adds 3 and an unticked row adds nothing. Non-numeric text counts as 0.
            If Row.cells.length > 1 Then FeatureCount += Val(Query(Row, "td:nth-child(3)").innerText) * (-MSInput(Query(Row, "input")).checked)
        Next
    End Function

    Private Function FeatureRows() As mshtml.IHTMLTableSection
        Return HTDoc.GetElementById("rows").DomElement
    End Function

    Private Sub FeaturesDlg_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Cursor.Current = Cursors.WaitCursor
        FolderSync.EnableFolderSync()
        EnableMail()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub FeaturesDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        If Me.DialogResult = DialogResult.OK Then
            Dim Used As Integer = FeatureCount()
            ' Going over the limit cancels the close so the user can untick; for example, 7 used
            ' against 5 allowed keeps the dialog open and saves nothing.
            If Used > Reg.Count Then
                Msg.Show("You have selected " & Used & " features, please untick some." & vbLf &
                         "The " & Reg.Level & _
                         " subscription allows up to " & Reg.Count & " features.")
                e.Cancel = True
            Else
                Cursor.Current = Cursors.WaitCursor
                SaveFeatures()
                MainFrm.NotifyAppChange(NotifyChangeEnum.Features)
            End If
        End If
    End Sub

    Private Sub FeaturesDlg_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Column 4 of the header is sized to the vertical scroll bar width so the header columns
        ' line up with the scrolling table below.
        tlHeader.ColumnStyles(4).Width = SystemInformation.VerticalScrollBarWidth - 2
        tsFilter.Renderer = Render
        LoadBrowser(wbView, My.Resources.features_html)
    End Sub

    Private Sub FilterFeatures()
        FilterRows(FeatureRows, txFilter.Text, btInvert.Checked)
        FilterSelected()
    End Sub

    Private Sub FilterSelected()
        ' when filtering for selected we hide the unchecked rows
        ' however we show checked rows and hide unchecked rows
        ' when unchecking in order to avoid the flickering effect
        ' this is because the click event happens before the check-box's checked status changes
        On Error Resume Next
        If btChecked.Checked Then
            For Each Row As mshtml.HTMLTableRow In FeatureRows.rows
                ' Only rows that are still visible are tested, so rows already hidden by the text
                ' filter stay hidden. This method only ever hides rows.
                If Row.cells.length > 1 And Row.style.display = "" Then
                    If Not MSInput(Query(Row, "input")).checked Then
                        Row.style.display = "none"
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub High_CheckChanged(ByVal Count As Integer) Handles High.CheckChanged
        ShowCount()
    End Sub

    Private Sub SaveFeatures()
        For Each Row As mshtml.HTMLTableRow In FeatureRows.rows
            If Row.cells.length > 1 Then
                Features.SaveFeature(Row.id, MSInput(Query(Row, "input")).checked)
            End If
        Next
        Ini.SaveSettings()
        MainFrm.NotifyAppChange(NotifyChangeEnum.Features)
    End Sub

    Private Sub ShowCount()
        Dim Sum = FeatureCount()
        ' At a count of 1000, the caption shows the credits used without a maximum.
        If Reg.Count = 1000 Then
            lbCaption.Text = String.Format("{0} subscription, {1} credits used", Reg.Level, Sum)
        Else
            lbCaption.Text = String.Format("{0} subscription, {1} of {2} credits used", Reg.Level, Sum, Reg.Count)
        End If
        FilterSelected()
    End Sub

    Friend Function ShowFeature(ByVal Text As String) As DialogResult
        btInvert.Checked = False
        txFilter.Text = Text
        ' Shows the dialog modally, owned by the currently active form, with the filter text
        ' preset and inversion turned off.
        Return ShowDialog(Form.ActiveForm)
    End Function

    Private Sub txFilter_TypingStopped() Handles txFilter.TypingStopped
        FilterFeatures()
    End Sub

    Private Sub wbView_DocumentCompleted(sender As System.Object, e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wbView.DocumentCompleted
        HTDoc = wbView.Document
        ' The table can be injected only now, once the document exists. Highlighting is then
        ' attached, the header is sized, the filter is applied, and the caption count is shown
        ' last.
        HTDoc.Body.FirstChild.InnerHtml = Features.FeatureTable()
        High.AttachView(HTDoc, chAll)
        SizeHeader(tlHeader, HTDoc)
        FilterFeatures()
        ShowCount()
    End Sub
End Class
