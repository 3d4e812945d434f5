' Drives row selection and check boxes in a report shown in a WebBrowser, working on the same page
' through both the Forms HtmlDocument (for events) and the mshtml DOM (for reading and changing
' elements). AttachView must run first, since every other member uses MSDoc. Mouse-down picks the
' row under the pointer and raises RowChanged. A click on a box is passed to ExtendSelect, which
' raises CheckChanged with the change in count. The "select all" check box sets or inverts every
' visible, enabled box named "check".
Imports mshtml

Friend Class HighlightCls
    Friend SelectedRow As HTMLTableRow
    Private Last As HTMLInputElement

    Private EnDiv As HTMLDivElement
    Private MSDoc As mshtml.HTMLDocument
    Private WithEvents HTDoc As System.Windows.Forms.HtmlDocument
    Private WithEvents CbAll As System.Windows.Forms.CheckBox

#Region "Events"
    Friend Event RowChanged()
    Friend Event CheckChanged(ByVal Count As Integer)
#End Region

#Region "Public"
    ''' <summary>
    ''' Errors are skipped here, so MSDoc can stay Nothing when the document has no mshtml DOM;
    ''' GetChecked tests for that.
    ''' </summary>
    Friend Sub AttachView(ByVal Doc As System.Windows.Forms.HtmlDocument, ByVal Check As System.Windows.Forms.CheckBox)
        On Error Resume Next
        Me.HTDoc = Doc
        Me.MSDoc = CType(Doc.DomDocument, mshtml.HTMLDocument)
        Me.CbAll = Check
    End Sub

    Private Sub CbAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CbAll.CheckedChanged
        ' Only a change the user makes counts, because the box then has focus; setting Checked
        ' from code does not re-check the list.
        If CbAll.Focused Then
            CheckBoxes(CbAll.Checked)
            RaiseEvent CheckChanged(0)
        End If
    End Sub

    Private Sub CheckBox(ByVal Chk As HTMLInputElement, ByVal Check As Boolean)
        ' The box's grandparent is the row, so hidden rows (display not "") and disabled boxes
        ' keep their state.
        If CType(Chk, DispHTMLInputElement).parentElement.parentElement.style.display = "" Then
            If Not CType(Chk, DispHTMLInputElement).disabled Then
                CType(Chk, DispHTMLInputElement).checked = Check
            End If
        End If
    End Sub

    Friend Sub CheckBoxes(ByVal Check As Boolean)
        Dim Elm As HTMLInputElement

        Cursor.Current = Cursors.WaitCursor
        ' With Shift held, each box is flipped instead of set, and the Check argument is ignored.
        If My.Computer.Keyboard.ShiftKeyDown Then
            For Each Elm In CType(MSDoc, DispHTMLDocument).getElementsByName("check")
                CheckBox(Elm, Not CType(Elm, DispHTMLInputElement).checked)
            Next
        Else
            For Each Elm In CType(MSDoc, DispHTMLDocument).getElementsByName("check")
                CheckBox(Elm, Check)
            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Function CurrentRow() As HTMLTableRow
        Dim CurrentEvent As IHTMLEventObj
        Dim Element As IHTMLElement

        ' The pointer position comes from the current DOM event; with no event there is nothing to
        ' find and Nothing is returned.
        If CType(MSDoc, DispHTMLDocument).parentWindow.event IsNot Nothing Then
            CurrentEvent = CType(MSDoc, DispHTMLDocument).parentWindow.event
            Element = CType(MSDoc, DispHTMLDocument).elementFromPoint(CurrentEvent.clientX, CurrentEvent.clientY)
            ' A click on empty page area keeps the present selection instead of clearing it.
            If Element.tagName = "BODY" Or Element.tagName = "HTML" Then Return SelectedRow

            ' Climbs parents until an element named "selrow"; if none is found Element ends as
            ' Nothing, and so does the result.
            Do
                If MSHTMLMod.Name(Element) = "selrow" Then Exit Do
                Element = Element.parentElement
            Loop Until Element Is Nothing

            Return CType(Element, HTMLTableRow)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns True whenever the focused element is a check box, else the default False. A plain
    ''' click sets Count to +1 or -1 by the box's new state and remembers the box in Last as the
    ''' anchor; a Shift-click leaves Count at the caller's value and the anchor unchanged.
    ''' </summary>
    Friend Function ExtendSelect(ByRef Count As Integer) As Boolean
        Dim Elm As HTMLInputElement
        Dim MinNo As Integer
        Dim MaxNo As Integer

        If IsCheckBox() Then
            Elm = CType(CType(MSDoc, DispHTMLDocument).activeElement, HTMLInputElement)

            If CType(MSDoc, DispHTMLDocument).parentWindow.event.shiftKey AndAlso Last IsNot Nothing Then
                MinNo = CType(Last, DispHTMLInputElement).sourceIndex
                MaxNo = CType(Elm, DispHTMLInputElement).sourceIndex

                If MinNo > MaxNo Then
                    Swap(MinNo, MaxNo)
                End If

                For Each Elm In CType(MSDoc, DispHTMLDocument).getElementsByName("check")
                    If CType(Elm, DispHTMLInputElement).sourceIndex > MaxNo Then Exit For

                    ' Boxes strictly after the lower index up to the higher are checked: with the
                    ' anchor at 40 and a Shift-click at 25, boxes 26 to 40 are set and box 25
                    ' keeps whatever the click gave it. The loop stops at the first box past the
                    ' higher index.
                    If CType(Elm, DispHTMLInputElement).sourceIndex > MinNo Then
                        CType(Elm, DispHTMLInputElement).checked = True
                    End If
                Next
            Else
                If CType(Elm, DispHTMLInputElement).checked Then Count = 1 Else Count = -1
                Last = Elm
            End If
            Return True
        Else
        End If

    End Function

    ''' <summary>
    ''' Counts checked boxes in visible rows, or in all rows when All is True.
    ''' </summary>
    Friend Function GetChecked(Optional ByVal All As Boolean = False) As Integer
        Dim Elm As HTMLInputElement
        ' No document under Mono, whose WebBrowser has no engine: nothing is checked.
        If MSDoc Is Nothing Then Return 0

        For Each Elm In CType(MSDoc, DispHTMLDocument).getElementsByName("check")
            If All Or CType(Elm, DispHTMLInputElement).parentElement.parentElement.style.display = "" Then
                ' CInt(True) is -1 in Visual Basic, so subtracting it adds one for each checked
                ' box.
                GetChecked -= CInt(CType(Elm, DispHTMLInputElement).checked)
            End If
        Next
    End Function

#End Region

#Region "Rows"

    Friend Sub Highlight(ByVal Clear As Boolean)
        If SelectedRow Is Nothing Then Exit Sub

        If Clear Then
            CType(SelectedRow, DispHTMLTableRow).runtimeStyle.background = ""
        Else
            CType(SelectedRow, DispHTMLTableRow).runtimeStyle.background = Visual.HighColor
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the selection moves to a different row. With no row given, the row
    ''' under the pointer is used; if that is Nothing too, the highlight is cleared, the selection
    ''' is dropped and False is returned.
    ''' </summary>
    Friend Function HighlightRow(Optional ByVal Row As HTMLTableRow = Nothing, Optional ByVal Scroll As Boolean = False) As Boolean
        If Row Is Nothing Then Row = CurrentRow()

        If Row Is Nothing Then
            Highlight(True)
            SelectedRow = Nothing
        Else
            ' The scroll runs even when the row is already the selected one.
            If Scroll Then CType(Row, DispHTMLTableRow).scrollIntoView(True)
            If Row Is SelectedRow Then
            Else
                ' The old row is cleared before SelectedRow is replaced, so only one row keeps the
                ' highlight colour.
                Highlight(True)
                SelectedRow = Row
                Highlight(False)
                Return True
            End If
        End If
    End Function

#End Region

#Region "Private"

    Private Sub HTDoc_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.HtmlElementEventArgs) Handles HTDoc.Click
        Dim Count As Integer

        ' Count starts at 0, so a Shift-click range reports 0 and a single click reports +1 or -1.
        If ExtendSelect(Count) Then RaiseEvent CheckChanged(Count)
    End Sub

    Private Sub HTDoc_ContextMenuShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.HtmlElementEventArgs) Handles HTDoc.ContextMenuShowing
        On Error Resume Next

        ' The browser's own menu is allowed only while EnDiv is hidden; an error skips the
        ' assignment and leaves ReturnValue as it came.
        e.ReturnValue = (CType(EnDiv, DispHTMLDivElement).style.display = "none")
    End Sub

    Private Sub HTDoc_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.HtmlElementEventArgs) Handles HTDoc.MouseDown
        ' RowChanged is raised even when the click leaves the selection where it was.
        HighlightRow(, False)
        RaiseEvent RowChanged()
    End Sub

    Private Function IsCheckBox() As Boolean
        If CType(MSDoc, DispHTMLDocument).activeElement IsNot Nothing Then
            ' The type is read late-bound through CObj; with no active element the function
            ' returns False.
            Return (CType(MSDoc, DispHTMLDocument).activeElement.tagName = "INPUT" AndAlso CObj(CType(MSDoc, DispHTMLDocument).activeElement).type = "checkbox")
        Else
        End If
    End Function

#End Region

End Class
