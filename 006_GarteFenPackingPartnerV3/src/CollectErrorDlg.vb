' Lists the sales records whose trail state is Failed in an embedded web browser table, one row
' per record with a checkbox, the sale ID or link, and its error message. The user can fix a
' record or drop records from the list. Clicking a link in a row sends the anchor's name to a fix
' routine, which edits that record, runs PrepareRecord again and rebuilds the table through
' ShowErrorView. The browser document is captured on DocumentCompleted and handed to HighlightCls,
' whose CheckChanged events keep the selected count in the caption. The caller reads the chosen
' DialogResult (OK, Cancel or Retry), and settings are saved only when the dialog closes with OK.
Option Explicit On
#Region " Imports "
Imports mshtml
Imports GarteFen.PackingPartnerV3.PublicMod
Imports GarteFen.PackingPartnerV3.MSHTMLMod
Imports GarteFen.PackingPartnerV3.RecordMod
Imports GarteFen.PackingPartnerV3.CollectMod
Imports GarteFen.PackingPartnerV3.ExtensionMod
Imports GarteFen.PackingPartnerV3.CommonMod
Imports GarteFen.PackingPartnerV3.TrailMod
Imports GarteFen.PackingPartnerV3.ExtMsgBox
#End Region
#Region " CollectErrorDlg Class "
Public Class CollectErrorDlg
    Inherits HelpForm

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub
#Region " Private Fields "
    ''' <summary>
    ''' Must be filled before the form loads, since Load renders it. Holds every collected record,
    ''' not only failed ones. Each row id is the record's Index, and the fix and removal code use it
    ''' as the array position, so Index must stay equal to the record's slot.
    ''' </summary>
    Friend Records As RecordStruct()                        'Record array with errors
    ''' <summary>
    ''' Recounted from the table body in ShowCaption, so it always matches the rows on screen.
    ''' </summary>
    Private Showing As Integer                              'Number of entries being shown
    ''' <summary>
    ''' Reset to zero whenever ShowErrorView rebuilds the table.
    ''' </summary>
    Private Checked As Integer                              'Number of entries checked
    Private WithEvents High As New HighlightCls
    Private WithEvents HTDoc As System.Windows.Forms.HtmlDocument
#End Region
#Region " High Events "
    ''' <summary>
    ''' A nonzero Count is added to the running total as a change. Zero makes it recount all ticked
    ''' boxes from High.GetChecked(False).
    ''' </summary>
    Private Sub High_CheckChanged(ByVal Count As Integer) Handles High.CheckChanged
        If Count Then
            Checked += Count
        Else
            Checked = High.GetChecked(False)
        End If
        ShowCaption()
    End Sub
#End Region
#Region " Private Methods "
    ''' <summary>
    ''' Opens the contact editor on this record. The "cus_add" link passes True for AmendCustomer
    ''' and "del_add" passes False. The edited record is prepared again and written back to Records
    ''' only when the user presses OK, so Cancel leaves the array as it was.
    ''' </summary>
    Private Sub FixAddress(ByVal Index As Integer, ByVal AmendCustomer As Boolean)
        Using CustomerDlg As New ContactDlg
            CustomerDlg.Record = Records(Index)
            CustomerDlg.AmendCustomer = AmendCustomer
            CustomerDlg.OpChecks.Visible = False
            If CustomerDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                With CustomerDlg
                    PrepareRecord(.Record)
                End With
                Records(Index) = CustomerDlg.Record
                ShowErrorView()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The picked date replaces SaleDate, and the record is prepared again so its status reflects
    ''' the new date before the table is redrawn.
    ''' </summary>
    Private Sub FixCollectDate(ByVal Index As Integer)
        On Error Resume Next

        Using DateDlg As New DatePickerDlg
            If DateDlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Records(Index).SaleDate = DateDlg.Value
                PrepareRecord(Records(Index))
                ShowErrorView()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The answer sets how widely the email check is dropped. Button1 turns it off only while this
    ''' record is prepared again. Button2 turns it off while every failed record is prepared again,
    ''' then turns it back on. Button3 leaves it off and stores False under Collect/CheckEmail.
    ''' Cancel matches no case, so nothing changes.
    ''' </summary>
    Private Sub FixEmail(ByVal Index As Integer)
        Select Case Msg.Show("Ignore sales with no email?", "",
                                "This one|Just once|Always|Cancel", MsgButtons.OKOnly,
                                MsgIcons.Default, MsgBeeps.Asterisk, "", "")
            Case MsgResult.Button1
                Gbl.CheckEmail = False
                PrepareRecord(Records(Index))
                Gbl.CheckEmail = True
                ShowErrorView()

            Case MsgResult.Button2
                Gbl.CheckEmail = False
                RedoAllPrepare()
                Gbl.CheckEmail = True
                ShowErrorView()

            Case MsgResult.Button3
                Gbl.CheckEmail = False
                Ini("Collect", "CheckEmail", False) = False
                RedoAllPrepare()
                ShowErrorView()
        End Select
    End Sub

    ''' <summary>
    ''' Every item in this record's invoice with an empty title gets the entered text. The write
    ''' goes through .Items(Item.Index), which relies on each item's Index being its position in
    ''' Items.
    ''' </summary>
    Private Sub FixItemTitle(ByVal Index As Integer)
        On Error Resume Next

        If Inp.ShowDialog("Replace blank title with", "!!", False, False) Then
            With Records(Index).Invoice
                For Each Item As ItemStruct In .Items
                    If Item.Title = "" Then .Items(Item.Index).Title = Inp.Result
                Next
            End With

            PrepareRecord(Records(Index))
            ShowErrorView()
        End If
    End Sub

    ''' <summary>
    ''' The entered text replaces the invoice PayType.
    ''' </summary>
    Private Sub FixPaymentMethod(ByVal Index As Integer)
        On Error Resume Next
        If Inp.ShowDialog("Payment Method", "", False, False) Then
            Records(Index).Invoice.PayType = Inp.Result
            PrepareRecord(Records(Index))
            ShowErrorView()
        End If
    End Sub

    ''' <summary>
    ''' Follows the same three scopes as FixEmail for the phone check, and Always also saves the
    ''' settings at once.
    ''' </summary>
    Private Sub FixPhone(ByVal Index As Integer)
        Select Case Msg.Show("Ignore sales with no phone?", "",
                                "This one|Just once|Always|Cancel", MsgButtons.OKOnly,
                                MsgIcons.Default, MsgBeeps.Asterisk, "", "")
            Case MsgResult.Button1
                Gbl.CheckPhone = False
                PrepareRecord(Records(Index))
                Gbl.CheckPhone = True
                ShowErrorView()

            Case MsgResult.Button2
                Gbl.CheckPhone = False
                RedoAllPrepare()
                Gbl.CheckPhone = True
                ShowErrorView()
            Case MsgResult.Button3
                Gbl.CheckPhone = False
                Ini("Collect", "CheckPhone", False) = False
                Ini.SaveSettings()
                RedoAllPrepare()
                ShowErrorView()
        End Select
    End Sub

    ''' <summary>
    ''' The entered text replaces ShipMethod.
    ''' </summary>
    Private Sub FixShipMethod(ByVal Index As Integer)
        On Error Resume Next
        If Inp.ShowDialog("Shipping Method", "", False, False) Then
            Records(Index).ShipMethod = Inp.Result
            PrepareRecord(Records(Index))
            ShowErrorView()
        End If
    End Sub

    ''' <summary>
    ''' Follows the same three scopes as FixPhone for the zero-total check, including the immediate
    ''' save on Always.
    ''' </summary>
    Private Sub FixZeroTotal(ByVal Index As Integer)
        Select Case Msg.Show("Ignore sales with a zero total?", "",
                            "This one|Just once|Always|Cancel", MsgButtons.OKOnly,
                            MsgIcons.Default, MsgBeeps.Asterisk, "", "")
            Case MsgResult.Button1
                Gbl.CheckZero = False
                PrepareRecord(Records(Index))
                Gbl.CheckZero = True
                ShowErrorView()

            Case MsgResult.Button2
                Gbl.CheckZero = False
                RedoAllPrepare()
                Gbl.CheckZero = True
                ShowErrorView()

            Case MsgResult.Button3
                Gbl.CheckZero = False
                Ini("Collect", "CheckZero", False) = False
                Ini.SaveSettings()
                RedoAllPrepare()
                ShowErrorView()
        End Select
    End Sub

    ''' <summary>
    ''' Receives clicks from anywhere in the document, but only anchors act. The anchor's name picks
    ''' the fix, and the row is found through RowIndex. A "view" link passes its href to
    ''' ShowHtmlView with this form as owner.
    ''' </summary>
    Private Sub HTDoc_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.HtmlElementEventArgs) Handles HTDoc.Click
        On Error Resume Next

        'If link was a button press
        If HTDoc.ActiveElement.TagName = "A" Then
            ' Read before the fix runs, because each fix ends by rebuilding the table, which
            ' replaces the clicked element.
            Dim RowIndex As Integer = Me.RowIndex

            Select Case HTDoc.ActiveElement.Name
                Case "cus_add" : FixAddress(RowIndex, True)
                Case "del_add" : FixAddress(RowIndex, False)
                Case "date" : FixCollectDate(RowIndex)
                Case "pay" : FixPaymentMethod(RowIndex)
                Case "email" : FixEmail(RowIndex)
                Case "phone" : FixPhone(RowIndex)
                Case "ship" : FixShipMethod(RowIndex)
                Case "title" : FixItemTitle(RowIndex)
                Case "total" : FixZeroTotal(RowIndex)
                Case "view"
                    ShowHtmlView(HTDoc.ActiveElement.GetAttribute("href"), Me)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Returns the tbody with id "rows" as an MSHTML table section, so ShowCaption can count its
    ''' children.
    ''' </summary>
    Private Function MSRows() As HTMLTableSection
        Return HTDoc.GetElementById("rows").DomElement
    End Function

    ''' <summary>
    ''' Prepares again only the records still marked Failed, for example after a check setting or
    ''' the defaults change. Records that already pass are not touched.
    ''' </summary>
    Private Sub RedoAllPrepare()
        For x As Integer = 0 To UBound(Records)
            If Records(x).Status.TrailState = TrailMod.TrailStateEnum.Failed Then PrepareRecord(Records(x))
        Next
    End Sub

    ''' <summary>
    ''' Walks up from the active element's parent to the first TR and returns its id, which
    ''' ShowErrorView set to the record's Index. For a sale link inside &lt;tr
    ''' id=5&gt;&lt;td&gt;&lt;a&gt;, the parent is TD, then TR, so it returns 5. It returns -1 when
    ''' no TR encloses the element.
    ''' </summary>
    Private ReadOnly Property RowIndex As Integer
        Get
            Dim Elem As HtmlElement = HTDoc.ActiveElement.Parent
            Do
                If Elem.TagName = "TR" Then Return Elem.Id.ToInt
                Elem = Elem.Parent
            Loop While Elem IsNot Nothing
            Return -1
        End Get
    End Property

    Private Sub ShowErrorView()
        ' Mono's WebBrowser has no engine: with no document the list stays blank.
        If wbErrors.Document Is Nothing Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        ' Builds the whole table as one string and replaces the body in a single assignment. Sale
        ' ID and URL are HTML-encoded.
        With New Text.StringBuilder
            .AppendLine("<table style='width:100%'><thead id=header><th width=24px>" &
                        "<th width=30% id='SaleID'><th width=70% id='Errors'></thead>" &
                        "<tbody id=rows>")

            ' Only Failed records become rows. The tr and its checkbox both carry Record.Index as
            ' id, which btChecked_Click and RowIndex read back.
            For Each Record As RecordStruct In Records
                If Record.Status.TrailState = TrailMod.TrailStateEnum.Failed Then
                    If Record.SaleURL > "" Then
                        .AppendFormat("<tr name=selrow id={0}><td><input type=checkbox " +
                                      "name=check id={0}><td><a href='{1}' name=view>" +
                                      "{2}</a></td>",
                                      Record.Index, System.Net.WebUtility.HtmlEncode(Record.SaleURL),
                                      System.Net.WebUtility.HtmlEncode(Record.SaleID))
                    Else
                        .AppendFormat("<tr name=selrow id={0}><td><input type=checkbox " +
                                      "name=check id={0}><td>{1}</td>",
                                      Record.Index, System.Net.WebUtility.HtmlEncode(Record.SaleID))
                    End If
                    ' Messages starting with "F" are shown orangered, and all others crimson.
                    If Record.Status.Message.StartsWith("F") Then
                        .AppendFormat("<td style=color:orangered;padding:4px>" +
                                      "{0}</td></tr>", Record.Status.Message)
                    Else
                        .AppendFormat("<td style=color:crimson;padding:4px>" +
                                      "{0}</td></tr>", Record.Status.Message)
                    End If
                End If
            Next
            .Append("</tbody></table>")
            wbErrors.Document.Body.InnerHtml = .ToString
        End With
        ' A fresh table has no ticked boxes, so the count and the select-all box are reset to
        ' match.
        Checked = 0
        ShowCaption()
        cbAll.Checked = False
        Cursor.Current = Cursors.Default
    End Sub
#End Region
#Region " Public Methods "
    ''' <summary>
    ''' Showing is the number of rows in the tbody. Retry is enabled through implicit
    ''' integer-to-Boolean conversion, so zero rows disables it and any other count enables it.
    ''' </summary>
    Sub ShowCaption()
        Showing = MSRows.children.length
        lbCaption.Text = String.Format("{0} Records with errors ({1} selected)",
                                        Showing, Checked)
        BtnRetry.Enabled = Showing
    End Sub
#End Region
#Region " Form Events "
#Region " Main Form "
    Private Sub CollectErrorDlg_FormClosing(ByVal sender As Object,
                                            ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                                            Handles Me.FormClosing
        ' Settings changed during the dialog, such as an "Always" choice, are saved only when
        ' closing with OK.
        If DialogResult = Windows.Forms.DialogResult.OK Then Ini.SaveSettings()
    End Sub

    Private Sub CollectErrorDlg_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
                                        Handles Me.Load
        ' Loads the base page and then renders the list. HTDoc itself is set later, in
        ' DocumentCompleted.
        LoadBrowser(wbErrors, My.Resources.base_html)
        ShowErrorView()
    End Sub

    Private Sub CollectErrorDlg_Shown(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles Me.Shown
        ' Runs on Shown, after the form has its final layout, to size the header layout against
        ' the document.
        SizeHeader(tlHeader, HTDoc)
    End Sub
#End Region
#Region " Tool Strip Buttons "
    ''' <summary>
    ''' Removes every ticked record. The first pass marks each one by setting Index to -1, using the
    ''' checkbox id as the array position. The second pass moves the survivors to the front and
    ''' renumbers them, and Resize then trims the array to the last kept position. For example, with
    ''' four records and rows 1 and 2 ticked, records 0 and 3 become positions 0 and 1, and Index
    ''' ends at 1.
    ''' </summary>
    Private Sub btChecked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                Handles btChecked.Click
        On Error Resume Next

        For Each htRow As HtmlElement In HTDoc.GetElementsByTagName("INPUT")
            If htRow.GetAttribute("checked") Then
                Records(htRow.Id).Index = -1
            End If
        Next
        Dim Index As Integer = -1
        For Each Record As RecordStruct In Records
            If Record.Index >= 0 Then
                Index += 1
                Record.Index = Index
                Records(Index) = Record
            End If
        Next
        ExtensionMod.Resize(Records, Index, False)
        ShowErrorView()
    End Sub

    ''' <summary>
    ''' If the settings dialog closes with OK, failed records are prepared again under the new
    ''' settings and redrawn.
    ''' </summary>
    Private Sub btDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                    Handles btDefaults.Click
        If NonModal.ShowSettingsModal("tpSettings", "Collect") = Windows.Forms.DialogResult.OK Then
            RedoAllPrepare()
            ShowErrorView()
        End If
    End Sub

    Private Sub btHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                Handles btHelp.Click
        RequestHelp()
    End Sub
#End Region
#Region " Bottom Strip Buttons "
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                 Handles BtnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub BtnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                    Handles BtnContinue.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Reachable only when rows are shown, since ShowCaption disables the button otherwise.
    ''' </summary>
    Private Sub BtnRetry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                Handles BtnRetry.Click
        DialogResult = System.Windows.Forms.DialogResult.Retry
    End Sub

    ''' <summary>
    ''' Drops every record whose message starts with "Critical", scanning the whole array and not
    ''' only the shown rows. Survivors are compacted and renumbered the same way as in
    ''' btChecked_Click.
    ''' </summary>
    Private Sub btRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                Handles btRemove.Click
        On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        Dim Index As Integer = -1
        For Each Record As RecordStruct In Records
            If Not Record.Status.Message.StartsWith("Critical") Then
                Index += 1
                Record.Index = Index
                Records(Index) = Record
            End If
        Next
        ExtensionMod.Resize(Records, Index, False)
        ShowErrorView()
    End Sub
#End Region
#Region " Check Box "

    ''' <summary>
    ''' Ticks or clears every row checkbox through HighlightCls.
    ''' </summary>
    Private Sub cbAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
                                        Handles cbAll.CheckedChanged
        High.CheckBoxes(cbAll.Checked)
    End Sub
#End Region
#Region " Web Browser "
    ''' <summary>
    ''' Any request to open a new browser window is cancelled, and sale links are shown through
    ''' ShowHtmlView instead.
    ''' </summary>
    Private Sub wbEmails_NewWindow(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wbErrors.NewWindow
        e.Cancel = True
    End Sub

    Private Sub wbEmails_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles wbErrors.PreviewKeyDown
        If e.KeyCode = Keys.F1 Then RequestHelp()
    End Sub

    ''' <summary>
    ''' Fires once the page from LoadBrowser is ready. Assigning HTDoc routes its clicks to
    ''' HTDoc_Click, and the highlighter is attached to the document and the select-all box.
    ''' </summary>
    Private Sub wbErrors_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wbErrors.DocumentCompleted
        HTDoc = wbErrors.Document
        High.AttachView(HTDoc, cbAll)
    End Sub
#End Region
#End Region

End Class
#End Region
