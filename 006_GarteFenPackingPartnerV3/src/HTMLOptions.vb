' Shows a list of setting lines as an editable two-column table inside a hosted browser page, and
' moves values between that table and the Ini store. LoadSettings or AddSettings fill Settings,
' and ShowSettings turns the lines into rows whose ids are "Section.Key". StoreSettings,
' ReloadSettings and the Setting properties read or write the inputs of those rows through
' RowValue. Changed compares a digest of all row values with the one BGGetLoadedValues takes after
' loading or saving. HTDoc is set only once the page has loaded, so several entry points check it
' and return early. Document clicks and focus changes track the active input, bold its section
' header, open pick dialogs and raise RowChanged.
Imports mshtml

Friend Class HTMLOptions
    ''' <summary>
    ''' When True, text values are trimmed as RowValue reads and writes them and when an input loses
    ''' focus.
    ''' </summary>
    Friend Trimmed As Boolean = False
    ''' <summary>
    ''' Account mode: ShowSettings adds each section's account to its header and sorts sections by
    ''' title and account, and FilterSettings filters whole sections by header text.
    ''' </summary>
    Friend ShowAccount As Boolean = False
    ''' <summary>
    ''' Raised after each document click with the row holding the focused element, or Nothing when
    ''' that element is not inside a row.
    ''' </summary>
    Friend Event RowChanged(Row As HtmlElement)
    Private _Border As Boolean = False
    ''' <summary>
    ''' Raw setting lines in display order; lines without a leading tab start a section, and
    ''' tab-indented lines are settings within it.
    ''' </summary>
    Private Settings As New List(Of String)
    Private High As New HighlightCls
    ''' <summary>
    ''' Header row of the section currently shown in bold; LoadSettings resets it because the rows
    ''' are rebuilt.
    ''' </summary>
    Private Section As IHTMLElement
    ''' <summary>
    ''' Digest of the row values taken after loading or saving, compared by Changed.
    ''' </summary>
    Private LoadedValues As String
    ''' <summary>
    ''' Flags shared by the HTInput focus and mouse handlers to decide when to select the input's
    ''' whole text.
    ''' </summary>
    Private Focusing, MouseDown As Boolean
    ''' <summary>
    ''' Each line break in the credential resource becomes ")|^" and each "=" becomes "_\d+\.(", and
    ''' the result is wrapped in "^" and "$)". A resource of "a=b" then "c=d" gives
    ''' "^a_\d+\.(b)|^c_\d+\.(d$)", so an id such as "a_2.b" fits the first alternative. CheckIssues
    ''' uses it to pick the rows that need a value.
    ''' </summary>
    Private RowRegex As String = $"^{My.Resources.Credential_Regex.Replace(vbCrLf, ")|^").Replace("=", "_\d+\.(")}$)"
    Private WithEvents HTDoc As System.Windows.Forms.HtmlDocument
    ''' <summary>
    ''' Input that has or is getting focus; reassigning it moves the WithEvents handlers to the new
    ''' element, and Nothing detaches them.
    ''' </summary>
    Private WithEvents HTInput As HtmlElement

    ''' <summary>
    ''' Starts loading the page only; HTDoc stays Nothing until DocumentCompleted.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        wbView.LoadBrowser(My.Resources.settings_html)
    End Sub

    ''' <summary>
    ''' Builds option tags from a list split at every ';' and ':'. A leading '*' marks the default,
    ''' which replaces an empty Value through ByRef so the caller sees it too. The option equal to
    ''' Value is marked selected. For "a;*b;c" with Value "", Value becomes "b" and b is selected.
    ''' </summary>
    Private Function OptionList(List As String, ByRef Value As String) As String
        Dim RowHTML As String = ""

        For Each Opt As String In List.Split(";:".ToArray)
            If Opt.StartsWith("*") Then
                Opt = Opt.Substring(1)
                Value = If(Value = "", Opt, Value)
            End If
            RowHTML &= $"<option {If(Opt = Value, "selected", "")} value='{Opt}'>{Opt}</option>"
        Next
        OptionList = RowHTML
    End Function

    ''' <summary>
    ''' Changing it invalidates the control so it repaints.
    ''' </summary>
    Public Property Border() As Boolean
        Get
            Return _Border
        End Get
        Set(Value As Boolean)
            _Border = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' True when the current row values no longer give the digest stored in LoadedValues.
    ''' </summary>
    Public ReadOnly Property Changed() As Boolean
        Get
            Return LoadedValues <> ItemValues
        End Get
    End Property

    ''' <summary>
    ''' Handles a click on one of the '...' buttons that ShowSettings places after an input. The
    ''' element before the button must be an INPUT, and the button name (file, folder or colour)
    ''' picks the dialog. The input's text seeds the dialog, and on OK the chosen path or colour is
    ''' written back and the input is focused.
    ''' </summary>
    Private Sub CheckButtonClick()
        Dim Obj As IHTMLElement = PrevSibling(MSElement(HTDoc.ActiveElement), 1)

        If Obj Is Nothing OrElse Obj.tagName <> "INPUT" Then Exit Sub

        Select Case HTDoc.ActiveElement.Name
            Case "file"
                Using OpenDialog As New OpenFileDialog
                    OpenDialog.InitialDirectory = CObj(Obj).value

                    If OpenDialog.ShowCentre = DialogResult.OK Then
                        CObj(Obj).value = OpenDialog.FileName
                        CObj(Obj).focus()
                    End If
                End Using

            Case "folder"
                Using BrowseDialog As New FolderBrowserDialog
                    BrowseDialog.SelectedPath = CObj(Obj).value

                    If BrowseDialog.ShowCentre = DialogResult.OK Then
                        CObj(Obj).value = BrowseDialog.SelectedPath
                        CObj(Obj).focus()
                    End If
                End Using

            Case "colour"
                Using ColourDialog As New ColorDialog
                    ' Text that ColorTranslator can't parse leaves the dialog at Color.Empty
                    ' instead of failing.
                    Try : ColourDialog.Color = ColorTranslator.FromHtml(CObj(Obj).value)
                    Catch : ColourDialog.Color = Color.Empty : End Try

                    If ColourDialog.ShowCentre = DialogResult.OK Then
                        CObj(Obj).value = ColourDialog.Color.ToHtml
                        CObj(Obj).focus()
                    End If
                End Using

        End Select
    End Sub

    ''' <summary>
    ''' Marks problems in the visible rows and returns True if it finds any. Header rows (one cell)
    ''' are compared by text, so a repeated header gets a duplicate mark. Setting rows whose id fits
    ''' RowRegex and whose value is empty get a required mark. The header text of each section with
    ''' a problem is joined with '|', so FilterSections then shows only those sections.
    ''' </summary>
    Public Function CheckIssues() As Boolean
        ' Earlier marks are removed first so repeated calls don't stack them; the result starts as
        ' False.
        ClearBackground() : CheckIssues = Nothing
        Dim Duplicate As New HashSet(Of String)
        Dim DupSubs As New List(Of String)
        Dim DupAcc As String = ""

        For Each Row As HTMLTableRow In TableSection.rows
            ' Rows with a visibility style are the hidden rows ShowSettings makes for settings
            ' without a description; they are skipped.
            If Row.style.visibility <> "" Then Continue For

            If Row.cells.length = 1 Then
                DupAcc = Row.innerText
                If Duplicate.Contains(DupAcc) Then
                    Row.cells(0).insertAdjacentHTML("beforeEnd", "<mark class=creds>duplicate account</mark>")
                    DupSubs.Add(DupAcc)
                    CheckIssues = True
                End If
                Duplicate.Add(DupAcc)
                Continue For
            End If

            ' Only settings named in the credential resource are required.
            If Not Match(Row.id, RowRegex, False) Then Continue For

            If RowValue(Row) = "" Then
                Row.cells(1).insertAdjacentHTML("beforeEnd", "<mark class=creds>required value</mark>")
                ' DupAcc still holds the header text of the section this row belongs to.
                DupSubs.Add(DupAcc)
                CheckIssues = True
            End If
        Next

        If CheckIssues Then FilterSections(Join(DupSubs.ToArray, "|"), False)
    End Function

    ''' <summary>
    ''' Removes each mark element in the table together with its content, so old marks neither stay
    ''' visible nor get matched by text filters.
    ''' </summary>
    Public Sub ClearBackground()
        For Each Found As IHTMLElement In CObj(TableSection).GetElementsByTagName("mark")
            Found.RemoveNode(True)
        Next
    End Sub

    Private Sub cmClipboard_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles cmClipboard.ItemClicked
        Select Case e.ClickedItem.Name
            Case "cmCopy" : wbView.ExecCommand("copy")
            Case "cmCut" : wbView.ExecCommand("cut")
            Case "cmPaste" : wbView.ExecCommand("paste")
            Case "cmAll" : wbView.ExecCommand("selectAll")
            Case "cmDelete" : wbView.ExecCommand("delete")
        End Select
    End Sub

    ''' <summary>
    ''' The menu opens only over an input; cut and copy need a text selection, and paste needs text
    ''' on the clipboard.
    ''' </summary>
    Private Sub cmClipboard_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmClipboard.Opening
        If HTDoc.ActiveElement.TagName = "INPUT" Then
            cmCut.Enabled = IsSelected()
            cmCopy.Enabled = IsSelected()
            cmPaste.Enabled = Clipboard.GetText > ""
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Shows whole sections in which any row, header included, matches Text (or fails to, with
    ''' Invert), and hides the rest. Rows are gathered per section and flushed through ShowSection
    ''' when the next header arrives and once after the loop. The tbody is hidden while styles
    ''' change, and its HTML is then rewritten through Highlight to mark the matches.
    ''' </summary>
    Private Sub FilterRows(Text As String, Invert As Boolean)
        Dim Rows As IHTMLTableSection = TableSection()
        Dim ShowRows As New List(Of IHTMLTableRow)
        Dim Matched As Boolean = False
        CObj(Rows).style.display = "none"

        For Each Row As HTMLTableRow In Rows.rows

            If Row.style.visibility <> "" Then Continue For

            ' new row - section
            If Row.cells.length = 1 Then
                ' Flushes the previous section; at the first header the list is still empty.
                ShowSection(ShowRows, Matched)
                Matched = False
                ShowRows.Clear()
            End If

            ' check text
            If Match(RowText(Row), Text, True) Xor Invert Then Matched = True

            ShowRows.Add(Row)
        Next

        ' display last section
        ShowSection(ShowRows, Matched)
        CObj(Rows).innerHtml = CStr(CObj(Rows).innerHtml).Highlight(Text)
        CObj(Rows).style.display = ""
    End Sub

    ''' <summary>
    ''' Header rows set Found, and each following row takes the same display until the next header,
    ''' so sections are shown or hidden as a unit. Rows before any header count as unmatched.
    ''' </summary>
    Private Sub FilterSections(Text As String, Invert As Boolean)
        Dim Found As Boolean = False

        With TableSection()
            For Each Row As HTMLTableRow In .rows
                If Row.style.visibility <> "" Then Continue For

                If Row.cells.length = 1 Then Found = Match(RowText(Row), Text, True) Xor Invert

                If Found Then Row.style.display = "" Else Row.style.display = "none"
            Next
        End With
    End Sub

    ''' <summary>
    ''' In account mode, marks are cleared first so their text is not matched as part of a header.
    ''' </summary>
    Public Sub FilterSettings(Text As String, Invert As Boolean)
        If ShowAccount Then
            ClearBackground()
            FilterSections(Text, Invert)
        Else
            FilterRows(Text, Invert)
        End If
    End Sub

    ''' <summary>
    ''' Returns the section id of the first row whose id fits "{Platform}*.Account" and whose value
    ''' equals Name, or "" if there is none. With Platform "P", a row "P_2.Account" holding Name
    ''' gives "P_2".
    ''' </summary>
    Public Function FindAccount(Platform As String, Name As String) As String
        For Each Row As IHTMLTableRow In TableSection.rows
            If CompareMod.[Like](CObj(Row).Id.ToString, $"{Platform}*.Account") AndAlso RowValue(Row) = Name Then Return CObj(Row).Id.ToString.Split(".").First
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Scrolls the header with that id into view, then focuses and highlights the first setting row
    ''' after it. All(3) is that row's fourth descendant, which is the value input for a row with a
    ''' description.
    ''' </summary>
    Private Sub HighlightSection(Name As String)
        ' No page (no browser engine): no section to highlight.
        If HTDoc Is Nothing Then Exit Sub
        With HTDoc.GetElementById(Name)
            .ScrollIntoView(True)
            .NextSibling.All(3).Focus()
            High.HighlightRow(.NextSibling.DomElement, False)
        End With
    End Sub

    ''' <summary>
    ''' The pick dialog runs before the section is updated and RowChanged is raised, so listeners
    ''' see the value already written back.
    ''' </summary>
    Private Sub HTDoc_Click(sender As Object, e As HtmlElementEventArgs) Handles HTDoc.Click
        CheckButtonClick()
        ShowActiveSection()
        RaiseEvent RowChanged(ActiveRow)
    End Sub

    ''' <summary>
    ''' Tracks inputs only; focusing anything else clears HTInput and detaches its handlers.
    ''' </summary>
    Private Sub HTDoc_Focusing(sender As Object, e As HtmlElementEventArgs) Handles HTDoc.Focusing
        HTInput = If(HTDoc.ActiveElement?.TagName = "INPUT", HTDoc.ActiveElement, Nothing)
    End Sub

    ''' <summary>
    ''' Trims the value being left when Trimmed is set. In account mode, leaving an Account input
    ''' (input, cell, row) copies its value into the active section's header, so the header shows
    ''' the edited account.
    ''' </summary>
    Private Sub HTDoc_LosingFocus(sender As Object, e As HtmlElementEventArgs) Handles HTDoc.LosingFocus
        If HTInput Is Nothing Then Exit Sub

        If Trimmed Then HTInput.SetAttribute("value", HTInput.GetAttribute("value").Trim)

        If ShowAccount Then
            If HTInput.Parent.Parent.Id.EndsWith("Account") Then
                FirstChild(FirstChild(ActiveSection)).innerText = HTInput.GetAttribute("value")
            End If
        End If
    End Sub

    ''' <summary>
    ''' A click in the rightmost 16 pixels of an input clears it. The page x position becomes
    ''' relative to the input by subtracting each offset parent's left edge up to BODY. A click at
    ''' 300 with offsets totalling 100 gives 200, which clears a 210-wide input since 200 &gt; 194.
    ''' </summary>
    Private Sub HTInput_Click(sender As Object, e As HtmlElementEventArgs) Handles HTInput.Click
        Dim x As Integer = e.ClientMousePosition.X
        Dim o As HtmlElement = HTInput

        Do Until o.TagName = "BODY"
            x -= o.OffsetRectangle.Left
            o = o.OffsetParent
        Loop

        If x > HTInput.ClientRectangle.Width - 16 Then
            wbView.ExecCommand("selectAll")
            wbView.ExecCommand("delete")
        End If
    End Sub

    ''' <summary>
    ''' Focus gained without a MouseDown on this input selects all the text and sets Focusing, so
    ''' MouseUp selects it again after the release; the MouseDown flag is used up here.
    ''' </summary>
    Private Sub HTInput_GotFocus(sender As Object, e As HtmlElementEventArgs) Handles HTInput.GotFocus
        If MouseDown = False Then wbView.ExecCommand("selectAll") : Focusing = True
        MouseDown = False
    End Sub

    ''' <summary>
    ''' A press on the input already being tracked cancels the select-all, so the click can place
    ''' the caret.
    ''' </summary>
    Private Sub HTInput_MouseDown(sender As Object, e As HtmlElementEventArgs) Handles HTInput.MouseDown
        MouseDown = True : Focusing = False
    End Sub

    Private Sub HTInput_MouseUp(sender As Object, e As HtmlElementEventArgs) Handles HTInput.MouseUp
        If Focusing Then wbView.ExecCommand("selectAll") : Focusing = False
    End Sub

    ''' <summary>
    ''' True when the document selection is a text range rather than a bare caret.
    ''' </summary>
    Private Function IsSelected() As Boolean
        Return HTDoc.DomDocument.selection.type = "Text"
    End Function

    ''' <summary>
    ''' Value cells have colSpan 1 and header cells 2; a cell that can't be read counts as not a
    ''' value.
    ''' </summary>
    Private Function IsValue(Cell As IHTMLTableCell) As Boolean
        Try
            IsValue = Cell.colSpan = 1
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Concatenates the row index and value of each non-header row and hashes the result with
    ''' MD5Uni, so Changed notices both edits and values moving between rows. Rows 1 and 2 holding
    ''' "a" and "" give "1a2" before hashing.
    ''' </summary>
    Private ReadOnly Property ItemValues() As String
        Get
            Dim Values As String = ""
            ' No page (no browser engine): no rows to read.
            If HTDoc Is Nothing Then Return ""

            For Each Row As IHTMLTableRow In TableSection.rows
                If IsValue(Row.cells(0)) Then Values &= $"{Row.rowIndex}{RowValue(Row)}"
            Next
            Return MD5Uni(Values)
        End Get
    End Property

    ''' <summary>
    ''' Falls back to "" when no row is active.
    ''' </summary>
    Public ReadOnly Property ActiveID As String
        Get
            Try : Return ActiveRow.Id
            Catch : Return "" : End Try
        End Get
    End Property

    ''' <summary>
    ''' First part of the active row id: "Sec.Key" gives "Sec".
    ''' </summary>
    Public ReadOnly Property ActiveName As String
        Get
            Try : Return ActiveRow.Id.Split(".").First
            Catch : Return "" : End Try
        End Get
    End Property

    ''' <summary>
    ''' The title attribute ShowSettings puts on setting rows, which is the section title. This
    ''' property needs an active row because it has no fallback.
    ''' </summary>
    Public ReadOnly Property ActivePlatform As String
        Get
            Return ActiveRow.GetAttribute("title")
        End Get
    End Property

    ''' <summary>
    ''' Walks up from the focused element's parent and returns the first TR, or Nothing when BODY is
    ''' reached first.
    ''' </summary>
    Private ReadOnly Property ActiveRow() As HtmlElement
        Get
            Dim Element As HtmlElement = HTDoc.ActiveElement

            Do While Element.TagName <> "BODY"
                Element = Element.Parent
                If Element.TagName = "TR" Then Return Element

            Loop
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Setting rows carry name=selrow and headers have no name, so stepping back through siblings
    ''' while a name is present ends at the section header.
    ''' </summary>
    Private Function ActiveSection() As IHTMLElement
        If ActiveRow Is Nothing Then Return Nothing

        ActiveSection = ActiveRow.DomElement
        Do While MSHTMLMod.Name(ActiveSection) > ""
            ActiveSection = PrevSibling(ActiveSection, 1)
        Loop
    End Function

    ''' <summary>
    ''' Default property: obj("Key") reads the setting "Key" of the active row's section.
    ''' </summary>
    Default Public ReadOnly Property ActiveSetting(Name As String) As String
        Get
            Return Setting($"{ActiveName}.{Name}")
        End Get
    End Property

    ''' <summary>
    ''' Text of the first child of the bold header, or "" when no section is active.
    ''' </summary>
    Public ReadOnly Property ActiveTitle As String
        Get
            Try : Return FirstChild(Section).innerText
            Catch : Return "" : End Try
        End Get
    End Property

    ''' <summary>
    ''' New lines go before the existing ones, and then the first new section is scrolled to. The
    ''' first new line must therefore be a header line, whose part before '=' is the section id.
    ''' </summary>
    Public Sub AddSettings(NewSettings As List(Of String))
        Settings.InsertRange(0, NewSettings)
        ShowSettings()
        HighlightSection(Settings.First.Split("=").First)
    End Sub

    ''' <summary>
    ''' Posts the snapshot with BeginInvoke, so it runs later on the UI thread instead of inside the
    ''' caller.
    ''' </summary>
    Private Sub BGGetLoadedValues()
        BeginInvoke(Sub() LoadedValues = ItemValues)
    End Sub

    ''' <summary>
    ''' Replaces all lines and rebuilds the table. With ResetChanges False the old snapshot stays,
    ''' so Changed still compares against what was loaded before.
    ''' </summary>
    Public Sub LoadSettings(List As String(), Optional ResetChanges As Boolean = True)
        Section = Nothing
        Settings.Clear()
        Settings.AddRange(List)
        ShowSettings()
        If ResetChanges Then BGGetLoadedValues()
    End Sub

    ''' <summary>
    ''' Puts the stored values back into each three-cell setting row, discarding edits made in the
    ''' page.
    ''' </summary>
    Public Sub ReloadSettings()
        ' No page (no browser engine): no rows to reload.
        If HTDoc Is Nothing Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        For Each Row As IHTMLTableRow In TableSection.rows
            If Row.cells.length = 3 Then RowValue(Row) = ItemValue(CObj(Row).id)
        Next
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Taking a new snapshot after storing makes Changed False again.
    ''' </summary>
    Public Sub SaveSettings()
        StoreSettings() : BGGetLoadedValues()
    End Sub

    ''' <summary>
    ''' Reads or writes the row with id "Section.Key". The getter returns "" when no such row
    ''' exists; the setter has no such guard.
    ''' </summary>
    Public Property Setting(Name As String) As String
        Get
            Try : Return RowValue(HTDoc.GetElementById(Name).DomElement)
            Catch : Return "" : End Try
        End Get
        Set(Value As String)
            RowValue(HTDoc.GetElementById(Name).DomElement) = Value
        End Set
    End Property

    ''' <summary>
    ''' Moves the bold from the previous section header to the active one; FirstChild is the
    ''' header's cell.
    ''' </summary>
    Private Sub ShowActiveSection()
        If FirstChild(Section) IsNot Nothing Then FirstChild(Section).style.fontWeight = Nothing
        Section = ActiveSection()
        If FirstChild(Section) IsNot Nothing Then FirstChild(Section).style.fontWeight = "bold"
    End Sub

    ''' <summary>
    ''' Shows or hides all rows of one section together.
    ''' </summary>
    Private Sub ShowSection(Sect As List(Of IHTMLTableRow), Vis As Boolean)
        For Each Row In Sect
            If Vis Then
                CObj(Row).style.display = ""
            Else
                CObj(Row).style.display = "none"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds the table from Settings. A line without a leading tab is a header
    ''' "Section=...=Title"; a tab-indented line is "Key=Val=Desc" and becomes a row with id
    ''' "Section.Key"; a tab followed by ' is a comment. Val picks the editor: c:, f: and b: give an
    ''' input with a colour, file or folder button; t: gives a checkbox; d: gives a disabled input;
    ''' ':' gives an editable drop-down; ';' gives a plain drop-down; anything else gives a text
    ''' box.
    ''' </summary>
    Private Sub ShowSettings()
        ' No page (no browser engine): the list can't be shown.
        If HTDoc Is Nothing Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Dim NameValue As String() : Dim Value As String = ""
        Dim Section As String = "", Title As String = ""
        Dim Sort As String() = {} : Dim Html As New Text.StringBuilder

        ' Each header starts a new line through AppendLine, so in account mode the HTML can be
        ' sorted one section per line; the blank Sort key belongs to this opening line.
        Html.Append("<table style='width:100%;{0}'><thead id=header><th width=70% id='Name'></th><th width=30% id='Value'></th></thead><tbody id=rows>")
        Sort.Add("")

        For Each Setting As String In Settings
            NameValue = Setting.SplitStr("=", 3, CompareMethod.Binary)

            If Setting.StartsWith(vbTab) Then
                If Setting(1) <> "'" Then

                    ' Only the part of the key before its first '.' goes into the id.
                    Dim Name As String = $"{Section}.{NameValue(0).Trim.Split(".")(0)}"
                    Dim Val As String = NameValue(1)
                    Dim Desc As String = NameValue(2)

                    ' A setting without a description keeps its value in a hidden row, so
                    ' StoreSettings still writes it while filters and checks skip it.
                    If Desc = "" Then
                        Html.AppendFormat("<tr name=selrow id='{0}' style='display:none;visibility:hidden'><td></td><td></td><td><input name=v value='{1}'>", Name, Val)
                    Else
                        Html.AppendFormat("<tr name=selrow id='{0}' title='{1}'><td style='display:none'>{1}</td><td style='padding-left:10pt'>{2}</td><td>", Name, Title, Desc)
                        ' Stored value, with apostrophes escaped because the attributes are quoted
                        ' with '.
                        Value = ItemValue(Name).Replace("'", "&apos;")

                        ' Fills the %account% placeholder still left in the builder for this
                        ' header, and records the sort key "title account" in lowercase.
                        If ShowAccount AndAlso Name.EndsWith(".Account") Then
                            Html.Replace("%account%", Value)
                            Sort.Add($"{Title} {Value}".ToLower)
                        End If

                        If Val.StartsWith("c:") Then
                            ' When nothing is stored, the text after the two-character prefix
                            ' serves as the default; "c:#FF0000" with an empty store shows
                            ' #FF0000.
                            Value = If(Value > "", Value, Val.Substring(2))
                            Html.AppendFormat("<input name=v style='width:calc(100% - 18px);border-right:none'' value='{0}'><input style='width:18px' type=button name=colour value=...>", Value)

                        ElseIf Val.StartsWith("f:") Then
                            Value = If(Value > "", Value, Val.Substring(2))
                            Html.AppendFormat("<input name=v style='width:calc(100% - 18px);border-right:none' value='{0}'><input style='width:18px' type=button name=file value=...>", Value)

                        ElseIf Val.StartsWith("b:") Then
                            Value = If(Value > "", Value, Val.Substring(2))
                            Html.AppendFormat("<input name=v style='width:calc(100% - 18px);border-right:none' value='{0}'><input style='width:18px' type=button name=folder value=...>", Value)

                        ElseIf Val.StartsWith("t:") Then
                            Value = If(Value > "", Value, Val.Substring(2))
                            ' The box is checked unless the value is "False" in any case; RowValue
                            ' reads it back as "True" or "False".
                            Html.AppendFormat("<input name=v style='float:right' type=checkbox {0}>", If(Value.Equals("False", StringComparison.OrdinalIgnoreCase), "", "checked"))

                        ElseIf Val.StartsWith("d:") Then
                            Html.AppendFormat("<input name=v disabled style=width:100% value='{0}'>", Value)

                        ElseIf Val.Contains(":") Then
                            Dim Options As String = OptionList(Val, Value)
                            ' An input overlaps the select, and the select's onchange copies the
                            ' choice into that input, so the user can either pick or type. Only
                            ' the input, named v, is read back.
                            Html.AppendFormat("<select style='width:100%' value='{0}' onchange='this.nextSibling.value=this.value'>{1}</select><input name=v style='width:calc(100% - 21px);margin-left:calc(-100% + 1px);border:none' value='{0}'>", Value, Options)

                        ElseIf Val.Contains(";") Then
                            Dim Options As String = OptionList(Val, Value)
                            ' Here the select itself carries name=v and holds the value.
                            Html.AppendFormat("<select name=v style=width:100% value='{0}'>{1}</select>", Value, Options)

                        Else
                            If Value = "" Then
                                ' With nothing stored, Val is the default, minus any leading '*'.
                                Html.AppendFormat("<input name=v style=width:100% value='{0}'>", Val.TrimStart("*"c))
                            Else
                                Html.AppendFormat("<input name=v style=width:100% value='{0}'>", Value)
                            End If
                        End If
                    End If
                End If
            Else
                Html.AppendLine()

                Section = NameValue.First
                ' A header with nothing after its last '=' uses the section id as its title.
                Title = If(NameValue.Last = "", NameValue.First, NameValue.Last)
                Html.AppendFormat("<tr id='{0}' title='{1}' unselectable=true><td colspan=2 class=head>{1}", Section, Title)

                If ShowAccount Then Html.Append("&nbsp;-&nbsp;<span class=head>%account%</span>")
            End If

            Html.Append("</td></tr>")
        Next

        Html.AppendLine()
        Html.Append("</tbody></table>")

        ' sort list
        If ShowAccount Then
            ' Array.Sort orders the lines by their keys. The blank key keeps the table opening
            ' first, and each section line follows its lowercase title and account. The closing
            ' line after the keyed ones stays last, because only as many lines as there are keys
            ' get sorted.
            Dim lines As String() = Html.ToString().SplitLines

            Array.Sort(Sort, lines)
            HTDoc.Body.FirstChild.InnerHtml = lines.JoinLines
        Else
            HTDoc.Body.FirstChild.InnerHtml = Html.ToString
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes each three-cell row, hidden ones included, to the store under its id.
    ''' </summary>
    Public Sub StoreSettings()
        ' No page (no browser engine): no edited rows to store.
        If HTDoc Is Nothing Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        For Each Row As IHTMLTableRow In TableSection.rows
            If Row.cells.length = 3 Then ItemValue(CObj(Row).id) = RowValue(Row)
        Next
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The tbody that ShowSettings emits with id=rows.
    ''' </summary>
    Private Function TableSection() As IHTMLTableSection
        Return HTDoc.GetElementById("rows").DomElement
    End Function

    Public WriteOnly Property Title(Name As String) As String
        Set(Value As String)
            MSHTMLMod.Inner(MSElement(HTDoc.GetElementById(Name)), 1).innerText = Value
        End Set
    End Property

    ''' <summary>
    ''' Name is "Section.Key". A key starting with '!' goes through Ini.Enc without the '!', and
    ''' other keys go through Ini.Str; both default to "". For example, "Sec.!Pass" uses Enc("Sec",
    ''' "Pass"). A Name without a '.' fails at Ref(1).
    ''' </summary>
    Public Property ItemValue(Name As String) As String
        Get
            Dim Ref As String() = Name.Split(".")

            If Ref(1).StartsWith("!") Then
                Return Ini.Enc(Ref(0), Ref(1).Substring(1), "")
            End If
            Return Ini.Str(Ref(0), Ref(1), "")
        End Get

        Set(Value As String)
            Dim Ref As String() = Name.Split(".")

            If Ref(1).StartsWith("!") Then
                Ini.Enc(Ref(0), Ref(1).Substring(1), "") = Value
            Else
                Ini.Str(Ref(0), Ref(1), "") = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads the first child of the third cell that is named v. A checkbox gives its checked state
    ''' as "True" or "False"; other inputs give their value, trimmed if Trimmed, with Nothing turned
    ''' into "". Returns Nothing when the cell has no v child, which VB compares equal to "". The
    ''' setter writes every v child.
    ''' </summary>
    Private Property RowValue(Row As IHTMLTableRow) As String
        Get
            For Each Value As IHTMLElement In Row.cells(2).children
                If MSHTMLMod.Name(Value) <> "v" Then Continue For

                If Value.getAttribute("type", 0) = "checkbox" Then
                    Return CObj(Value).checked
                ElseIf Trimmed Then
                    Return If(CObj(Value).value Is Nothing, "", CObj(Value).value.trim())
                Else
                    Return If(CObj(Value).value Is Nothing, "", CObj(Value).value)
                End If
            Next
            Return Nothing
        End Get

        Set(value As String)
            For Each Setting As IHTMLElement In Row.cells(2).children
                If MSHTMLMod.Name(Setting) <> "v" Then Continue For

                If Setting.getAttribute("type", 0) = "checkbox" Then
                    CObj(Setting).Checked = value
                ElseIf Trimmed Then
                    CObj(Setting).value = value.Trim
                Else
                    CObj(Setting).value = value
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' HTDoc becomes usable only here, and the highlighter is attached to each newly completed
    ''' document.
    ''' </summary>
    Private Sub wbView_DocumentCompleted(sender As Object, e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wbView.DocumentCompleted
        HTDoc = wbView.Document
        High.AttachView(HTDoc, Nothing)
    End Sub

    ''' <summary>
    ''' F1 and F6 work anywhere; editing keys are run as browser commands only while an input is
    ''' tracked.
    ''' </summary>
    Private Sub wbView_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles wbView.PreviewKeyDown
        If e.KeyCode = Keys.F1 Then
            OnHelpRequested(New HelpEventArgs(New Point(0, 0)))
        ElseIf e.KeyCode = Keys.F6 Then
            ShowHTMLSourceView(wbView.SourceHTML)
        ElseIf HTInput IsNot Nothing Then
            If e.KeyCode = Keys.Delete Then
                wbView.ExecCommand("delete")
            ElseIf e.Control Then
                Select Case e.KeyCode
                    Case Keys.A : wbView.ExecCommand("selectAll")
                    Case Keys.C : wbView.ExecCommand("copy")
                    Case Keys.V : wbView.ExecCommand("paste")
                    Case Keys.X : wbView.ExecCommand("cut")
                    Case Keys.Z : wbView.ExecCommand("undo")
                    Case Keys.Y : wbView.ExecCommand("redo")
                    Case Keys.W
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' The credentials screen passes its enabled state on, also while hidden, when a message box
    ''' disables it.
    ''' </summary>
    Protected Overrides Sub OnEnabledChanged(e As EventArgs)
        BrowseMod.EnabledChange(Sub() MyBase.OnEnabledChanged(e))
    End Sub

    ''' <summary>
    ''' Passes the control's enabled state on to the page.
    ''' </summary>
    Private Sub Settings_EnabledChanged(sender As Object, e As EventArgs) Handles MyBase.EnabledChanged
        BrowseMod.Enable(HTDoc, Enabled)
    End Sub

    ''' <summary>
    ''' Keeps the page font in step with the control font.
    ''' </summary>
    Private Sub Settings_FontChanged(sender As Object, e As EventArgs) Handles MyBase.FontChanged
        wbView.SetWebFont()
    End Sub

    Private Sub Settings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmClipboard.Renderer = Render
    End Sub

End Class
