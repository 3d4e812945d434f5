' Holds the layout editor's format, border, zoom, size, append and mouse/keyboard handlers, all
' working on frames (div and img elements) inside an MSHTML editing document. Menu DropDownOpening
' handlers read attributes and style of ActiveFrame to set check and enabled states. Edits loop
' over SelectedFrames between BeginUndo and EndUndo, so each command undoes as one step. Positions
' and sizes live in style as millimetre strings, and images carry an "aspect" attribute that
' AutoHeight and AutoWidth use to keep proportions. Body mouse handlers share DragBar,
' OldWidth/OldHeight and a "selecting" flag on the window across MouseDown, MouseMove and MouseUp.
Imports GarteFen.Win.Forms
Imports GarteFen.Win.Mso
Imports Extensions
Imports mshtml
Imports System.Drawing.Imaging
Imports System.Printing
Imports SHDocVw

Partial Public Class LayoutFrm
    Inherits TabForm

#Region "Format Menu"

    ' ***********************************************************************************
    Private Sub cmFormat_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmFormat.DropDownOpening
        ' Barcode holds the TextOnlySelected result, so auto-fit, word wrap and must-print are
        ' enabled only when a frame is active and only text frames are selected.
        Dim Active As Boolean = IsFrameActive()
        Dim Barcode As Boolean = TextOnlySelected()
        cmAlign.Enabled = IsMultiSelected()
        cmAutoFit.Enabled = (Active And Barcode)
        cmWordWrap.Enabled = (Active And Barcode)
        cmMustPrint.Enabled = (Active And Barcode)
        cmPerLabel.Enabled = Active
        cmAfterFirst.Enabled = Active
        '
        cmAutoFit.Checked = FrameAutoFit
        ' Word wrap shows as checked for any non-zero FieldWrap value, not just 1.
        cmWordWrap.Checked = Not FieldWrap = 0
        cmPerLabel.Checked = GetBool(ActiveFrame, "perlabel")
        cmMustExist.Checked = GetBool(ActiveFrame, "mustexist")
        cmMustPrint.Checked = GetBool(ActiveFrame, "mustprint")
        cmOnlyFirst.Checked = GetBool(ActiveFrame, "onlyfirst")
        cmAfterFirst.Checked = GetBool(ActiveFrame, "afterfirst")
        cmAfterLast.Checked = GetBool(ActiveFrame, "afterlast")
    End Sub

    ''' <summary>
    ''' Uses the active frame as the reference box; Val reads the leading number of a style like
    ''' "12.5mm" as 12.5 and ignores the unit, so all frames are assumed to be sized in mm. Example
    ''' for "Centre" with L=10, W=40 and a frame 20 wide: 10 + (40 - 20) / 2 = 20mm.
    ''' </summary>
    Private Sub AlignFrames(ByVal Alignment As String)
        Dim Frm As IHTMLStyle = ActiveFrame.style
        Dim L As Double = Val(Frm.left)
        Dim T As Double = Val(Frm.top)
        Dim W As Double = Val(Frm.width)
        Dim H As Double = Val(Frm.height)
        '
        BeginUndo(String.Format("Align {0}", Alignment))
        For Each el In SelectedFrames
            Select Case Alignment
                Case "Left" : el.style.left = String.Format("{0}mm", L)
                Case "Centre" : el.style.left = String.Format("{0}mm", L + (W - Val(el.style.width)) / 2)
                Case "Right" : el.style.left = String.Format("{0}mm", L + W - Val(el.style.width))
                Case "Top" : el.style.top = String.Format("{0}mm", T)
                Case "Middle" : el.style.top = String.Format("{0}mm", T + (H - Val(el.style.height)) / 2)
                Case "Bottom" : el.style.top = String.Format("{0}mm", T + H - Val(el.style.height))
            End Select
        Next
        EndUndo()
    End Sub

    ' ***********************************************************************************

    Private Function AllFrames() As IHTMLElement()
        ' Every div and img under the editing root counts as a frame.
        Return QueryAll(dEdit, "div,img")
    End Function

    ''' <summary>
    ''' Only images are resized; height = width / aspect, rounded to two places. Example: width
    ''' 30mm, aspect 1.5 gives 20mm.
    ''' </summary>
    Public Sub AutoHeight(ByVal Image As IHTMLElement)
        If Image.tagName = "IMG" Then
            Dim Aspect As Single = CSng(Image.getAttribute("aspect", 0))
            Dim Width As Single = CSng(Val(Image.style.width))
            Image.style.height = CStr(Math.Round(Width / Aspect, 2)) & "mm"
        End If
    End Sub

    ''' <summary>
    ''' Inverse of AutoHeight: width = height * aspect. Example: height 20mm, aspect 1.5 gives 30mm.
    ''' </summary>
    Public Sub AutoWidth(ByVal Image As IHTMLElement)
        If Image.tagName = "IMG" Then
            Dim Aspect As Single = CSng(Image.getAttribute("aspect", 0))
            Dim Height As Single = CSng(Val(Image.style.height))
            Image.style.width = CStr(Math.Round(Height * Aspect, 2)) & "mm"
        End If
    End Sub

#End Region
#Region "Append Functions"

    ''' <summary>
    ''' All three append commands pass the clicked menu item to SetAfterPage, which works out the
    ''' choice from that item.
    ''' </summary>
    Private Sub AppendEven_Click(sender As Object, e As System.EventArgs) Handles mnAppendEven.Click, cmAppendEven.Click
        SetAfterPage(CType(sender, ToolStripMenuItem))
    End Sub
    Private Sub AppendEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnAppendEnd.Click, cmAppendEnd.Click
        SetAfterPage(CType(sender, ToolStripMenuItem))
    End Sub

    Private Sub AppendOdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnAppendOdd.Click, cmAppendOdd.Click
        SetAfterPage(CType(sender, ToolStripMenuItem))
    End Sub

    ''' <summary>
    ''' The append choices only reflect the "afterpage" value (end, even or odd) when the frame is
    ''' set to print after the last page; otherwise all three are cleared.
    ''' </summary>
    Private Sub cmAppend_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmAppend.DropDownOpening
        If GetBool(ActiveFrame, "afterlast") Then
            cmAppendEnd.Checked = GetStr(ActiveFrame, "afterpage") = "end"
            cmAppendEven.Checked = GetStr(ActiveFrame, "afterpage") = "even"
            cmAppendOdd.Checked = GetStr(ActiveFrame, "afterpage") = "odd"
        Else
            cmAppendEnd.Checked = False
            cmAppendEven.Checked = False
            cmAppendOdd.Checked = False
        End If
    End Sub

    ' ***********************************************************************************

#End Region
#Region "Carriers"

    ''' <summary>
    ''' The carrier item's own caption is the text put into the frame.
    ''' </summary>
    Private Sub Carrier_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnCarrier.DropDownItemClicked, cmCarrier.DropDownItemClicked
        SetText(e.ClickedItem.Text)
    End Sub

    ''' <summary>
    ''' Repairs table markup in the active frame before returning its outer HTML: for each of td,
    ''' th, tr, thead and tbody, any element whose outer HTML does not end with its closing tag gets
    ''' one appended.
    ''' </summary>
    Private Function CleanHtml() As String
        Dim Ends() As String = "td th tr thead tbody".Split
        Dim I As Integer
        ' If it is missing an ending, go through all table elements,
        ' and if the html ends with <td></td> or <tr></tr>, then add
        For I = 0 To Ends.Length - 1
            Dim TagName As String = Ends(I)
            ' Called late-bound through Object so GetElementsByTagname can run on the frame
            ' element.
            Dim tRows = CObj(ActiveFrame).GetElementsByTagname(TagName)
            For Each Row As IHTMLElement In tRows
                Dim Ending As String = "</" & TagName & ">"
                If Not Row.outerHTML.ToLower.EndsWith(Ending) Then
                    ' The ending is written through the document's all collection at the row's
                    ' sourceIndex rather than through the Row reference.
                    MSDoc.all(Row.sourceIndex).outerHtml &= Ending
                End If
            Next
        Next
        Return ActiveFrame.outerHTML.TrimCR
    End Function

#End Region
#Region "Barcode Types Menu"

    ''' <summary>
    ''' Exactly one barcode item ends up checked when the name matches a known one; an empty name
    ''' checks "None".
    ''' </summary>
    Private Sub btBarcode_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBarcode.DropDownOpening
        Dim BarcodeName As String = FrameBarcodeName
        '
        mnBarcodeNone.Checked = BarcodeName = ""
        mnCode128.Checked = BarcodeName = "code128"
        mnCode39.Checked = BarcodeName = "code39"
        mnCodeQR.Checked = BarcodeName = "codeQR"
        mnNarrow.Checked = BarcodeName = "3 of 9 Narrow"
        mnWide.Checked = BarcodeName = "3 of 9 Wide"
        '
        mnShowText.Checked = FrameBarcodeText
    End Sub

#End Region
#Region "Border Settings"

    ''' <summary>
    ''' Values 0 and 1 are whole-border states shown on the None/All items; anything larger is a mix
    ''' of side flags. Example: 10 = BdrLeft (2) + BdrTop (8), so Left and Top are checked.
    ''' </summary>
    Private Sub btBorder_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBorder.DropDownOpening
        Dim HasBorder As BorderStyleEnum = BorderStyle
        If HasBorder <= BorderStyleEnum.BdrAll Then
            mnBdrNone.Checked = HasBorder = BorderStyleEnum.BdrNone
            mnBdrAll.Checked = HasBorder = BorderStyleEnum.BdrAll
            mnBdrLeft.Checked = False
            msBdrRight.Checked = False
            msBdrTop.Checked = False
            msBdrBottom.Checked = False
        Else
            mnBdrNone.Checked = False
            mnBdrAll.Checked = False
            mnBdrLeft.Checked = (HasBorder And BorderStyleEnum.BdrLeft) <> 0
            msBdrRight.Checked = (HasBorder And BorderStyleEnum.BdrRight) <> 0
            msBdrTop.Checked = (HasBorder And BorderStyleEnum.BdrTop) <> 0
            msBdrBottom.Checked = (HasBorder And BorderStyleEnum.BdrBottom) <> 0
        End If
        ' Width items are exclusive, so only the one matching BorderWidth is checked.
        Dim HasWidth As BorderWidthEnum = BorderWidth
        msBdr1px.Checked = HasWidth = BorderWidthEnum.Bdr1px
        msBdrHalf.Checked = HasWidth = BorderWidthEnum.BdrHalf
        msBdr1mm.Checked = HasWidth = BorderWidthEnum.Bdr1mm
        msBdr2mm.Checked = HasWidth = BorderWidthEnum.Bdr2mm
        msBdr3mm.Checked = HasWidth = BorderWidthEnum.Bdr3mm
        msBdr4mm.Checked = HasWidth = BorderWidthEnum.Bdr4mm
        msBdr5mm.Checked = HasWidth = BorderWidthEnum.Bdr5mm
    End Sub

    ''' <summary>
    ''' Getting reads the active frame's colour; setting writes the same colour to every selected
    ''' frame in one undo unit.
    ''' </summary>
    Private Property BorderColour() As Color
        Get
            Return ActiveStyle.borderColor.FromHtml
        End Get
        Set(ByVal value As Color)
            BeginUndo("Border Style")
            For Each el In SelectedFrames
                FieldStyle(el).borderColor = value.ToHtml
            Next
            EndUndo()
        End Set
    End Property


    ''' <summary>
    ''' Plain sequential values 0 to 6 used as a choice, not as flags.
    ''' </summary>
    Private Enum BorderWidthEnum As Integer
        Bdr1px
        BdrHalf
        Bdr1mm
        Bdr2mm
        Bdr3mm
        Bdr4mm
        Bdr5mm
    End Enum

    ''' <summary>
    ''' Side values are powers of two so sides can be summed and tested with And; BdrAll is a
    ''' separate bit that stands for all four sides.
    ''' </summary>
    Private Enum BorderStyleEnum As Integer
        BdrNone = 0
        BdrAll = 1
        BdrLeft = 2
        BdrRight = 4
        BdrTop = 8
        BdrBottom = 16
    End Enum
    '
    Private Property BorderStyle() As BorderStyleEnum
        Get
            ' Border starts at BdrNone (0); a solid shorthand style gives BdrAll, otherwise each
            ' solid side adds its flag, so none solid returns 0.
            Dim Style As IHTMLStyle = ActiveStyle()
            Dim Border As BorderStyleEnum
            If Style.borderStyle = "solid" Then
                Border = BorderStyleEnum.BdrAll
            Else
                If Style.borderLeftStyle = "solid" Then Border += BorderStyleEnum.BdrLeft
                If Style.borderRightStyle = "solid" Then Border += BorderStyleEnum.BdrRight
                If Style.borderTopStyle = "solid" Then Border += BorderStyleEnum.BdrTop
                If Style.borderBottomStyle = "solid" Then Border += BorderStyleEnum.BdrBottom
            End If
            Return Border
        End Get
        Set(ByVal value As BorderStyleEnum)
            ' Applies the same border choice to every selected frame as one undo step.
            BeginUndo("Border Style")
            For Each el In SelectedFrames
                Dim Style As IHTMLStyle = FieldStyle(el)
                ' If the BdrAll bit is set, the side bits are ignored.
                If (value And BorderStyleEnum.BdrAll) <> 0 Then
                    Style.borderStyle = "solid"
                Else
                    ' Setting the shorthand to "none" clears all four sides first, so only the
                    ' requested sides end up solid.
                    Style.borderStyle = "none"
                    If (value And BorderStyleEnum.BdrLeft) <> 0 Then Style.borderLeftStyle = "solid"
                    If (value And BorderStyleEnum.BdrRight) <> 0 Then Style.borderRightStyle = "solid"
                    If (value And BorderStyleEnum.BdrTop) <> 0 Then Style.borderTopStyle = "solid"
                    If (value And BorderStyleEnum.BdrBottom) <> 0 Then Style.borderBottomStyle = "solid"
                End If
            Next
            EndUndo()
        End Set
    End Property

    ''' <summary>
    ''' Maps the CSS width text back to the enum; both "0.5mm" and ".5mm" count as half. An
    ''' unmatched value leaves the Get without a Return, which yields 0, the Bdr1px value.
    ''' </summary>
    Private Property BorderWidth() As BorderWidthEnum
        Get
            Select Case ActiveStyle().borderWidth
                Case "1px" : Return BorderWidthEnum.Bdr1px
                Case "0.5mm", ".5mm" : Return BorderWidthEnum.BdrHalf
                Case "1mm" : Return BorderWidthEnum.Bdr1mm
                Case "2mm" : Return BorderWidthEnum.Bdr2mm
                Case "3mm" : Return BorderWidthEnum.Bdr3mm
                Case "4mm" : Return BorderWidthEnum.Bdr4mm
                Case "5mm" : Return BorderWidthEnum.Bdr5mm
            End Select
        End Get
        Set(ByVal value As BorderWidthEnum)
            BeginUndo("Border Width")
            For Each el In SelectedFrames
                Dim Style As IHTMLStyle = FieldStyle(el)
                Select Case value
                    Case BorderWidthEnum.Bdr1px : Style.borderWidth = "1px"
                    ' Writes the ".5mm" spelling, which the getter also accepts.
                    Case BorderWidthEnum.BdrHalf : Style.borderWidth = ".5mm"
                    Case BorderWidthEnum.Bdr1mm : Style.borderWidth = "1mm"
                    Case BorderWidthEnum.Bdr2mm : Style.borderWidth = "2mm"
                    Case BorderWidthEnum.Bdr3mm : Style.borderWidth = "3mm"
                    Case BorderWidthEnum.Bdr4mm : Style.borderWidth = "4mm"
                    Case BorderWidthEnum.Bdr5mm : Style.borderWidth = "5mm"
                End Select
            Next
            EndUndo()
        End Set
    End Property


    ' ***********************************************************************************

#End Region
#Region "Zoom Factor"

    ''' <summary>
    ''' "Fit" scales the paper to the browser control less an 18 pixel margin, using the smaller
    ''' ratio as a percentage. Example: control 818x618 and paper 800x400 give 1.0 and 1.5, so zoom
    ''' is 100.
    ''' </summary>
    Private Sub btZoom_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles btZoom.DropDownItemClicked
        If e.ClickedItem.Name.EndsWith("Fit") Then
            Dim scaleX As Double = (wbEdit.Width - 18) / Paper.offsetWidth
            Dim scaleY As Double = (wbEdit.Height - 18) / Paper.offsetHeight
            setZoom(CInt(Math.Min(scaleX, scaleY) * 100))
        Else
            ' Other items carry the zoom percentage in their name, read by Nval.
            setZoom(Convert.ToInt32(Nval(e.ClickedItem.Name)))
        End If
    End Sub

#End Region

#Region "Size and Position Toolbar"

    Private Sub btLeft_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLeft.TextChanged
        ' Called on focus change, need to return if not correct control
        If Not btLeft.Focused Then Return
        '
        SetCurrentStyle(FieldStyleEnum.Left, String.Format("{0}mm", btLeft.Text))
        ' Drag bars are redrawn to match the new position.
        ShowDragBars()
    End Sub

    Private Sub btTop_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTop.TextChanged
        ' Called on focus change, need to return if not correct control
        If Not btTop.Focused Then Return
        '
        SetCurrentStyle(FieldStyleEnum.Top, String.Format("{0}mm", btTop.Text))
        ShowDragBars()
    End Sub

    Private Sub btWidth_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btWidth.TextChanged
        ' Called on focus change, need to return if not correct control
        If Not btWidth.Focused Then Return
        '
        SetCurrentStyle(FieldStyleEnum.Width, String.Format("{0}mm", btWidth.Text))
        '
        For Each el In SelectedFrames
            AutoHeight(el)
        Next
        ' Setting btHeight.Text fires its TextChanged, but btHeight is not focused so that handler
        ' returns early and the update does not loop back.
        btHeight.Text = CStr(Val(ActiveFrame.style.height))
        '
        ShowDragBars()
    End Sub

    Private Sub btHeight_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btHeight.TextChanged
        ' Called on focus change, need to return if not correct control
        If Not btHeight.Focused Then Return
        '
        SetCurrentStyle(FieldStyleEnum.Height, String.Format("{0}mm", btHeight.Text))
        '
        For Each el In SelectedFrames
            AutoWidth(el)
        Next
        ' Same as the width box: btWidth is not focused, so its handler ignores this change.
        btWidth.Text = CStr(Val(ActiveFrame.style.width))
        '
        ShowDragBars()
    End Sub

#End Region
#Region "Checkbox settings"

    ' ************************************************************************************

    Private Sub chShowMain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChShowMain.Click
        ' Each page-view checkbox just rebuilds the page view with the new filter.
        ShowPageView()
    End Sub

    Private Sub chShowOnlyFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChShowOnlyFirst.Click
        ShowPageView()
    End Sub

    Private Sub chShowAfterFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChShowAfterFirst.Click
        ShowPageView()
    End Sub

    Private Sub chShowAfterLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChShowAfterLast.Click
        ShowPageView()
    End Sub

    ''' <summary>
    ''' sender is read late-bound. Turning "afterfirst" on clears "onlyfirst" and "afterlast" so a
    ''' frame has one placement; turning it off also clears "mustprint".
    ''' </summary>
    Private Sub AfterFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnAfterFirst.Click, cmAfterFirst.Click
        If sender.Checked Then
            SetFramesFormat("onlyfirst", False)
            SetFramesFormat("afterlast", False)
            SetFramesFormat("afterfirst", True)
        Else
            SetFramesFormat("afterfirst", False)
            SetFramesFormat("mustprint", False)
        End If
        ShowPageView()
    End Sub

    ''' <summary>
    ''' Same rule as AfterFirst: "afterlast" excludes the other two placements, and turning it off
    ''' also clears "mustexist".
    ''' </summary>
    Private Sub AfterLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmAfterLast.Click, mnAfterLast.Click
        If sender.Checked Then
            SetFramesFormat("onlyfirst", False)
            SetFramesFormat("afterfirst", False)
            SetFramesFormat("afterlast", True)
        Else
            SetFramesFormat("afterlast", False)
            SetFramesFormat("mustexist", False)
        End If
        ShowPageView()
    End Sub

    Private Sub AutoFit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnAutoFit.Click, cmAutoFit.Click
        ' The item's check state becomes the auto-fit setting for the frames.
        FrameAutoFit = sender.checked
    End Sub

    ''' <summary>
    ''' The new replaceable div, with the dialog's rules in its "replace" attribute, is added at the
    ''' end of the editing root before the current frame is deleted; the whole swap sits in one undo
    ''' unit.
    ''' </summary>
    Private Sub cmReplace_Click(sender As Object, e As EventArgs) Handles cmReplace.Click
        Using Dlg As New ReplaceDlg
            If Dlg.ShowDialog = DialogResult.OK Then
                BeginUndo("Replace Replaceable Frame")
                '
                Dim Text = "<div id=replace replace=""" & Dlg.Rules & """ style='position:absolute;overflow:hidden'>"
                '
                dEdit.insertAdjacentHTML("beforeend", Text & "{Replace}</div>")
                CopyFrameBounds()
                Delete(False)
                ' The new div was appended last, so LastChild is used to select it.
                SelectFrame(LastChild)
                EndUndo()
            End If
        End Using
    End Sub

    Private Sub cmReplaceImage_Click(sender As Object, e As EventArgs) Handles cmReplaceImage.Click
        Dim Img As Image = Nothing
        ' LoadImage fills Img by reference; the source is only replaced when it reports success.
        If LoadImage(Img) Then ReplaceImageSrc(Img)
    End Sub

#End Region
#Region "PageMenu"

    ''' <summary>
    ''' Builds "&lt;paper name&gt; Landscape" or "&lt;paper name&gt; Portrait" to match the page
    ''' size combo entries exactly.
    ''' </summary>
    Private Sub ChangePaperSize()
        Dim PaperName As String = Settings.DefaultPageSettings.PaperSize.PaperName
        If Settings.DefaultPageSettings.Landscape Then
            PaperName &= " Landscape"
        Else
            PaperName &= " Portrait"
        End If
        CbPageSize.SelectItemExact(PaperName)
    End Sub


    ''' <summary>
    ''' Printer and paper names captured by the last CheckChangePaper(True) call.
    ''' </summary>
    Private StoredPrinterName, StoredPaperName As String
    ''' <summary>
    ''' Call with True to snapshot the printer, later with False to react. Only the printer name is
    ''' compared; the paper list and layout name are rebuilt on a change, and the current paper is
    ''' always reselected.
    ''' </summary>
    Public Sub CheckChangePaper(ByVal Store As Boolean)
        ' Check whether the printer has changed since last store
        If Store Then
            StoredPrinterName = Settings.PrinterName
            StoredPaperName = Settings.DefaultPageSettings.PaperSize.PaperName
        Else
            ' If the printer has changed, recreate the papersizes combo
            If StoredPrinterName <> Settings.PrinterName Then
                ListPaperSizes()
                ShowLayoutName()
            End If
            ' Select the active paper size in the list
            ChangePaperSize()
        End If
    End Sub

#End Region
#Region "Contextmenus"

    ' *************************************************

    Private Sub cmTable_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmTable.DropDownOpening
        ' One helper enables the table items for both the context menu and the toolbar menu.
        EnableTableMenus(cmInsColumn, cmRemColumn, cmShowRows)
    End Sub

    Private Sub btTable_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTable.DropDownOpening
        EnableTableMenus(mnInsColumn, mnRemColumn, mnShowRows)
    End Sub

    Private Sub cmRotate_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmRotate.DropDownOpening
        ' Shows the current rotation before the rotate menu opens.
        txRotateCM.Text = CStr(Rotate)
    End Sub

    Private Sub cmToBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmToBack.Click
        ' -1 moves the selection back and 1 moves it forward in z-order.
        UpdateZIndex(-1)
    End Sub

    Private Sub cmToFront_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmToFront.Click
        UpdateZIndex(1)
    End Sub

    Private Sub cmUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmUndo.Click
        Undo()
    End Sub

#End Region
#Region "Resizing Columns"

    ''' <summary>
    ''' A press on a drag bar starts a column-resize undo unit, closed in Body_MouseUp. Otherwise
    ''' the active frame's size is saved for MouseUp to see which side changed, and a rubber-band
    ''' selection starts when allowed, flagged by a late-bound "selecting" property on the window.
    ''' </summary>
    Private Sub Body_MouseDown(sender As Object, e As HtmlElementEventArgs) Handles Body.MouseDown
        If IsDragBar() Then
            DragBar = MSDoc.parentWindow.event.srcElement
            BeginUndo("Resize Column")
        Else
            HideDragBars()
            If ActiveFrame IsNot Nothing Then
                OldHeight = ActiveFrame.offsetHeight
                OldWidth = ActiveFrame.offsetWidth
            End If
            If CanStartSelect() Then
                SelectStart = e.ClientMousePosition
                CObj(MSDoc.parentWindow).selecting = True
            End If
        End If
    End Sub

    Private Sub Body_MouseMove(sender As Object, e As HtmlElementEventArgs) Handles Body.MouseMove
        ' Only acts while the left button is held: column drag first, then rubber band, then live
        ' metrics for a selected control.
        If e.MouseButtonsPressed = MouseButtons.Left Then
            If DragBar IsNot Nothing Then
                MoveDragBar(e.ClientMousePosition)
            ElseIf CObj(MSDoc.parentWindow).selecting Then
                ShowSelectDiv(e.ClientMousePosition)
            ElseIf MSDoc.selection.type = "Control" Then
                ShowFrameMetrics()
            End If
        End If
    End Sub

    Private Sub Body_MouseUp(sender As Object, e As HtmlElementEventArgs) Handles Body.MouseUp
        If DragBar IsNot Nothing Then
            DragBar = Nothing
            EndUndo()
        Else
            If ActiveFrame IsNot Nothing Then
                Dim KeepSize As Boolean = Not MSDoc.parentWindow.event.ctrlKey
                ' IsHeight is true when the width changed more than the height, so the height is
                ' then fitted to the new width. Example: 100x50 to 120x52 gives 2 < 20, so
                ' AutoHeight runs. Holding Ctrl turns off keeping the aspect.
                Dim IsHeight As Boolean = Math.Abs(OldHeight - ActiveFrame.offsetHeight) < Math.Abs(OldWidth - ActiveFrame.offsetWidth)
                If e.MouseButtonsPressed = MouseButtons.Left Then
                    For Each Fr In SelectedFrames
                        ' Auto-fit frames take precedence over aspect keeping.
                        If GetBool(Fr, "autofit") Then
                            AutoSizeFrame(Fr)
                        ElseIf Fr.tagName = "IMG" And KeepSize Then
                            If IsHeight Then
                                AutoHeight(Fr)
                            Else
                                AutoWidth(Fr)
                            End If
                        End If
                    Next
                End If
                ShowDragBars()
                ShowFrameMetrics()
            End If
            ' See what we have selected, and end any selecting. This can occur if we shift-click to deselect a frame
            HideSelectDiv()
            ' Toolbar buttons are refreshed after every mouse-up that is not a column drag.
            EnableToolBarButtons()
        End If
    End Sub

    ''' <summary>
    ''' A rubber-band selection only starts when nothing is selected and the caret range is not
    ''' inside a frame.
    ''' </summary>
    Private Function CanStartSelect() As Boolean
        If MSDoc.selection.type = "None" Then
            Return Not IsRangeInFrame()
        Else
            Return False
        End If
    End Function

#End Region

#Region "Body Control"

    ''' <summary>
    ''' With a control selection, arrow keys move the selected frames one step, or resize them with
    ''' Shift; Tab moves to the next frame, Shift+Tab to the previous. Setting ReturnValue False
    ''' stops the browser's own handling.
    ''' </summary>
    Private Sub Body_KeyDown(sender As Object, e As HtmlElementEventArgs) Handles Body.KeyDown
        If MSDoc.selection.type = "Control" Then
            Select Case e.KeyPressedCode
                Case Keys.Left
                    If e.ShiftKeyPressed Then SizeFields(-1, 0) Else MoveFields(-1, 0)
                    e.ReturnValue = False
                Case Keys.Right
                    If e.ShiftKeyPressed Then SizeFields(1, 0) Else MoveFields(1, 0)
                    e.ReturnValue = False
                Case Keys.Up
                    If e.ShiftKeyPressed Then SizeFields(0, -1) Else MoveFields(0, -1)
                    e.ReturnValue = False
                Case Keys.Down
                    If e.ShiftKeyPressed Then SizeFields(0, 1) Else MoveFields(0, 1)
                    e.ReturnValue = False
                Case Keys.Tab
                    SelectNextTab(e.ShiftKeyPressed)
                    e.ReturnValue = False
            End Select
        End If
    End Sub

    Private Sub Body_KeyUp(sender As Object, e As HtmlElementEventArgs) Handles Body.KeyUp
        ' Resize the frame if Autofit is set
        If GetBool(ActiveFrame, "autofit") Then AutoSizeFrame(ActiveFrame)
        ' Toolbar state is refreshed after every key release.
        EnableToolBarButtons()
    End Sub

#End Region
#Region "Defunct Code"

    Private Sub BGSetTabOrder()
        ' This procedure will allow the Tab Order to be set after this event has returned
        ' to the message thread.
        BeginInvoke(Sub()
                        ' Runs SetTabOrder(False) once the queued call is picked up on the form's
                        ' thread.
                        SetTabOrder(False)
                    End Sub)
    End Sub

#End Region
#Region "Undo"

    ''' <summary>
    ''' Opens an undo unit on the markup services; each caller pairs it with EndUndo so the edits
    ''' between them undo as one step.
    ''' </summary>
    Private Sub BeginUndo(ByVal Name As String)
        Dim MarkupSvc As IMarkupServices = Me.Markup
        MarkupSvc.BeginUndoUnit(0)
    End Sub

    ' ***********************************************************************************

    Public Sub ClearFormat()
        ' Removes markup from each selected frame by re-encoding its plain text and turning CRLF
        ' into <br>. Example: "<b>A</b>" becomes "A".
        For Each el In SelectedFrames
            ' Remove any HTML within the innerText
            el.innerHTML = System.Net.WebUtility.HtmlEncode(el.innerText).Replace(vbCrLf, "<br>")
        Next
    End Sub


#End Region
#Region "Form Closing"

#End Region

End Class
