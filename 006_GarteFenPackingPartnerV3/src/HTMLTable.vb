' Shows a long list of rows in a WebBrowser page but renders only the rows that fit the visible
' height. The scroll bar VScroll holds the logical index of the first rendered row, and each row's
' HTML is fetched on demand from the host through the RowHtml event. A logical row number is
' always the rendered position plus VScroll.Value, so RowIndex, Row, HighlightActive and the
' scroll routines depend on Value and the rendered rows staying in step. Keyboard, mouse and focus
' events from the page body move the caret between cells, re-render and highlight the active row,
' and raise the events the host handles. View_Navigated and View_DocumentCompleted must run before
' anything reads MSDoc, MSRows or MSHead.
Imports System.ComponentModel
Imports mshtml
Imports System.Windows.Forms

Friend Class HTMLTable
    ''' <summary>
    ''' LeftMax and RightMax bound Left/Right navigation by column index. At either bound the page
    ''' scrolls horizontally instead of moving focus.
    ''' </summary>
    Friend LeftMax As Integer
    Friend RightMax As Integer

    ''' <summary>
    ''' Column whose text is evaluated as an expression when Enter is pressed. The value -1 matches
    ''' no cell.
    ''' </summary>
    Friend EvalCol As Integer = -1

    ''' <summary>
    ''' Logical index of the last clicked checkbox row. It is the anchor for the next Shift-click
    ''' range.
    ''' </summary>
    Private LastRow As Integer
    ''' <summary>
    ''' Logical index of the row that currently carries the highlight colour. It is kept separate
    ''' from ActiveRow so HighlightActive can clear the old row.
    ''' </summary>
    Private HighRow As Integer
    ''' <summary>
    ''' Logical index of the focused row. It starts at -1 so the first focus on a real row counts as
    ''' a row change.
    ''' </summary>
    Private ActiveRow As Integer = -1

    ''' <summary>
    ''' HTDoc and MSDoc are the WinForms and MSHTML views of one page, set on navigation. MSRows is
    ''' the tbody with id "rows", MSHead is the header section, and MSRange is the caret range
    ''' captured on each key press.
    ''' </summary>
    Private HTDoc As System.Windows.Forms.HtmlDocument
    Private MSDoc As mshtml.HTMLDocument
    Private MSRows As HTMLTableSection
    Private MSHead As HTMLTableSection
    Private MSRange As IHTMLTxtRange
    Private MSBase As mshtml.HTMLTable

    Private DragI As Integer
    Private DragX As Integer
    Private HeadHeight As Integer

    ''' <summary>
    ''' Header sort arrows as data for CSS url() backgrounds, applied by SetSortColumn.
    ''' </summary>
    Private SortAZ As String = ImagesMod.Base64Data(My.Resources.Sort_AZ)
    Private SortZA As String = ImagesMod.Base64Data(My.Resources.Sort_ZA)
    Private LastSort As Integer

    ''' <summary>
    ''' RowHtml asks the host for the HTML of logical row Index through the ByRef Value. If no
    ''' handler sets it, GetRow yields an empty string.
    ''' </summary>
    Public Event RowHtml(ByVal Index As Integer, ByRef Value As String)
    Public Event RowChanged(ByVal Index As Integer)

    Public Event CellChanged(ByVal Index As Integer, ByVal Column As Integer)
    Public Event CellClicked(ByVal Index As Integer, ByVal Column As Integer, ByVal Elem As IHTMLElement)
    Public Event CheckClicked(Index As Integer, ByVal Column As Integer, ByVal Checked As Boolean)
    ''' <summary>
    ''' MultiChecked spans the whole Shift-click range, including rows that are not rendered.
    ''' </summary>
    Public Event MultiChecked(ByVal First As Integer, ByVal Last As Integer, ByVal Checked As Boolean)

    Public Event ValueChanged(ByVal Index As Integer, ByVal Column As Integer, ByVal Text As String)

    Public Event HeaderClicked(ByVal Sender As IHTMLElement)

    ''' <summary>
    ''' Declared WithEvents so the body handlers below receive its events. It is assigned in
    ''' View_DocumentCompleted.
    ''' </summary>
    Private WithEvents HTBody As System.Windows.Forms.HtmlElement

    Private ReadOnly Property MSActive As IHTMLElement
        Get
            Return MSDoc.activeElement
        End Get
    End Property

    ''' <summary>
    ''' Reads the type attribute of the focused element. Any failure, such as having no active
    ''' element, counts as not a checkbox.
    ''' </summary>
    Private ReadOnly Property IsCheckbox
        Get
            Try
                Return (MSActive.getAttribute("type", 0) = "checkbox")
            Catch
                Return False
            End Try
        End Get
    End Property

    Friend ReadOnly Property ActiveCell As IHTMLElement
        Get
            Return MSActive
        End Get
    End Property

    ''' <summary>
    ''' INPUT elements hold their text in value, other cells in innerText. Setting the text reports
    ''' it through ValueChanged with the current row and column.
    ''' </summary>
    Friend Property ActiveText As String
        Get
            If MSActive.tagName = "INPUT" Then
                Return MSActive.value
            Else
                Return MSActive.innerText
            End If
        End Get
        Set(Text As String)
            If MSActive.tagName = "INPUT" Then
                MSActive.value = Text
            Else
                MSActive.innerText = Text
            End If
            RaiseEvent ValueChanged(RowIndex, ColIndex, Text)
        End Set
    End Property

    ''' <summary>
    ''' Works on the checkbox that is the first child of header cell 0. Errors are swallowed, so the
    ''' getter returns False when that box is missing.
    ''' </summary>
    Friend Property CheckAll As Boolean
        Get
            Try
                Return HeadCell(0).firstChild.checked
            Catch
            End Try
        End Get
        Set(Value As Boolean)
            Try
                HeadCell(0).firstChild.checked = Value
            Catch
            End Try
        End Set
    End Property

    Private Sub cmCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmCopy.Click
        ExecCommand(View, "Copy")
    End Sub

    ''' <summary>
    ''' Cut and Paste change the cell, so they report the new text; Copy leaves the cell unchanged
    ''' and raises nothing.
    ''' </summary>
    Private Sub cmCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmCut.Click
        ExecCommand(View, "Cut")
        RaiseEvent ValueChanged(RowIndex, ColIndex, ActiveText)
    End Sub

    ''' <summary>
    ''' Enables each menu item from the page's own command state. On Error Resume Next leaves an
    ''' item as it was if its query fails.
    ''' </summary>
    Private Sub cMenu_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles cMenu.Opening
        On Error Resume Next
        With DirectCast(HTDoc.DomDocument, mshtml.HTMLDocument)
            cmCut.Enabled = .queryCommandEnabled("Cut")
            cmCopy.Enabled = .queryCommandEnabled("Copy")
            cmPaste.Enabled = .queryCommandEnabled("Paste")
        End With
    End Sub

    Private Sub cmPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmPaste.Click
        ExecCommand(View, "Paste")
        RaiseEvent ValueChanged(RowIndex, ColIndex, ActiveText)
    End Sub

    ''' <summary>
    ''' Index of the nearest td around the focused element, or -1 when focus is outside any cell.
    ''' </summary>
    Friend ReadOnly Property ColIndex As Integer
        Get
            Dim Cell As IHTMLElement = MSHTMLMod.Parent(MSActive, "td")
            If Cell IsNot Nothing Then
                Return MSCell(Cell).cellIndex
            Else
                Return -1
            End If
        End Get
    End Property

    ''' <summary>
    ''' Moves to the same column one rendered row lower, but only when the caret is on the last line
    ''' of its text, so multi-line text keeps its own Down moves. If the next row reaches below the
    ''' visible height, the list first scrolls one row. It returns True when it moved, which cancels
    ''' the key press.
    ''' </summary>
    Private Function CursorDown() As Boolean
        If IsAtEndY(False) Then
            With NextSibling(MSHTMLMod.Parent(MSDoc.activeElement, "tr"), 1)
                If (.offsetTop + .offsetHeight > ScrollHeight) Then
                    CursorScroll(Keys.Down)
                End If
                ' A textarea sits inside its cell, so focus goes to the first child of the
                ' matching cell; other cells take focus directly.
                If MSDoc.activeElement.tagName = "TEXTAREA" Then
                    .children.item(ColIndex).firstChild.focus()
                Else
                    .children.item(ColIndex).focus()
                End If
                SetActiveAfterFocus()
            End With
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' With the caret at the start of its text, focus moves to the first child of the previous
    ''' cell, found through MSRange's parent's parent. At LeftMax the page scrolls fully left
    ''' instead. Mid-text it returns False so the caret moves normally.
    ''' </summary>
    Private Function CursorLeft() As Boolean
        If IsAtEndX(True) Then
            If ColIndex > LeftMax Then
                FirstChild(PrevSibling(MSRange.parentElement.parentElement, 1)).focus()
            Else
                HTDoc.Window.ScrollTo(0, 0)
            End If
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Mirrors CursorLeft for the end of the text. At RightMax the page scrolls right by the body
    ''' width.
    ''' </summary>
    Private Function CursorRight() As Boolean
        If IsAtEndX(False) Then
            If ColIndex < RightMax Then
                FirstChild(NextSibling(MSRange.parentElement.parentElement, 1)).focus()
            Else
                HTDoc.Window.ScrollTo(HTBody.ClientRectangle.Width, 0)
            End If
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The scroll bar handles the key itself and raises Scroll, so rows
    ''' are rebuilt through vScroll_Scroll and VScroll.Value stays in step.
    ''' </summary>
    Private Sub CursorScroll(ByVal KeyCode As Keys)
        SendMessage(VScroll.Handle, WM_KEYDOWN, KeyCode, 0)
    End Sub

    ''' <summary>
    ''' On the first line with no rendered row above, the list scrolls up one row, which inserts
    ''' that row at the top, and the sibling is looked up again.
    ''' </summary>
    Private Function CursorUp() As Boolean
        If IsAtEndY(True) Then
            Dim Previous As IHTMLElement = PrevSibling(MSHTMLMod.Parent(MSDoc.activeElement, "tr"), 1)
            If Previous Is Nothing Then
                CursorScroll(Keys.Up)
                Previous = PrevSibling(MSHTMLMod.Parent(MSDoc.activeElement, "tr"), 1)
            End If
            If MSDoc.activeElement.tagName = "TEXTAREA" Then
                Previous.children.item(ColIndex).firstChild.focus()
            Else
                Previous.children.item(ColIndex).focus()
            End If
            SetActiveAfterFocus()
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Length becomes VScroll.Maximum, the last logical row index, because the scroll routines loop
    ''' up to Maximum inclusive. A negative Length empties the table. A non-negative Value renders
    ''' from that row, while a negative one shows the end of the list. Active, when given, becomes
    ''' the active row; otherwise the row holding focus does.
    ''' </summary>
    Friend Sub Display(ByVal Length As Integer, ByVal Value As Integer, Optional ByVal Active As Integer = -1)
        ' Without a page document (Mono's WebBrowser has no engine) there are no rows to show.
        If MSRows Is Nothing Then Return
        Me.SuspendLayout()
        If Length >= 0 Then
            Dim SRow As Integer = RowIndex
            Dim SCol As Integer = ColIndex
            VScroll.Maximum = Length
            VScroll.Value = 0
            If Value >= 0 Then
                ScrollTo(Value)
                ' The scroll bar accepts no value above Maximum, so Value is capped there.
                VScroll.Value = Math.Min(Value, VScroll.Maximum)
                SRow = 0
                SCol = 0
            Else
                ScrollEnd()
                SRow = MSRows.rows.length - 1
                SCol = 0
            End If
            If Active >= 0 Then
                ActiveRow = Active
            Else
                ActiveRow = RowIndex
            End If
            ' The host hears of the row before the highlight is repainted.
            RaiseEvent RowChanged(ActiveRow)
            HighlightActive()
        Else
            MSRows.innerHTML = ""
            ' With Maximum -1, UpdateScroll finds no rows, so LargeChange is 0 and the scroll bar
            ' is disabled because -1 < 0.
            VScroll.Maximum = -1
            VScroll.Value = -1
            UpdateScroll()
            CheckAll = False
        End If
        Me.ResumeLayout(False)
    End Sub

    Friend Property Enabled As Boolean
        Get
            Return Not MSRows.disabled
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                MSRows.removeAttribute("disabled")
            Else
                ' While disabled, HTBody_Focusing hands focus back to the control, and the inline
                ' style of the focused element is cleared.
                MSRows.setAttribute("disabled", 1)
                MSActive.style.cssText = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' Used after Ctrl+End has scrolled the list: focuses the first cell of the last rendered row
    ''' and syncs the active row.
    ''' </summary>
    Private Sub FocusEnd()
        MSHTMLMod.LastRow(MSRows).cells(0).focus()
        SetActiveAfterFocus()
    End Sub

    Private Sub FocusHome()
        MSHTMLMod.FirstRow(MSRows).cells(0).focus()
        SetActiveAfterFocus()
    End Sub

    ''' <summary>
    ''' Raises RowHtml synchronously, so Value holds whatever the handlers wrote.
    ''' </summary>
    Private ReadOnly Property GetRow(ByVal Index As Integer) As String
        Get
            Dim Value As String = ""
            RaiseEvent RowHtml(Index, Value)
            Return Value
        End Get
    End Property

    Private ReadOnly Property HeadCell(ByVal Index As Integer) As HTMLTableCell
        Get
            Return MSHead.rows(0).cells(Index)
        End Get
    End Property

    ''' <summary>
    ''' Rendered positions are logical indexes minus VScroll.Value. For example, HighRow 42 with
    ''' Value 40 clears the colour of rendered row 2. SetRowColor skips a Row that yields Nothing.
    ''' </summary>
    Private Sub HighlightActive()
        SetRowColor(Row(HighRow - VScroll.Value), "")
        HighRow = ActiveRow
        SetRowColor(Row(HighRow - VScroll.Value), Visual.HighColor)
    End Sub

    Private Sub HTBody_Click(ByVal sender As Object, ByVal e As HtmlElementEventArgs) Handles HTBody.Click
        On Error Resume Next
        ' A click above the header's height counts as a header click and passes the element under
        ' the mouse to HeaderClicked.
        If e.MousePosition.Y < HTBody.FirstChild.FirstChild.ClientRectangle.Height Then
            RaiseEvent HeaderClicked(HTBody.Document.GetElementFromPoint(e.MousePosition).DomElement)
        Else
            SetActiveAfterFocus()
            If IsCheckbox Then
                Dim Chk As Boolean = MSInput(MSActive).checked
                If e.ShiftKeyPressed Then
                    Dim Start As Integer
                    Dim Finish As Integer
                    ' The range runs from the lower to the higher of the anchor and the clicked
                    ' row, so clicking row 5 after row 12 gives 5..12.
                    If RowIndex < LastRow Then
                        Start = RowIndex
                        Finish = LastRow
                    Else
                        Start = LastRow
                        Finish = RowIndex
                    End If
                    Dim Test As Integer
                    For A = Start To Finish
                        Test = A - VScroll.Value
                        ' Only rendered rows are updated in the page. With Value 8 and range
                        ' 5..12, Test runs from -3 to 4, so rows 8..12 change on screen and the
                        ' host learns the full range from MultiChecked.
                        If Test >= 0 And Test < MSRows.rows.length Then
                            MSRows.rows(Test).cells(0).all(0).checked = Chk
                        End If
                    Next
                    RaiseEvent MultiChecked(Start, Finish, Chk)
                Else
                    RaiseEvent CheckClicked(RowIndex, ColIndex, Chk)
                End If
                LastRow = RowIndex
            Else
                RaiseEvent CellClicked(RowIndex, ColIndex, MSActive)
            End If
        End If
    End Sub

    Private Sub HTBody_Focusing(ByVal sender As Object, ByVal e As HtmlElementEventArgs) Handles HTBody.Focusing
        On Error Resume Next
        ' A disabled tbody gives focus back to the control itself.
        If MSRows.isDisabled Then
            Focus()
        Else
            SelectText(e.EventType)
            Dim Current As IHTMLElement = MSHTMLMod.Parent(MSActive, "tr")
            ' When the focused row reaches below the visible height, the list scrolls one row.
            ' This is done only when the view is taller than 100 pixels.
            If Current IsNot Nothing And View.Height > 100 Then
                If (Current.offsetTop + Current.offsetHeight > ScrollHeight) Then
                    CursorScroll(Keys.Down)
                End If
                RaiseEvent CellChanged(RowIndex, ColIndex)
            End If
        End If
    End Sub

    Private Sub HTBody_KeyDown(ByVal sender As Object, ByVal e As HtmlElementEventArgs) Handles HTBody.KeyDown
        On Error Resume Next
        ' Captured first because IsAtEndX, IsAtEndY, CursorLeft and CursorRight all read MSRange.
        MSRange = MSDoc.selection.createRange
        If e.KeyPressedCode = Keys.Enter Then
            If ColIndex = EvalCol Then
                ' The cell text is replaced by the evaluated result passed through ToDec(3). Enter
                ' is always cancelled, whatever the column.
                MSActive.innerText = FieldsMod.EvalVBS(MSActive.innerText).ToDec(3)
            End If
            e.ReturnValue = False
        ElseIf e.KeyPressedCode = Keys.F5 Then
            ' F5 is cancelled so the browser does not act on it.
            e.ReturnValue = False
        Else
            If e.CtrlKeyPressed Then
                Select Case e.KeyPressedCode
                    Case Keys.End
                        ' Ctrl+End and Ctrl+Home move the scroll bar to the end or start, then
                        ' focus the first cell of the last or first rendered row.
                        CursorScroll(Keys.End)
                        FocusEnd()
                    Case Keys.Home
                        CursorScroll(Keys.Home)
                        FocusHome()
                End Select
            ElseIf Not e.ShiftKeyPressed Then
                Select Case e.KeyPressedCode
                    Case Keys.Up
                        ' The key is cancelled only when the helper moved focus; otherwise the
                        ' browser moves the caret inside the text.
                        If CursorUp() Then
                            e.ReturnValue = False
                        End If
                    Case Keys.Down
                        If CursorDown() Then
                            e.ReturnValue = False
                        End If
                    Case Keys.Left
                        If CursorLeft() Then
                            e.ReturnValue = False
                        End If
                    Case Keys.Right
                        If CursorRight() Then
                            e.ReturnValue = False
                        End If
                    Case Keys.PageUp
                        PageUp()
                    Case Keys.PageDown
                        PageDown()
                End Select
            End If
        End If
    End Sub

    Private Sub HTBody_KeyUp(ByVal sender As Object, ByVal e As HtmlElementEventArgs) Handles HTBody.KeyUp
        ' Only text boxes report edits. Tab reaches here as a key-up in the newly focused box, so
        ' its text is selected instead.
        If "TEXTAREAINPUT".Contains(MSActive.tagName) Then
            If (e.KeyPressedCode = Keys.Tab) Then 'Captures tab event in textboxes as keypress
                SelectText(e.EventType)
            Else
                RaiseEvent ValueChanged(RowIndex, ColIndex, ActiveText)
            End If
        End If
    End Sub

    Private Sub HTBody_LosingFocus(ByVal sender As Object, ByVal e As HtmlElementEventArgs) Handles HTBody.LosingFocus
        ' SelectText tracks the event type to decide whether to select the whole textarea.
        SelectText(e.EventType)
    End Sub

    Private Sub HTBody_MouseDown(ByVal sender As Object, ByVal e As HtmlElementEventArgs) Handles HTBody.MouseDown
        SelectText(e.EventType)
    End Sub

    Private Sub HTBody_MouseUp(ByVal sender As Object, ByVal e As HtmlElementEventArgs) Handles HTBody.MouseUp
        SelectText(e.EventType)
    End Sub

    Private Sub HTMLTable_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FontChanged
        SetWebFont(View)
    End Sub

    Private Sub HtmlTable_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Visible Then
            ' A size change alters how many rows fit, so rows are re-rendered from the current
            ' Value.
            RefreshView(True)
        End If
    End Sub

    Private Sub HtmlTable_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If (Visible) Then
            RefreshView(True)
        End If
    End Sub

    ''' <summary>
    ''' Builds a range over the element holding the caret, collapses it to its start (Start True) or
    ''' end, and compares it with the caret range.
    ''' </summary>
    Private Function IsAtEndX(ByVal Start As Boolean) As Boolean
        Dim Temp As IHTMLTxtRange = MSDoc.selection.createRange
        Temp.moveToElementText(MSRange.parentElement)
        Temp.collapse(Start)
        Return MSRange.isEqual(Temp)
    End Function

    ''' <summary>
    ''' Compares the top of the caret's rectangle with the top of the element's first or last
    ''' position, so the caret counts as at the end on any position of the first or last line.
    ''' </summary>
    Private Function IsAtEndY(ByVal Start As Boolean) As Boolean
        Dim Temp As IHTMLTxtRange = MSDoc.selection.createRange
        Temp.moveToElementText(MSRange.parentElement)
        Temp.collapse(Start)
        Return ClientRect(MSRange).top = ClientRect(Temp).top
    End Function

    Friend Sub LoadTable(ByVal Html As String)
        LoadBrowser(View, Html)
    End Sub

    ''' <summary>
    ''' Remembers a point 10 pixels inside the active element, pages the scroll bar, then focuses
    ''' whatever element now lies at that point. This keeps focus at the same screen position and
    ''' column.
    ''' </summary>
    Private Sub PageDown()
        With ClientRect(MSDoc.activeElement)
            Dim X As Integer = .left + 10
            Dim Y As Integer = .top + 10
            CursorScroll(Keys.Next)
            MSDoc.elementFromPoint(X, Y).focus()
        End With
        SetActiveAfterFocus()
    End Sub

    Private Sub PageUp()
        With ClientRect(MSDoc.activeElement)
            Dim X As Integer = .left + 10
            Dim Y As Integer = .top + 10
            CursorScroll(Keys.Prior)
            MSDoc.elementFromPoint(X, Y).focus()
        End With
        SetActiveAfterFocus()
    End Sub

    Public Sub RefreshActiveRow()
        ' Replacing outerHTML drops the row's inline colour, so the highlight is applied again.
        Row(ActiveRow - VScroll.Value).outerHTML = GetRow(ActiveRow)
        SetRowColor(Row(HighRow - VScroll.Value), Visual.HighColor)
    End Sub

    Friend Sub RefreshView(Optional ByVal Highlight As Boolean = False)
        ' When MSRows is Nothing, the null-propagated comparison yields Nothing, which If treats
        ' as False. An empty table is skipped as well.
        If Not MSRows?.rows.length = 0 Then
            Dim Col As Integer = ColIndex
            ' The rendered offset of the focused row is taken before re-rendering, so focus
            ' returns to the same screen row. It is clamped to the last rendered row if fewer rows
            ' fit now.
            Dim Row As Integer = RowIndex - VScroll.Value
            ScrollTo(VScroll.Value)
            If Row >= 0 And Row < MSRows.rows.length Then
                If Col >= 0 Then
                    SelectCell(Math.Min(MSRows.rows.length - 1, Row), Col)
                End If
                If Highlight Then
                    HighlightActive()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Index is untyped; callers pass rendered positions, that is logical index minus
    ''' VScroll.Value.
    ''' </summary>
    Private ReadOnly Property Row(ByVal Index) As HTMLTableRow
        Get
            Return MSRows.rows(Index)
        End Get
    End Property

    Friend ReadOnly Property RowIndex As Integer
        Get
            Dim Current As IHTMLElement = MSHTMLMod.Parent(MSActive, "tr")
            If Current IsNot Nothing Then
                ' Example: the third rendered row (sectionRowIndex 2) with VScroll.Value 40 is
                ' logical row 42.
                Return MSRow(Current).sectionRowIndex + VScroll.Value
            Else
                Return -1
            End If
        End Get
    End Property

    ''' <summary>
    ''' Runs during the Scroll event while VScroll.Value still holds the old offset. With Value 10
    ''' and rows 10..21 rendered, row 10 is deleted, leaving 11 rows, and filling starts at 10 + 11
    ''' + 1 = 22.
    ''' </summary>
    Private Sub ScrollDown()
        ' Drop the top row and fill rows at the bottom
        On Error Resume Next
        If VScroll.Value + VScroll.LargeChange <= VScroll.Maximum Then
            MSRows.deleteRow(0)
            For A = VScroll.Value + MSRows.rows.length + 1 To VScroll.Maximum
                ' Filling stops once the rows overflow, so the last row may be partly hidden.
                If MSRows.offsetHeight > ScrollHeight Then Exit For
                MSRows.insertAdjacentHTML("beforeEnd", GetRow(A))
            Next
            UpdateScroll()
        End If
    End Sub

    ''' <summary>
    ''' Renders backwards from Maximum, inserting at the top. The overflow check runs before each
    ''' insert, so the row that overflowed is removed and A moves past it. With Maximum 99, if
    ''' inserting row 88 overflows, row 88 is removed and Value becomes 89.
    ''' </summary>
    Private Sub ScrollEnd()
        Dim A As Integer
        On Error Resume Next
        MSRows.innerHTML = ""
        A = VScroll.Maximum
        For B = VScroll.Maximum To 0 Step -1
            If MSRows.offsetHeight > ScrollHeight Then
                MSRows.removeChild(MSRows.firstChild)
                A += 1
                Exit For
            Else
                MSRows.insertAdjacentHTML("afterBegin", GetRow(B))
                A = B
            End If
        Next
        VScroll.Value = A
        UpdateScroll()
    End Sub

    Private ReadOnly Property ScrollHeight As Integer
        Get
            ' Height left for rows below the header, measured in View_DocumentCompleted.
            Return View.Height - HeadHeight
        End Get
    End Property

    Private Sub ScrollHome()
        ScrollTo(0)
    End Sub

    ''' <summary>
    ''' Rebuilds from Value, with negatives clamped to 0, appending until the rows overflow or
    ''' Maximum is reached.
    ''' </summary>
    Private Sub ScrollTo(ByVal Value As Integer)
        MSRows.innerHTML = ""
        For A = If(Value < 0, 0, Value) To VScroll.Maximum
            MSRows.insertAdjacentHTML("beforeEnd", GetRow(A))
            If MSRows.offsetHeight > ScrollHeight Then Exit For
        Next
        UpdateScroll()
    End Sub

    Private Sub ScrollUp()
        If VScroll.Value > 0 Then
            ' Uses the old Value during the Scroll event, so this is the row just above the first
            ' rendered one.
            MSRows.insertAdjacentHTML("afterBegin", GetRow(VScroll.Value - 1))
            ' The bottom row is dropped once it starts below the visible height.
            If MSHTMLMod.LastRow(MSRows).offsetTop > ScrollHeight Then
                MSRows.removeChild(MSRows.lastChild)
            End If
            UpdateScroll()
        End If
    End Sub

    Private Sub SelectCell(ByVal Row As Integer, ByVal Col As Integer)
        Dim Current As HTMLTableCell = MSRows.rows(Row).cells(Col)
        ' A cell with an inner element, such as a textarea, focuses that element instead of the
        ' cell.
        If CBool(Current.children.Length) Then
            Current.children(0).focus()
        Else
            Current.focus()
        End If
    End Sub

    ''' <summary>
    ''' The static state lasts across calls. While the mouse is down, a focus-in selects nothing, so
    ''' a click can place the caret. Key-up and focus-out forget the last textarea, so the next
    ''' focus selects its whole text again. Each textarea is selected once per focus.
    ''' </summary>
    Private Sub SelectText(ByVal Type As String)
        Static Last As HTMLTextAreaElement = Nothing
        Static Down As Boolean = False
        Select Case Type
            Case "mousedown"
                Down = True
            Case "focusin"
                If Down Then Exit Sub
            Case "mouseup"
                Down = False
            Case "keyup"
                Last = Nothing
            Case "focusout"
                Last = Nothing
        End Select
        If MSActive?.tagName = "TEXTAREA" Then
            If MSActive IsNot Last Then
                Last = MSActive
                Last.select()
            End If
        End If
    End Sub

    Private Sub SetActiveAfterFocus()
        ' UpdatePreviousRow must run while ActiveRow still holds the old row, so the previous row
        ' is re-rendered before ActiveRow moves and the highlight follows.
        If RowIndex <> ActiveRow Then
            RaiseEvent RowChanged(RowIndex)
            UpdatePreviousRow()
            ActiveRow = RowIndex
            HighlightActive()
        End If
    End Sub

    Private Sub SetRowColor(ByVal Row As IHTMLTableRow, ByVal Color As String)
        If Not Row Is Nothing Then
            Row.style.backgroundColor = Color
        End If
    End Sub

    Friend Sub SetSortColumn(ByVal Column As Integer, ByVal Reverse As Boolean)
        ' LastSort starts at 0, so the first call clears the image on column 0. A negative Column
        ' clears without setting a new one. Without a page document (Mono's WebBrowser has no
        ' engine) there is no header to mark.
        If MSHead Is Nothing Then Return
        If Not LastSort < 0 Then
            HeadCell(LastSort).style.backgroundImage = ""
        End If
        LastSort = Column
        If Not LastSort < 0 Then
            If Reverse Then
                HeadCell(LastSort).style.backgroundImage = $"url('{SortZA}')"
            Else
                HeadCell(LastSort).style.backgroundImage = $"url('{SortAZ}')"
            End If
        End If
    End Sub

    Friend WriteOnly Property TableStyle As String
        Set(ByVal Value As String)
            ' Sets the inline style of the body's first child, which holds the table.
            View.Document.Body.Children(0).Style = Value
        End Set
    End Property

    Private Sub UpdatePreviousRow()
        ' Re-renders the row being left from the host's HTML, for example to show edits made while
        ' it was active.
        Dim Previous As HTMLTableRow = Row(ActiveRow - VScroll.Value)
        If Previous IsNot Nothing Then
            Previous.outerHTML = GetRow(ActiveRow)
        End If
    End Sub

    Private Sub UpdateScroll()
        ' CInt(True) is -1, so LargeChange counts only fully visible rows. With 12 rows rendered
        ' and the last one overflowing, LargeChange is 11. The bar is enabled only when Maximum >=
        ' LargeChange.
        VScroll.LargeChange = MSRows.rows.length + CInt(MSRows.offsetHeight >= ScrollHeight)
        VScroll.Enabled = VScroll.Maximum >= VScroll.LargeChange
        ' Vertical movement comes from the scroll bar, so the page is kept at the top while its
        ' horizontal offset is preserved.
        HTDoc.Window.ScrollTo(HTBody.ScrollLeft, 0)
    End Sub

    Private Sub View_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles View.DocumentCompleted
        ' Runs after View_Navigated has set HTDoc and MSDoc. The header height is read here
        ' because ScrollHeight depends on it.
        SetWebFont(View)
        HTBody = HTDoc.Body
        MSRows = DirectCast(MSDoc.getElementById("rows"), HTMLTableSection)
        MSHead = FirstChild(FirstChild(MSDoc.body))
        HeadHeight = MSHead.offsetHeight
    End Sub

    Private Sub View_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles View.Navigated
        HTDoc = View.Document
        MSDoc = DirectCast(HTDoc.DomDocument, mshtml.HTMLDocument)
    End Sub

    Private Sub View_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles View.PreviewKeyDown
        If e.KeyCode = Keys.F1 Then
            ' F1 is handed to the control's help event, since the browser would otherwise take the
            ' key.
            OnHelpRequested(New System.Windows.Forms.HelpEventArgs(New Point(0, 0)))
        End If
    End Sub

    Private Sub vScroll_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles VScroll.Scroll
        ' Single steps shift one row, page steps and thumb drags rebuild from the new value, and
        ' First and Last jump to either end.
        If e.NewValue <> e.OldValue Then
            Select Case e.Type
                Case ScrollEventType.SmallIncrement
                    ScrollDown()
                Case ScrollEventType.LargeIncrement
                    ScrollTo(e.NewValue)
                Case ScrollEventType.SmallDecrement
                    ScrollUp()
                Case ScrollEventType.LargeDecrement
                    ScrollTo(e.NewValue)
                Case ScrollEventType.ThumbTrack
                    ScrollTo(e.NewValue)
                Case ScrollEventType.First
                    ScrollHome()
                Case ScrollEventType.Last
                    ScrollEnd()
            End Select
        End If
    End Sub

    Private Sub VScroll_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VScroll.ValueChanged
        ' A value of -1 marks an empty table, so there is nothing to highlight.
        If VScroll.Value >= 0 Then HighlightActive()
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Wheel messages are forwarded to the scroll bar, so the wheel scrolls rows through
        ' vScroll_Scroll.
        If m.Msg = &H20A Then 'Mouse wheel scroll
            SendMessage(VScroll.Handle, m.Msg, m.WParam, m.LParam)
        End If
        MyBase.WndProc(m)
    End Sub

End Class
