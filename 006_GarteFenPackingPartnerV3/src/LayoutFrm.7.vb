#Region "Imports"

Imports System.Drawing.Printing
Imports mshtml

Imports GarteFen.General
Imports GarteFen.Win32.User32
Imports GarteFen.Win32.Kernel32
Imports AE = GarteFen.Utilities

#End Region

Partial Public Class LayoutFrm
	Inherits TabForm

#Region "Property Wrappers"
	' ==============================================================================================================
	' Page Margins
	' ==============================================================================================================

	''' <summary>Gets or sets the page top margin.</summary>
	''' <value>Page top margin in mm.</value>
	Private Property MarginTop() As Single
		Get
			' Val reads the leading number and ignores the unit, so "12.5mm" gives 12.5. The
			' getter relies on the setter storing mm.
			Return Val(Label.style.top)
		End Get
		Set(ByVal Value As Single)
			' The margin is stored on the label's own style, so the repeats and drag bars are
			' redrawn after it moves.
			Label.style.top = Value & "mm"

			DrawLabelRepeat()
			ShowDragBars()
		End Set
	End Property

	''' <summary>Gets or sets the page left margin.</summary>
	''' <value>Page left margin in mm.</value>
	''' <returns>Page left margin in mm.</returns>
	Private Property MarginLeft() As Single
		Get
			Return Val(Label.style.left)
		End Get
		Set(ByVal Value As Single)

			Label.style.left = Value & "mm"
			DrawLabelRepeat()
			ShowDragBars()
		End Set
	End Property

	''' <summary>Gets or sets the label height.</summary>
	''' <value> The label height in mm.</value>
	''' <returns> The label height in mm.</returns>
	''' <remarks>Sets the label height and redraws the label(s) if necessary.</remarks>
	Private Property LabelHeight() As Single
		Get
			Return Val(Label.style.height)
		End Get

		Set(ByVal Value As Single)
			Label.style.height = Value & "mm"
			DrawLabelRepeat()
		End Set
	End Property

	''' <summary>Gets or sets the label width.</summary>
	''' <value> The label width in mm.</value>
	''' <returns> The label width in mm.</returns>
	Private Property LabelWidth() As Single
		Get
			' Return width in mm.
			Return Val(Label.style.width)
		End Get

		Set(ByVal Value As Single)
			Label.style.width = Value & "mm"
			DrawLabelRepeat()
		End Set
	End Property

	''' <summary>Gets or sets the gap across around repeatable labels on the sheet.</summary>
	''' <value> The gap across in mm.</value>
	''' <returns> The gap across in mm.</returns>
	''' <remarks>Sets the gap across in mm and redraws the label(s) if necessary.</remarks>
	Private Property GapAcross() As Single
		Get
			' Gaps are kept as attributes on Paper rather than in a style, so they carry no
			' unit.
			Return CType(MSHTMLMod.GetDec(Paper, "gapacross"), Single)
		End Get
		Set(ByVal Value As Single)
			' The flag 1 makes the attribute name match case-sensitively.
			Paper.setAttribute("gapacross", Value, 1)
			DrawLabelRepeat()
		End Set
	End Property

	''' <summary>Gets or sets the gap down around repeatable labels on the sheet.</summary>
	''' <value> The gap down in mm.</value>
	''' <returns> The gap down in mm.</returns>
	''' <remarks>Sets the gap down in mm and redraws the label(s) if necessary.</remarks>
	Private Property GapDown() As Single
		Get
			Return CType(MSHTMLMod.GetDec(Paper, "gapdown"), Single)
		End Get
		Set(ByVal Value As Single)


			Paper.setAttribute("gapdown", Value, 1)
			DrawLabelRepeat()
		End Set
	End Property

	' ==============================================================================================================
	' Page Field Element
	' ==============================================================================================================

	''' <summary>Gets the style element for the current element.</summary>
	''' <param name="Field">The current page field being edited.</param>
	''' <returns>Returns HTML style element of the current field if it is not an invoice table
	''' and returns the last style statement if it is.</returns>
	Private Function FieldStyle(ByVal Field As mshtml.IHTMLElement) As mshtml.IHTMLStyle
		' For an invoice field, styles are taken from the second element of its all collection
		' (index 1), not from the wrapper itself.
		If IsID(Field, "invoice") Then
			Return TableStyle(Field.all(1))
		Else
			Return Field.style
		End If
	End Function

	''' <summary>Gets or sets whether the current field is italic.</summary>
	Private Property FieldItalic() As CheckState
		Get
			Return CType(CInt(GetCurrentStyle.fontStyle = "italic"), CheckState)
		End Get
		Set(ByVal Value As CheckState)
			' Any state other than Unchecked, including Indeterminate, sets italic. Clearing
			' writes an empty string so the inherited style applies.
			SetCurrentStyle(FieldStyleEnum.FontStyle, If(Value <> CheckState.Unchecked, "italic", ""))
		End Set
	End Property

	''' <summary>Gets or sets whether the current field is underlined.</summary>
	Private Property FieldUline() As CheckState
		Get
			Return CType(CInt(GetCurrentStyle.textDecoration = "underline"), CheckState)
		End Get
		Set(ByVal Value As CheckState)
			SetCurrentStyle(FieldStyleEnum.TextDecoration, If(Value <> CheckState.Unchecked, "underline", ""))
		End Set
	End Property

	''' <summary>Gets or sets whether the text of the current field wraps.</summary>
	Private Property FieldWrap() As CheckState
		Get
			Return CType(CInt(CObj(GetCurrentStyle).whiteSpace = "normal"), CheckState)
		End Get
		Set(ByVal Value As CheckState)
			' Unchecked writes "nowrap" rather than clearing, so switching wrapping off
			' overrides an inherited "normal".
			SetCurrentStyle(FieldStyleEnum.WordWrap, If(Value <> CheckState.Unchecked, "normal", "nowrap"))
		End Set
	End Property

	''' <summary>Gets or sets whether the selected frames size their text to fit.</summary>
	Private Property FrameAutoFit() As Boolean
		Get
			' Only the active frame is read, not every selected frame.
			If GetBool(ActiveFrame, "autofit") Then
				Return True
			Else
				Return False
			End If
		End Get
		Set(ByVal Value As Boolean)
			' All selected frames change inside one undo step.
			BeginUndo("AutoFit")

			For Each Frame As IHTMLElement In SelectedFrames
				' Only frames not already auto-fitted save their font size, so setting True
				' again never overwrites the saved size with the size AutoSizeFrame produced.
				If Not GetBool(Frame, "autofit") And Value Then
					' Keep the original font size so it can be restored.
					Frame.setAttribute("autofit", True, 1)
					' The size is saved before AutoSizeFrame changes it, so turning autofit
					' off can restore it. CurrentStyle gives the computed size, including an
					' inherited one.
					Frame.setAttribute("fontsize", CObj(Frame).CurrentStyle.fontSize, 1)
					AutoSizeFrame(Frame)
				ElseIf Not Value Then
					Frame.removeAttribute("autofit", 1)
					' This restores the size saved when autofit was turned on, and clears
					' whiteSpace back to the inherited value.
					Frame.style.fontSize = Frame.getAttribute("fontsize", 0)
					Frame.style.whiteSpace = ""
				End If
			Next

			EndUndo()
		End Set
	End Property

	''' <summary>Gets or sets the barcode type of the selected frames.</summary>
	Private Property FrameBarcodeName() As String
		Get
			Return GetStr(ActiveFrame, "barcode")
		End Get
		Set(ByVal Value As String)
			BeginUndo("Barcode")

			For Each Frame As IHTMLElement In SelectedFrames
				' Any non-empty string sets the barcode. An empty string or Nothing removes
				' the attribute.
				If Value > "" Then
					Frame.setAttribute("barcode", Value, 1)
				Else
					Frame.removeAttribute("barcode", 1)
				End If
			Next

			EndUndo()
		End Set
	End Property

	''' <summary>Gets or sets whether the selected barcode frames show their text.</summary>
	Private Property FrameBarcodeText() As Boolean
		Get
			Return GetBool(ActiveFrame, "barcodetext")
		End Get
		Set(ByVal Value As Boolean)
			BeginUndo("BarcodeText")

			For Each Frame As IHTMLElement In SelectedFrames
				If Value Then
					Frame.setAttribute("barcodetext", Value, 1)
				Else
					Frame.removeAttribute("barcodetext", 1)
				End If
			Next

			EndUndo()
		End Set
	End Property

	''' <summary>Gets the font size of the current field.</summary>
	Private ReadOnly Property GetCurrentSize() As Decimal
		Get
			Dim Points As Decimal

			If FrameAutoFit Then
				' With autofit on, the displayed size is a fitted one, so the saved original
				' size is reported instead.
				Points = CDec(Val(ActiveFrame.getAttribute("fontsize", 0)))
			Else
				Points = CDec(Val(GetCurrentStyle.fontSize))
			End If

			Return Points
		End Get
	End Property

	''' <summary>Gets the current style of the selected table, frame or text.</summary>
	Private ReadOnly Property GetCurrentStyle() As IHTMLCurrentStyle
		Get
			' A "Control" selection means whole frames are selected. Otherwise the style comes
			' from the element holding the text range.
			If MSDoc.selection.type = "Control" Then
				If IsActiveTable Then
					Return CObj(ActiveTable).CurrentStyle
				Else
					Return CObj(ActiveFrame).CurrentStyle
				End If
			Else
				Return CObj(TextRange().parentElement()).CurrentStyle
			End If
		End Get
	End Property

	''' <summary>Gets the style of the selected table, frame or text.</summary>
	Private ReadOnly Property GetFrameStyle() As IHTMLStyle
		Get
			If MSDoc.selection.type = "Control" Then
				If IsActiveTable Then
					Return CObj(ActiveTable).style
				Else
					Return ActiveFrame.style
				End If
			Else
				Return TextRange().parentElement().style
			End If
		End Get
	End Property
#End Region

#Region "Font Dialog Events"

	Private Sub FontDlg_Apply() Handles FontDlg.Apply
		FontFromDialog()
	End Sub

	Private Sub FontFromDialog()
		BeginUndo("Change Font")
		FieldFont = FontDlg.Font
		FieldColour = FontDlg.Color
		EndUndo()

		EnableToolBarButtons()
	End Sub

#End Region


#Region "Form Events"

	Private Sub LayoutTab_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Enter
		ShowLayoutName()
		wbEdit.Focus()
	End Sub

	Private Sub LayoutFrm_CanLeave(ByRef Cancel As Boolean) Handles Me.CanLeave
		Cancel = QueryCancelLeave()
	End Sub

	Private Sub LayoutFrm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		MainFrm.StatusGlobal = "Closing layout designer..."
	End Sub

	Private Sub LayoutFrm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave

	End Sub

	Private Sub LayoutBtn_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles LayoutBtn.DropDownOpening
		' The menu is rebuilt on every opening. Insert(0) reverses the queue order, so the
		' last queued entry appears first. Name holds the full path and Text the file part.
		MenRecent.DropDownItems.Clear()
		MenRecent.Enabled = RecentList.Count <> 0

		For Each Item As String In RecentList
			Dim New_Item As New ToolStripMenuItem

			New_Item.Text = FilePart(Item)
			New_Item.Name = Item

			MenRecent.DropDownItems.Insert(0, New_Item)
		Next
	End Sub

#End Region

#Region "Form Global Variables"

	Public Sub ListPaperSizes()
		CbPageSize.DropDownItems.Clear()

		For Each PS As PaperSize In Settings.PaperSizes
			' Each paper size gives two entries, Landscape first.
			CbPageSize.DropDownItems.Add(PS.PaperName & " Landscape")
			CbPageSize.DropDownItems.Add(PS.PaperName & " Portrait")
		Next
	End Sub

#End Region

#Region "Load Layout"

	Sub LayoutTab_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		SplashState = "Loading layouts..."


		SuspendLayout()

		' Set drop to limit height to 400.
		CbPageSize.DropDown.MaximumSize = New Size(0, 400)

		wbEdit.DocumentText = My.Resources.layout_min

		AddMenuItems(mnCustomer, My.Resources.field_contact, "Cus")
		AddMenuItems(mnDelivery, My.Resources.field_contact, "Del")

		AddMenuItems(mnRecord, My.Resources.field_record, "")
		AddMenuItems(mnDates, My.Resources.field_dates, "")
		AddMenuItems(mnInvoice, My.Resources.field_invoice, "")
		AddMenuItems(mnInvoice, My.Resources.field_lists, "")
		AddMenuItems(mnItems, My.Resources.field_items, "")
		AddMenuItems(mnLists, My.Resources.field_lists, "")
		AddMenuItems(mnCarrier, My.Resources.field_carrier, "")
		AddMenuItems(mnSender, My.Resources.field_sender, "")

		AddMenuItems(mnOther, My.Resources.field_other, "")


		AddMenuItems(cmDelivery, My.Resources.field_contact, "Del")
		AddMenuItems(cmCustomer, My.Resources.field_contact, "Cus")
		AddMenuItems(cmRecord, My.Resources.field_record, "")

		AddMenuItems(cmDates, My.Resources.field_dates, "")
		AddMenuItems(cmInvoice, My.Resources.field_invoice, "")
		AddMenuItems(cmItems, My.Resources.field_items, "")
		AddMenuItems(cmLists, My.Resources.field_lists, "")
		AddMenuItems(cmCarrier, My.Resources.field_carrier, "")
		AddMenuItems(cmSender, My.Resources.field_sender, "")
		AddMenuItems(cmOther, My.Resources.field_other, "")

		' Show the properties dialog as a tool window.
		EditDlg.FormBorderStyle = FormBorderStyle.SizableToolWindow

		LoadRecentList()
		ResumeLayout()
		MainFrm.NotifyTabLoaded()

	End Sub

	''' <summary><para>Loads the specified layout onto the label for editing.</para></summary>
	''' <param name="FileName">The name of the file containing layout to be loaded.</param>
	Private Sub LoadLayout(ByVal FileName As String)

		' Disable editing while loading layout.
		Cursor.Current = Cursors.WaitCursor
		' Loading stays True while the fields are inserted and initialised. It is cleared
		' before the paper size and repeats are drawn.
		Loading = True

		Dim LO As LayoutMod.LayoutStruct

		' If no layout specified then set up as blank style.
		If FileName = "" Then
			LO = DefaultLayout()

		Else
			LO = GetLayout(FileName)
			' Only .pl3 files go on the recent list and keep their name. Templates are given
			' no file name or title, so they open as a new untitled layout.
			If FileName.ToLower.EndsWith(".pl3") Then
				AddRecentList(FileName)
				LO.FileName = FileName
				LO.Title = FileTitle(FileName)

			ElseIf FileName.ToLower.EndsWith("pt3") Then
				' Document is a template so set no file and title.
				LO.FileName = ""
				LO.Title = ""
			End If
		End If

		TxMarginLeft.Text = LO.MarginLeft
		TxMarginTop.Text = LO.MarginTop
		TxLabelWidth.Text = LO.LabelWidth
		TxLabelHeight.Text = LO.LabelHeight
		TxCountAcross.Text = LO.CountAcross
		TxCountDown.Text = LO.CountDown
		TxGapAcross.Text = LO.GapAcross
		TxGapDown.Text = LO.GapDown

		' Load field elements.
		If LO.Fields = "" _
		OrElse Not LO.Fields.StartsWith("<br") Then

			' Prefix with placeholder to stop failures on empty layouts.
			LO.Fields = "<br id=""xx"">" & LO.Fields
		End If

		' Make settings available to form.
		Settings = LO.Settings

		' Make label visible and editable before loading fields which are all absolutely positioned.
		RuntimeStyle(Label).display = ""
		' Editing is off while innerHTML is replaced and the frames are initialised. It is
		' turned back on once the fields are in place.
		CObj(dEdit).contentEditable = False

		' Load the layout fields onto label.
		dEdit.innerHTML = LO.Fields

		' Anything other than IMG, DIV or the first BR is removed here.
		InitializeFrames()

		' Set form caption to file title or name.
		SetLayoutName(LO)

		' Enable layout editing.
		CObj(dEdit).contentEditable = True
		SetTabOrder(True)

		Loading = False

		ListPaperSizes()
		ChangePaperSize()

		DrawLabelRepeat()
		ShowPageView()

		' The hash is taken after every load step, including the redraws. LayoutChanged then
		' counts any later change to the body markup as a change, including changes made by a
		' redraw.
		LayoutMD5 = SecurityMod.MD5Uni(MSDoc.body.outerHTML)
		EnableEditToolbar()
		EnableToolBarButtons()

		wbEdit.Focus()
		Cursor.Current = Cursors.Default

	End Sub

	''' <summary>Gets a value indicating whether the layout has changed since it was loaded.</summary>
	Private Function LayoutChanged() As Boolean
		' Before any layout is loaded the hash is Nothing, so the layout reports unchanged. VB
		' string comparison treats an empty string the same as Nothing.
		If LayoutMD5 <> Nothing Then
			Return SecurityMod.MD5Uni(MSDoc.body.outerHTML) <> LayoutMD5
		Else
			Return False
		End If
	End Function

	''' <summary>Loads the list of recently used layout files.</summary>
	Private Sub LoadRecentList()
		If FileExists(RecentFile) Then
			' Entries are queued in the order they appear in the file.
			For Each Entry As String In ReadLines(RecentFile, False)
				RecentList.Enqueue(Entry)
			Next
		End If
	End Sub

#End Region

#Region "dEdit DIV Fields"

	''' <summary><para>Removes any errant white space or incorrect elements from the Span.</para></summary>
	''' <remarks>Only called from elements loaded from an existing layout.</remarks>
	Private Sub InitializeFrames()

		Dim InnerHTML As String

		For Each Ele As IHTMLElement In ChildElements(dEdit)
			InnerHTML = Ele.tagName

			Select Case InnerHTML
				Case "BR"
					' Having id on <br> causes a discontinuity between the text in the "label" and the text in dEdit.
					' This leads to a weird offset between the two when you get past 2 fields in dEdit.
					If Ele Is FirstChild(dEdit) Then
						' Don't remove first node.
						Ele.removeAttribute("tabIndex")

					Else
						RemoveNode(Ele, True)
					End If

				Case "IMG", "DIV"

					' Check for Autofit.
					If GetBool(Ele, "autofit") Then
						AutoSizeFrame(Ele)
					End If

				Case Else
					RemoveNode(Ele, True)
			End Select

		Next

	End Sub

#End Region

#Region "dEdit Frames"

	Private Sub InsertImageFrame(ByVal Img As Image)
           BeginUndo("Add Image")

           ' The aspect is width over height rounded to 4 places, e.g. 800x600 gives 1.3333. It
           ' is kept as an attribute on the img.
           Dim aspect As Decimal = CDec(Math.Round(Img.Width / Img.Height, 4))
           ' The UTC file time makes each saved image name distinct between calls.
           Dim imgUrl As String = TempFolder & Now.ToFileTimeUtc

           Img.Save(imgUrl)
		' The width is fixed at 50mm and the height is left to AutoHeight.
		dEdit.insertAdjacentHTML("beforeend", $"<img src=""{imgUrl}"" style='position:absolute;top:5mm;left:5mm;width:50mm' aspect={aspect}>")

           AutoHeight(LastChild)
           SelectFrame(LastChild)

           EndUndo()
       End Sub

       ''' <summary>
       ''' Adds the specified invoice HTML table, replacing the currently selected table or if none selected placing at default pos.
       ''' </summary>
       Private Sub InsertInvoice(ByVal HTML As String)
           BeginUndo("Insert Invoice")
           Dim cssText As String = ""

           If IsActiveTable Then
               ' Get size and pos from range to be replaced.
               Dim obj As IHTMLElement = Range.item(Range.length - 1)
               With obj.style
                   cssText = _
                    String.Format("position:absolute;left:{0};top:{1};width:{2};height:{3}", .left, .top, .width, .height)
               End With
               RemoveNode(obj, True)
               obj = Nothing
           Else
               ' Default position to 10mm in and 60mm down, adjust width to clear margins.
               cssText = String.Format("position:absolute;left:10mm;top:60mm;width:{0}mm;height:120mm", LabelWidth - 20)
           End If

           dEdit.insertAdjacentHTML("beforeEnd", HTML)
           With LastChild
               ' The invoice_ prefix ties the id to the IsID(..., "invoice") checks, and the file
               ' time suffix keeps each inserted table's id distinct.
               .id = "invoice_" & Now.ToFileTimeUtc
               .style.cssText = cssText
			' The rule is scoped by the table's id, so the cell borders apply to this table
			' only. The doubled braces give literal braces, e.g. "#invoice_133…
			' .td{border:black 1px solid}".
			.all("style").innerText = $"#{.id} .td{{border:black 1px solid}}"
		End With

           SelectFrame(LastChild)
           EndUndo()
       End Sub

       Private Sub InsertLabel(ByVal Horz As Boolean)
           BeginUndo("Add Label Frame")

           ' Has to be created with content so that font details can be picked up later, otherwise
           ' heights are zero and so autofit doesn't work.
           If Horz Then
			dEdit.insertAdjacentHTML("beforeend", "<div style='position:absolute;top:5mm;left:5mm;width:150mm;height:100mm;overflow:hidden' autofit=true>{Label}</div>")
		Else
			dEdit.insertAdjacentHTML("beforeend", "<div style='position:absolute;top:5mm;left:5mm;width:100mm;height:150mm;overflow:hidden' autofit=true>{Label}</div>")
		End If

           AutoSizeFrame(LastChild)
           SelectFrame(LastChild)

           EndUndo()
       End Sub

       ''' <summary>Sets the passed value for the specified selector in the passed style element.</summary>
       ''' <param name="Style">Valid style element.</param>
       ''' <param name="Selector">The CSS selector for the style element.</param>
       ''' <param name="Value">The value to be set.</param>
       ''' <remarks>Do not use Style.cssText as this clobbers the contents.</remarks>
       Private Sub InsertStyle(ByVal Style As IHTMLStyle, _
                               ByVal Selector As FieldStyleEnum, _
                               ByVal Value As System.Object)

           Select Case Selector
               Case FieldStyleEnum.Align
                   Style.textAlign = CType(Value, String)

               Case FieldStyleEnum.Colour
                   Style.color = Value

               Case FieldStyleEnum.FontFamily
                   Style.fontFamily = CType(Value, String)

               Case FieldStyleEnum.FontSize
                   Style.fontSize = Value

               Case FieldStyleEnum.FontStyle
                   Style.fontStyle = CType(Value, String)

               Case FieldStyleEnum.FontWeight
                   Style.fontWeight = CType(Value, String)

               Case FieldStyleEnum.Height
                   Style.height = Value

               Case FieldStyleEnum.Left
                   Style.left = Value

               Case FieldStyleEnum.TextDecoration
                   ' IE uses a string containing "underline" here.
                   Style.textDecoration = CType(Value, String)

               Case FieldStyleEnum.TextTransform
                   Style.textTransform = CType(Value, String)

               Case FieldStyleEnum.Top
                   Style.top = Value

               Case FieldStyleEnum.Width
                   Style.width = Value

               Case FieldStyleEnum.WordWrap
                   Style.whiteSpace = CType(Value, String)

               Case FieldStyleEnum.Rotate
                   ' Use transform statement because rotation can be more than quadrants.
                   Style.setAttribute("transform", "rotate(" & Value & "deg)", 1)
           End Select

       End Sub

#End Region

#Region "dEdit Generic Functions"

	''' <summary>Gets a value indicating whether the active frame is an invoice table.</summary>
	Private ReadOnly Property IsActiveTable() As Boolean
		Get
			' AndAlso keeps IsID from being called when there is no active frame.
			Return ActiveFrame IsNot Nothing AndAlso IsID(ActiveFrame, "invoice")
		End Get
	End Property

	''' <summary>Gets a value indicating whether the active table has more than two footer rows.</summary>
	Private ReadOnly Property IsInvoiceTable() As Boolean
		Get
			' Return number of rows in foot.
			Return QueryAll(ActiveTable, "tfoot>tr").Count() > 2
		End Get
	End Property

	''' <summary>Gets a value indicating whether more than one frame is selected.</summary>
	Private Function IsMultiSelected() As Boolean
		' AndAlso keeps Range from being read unless the selection is "Control".
		Return "Control" = MSDoc.selection.type AndAlso Range.length > 1
	End Function

	Private ReadOnly Property LastChild() As IHTMLElement
		Get
			Return MSHTMLMod.LastChild(dEdit)
		End Get
	End Property

	''' <summary>Hides all the drag bars.</summary>
	Private Sub HideDragBars()
		For Each Bar As IHTMLElement In ChildElements(DragDiv)
			RuntimeStyle(Bar).cssText = "display:none"
		Next
	End Sub

	''' <summary>Hides the selection rectangle and clears the highlight of the selected frames.</summary>
	Private Sub HideSelectDiv()
		If SelectRng IsNot Nothing Then
			If SelectRng.length <> 0 Then
				For i As Integer = 0 To SelectRng.length - 1
					' The runtime highlight is cleared from every frame, then the range is
					' selected again.
					RuntimeStyle(SelectRng.item(i)).background = ""
				Next
				SelectRng.select()
			End If
			SelectRng = Nothing
		End If

		RuntimeStyle(SelectDiv).cssText = "display:none"
		' selecting is an expando on the window and is reset here.
		CObj(MSDoc.parentWindow).selecting = False
	End Sub

	''' <summary>Gets a value indicating whether the source of the current event is a drag bar.</summary>
	Private Function IsDragBar() As Object
		If MSDoc.parentWindow.[event].srcElement.id IsNot Nothing Then
			Return MSDoc.parentWindow.[event].srcElement.id.EndsWith("drag")
		Else
			Return False
		End If
	End Function

	''' <summary>Gets a value indicating whether any text is being edited in a frame.</summary>
	Private Function IsEditingFrameText() As Boolean
		Select Case MSDoc.selection.type
			Case "None"
				' A "None" selection is a caret, which counts as editing only when it sits
				' inside dEdit.
				Return IsRangeInFrame()
			Case "Text"
				Return True
			Case Else
				Return False
		End Select
	End Function

	''' <summary>Gets a value indicating whether a frame is active.</summary>
	Private Function IsFrameActive() As Boolean
		Try
			' Any exception while reading ActiveFrame is treated as no active frame.
			Return ActiveFrame IsNot Nothing
		Catch ex As Exception
			Return False
		End Try
	End Function

	''' <summary>Gets a value indicating whether the text range lies within the fields.</summary>
	Private Function IsRangeInFrame() As Boolean
		Return dEdit.contains(TextRange().parentElement())
	End Function

#End Region

#Region "Menu Events"

	Private Sub Lists_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnLists.DropDownItemClicked, cmLists.DropDownItemClicked

		SetText(e.ClickedItem.Text)

	End Sub

	Private Sub Invoice_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnInvoice.DropDownItemClicked, cmInvoice.DropDownItemClicked

		SetText(e.ClickedItem.Text)

	End Sub

	Private Sub Items_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnItems.DropDownItemClicked, cmItems.DropDownItemClicked

		SetText(e.ClickedItem.Text)

	End Sub

	Private Sub HeaderColour_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnHdrColour.DropDownItemClicked, cmHdrColour.DropDownItemClicked

		HeaderColour = mnHeaderColour.Colour

	End Sub

	Private Sub HeaderColour_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnHdrColour.DropDownOpening, cmHdrColour.DropDownOpening

		mnHeaderColour.Colour = HeaderColour

	End Sub

#End Region

#Region "Context Menu Events"

	Private Sub mContext_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mContext.Opening

		' Hide all items to begin with.
		For Each item As ToolStripItem In mContext.Items
			item.Visible = False
		Next

		' Table - if root table, else text selections which include text in a table, or control selections.
		Dim IsTable As Boolean = IsActiveTable

		cmTable.Visible = IsTable

		If IsEditingFrameText() Then
			cmField.Visible = True
			cmSep1.Visible = True
			cmSep4.Visible = True
			cmEditHTML.Visible = True

			EnableClipboardMenu(True)

		ElseIf "Control" = MSDoc.selection.type Then
			' Field selection (even with text highlighted.
			Dim Frame As IHTMLElement = ActiveFrame
			Dim IsReplace As Boolean = IsID(Frame, "replace")
			Dim IsCN22 As Boolean = IsID(Frame, "cn22")
			Dim IsImage As Boolean = Frame.tagName = "IMG"

			If Not IsTable Then
				' For a table, both cmField and cmReplaceImage stay hidden.
				cmField.Visible = Not IsImage
				cmReplaceImage.Visible = IsImage
			End If

			cmFormat.Visible = True

			cmAlign.Visible = IsMultiSelected()

			cmSep1.Visible = True
			EnableClipboardMenu(True)
			cmClear.Visible = True
			cmSep2.Visible = True
			cmToFront.Visible = True
			cmToBack.Visible = True
			cmSep4.Visible = True

			cmEditReplace.Visible = IsReplace
			cmEditCN22.Visible = IsCN22
			' Holding Ctrl shows Edit HTML even on replace and CN22 frames, which otherwise
			' hide it.
			If My.Computer.Keyboard.CtrlKeyDown Then
				cmEditHTML.Visible = True
			Else
				cmEditHTML.Visible = Not (IsReplace Or IsCN22)
			End If

		Else
			' Frame selection but not a field.
			cmFrame.Visible = True
			cmSep1.Visible = True

			EnableClipboardMenu(False)

		End If

		cmSep3.Visible = True
		cmUndo.Visible = True
		cmRedo.Visible = True
		' Undo and Redo follow the document's own command state.
		cmUndo.Enabled = MSDoc.queryCommandEnabled("Undo")
		cmRedo.Enabled = MSDoc.queryCommandEnabled("Redo")


		EnableSkipMenu(cmSkipBack)

	End Sub

#End Region

End Class
