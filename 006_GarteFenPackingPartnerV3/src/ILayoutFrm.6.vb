' Implements the layout editor's menu and context-menu actions, with the label, text, header,
' replaceable and CN22 frames inserted as absolutely positioned divs appended to the end of dEdit.
' Each of those inserts is wrapped in BeginUndo/EndUndo and then selects the new frame through
' LastChild, so they depend on the new div landing last in Frames(). LoadLayout fills the
' measurement boxes and frame HTML from a LayoutStruct, refreshes the page view and then stores a
' hash of the document body in LayoutMD5. LayoutChanged compares against that hash to decide
' whether the layout is unsaved. Other handlers toggle per-frame print flags and barcode settings
' and keep the recent-files queue shown in the Layout menu.
Option Explicit On
Option Infer Off
Imports System
Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports GarteFen.Extensions
Imports GarteFen.Win32
Partial Public Class ILayoutFrm : Inherits HForm

''' <summary>
''' Horz picks a 150mm wide by 100mm high frame, otherwise 100mm by 150mm, both at 5mm/5mm with the
''' {Label} placeholder. The frame is auto-sized and selected inside the same undo step, so one Undo
''' removes the whole insert.
''' </summary>
Private Sub InsertLabel(ByVal Horz As Boolean)
BeginUndo("Add Label Frame")
If Horz Then
    dEdit.insertAdjacentHTML("beforeend", _
"<div style='position:absolute;top:5mm;left:5mm;width:150mm;height:100mm;overflow:hidden' autofit=true>{Label}</div>")
Else
    dEdit.insertAdjacentHTML("beforeend", _
"<div style='position:absolute;top:5mm;left:5mm;width:100mm;height:150mm;overflow:hidden' autofit=true>{Label}</div>")
End If
' LastChild is the final entry of Frames(), which is the div just appended with "beforeend";
' inserting anywhere else would size and select the wrong frame.
AutoSizeFrame(LastChild)
SelectFrame(LastChild)
EndUndo()
End Sub

''' <summary>
''' Assigns Value unchanged to the one CSS property chosen by Selector, so callers must pass
''' complete CSS values with units (for example "10mm"). A selector with no matching Case leaves the
''' style untouched.
''' </summary>
Private Sub InsertStyle(ByVal Style As mshtml.IHTMLStyle, ByVal Selector As FieldStyleEnum, ByVal Value As Object)

Select Case Selector
Case FieldStyleEnum.Align : Style.textAlign = Value
Case FieldStyleEnum.Colour : Style.color = Value
Case FieldStyleEnum.FontFamily : Style.fontFamily = Value
Case FieldStyleEnum.FontSize : Style.fontSize = Value
Case FieldStyleEnum.FontStyle : Style.fontStyle = Value
Case FieldStyleEnum.FontWeight : Style.fontWeight = Value
Case FieldStyleEnum.Height : Style.height = Value
Case FieldStyleEnum.Left : Style.left = Value
Case FieldStyleEnum.TextDecoration : Style.textDecoration = Value
Case FieldStyleEnum.TextTransform : Style.textTransform = Value
Case FieldStyleEnum.Top : Style.top = Value
Case FieldStyleEnum.Width : Style.width = Value
' Rotation goes through setAttribute rather than a style property; a Value of 90 becomes the
' string "rotate(90deg)".
Case FieldStyleEnum.Rotate : Style.setAttribute("transform", _
"rotate(" & Value & "deg)")
End Select
End Sub

''' <summary>
''' The main menu and the context menu share this handler, and the clicked item's caption is passed
''' to SetText as the text to insert.
''' </summary>
Private Sub Invoice_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) _
Handles mnInvoice.DropDownItemClicked, cmInvoice.DropDownItemClicked
SetText(e.ClickedItem.Text)
End Sub

Private Function IsFrameActive() As Boolean
Return ActiveFrame() IsNot Nothing
End Function

Private Sub Items_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) _
Handles mnItems.DropDownItemClicked, cmItems.DropDownItemClicked
SetText(e.ClickedItem.Text)
End Sub

''' <summary>
''' The getter uses Val, which reads only the leading number, so a height of "100mm" gives 100 and
''' the unit is dropped. The setter always writes millimetres and redraws the repeated labels so the
''' preview matches.
''' </summary>
Private Property LabelHeight() As Single
Get
Return Val(Label.style.height)
End Get
Set(ByVal value As Single)
Label.style.height = value & "mm"
DrawLabelRepeat()
End Set
End Property

Private Property LabelWidth() As Single
Get
Return Val(Label.style.width)
End Get
Set(ByVal value As Single)
Label.style.width = value & "mm"
DrawLabelRepeat()
End Set
End Property

Private Sub Last_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
Handles mnAfterLast.CheckedChanged, cmAfterLast.CheckedChanged
' The checkbox icon is rebuilt from the resource image for the new checked state; the other
' CheckedChanged handlers below follow the same pattern.
sender.image = Checked(My.Resources.last, sender.checked)
End Sub

Private ReadOnly Property LastChild() As mshtml.IHTMLElement
Get
' When there are no frames the index is -1, and ElementAtOrDefault then returns Nothing instead of
' throwing.
Return Frames().Cast(Of Object).ElementAtOrDefault(Frames.Length - 1)
End Get
End Property

Private Sub LayoutBtn_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles LayoutBtn.DropDownOpening
' The Recent submenu is rebuilt on every opening, so it always reflects the current queue.
MenRecent.DropDownItems.Clear()
MenRecent.Enabled = RecentList.Count <> 0
For Each Name As String In RecentList
    Dim Item As New ToolStripMenuItem
    Item.Text = FilePart(Name)
    Item.Name = Name
    ' Inserting each item at position 0 reverses the queue order, so the most recently enqueued
    ' file appears at the top. Name keeps the full path for MenRecent_DropDownItemClicked, while
    ' Text shows only the file part.
    MenRecent.DropDownItems.Insert(0, Item)
Next
End Sub

Private Function LayoutChanged() As Boolean
' Until a hash has been recorded, the function leaves with its default result of False, so the
' layout counts as unchanged.
If LayoutMD5 = Nothing Then Exit Function
' Any difference in the body HTML counts as a change, but edits that return the HTML to exactly
' its loaded form hash equal and count as unchanged.
Return MD5Uni(MSDoc.body.outerHTML) <> LayoutMD5
End Function

Private Sub LayoutTab_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles Me.Enter
ShowLayoutName()
End Sub

Private Sub LayoutTab_KeyDown(ByVal sender As System.Object, _
ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
If e.KeyCode = Keys.S Then
    ' Ctrl+Shift is tested first because a Ctrl+Shift+S press also satisfies the plain Ctrl test.
    If e.Control And e.Shift Then
        SaveLayout(True, True)
    ElseIf e.Control Then
        SaveLayout(False, False)
    End If
End If
End Sub

Private Sub LayoutTab_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles MyBase.Load
' With Resume Next, any step that fails is skipped and the rest of the form setup still runs.
On Error Resume Next
SplashState = "Loading layouts..."
tStrip.Renderer = Render
tsView.Renderer = Render
mContext.Renderer = Render
tHint.Navigate("layouts.html")
wbEdit.DocumentText = LayoutHtml
' populate insert menu (2 parts)
AddMenuItems(mnDelivery, My.Resources.field_contact, "Del")
AddMenuItems(mnCustomer, My.Resources.field_contact, "Cus")
AddMenuItems(mnRecord, My.Resources.field_record, "")
AddMenuItems(mnInvoice, My.Resources.field_invoice, "")
AddMenuItems(mnInvoice, My.Resources.field_lists, "")
AddMenuItems(mnLists, My.Resources.field_lists, "")
AddMenuItems(mnItems, My.Resources.field_items, "")
AddMenuItems(mnCarrier, My.Resources.field_carrier, "")
AddMenuItems(mnSender, My.Resources.field_sender, "")
AddMenuItems(mnOther, My.Resources.field_other, "")
AddMenuItems(cmDelivery, My.Resources.field_contact, "Del")
AddMenuItems(cmCustomer, My.Resources.field_contact, "Cus")
AddMenuItems(cmRecord, My.Resources.field_record, "")
AddMenuItems(cmInvoice, My.Resources.field_invoice, "")
AddMenuItems(cmLists, My.Resources.field_lists, "")
AddMenuItems(cmItems, My.Resources.field_items, "")
AddMenuItems(cmCarrier, My.Resources.field_carrier, "")
AddMenuItems(cmSender, My.Resources.field_sender, "")
AddMenuItems(cmOther, My.Resources.field_other, "")
tsView.Renderer = Render
EditDlg.FormBorderStyle = FormBorderStyle.SizableToolWindow
LoadRecentList()
Me.Hide()
End Sub

''' <summary>
''' Each printer paper size produces two entries, Landscape then Portrait, so three sizes give six
''' items.
''' </summary>
Public Sub ListPaperSizes()
cbPageSize.Items.Clear()
For Each Paper As PaperSize In Me.Settings.PaperSizes
    cbPageSize.Items.Add(Paper.PaperName & " Landscape")
    cbPageSize.Items.Add(Paper.PaperName & " Portrait")
Next
End Sub

Private Sub Lists_DropDownItemClicked(ByVal sender As System.Object, _
ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) _
Handles mnLists.DropDownItemClicked, cmLists.DropDownItemClicked
SetText(e.ClickedItem.Text)
End Sub

Private Sub LoadLayout(ByVal FileName As String)
' If the layout file cannot be read the load stops; any other failing step is skipped and the rest
' of the load still runs, including the hash at the end.
On Error Resume Next
' When called from recent list FileName (.pl3 or .pt3) is fully qualified
Loading = True
Dim L As LayoutStruct
' An empty name loads the built-in default layout and leaves the recent list untouched.
If FileName = "" Then
    L = DefaultLayout()
Else
    ' Err is cleared first so the test below sees only an error raised by GetLayout under Resume
    ' Next.
    Err.Clear()
    L = GetLayout(FileName)
    If Err.Number <> 0 Then
        Msg.Show(Err.Description, "", "", ExtMsgBox.MsgButtons.OK, ExtMsgBox.MsgIcons.None, ExtMsgBox.MsgBeeps.Default, "", "")
        ' The flag is reset on this early exit too, so it does not remain True after a failed
        ' load.
        Loading = False
        Exit Sub
    End If
    ' Only .pl3 layouts enter the recent list and keep their file name and title; .pt3 loads are
    ' given no file name or title. Any other name keeps whatever GetLayout returned.
    If FileName.ToLower.EndsWith(".pl3") Then
        AddRecentList(FileName)
        L.FileName = FileName
        L.Title = FileTitle(FileName)
    ElseIf FileName.ToLower.EndsWith("pt3") Then
        L.FileName = ""
        L.Title = ""
    End If
End If
' Show values for measurements etc
txMarginLeft.Text = L.MarginLeft
txMarginTop.Text = L.MarginTop
txLabelWidth.Text = L.LabelWidth
txLabelHeight.Text = L.LabelHeight
txCountAcross.Text = L.CountAcross
txCountDown.Text = L.CountDown
txGapAcross.Text = L.GapAcross
txGapDown.Text = L.GapDown
Loading = False
' load fields ( blocks events from mucking about)
dEdit.contentEditable = False
dEdit.innerHTML = L.Fields
InitializeFrames()
dEdit.contentEditable = True
' show page size with landscape/portrait
Me.Settings = L.Settings
ListPaperSizes() ' includes Custom
ChangePaperSize() ' may have Custom or change Portrait/Lanscape
SetLayoutName(L)
DrawLabelRepeat()
UpdateToolBar()
SetTabOrder(True)
SetFramesImage()
ShowPageView()
' The hash is taken only after every refresh step above. If any of those steps altered the HTML
' after the hash, a freshly loaded layout would immediately report as changed.
LayoutMD5 = MD5Uni(MSDoc.body.outerHTML)
tHint.Navigate("")
EnableEdit()
End Sub

Private Sub LoadRecentList()
' A missing recent file leaves the queue as it is; otherwise each line is enqueued in file order.
If Not FileExists(RecentFile) Then Exit Sub
For Each Name As String In ReadLines(RecentFile, False)
    RecentList.Enqueue(Name)
Next
End Sub

Private Property MarginLeft() As Single
Get
' Under Resume Next, a failed read (for example with no Label element) ends the getter with its
' default result of 0.
On Error Resume Next
Return Val(Label.style.left)
End Get
Set(ByVal value As Single)
' Setting a margin moves the label origin, then redraws the repeats and the drag bars so both
' follow the new position.
Label.style.left = value & "mm"
DrawLabelRepeat()
ShowDragBars()
End Set
End Property

Private Property MarginTop() As Single
Get
On Error Resume Next
Return Val(Label.style.top)
End Get
Set(ByVal value As Single)
Label.style.top = value & "mm"
DrawLabelRepeat()
ShowDragBars()
End Set
End Property

Private Sub mContext_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
Handles mContext.Opening
On Error Resume Next
' adjust context menu accordingly
Dim Frame As mshtml.IHTMLElement = ActiveFrame()
' Three states drive the menu: an active frame, a text-only selection inside it, and a control
' selection in the document.
Dim HasFrame As Boolean = Frame IsNot Nothing
Dim HasText As Boolean = TextOnlySelected()
Dim HasControl As Boolean = _
 (MSDoc.selection.type = "Control")
' A frame whose id is "replace" (as created by mnReplace_Click) shows Edit Replace; a "cn22" id
' shows Edit CN22.
Dim IsReplace As Boolean = IsID(Frame, "replace")
cmFrame.Visible = HasControl
cmField.Visible = HasFrame And HasText
cmFormat.Visible = HasFrame
cmSep1.Visible = HasControl Or HasFrame
cmCut.Enabled = HasFrame
cmCopy.Enabled = HasFrame
cmDelete.Enabled = HasFrame
cmUndo.Enabled = MSDoc.queryCommandEnabled("Undo")
cmRedo.Enabled = MSDoc.queryCommandEnabled("Redo")
cmToBack.Enabled = HasFrame
cmToFront.Enabled = HasFrame
Dim IsCN22 As Boolean = IsID(Frame, "cn22")
cmEditReplace.Visible = IsReplace
cmEditCN22.Visible = IsCN22
' Holding Ctrl while the menu opens enables raw HTML editing even for replaceable and CN22 frames.
' Without Ctrl, those frames are edited only through their dedicated items.
If My.Computer.Keyboard.CtrlKeyDown Then
    cmEditHTML.Enabled = HasFrame
Else
    cmEditHTML.Enabled = HasFrame And Not (IsReplace Or IsCN22)
End If
EnableSkipMenu(cmSkipBack)
End Sub

Private Sub MenRecent_DropDownItemClicked(ByVal sender As System.Object, _
ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenRecent.DropDownItemClicked
' Item Name holds the full path set when the menu was built; the load is skipped when CancelLeave
' returns True.
If Not CancelLeave() Then LoadLayout(e.ClickedItem.Name)
End Sub

Private Sub mn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mn0.Click
' The four rotation items set Rotate directly in degrees: 0, 90, 180 or 270.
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

Private Sub mnAutoFit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
Handles mnAutoFit.CheckedChanged, cmAutoFit.CheckedChanged
sender.image = Checked(My.Resources.fit_page, sender.checked)
End Sub

Private Sub mnBarcodeNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles mnBarcodeNone.Click
' Removing the barcode clears both its name and its show-text flag.
FrameBarcodeName = ""
FrameBarcodeText = False
End Sub

Private Sub mnBold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnBold.Click
' The new value is the inverse of whatever the menu image's Tag holds, converted to CheckState.
' Italic and All Caps use the same Tag-based approach.
FieldBold = CType(Not mnBold.Image.Tag, CheckState)
End Sub

Private Sub mnCaps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnCaps.Click
FieldAllCaps = CType(Not mnCaps.Image.Tag, CheckState)
End Sub

Private Sub mnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnClear.Click, cmClear.Click
ClearFormat()
End Sub

Private Sub mnCode128_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnCode128.Click
If CheckFeature("Print Extras") Then
    FrameBarcodeName = "code128"
    ' Each barcode type needs the Print Extras feature and takes its show-text setting from the
    ' current mnShowText check.
    FrameBarcodeText = mnShowText.Checked
End If
End Sub

''' <summary>
''' Code39 follows the same rule as Code128: it needs Print Extras and copies the show-text check.
''' </summary>
Private Sub mnCode39_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnCode39.Click
If CheckFeature("Print Extras") Then
    FrameBarcodeName = "code39"
    FrameBarcodeText = mnShowText.Checked
End If
End Sub

''' <summary>
''' The QR code type follows the same rule: it needs Print Extras and copies the show-text check.
''' </summary>
Private Sub mnCodeQR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnCodeQR.Click
If CheckFeature("Print Extras") Then
    FrameBarcodeName = "codeQR"
    FrameBarcodeText = mnShowText.Checked
End If
End Sub

Private Sub mnColour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnColour.Click
BorderColour = mnColour.Colour
End Sub

Private Sub mnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmCopy.Click, mnCopy.Click
Copy()
End Sub

Private Sub mnCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmCut.Click, mnCut.Click
Cut()
End Sub

Private Sub mnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDelete.Click, mnDelete.Click
Delete(True)
End Sub

Private Sub mnEditCN22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
Handles cmEditCN22.Click, mnEditCN22.Click
If CheckFeature("Shipping Extras") Then EditCN22()
End Sub

Private Sub mnEditHTML_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnEditHTML.Click, cmEditHTML.Click
EditFrameSource()
End Sub

Private Sub mnEditReplace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnEditReplace.Click, cmEditReplace.Click
EditReplaceable()
End Sub

Private Sub mnFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnFont.Click
On Error Resume Next
' The dialog starts from the current field font and colour. Under Resume Next, a failure reading
' them is skipped and the dialog still opens.
FontDlg.Font = FieldFont
FontDlg.Color = FieldColour
If FontDlg.ShowDialog(Me) = DialogResult.OK Then FontFromDialog()
End Sub

Private Sub mnItalic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnItalic.Click
FieldItalic = CType(Not mnItalic.Image.Tag, CheckState)
End Sub

Private Sub mnLabelHorz_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles mnLabelHorz.Click, cmLabelHorz.Click
InsertLabel(True)
End Sub

Private Sub mnLabelVert_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles mnLabelVert.Click, cmLabelVert.Click
InsertLabel(False)
End Sub

Private Sub mnMustExist_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
Handles mnMustExist.CheckedChanged, cmMustExist.CheckedChanged
sender.image = Checked(My.Resources.mustexist, sender.checked)
End Sub

Private Sub mnMustExist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnMustExist.Click, cmMustExist.Click
If Gbl.PrintExtras Then
    ' When the item is checked, mustprint is cleared before mustexist is set. Unchecking only
    ' clears mustexist. In every case the frame images are refreshed afterwards.
    If sender.Checked Then ' "only print when" checkboxes are mutually exclusive
        SetFramesFormat("mustprint", False)
        SetFramesFormat("mustexist", True)
    Else
        SetFramesFormat("mustexist", False)
    End If
    SetFramesImage()
End If
End Sub

Private Sub mnMustPrint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
Handles mnMustPrint.CheckedChanged, cmMustPrint.CheckedChanged
sender.image = Checked(My.Resources.mustprint, sender.checked)
End Sub

Private Sub mnMustPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnMustPrint.Click, cmMustPrint.Click
If Gbl.PrintExtras Then
    ' This is the mirror of mnMustExist_Click: mustexist is cleared before mustprint is set.
    If sender.Checked Then ' "only print when" checkboxes are mutually exclusive
        SetFramesFormat("mustexist", False)
        SetFramesFormat("mustprint", True)
    Else
        SetFramesFormat("mustprint", False)
    End If
    SetFramesImage()
End If
End Sub

Private Sub mnNarrow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnNarrow.Click
If CheckFeature("Print Extras") Then
    ' Unlike the other barcode types, this one sets only the name and leaves FrameBarcodeText as
    ' it was.
    FrameBarcodeName = "3 of 9 Narrow"
End If
End Sub

Private Sub mnNewCN22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnNewCN22.Click, cmCN22.Click
If Not CheckFeature("Customs") Then Exit Sub
' Customs Declaration
Using Dlg As New EditSenderDlg
    ' The undo step starts only after the dialog returns OK, so a cancelled dialog leaves nothing
    ' on the undo stack.
    If Dlg.ShowDialog = DialogResult.OK Then
        BeginUndo("Add CN22 Form")
        Dim Div As String = My.Resources.frame_CN22a
        dEdit.insertAdjacentHTML("beforeEnd", Div)
        Dim Frame As mshtml.IHTMLElement = LastChild
        ' The image chosen in the sender dialog, kept in its panel's Tag, is stored on the new
        ' frame, which is then fixed at 76mm square, 10mm from the top and left.
        Frame.setAttribute("image", Dlg.pnImage.Tag, 1)
        Frame.style.left = "10mm"
        Frame.style.top = "10mm"
        Frame.style.width = "76mm"
        Frame.style.height = "76mm"
        SelectFrame(Frame)
        EndUndo()
    End If
End Using
End Sub

Private Sub mnNewDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles mnNewDel.Click, cmDel.Click
If Not CheckFeature("Invoice") Then Exit Sub
AddInvoice(My.Resources.delivery)
End Sub

Private Sub mnNewDelImages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnNewDelImages.Click, cmDelImages.Click
If Not CheckFeature("Invoice") Then Exit Sub
AddInvoice(My.Resources.delivery_image)
End Sub

Private Sub mnNewHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnNewHeader.Click, cmPageFrame.Click
BeginUndo("Add Header Field")
' The footer frame sits 20mm above the page height less the top margin and is centred across the
' width less both margins. For example, a 297 by 210 page with 10mm margins gives top 267mm and
' left (210 - 20 - 50) / 2 = 70mm.
dEdit.insertAdjacentHTML("beforeend", "<div id=pagefield style='position:absolute;height:10mm;width:50mm;top:" & _
PaperHeight - MarginTop - 20 & "mm;left:" & (PaperWidth - MarginLeft * 2 - 50) / 2 & _
"mm;overflow:hidden'>{PageNo}</div>")
SelectFrame(LastChild)
EndUndo()
End Sub

Private Sub mnNewImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnNewImage.Click, cmImage.Click
Dim Image As Image = Nothing
' LoadImage fills Image, and the image is added only when LoadImage returns True.
If LoadImage(Image) Then AddImage(Image)
End Sub

Private Sub mnNewInv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnNewInv.Click, cmInv.Click
If Not CheckFeature("Invoice") Then Exit Sub
AddInvoice(My.Resources.Invoice)
End Sub

Private Sub mnNewInvImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnNewInvImage.Click, cmInvImage.Click
If Not CheckFeature("Invoice") Then Exit Sub
AddInvoice(My.Resources.invoice_image)
End Sub

Private Sub mnNewInvImageTax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnNewInvImageTax.Click
If Not CheckFeature("Invoice") Then Exit Sub
AddInvoice(My.Resources.invoice_tax_image)
End Sub

Private Sub mnNewInvVAT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnNewInvVAT.Click, cmInvVAT.Click
If Not CheckFeature("Invoice") Then Exit Sub
AddInvoice(My.Resources.invoice_tax)
End Sub

Private Sub mnNewText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnNewText.Click, cmText.Click
BeginUndo("Add Text Frame")
dEdit.insertAdjacentHTML("beforeend", _
"<div style='position:absolute;top:5mm;left:5mm;width:70mm;height:20mm;overflow:hidden'>Text Frame</div>")
SelectFrame(LastChild)
EndUndo()
End Sub

Private Sub mnOnlyFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnOnlyFirst.Click, cmOnlyFirst.Click
If Gbl.PrintExtras Then
    ' Only-first excludes after-first, after-last and must-print, so those three flags are cleared
    ' before onlyfirst is set. The page view is then redrawn along with the frame images.
    If sender.Checked Then
        SetFramesFormat("afterfirst", False)
        SetFramesFormat("afterlast", False)
        SetFramesFormat("mustprint", False)
        SetFramesFormat("onlyfirst", True)
    Else
        SetFramesFormat("onlyfirst", False)
    End If
    SetFramesImage()
    ShowPageView()
End If
End Sub

Private Sub mnOpen64_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnOpen64.Click
' Both commercial layouts, like the recent list, load only when CancelLeave returns True is not
' the case, that is, when leaving is not cancelled.
If Not CancelLeave() Then LoadLayout(Commercial64File)
End Sub

Private Sub mnOpenA4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnOpenA4.Click
If Not CancelLeave() Then LoadLayout(CommercialA4File)
End Sub

Private Sub mnOpenLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnOpenLayout.Click
On Error Resume Next
If CancelLeave() Then Exit Sub
Using Dlg As New OpenFileDialog
    Dlg.FileName = "*.pl3"
    Dlg.InitialDirectory = LayoutFolder()
    Dlg.Filter = "Packing Partner V3 Layouts|*.pl3"
    Dlg.FilterIndex = 0
    If ShowCentre(Dlg) <> DialogResult.OK Then Exit Sub
    Dim FileName As String = Dlg.FileName
    ' check file is in layout folder or copy it there (and change folder name)
    If Not FolderPart(Dlg.FileName, True).Equals(LayoutFolder(), StringComparison.OrdinalIgnoreCase) Then
        ' The new path is a plain concatenation, so it relies on LayoutFolder() ending with a path
        ' separator.
        FileName = LayoutFolder() & FilePart(Dlg.FileName)
        If CopyFileOverwrite(Dlg.FileName, FileName) Then
            LoadLayout(FileName)
        Else
            ' Under Resume Next, Err still holds the error from the failed copy, and its
            ' description is shown.
            Msg.Show(Err.Description, "", "", ExtMsgBox.MsgButtons.OK, ExtMsgBox.MsgIcons.None, ExtMsgBox.MsgBeeps.Default, "", "")
        End If
    Else
        LoadLayout(FileName)
    End If
End Using
End Sub

Private Sub mnPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmPaste.Click, mnPaste.Click
Paste()
End Sub

Private Sub mnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnRedo.Click, cmRedo.Click
Redo()
End Sub

Private Sub mnReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnReplace.Click
On Error Resume Next
If Not CheckFeature("Replaceable Frame") Then Exit Sub
Using Dlg As New ReplaceDlg
    If Dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
    BeginUndo("Add Replaceable Field")
    ' The dialog's rules are stored in the frame's replace attribute. The id "replace" is what
    ' mContext_Opening checks to offer Edit Replace.
    dEdit.insertAdjacentHTML("beforeend", "<div id=replace replace=""" & _
Dlg.Rules & """ style='position:absolute;top:5mm;left:5mm;width:50mm;height:20mm;overflow:hidden'>{Replace}</div>")
    SelectFrame(LastChild)
    EndUndo()
End Using
End Sub

Private Sub mnShowText_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles mnShowText.CheckedChanged
mnShowText.Image = Checked(My.Resources.showtext, mnShowText.Checked)
End Sub

Private Sub mnShowText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnShowText.Click
' Clicking the item applies the new show-text state to the current frame's barcode straight away.
FrameBarcodeText = mnShowText.Checked
End Sub

Private Sub mnSkipBack_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
Handles mnSkipBack.CheckedChanged, cmSkipBack.CheckedChanged
sender.image = Checked(My.Resources.skipback, sender.checked)
End Sub

End Class
