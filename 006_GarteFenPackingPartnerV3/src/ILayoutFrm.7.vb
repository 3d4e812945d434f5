' Runs the menu, toolbar and editing commands of a label layout designer whose page is an MSHTML
' document hosted in wbEdit and reached through MSDoc. Click handlers mostly set form properties
' such as FieldAlign, BorderWidth and BorderStyle, or call shared routines like SaveLayout,
' PreviewDesign, SetCurrentStyle and Paste. MSDoc.selection decides what a command acts on: a
' "Control" selection means whole frames, while a "Text" selection means characters inside a
' frame. Paste, MoveFields and SetCurrentStyle bracket their DOM changes with BeginUndo and
' EndUndo. Saving and printing both call SaveTableStyles before reading MSDoc's outerHTML, so
' invoice tables carry their current style rules.
Imports mshtml

Partial Public Class ILayoutFrm
    Inherits HForm

    Private Sub NewMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewMenu.Click
        'New file
        On Error Resume Next
        ' Shows an open dialog for .pt3 templates in the template folder rather than creating a
        ' blank page, and On Error Resume Next silently skips any failure.
        Using Dialog As New OpenFileDialog
            Dialog.FileName = "*.pt3"
            Dialog.InitialDirectory = FileMod.TemplateFolder
            Dialog.Filter = "Packing Partner V3 Layout Templates|*.pt3"
            Dialog.FilterIndex = 0
            ' Only an OK result loads the file, so cancelling leaves the current layout as it is.
            If NonModal.ShowCentre(Dialog) = System.Windows.Forms.DialogResult.OK Then
                LoadLayout(Dialog.FileName)
            End If
        End Using
    End Sub

    Private Sub PrintMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintMenu.Click
        'Print the current page
        PreviewDesign(False)
    End Sub

    Private Sub PreviewMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PreviewMenu.Click
        'Print preview the current page
        PreviewDesign(True)
    End Sub

    Private Sub SaveMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveMenu.Click
        'Save the layout
        SaveLayout(False, False)
    End Sub

    Private Sub SaveAsMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveAsMenu.Click
        'Save the layout
        SaveLayout(True, My.Computer.Keyboard.ShiftKeyDown)
    End Sub

    Private Sub mnUndo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnUndo.Click
        'Undo
        Undo()
    End Sub

    Private Sub mnUline_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnUline.Click
        'Underline
        FieldUline = Not mnUline.Image.Tag
    End Sub

    Private Sub msLeft_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msLeft.Click
        'Left align
        FieldAlign = FieldAlignEnum.Left
        ' Refreshes the toolbar so the alignment buttons show the new FieldAlign value.
        UpdateToolBar()
    End Sub

    Private Sub msRight_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msRight.Click
        'Right align
        FieldAlign = FieldAlignEnum.Right
        UpdateToolBar()
    End Sub

    Private Sub msJustify_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msJustify.Click
        'Justify text
        FieldAlign = FieldAlignEnum.Justify
        UpdateToolBar()
    End Sub

    Private Sub MoveDragBar(ByVal Pos As Point)
        'Move a drag bar
        Dim Table As IHTMLElement = ActiveFrame()
        ' The bar's id is read as the 1-based number of the column to its left, which is the
        ' column that nth-child selects below.
        Dim Pos1 As Integer = ToInt(DragBar.id)
        ' The widths come from the mouse X and the neighbouring bars. With the previous bar at
        ' 100, the next bar at 300, X = 180 and a table 800 wide, W1 = 80 gives 10% and W2 = 120
        ' gives 15%.
        Dim W1 As Integer = Pos.X - PrevSibling(DragBar, 1).offsetLeft
        Dim W2 As Integer = NextSibling(DragBar, 1).offsetLeft - Pos.X
        Dim TH1 As IHTMLElement = Table.Query(String.Format("th:nth-child({0})", Pos1))
        ' Widths are stored as percentages rounded to 3 places, so the two columns keep their
        ' share when the table is resized; columns other than these two are not touched.
        TH1.style.width = CStr(Math.Round(W1 / Table.offsetWidth * 100, 3)) & "%"
        TH1.NextSibling(1).style.width = CStr(Math.Round(W2 / Table.offsetWidth * 100, 3)) & "%"
        ' Every bar is repositioned, because the bars are placed from the th widths that were just
        ' changed.
        SetDragBars(Table)
    End Sub

    Private Sub MoveFields(ByVal x As Integer, ByVal y As Integer)
        'Move fields by the specified amounts
        On Error Resume Next

        ' A single undo step covers the whole group, so one Undo moves every selected frame back.
        BeginUndo("Move Field")

        For Each Elem As IHTMLElement In SelectedFrames
            ' Val reads the leading number of a style such as "20mm", so an x of 1 gives "21mm"; x
            ' and y are therefore taken as millimetres.
            Elem.style.left = CStr(Val(Elem.style.left) + x) & "mm"
            Elem.style.top = CStr(Val(Elem.style.top) + y) & "mm"
        Next
        ' Drag bars and the position display are refreshed after the move because both depend on
        ' the frame offsets.
        ShowDragBars()
        ShowFramePos()

        EndUndo()
    End Sub

#Region "Borders"

    Private Sub msBdr1px_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msBdr1px.Click
        'Hairline
        BorderWidth = BorderWidthEnum.Bdr1px
    End Sub

    Private Sub msBdrHalf_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msBdrHalf.Click
        'Half point
        BorderWidth = BorderWidthEnum.BdrHalf
    End Sub

    Private Sub msBdr1mm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msBdr1mm.Click
        BorderWidth = BorderWidthEnum.Bdr1mm
    End Sub

    Private Sub msBdr2mm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msBdr2mm.Click
        BorderWidth = BorderWidthEnum.Bdr2mm
    End Sub

    Private Sub msBdr3mm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msBdr3mm.Click
        BorderWidth = BorderWidthEnum.Bdr3mm
    End Sub

    Private Sub msBdr4mm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msBdr4mm.Click
        BorderWidth = BorderWidthEnum.Bdr4mm
    End Sub

    Private Sub msBdr5mm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msBdr5mm.Click
        BorderWidth = BorderWidthEnum.Bdr5mm
    End Sub

    Private Sub msBdrNone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnBdrNone.Click
        'No borders
        BorderStyle = BorderStyleEnum.BdrNone
    End Sub

    Private Sub msBdrAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnBdrAll.Click
        'All borders
        BorderStyle = BorderStyleEnum.BdrAll
    End Sub

    Private Sub msBdrLeft_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnBdrLeft.Click
        'Left border
        BorderStyle = If(BorderStyle = BorderStyleEnum.BdrAll, BorderStyleEnum.BdrNone, BorderStyle) Or BorderStyleEnum.BdrLeft
    End Sub

    Private Sub msBdrRight_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msBdrRight.Click
        'Right border
        BorderStyle = If(BorderStyle = BorderStyleEnum.BdrAll, BorderStyleEnum.BdrNone, BorderStyle) Or BorderStyleEnum.BdrRight
    End Sub

    Private Sub msBdrTop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msBdrTop.Click
        'Top border
        BorderStyle = If(BorderStyle = BorderStyleEnum.BdrAll, BorderStyleEnum.BdrNone, BorderStyle) Or BorderStyleEnum.BdrTop
    End Sub

    Private Sub msBdrBottom_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msBdrBottom.Click
        'Bottom border
        BorderStyle = If(BorderStyle = BorderStyleEnum.BdrAll, BorderStyleEnum.BdrNone, BorderStyle) Or BorderStyleEnum.BdrBottom
    End Sub

    Private Sub msBdrStyle_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles mnBdrStyle.DropDownOpening
        'Set the draw style menu
        On Error Resume Next
        With BorderStyle
            ' GetHashCode on an enum returns its underlying integer, and that integer is used here
            ' for the equality and bit tests.
            Select Case .GetHashCode
                ' None and All are shown as exclusive choices with every side unchecked; any other
                ' value checks each side whose bit is set.
                Case BorderStyleEnum.BdrNone, BorderStyleEnum.BdrAll
                    'All or None
                    mnBdrNone.Checked = .GetHashCode = BorderStyleEnum.BdrNone
                    mnBdrAll.Checked = .GetHashCode = BorderStyleEnum.BdrAll
                    mnBdrLeft.Checked = False
                    msBdrRight.Checked = False
                    msBdrTop.Checked = False
                    msBdrBottom.Checked = False
                Case Else
                    'Individual
                    mnBdrNone.Checked = False
                    mnBdrAll.Checked = False
                    mnBdrLeft.Checked = (.GetHashCode And BorderStyleEnum.BdrLeft) <> 0
                    msBdrRight.Checked = (.GetHashCode And BorderStyleEnum.BdrRight) <> 0
                    msBdrTop.Checked = (.GetHashCode And BorderStyleEnum.BdrTop) <> 0
                    msBdrBottom.Checked = (.GetHashCode And BorderStyleEnum.BdrBottom) <> 0
            End Select
        End With
    End Sub

    Private Sub msBdrWidth_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles mnBdrWidth.DropDownOpening
        'Set border width menu
        On Error Resume Next

        With BorderWidth
            ' Exactly one width item ends up checked when BorderWidth matches one of these seven
            ' values, and none is checked otherwise.
            msBdr1px.Checked = .GetHashCode = BorderWidthEnum.Bdr1px
            msBdrHalf.Checked = .GetHashCode = BorderWidthEnum.BdrHalf
            msBdr1mm.Checked = .GetHashCode = BorderWidthEnum.Bdr1mm
            msBdr2mm.Checked = .GetHashCode = BorderWidthEnum.Bdr2mm
            msBdr3mm.Checked = .GetHashCode = BorderWidthEnum.Bdr3mm
            msBdr4mm.Checked = .GetHashCode = BorderWidthEnum.Bdr4mm
            msBdr5mm.Checked = .GetHashCode = BorderWidthEnum.Bdr5mm
        End With
    End Sub

#End Region

    Private ReadOnly Property MSDoc() As HTMLDocument
        Get
            ' The browser control's DOM is cast to the mshtml HTMLDocument so that selection,
            ' execCommand and serialisation are available.
            Return wbEdit.Document.DomDocument
        End Get
    End Property

    Private Property PaperHeight() As Single
        Get
            ' Val takes the numeric part of the style, so "297mm" reads as 297.
            Return Val(Paper.style.height)
        End Get
        Set(ByVal value As Single)
            ' The setter always writes millimetres and rebuilds the tooltip from both dimensions,
            ' so it stays in step whichever dimension was changed.
            Paper.style.height = CStr(value) & "mm"
            Paper.title = "Page size: " & Paper.style.width & " x " & Paper.style.height
        End Set
    End Property

    Private Property PaperWidth() As Single
        Get
            Return Val(Paper.style.width)
        End Get
        Set(ByVal value As Single)
            Paper.style.width = CStr(value) & "mm"
            Paper.title = "Page size: " & Paper.style.width & " x " & Paper.style.height
        End Set
    End Property

    Private Property Rotate() As Integer
        Get
            On Error Resume Next
            ' Reads the number between "rotate(" and ")" in the frame's transform attribute. Any
            ' error is resumed past, so the getter returns 0 when there is no usable transform.
            Return Num(MidExc(GetFrameStyle.getAttribute("transform", 0), "rotate(", ")"))
        End Get
        Set(ByVal value As Integer)
            ' Goes through SetCurrentStyle, so rotation applies to the current selection and is
            ' undoable.
            SetCurrentStyle(FieldStyleEnum.Rotate, value)
        End Set
    End Property

    Private Sub Record_DropDownItemClicked(ByVal sender As Object, e As ToolStripItemClickedEventArgs) Handles mnRecord.DropDownItemClicked, cmRecord.DropDownItemClicked
        'Insert a record field
        SetText(e.ClickedItem.Text)
    End Sub

    Private Sub Other_DropDownItemClicked(ByVal sender As Object, e As ToolStripItemClickedEventArgs) Handles mnOther.DropDownItemClicked, cmOther.DropDownItemClicked
        ' The menu and context-menu versions share this handler and insert the clicked item's
        ' caption as field text.
        SetText(e.ClickedItem.Text)
    End Sub

    Private Sub Sender_DropDownItemClicked(ByVal sender As Object, e As ToolStripItemClickedEventArgs) Handles mnSender.DropDownItemClicked, cmSender.DropDownItemClicked
        SetText(e.ClickedItem.Text)
    End Sub

    Private Sub Redo()
        'Redo the last undo'd change
        On Error Resume Next
        ' Uses the MSHTML editor's own redo stack through execCommand.
        MSDoc.execCommand("Redo")
    End Sub

    Private Sub Paste()
        'Paste the data
        On Error Resume Next

        BeginUndo("Paste")

        ' A frame selection, or a caret outside every frame, pastes a whole frame or an image; a
        ' caret inside a frame pastes plain text.
        If MSDoc.selection.type = "Control" Or ActiveFrame() Is Nothing Then
            'Paste frame
            If Clipboard.ContainsData("PPV3 Layout") Then
                'Paste a frame
                dEdit.insertAdjacentHTML("beforeend", Clipboard.GetData("PPV3 Layout"))
                ' After the copied frame markup is appended to the end of dEdit, tab order and
                ' frame images are rebuilt before LastChild, the newly appended markup, is
                ' selected.
                SetTabOrder(False)
                SetFramesImage()
                SelectFrame(LastChild)
            ElseIf Clipboard.ContainsImage Then
                'Paste an image
                AddImage(Clipboard.GetImage)
            End If
        Else
            'Paste text
            SelectRng().text = Clipboard.GetText
        End If

        EndUndo()
    End Sub

    Private Sub PreviewDesign(ByVal Preview As Boolean)
        'Print or preview the current design
        On Error Resume Next

        ' Invoice table styles are written into their style elements first, so the outerHTML
        ' handed to the printer below contains them.
        SaveTableStyles()
        ' CheckChangePaper is called with True before printing and with False afterwards,
        ' bracketing the print.
        CheckChangePaper(True)

        Dim PrintLayout As New PrintLayoutCls
        ' An empty SaleID means no record is active. For example, a page with 3 elements named
        ' "repeat" passes 2 to DummyRecords.
        If RecordTab.ActiveRecord.SaleID = "" Then
            'No record selected - use sample records
            PrintLayout.Printer.Records = LayoutMod.DummyRecords(MSDoc.getElementsByName("repeat").length - 1)
        Else
            PrintLayout.Printer.Records = RecordMod.ToArray(RecordTab.ActiveRecord)
        End If
        PrintLayout.PreviewHtml = MSDoc.documentElement.outerHTML
        PrintLayout.Printer.Settings = Me.Settings
        ' The selected-only and reverse options are disabled for a design print.
        PrintLayout.Printer.chSelected.Enabled = False
        PrintLayout.Printer.chReverse.Enabled = False
        PrintLayout.Printer.Print(Preview, False)
        ' Settings are copied back so printer choices made in the print dialog stay with the
        ' layout.
        Me.Settings = PrintLayout.Printer.Settings
        PrintLayout.Printer.Dispose()

        CheckChangePaper(False)
    End Sub

    Private Sub mnSkipBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnSkipBack.Click, cmSkipBack.Click
        'Print both labels
        If Gbl.PrintExtras Then
            ' Only when PrintExtras is on: the skipback format follows the clicked item's Checked
            ' state, read late-bound from sender, and frame images are redrawn to show it.
            If CBool(sender.Checked) = True Then
                SetFramesFormat("skipback", True)
            Else
                SetFramesFormat("skipback", False)
            End If

            SetFramesImage()
        End If
    End Sub

    Private Sub msCentre_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msCentre.Click
        'Centre the selected text
        FieldAlign = FieldAlignEnum.Centre
        UpdateToolBar()
    End Sub

    Private Sub PerLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmPerLabel.Click, mnPerLabel.Click
        'Print a record on each label
        If Gbl.PrintExtras Then
            ' Applies the per-label format from the clicked item's Checked state, then redraws the
            ' frame images.
            SetFramesFormat("perlabel", sender.Checked)
            SetFramesImage()
        End If
    End Sub

    Private Sub PerLabel_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmPerLabel.CheckedChanged, mnPerLabel.CheckedChanged
        'Display the checked status
        sender.Image = Checked(My.Resources.perlabel, sender.checked)
    End Sub

    Private Sub mnWide_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnWide.Click
        'Show text in wide letters
        If Features.CheckFeature("Print Extras") Then FrameBarcodeName = "3 of 9 Wide"
    End Sub

    Private Sub SelectAll()
        'Select an entire edit box
        On Error Resume Next

        Dim Range As IHTMLControlRange = ControlRng()

        ' Each child element of Edit is added to one control range, so selecting it selects every
        ' frame at once.
        For Each Div As System.Windows.Forms.HtmlElement In Edit.Children
            Range.add(Div.DomElement)
        Next

        Range.select()
    End Sub

    Private Sub ReadImage(ByRef Images() As Image, ByVal Src As String, ByRef Index As Integer)
        'Read an image into the next place in the list
        If Src > "" Then
            Try
                ExtensionMod.Resize(Images, Index, False)
                ' Sources starting with "file" are URLs converted to a local path; any other
                ' source is treated as a name inside the temp folder.
                If Src.StartsWith("file") Then
                    ExtensionMod.Load(Images(Index), ExtensionMod.ToPath(Src))
                Else
                    ExtensionMod.Load(Images(Index), String.Format("{0}{1}", FileMod.TempFolder, Src))
                End If
            Catch ex As Exception
                WriteCatch(ex, "")
            End Try
            ' Index advances even when loading fails, so a failed image still takes up its slot.
            Index += 1
        End If
    End Sub

    Public Function SaveLayout(ByVal SaveAs As Boolean, Optional Template As Boolean = False) As Boolean
        'Save the layout file
        'Returns true if a file was written
        'SaveAs: if true, then saves always
        On Error Resume Next
        ' Z-order and table styles are fixed up before the document HTML is captured into the
        ' layout.
        UpdateZIndex(0)
        SaveTableStyles()
        Dim Res As Boolean
        Dim src As String
        Dim Layout As New LayoutMod.LayoutStruct
        With Layout
            ' Page orientation and size come from the printer settings; margins, label size,
            ' counts and gaps come straight from the text boxes.
            .Landscape = Settings.DefaultPageSettings.Landscape
            .PaperSize = Settings.DefaultPageSettings.PaperSize
            .MarginLeft = txMarginLeft.Text
            .MarginTop = txMarginTop.Text
            .LabelWidth = txLabelWidth.Text
            .LabelHeight = txLabelHeight.Text
            .CountAcross = txCountAcross.Text
            .CountDown = txCountDown.Text
            .GapAcross = txGapAcross.Text
            .GapDown = txGapDown.Text
            .Title = Body.GetAttribute("layoutTitle")
            .FileName = Body.GetAttribute("layoutFile")
            .Document = MSDoc.documentElement.outerHTML
            .Settings = Settings
            .Fields = ""
            .Images.Clear()

            'Store images
            Dim Index As Integer
            For Each Elem As IHTMLElement In Frames()
                ' Only IMG frames whose src starts with "file" are stored; other images are left
                ' to be rebuilt.
                If Elem.tagName = "IMG" AndAlso Elem.getAttribute("src").StartsWith("file") Then
                    'A "real" image not a copy of a template or barcode
                    ReadImage(.Images, Elem.getAttribute("src"), Index)
                ElseIf Elem.IsID("replace") Then
                    'Find any images used for inserts
                    For Each Field As String In Split(Elem.getAttribute("replace"), "~~")
                        src = MidExc(Field, "INSERT (", ")")
                        ReadImage(.Images, src, Index)
                    Next
                ElseIf Elem.IsID("cn22") Then
                    'Find the images used for the cn22 template
                    src = Elem.getAttribute("Image")
                    ReadImage(.Images, src, Index)
                ElseIf Elem.id Like "invoice*" Then
                    'Save any invoice table styling
                    SaveTableStyle(Elem.all(1))
                End If
            Next

            ' The dialog appears when the layout has no file yet or Save As was chosen.
            If .FileName = "" Or SaveAs Then
                'File doesn't already exist, so ask
                Using Dialog As New SaveFileDialog
                    Dialog.Filter = "Packing Partner V3 Layouts|*.pl3" &
                        "|Packing Partner V3 Layout Templates|*pt3"

                    If Template Then
                        'Saving a template
                        Dialog.FileName = "*.pt3"
                        ' FilterIndex 2 selects the template filter, the second entry in the
                        ' filter string.
                        Dialog.FilterIndex = 2
                        Dialog.InitialDirectory = FileMod.TemplateFolder
                    Else
                        Dialog.FileName = "*.pl3"
                        Dialog.FilterIndex = 0
                        Dialog.InitialDirectory = FileMod.LayoutFolder
                    End If

                    If NonModal.ShowCentre(Dialog) = DialogResult.OK Then
                        'Selected - save it
                        If FolderPart(Dialog.FileName, True) = FileMod.TemplateFolder Then
                            'A template may not contain any printer settings
                            .Settings = Nothing
                            WriteSerial(FileMod.TemplateFolder & FileTitle(Dialog.FileName) & ".pt3", Layout)
                            .Settings = Settings
                        Else
                            ' Outside the template folder the name is forced to end in .pl3 and
                            ' the title is taken from the chosen file name.
                            .FileName = If(Dialog.FileName Like "*.pl3",
                                Dialog.FileName, Dialog.FileName & ".pl3")
                            .Title = FileTitle(Dialog.FileName)
                            If FolderPart(.FileName, True) = FileMod.LayoutFolder Then
                                'Saving new template file in layout folder - so use it
                                SetLayoutName(Layout)
                            End If
                        End If
                    End If
                End Using
            End If

            ' If the dialog was cancelled, .FileName keeps its earlier value, so an already-named
            ' layout is still written and the result is True only when a name exists.
            If .FileName > "" Then
                'Unless the user cancelled - so save always
                WriteSerial(.FileName, Layout)
                ' The hash is taken from the body HTML as it was saved, whereas the stored
                ' document is the whole documentElement.
                LayoutMD5 = SecurityMod.MD5Uni(MSDoc.body.outerHTML)
                AddRecentList(.FileName)
                Res = True
            End If

            Return Res
        End With
    End Function

    Private Sub SaveRecentList()
        'Save the recent layouts list
        WriteText(RecentFile, RecentList.ToArray.JoinLines)
    End Sub

    Private Sub SetCurrentStyle(ByVal Selector As FieldStyleEnum, ByVal Value As Object)
        'Set the style of the selected text or all if no text selected
        On Error Resume Next

        BeginUndo("Set Style")

        Dim TxtRng As IHTMLTxtRange = SelectRng()
        If MSDoc.selection.type = "Control" Then
            'Frame selected
            For Each Elem As IHTMLElement In SelectedFrames
                ' Autofit frames store a requested font size as their "minfont" attribute instead
                ' of a style, and every style change is followed by AutoSizeFrame so the frame
                ' re-fits.
                If Elem.GetBool("autofit") Then
                    'Autofit frame - switch in a min font size value
                    If Selector = FieldStyleEnum.FontSize Then
                        Elem.setAttribute("minfont", Value)
                    Else
                        'But allow other styles
                        InsertStyle(Elem.style, Selector, Value)
                    End If
                    LayoutMod.AutoSizeFrame(Elem)
                Else
                    'Just set the style
                    InsertStyle(Elem.style, Selector, Value)
                End If
            Next
        ElseIf MSDoc.selection.type = "Text" Then
            'Text selected
            If TxtRng.parentElement.innerText <> TxtRng.text Then
                'If only part of a DisplayText is selected, then will set the
                'whole text, so add a span around it
                'text, which should prevent the text changing 12/01/09
                Dim strBookmark As String = TxtRng.getBookmark
                Dim Span As HTMLSpanElement = MSDoc.createElement("span")
                InsertStyle(Span.style, Selector, Value)
                Span.innerText = TxtRng.text

                'Paste the new span into place
                TxtRng.pasteHTML(Span.outerHTML)

                ' Moving is True only for the reselect and is cleared straight after.
                Moving = True   'Used to prevent current element changing
                TxtRng.moveToBookmark(strBookmark)
                TxtRng.select()
                Moving = False
            Else
                'Set the whole text, no need to add a span
                InsertStyle(TxtRng.parentElement.style, Selector, Value)
            End If
        Else
            'Something else selected
            InsertStyle(TxtRng.parentElement.style, Selector, Value)
        End If

        EndUndo()
    End Sub

    Private ReadOnly Property SelectedFrames() As IHTMLElement()
        Get
            'Return all selected frames

            Dim Frames(0) As IHTMLElement

            ' A frame selection fills the array from Range, sized to its length. Otherwise the
            ' single element is ActiveFrame(), which may be Nothing.
            If MSDoc.selection.type = "Control" Then
                'Multiple frames selected
                ReDim Frames(Range.length - 1)
                For Index As Integer = 0 To Range.length - 1
                    Frames(Index) = Range.item(Index)
                Next
            Else
                'Single frame selected
                Frames(0) = ActiveFrame()
            End If

            Return Frames
        End Get
    End Property

    Private Sub SelectFrame(ByVal Frame As IHTMLElement)
        'Select the specified frame
        On Error Resume Next

        'If the frame is offscreen then scroll to it
        Dim ScrollTop As Integer = Body.ScrollTop
        ' The visible band runs from ScrollTop to ScrollTop plus the client height. With ScrollTop
        ' 500 and a height of 400, a frame at 100 that is 50 high ends at 150, which is above 500,
        ' so the page scrolls to 100.
        Dim ScrollBottom As Integer = Body.ClientRectangle.Height +
            Body.ScrollTop
        If Frame.offsetTop + Frame.offsetHeight < ScrollTop Or Frame.offsetTop > ScrollBottom Then
            CObj(MSDoc.body).scrollTop = Frame.offsetTop
        End If

        ' A fresh control range holding only this frame replaces any earlier selection.
        With ControlRng()
            .add(Frame)
            .select()
        End With
    End Sub

    ''' <summary>
    ''' DirectCast needs Elem to support IHTMLBodyElement, as the document body does.
    ''' </summary>
    Private Function TxtRange(ByVal Elem As IHTMLElement) As IHTMLTxtRange
        ' A text range over the element's text, which the caller can move to each child in turn.
        Return DirectCast(Elem, IHTMLBodyElement).createTextRange()
    End Function

    Private Function SelectRng() As IHTMLTxtRange
        'Return the selected text range
        Return MSDoc.selection.createRange()
    End Function

    Private Sub SetDragBar(ByVal index As Integer, ByVal Left As Integer, ByVal Top As Integer, ByVal Height As Integer)
        'Position a drag bar for a frame
        If Height = 1 Then
            'Thin - for the last one
            DragDiv.children(index).RuntimeStyle.CSSText = String.Format("position:absolute;left:{0}px;width:1px", Left)
        Else
            ' Interior bars are 3px wide with a high z-index and a col-resize cursor. Backslashes
            ' in the cache path are doubled so the CSS url string keeps them.
            DragDiv.children(index).RuntimeStyle.CSSText = String.Format("z-index:2000;cursor:col-resize;" &
                "position:absolute;left:{0}px;top:{1}px;width:3px;height:{2}px;background:url('{3}checker.gif')",
                Left, Top, Height, FileMod.CacheFolder.Replace("\", "\\"))
        End If
    End Sub

    Private Sub SetDragBars(ByVal Elm As IHTMLElement)
        'Position drag bars for the table frame
        On Error Resume Next
        ' The bars are placed relative to the Label's pixel position plus the table's offset.
        Dim Top As Integer = Label.style.pixelTop + Elm.offsetTop + 11
        Dim Left As Integer = Label.style.pixelLeft + Elm.offsetLeft + 12
        Dim Index As Integer

        For Each TH As IHTMLElement In Elm.QueryAll("th")
            ' The integer Index converts to False only at 0, so the first bar is thin.
            If Index Then
                SetDragBar(Index, Left, Top, Elm.offsetHeight)
            Else
                SetDragBar(Index, Left, Top, 1)
            End If
            Left += TH.offsetWidth
            Index += 1
        Next
        ' N columns give N+1 bars. With widths 100, 150 and 200, bars sit at 0 (thin), 100, 250
        ' and 450 (thin) from the start, so only the interior bars are full height.
        SetDragBar(Index, Left, Top, 1)
    End Sub

#Region "Styles"

    Private Sub SaveTableStyles()
        'Replace the style colletion in each table
        For Each Tbl As Object In Frames()
            ' Tbl is late-bound, so id and all are resolved at run time; only frames whose id
            ' starts with "invoice" are treated as tables.
            If Tbl.id Like "invoice*" Then SaveTableStyle(Tbl.all(1))
        Next
    End Sub

    Private Sub SaveTableStyle(ByVal Elem As IHTMLStyleElement)
        'Replace the style colletion in a table to avoid bug
        CObj(Elem).innerHtml = Elem.styleSheet.cssText.Replace(vbCrLf, "").Replace(vbTab, "")
    End Sub

#End Region

End Class
