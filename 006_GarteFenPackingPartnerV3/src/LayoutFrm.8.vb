' Handles the menu, toolbar and context-menu commands of a layout editor whose page is an HTML
' document hosted in the wbEdit browser and edited through the mshtml DOM. Frames are absolutely
' positioned div elements appended to dEdit, placed and sized in millimetres through inline style
' strings. Most edits sit between BeginUndo and EndUndo so that each command forms one undo step.
' Handlers either set a format attribute on the selected frames through SetFramesFormat, assign a
' formatting property, or insert HTML and then select LastChild. Table column commands rebuild the
' cells of EditTable and copy its outerHTML back onto ActiveTable. Commands that replace the
' layout first call QueryCancelLeave, and preview and print sit between CheckChangePaper(True) and
' CheckChangePaper(False).
Imports mshtml
Imports GarteFen.Win32
Imports Microsoft.WindowsAPICodePack.Shell
Imports System.Printing.PrintQueue

Partial Public Class LayoutFrm
  Inherits TabForm

  ''' <summary>
  ''' Shifts every selected frame by x and y millimetres as one undo step, then redraws the drag
  ''' bars and the position readout before the step is closed.
  ''' </summary>
  Private Sub MoveFields(ByVal x As Integer, ByVal y As Integer)
    BeginUndo("Move Field")
    For Each Elem As IHTMLElement In SelectedFrames
      ' Val reads only the leading number of a style such as "12.5mm". Because + binds tighter
      ' than &, the sum is formed first, so 12.5 moved by x = 2 is written back as "14.5mm".
      Elem.style.left = Val(Elem.style.left) + x & "mm"
      Elem.style.top = Val(Elem.style.top) + y & "mm"
    Next
    ShowDragBars()
    ShowFramePos()
    EndUndo()
  End Sub

  ''' <summary>
  ''' Casts the browser's DomDocument to the mshtml HTMLDocument so that execCommand,
  ''' documentElement and getElementsByName can be called on it.
  ''' </summary>
  Private ReadOnly Property MSDoc() As HTMLDocument
    Get
      Return CType(wbEdit.Document.DomDocument, HTMLDocument)
    End Get
  End Property

  Private ReadOnly Property MSBody() As HTMLBody
    Get
      Return CType(MSDoc.body, HTMLBody)
    End Get
  End Property

  ''' <summary>
  ''' Paper size lives only in the Paper element's inline style. The getter parses the number, so
  ''' "297mm" reads as 297, and the setter writes it back with an "mm" suffix.
  ''' </summary>
  Private Property PaperHeight() As Single
    Get
      Return CSng(Val(Paper.style.height))
    End Get
    Set(ByVal value As Single)
      Paper.style.height = value & "mm"
      ' Refreshes the tooltip from both style strings, giving text such as "Page size: 210mm x
      ' 297mm". PaperWidth does the same thing.
      Paper.title = "Page size: " & Paper.style.width & " x " & Paper.style.height
    End Set
  End Property

  Private Property PaperWidth() As Single
    Get
      Return CSng(Val(Paper.style.width))
    End Get
    Set(ByVal value As Single)
      Paper.style.width = value & "mm"
      Paper.title = "Page size: " & Paper.style.width & " x " & Paper.style.height
    End Set
  End Property

  ''' <summary>
  ''' Starts a new layout from a .pt3 template chosen in TemplateFolder. The dialog is shown through
  ''' NonModal.ShowCentre, and LoadLayout runs only when the dialog returns OK.
  ''' </summary>
  Private Sub NewMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewMenu.Click
    Using Open As OpenFileDialog = New OpenFileDialog
      Open.Title = "New Layout - choose a template"
      Open.FileName = "*.pt3"
      Open.InitialDirectory = FileMod.TemplateFolder
      Open.Filter = "Packing Partner V3 Layout Templates|*.pt3"
      Open.FilterIndex = 0
      If NonModal.ShowCentre(Open) = Windows.Forms.DialogResult.OK Then
        LoadLayout(Open.FileName)
      End If
    End Using
  End Sub

  Private Sub PreviewMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewMenu.Click
    PreviewDesign(True)
  End Sub

  Private Sub PrintMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintMenu.Click
    PreviewDesign(False)
  End Sub

  ''' <summary>
  ''' Preview = True previews and False prints. The printer receives the whole document as
  ''' outerHTML, together with either sample records or the active record.
  ''' </summary>
  Private Sub PreviewDesign(ByVal Preview As Boolean)
    ' CheckChangePaper(True) before printing and CheckChangePaper(False) after it bracket the
    ' print job, so the second call must run even when printing is only previewed.
    CheckChangePaper(True)
    With LayoutPrinter
      .PreviewHtml = MSDoc.documentElement.outerHTML
      ' If the active record has no SaleID, dummy records are used instead. Their argument is the
      ' number of elements named "repeat" less one, so three such elements pass 2.
      If RecordTab.ActiveRecord.SaleID = "" Then
        .Printer.Records = DummyRecords(MSDoc.getElementsByName("repeat").length - 1)
      Else
        .Printer.Records = RecordMod.ToArray(RecordTab.ActiveRecord)
      End If
      .Printer.Settings = Settings
      ' The selected-only and reverse-order options are switched off for layout printing.
      .Printer.chSelected.Enabled = False
      .Printer.chReverse.Enabled = False
      .Printer.Print(Preview, False)
      ' Settings are copied back so that changes made in the print dialog stay in effect for the
      ' next preview.
      Settings = .Printer.Settings
    End With
    CheckChangePaper(False)
  End Sub

  ''' <summary>
  ''' Returns True when the caller should abandon its action. An unchanged layout, and the No
  ''' button, both leave the function without a Return, so it yields False and the caller goes on.
  ''' </summary>
  Private Function QueryCancelLeave() As Boolean
    If LayoutChanged() Then
      Select Case Msg.Show("Layout has changed. Do you want to save the changes?", "Layout Editor",
             "", ExtMsgBox.MsgButtons.YesNoCancel, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        Case ExtMsgBox.MsgResult.Button1
          ' Yes saves the layout, and the caller is cancelled only if the save fails.
          Return Not SaveLayout(False, False)
        Case ExtMsgBox.MsgResult.Button3
          Return True
      End Select
    End If
  End Function

  ''' <summary>
  ''' Loads one image into Images(Index) and does nothing for an empty Src, because a string
  ''' compares greater than "" only when it has characters.
  ''' </summary>
  Private Sub ReadImage(ByRef Images() As System.Drawing.Image, ByVal Src As String, ByRef Index As Integer)
    If Src > "" Then
      Try
        ExtensionMod.Resize(Images, Index, False)
        ' Sources beginning with "file" are converted to a path through ToPath. Any other source
        ' is treated as a name relative to TempFolder.
        If Src.StartsWith("file") Then
          ExtensionMod.Load(Images(Index), ToPath(Src))
        Else
          ExtensionMod.Load(Images(Index), String.Format("{0}{1}", TempFolder, Src))
        End If
      Catch ex As Exception
        WriteCatch(ex, "")
      End Try
      ' Index advances even when the load threw and was logged, so the next image always goes into
      ' the next slot.
      Index += 1
    End If
  End Sub

  Private Sub mnAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnAppend.Click
  End Sub

  Private Sub mnAppend_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnAppend.DropDownOpening
    ' The three append choices are checked from the active frame's afterpage attribute only when
    ' afterlast is set. Otherwise all three are cleared.
    If GetBool(ActiveFrame, "afterlast") Then
      mnAppendEnd.Checked = GetStr(ActiveFrame, "afterpage") = "end"
      mnAppendEven.Checked = GetStr(ActiveFrame, "afterpage") = "even"
      mnAppendOdd.Checked = GetStr(ActiveFrame, "afterpage") = "odd"
    Else
      mnAppendEnd.Checked = False
      mnAppendEven.Checked = False
      mnAppendOdd.Checked = False
    End If
  End Sub

  Private Sub mnBold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnBold.Click
    ' Formatting toggles act only while the editor browser has focus.
    If wbEdit.Focused Then
      FieldBold = CType(Not CType(FieldBold, Integer), CheckState)
    End If
  End Sub

  Private Sub mnCaps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnCaps.Click
    If wbEdit.Focused Then
      FieldAllCaps = CType(Not CType(FieldAllCaps, Integer), CheckState)
    End If
  End Sub

  Private Sub mnCode128_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnCode128.Click
    SetFrameBarcode("code128")
  End Sub

  Private Sub mnCode39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnCode39.Click
    SetFrameBarcode("code39")
  End Sub

  Private Sub mnBarcodeNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnBarcodeNone.Click
  End Sub

  Private Sub mnCodeQR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnCodeQR.Click
    SetFrameBarcode("codeQR")
  End Sub

  Private Sub mnCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnCut.Click, cmCut.Click
    If wbEdit.Focused Then
      Cut()
    End If
  End Sub

  Private Sub mnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnCopy.Click, cmCopy.Click
    If wbEdit.Focused Then
      Copy()
    End If
  End Sub

  Private Sub mnPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnPaste.Click, cmPaste.Click
    If wbEdit.Focused Then
      Paste()
    End If
  End Sub

  ''' <summary>
  ''' Paste is one undo step. Outside frame text it appends frames or an image. Inside frame text it
  ''' replaces the current text range.
  ''' </summary>
  Private Sub Paste()
    BeginUndo("Paste")
    If Not IsEditingFrameText() Then
      Dim Index As Object
      ' "PPV3 Layout" is the clipboard format that carries frame HTML.
      If Clipboard.ContainsData("PPV3 Layout") Then
        ' The child count is taken before the insert. Pasted frames are appended at the end, so
        ' this count is the index of the first pasted frame: with 4 children already present, the
        ' new frames start at index 4.
        Index = dEdit.children.length
        dEdit.insertAdjacentHTML("beforeend", Clipboard.GetData("PPV3 Layout"))
        SelectPasted(Index)
        ' Tab order is rebuilt because new frames were added.
        BGSetTabOrder()
      ElseIf Clipboard.ContainsImage Then
        InsertImageFrame(Clipboard.GetImage)
      End If
    Else
      ' Inside frame text, the clipboard text is inserted as plain text.
      TextRange.text = Clipboard.GetText
    End If
    EndUndo()
  End Sub

  Private Sub mnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnUndo.Click
    Undo()
  End Sub

  ''' <summary>
  ''' Runs the browser's own Redo command. Drag bars are shown only when the active frame is a
  ''' table.
  ''' </summary>
  Private Sub Redo()
    MSDoc.execCommand("Redo")
    If IsActiveTable Then
      ShowDragBars()
    Else
      HideDragBars()
    End If
    ' Tab order is recalculated because a redo can add or remove frames.
    BGSetTabOrder()
  End Sub

  Private Sub mnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnRedo.Click, cmRedo.Click
    If wbEdit.Focused Then
      Redo()
    End If
  End Sub

  Private Sub mnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnDelete.Click, cmDelete.Click
    If wbEdit.Focused = True Then
      Delete(False)
    End If
  End Sub

  Private Sub mnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnClear.Click, cmClear.Click
    ClearFormat()
  End Sub

  Private Sub mnCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnCustomer.Click
  End Sub

  ''' <summary>
  ''' Both the Other and Record menus insert the clicked item's caption as text through SetText.
  ''' </summary>
  Private Sub Other_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnOther.DropDownItemClicked, cmOther.DropDownItemClicked
    SetText(e.ClickedItem.Text)
  End Sub

  Private Sub PerLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmPerLabel.Click, mnPerLabel.Click
    ' sender is late-bound, so the check state is read from whichever menu item raised the event.
    ' This relies on Option Strict being Off.
    SetFramesFormat("perlabel", sender.Checked)
    ShowFrameFormat()
  End Sub

  Private Sub Record_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnRecord.DropDownItemClicked, cmRecord.DropDownItemClicked
    SetText(e.ClickedItem.Text)
  End Sub

  Private Sub mnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnFont.Click
    FontDlg.Font = FieldFont
    FontDlg.Color = FieldColour
    If FontDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
      FontFromDialog()
    End If
  End Sub

  ''' <summary>
  ''' Adds a 50 mm by 10 mm page-number field.
  ''' </summary>
  Private Sub mnNewHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnNewHeader.Click, cmPageFrame.Click
    BeginUndo("Add Header Field")
    ' The top is PaperHeight - MarginTop - 20, and left centres the 50 mm field within the width
    ' left after two left margins. For 210 x 297 paper with both margins at 10, top = 267mm and
    ' left = (210 - 20 - 50) / 2 = 70mm.
    dEdit.insertAdjacentHTML("beforeend", "<div id=pagefield style='position:absolute;height:10mm;width:50mm;top:" & PaperHeight - MarginTop - 20 & "mm;left:" & (PaperWidth - MarginLeft * 2 - 50) / 2 & "mm;overflow:hidden'>{PageNo}</div>")
    SelectFrame(LastChild)
    EndUndo()
  End Sub

  ''' <summary>
  ''' Inserts the CN22 form from a resource and stores PrintMod.SignatureImage in its image
  ''' attribute.
  ''' </summary>
  Private Sub mnNewCN22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnNewCN22.Click, cmCN22.Click
    Dim frm As IHTMLElement
    BeginUndo("Add CN22 Form")
    dEdit.insertAdjacentHTML("beforeEnd", My.Resources.frame_CN22a)
    frm = LastChild
    frm.setAttribute("image", PrintMod.SignatureImage)
    ' The resource's placement is overridden with a 76 mm square at 10 mm, 10 mm.
    frm.style.left = "10mm"
    frm.style.top = "10mm"
    frm.style.width = "76mm"
    frm.style.height = "76mm"
    SelectFrame(frm)
    EndUndo()
  End Sub

  Private Sub mnNewImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnNewImage.Click, cmImage.Click
    Dim Image As System.Drawing.Image = Nothing
    ' LoadImage fills Image through its ByRef argument, and a frame is inserted only when it
    ' returns True.
    If LoadImage(Image) Then
      InsertImageFrame(Image)
    End If
  End Sub

  Private Sub mnNewDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnNewDel.Click, cmDel.Click
    ' Each invoice and delivery command passes a different resource HTML template to
    ' InsertInvoice.
    InsertInvoice(My.Resources.delivery)
  End Sub

  Private Sub mnNewDelImages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnNewDelImages.Click, cmDelImages.Click
    InsertInvoice(My.Resources.delivery_image)
  End Sub

  Private Sub mnNewText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnNewText.Click, cmText.Click
    BeginUndo("Add Text Frame")
    ' A default text frame is 70 x 20 mm at 5 mm, 5 mm. overflow:hidden clips text that runs past
    ' the frame's edges.
    dEdit.insertAdjacentHTML("beforeend", "<div style='position:absolute;top:5mm;left:5mm;width:70mm;height:20mm;overflow:hidden'>Text Frame</div>")
    SelectFrame(LastChild)
    EndUndo()
  End Sub

  Private Sub mnLabelHorz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnLabelHorz.Click, cmLabelHorz.Click
    ' True is passed for the horizontal label command and False for the vertical one.
    InsertLabel(True)
  End Sub

  Private Sub mnLabelVert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnLabelVert.Click, cmLabelVert.Click
    InsertLabel(False)
  End Sub

  Private Sub mnNewInv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnNewInv.Click, cmInv.Click
    InsertInvoice(My.Resources.Invoice)
  End Sub

  Private Sub mnNewInvImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnNewInvImage.Click, cmInvImage.Click
    InsertInvoice(My.Resources.invoice_image)
  End Sub

  Private Sub mnNewInvImageTax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnNewInvImageTax.Click
    InsertInvoice(My.Resources.invoice__image_tax)
  End Sub

  Private Sub mnNewInvVAT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnNewInvVAT.Click, cmInvVAT.Click
    InsertInvoice(My.Resources.invoice_tax)
  End Sub

  Private Sub mnEditCN22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnEditCN22.Click, cmEditCN22.Click
    ' Opens the settings on its tpShipping page.
    NonModal.ShowSettings("tpShipping", "")
  End Sub

  Private Sub mnEditHTML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnEditHTML.Click, cmEditHTML.Click
    EditFrameSource()
  End Sub

  Private Sub mnOnlyFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnOnlyFirst.Click, cmOnlyFirst.Click
    ' Checking onlyfirst clears afterfirst, afterlast and mustprint on the selected frames, so
    ' onlyfirst is never combined with them. Unchecking clears only onlyfirst.
    If sender.Checked Then
      SetFramesFormat("afterfirst", False)
      SetFramesFormat("afterlast", False)
      SetFramesFormat("mustprint", False)
      SetFramesFormat("onlyfirst", True)
    Else
      SetFramesFormat("onlyfirst", False)
    End If
    ' ShowPageView is called here, not ShowFrameFormat.
    ShowPageView()
  End Sub

  Private Sub mnMustExist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnMustExist.Click, cmMustExist.Click
    ' mustexist and mustprint exclude each other: checking one clears the other on the selected
    ' frames.
    If sender.Checked Then
      SetFramesFormat("mustprint", False)
      SetFramesFormat("mustexist", True)
    Else
      SetFramesFormat("mustexist", False)
    End If
    ShowFrameFormat()
  End Sub

  Private Sub mnMustPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmMustPrint.Click, mnMustPrint.Click
    If sender.Checked Then
      SetFramesFormat("mustexist", False)
      SetFramesFormat("mustprint", True)
    Else
      SetFramesFormat("mustprint", False)
    End If
    ShowFrameFormat()
  End Sub

  Private Sub mnReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnReplace.Click
    Using ReplaceForm As New ReplaceDlg
      If ReplaceForm.ShowDialog = Windows.Forms.DialogResult.OK Then
        BeginUndo("Add Replaceable Field")
        ' The rules from ReplaceDlg are stored in the frame's replace attribute, and the frame
        ' shows {Replace} as its text. The undo step is opened only after the dialog returns OK.
        dEdit.insertAdjacentHTML("beforeend", "<div id=replace replace=""" & ReplaceForm.Rules & """ style='position:absolute;top:5mm;left:5mm;width:50mm;height:20mm;overflow:hidden'>{Replace}</div>")
        SelectFrame(LastChild)
        EndUndo()
      End If
    End Using
  End Sub

  Private Sub mnSkipBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnSkipBack.Click, cmSkipBack.Click
    ' skipback follows the menu item's check state.
    If sender.Checked Then
      SetFramesFormat("skipback", True)
    Else
      SetFramesFormat("skipback", False)
    End If
    ShowFrameFormat()
  End Sub

  Private Sub mnEditReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnEditReplace.Click, cmEditReplace.Click
    EditReplaceable()
  End Sub

  Private Sub mnShowText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnShowText.Click
    ' The barcode text setting follows the menu item's check state.
    FrameBarcodeText = mnShowText.Checked
  End Sub

  Private Sub mnItalic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnItalic.Click
    If wbEdit.Focused Then
      FieldItalic = CType(Not CType(FieldItalic, Integer), CheckState)
    End If
  End Sub

  Private Sub mnUline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnUline.Click
    If wbEdit.Focused Then
      FieldUline = CType(Not CType(FieldUline, Integer), CheckState)
    End If
  End Sub

  Private Sub mnWordWrap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnWordWrap.Click, cmWordWrap.Click
    ' Unlike the other text toggles, word wrap is not limited to times when the browser has focus.
    FieldWrap = CType(Not CType(FieldWrap, Integer), CheckState)
  End Sub

  ''' <summary>
  ''' The recent item's Name holds the layout path passed to LoadLayout, and nothing loads if
  ''' QueryCancelLeave returns True.
  ''' </summary>
  Private Sub MenRecent_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenRecent.DropDownItemClicked
    If Not QueryCancelLeave() Then
      LoadLayout(e.ClickedItem.Name)
    End If
  End Sub

  Private Sub mnOpen64_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnOpen64.Click
    If Not QueryCancelLeave() Then
      LoadLayout(PrintMod.Commercial64File)
    End If
  End Sub

  Private Sub mnOpenA4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnOpenA4.Click
    If Not QueryCancelLeave() Then
      LoadLayout(PrintMod.CommercialA4File)
    End If
  End Sub

  ''' <summary>
  ''' Opens a .pl3 layout after QueryCancelLeave. Layouts are always loaded from LayoutFolder.
  ''' </summary>
  Private Sub mnOpenLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnOpenLayout.Click
    Dim Layout As String

    If Not QueryCancelLeave() Then
      Using Open As OpenFileDialog = New OpenFileDialog
        Open.Title = "Open - choose a layout"
        Open.FileName = "*.pl3"
        Open.InitialDirectory = LayoutFolder
        Open.Filter = "Packing Partner V3 Layouts|*.pl3"
        Open.FilterIndex = 0
        If NonModal.ShowCentre(Open) = Windows.Forms.DialogResult.OK Then
          Layout = Open.FileName
          ' The folder comparison ignores case. A file that lives elsewhere is copied into
          ' LayoutFolder under the same file name, overwriting any existing copy, and the copy is
          ' opened.
          If Not FolderPart(Open.FileName, True).Equals(LayoutFolder, StringComparison.OrdinalIgnoreCase) Then
            Layout = LayoutFolder & FilePart(Open.FileName)
            If CopyFileOverwrite(Open.FileName, Layout) Then
              LoadLayout(Layout)
            Else
              ' When the copy fails, the message is shown only if Err carries a description.
              If Err.Description > "" Then
                Msg.Show(Err.Description, "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
              End If
            End If
          Else
            LoadLayout(Layout)
          End If
        End If
      End Using
    End If
  End Sub

  Private Sub mn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mn0.Click
    ' Rotate takes degrees, one of 0, 90, 180 or 270.
    Rotate = 0
  End Sub

  Private Sub mn180_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mn180.Click
    Rotate = 180
  End Sub

  Private Sub mn270_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mn270.Click
    Rotate = 270
  End Sub

  Private Sub mn90_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mn90.Click
    Rotate = 90
  End Sub

  Private Sub msCentre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msCentre.Click
    FieldAlign = FieldAlignEnum.Centre
    ' Toolbar buttons are refreshed so that they reflect the new alignment.
    EnableToolBarButtons()
  End Sub

  Private Sub msJustify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msJustify.Click
    FieldAlign = FieldAlignEnum.Justify
    EnableToolBarButtons()
  End Sub

  Private Sub msLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msLeft.Click
    FieldAlign = FieldAlignEnum.Left
    EnableToolBarButtons()
  End Sub

  Private Sub msRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msRight.Click
    FieldAlign = FieldAlignEnum.Right
    EnableToolBarButtons()
  End Sub

  Private Sub mnWide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnWide.Click
    SetFrameBarcode("3 of 9 Wide")
  End Sub

  Private Sub mnNarrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnNarrow.Click
    SetFrameBarcode("3 of 9 Narrow")
  End Sub

  Private Sub msBdr1px_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msBdr1px.Click
    ' Each border-width command assigns one BorderWidthEnum value.
    BorderWidth = BorderWidthEnum.Bdr1px
  End Sub

  Private Sub msBdr1mm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msBdr1mm.Click
    BorderWidth = BorderWidthEnum.Bdr1mm
  End Sub

  Private Sub msBdr2mm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msBdr2mm.Click
    BorderWidth = BorderWidthEnum.Bdr2mm
  End Sub

  Private Sub msBdr3mm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msBdr3mm.Click
    BorderWidth = BorderWidthEnum.Bdr3mm
  End Sub

  Private Sub msBdr4mm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msBdr4mm.Click
    BorderWidth = BorderWidthEnum.Bdr4mm
  End Sub

  Private Sub msBdr5mm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msBdr5mm.Click
    BorderWidth = BorderWidthEnum.Bdr5mm
  End Sub

  Private Sub msBdrHalf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msBdrHalf.Click
    BorderWidth = BorderWidthEnum.BdrHalf
  End Sub

  Private Sub msBdrAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnBdrAll.Click
    BorderStyle = BorderStyleEnum.BdrAll
  End Sub

  Private Sub msBdrNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnBdrNone.Click
    BorderStyle = BorderStyleEnum.BdrNone
  End Sub

  Private Sub msBdrTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msBdrTop.Click
    ' BorderStyle is used as a set of bit flags. From BdrAll it first drops to BdrNone, so
    ' clicking Top gives only Top. Otherwise the edge is ORed in, so Top then Left gives Top Or
    ' Left. Clicking an edge that is already set leaves it set.
    BorderStyle = If(BorderStyle = BorderStyleEnum.BdrAll, BorderStyleEnum.BdrNone, BorderStyle) Or BorderStyleEnum.BdrTop
  End Sub

  Private Sub msBdrLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnBdrLeft.Click
    BorderStyle = If(BorderStyle = BorderStyleEnum.BdrAll, BorderStyleEnum.BdrNone, BorderStyle) Or BorderStyleEnum.BdrLeft
  End Sub

  Private Sub msBdrRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msBdrRight.Click
    BorderStyle = If(BorderStyle = BorderStyleEnum.BdrAll, BorderStyleEnum.BdrNone, BorderStyle) Or BorderStyleEnum.BdrRight
  End Sub

  Private Sub msBdrBottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msBdrBottom.Click
    BorderStyle = If(BorderStyle = BorderStyleEnum.BdrAll, BorderStyleEnum.BdrNone, BorderStyle) Or BorderStyleEnum.BdrBottom
  End Sub

  Private Sub mnBdrColor_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnBdrColor.DropDownItemClicked
    ' Opening the dropdown loads the current BorderColour into the picker, and clicking an item
    ' writes the picker's colour back.
    BorderColour = mnBorderColour.Colour
  End Sub

  Private Sub mnBdrColor_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnBdrColor.DropDownOpening
    mnBorderColour.Colour = BorderColour
  End Sub

  Private Sub mnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnSelectAll.Click
    If wbEdit.Focused Then
      ' While frame text is being edited, the browser's selectAll selects that text. Otherwise
      ' every frame is selected.
      If IsEditingFrameText() Then
        MSDoc.execCommand("selectAll")
      Else
        SelectAllFrames()
      End If
    End If
  End Sub

  ''' <summary>
  ''' Resizes the two header columns on either side of the dragged bar, using pixel positions from
  ''' the browser's offsetLeft.
  ''' </summary>
  Private Sub MoveDragBar(ByVal Pos As Point)
    Dim Tbl As IHTMLElement
    Dim BarNo As Integer
    Dim OldWidth As Integer
    Dim NewWidth As Integer
    Dim Col As IHTMLElement

    Tbl = ActiveFrame
    BarNo = ToInt(DragBar.id)
    ' The column on the left gets the span from the element before the bar to the pointer, and the
    ' column on the right gets the span from the pointer to the element after the bar.
    OldWidth = Pos.X - PrevSibling(DragBar, 1).offsetLeft
    NewWidth = NextSibling(DragBar, 1).offsetLeft - Pos.X
    ' The bar's id is a 1-based column number, so bar N adjusts the zero-based header child N - 1
    ' and the one after it.
    Col = Child(Query(Tbl, "thead>tr"), BarNo - 1)
    ' Widths are stored as percentages of the table's width, rounded to three places. In a 400 px
    ' table, with the pointer at 180, the element before at 100 and the element after at 300, the
    ' widths become 20% and 30%.
    Col.style.width = Math.Round(OldWidth / Tbl.offsetWidth * 100, 3) & "%"
    Col = NextSibling(Col, 1)
    Col.style.width = Math.Round(NewWidth / Tbl.offsetWidth * 100, 3) & "%"
    ' SetDragBars repositions the bars to match the new widths.
    SetDragBars()
  End Sub

  Private Sub mnShowRows_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnShowRows.DropDownItemClicked, cmShowRows.DropDownItemClicked
    Dim AddRow As IHTMLElement

    BeginUndo("Show Row")
    ' The clicked item's text is the id of a row inside ActiveTable.
    AddRow = Query(ActiveTable, "#" & e.ClickedItem.Text)
    ' Only an empty inline display counts as visible, and such a row is hidden. Any other value
    ' becomes visible again, because assigning Nothing clears the inline value.
    If AddRow.style.display = "" Then
      AddRow.style.display = "none"
    Else
      AddRow.style.display = Nothing
    End If
    EndUndo()
  End Sub

  Private Sub mnInsColumn_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnInsColumn.DropDownItemClicked, cmInsColumn.DropDownItemClicked
    Dim Tbl As IHTMLTable
    Dim Pos As Integer
    Dim Cell As HTMLTableCell
    Dim Cells() As IHTMLElement

    Tbl = EditTable

    ' MergeIndex + 1 gives the 1-based nth-child position of the column that the new one goes in
    ' front of.
    Pos = e.ClickedItem.MergeIndex + 1
    ' The new header gets a 5% width and shows its own position number as its caption.
    Query(Tbl, String.Format("thead>tr>th:nth-child({0})", Pos)).insertAdjacentHTML("beforebegin", String.Format("<th class='td' style='width:5%'>{0}</th>", Pos))
    Query(Tbl, String.Format("tbody>tr>td:nth-child({0})", Pos)).insertAdjacentHTML("beforebegin", "<td class='td'></td>")

    ' The colSpan of the first cell in the last footer row decides where the footer grows. If it
    ' spans 3, inserting at Pos 2 widens the first cell of each footer row to 4, while inserting
    ' at Pos 5 widens each second cell, so every footer row still covers every column.
    If Pos <= MSCell(Query(Tbl, "tfoot>tr:last-child>td")).colSpan Then
      'If it is not to the right of all the merging then the foot will need to be merged as well
      Cells = QueryAll(Tbl, "tfoot>tr>td:nth-child(1)")
      For n As Integer = 0 To Cells.Length - 1
        Cell = CType(Cells(n), HTMLTableCell)
        'This is to compensate for the one new cell inserted before it
        Cell.colSpan += 1
      Next n
    Else
      ''it is off to the right
      ''but the cells must be extended or reduced so the row is still complete
      Cells = QueryAll(Tbl, "tfoot>tr>td:nth-child(2)") ''first is merged

      For Each Cell In Cells
        Cell.colSpan += 1 ''compensate for the one new cell
      Next

    End If
    ' Redefine the row and then the table collections on the original low level object to correspond 
    CObj(ActiveTable).outerHTML = CObj(Tbl).outerHTML
    CObj(Query(ActiveTable, String.Format("thead>tr>th:nth-child({0})", Pos))).focus()
    ShowDragBars()
  End Sub

  Private Sub mnRemColumn_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnRemColumn.DropDownItemClicked, cmRemColumn.DropDownItemClicked
    Dim Pos As Integer
    Dim Tbl As IHTMLTable
    Dim Cells() As IHTMLElement
    Dim Cell As HTMLTableCell

    ' Mirrors column insertion, using the same position rule and the same footer test.
    Tbl = EditTable
    Pos = e.ClickedItem.MergeIndex + 1
    RemoveNode(Query(Tbl, String.Format("thead>tr>th:nth-child({0})", Pos)), True)
    RemoveNode(Query(Tbl, String.Format("tbody>tr>td:nth-child({0})", Pos)), True)
    If Pos <= MSCell(Query(Tbl, "tfoot>tr:last-child>td")).colSpan Then
      'If it is not to the right of all the merging then the foot will need to be merged as well
      Cells = QueryAll(Tbl, "tfoot>tr>td:nth-child(1)")
      For n As Integer = 0 To Cells.Length - 1
        Cell = CType(Cells(n), HTMLTableCell)
        ' A span is reduced only while it is above 1, so no footer cell drops to a span of zero.
        ' With a first cell spanning 3 and Pos 2, the span becomes 2.
        If Cell.colSpan > 1 Then
          Cell.colSpan -= 1
        End If
      Next n
    Else
      'it is to the right of all merging
      'but the cells must be extended or reduced so the row is still complete
      Cells = QueryAll(Tbl, "tfoot>tr>td:nth-child(2)")
      For Each Cell In Cells
        If Cell.colSpan > 1 Then
          Cell.colSpan -= 1 ' compensate for the removed cell, 
        End If
      Next
    End If
    ''Redefine the row and then the table collections on the original low level object to correspond 
    CObj(ActiveTable).outerHTML = CObj(Tbl).outerHTML
    ShowDragBars()
  End Sub
End Class
