' Edits a label or page layout held as HTML in a WebBrowser control through the MSHTML editing
' interfaces. It maps paper names to print settings, draws a rubber-band selection over field
' frames, resizes and restacks the selected frames, and copies text box values into layout
' measurements. wbEdit_DocumentCompleted caches Paper, Label, dEdit, DragDiv and SelectDiv from
' the loaded document, and the other routines in this file use those fields. Resizing and undo
' keep the drag bars, frame position display and tab order in step with the document.
Imports mshtml

Partial Public Class LayoutFrm
    Inherits TabForm

    Private Enum FieldAlignEnum
        None = 0
        Left = 1
        Centre = 2
        Right = 3
        Justify = 4
    End Enum

    ''' <summary>
    ''' With no explicit values, members number from 0 in declaration order, so Left is 0 and
    ''' WordWrap is 13.
    ''' </summary>
    Private Enum FieldStyleEnum
        Left
        Top
        Width
        Height
        Align
        Colour
        FontFamily
        FontSize
        FontStyle
        FontWeight
        TextDecoration
        TextTransform
        Rotate
        WordWrap
    End Enum

	''' <summary>
	''' The name carries a " Landscape" or " Portrait" suffix that is stripped before matching
	''' PaperSizes by name; an empty name, or a name that matches nothing, leaves the settings
	''' unchanged.
	''' </summary>
	Private Sub ShowPaperSize(ByVal PaperName As String)
		If PaperName > "" Then
			Dim Landscape = PaperName.EndsWith("Landscape")
			If Landscape Then
				PaperName = PaperName.Replace(" Landscape", "")
			Else
				PaperName = PaperName.Replace(" Portrait", "")
			End If
			For Each Item As Printing.PaperSize In Settings.PaperSizes
				If Item.PaperName = PaperName Then
					Settings.DefaultPageSettings.PaperSize = Item
					Settings.DefaultPageSettings.Landscape = Landscape
					' PaperSize measures in hundredths of an inch, so multiplying by 0.254 gives
					' millimetres: 827 x 1169 becomes 210 x 297, and landscape swaps the two.
					If Landscape Then
						PaperHeight = Math.Round(Item.Width * 0.254)
						PaperWidth = Math.Round(Item.Height * 0.254)
					Else
						PaperWidth = Math.Round(Item.Width * 0.254)
						PaperHeight = Math.Round(Item.Height * 0.254)
					End If
					' The size label is read back from the Paper element's style rather than from
					' the values just computed.
					LbSize.Text = CStr(Paper.style.width & " x " & Paper.style.height)
					Exit For
				End If
			Next
		End If
	End Sub

	''' <summary>
	''' The rectangle is normalised for drags up or left: from a start of (100,50) to (40,80), the
	''' width of -60 becomes left 40 and width 60, with height 30.
	''' </summary>
	Private Sub ShowSelectDiv(ByVal Pos As Point)

		Dim Left = SelectStart.X
		Dim Top = SelectStart.Y
		Dim Width = Pos.X - SelectStart.X
		If Width < 0 Then Left += Width : Width = -Width
		Dim Height = Pos.Y - SelectStart.Y
		If Height < 0 Then Top += Height : Height = -Height

		' Scroll offsets are added because the mouse points are client-relative, while the div is
		' positioned absolutely within the scrolled body.
		RuntimeStyle(SelectDiv).cssText = String.Format("z-index:1000;position:absolute;border:1px dashed silver;left:{0}px;top:{1}px;width:{2}px;Height:{3}px",
						Left + MSBody.scrollLeft, Top + MSBody.scrollTop, Width, Height)

		Dim Rect = ToRectangle(ClientRect(SelectDiv))

		' Each call builds a fresh control range, so only frames wholly inside the current
		' rectangle end up selected and highlighted; the rest lose the highlight.
		SelectRng = MSBody.createControlRange

		For Each Elem In AllFrames()
			If Rect.Contains(ToRectangle(ClientRect(Elem))) Then
				RuntimeStyle(Elem).background = "ghostwhite"
				SelectRng.add(Elem)
			Else
				RuntimeStyle(Elem).background = ""
			End If
		Next

	End Sub

	''' <summary>
	''' Val reads the leading number of a value such as "25mm", so x and y are added in millimetres.
	''' The Begin/EndUndo pair makes the whole change one undo step.
	''' </summary>
	Private Sub SizeFields(ByVal x As Integer, ByVal y As Integer)

		BeginUndo("Size Field")

		For Each Elem In SelectedFrames()
			Elem.style.width = Val(Elem.style.width) + x & "mm"
			Elem.style.height = Val(Elem.style.height) + y & "mm"
		Next

		ShowDragBars()
		ShowFramePos()

		EndUndo()

	End Sub

	''' <summary>
	''' Returns the first rule whose selector ends in ".td", or Nothing when the sheet has none.
	''' </summary>
	Private Function TableStyle(ByVal Elem As IHTMLStyleElement) As IHTMLStyle

		For s = 0 To Elem.styleSheet.rules.length - 1
			Dim Style = Elem.styleSheet.rules(s)
			If CompareMod.Like(Style.selectorText, "*.td") Then Return Style.style
		Next

		Return Nothing

	End Function

	''' <summary>
	''' Any selected image gives False; an empty selection gives True.
	''' </summary>
	Private Function TextOnlySelected() As Boolean

		For Each Elem In SelectedFrames()
			If Elem.tagName = "IMG" Then Return False
		Next

		Return True

	End Function

	Private Function TextRange() As IHTMLTxtRange

		Return MSDoc.selection.createRange()

	End Function

	Private Sub TsPageSize_TextChanged(sender As Object, e As EventArgs) Handles CbPageSize.TextChanged

		ShowPaperSize(CbPageSize.Text)

	End Sub

	Private Sub tStrip_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tStrip.ItemClicked

	End Sub

	''' <summary>
	''' Val yields 0 for blank or non-numeric text, so clearing any of these boxes sets its
	''' measurement to 0.
	''' </summary>
	Private Sub txCountAcross_TextChanged(sender As Object, e As EventArgs) Handles TxCountAcross.TextChanged

		CountAcross = Val(TxCountAcross.Text)

	End Sub

	Private Sub txCountDown_TextChanged(sender As Object, e As EventArgs) Handles TxCountDown.TextChanged

		CountDown = Val(TxCountDown.Text)

	End Sub

	Private Sub txGapAcross_TextChanged(sender As Object, e As EventArgs) Handles TxGapAcross.TextChanged

		GapAcross = Val(TxGapAcross.Text)

	End Sub

	Private Sub txGapDown_TextChanged(sender As Object, e As EventArgs) Handles TxGapDown.TextChanged

		GapDown = Val(TxGapDown.Text)

	End Sub

	Private Sub txLabelHeight_TextChanged(sender As Object, e As EventArgs) Handles TxLabelHeight.TextChanged

		LabelHeight = Val(TxLabelHeight.Text)

	End Sub

	Private Sub txLabelWidth_TextChanged(sender As Object, e As EventArgs) Handles TxLabelWidth.TextChanged

		LabelWidth = Val(TxLabelWidth.Text)

	End Sub

	Private Sub txMarginLeft_TextChanged(sender As Object, e As EventArgs) Handles TxMarginLeft.TextChanged

		MarginLeft = Val(TxMarginLeft.Text)

	End Sub

	Private Sub txMarginTop_TextChanged(sender As Object, e As EventArgs) Handles TxMarginTop.TextChanged

		MarginTop = Val(TxMarginTop.Text)

	End Sub

	Private Sub txRotate_KeyDown(sender As Object, e As KeyEventArgs) Handles txRotate.KeyDown

		Select Case e.KeyCode
			Case Keys.Escape, Keys.Return, Keys.Tab
				btFormat.DropDown.Close()
				e.SuppressKeyPress = True
		End Select

	End Sub

	''' <summary>
	''' The Focused check keeps code that fills the box from feeding the value back into Rotate.
	''' </summary>
	Private Sub txRotate_TextChanged(sender As Object, e As EventArgs) Handles txRotate.TextChanged

		If txRotate.Focused Then Rotate = Num(txRotate.Text)

	End Sub

	Private Sub txRotateCM_KeyDown(sender As Object, e As KeyEventArgs) Handles txRotateCM.KeyDown

		Select Case e.KeyCode
			Case Keys.Escape, Keys.Return, Keys.Tab
				mContext.Close()
				e.SuppressKeyPress = True
		End Select

	End Sub

	Private Sub txRotateCM_TextChanged(sender As Object, e As EventArgs) Handles txRotateCM.TextChanged

		If txRotateCM.Focused Then Rotate = Num(txRotateCM.Text)

	End Sub

	Private Sub txZoom_KeyDown(sender As Object, e As KeyEventArgs) Handles txZoom.KeyDown

		If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Tab Then btZoom.DropDown.Close()

	End Sub

	''' <summary>
	''' Marks Enter as handled so the keystroke goes no further than closing the zoom drop-down.
	''' </summary>
	Private Sub txZoom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txZoom.KeyPress

		e.Handled = e.KeyChar = vbCr

	End Sub

	Private Sub txZoom_TextChanged(sender As Object, e As EventArgs) Handles txZoom.TextChanged

		setZoom(Val(txZoom.Text))

	End Sub

	Private Sub Undo()

		MSDoc.execCommand("Undo")
		' Undo can change which table is active, so the drag bars are reshown or hidden and the
		' tab order is rebuilt.
		If IsActiveTable Then ShowDragBars() Else HideDragBars()
		BGSetTabOrder()

	End Sub

	Private Sub UpdateZIndex(ByVal Order As Integer)

		Dim Idx As Integer

		' Each key is the zero-padded zIndex followed by the child index, so a text sort orders by
		' zIndex and breaks ties by document order. For zIndex values 5, 2, 5 the keys sort to
		' children 1, 0, 2, which are renumbered 1, 2, 3.
		Dim Arr(ChildElements(dEdit).Count - 1) As String
		For Each Elem In ChildElements(dEdit)
			Arr(Idx) = String.Format("{0:0000}{1:0000}", Elem.style.zIndex, Idx)
			Idx += 1
		Next

		Array.Sort(Arr)

		Idx = 1
		For Each Item In Arr
			dEdit.children(ToInt(Item.Substring(4))).style.zIndex = Idx
			Idx += 1
		Next

		' After renumbering, Idx is one past the highest value, so 1 brings the active frame to
		' the front and -1 sends it behind every other frame; other values only renumber.
		If Order = -1 Then
			ActiveFrame.style.zIndex = 0
		ElseIf Order = 1 Then
			ActiveFrame.style.zIndex = Idx
		End If

	End Sub

	Private Sub wbEdit_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles wbEdit.DocumentCompleted

		' These commands turn on dragging of absolutely positioned elements, live resizing and
		' multi-element selection, and stop typed text from becoming links.
		MSDoc.execCommand("2d-Position", False, True)
		MSDoc.execCommand("LiveResize", False, True)
		MSDoc.execCommand("MultipleSelection", False, True)
		MSDoc.execCommand("AutoUrlDetect", False, False)

		Markup = MSDoc
		Paper = MSDoc.getElementById("paper")
		Label = MSDoc.getElementById("label")

		Body = wbEdit.Document.Body
		wbEdit.Document.AttachEventHandler("onselectionchange", AddressOf Doc_SelectionChange)

		Edit = wbEdit.Document.GetElementById("fields")
		dEdit = DirectCast(Edit.DomElement, IHTMLElement)
		DragDiv = MSDoc.getElementById("drag")
		SelectDiv = MSDoc.getElementById("select")

		' Runtime styles change only the on-screen look and are not part of the HTML written out.
		RuntimeStyle(Paper).backgroundColor = "#fafafa"
		RuntimeStyle(Label).backgroundColor = "white"
		RuntimeStyle(Label).border = "1px solid silver"
		RuntimeStyle(Label).display = "none"

	End Sub

	Private Sub wbEdit_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles wbEdit.PreviewKeyDown

		CheckShortcutMenu(e)

	End Sub

	Private Sub WriteLayout(ByVal Layout As LayoutMod.LayoutStruct)

		WriteSerial(Layout.FileName, Layout)
		' The hash of the body HTML is stored in LayoutMD5 as it stands when the layout is
		' written.
		LayoutMD5 = MD5Uni(MSDoc.body.outerHTML)
		AddRecentList(Layout.FileName)

	End Sub

End Class
