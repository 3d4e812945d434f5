' Handles the layout editor's work on the MSHTML design surface. Key, mouse and selection events
' on the body move, size and auto-fit frames. Toolbar and menu handlers read and write styles on
' the active frame or on all selected frames. ActiveFrame picks the element that edits apply to
' and highlights it, and ActiveStyle, the border properties and the size boxes build on it.
' Changes to the markup sit between BeginUndo and EndUndo so they undo as one step, and images
' keep their proportions through an aspect attribute set on insertion.
Imports System.Drawing.Printing
Imports mshtml

Partial Public Class ILayoutFrm
  Inherits HForm

#Region "Private Functions"

  ''' <summary>
  ''' Picks the frame that edits apply to. With a control selection it is the last item of the
  ''' cached Range. Otherwise it is the focused element, unless its id is a substring of the joined
  ''' container names. For example, id "label" gives InStr 6 and no frame, while id "addr" gives 0
  ''' and is accepted. Ids starting with cn22 are accepted before that test.
  ''' </summary>
  Private Function ActiveFrame() As IHTMLElement
    On Error Resume Next
    Dim F As IHTMLElement = Nothing
    If MSDoc.selection.type = "Control" Then
      F = Range.item(Range.length - 1)
    ElseIf MSDoc.activeElement.IsID("cn22") Then
      F = MSDoc.activeElement
    ElseIf MSDoc.activeElement.id Is Nothing Then
      F = MSDoc.activeElement
    ElseIf InStr("paperlabelfieldsrepeatbody", MSDoc.activeElement.id) = 0 Then
      F = MSDoc.activeElement
    End If
    ' Moves the whitesmoke tint from the element highlighted last time to the new one, so the tint
    ' follows the frame in use.
    If F IsNot fx Then
      fx.RuntimeStyle.backgroundColor = ""
      F.RuntimeStyle.backgroundColor = "whitesmoke"
      fx = F
    End If
    Return F
  End Function

  ''' <summary>
  ''' Invoice frames are tables, so their style comes from TableStyle of the second element in their
  ''' all collection rather than from the frame's own inline style.
  ''' </summary>
  Private Function ActiveStyle() As IHTMLStyle
    On Error Resume Next
    Dim F As IHTMLElement = ActiveFrame()
    If F.id Like "invoice*" Then
      ActiveStyle = TableStyle(F.all(1))
    Else
      ActiveStyle = F.style
    End If
  End Function

  ''' <summary>
  ''' The aspect ratio is width over height rounded to four places. For example, 400 by 300 pixels
  ''' gives 1.3333. The image is saved to a temp file named by the current UTC file time and placed
  ''' at 5mm, 5mm with a 50mm width. AutoHeight then sets 50 / 1.3333 = 37.5mm.
  ''' </summary>
  Private Sub AddImage(ByVal Img As Image)
    On Error Resume Next
    Dim Aspect As Decimal
    Dim Temp As String

    BeginUndo("Add Image")
    Aspect = Math.Round(Img.Width / Img.Height, 4)
    Temp = TempFolder() & Now.ToFileTimeUtc
    Img.Save(Temp)
    dEdit.insertAdjacentHTML("beforeend", String.Format("<img src=""{0}"" style='position:absolute;top:5mm;left:5mm;width:50mm' aspect={1}>", Temp, Aspect))
    AutoHeight(LastChild)
    SelectFrame(LastChild)
    EndUndo()
  End Sub

  ''' <summary>
  ''' Width is LabelWidth less 20mm, so with left at 10mm the right margin is also 10mm. For
  ''' example, LabelWidth 210 gives a width of 190mm.
  ''' </summary>
  Private Sub AddInvoice(ByVal Field As String)
    On Error Resume Next

    BeginUndo("Add Invoice")
    dEdit.insertAdjacentHTML("beforeEnd", Field)
    With LastChild
      .style.left = "10mm"
      .style.top = "60mm"
      .style.width = LabelWidth - 20 & "mm"
      .style.height = "120mm"
    End With
    SetInvoiceStyle()
    EndUndo()
  End Sub
  Private Sub AddRecentList(ByVal File As String)
    Dim F As String = ""
    ' An existing entry is moved to the back of the queue, the others keeping their order, so the
    ' back always holds the most recently used file and no file appears twice.
    If RecentList.Contains(File) Then
      ' The loop bounds are evaluated once, so each queued entry is dequeued exactly once and
      ' re-queued unless it matches File.
      For i As Integer = 1 To RecentList.Count
        F = RecentList.Dequeue
        If F <> File Then RecentList.Enqueue(F)
      Next
      RecentList.Enqueue(File)
    Else
      RecentList.Enqueue(File)
      ' A new file can take the count to six, and the oldest entry at the front is then dropped,
      ' so the list holds at most five files.
      If RecentList.Count = 6 Then
        RecentList.Dequeue()
      End If
    End If
    SaveRecentList()
  End Sub

  ''' <summary>
  ''' Redraws the item's icon with or without a check mark to match its checked state.
  ''' </summary>
  Private Sub After_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmAfterFirst.CheckedChanged, mnAfterFirst.CheckedChanged
    sender.image = Checked(My.Resources.After, sender.checked)
  End Sub

  Private Sub AfterFirst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmAfterFirst.Click, mnAfterFirst.Click
    ' Nothing changes unless print extras are enabled. Checking makes afterfirst exclusive with
    ' onlyfirst and afterlast, and unchecking also clears mustprint.
    If Gbl.PrintExtras Then
      If sender.Checked Then
        SetFramesFormat("onlyfirst", False)
        SetFramesFormat("afterlast", False)
        SetFramesFormat("afterfirst", True)
      Else
        SetFramesFormat("afterfirst", False)
        SetFramesFormat("mustprint", False)
      End If
      SetFramesImage()
      ShowPageView()
    End If
  End Sub

  Private Sub AfterLast_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmAfterLast.Click, mnAfterLast.Click
    ' Same pattern as AfterFirst_Click: afterlast excludes onlyfirst and afterfirst, and
    ' unchecking also clears mustexist.
    If Gbl.PrintExtras Then
      If sender.Checked Then
        SetFramesFormat("onlyfirst", False)
        SetFramesFormat("afterfirst", False)
        SetFramesFormat("afterlast", True)
      Else
        SetFramesFormat("afterlast", False)
        SetFramesFormat("mustexist", False)
      End If
      SetFramesImage()
      ShowPageView()
    End If
  End Sub

  Private Sub AutoFit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmAutoFit.Click, mnAutoFit.Click
    FrameAutoFit = sender.checked
  End Sub

  ''' <summary>
  ''' Sets the height from the width and the stored aspect. Val reads the leading number, so "50mm"
  ''' gives 50. Elements other than IMG are left alone.
  ''' </summary>
  Public Sub AutoHeight(ByVal Image As IHTMLElement)
    On Error Resume Next

    Dim Aspect As Single
    Dim Width As Single

    If Image.tagName = "IMG" Then
      Aspect = Image.getAttribute("aspect", 0)
      Width = Val(Image.style.width)
      Image.style.height = Math.Round(Width / Aspect, 2) & "mm"
    End If
  End Sub

  ''' <summary>
  ''' The inverse of AutoHeight. For example, a height of 37.5 times an aspect of 1.3333 gives
  ''' 49.99875, which rounds to 50mm.
  ''' </summary>
  Public Sub AutoWidth(ByVal Image As IHTMLElement)
    On Error Resume Next

    Dim Aspect As Single
    Dim Height As Single

    If Image.tagName = "IMG" Then
      Aspect = Image.getAttribute("aspect", 0)
      Height = Val(Image.style.height)
      Image.style.width = Math.Round(Height * Aspect, 2) & "mm"
    End If
  End Sub

  ''' <summary>
  ''' Opens a markup undo unit that EndUndo closes. For column drags the unit opens on mouse down
  ''' and closes on mouse up.
  ''' </summary>
  Private Sub BeginUndo(ByVal Name As String)
    Markup.BeginUndoUnit(0)
  End Sub

  Private Sub Body_KeyDown(ByVal sender As Object, ByVal e As HtmlElementEventArgs) Handles Body.KeyDown
    ' Keys act only when frames are selected as controls. Arrows move by one step, Shift plus an
    ' arrow resizes, and Tab cycles frames. Setting ReturnValue to False stops the browser's own
    ' handling of the key.
    If MSDoc.selection.type = "Control" Then
      Select Case e.KeyPressedCode
        Case Keys.Left
          If e.ShiftKeyPressed Then
            SizeFields(-1, 0)
          Else
            MoveFields(-1, 0)
          End If
          e.ReturnValue = False
        Case Keys.Right
          If e.ShiftKeyPressed Then
            SizeFields(1, 0)
          Else
            MoveFields(1, 0)
          End If
          e.ReturnValue = False
        Case Keys.Up
          If e.ShiftKeyPressed Then
            SizeFields(0, -1)
          Else
            MoveFields(0, -1)
          End If
          e.ReturnValue = False
        Case Keys.Down
          If e.ShiftKeyPressed Then
            SizeFields(0, 1)
          Else
            MoveFields(0, 1)
          End If
          e.ReturnValue = False
        Case Keys.Tab
          SetNextTab(e.ShiftKeyPressed)
          e.ReturnValue = False
      End Select
    End If
  End Sub
  Private Sub Body_KeyUp(ByVal sender As Object, ByVal e As HtmlElementEventArgs) Handles Body.KeyUp
    ' Typing may change a frame's text, so an autofit frame is resized after every key.
    If GetBool(ActiveFrame, "autofit") Then AutoSizeFrame(ActiveFrame)
    Unlink()
    UpdateToolBar()
  End Sub

  Private Sub Body_MouseDown(ByVal sender As Object, ByVal e As HtmlElementEventArgs) Handles Body.MouseDown
    On Error Resume Next
    ' Grabbing an element whose id ends in "drag" starts a column resize. Its undo unit stays open
    ' until Body_MouseUp.
    If MSDoc.parentWindow.event.srcElement.id Like "*drag" Then
      DragBar = MSDoc.parentWindow.event.srcElement
      BeginUndo("Resize Column")
    Else
      HideDragBars()
      ' The size before the drag is kept so Body_MouseUp can tell which dimension the user
      ' changed.
      OldHeight = ActiveFrame().offsetHeight
      OldWidth = ActiveFrame().offsetWidth
      Unlink()
    End If
  End Sub
  Private Sub Body_MouseMove(ByVal sender As Object, ByVal e As HtmlElementEventArgs) Handles Body.MouseMove
    On Error Resume Next
    ' During a column drag the bar follows the pointer. A plain left-button drag hides the bars
    ' and shows live frame metrics instead.
    If DragBar IsNot Nothing Then
      MoveDragBar(e.ClientMousePosition)
    ElseIf e.MouseButtonsPressed = MouseButtons.Left Then
      HideDragBars()
      ShowFrameMetrics()
    End If
  End Sub
  Private Sub Body_MouseUp(ByVal sender As Object, ByVal e As HtmlElementEventArgs) Handles Body.MouseUp
    On Error Resume Next
    Dim I As Boolean
    Dim Vert As Boolean
    Dim F As IHTMLElement

    If DragBar IsNot Nothing Then
      DragBar = Nothing
      EndUndo()
    End If
    F = ActiveFrame()
    ' Holding Ctrl while releasing skips the aspect correction, so an image can be stretched
    ' freely.
    I = Not MSDoc.parentWindow.event.ctrlKey
    ' True when the width changed more than the height. For example, dragging 40px wider with no
    ' height change keeps the new width and recalculates the height with AutoHeight.
    Vert = Math.Abs(OldHeight - F.offsetHeight) < Math.Abs(OldWidth - F.offsetWidth)
    If e.MouseButtonsPressed = MouseButtons.Left Then
      For Each F In SelectedFrames
        If F.GetBool("autofit") Then
          AutoSizeFrame(F)
        ElseIf F.tagName = "IMG" And I Then
          If Vert Then
            AutoHeight(F)
          Else
            AutoWidth(F)
          End If
        End If
      Next
    End If
    ShowDragBars()
    ShowFrameMetrics()
    UpdateToolBar()
  End Sub

  Private Sub Body_SelectionChangeEvent()
    On Error Resume Next
    ' Ignored while frames are being moved. Otherwise the new range is cached for ActiveFrame and
    ' the tab order, bars, metrics and toolbar are refreshed.
    If Not Moving Then
      If MSDoc.selection.type = "None" Then
        Range = Nothing
      Else
        Range = MSDoc.selection.createRange
      End If
      SetTabOrder(False)
      ShowDragBars()
      ShowFrameMetrics()
      UpdateToolBar()
    End If
  End Sub

  Private Property BorderColour() As Color
    Get
      On Error Resume Next
      ' Reads the colour from the active frame only, but the setter writes it to every selected
      ' frame.
      Return FromHtml(ActiveStyle.borderColor)
    End Get
    Set(ByVal Value As Color)
      On Error Resume Next
      BeginUndo("Border Style")
      For Each Field As IHTMLElement In SelectedFrames
        FieldStyle(Field).borderColor = Value.ToHtml
      Next
      EndUndo()
    End Set
  End Property
  Private Property BorderStyle() As BorderStyleEnum
    Get
      Dim Style As IHTMLStyle = ActiveStyle()
      ' A solid border on every side returns BdrAll. Otherwise the result adds one flag per solid
      ' side. For example, left and bottom solid gives BdrLeft + BdrBottom.
      If Style.borderStyle = "solid" Then
        Return BorderStyleEnum.BdrAll
      Else
        If Style.borderLeftStyle = "solid" Then
          BorderStyle += BorderStyleEnum.BdrLeft
        End If
        If Style.borderRightStyle = "solid" Then
          BorderStyle += BorderStyleEnum.BdrRight
        End If
        If Style.borderTopStyle = "solid" Then
          BorderStyle += BorderStyleEnum.BdrTop
        End If
        If Style.borderBottomStyle = "solid" Then
          BorderStyle += BorderStyleEnum.BdrBottom
        End If
      End If
    End Get
    Set(ByVal Value As BorderStyleEnum)
      On Error Resume Next
      Dim Style As IHTMLStyle
      BeginUndo("Border Style")
      For Each Field As IHTMLElement In SelectedFrames
        Style = FieldStyle(Field)
        ' When the BdrAll bit is set, the border is made solid all round. Otherwise all sides are
        ' first reset to none, then the flagged sides are made solid, so sides not flagged are
        ' cleared.
        If Value And BorderStyleEnum.BdrAll Then
          Style.borderStyle = "solid"
        Else
          Style.borderStyle = "none"
          If Value And BorderStyleEnum.BdrLeft Then
            Style.borderLeftStyle = "solid"
          End If
          If Value And BorderStyleEnum.BdrRight Then
            Style.borderRightStyle = "solid"
          End If
          If Value And BorderStyleEnum.BdrTop Then
            Style.borderTopStyle = "solid"
          End If
          If Value And BorderStyleEnum.BdrBottom Then
            Style.borderBottomStyle = "solid"
          End If
        End If
      Next
      EndUndo()
    End Set
  End Property
  Private Property BorderWidth() As BorderWidthEnum
    Get
      Dim Temp As String = ActiveStyle.borderWidth
      ' ".5mm" and "0.5mm" both read as BdrHalf, since the setter writes the short form. Any other
      ' width leaves the default value.
      Select Case Temp
        Case "1px"
          BorderWidth = BorderWidthEnum.Bdr1px
        Case "0.5mm", ".5mm"
          BorderWidth = BorderWidthEnum.BdrHalf
        Case "1mm"
          BorderWidth = BorderWidthEnum.Bdr1mm
        Case "2mm"
          BorderWidth = BorderWidthEnum.Bdr2mm
        Case "3mm"
          BorderWidth = BorderWidthEnum.Bdr3mm
        Case "4mm"
          BorderWidth = BorderWidthEnum.Bdr4mm
        Case "5mm"
          BorderWidth = BorderWidthEnum.Bdr5mm
      End Select
    End Get
    Set(ByVal Value As BorderWidthEnum)
      Dim Style As IHTMLStyle
      BeginUndo("Border Width")
      For Each Field As IHTMLElement In SelectedFrames
        Style = FieldStyle(Field)
        Select Case Value
          Case BorderWidthEnum.Bdr1px
            Style.borderWidth = "1px"
          Case BorderWidthEnum.BdrHalf
            Style.borderWidth = ".5mm"
          Case BorderWidthEnum.Bdr1mm
            Style.borderWidth = "1mm"
          Case BorderWidthEnum.Bdr2mm
            Style.borderWidth = "2mm"
          Case BorderWidthEnum.Bdr3mm
            Style.borderWidth = "3mm"
          Case BorderWidthEnum.Bdr4mm
            Style.borderWidth = "4mm"
          Case BorderWidthEnum.Bdr5mm
            Style.borderWidth = "5mm"
        End Select
      Next
      EndUndo()
    End Set
  End Property

  ''' <summary>
  ''' Checks the menu entry whose barcode name matches the active frame's barcode. An empty name
  ''' checks None.
  ''' </summary>
  Private Sub btBarcode_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles btBarcode.DropDownOpening
    On Error Resume Next
    Dim Name As String = FrameBarcodeName

    mnBarcodeNone.Image = Checked(My.Resources.Barcode, Name = "")
    mnCode128.Image = Checked(My.Resources.barcode_128, Name = "code128")
    mnCode39.Image = Checked(My.Resources.barcode_39, Name = "code39")
    mnCodeQR.Image = Checked(My.Resources.barcode_QR, Name = "codeQR")
    mnNarrow.Image = Checked(My.Resources.barcode_n, Name = "3 of 9 Narrow")
    mnWide.Image = Checked(My.Resources.barcode_w, Name = "3 of 9 Wide")
    mnShowText.Checked = FrameBarcodeText
  End Sub

  Private Sub btBorder_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles btBorder.DropDownOpening
    mnColour.Colour = BorderColour
  End Sub

  Private Sub btEdit_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles btEdit.DropDownOpening
    On Error Resume Next
    Dim F As IHTMLElement = ActiveFrame()
    ' Replace and cn22 frames show their own edit entries and cannot be edited as raw HTML.
    Dim HasEl As Boolean = F IsNot Nothing
    Dim Replace As Boolean = F.IsID("replace")
    Dim cn22 As Boolean = F.IsID("cn22")

    mnCut.Enabled = HasEl
    mnCopy.Enabled = HasEl
    mnDelete.Enabled = HasEl

    mnUndo.Enabled = MSDoc.queryCommandEnabled("Undo")
    mnRedo.Enabled = MSDoc.queryCommandEnabled("Redo")

    mnEditReplace.Visible = Replace
    mnEditCN22.Visible = cn22

    mnEditHTML.Enabled = HasEl And Not (Replace Or cn22)
  End Sub

  Private Sub btFont_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles btFont.DropDownOpening
    On Error Resume Next
    mnBold.Image = Checked(My.Resources.Bold, FieldBold)
    mnItalic.Image = Checked(My.Resources.Italic, FieldItalic)
    mnUline.Image = Checked(My.Resources.uline, FieldUline)
    mnCaps.Image = Checked(My.Resources.Caps, FieldAllCaps)
  End Sub

  Private Sub btFormat_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles btFormat.DropDownOpening
    On Error Resume Next
    Dim HasElement As Boolean = IsFrameActive()
    Dim TextOnly As Boolean = TextOnlySelected()

    ' Auto-fit and must-exist need a selection made only of text frames. The flag menus show the
    ' active frame's values.
    mnAutoFit.Enabled = HasElement And TextOnly
    mnMustExist.Enabled = HasElement And TextOnly
    mnPerLabel.Enabled = HasElement
    mnAfterFirst.Enabled = HasElement
    mnAfterLast.Enabled = HasElement

    mnAutoFit.Checked = FrameAutoFit
    mnPerLabel.Checked = ActiveFrame.GetBool("perlabel")
    mnMustExist.Checked = ActiveFrame.GetBool("mustexist")
    mnMustPrint.Checked = ActiveFrame.GetBool("mustprint")
    mnOnlyFirst.Checked = ActiveFrame.GetBool("onlyfirst")
    mnAfterFirst.Checked = ActiveFrame.GetBool("afterfirst")
    mnAfterLast.Checked = ActiveFrame.GetBool("afterlast")

    EnableSkipMenu(mnSkipBack)
  End Sub

  Private Sub btHeight_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btHeight.TextChanged
    ' Only typing in the focused box applies the value. Setting btWidth.Text below fires its
    ' handler, but that box is not focused, so the two boxes do not update each other in a loop.
    If btHeight.Focused Then
      SetCurrentStyle(FieldStyleEnum.Height, btHeight.Text & "mm")
      For Each Field As IHTMLElement In SelectedFrames
        AutoWidth(Field)
      Next
      btWidth.Text = Val(ActiveFrame.style.width)
      ShowDragBars()
    End If
  End Sub
  Private Sub btLeft_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btLeft.TextChanged
    If btLeft.Focused Then
      SetCurrentStyle(FieldStyleEnum.Left, btLeft.Text & "mm")
      ShowDragBars()
    End If
  End Sub
  Private Sub btToBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btToBack.Click
    UpdateZIndex(-1)
  End Sub
  Private Sub btToFront_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btToFront.Click
    UpdateZIndex(1)
  End Sub
  Private Sub btTop_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btTop.TextChanged
    If btTop.Focused Then
      SetCurrentStyle(FieldStyleEnum.Top, btTop.Text & "mm")
      ShowDragBars()
    End If
  End Sub
  Private Sub btWidth_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btWidth.TextChanged
    If btWidth.Focused Then
      SetCurrentStyle(FieldStyleEnum.Width, btWidth.Text & "mm")
      For Each Field As IHTMLElement In SelectedFrames
        AutoHeight(Field)
      Next
      btHeight.Text = Val(ActiveFrame.style.height)
      ShowDragBars()
    End If
  End Sub
  Private Sub btZoom_DropDownItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles btZoom.DropDownItemClicked
    If e.ClickedItem.Name.EndsWith("Fit") Then
      ' Fit zoom leaves 18px for margins and takes the smaller ratio so the whole page shows. For
      ' example, width ratio 2 and height ratio 1 give 100%.
      Dim ZoomWidth = (wbEdit.Width - 18) / Paper.offsetWidth
      Dim ZoomHeight = (wbEdit.Height - 18) / Paper.offsetHeight
      setZoom(Math.Min(ZoomWidth, ZoomHeight) * 100)
    Else
      setZoom(Nval(e.ClickedItem.Name))
    End If
  End Sub

  ''' <summary>
  ''' Returns True to cancel leaving. Yes returns True only when saving fails, and No leaves the
  ''' function's default False.
  ''' </summary>
  Friend Function CancelLeave() As Boolean
    On Error Resume Next
    If LayoutChanged() Then
      Select Case Msg.Show("Layout has changed. Do you want to save the changes?", "Layout Editor", "", Extensions.ExtMsgBox.MsgButtons.YesNoCancel, Extensions.ExtMsgBox.MsgIcons.None, Extensions.ExtMsgBox.MsgBeeps.Beep, "", "")
        Case Extensions.ExtMsgBox.MsgResult.Yes
          CancelLeave = Not SaveLayout(False, False)
        Case Extensions.ExtMsgBox.MsgResult.Cancel
          CancelLeave = True
      End Select
    End If
  End Function

  Private Sub Carrier_DropDownItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles cmCarrier.DropDownItemClicked, mnCarrier.DropDownItemClicked
    SetText(e.ClickedItem.Text)
  End Sub

  Private Sub cbPageSize_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbPageSize.SelectedIndexChanged
    On Error Resume Next
    Dim Size As Object
    Dim Landscape As Object

    Size = cbPageSize.SelectedItem
    ' Items read "<paper name> Portrait" or "<paper name> Landscape". The suffix is stripped so
    ' the name matches a printer paper size.
    Landscape = Size.EndsWith("Landscape")
    If Landscape Then
      Size = Size.Replace(" Landscape", "")
    Else
      Size = Size.Replace(" Portrait", "")
    End If
    For Each PS As PaperSize In Settings.PaperSizes
      If PS.PaperName = Size Then
        Settings.DefaultPageSettings.PaperSize = PS
        Settings.DefaultPageSettings.Landscape = Landscape
        If Landscape Then
          ' PaperSize sizes are in hundredths of an inch, and 0.254 converts them to millimetres.
          ' For example, A4 at 827 by 1169 gives 210 by 297, with the two swapped for landscape.
          PaperHeight = Math.Round(PS.Width * 0.254)
          PaperWidth = Math.Round(PS.Height * 0.254)
        Else
          PaperWidth = Math.Round(PS.Width * 0.254)
          PaperHeight = Math.Round(PS.Height * 0.254)
        End If
        lbSize.Text = Paper.style.width & " x " & Paper.style.height
        Exit For
      End If
    Next
  End Sub

  Private Sub ChangePaperSize()
    ' Rebuilds the combo text from the printer's current paper and orientation and selects it.
    ' FindStringExact returns -1 when there is no match, and that clears the selection.
    Dim FullSize As String = Settings.DefaultPageSettings.PaperSize.PaperName
    If Settings.DefaultPageSettings.Landscape Then
      FullSize &= " Landscape"
    Else
      FullSize &= " Portrait"
    End If
    cbPageSize.SelectedIndex = cbPageSize.FindStringExact(FullSize)
  End Sub

  Public Sub CheckChangePaper(ByVal Store As Boolean)
    ' With Store, the printer and paper name are recorded. Otherwise the paper list is rebuilt
    ' only if the printer changed since then, and the current paper is always reselected.
    If Store Then
      fy = Settings.PrinterName
      fz = Settings.DefaultPageSettings.PaperSize.PaperName
    Else
      If fy <> Settings.PrinterName Then
        ListPaperSizes()
        ShowLayoutName()
      End If
      ChangePaperSize()
    End If
  End Sub

  ''' <summary>
  ''' Each of these page-view check boxes only redraws the page preview.
  ''' </summary>
  Private Sub chShowAfterFirst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chShowAfterFirst.Click
    ShowPageView()
  End Sub

  Private Sub chShowAfterLast_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chShowAfterLast.Click
    ShowPageView()
  End Sub

  Private Sub chShowMain_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chShowMain.Click
    ShowPageView()
  End Sub

  Private Sub chShowOnlyFirst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chShowOnlyFirst.Click
    ShowPageView()
  End Sub


#End Region

End Class
