' Holds the layout editor's menu handlers, edit commands and field-formatting properties, all
' working on the MSHTML document through MSDoc, dEdit, Paper and the current selection
' (ActiveFrame, SelectedFrames, Range). Each change to the document is wrapped between BeginUndo
' and EndUndo, so one menu action is one undo step. The formatting properties read from
' GetCurrentStyle, which follows the selection type, and write through SetCurrentStyle.
' Label-sheet properties are stored as attributes on Paper, and each setter redraws the grey
' repeat previews through DrawLabelRepeat.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports mshtml
Imports GarteFen.PackingPartnerV3.FieldsMod
Imports GarteFen.PackingPartnerV3.LayoutMod
Imports GarteFen.PackingPartnerV3.MSHTMLMod
Imports ExtensionMod

Partial Public Class ILayoutFrm
    Inherits HForm

#Region "Menu Handlers"

#Region "Edit Menu"

    Private Sub ILayoutFrm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        WriteState($"Form Closed - {Text}")
    End Sub

    ''' <summary>
    ''' On Error Resume Next means a splitter distance the control rejects is skipped, and the form
    ''' still opens.
    ''' </summary>
    Private Sub ILayoutFrm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next
        scLayout.SplitterDistance = cbPageSize.Width + 16
    End Sub

    Private Sub cmUndo_Click(sender As Object, e As EventArgs) Handles cmUndo.Click
        Undo()
    End Sub
#End Region

#Region "Format Menu"

    Private Sub cmFormat_DropDownOpening(sender As Object, e As EventArgs) Handles cmFormat.DropDownOpening
        On Error Resume Next

#Region "Auto Fit Menu"

        ' Both values are computed once and combined with a non-short-circuit And, so the
        ' selection is queried only twice for the four menu items.
        Dim bActive = IsFrameActive()
        Dim bTextOnly = TextOnlySelected()
        cmAutoFit.Enabled = bActive And bTextOnly
        cmMustPrint.Enabled = bActive And bTextOnly

        cmPerLabel.Enabled = bActive
        cmAfterFirst.Enabled = bActive

        cmAutoFit.Checked = FrameAutoFit

#End Region

        ' The check marks mirror attributes stored on the active frame; with no active frame the
        ' errors are skipped and the old marks stay.
        cmPerLabel.Checked = GetBool(ActiveFrame, "perlabel")
        cmMustExist.Checked = GetBool(ActiveFrame, "mustexist")
        cmMustPrint.Checked = GetBool(ActiveFrame, "mustprint")

        cmOnlyFirst.Checked = GetBool(ActiveFrame, "onlyfirst")
        cmAfterFirst.Checked = GetBool(ActiveFrame, "afterfirst")
        cmAfterLast.Checked = GetBool(ActiveFrame, "afterlast")

    End Sub

    Private Sub First_CheckedChanged(sender As Object, e As EventArgs) Handles mnOnlyFirst.CheckedChanged, cmOnlyFirst.CheckedChanged
        ' The sender is late bound, so the same handler serves both the main-menu item and the
        ' context-menu item.
        sender.image = Checked(My.Resources.first, sender.checked)
    End Sub
#End Region

#Region "Replace Menu"

    Private Sub cmReplace_Click(sender As Object, e As EventArgs) Handles cmReplace.Click

        On Error Resume Next

        If Not CheckFeature("Replaceable Frame") Then Return

        Using Form As New ReplaceDlg
            If Form.ShowDialog = DialogResult.OK Then
                ' The new div is appended to dEdit and sized from the current frame's style before
                ' that frame is deleted, so the style is still readable. The div then becomes the
                ' last child and is selected.
                BeginUndo("Replace Replaceable Frame")
                Dim s = $"<div id=replace replace=""{Form.Rules}"" style='position:absolute;overflow:hidden'>"
                dEdit.insertAdjacentHTML("beforeend", s & "{Replace}</div>")
                UpdateMetrics(ActiveFrame.style)
                Delete()
                SelectFrame(LastChild)
                EndUndo()
            End If
        End Using
    End Sub
#End Region

#Region "Rotate Menu"

    Private Sub cmRotate_DropDownOpening(sender As Object, e As EventArgs) Handles cmRotate.DropDownOpening
        txRotateCM.Text = Rotate
    End Sub

    Private Sub dmRotate_DropDownOpening(sender As Object, e As EventArgs) Handles dmRotate.DropDownOpening
        txRotate.Text = Rotate
    End Sub
#End Region

#Region "Order Menu"

    Private Sub cmToFront_Click(sender As Object, e As EventArgs) Handles cmToFront.Click
        ' The argument gives the direction, with +1 bringing the frame forward and -1 sending it
        ' back.
        UpdateZIndex(1)
    End Sub

    Private Sub cmToBack_Click(sender As Object, e As EventArgs) Handles cmToBack.Click
        UpdateZIndex(-1)
    End Sub
#End Region

#End Region

#Region "Edit Menu Commands"

    Public Sub ClearFormat()
        'Take all the divs selected and remove any formatting
        On Error Resume Next

        For Each Div In SelectedFrames
            ' Markup is stripped by re-encoding the plain text, and line breaks are kept as <br>.
            ' For example, "a<b>b</b>" followed by CRLF and "c" becomes "ab<br>c". A literal "<"
            ' in the text becomes "&lt;", so it shows as text.
            Div.innerHTML = System.Net.WebUtility.HtmlEncode(Div.innerText).Replace(vbCrLf, "<br>")
        Next
    End Sub

    Private Function CleanHtml() As String
        On Error Resume Next

        'Add any missing closing tags to the table parts of the HTML code
        Const Tags = "td th tr thead tbody"

        ' For each table tag inside the active frame, any element whose outerHTML lacks its
        ' closing tag gets one appended. The element is reached through MSDoc.all by its
        ' sourceIndex.
        For Each Tag As String In Tags.Split
            For Each elm As IHTMLElement In ActiveFrame.GetElementsByTagname(Tag)
                Dim sTest = $"</{Tag}>"
                If Not elm.outerHTML.ToLower.EndsWith(sTest) Then
                    MSDoc.all.Cast(Of Object)()(elm.sourceIndex).outerHtml += sTest
                End If
            Next
        Next
        Return ActiveFrame.outerHTML.TrimCR
    End Function

    Private Sub Copy()
        On Error Resume Next
        ' For a control selection, each selected element's markup and text are joined and put on
        ' the clipboard in three forms: the private "PPV3 Layout" format, HTML and plain text. An
        ' image frame also adds its picture.
        If MSDoc.selection.type = "Control" Then
            Dim H = ""
            Dim T = ""
            For i = 0 To Range.length - 1
                H &= Range.item(i).outerHTML
                T &= Range.item(i).outerText
            Next
            Dim d As New DataObject
            d.SetData("PPV3 Layout", H)
            d.SetText(H, TextDataFormat.Html)
            d.SetText(T, TextDataFormat.Text)
            If ActiveFrame.tagName = "IMG" Then
                ' If the image file cannot be loaded, On Error Resume Next skips this line and the
                ' clipboard still gets the text forms.
                d.SetImage(Image.FromFile(ActiveFrame.src.ToPath))
            End If
            Clipboard.SetDataObject(d)
        Else
            MSDoc.execCommand("Copy")
        End If
    End Sub

    Private Sub Cut()
        On Error Resume Next
        ' A control cut copies first and then clears the selection, so the elements are on the
        ' clipboard before they leave the document.
        If MSDoc.selection.type = "Control" Then
            Copy()
            HideDragBars()
            MSDoc.selection.clear()
            SetTabOrder(True)
        Else
            MSDoc.execCommand("Cut")
        End If
    End Sub

    Private Sub Delete(Optional MoveFocus As Boolean = False)
        ' Delete has no error trap of its own, so its callers' On Error Resume Next decides what
        ' happens when the delete fails.
        HideDragBars()
        MSDoc.execCommand("delete")
        SetTabOrder(MoveFocus)
    End Sub

    Private Sub HideDragBars()
        For Each Bar As IHTMLElement In DragDiv.children
            ' runtimeStyle hides the bars without touching their inline style.
            RuntimeStyle(Bar).display = "none"
        Next
    End Sub

    Private Sub EndUndo()
        ' Closes the undo unit opened by BeginUndo. Every BeginUndo in this class is followed by
        ' this call on the same path.
        Markup.EndUndoUnit()
    End Sub

    Private Sub EditDlg_Apply() Handles EditDlg.Apply
        On Error Resume Next
        Dim Elm = ActiveFrame()
        ' The index is read before the markup is replaced, because the old element object no
        ' longer stands for the new content after its outerHTML is set.
        Dim Index = Elm.sourceIndex
        Elm.outerHTML = EditDlg.SciEdit.Text
        SelectFrame(MSDoc.all.Cast(Of Object)()(Index))
    End Sub

    Private Sub EditFrameSource()
        Dim Elm = ActiveFrame()
        ' Invoice frames keep their table styling through SaveTableStyle before the source is
        ' shown. The Apply button is hidden, so only OK commits the edit.
        If Elm.id Like "invoice*" Then
            SaveTableStyle(Elm.all(1))
        End If
        EditDlg.Text = "Edit Source HTML"
        EditDlg.BtnApply.Visible = False
        EditDlg.SciEdit.Text = CleanHtml()
        If EditDlg.ShowDialog = DialogResult.OK Then
            ' The edited markup goes in before the old frame, so it takes the old frame's place in
            ' document order once that frame is removed. The index is read while Elm is still in
            ' the document.
            Dim Index = Elm.sourceIndex
            Elm.insertAdjacentHTML("beforebegin", EditDlg.SciEdit.Text)
            RemoveNode(Elm, True)
            SetStateImage(MSDoc.all.Cast(Of Object)()(Index))
            SelectFrame(MSDoc.all.Cast(Of Object)()(Index))
        End If
        ' Releases the reference to the removed element.
        Elm = Nothing
    End Sub

    Private Sub EditReplaceable()
        On Error Resume Next
        If CheckFeature("Replaceable Frame") Then
            Dim Elm = ActiveFrame()
            Using Form As New ReplaceDlg
                ' The dialog opens with the frame's current rules, and only OK writes them back,
                ' as a single undo step.
                Form.Rules = Elm.getAttribute("replace")
                If Form.ShowDialog = DialogResult.OK Then
                    BeginUndo("Edit Replaceable Field")
                    Elm.setAttribute("replace", Form.Rules)
                    EndUndo()
                End If
            End Using
        End If
    End Sub

    Private Sub EditCN22()
        On Error Resume Next
        Using Form As New EditSenderDlg
            If Form.ShowDialog = DialogResult.OK Then
                BeginUndo("Edit CN22 Form")
                EndUndo()
            End If
        End Using
    End Sub
#End Region

#Region "Field Commands"

#Region "Font Properties"
    Private Property FieldFont As Font
        Get
            On Error Resume Next
            'Get the Size of the current style
            Dim Size As Decimal = GetCurrentSize
            'Get the FontFamily from the current style
            Dim Family As String = GetCurrentStyle.fontFamily
            Dim Style As FontStyle
            ' A true comparison stored in a CheckState becomes -1, so multiplying by the negated
            ' flag yields the flag itself. For bold and underline the result is 1 + 0 + 4, which
            ' is Bold | Underline.
            Style = FieldBold * -FontStyle.Bold
            Style += FieldItalic * -FontStyle.Italic
            Style += FieldUline * -FontStyle.Underline
            Return New Font(Family, Size, Style)
        End Get
        Set(Value As Font)
            SetCurrentStyle(FieldStyleEnum.FontFamily, Value.Name)
            ' Size is written in points, so 12 becomes "12pt". Empty strings for weight, style and
            ' decoration clear those properties instead of setting them.
            SetCurrentStyle(FieldStyleEnum.FontSize, Value.SizeInPoints & "pt")
            SetCurrentStyle(FieldStyleEnum.FontWeight, If(Value.Bold, "bold", ""))
            SetCurrentStyle(FieldStyleEnum.FontStyle, If(Value.Italic, "italic", ""))
            SetCurrentStyle(FieldStyleEnum.TextDecoration, If(Value.Underline, "underline", ""))
        End Set
    End Property

    Private Property FieldBold As CheckState
        Get
            Dim FontWeight = CheckState.Indeterminate
            ' The Indeterminate start value is always overwritten; a computed weight above 400,
            ' such as 700 for bold, counts as bold.
            FontWeight = GetCurrentStyle.fontWeight > 400
            Return FontWeight
        End Get
        Set(Value As CheckState)
            ' Any nonzero state, whether Checked or Indeterminate, writes "bold"; only Unchecked
            ' writes "normal".
            SetCurrentStyle(FieldStyleEnum.FontWeight, If(Value, "bold", "normal"))
        End Set
    End Property

    Private Property FieldItalic As CheckState
        Get
            Dim FontStyle = CheckState.Indeterminate
            FontStyle = GetCurrentStyle.fontStyle = "italic"
            Return FontStyle
        End Get
        Set(Value As CheckState)
            ' Unchecked writes an empty value, which removes the italic style instead of setting
            ' it to normal.
            SetCurrentStyle(FieldStyleEnum.FontStyle, If(Value, "italic", ""))
        End Set
    End Property

    Private Property FieldUline As CheckState
        Get
            Dim TextDec = CheckState.Indeterminate
            TextDec = GetCurrentStyle.textDecoration = "underline"
            Return TextDec
        End Get
        Set(Value As CheckState)
            SetCurrentStyle(FieldStyleEnum.TextDecoration, If(Value, "underline", ""))
        End Set
    End Property

    Private Sub FontFromDialog()
        ' Font and colour changes share one undo unit, so a single Undo reverts both. The toolbar
        ' is refreshed after the unit closes.
        BeginUndo("Change Font")
        FieldFont = FontDlg.Font
        FieldColour = FontDlg.Color
        EndUndo()
        UpdateToolBar()
    End Sub

    Private Sub FontDlg_Apply() Handles FontDlg.Apply
        FontFromDialog()
    End Sub

    Private Property FieldAllCaps As CheckState
        Get
            Dim TextTrans = CheckState.Indeterminate
            TextTrans = GetCurrentStyle.textTransform = "uppercase"
            Return TextTrans
        End Get
        Set(Value As CheckState)
            SetCurrentStyle(FieldStyleEnum.TextTransform, If(Value, "uppercase", ""))
        End Set
    End Property
#End Region

#Region "Font Size Property"
    Private ReadOnly Property GetCurrentSize As Decimal
        Get
            ' An autofit frame reports the "minfont" attribute, the smallest size it may shrink
            ' to. Val reads the leading number, so "10pt" gives 10 and a missing value gives 0.
            If FrameAutoFit Then
                'If this is an autofittable frame
                '     Then select the smallest font as the current one
                Return Val(ActiveFrame.getAttribute("minfont"))
            Else
                '     Else (eventually) support multiple font sizes 
                Return Val(GetCurrentStyle.fontSize)
            End If

        End Get
    End Property

    Private ReadOnly Property GetCurrentStyle As IHTMLCurrentStyle
        Get
            ' A control selection uses the frame itself, or the inner table for a frame titled
            ' "Invoice". A text selection uses the element containing the selected range.
            If MSDoc.selection.type = "Control" Then
                If ActiveFrame.title = "Invoice" Then
                    Return Query(ActiveFrame, "table").CurrentStyle
                Else
                    Return ActiveFrame.CurrentStyle
                End If
            Else
                Return SelectRng.parentElement.CurrentStyle
            End If
        End Get
    End Property

    Private ReadOnly Property GetFrameStyle As IHTMLStyle
        Get
            ' Follows the same selection rules as GetCurrentStyle but returns the inline style,
            ' which can be written, instead of the computed one.
            If MSDoc.selection.type = "Control" Then
                If ActiveFrame.title = "Invoice" Then
                    Return Query(ActiveFrame, "table").style
                Else
                    Return ActiveFrame.style
                End If
            Else
                Return SelectRng.parentElement.style
            End If
        End Get
    End Property
#End Region

#Region "Text Alignment Property"

    Private Property FieldAlign As FieldAlignEnum
        Get
            'get field alignment
            'Compare the text alignment of the current style to the list of available alignments
            '     Then select the one that matches
            On Error Resume Next
            Dim Align As String = ""
            Align = GetCurrentStyle.textAlign
            ' Switch returns the value paired with the first true test; an alignment outside the
            ' four listed matches none of them.
            If Align Is Nothing Then Return FieldAlignEnum.Left
            Return Interaction.Switch(Align = "left", FieldAlignEnum.Left,
                          Align = "center", FieldAlignEnum.Centre,
                          Align = "right", FieldAlignEnum.Right,
                          Align = "justify", FieldAlignEnum.Justify)
        End Get
        Set(Value As FieldAlignEnum)
            ' Choose is 1-based, so 1 maps to "left", 2 to "center", 3 to "right" and 4 to
            ' "justify".
            SetCurrentStyle(FieldStyleEnum.Align, Choose(Value, "left", "center", "right", "justify"))
        End Set
    End Property
#End Region

#Region "Font Colour Property"
    Private Property FieldColour As Color
        Get
            'get field colour
            ' get from the current style?
            On Error Resume Next
            ' If the computed colour cannot be parsed, the error is skipped and black is returned.
            Dim Colour As Color = Color.Black
            Colour = ColorTranslator.FromHtml(GetCurrentStyle.color)
            Return Colour
        End Get
        Set(value As Color)
            'Set ForeColour to value
            SetCurrentStyle(FieldStyleEnum.Colour, value.ToHtml)
        End Set
    End Property

#End Region

#Region "Replaceable Field Commands"

    Private Sub InsertInvoice(Field As String)

        On Error Resume Next

        ' Works like the Replace command: the new markup is appended, the old frame is sized from
        ' and then deleted, and invoice styling is applied, all within one undo unit.
        BeginUndo("Replace Invoice")
        dEdit.insertAdjacentHTML("beforeEnd", Field)
        UpdateMetrics(ActiveFrame.style)
        Delete()
        SetInvoiceStyle()
        EndUndo()

    End Sub
#End Region

    Private Sub Customer_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnCustomer.DropDownItemClicked, cmCustomer.DropDownItemClicked
        'place nav text in selection
        SetText(e.ClickedItem.Text)
    End Sub

    Private Function FieldStyle(Field As IHTMLElement) As IHTMLStyle
        On Error Resume Next
        ' Invoice frames return the style of the second element in their all collection through
        ' TableStyle; any other frame returns its own inline style.
        Return If(Field.id Like "invoice*", TableStyle(Field.all(1)), Field.style)
    End Function

    Private Sub Delivery_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnDelivery.DropDownItemClicked, cmDelivery.DropDownItemClicked
        'place del/man text in selection
        SetText(e.ClickedItem.Text)
    End Sub

    Private Sub EnableSkipMenu(Menu As ToolStripMenuItem)
        ' The skip option applies only to page-field frames; for other frames the item is also
        ' unchecked so no stale mark stays.
        If ActiveFrame.IsID("pagefield") Then
            Menu.Enabled = True
            Menu.Checked = GetBool(ActiveFrame, "skipback")
        Else
            Menu.Enabled = False
            Menu.Checked = False
        End If
    End Sub

    Private Function Frames() As IHTMLElementCollection
        Return dEdit.children
    End Function

    Private Sub InitializeFrames()
        For Each Frame In Frames()
            ' The first child of dEdit is taken out of the tab order and is never autosized. Every
            ' frame, including the first, gets its state image.
            If Frame Is dEdit.firstChild Then 'hack of the day
                Frame.removeAttribute("tabIndex")
            Else
                If GetBool(Frame, "autofit") Then AutoSizeFrame(Frame)

            End If
            SetStateImage(Frame)
        Next
    End Sub

    Private Function DefaultLayout() As LayoutStruct
        Dim Layout As New LayoutStruct
        Layout.MarginLeft = 5
        Layout.MarginTop = 15
        Layout.LabelWidth = 200
        Layout.LabelHeight = 267
        Layout.GapAcross = 0
        Layout.GapDown = 0
        Layout.CountAcross = 1
        Layout.CountDown = 1
        Layout.Document = LayoutHtml
        ' The form's Settings field and the returned layout end up sharing this same
        ' PrinterSettings object.
        Settings = New PrinterSettings
        Settings.PrinterName = Settings.PrinterName
        Layout.Settings = Settings
        Return Layout
    End Function

    Private Sub DoCalc(Txt As Object, e As KeyEventArgs) Handles txLabelHeight.KeyDown, txLabelWidth.KeyDown, btLeft.KeyDown, btTop.KeyDown, btWidth.KeyDown, btHeight.KeyDown
        ' On Enter, the box's text is evaluated as an expression and replaced by the result.
        ' Marking the key handled stops any further processing of Enter.
        If e.KeyCode = Keys.Return Then
            Txt.Text = EvalVBS(Txt.Text)
            e.Handled = True
        End If
    End Sub

    Private Sub DrawLabelRepeat()
        On Error Resume Next
        ' Nothing is drawn while a layout is loading, so the many property sets during a load do
        ' not each trigger a redraw.
        If Loading Then Exit Sub
        Dim Div As IHTMLElement
        ' The children are copied to a list before removal so the loop is not disturbed. Every
        ' child up to the last is removed, and only the last child of Paper is kept.
        For Each Div In CType(Paper, IHTMLElement).ChildElements.ToList
            If Div Is Paper.lastChild Then Exit For
            Paper.removeChild(Div)
        Next
        Dim X = MarginLeft
        Dim y = MarginTop
        Dim w = LabelWidth + GapAcross
        Dim h = LabelHeight + GapDown
        For row = 0 To CountDown - 1
            For col = 0 To CountAcross - 1
                ' Each cell gets a shallow clone of Label, without its content, placed before
                ' Label so Label stays last. With a 5 mm margin, 200 mm width and no gap, column 1
                ' lands at left 205 mm.
                Div = Paper.insertBefore(
                    Label.cloneNode(False), Label)
                Div.id = "repeat"
                Div.style.left = X + w * col & "mm"
                Div.style.top = y + h * row & "mm"
                ' The grey preview look goes on runtimeStyle, so it is kept apart from the clones'
                ' inline style.
                RuntimeStyle(Div).backgroundColor = "#f8f8f8"
                RuntimeStyle(Div).border = "1px solid #8080a0"
            Next
        Next
    End Sub

    Private Property CountAcross As Integer
        Get
            ' Sheet settings live as attributes on Paper, and each setter redraws the preview
            ' straight away.
            Return CType(GetDec(Paper, "countacross"), Integer)
        End Get
        Set(value As Integer)
            Paper.setAttribute("countacross", value)
            DrawLabelRepeat()
        End Set
    End Property

    Private Property CountDown As Integer
        Get
            Return CType(GetDec(Paper, "countdown"), Integer)
        End Get
        Set(value As Integer)
            Paper.setAttribute("countdown", value)
            DrawLabelRepeat()
        End Set
    End Property

    Private Property GapAcross As Single
        Get
            Return CType(GetDec(Paper, "gapacross"), Single)
        End Get
        Set(value As Single)
            Paper.setAttribute("gapacross", value)
            DrawLabelRepeat()
        End Set
    End Property

    Private Property GapDown As Single
        Get
            Return CType(GetDec(Paper, "gapdown"), Single)
        End Get
        Set(value As Single)
            Paper.setAttribute("gapdown", value)
            DrawLabelRepeat()
        End Set
    End Property

    Private Function ControlRng() As IHTMLControlRange
        ' Builds a new, empty control range from the body element.
        Return CType(CType(MSDoc.body, IHTMLBodyElement).createControlRange, IHTMLControlRange)
    End Function

    Private Property FrameAutoFit As Boolean
        Get
            On Error Resume Next
            ' Only the active frame is read, even when several frames are selected.
            Return If(GetBool(ActiveFrame, "autofit"), True, False)
        End Get
        Set(value As Boolean)
            BeginUndo("AutoFit")
            For Each Div In SelectedFrames
                ' Turning autofit on saves the frame's computed font size in the "fontsize"
                ' attribute before resizing it. Turning it off restores that size and clears
                ' white-space. Frames that are already autofit are left as they are when enabling.
                If Not GetBool(Div, "autofit") And value Then
                    Div.setAttribute("autofit", True)
                    Div.setAttribute("fontsize", Div.CurrentStyle.fontSize)
                    AutoSizeFrame(Div)
                ElseIf Not value Then
                    Div.removeAttribute("autofit")
                    Div.style.fontSize = Div.getAttribute("fontsize")
                    Div.style.whiteSpace = ""
                End If
            Next
            EndUndo()
        End Set
    End Property

    Private Property FrameBarcodeName As String
        Get
            Return GetStr(ActiveFrame, "barcode")
        End Get
        Set(value As String)
            BeginUndo("Barcode")
            For Each Div In SelectedFrames
                ' Any non-empty name sets the attribute, while an empty string or Nothing removes
                ' it. The state image is refreshed for each frame so it shows the change.
                If value > "" Then
                    Div.setAttribute("barcode", value)
                Else
                    Div.removeAttribute("barcode")
                End If
                SetStateImage(Div)
            Next
            EndUndo()
        End Set
    End Property

    Private Property FrameBarcodeText As Boolean
        Get
            Return GetBool(ActiveFrame, "barcodetext")
        End Get
        Set(value As Boolean)
            BeginUndo("BarcodeText")
            For Each Div In SelectedFrames
                ' The attribute is present only when true, so GetBool's result for a missing
                ' attribute stands for false.
                If value Then
                    Div.setAttribute("barcodetext", value)
                Else
                    Div.removeAttribute("barcodetext")
                End If
                SetStateImage(Div)
            Next
            EndUndo()
        End Set
    End Property

    Private Sub EnableEdit()
        'Enable the toolbutton and disable the textbox in the status bar
        On Error Resume Next
        ' Enables every toolbar item and the layout split container; no item is left out.
        For Each Item As ToolStripItem In tStrip.Items
            Item.Enabled = True
        Next
        scLayout.Enabled = True
    End Sub

#End Region

End Class
