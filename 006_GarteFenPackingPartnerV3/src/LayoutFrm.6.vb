' Part of a label layout editor that edits an MSHTML document. It builds the default layout and
' routes cut, copy and delete through the document selection. It repeats placeholder labels across
' the paper element, opens dialogs that rewrite a frame's HTML or its replace rules, and enables
' and checks toolbar and menu items for the active frame. Most members share form state:
' ActiveFrame, Range (set in Doc_SelectionChange), Paper, Label and the Loading and Moving flags.
' The field properties read the computed style through GetCurrentStyle and write through
' SetCurrentStyle.
Imports mshtml
Imports ScintillaNET
Imports System.Data
Imports System.Drawing.Printing

Partial Public Class LayoutFrm : Inherits TabForm

  ' Default layout.
  Private Function DefaultLayout() As LayoutStruct
    ' The default is one label per page, 200 by 267, offset 5 and 15 from the page corner, with no
    ' gaps, so DrawLabelRepeat places a single copy.
    Dim NewLayout = New LayoutStruct

    NewLayout.MarginLeft = 5
    NewLayout.MarginTop = 15
    NewLayout.LabelWidth = 200
    NewLayout.LabelHeight = 267
    NewLayout.GapAcross = 0
    NewLayout.GapDown = 0
    NewLayout.CountAcross = 1
    NewLayout.CountDown = 1

    ' The starting HTML document comes from an embedded resource, not from a file.
    NewLayout.Document = My.Resources.layout_min

    Settings = New PrinterSettings()
    Settings.PrinterName = Settings.PrinterName
    ' The printer settings object is kept on the form in Settings as well as in the returned
    ' layout.
    NewLayout.Settings = Settings

    Return NewLayout
  End Function

  ' Copy to clipboard.
  Private Sub Copy()
    ' A "Control" selection means whole frames are selected, so the data object is built by hand;
    ' text selections use the browser's own Copy command.
    If MSDoc.selection.type = "Control" Then
      ' Build html and text data formats.
      Dim html As String = ""
      Dim txt As String = ""
      ' Range must already hold the current selection, as set by Doc_SelectionChange; each
      ' selected element's outer HTML and text are concatenated in order.
      For i As Integer = 0 To Range.length - 1
        html &= Range.item(i).outerHTML
        txt &= Range.item(i).outerText
      Next
      ' Create data object with both formats.
      Dim Data As New System.Windows.Forms.DataObject
      ' A private "PPV3 Layout" format holds the raw HTML alongside the standard HTML and plain
      ' text formats.
      Data.SetData("PPV3 Layout", html)
      Data.SetText(html, TextDataFormat.Html)
      Data.SetText(txt, TextDataFormat.Text)
      ' Image frames also put the bitmap on the clipboard, loaded from the file path that ToPath
      ' derives from the src attribute.
      If ActiveFrame.tagName = "IMG" Then
        Data.SetImage(System.Drawing.Image.FromFile(ActiveFrame.src.ToPath))
      End If
      Clipboard.SetDataObject(Data)
    Else
      MSDoc.execCommand("Copy")
    End If
  End Sub

  ' Copy gap frame and set CSS left & top style attributes to those of selection.
  Private Sub CopyFrameBounds()
    Dim F = LastChild
    With F
      ' All four CSS box values are taken unchanged from the active frame, units included.
      .style.left = ActiveFrame.style.left
      .style.top = ActiveFrame.style.top
      .style.width = ActiveFrame.style.width
      .style.height = ActiveFrame.style.height
    End With
  End Sub

  ' Number of labels across the page.
  Private Property CountAcross() As Integer
    Get
      ' The count is kept as an attribute on the Paper element, so it is saved with the document;
      ' the setter redraws the repeats at once.
      Return GetDec(Paper, "countacross")
    End Get
    Set(ByVal Value As Integer)
      Paper.setAttribute("countacross", Value)
      DrawLabelRepeat()
    End Set
  End Property

  ' Number of labels down the page.
  Private Property CountDown() As Integer
    Get
      Return GetDec(Paper, "countdown")
    End Get
    Set(ByVal Value As Integer)
      Paper.setAttribute("countdown", Value)
      DrawLabelRepeat()
    End Set
  End Property

  ' Dropdown list item selectors.
  Private Sub Customer_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnCustomer.DropDownItemClicked, cmCustomer.DropDownItemClicked
    SetText(e.ClickedItem.Text)
  End Sub

  ' Cut to clipboard.
  Private Sub Cut()
    If MSDoc.selection.type = "Control" Then
      ' Cutting frames is Copy followed by clearing the selection; the drag bars are hidden
      ' because their element is gone, and the tab order is rebuilt.
      Copy()
      HideDragBars()
      MSDoc.selection.clear()
      SetTabOrder(True)
    Else
      MSDoc.execCommand("Cut")
    End If
  End Sub

  Private Sub Dates_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnDates.DropDownItemClicked, cmDates.DropDownItemClicked
    SetText(e.ClickedItem.Text)
  End Sub

  ' Delete
  Private Sub Delete(Optional ByVal MoveFocus As Boolean = False)
    ' The built-in Delete runs first; the drag bars and tab order are only reset if the selection
    ' is still of frame type.
    MSDoc.execCommand("Delete")
    If MSDoc.selection.type = "Control" Then
      HideDragBars()
      SetTabOrder(True)
    End If
  End Sub

  Private Sub Delivery_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnDelivery.DropDownItemClicked, cmDelivery.DropDownItemClicked
    SetText(e.ClickedItem.Text)
  End Sub

  ' Align Frames.
  Private Sub dmAlign_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles dmAlign.DropDownItemClicked, cmAlign.DropDownItemClicked
    AlignFrames(e.ClickedItem.Text)
  End Sub

  ' Set menu value on opening.
  Private Sub dmRotate_DropDownOpening(sender As Object, e As EventArgs) Handles dmRotate.DropDownOpening
    txRotate.Text = Rotate
  End Sub

  ' Show drag element and set up tab order when clicked.
  Private Sub Doc_SelectionChange()
    ' Moving blocks selection updates while a frame is being dragged.
    If Moving = False Then
      Try
        Range = MSDoc.selection.createRange
        ShowDragBars()
        ShowFrameMetrics()
        EnableToolBarButtons()
        If Loading = False Then BGSetTabOrder() ' Unable to set tab order while document is being manipulated.

      Catch ' Errors when clicking outside body.
        Range = Nothing
      End Try
    End If
  End Sub

  ' Calculate.
  Private Sub DoCalc(ByVal Txt As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btLeft.KeyDown, btTop.KeyDown, btWidth.KeyDown, btHeight.KeyDown
    ' On Enter the box text is replaced by the result of EvalVBS on that text, and the key is
    ' marked handled so it goes no further.
    If e.KeyCode = Keys.Enter Then
      Txt.Text = EvalVBS(Txt.Text)
      e.Handled = True
    End If
  End Sub

  ' Draw Repeated Labels
  Private Sub DrawLabelRepeat()
    ' While Loading is set nothing is redrawn; the repeats are rebuilt once loading ends.
    If Loading = True Then Exit Sub

    ' Remove all but lastchild from paper
    Dim El As IHTMLElement
    ' Children are removed from the front until only the last child is left, which keeps the
    ' master Label; the loop also stops if Paper has no children.
    Do
      El = Paper.children(0)
      If El Is Nothing OrElse El Is Paper.LastChild Then Exit Do
      Paper.removeChild(El)
    Loop

    Dim ML = MarginLeft
    Dim MT = MarginTop
    ' WG and HG are the step from one label to the next: label size plus gap.
    Dim WG = LabelWidth + GapAcross
    Dim HG = LabelHeight + GapDown

    ' Copy to each label location.
    For i As Integer = 0 To CountDown - 1
      For j As Integer = 0 To CountAcross - 1
        ' A shallow clone copies the Label element without its contents and is inserted before
        ' Label, so Label stays Paper's last child for the next redraw.
        El = Paper.insertBefore(Label.cloneNode(False), Label)
        With El
          .id = "repeat"
          ' Arithmetic binds tighter than &, so the number is computed before "mm" is added: with
          ' the defaults, j = 1 gives 5 + 200 × 1 = "205mm".
          .style.left = ML + WG * j & "mm"
          .style.top = MT + HG * i & "mm"
          ' The shading goes in runtimeStyle, not style, so it is not written into the element's
          ' inline style.
          .runtimeStyle.backgroundColor = "#f8f8f8"
          .runtimeStyle.border = "1px solid #8080a0"
        End With
      Next
    Next
  End Sub

  ' Edit paste into selection.
  Private Sub EditDlg_Apply() Handles EditDlg.Apply
    Dim F = ActiveFrame
    ' The frame's position in document.all is recorded because replacing outerHTML detaches F, so
    ' the new element can only be found again by index.
    Dim Idx = F.sourceIndex
    F.outerHTML = EditDlg.SciEdit.Text
    SelectFrame(MSDoc.all.Cast(Of Object).ElementAtOrDefault(Idx))
  End Sub

  ' Edit Frame Source Properties in Source format.
  Private Sub EditFrameSource()
    ' See if there's an open selection and if so what.
    Dim F = ActiveFrame
    Dim Idx = F.sourceIndex

    EditDlg.Text = "Edit Source HTML"
    EditDlg.BtnApply.Visible = True
    EditDlg.SciEdit.WrapAttributes = True
    EditDlg.SciEdit.Text = CleanHtml()

    ' After OK the element is looked up again by its saved index, replaced, and looked up once
    ' more, because the old reference no longer points into the document.
    If EditDlg.ShowDialog = DialogResult.OK Then
      MSDoc.all.Cast(Of Object).ElementAtOrDefault(Idx).outerHTML = EditDlg.SciEdit.Text
      F = MSDoc.all.Cast(Of Object).ElementAtOrDefault(Idx)
      SelectFrame(F)
    End If

  End Sub

  ' Edit Replaceable Content.
  Private Sub EditReplaceable()
    Dim F = ActiveFrame
    Using Dlg As New ReplaceDlg
      ' The replace attribute holds the rule text; the change is wrapped in an undo unit so one
      ' Undo reverts it.
      Dlg.Rules = F.getAttribute("replace")
      If Dlg.ShowDialog = DialogResult.OK Then
        BeginUndo("Edit Replaceable Field")
        F.setAttribute("replace", Dlg.Rules)
        EndUndo()
      End If
    End Using
  End Sub

  ' Dynamic Table
  ' Load a copy of the active table into a detached div and return it.
  Private ReadOnly Property EditTable As IHTMLTable
    Get
      With MSDoc.createElement("div")
        ' The table is copied into a detached div, so changes to the returned table do not touch
        ' the document until they are written back.
        .innerHTML = ActiveTable.outerHTML
        Return .FirstChild
      End With
    End Get
  End Property

  '--------------------------------------------------------------------------------
  ' Editing.
  '--------------------------------------------------------------------------------

  Public Sub EnableClipboardMenu(ByVal Enable As Boolean)
    cmCut.Visible = Enable
    cmCopy.Visible = Enable
    cmDelete.Visible = Enable
    ' Paste stays visible even when Cut, Copy and Delete are hidden.
    cmPaste.Visible = True
  End Sub

  ' Enable (or disable) commands when entering/leaving edit from other activities.
  Private Sub EnableEditToolbar()
    For Each ts As ToolStripItem In tStrip.Items
      ts.Enabled = True
    Next
    TsLayout.Enabled = True
    SaveMenu.Enabled = True
    SaveAsMenu.Enabled = True
    SaveAsTemplateMenu.Enabled = True
  End Sub

  ' Enable skip menu.
  Private Sub EnableSkipMenu(ByVal Menu As ToolStripMenuItem)
    ' The skip menu only applies to frames whose id is pagefield; any other frame gets it disabled
    ' and unchecked.
    If ActiveFrame.IsID("pagefield") Then
      Menu.Enabled = True
      Menu.Checked = ActiveFrame.GetBool("skipback")
    Else
      Menu.Enabled = False
      Menu.Checked = False
    End If
  End Sub

  ' Table Menus

  ' Fill insert and remove column menus, enable row menu.
  Private Sub EnableTableMenus(ByVal Insert As ToolStripMenuItem, ByVal Remove As ToolStripMenuItem, ByVal Rows As ToolStripMenuItem)
    Insert.DropDownItems.Clear()
    Remove.DropDownItems.Clear()
    Dim T = ActiveTable

    ' Get details of target table.
    Dim LastCol As IHTMLElement
    Dim MinCols As Integer
    Dim IsInvoice = IsInvoiceTable
    ' Invoice tables keep one more fixed column than plain tables, MinCols 3 against 2, and
    ' LastCol marks where the column menus stop.
    If IsInvoice Then
      LastCol = T.Query("thnth-last - Child(2)")
      MinCols = 3
    Else
      LastCol = T.Query("th: last-Child()")
      MinCols = 2
    End If

    Dim cols = ActiveTable.QueryAll("th")

    ' Add to insert menu until last column is reached.
    Dim Th As IHTMLTableCell

    For Each Th In cols
      If Th Is LastCol Then Exit For
      ' The column's cellIndex is stored in the item's MergeIndex so the click handler can tell
      ' which column was picked.
      Insert.DropDownItems.Add(Th.innerText.Trim).MergeIndex = Th.cellIndex
    Next

    ' Add to remove menu, if enough columns.
    If cols.Count > MinCols Then
      For Each Th In cols
        If Th Is LastCol Then Exit For
        Remove.DropDownItems.Add(Th.innerText.Trim).MergeIndex = Th.cellIndex
      Next
      Remove.Enabled = True
    Else
      Remove.Enabled = False
    End If

    ' Show or hide rows for invoice layout.
    If IsInvoice Then
      For Each Item As ToolStripMenuItem In Rows.DropDownItems
        Try
          ' Each row item's text, lowercased, names a tfoot row id; it is checked when that row's
          ' display is empty, which means visible. If the lookup fails the item is disabled.
          Item.Checked = T.Query($"tfoot>tr#{Item.Text.ToLower}").style.display = ""
          Item.Enabled = True
        Catch
          Item.Enabled = False
        End Try
      Next
    End If
    Rows.Enabled = IsInvoice
  End Sub

  ' Enable toolbar buttons.
  Private Sub EnableToolBarButtons()
    Dim sel = IsFrameActive()
    Dim txt = TextOnlySelected()

    For Each ts In tStrip.Items
      ' Names are compared in lower case, so the designer's capitalisation of button names does
      ' not matter.
      Select Case LCase(ts.Name)
        Case "btleft", "bttop"
          ts.enabled = sel
          ShowFramePos()
        Case "btwidth", "btheight"
          ts.enabled = sel
          ShowFrameSize()
        Case "btedit"
          ts.Enabled = sel
        Case "bttable"
          ' These are Booleans joined with And, so both sides are always evaluated.
          ts.Enabled = sel And IsActiveTable
        Case "btfield"
          ts.enabled = sel And txt
        Case "btformat"
          ts.enabled = sel
        Case "btbarcode"
          ts.enabled = sel And txt
      End Select
    Next

    ' Toolbar popup menus
    EnableToolbarMenus()
  End Sub

  ' Enable and Check Edit, Text & Options menus.
  Private Sub EnableToolbarMenus()
    Dim F = ActiveFrame
    Dim Sel = F IsNot Nothing
    Dim Rep = F.IsID("replace")
    Dim Txt = TextOnlySelected()
    Dim Cn22 = F.IsID("cn22")

    'Edit menu items
    mnCut.Enabled = Sel
    mnCopy.Enabled = Sel
    mnDelete.Enabled = Sel
    ' Undo and Redo follow the document's own command state, not the form's.
    mnUndo.Enabled = MSDoc.queryCommandEnabled("Undo")
    mnRedo.Enabled = MSDoc.queryCommandEnabled("Redo")
    mnEditReplace.Visible = Rep
    mnEditHTML.Enabled = Sel And Not (Rep Or Cn22)
    mnFont.Enabled = Txt

    'Text menu items
    mnBold.Enabled = Txt
    mnItalic.Enabled = Txt
    mnUline.Enabled = Txt
    msLeft.Enabled = Txt
    msCentre.Enabled = Txt
    msRight.Enabled = Txt
    msJustify.Enabled = Txt

    'Set checked state.
    If Txt Then
      mnBold.Checked = FieldBold
      mnItalic.Checked = FieldItalic
      mnUline.Checked = FieldUline
      mnCaps.Checked = FieldAllCaps
      msLeft.Checked = FieldAlign = FieldAlignEnum.Left
      msCentre.Checked = FieldAlign = FieldAlignEnum.Centre
      msRight.Checked = FieldAlign = FieldAlignEnum.Right
      msJustify.Checked = FieldAlign = FieldAlignEnum.Justify
    End If

    ' Selection menu items.
    dmAlign.Enabled = IsMultiSelected()

    'Options menu items
    mnAutoFit.Enabled = Sel And Txt
    mnWordWrap.Enabled = Sel And Txt
    mnMustExist.Enabled = Sel And Txt
    mnPerLabel.Enabled = Sel
    mnAfterFirst.Enabled = Sel
    mnAfterLast.Enabled = Sel
    ' The checked states are set even when no frame is selected; only the Enabled flags depend on
    ' Sel.
    mnAutoFit.Checked = FrameAutoFit
    mnWordWrap.Checked = FieldWrap
    mnPerLabel.Checked = ActiveFrame.GetBool("perlabel")
    mnMustExist.Checked = ActiveFrame.GetBool("mustexist")
    mnMustPrint.Checked = ActiveFrame.GetBool("mustprint")
    mnOnlyFirst.Checked = ActiveFrame.GetBool("onlyfirst")
    mnAfterFirst.Checked = ActiveFrame.GetBool("afterfirst")
    mnAfterLast.Checked = ActiveFrame.GetBool("afterlast")
    EnableSkipMenu(mnSkipBack)

  End Sub

  Private Sub EndUndo()
    ' This closes the unit opened by BeginUndo and must follow it, as in EditReplaceable.
    Markup.EndUndoUnit()
  End Sub

  '' Field Properties
  ' Text Alignment
  Private Property FieldAlign() As FieldAlignEnum
    Get
      Dim S As String = ""
      S = GetCurrentStyle.textAlign
      If S Is Nothing Then
        Return FieldAlignEnum.Left
      Else
        ' Any other value, such as "start", makes Switch return Nothing, which converts to None.
        Return Interaction.Switch(S = "left", FieldAlignEnum.Left,
                      S = "center", FieldAlignEnum.Centre,
                      S = "right", FieldAlignEnum.Right,
                      S = "justify", FieldAlignEnum.Justify)
      End If
    End Get
    Set(ByVal Value As FieldAlignEnum)
      ' Choose is 1-based, so the enum value picks the string by position starting at 1; a value
      ' outside 1 to 4 gives Nothing.
      SetCurrentStyle(FieldStyleEnum.Align, Choose(Value, "left", "center", "right", "justify"))
    End Set
  End Property

  ' All Caps.
  Private Property FieldAllCaps() As CheckState
    Get
      ' The Boolean comparison is converted to CheckState; FieldFont relies on a true value being
      ' negative when it multiplies the flags.
      Return GetCurrentStyle.textTransform = "uppercase"
    End Get
    Set(ByVal Value As CheckState)
      SetCurrentStyle(FieldStyleEnum.TextTransform, If(CBool(Value), "uppercase", ""))
    End Set
  End Property

  ' Bold.
  Private Property FieldBold() As CheckState
    Get
      Dim Value As CheckState = CheckState.Indeterminate
      ' Any computed weight above 400 counts as bold, so 700 reads as bold and 400 as not bold.
      Value = GetCurrentStyle.fontWeight > 400
      Return Value
    End Get
    Set(ByVal Value As CheckState)
      SetCurrentStyle(FieldStyleEnum.FontWeight, If(CBool(Value), "bold", "normal"))
    End Set
  End Property

  ' Colour.
  Private Property FieldColour() As Color
    Get
      Return CStr(GetCurrentStyle.color).FromHtml
    End Get
    Set(ByVal Value As Color)
      SetCurrentStyle(FieldStyleEnum.Colour, Value.ToHtml)
    End Set
  End Property

  ' Fonts
  Private Property FieldFont() As Font
    Get
      Dim FS As FontStyle
      Dim P As Decimal = GetCurrentSize
      Dim N As String = GetCurrentStyle.fontFamily
      ' Each flag is multiplied by the negated FontStyle value: a true FieldBold gives -1 × -1 =
      ' 1, which is FontStyle.Bold, and a false one gives 0.
      FS = FieldBold * -FontStyle.Bold
      FS += FieldItalic * -FontStyle.Italic
      FS += FieldUline * -FontStyle.Underline
      Return New Font(N, CSng(P), FS)
    End Get
    Set(ByVal F As Font)
      SetCurrentStyle(FieldStyleEnum.FontFamily, F.Name)
      ' The size is always written in points, whatever unit the style used before.
      SetCurrentStyle(FieldStyleEnum.FontSize, F.SizeInPoints & "pt")
      SetCurrentStyle(FieldStyleEnum.FontWeight, If(F.Bold, "bold", ""))
      SetCurrentStyle(FieldStyleEnum.FontStyle, If(F.Italic, "italic", ""))
      SetCurrentStyle(FieldStyleEnum.TextDecoration, If(F.Underline, "underline", ""))
    End Set
  End Property

End Class
