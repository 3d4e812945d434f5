' Builds an editable settings grid as HTML inside a WebBrowser from a list of text lines, reads
' and writes each value through the Ini store, and tracks unsaved edits. Non-indented lines become
' section header rows, and tab-indented lines become setting rows with ids of the form
' "Section.Key"; each setting row's third cell holds an element named "v" that carries the value.
' HTDoc is only set in wbView_DocumentCompleted, so most lookups need the page loaded first. An
' MD5 of all row values is taken after ShowSettings and SaveSettings and compared with the current
' one to detect edits. SaveSettings writes rows back and deletes sections queued by RemoveSection,
' while RevertSettings reloads rows from the Ini store.
Imports GarteFen.Extensions.ExtMsgBox
Imports GarteFen.PackingPartnerV3.ExtensionMod
Imports GarteFen.PackingPartnerV3.MSHTMLMod
Imports GarteFen.Win32
Imports mshtml
Friend Class Settings
    ''' <summary>
    ''' When True, values are trimmed when focus leaves an input and whenever RowValue reads or
    ''' writes a text value.
    ''' </summary>
    Public Trimmed As Boolean = False
    ''' <summary>
    ''' When True, each header gets a "%account%" placeholder filled from its section's ".Account"
    ''' row, and edits to an Account row are copied into the header text.
    ''' </summary>
    Public ShowAccount As Boolean = False
    Friend Event RowChanged(ByVal Row As HtmlElement)
    Private _Border As Boolean = False
    Private SettingLines As New List(Of String)
    ''' <summary>
    ''' Section ids taken off the grid by RemoveSection; SaveSettings deletes them from the Ini
    ''' store and then clears the list.
    ''' </summary>
    Private Removed As New List(Of String)
    Private High As New HighlightCls
    ''' <summary>
    ''' Hash of ItemValues recorded after ShowSettings and SaveSettings; Changed and
    ''' CheckSaveSettings compare it with the current hash.
    ''' </summary>
    Private LoadedValues As String
    ''' <summary>
    ''' Element currently shown in bold by ShowSection; HTDoc_LosingFocus writes account text into
    ''' it.
    ''' </summary>
    Private Section As IHTMLElement
    ''' <summary>
    ''' Nothing until the page has loaded, so methods that call TableSection depend on
    ''' wbView_DocumentCompleted having run.
    ''' </summary>
    Private WithEvents HTDoc As System.Windows.Forms.HtmlDocument

    Friend ReadOnly Property ActiveID As String
        Get
            ' ActiveRow is Nothing when focus is not inside a table row, so reading Id throws and
            ' "" is returned.
            Try
                Return ActiveRow.Id
            Catch
                Return ""
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Matches row ids that start with Platform and end in ".Account" and whose value equals Name,
    ''' then returns the section part; for example, the row "Mail1.Account" holding x gives "Mail1"
    ''' for FindAccount("Mail", x).
    ''' </summary>
    Friend Function FindAccount(ByVal Platform As String, ByVal Name As String) As String
        For Each Rw As IHTMLTableRow In TableSection.rows
            If Rw.Id Like $"{Platform}*.Account" AndAlso RowValue(Rw) = Name Then
                Return Rw.Id.ToString.Split("."c).First
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Default property: s("Port") reads the row "&lt;ActiveSection&gt;.Port".
    ''' </summary>
    Friend Default ReadOnly Property ActiveSetting(ByVal Name As String) As String
        Get
            Return Setting($"{ActiveSection}.{Name}")
        End Get
    End Property

    Friend ReadOnly Property ActiveSection As String
        Get
            Try
                Return ActiveRow.Id.Split("."c).First
            Catch
                Return ""
            End Try
        End Get
    End Property

    Private ReadOnly Property ActiveRow As HtmlElement
        Get
            ' Climbs from the focused element's parent until a TR is found or BODY is reached, so
            ' the focused element itself is never returned.
            On Error Resume Next
            Dim X = HTDoc.ActiveElement
            Do
                X = X.Parent
                If X.TagName = "TR" Then Return X
            Loop Until X.TagName = "BODY"
            Return Nothing
        End Get
    End Property

    Friend ReadOnly Property ActivePlatform As String
        Get
            ' Setting rows carry their section's title in the title attribute, so this is the
            ' header text of the focused row's section.
            Return ActiveRow.GetAttribute("title")
        End Get
    End Property

    Friend Sub AddSettings(ByVal NewSettings As List(Of String))
        On Error Resume Next
        ' New lines go to the front so their section renders at the top; ShowSettings rebuilds the
        ' whole table from SettingLines.
        SettingLines.InsertRange(0, NewSettings)
        ShowSettings()
        ' SettingLines(0) is the first inserted line. Its text before "=" is the section id used for
        ' the header row.
        HighlightSection(SettingLines(0).Split("="c)(0))
    End Sub

    Public Property Border As Boolean
        Get
            Return _Border
        End Get
        Set(ByVal value As Boolean)
            _Border = value
            Invalidate()
        End Set
    End Property

    Friend ReadOnly Property Changed As Boolean
        Get
            ' Any change to a value, or to which row holds it, changes the hash.
            Return LoadedValues <> ItemValues
        End Get
    End Property

    Private Sub CheckButtonClick()
        On Error Resume Next
        ' Each dialog button is written directly after its "v" input, so the element before the
        ' clicked button is the box that seeds the dialog and receives the result.
        Dim FB = PrevSibling(MSElement(HTDoc.ActiveElement), 1)
        If FB.tagName = "INPUT" Then
            ' The button names "file", "folder" and "colour" are the ones ShowSettings gives to
            ' the "..." buttons.
            Select Case HTDoc.ActiveElement.Name
                Case "file"
                    Using F As New OpenFileDialog With {.InitialDirectory = FB.value}
                        If NonModal.ShowCentre(F) = DialogResult.OK Then FB.value = F.FileName : FB.focus()
                    End Using

                Case "folder"
                    Using F As New FolderBrowserDialog With {.SelectedPath = FB.value}
                        If NonModal.ShowCentre(F) = DialogResult.OK Then FB.value = F.SelectedPath : FB.focus()
                    End Using

                Case "colour"
                    Using B As New ColorDialog With {.Color = Drawing.Color.FromName(FB.value)}
                        If NonModal.ShowCentre(B) = DialogResult.OK Then FB.value = B.Color.ToHtml : FB.focus()
                    End Using
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the user picks Yes and the settings are saved; No restores the grid
    ''' from the Ini store, and No, Cancel or no change all return False.
    ''' </summary>
    Friend Function CheckSaveSettings(ByVal Name As String) As Boolean
        On Error Resume Next
        If LoadedValues <> ItemValues Then
            Select Case Msg.Show($"{Name} have changed, save them first?", "", "", MsgButtons.YesNoCancel, MsgIcons.None, MsgBeeps.Default, "", "")
                Case MsgResult.Yes
                    SaveSettings() : Return True
                Case MsgResult.No
                    RevertSettings() : Return False
            End Select
        End If
        Return False
    End Function

    Private Sub cmClipboard_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmClipboard.Opening
        ' The menu opens only over inputs; with no text selected the whole value is selected
        ' first, so copy and cut act on all of it, and Paste is enabled only when the clipboard
        ' holds text.
        If wbView.Document.ActiveElement.TagName = "INPUT" Then
            If Not IsSelected() Then wbView.Document.ExecCommand("selectAll", False, Nothing)
            cmPaste.Enabled = Clipboard.GetText > ""
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub cmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmCopy.Click
        wbView.Document.ExecCommand("copy", False, Nothing)
    End Sub

    Private Sub cmCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmCut.Click
        wbView.Document.ExecCommand("cut", False, Nothing)
    End Sub

    Private Sub cmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDelete.Click
        wbView.Document.ExecCommand("delete", False, Nothing)
    End Sub

    Private Sub cmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmPaste.Click
        wbView.Document.ExecCommand("paste", False, Nothing)
    End Sub

    ''' <summary>
    ''' After FilterRows marks matching rows, this pass makes rows under a visible header visible
    ''' and shows the header of any visible row, so matches never appear without their section.
    ''' </summary>
    Friend Sub FilterSettings(ByVal Text As String, ByVal Invert As Boolean)
        If HTDoc Is Nothing Then Exit Sub
        MSHTMLMod.FilterRows(TableSection, Text, Invert)
        Dim ShowRows As Boolean = False, LastHead As HTMLTableRow = Nothing
        For Each R As HTMLTableRow In TableSection.rows
            ' Header rows have one cell (colspan 2) and setting rows have three.
            If R.cells.length = 1 Then
                LastHead = R : ShowRows = R.style.display = ""
            Else
                ' Placeholder rows carry visibility:hidden, so this branch never reveals them.
                If R.style.visibility = "" And ShowRows Then
                    R.style.display = ""
                ElseIf R.style.display = "" Then
                    LastHead.style.display = ""
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Name is a header row id; its next sibling is the first setting row of that section, which
    ''' gets focus and the highlight.
    ''' </summary>
    Private Sub HighlightSection(ByVal Name As String)
        Dim Div = wbView.Document.GetElementById(Name)
        Div.ScrollIntoView(True)
        Div.NextSibling.All(3).Focus()
        High.HighlightRow(Div.NextSibling.DomElement, False)
        Div = Nothing
    End Sub

    Private Sub HTDoc_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.HtmlElementEventArgs) Handles HTDoc.Click
        ' The dialog button is handled before RowChanged is raised with the row that then holds
        ' focus.
        CheckButtonClick() : RaiseEvent RowChanged(ActiveRow)
    End Sub

    Private Sub HTDoc_LosingFocus(ByVal sender As Object, ByVal e As HtmlElementEventArgs) Handles HTDoc.LosingFocus
        On Error Resume Next
        If Trimmed Then
            Dim A = HTDoc.ActiveElement
            If A.TagName = "INPUT" Then A.SetAttribute("value", A.GetAttribute("value").Trim)
            If ShowAccount Then
                ' The input's grandparent is its table row, whose id tells whether it is an
                ' Account setting.
                With A.Parent.Parent
                    If .Id.EndsWith("Account") Then MSHTMLMod.Inner(Section, 3).innerText = A.GetAttribute("value")
                End With
            End If
        End If
    End Sub

    Private Function IsSelected() As Boolean
        ' In MSHTML the selection type is "Text" only when a text range is selected.
        Return wbView.Document.DomDocument.selection.type = "Text"
    End Function
    ''' <summary>
    ''' Name is "Section.Key"; a key starting with "!" is stored through Ini.Enc without the "!", so
    ''' "Mail1.!Password" uses section "Mail1" and key "Password".
    ''' </summary>
    Friend Property ItemValue(ByVal Name As String) As String
        Get
            On Error Resume Next
            Dim S = Name.Split("."c)
            Return If(S(1).StartsWith("!"), Ini.Enc(S(0), S(1).Substring(1), ""), Ini.Str(S(0), S(1), ""))
        End Get
        Set(ByVal Value As String)
            Dim S = Name.Split("."c)
            If S(1).StartsWith("!") Then
                Ini.Enc(S(0), S(1).Substring(1), "") = Value
            Else
                Ini.Write(S(0), S(1), Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Joins the row index and value of each row whose first cell has colspan 1 and then hashes the
    ''' result, so rows 1 = x and 2 = True give "1x2True".
    ''' </summary>
    Private ReadOnly Property ItemValues As String
        Get
            Dim Str As String = ""
            If HTDoc Is Nothing Then Return ""
            For Each Rw As IHTMLTableRow In TableSection.rows
                If Rw.cells(0).colspan = 1 Then Str &= Rw.rowIndex & RowValue(Rw)
            Next
            Return SecurityMod.MD5Uni(Str)
        End Get
    End Property

    Friend Sub LoadSettings(ByVal List As String(), ByVal Width As Integer)
        SettingLines.Clear() : SettingLines.AddRange(List)
        ' ShowSettings exits early when the browser has no document yet.
        LoadBrowser(wbView, My.Resources.settings_html)
        ShowSettings()

    End Sub

    ''' <summary>
    ''' Splits on both ";" and ":"; an item marked "*" is the default and fills Value when it is
    ''' empty. For "a;*b;c" with Value "", Value becomes "b" and that option is selected; the
    ''' caller's variable is updated because Value is passed ByRef.
    ''' </summary>
    Private Function OptionList(ByVal List As String, ByRef Value As String) As String
        Dim Str As String = ""
        For Each I In List.Split(";:".ToArray)
            If I.StartsWith("*"c) Then
                I = I.Substring(1)
                Value = If(Value = "", I, Value)
            End If
            Str &= String.Format("<option {0} value='{1}'>{1}</option>", If(I = Value, "selected", ""), I)
        Next
        Return Str
    End Function

    ''' <summary>
    ''' Drops the header row and every "Section." row of the focused section, drops its source
    ''' lines, and queues it for deletion from the Ini store on the next save.
    ''' </summary>
    Friend Sub RemoveSection()
        On Error Resume Next
        Dim S = ActiveID.Split("."c)(0)

        For Each R As HtmlElement In wbView.Document.GetElementsByTagName("tr")
            If R.Id IsNot Nothing AndAlso (R.Id = S OrElse R.Id.StartsWith(S & ".")) Then
                R.DomElement.removeNode(True)
            End If
        Next

        ' Removes the line whose name before "=" is the section id, plus the tab-indented setting
        ' lines after it, so a later ShowSettings does not rebuild the section.
        For I = 0 To SettingLines.Count - 1
            If SettingLines(I).Split("="c)(0) = S Then
                SettingLines.RemoveAt(I)
                Do While I < SettingLines.Count AndAlso SettingLines(I).StartsWith(vbTab)
                    SettingLines.RemoveAt(I)
                Loop : Exit For
            End If
        Next
        Removed.Add(S)

    End Sub

    ''' <summary>
    ''' Reads the "v" element in the third cell; a checkbox gives its checked state as "True" or
    ''' "False", and the getter returns Nothing when the row has no "v" element.
    ''' </summary>
    Private Property RowValue(ByVal Row As IHTMLTableRow) As String
        Get
            For Each C As IHTMLElement In Row.cells(2).children
                If MSHTMLMod.Name(C) = "v" Then
                    If C.getAttribute("type", 0) = "checkbox" Then
                        Return C.checked
                    ElseIf Trimmed Then
                        Return If(C.value Is Nothing, "", C.value.trim)
                    Else
                        Return If(C.value Is Nothing, "", C.value)
                    End If
                End If
            Next
            Return Nothing
        End Get
        Set(ByVal value As String)
            For Each C As IHTMLElement In Row.cells(2).children
                If MSHTMLMod.Name(C) = "v" Then
                    If C.getAttribute("type", 0) = "checkbox" Then
                        ' The string is converted to Boolean, so only "True" and "False" in any
                        ' letter case map cleanly.
                        C.Checked = value
                    ElseIf Trimmed Then
                        C.value = value.Trim
                    Else
                        C.value = value
                    End If
                End If
            Next

        End Set
    End Property

    ''' <summary>
    ''' Only three-cell rows are settings; each is reloaded from the Ini store by its id.
    ''' </summary>
    Friend Sub RevertSettings()
        On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        For Each Rw As IHTMLTableRow In TableSection.rows
            If Rw.cells.length = 3 Then RowValue(Rw) = ItemValue(Rw.id)
        Next
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes every setting row, deletes the queued sections, then stores the new hash so Changed
    ''' reports False.
    ''' </summary>
    Friend Sub SaveSettings()
        On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        For Each Rw As IHTMLTableRow In TableSection.rows
            If Rw.cells.length = 3 Then ItemValue(Rw.id) = RowValue(Rw)
        Next
        For Each S In Removed : Ini.DeleteSection(S) : Next
        Removed.Clear()
        LoadedValues = ItemValues
        Cursor.Current = Cursors.Default
    End Sub

    Friend WriteOnly Property Title(ByVal Name As String) As String
        Set(ByVal value As String)
            ' Sets the text of an inner element of the row whose id is Name.
            MSHTMLMod.Inner(MSElement(HTDoc.GetElementById(Name)), 3).innerText = value
        End Set
    End Property

    Friend Property Setting(ByVal Name As String) As String
        Get
            ' Name is a full row id such as "Section.Key"; a missing row gives "".
            Try : Return RowValue(HTDoc.GetElementById(Name).DomElement) : Catch : Return "" : End Try
        End Get
        Set(ByVal value As String)
            RowValue(HTDoc.GetElementById(Name).DomElement) = value
        End Set
    End Property

    Private Sub Settings_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        Enable(wbView.Document, Me.Enabled)

    End Sub

    ''' <summary>
    ''' Clears the bold from the previous Section's cells before bolding the new one, so only one
    ''' section is bold at a time.
    ''' </summary>
    Private Sub ShowSection(ByVal Elm As IHTMLElement)
        On Error Resume Next
        MSHTMLMod.Inner(Section, 2).style.fontWeight = Nothing
        MSHTMLMod.Inner(Section, 3).style.fontWeight = Nothing
        Section = Elm
        MSHTMLMod.Inner(Section, 2).style.fontWeight = "bold"
        MSHTMLMod.Inner(Section, 3).style.fontWeight = "bold"
    End Sub

    Private Sub ShowSettings()
        ' Mono's WebBrowser has no engine, so no page: the settings grid stays blank.
        If wbView.Document Is Nothing Then Exit Sub
        Cursor.Current = Cursors.WaitCursor

        Dim A As String(), ID As String = "", V As String = "", T As String = "", VL As String = "", F As String = "", H As String = "", R As String = ""
        Dim Str As New Text.StringBuilder
        Str.Append("<table style='width:100%;{0}'><thead id=header><th width=70% id='Name'><th width=30% id='Value'></thead><tbody id=rows>")
        For Each L In SettingLines
            ' A line is split into at most three parts; "\tPort=25=Port number" gives key "Port",
            ' type or default "25" and label "Port number".
            A = SplitStr(L, "=", 3, CompareMethod.Binary)
            If L.StartsWith(vbTab) Then
                ' Tab lines whose next character is an apostrophe are skipped.
                If L(1) <> "'" Then
                    ' R is the id of the last header line, so settings attach to the section above
                    ' them.
                    ID = $"{R}." & A(0).Substring(1).Split("."c)(0)
                    V = A(1) : H = A(2)
                    ' An empty label yields a hidden row that still holds the value, so saving and
                    ' hashing include it.
                    If H = "" Then  'NOT A TRUE SETTING
                        Str.AppendFormat("<tr name=selrow id='{0}' style='display:none;visibility:hidden'><td></td><td></td><td><input name=v value='{1}'>", ID, V)
                    Else
                        Str.AppendFormat("<tr name=selrow id='{0}' title='{1}'><td style='display:none'>{1}</td><td style='padding-left:10pt'>{2}</td><td>", ID, T, H)
                        ' Values go inside single-quoted attributes, so apostrophes are escaped.
                        VL = ItemValue(ID).Replace("'", "&apos;")
                        ' Prefixes c:, f: and b: add a "..." button named colour, file or folder
                        ' for CheckButtonClick, and the text after the prefix is the default when
                        ' nothing is stored.
                        If V.StartsWith("c:") Then 'COLOUR BOX
                            VL = If(VL > "", VL, V.Substring(2))
                            Str.AppendFormat("<input name=v style='width:calc(100% - 18px);border-right:none'' value='{0}'><input style='width:18px' type=button name=colour value=...>", VL)
                        ElseIf V.StartsWith("f:") Then 'FILE CHOOSER BOX
                            VL = If(VL > "", VL, V.Substring(2))
                            Str.AppendFormat("<input name=v style='width:calc(100% - 18px);border-right:none' value='{0}'><input style='width:18px' type=button name=file value=...>", VL)
                        ElseIf V.StartsWith("b:") Then 'FOLDER CHOOSER BOX
                            VL = If(VL > "", VL, V.Substring(2))
                            Str.AppendFormat("<input name=v style='width:calc(100% - 18px);border-right:none' value='{0}'><input style='width:18px' type=button name=folder value=...>", VL)
                        ElseIf V.StartsWith("t:") Then 'CHECKBOX
                            VL = If(VL > "", VL, V.Substring(2))
                            ' The box is ticked unless the value is "False" in any letter case.
                            Str.AppendFormat("<input name=v style='float:right' type=checkbox {0}>", If(VL.Equals("False", StringComparison.OrdinalIgnoreCase), "", "checked"))
                        ElseIf V.StartsWith("d:") Then 'DISABLED
                            Str.AppendFormat("<input name=v disabled style=width:100% value='{0}'>", VL)
                        ElseIf V.Contains(":") Then 'DROPDOWN WITH OPTIONS LIST 
                            F = OptionList(V, VL)
                            Str.AppendFormat("<select style='width:100%' value='{0}' onchange='this.nextSibling.value=this.value'>{1}</select><input name=v style='width:calc(100% - 21px);margin-left:calc(-100% + 1px);border:none' value='{0}'>", VL, F)
                        ElseIf V.Contains(";") Then 'DROPDOWN LIST
                            F = OptionList(V, VL)
                            Str.AppendFormat("<select name=v style=width:100% value='{0}'>{1}</select>", VL, F)
                        ElseIf VL = "" Then 'NORMAL SETTING
                            ' With nothing stored, the default is shown without its leading "*".
                            Str.AppendFormat("<input name=v style=width:100% value='{0}'>", V.TrimStart("*"c))
                        Else 'NORMAL SETTING
                            Str.AppendFormat("<input name=v style=width:100% value='{0}'>", VL)
                        End If
                    End If
                    Str.Append("</td></tr>")
                    If ShowAccount AndAlso ID.EndsWith(".Account") Then Str.Replace("%account%", VL)
                End If
            Else
                ' "Id=Title" makes a header, with an empty title falling back to the id; any other
                ' split count only sets the section id and emits no header row.
                If A.Length = 2 Then
                    R = A(0)
                    T = If(A(1) = "", A(0), A(1))
                    Str.AppendFormat("<tr id='{0}' unselectable=true><td colspan=2 class=head>{1}", R, T)
                    If ShowAccount Then Str.Replace("%account%", "").Append(ChrW(160) & "-" & ChrW(160) & "%account%")
                    Str.Append("</td></tr>")
                Else
                    R = A(0) : T = ""
                End If
            End If
        Next
        Str.Append("</tbody></table>")
        ' The generated table replaces the content of the first child of the page body.
        wbView.Document.Body.FirstChild.InnerHtml = Str.ToString
        ' Records the baseline that Changed compares against.
        LoadedValues = ItemValues
        Cursor.Current = Cursors.Default
    End Sub

    Private Function TableSection() As IHTMLTableSection
        ' "rows" is the tbody id written by ShowSettings.
        Return DirectCast(HTDoc.GetElementById("rows").DomElement, IHTMLTableSection)
    End Function

    Private Sub WaitLoading()
        On Error Resume Next
        ' Pumps window messages until the browser reports Complete.
        Do : Application.DoEvents() : Loop Until wbView.ReadyState = WebBrowserReadyState.Complete
    End Sub

    Private Sub wbView_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wbView.DocumentCompleted
        ' Captures the loaded document for every HTDoc handler and attaches the row highlighter to
        ' it.
        HTDoc = wbView.Document : High.AttachView(HTDoc, Nothing)
    End Sub

    Private Sub wbView_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs) Handles wbView.PreviewKeyDown
        ' F1 raises HelpRequested at point 0,0.
        If e.KeyCode = Keys.F1 Then OnHelpRequested(New HelpEventArgs(New Drawing.Point(0, 0)))
    End Sub
End Class
