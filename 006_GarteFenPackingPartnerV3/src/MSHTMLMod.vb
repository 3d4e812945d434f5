' Extension helpers over the MSHTML object model and the WinForms WebBrowser control let the rest
' of the program read and change page elements, tables and form fields without repeated COM casts.
' Most helpers are thin casts or wrappers that turn COM failures into Nothing, "", 0 or False, so
' callers can test the result instead of catching. The table helpers (FilterRows, RowText,
' RowColor, Visible, Selected) work together on rows through their style.display and inline input
' values. Page content goes in through LoadBrowser or NavigateBrowser, which both wait on
' WaitBusy, and comes back out as HTML text or as bitmaps. SetBrowserEmulation writes a per-user
' registry value that the WebBrowser control reads.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices

Imports mshtml

Imports GarteFen.Win32

Public Module MSHTMLMod

#Region " Extention Functions "

	<System.Runtime.CompilerServices.Extension()>
	Public Iterator Function ChildElements(Elm As IHTMLElement) As IEnumerable(Of IHTMLElement)

		' Yields the direct children one at a time, so the collection is read only as the caller
		' iterates.
		For Each Item As IHTMLElement In Elm.children
			Yield Item
		Next

	End Function
	<System.Runtime.CompilerServices.Extension()>
	Friend Function [Option](Elem As IHTMLSelectElement) As HTMLOptionElement
		' Gives the option at the current selectedIndex of the select element.
		Return Elem.options(Elem.selectedIndex)
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function ActiveLink(Elm As mshtml.IHTMLElement) As mshtml.IHTMLAnchorElement
		' Climbs from the element through its ancestors until it reaches an A tag. If the chain
		' runs out, Elm becomes Nothing and the cast returns Nothing.
		While (Elm.tagName <> "A")
			Elm = Elm.parentElement
			If Elm Is Nothing Then
				Exit While
			End If
		End While
		Return CType(Elm, mshtml.IHTMLAnchorElement)
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Friend Function Attribute(Elem As IHTMLElement, Name As String) As String
		Try
			' A missing attribute, or a value that CStr cannot convert, gives "" instead of an
			' exception.
			Return CStr(Elem.getAttribute(Name))
		Catch ex As Exception
			Return ""
		End Try
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Friend Function Attribute(Elem As IHTMLSelectElement, Name As String) As String
		' Reads the attribute from the currently selected option, not from the select element
		' itself.
		Return CStr(DirectCast(Elem.[Option], DispHTMLOptionElement).getAttribute(Name))
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function Child(Elm As IHTMLElement, Index As Integer) As IHTMLElement
		' No guard here: an out-of-range index behaves as the COM children collection does.
		Return Elm.children(Index)
	End Function
	<System.Runtime.CompilerServices.Extension()>
	Public Function Child(Elm As IHTMLElementCollection, Index As Integer) As IHTMLElement
		Try
			' Any failure in the COM lookup, such as an unknown index, returns Nothing.
			Return Elm.item(Index)
		Catch
			Return Nothing
		End Try
	End Function
	<System.Runtime.CompilerServices.Extension()>
	Public Function Child(Elm As IHTMLElementCollection, Name As String) As IHTMLElement
		Try
			' Looks the item up by name or id; a failed lookup returns Nothing.
			Return Elm.item(Name)
		Catch
			Return Nothing
		End Try
	End Function
	<System.Runtime.CompilerServices.Extension()>
	Public Function Child(Elm As IHTMLTableRow, Index As Integer) As HTMLTableCell
		' ElementAtOrDefault turns an out-of-range cell index into Nothing instead of throwing.
		Return Elm.cells.Cast(Of Object).ElementAtOrDefault(Index)
	End Function
	<System.Runtime.CompilerServices.Extension()>
	Public Function Child(Elm As IHTMLTableSection, Index As Integer) As HTMLTableRow
		' Same as the cell overload: a row index past the end gives Nothing.
		Return Elm.rows.Cast(Of Object).ElementAtOrDefault(Index)
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function ClientRect(Elm As IHTMLElement) As IHTMLRect
		' The bounding rectangle is read through IHTMLElement2; Width, Height and ToRectangle
		' below convert it.
		Return DirectCast(Elm, IHTMLElement2).getBoundingClientRect
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Friend Sub CloseHidden(Doc As HTMLDocument)
		' Hides every div whose name attribute is "hidden". ToggleHidden does the same when it is
		' not given a "+" element.
		For Each Field As IHTMLElement In QueryAll(Doc, "div[name=hidden]")
			Field.style.display = "none"
		Next
	End Sub

	<System.Runtime.CompilerServices.Extension()>
	Friend Function Count(Elm As IHTMLElement) As Integer
		Try
			' An element whose children cannot be read counts as 0. NextSibling and PrevSibling
			' depend on this for their loop bounds.
			Return Elm.children.length
		Catch
			Return 0
		End Try
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Friend Function DisplayServices(Doc As HTMLDocument) As IDisplayServices
		' The COM cast fails with InvalidCastException if the document does not expose the
		' interface; MarkupServices and RenderServices below work the same way.
		Return DirectCast(Doc, IDisplayServices)
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Friend Function DOMBrowser(Web As WebBrowser) As SHDocVw.WebBrowser
		' ActiveXInstance is the native browser object behind the WinForms control. SetScreenZoom
		' uses it to reach ExecWB.
		Return DirectCast(Web.ActiveXInstance, SHDocVw.WebBrowser)
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function DomStyle(Elm As System.Windows.Forms.HtmlElement) As mshtml.IHTMLStyle
		Return CType(Elm.DomElement.Style, mshtml.IHTMLStyle)
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function DrawImage(Web As WebBrowser, Optional Scroll As Integer = 0) As Image
		Dim View As Rectangle = Web.ClientRectangle
		' Fixing the body to the client size and hiding overflow makes the page fill exactly the
		' area that is captured. This replaces any inline body style and leaves it replaced.
		Web.Document.Body.Style =
		 $"margin:0;padding:0;width:{View.Width}px;height:{View.Height}px;overflow:hidden"
		' Scroll picks which vertical slice of the page appears in the picture; 0 captures the
		' top.
		Web.Document.Body.ScrollTop = Scroll

		' The bitmap matches the client rectangle, so DrawToBitmap fills it with no scaling.
		Dim Pic As Image = New Bitmap(View.Width, View.Height)
		Web.DrawToBitmap(Pic, View)

		Return Pic
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Friend Sub ExecCommand(Browser As WebBrowser, Command As String)
		' Runs the editing command with no user interface and no value argument.
		Browser.Document.ExecCommand(Command, False, Nothing)
	End Sub

	<System.Runtime.CompilerServices.Extension()>
	Friend Function FilterRows(Rows As IHTMLTableSection, Text As String, Invert As Boolean) As Integer
		' The wait cursor stays up for the whole pass and is reset before the count is returned.
		Cursor.Current = Cursors.WaitCursor

		Dim Rows_ As Integer
		' The search text is turned into a pattern once before the loop and then matched against
		' every row.
		Dim Ptrn_ As String = LikeText(Text)
		' The whole section stays hidden while its rows change and is shown again after the loop.
		CObj(Rows).style.display = "none"
		For Each Row As HTMLTableRow In Rows.rows
			' A row with any visibility value set is always hidden, whether it matches or not.
			If Row.style.visibility > "" Then
				Row.style.display = "none"
			Else
				' Xor with Invert flips the test. With Invert True, matching rows are hidden and
				' rows that do not match are shown.
				If CompareMod.Like(Row.RowText, Ptrn_) Xor Invert Then
					' Colours follow the count of rows shown so far, so stripes stay even across
					' hidden rows: the first shown row gets RowColor(0) "ghostwhite" and the
					' second gets "white".
					Row.style.backgroundColor = RowColor(Rows_)
					Row.style.display = ""
					Rows_ += 1
				Else
					Row.style.display = "none"
				End If
			End If
		Next
		CObj(Rows).style.display = ""

		Cursor.Current = Cursors.Default
		' Returns the number of rows left visible; 0 means nothing matched.
		Return Rows_
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function FirstChild(Elem As IHTMLElement) As IHTMLElement
		' A Nothing element gives Nothing instead of throwing.
		Return If(Elem Is Nothing, Nothing, Elem.children(0))
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function FirstRow(Elm As HTMLTableSection) As HTMLTableRow
		Return Elm.firstChild
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Friend Function GetBool(Elem As IHTMLElement, Name As String) As Boolean
		' True whenever the attribute exists, whatever its value. HasAttribute below instead
		' converts the value to Boolean.
		Return If(Elem Is Nothing, False, Not IsDBNull(Elem.getAttribute(Name, 2)))
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Friend Function GetDec(Elem As IHTMLElement, Name As String) As Decimal
		Try
			' A missing or non-numeric value gives 0D, so 0 cannot tell an absent attribute from a
			' real zero.
			Return CDec(Elem.getAttribute(Name, 2))
		Catch ex As Exception
			Return 0D
		End Try
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function GetImage(Doc As System.Windows.Forms.HtmlDocument, Width As Integer, Height As Integer) As Image
		' The picture is drawn at 16 bits per pixel, RGB 5-5-5, with no alpha channel.
		Dim Pic As Image = New Bitmap(Width, Height, PixelFormat.Format16bppRgb555)
		Using g As Graphics = Graphics.FromImage(Pic)
			' IViewObject.Draw paints the document's content into the bitmap's device context,
			' inside the bounds 0,0,Width,Height.
			DirectCast(Doc.DomDocument,
			 Interop.IViewObject).Draw(DVASPECT_CONTENT, -1, Nothing, Nothing, Nothing,
			  g.GetHdc, New Rectangle(0, 0, Width, Height), New Rectangle, Nothing, 0)
			' The HDC must be released before the Graphics object is disposed, and the Graphics
			' cannot be used while the HDC is held.
			g.ReleaseHdc()
		End Using
		Return Pic
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Friend Function GetStr(Elem As IHTMLElement, Name As String) As String
		Try
			' Same lookup as GetDec, but as text; any failure gives "".
			Return CStr(Elem.getAttribute(Name, 2))
		Catch ex As Exception
			Return ""
		End Try
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Friend Function HasAttribute(Elem As IHTMLElement, Name As String) As Boolean
		Try
			' Converts the attribute's value to Boolean. An absent attribute, or one whose value
			' cannot be converted, gives False; an attribute set to "false" also gives False.
			Return CBool(Elem.getAttribute(Name))
		Catch ex As Exception
			Return False
		End Try
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function Height(Rect As IHTMLRect) As Integer
		' Pixel height of the rect; for example, top 20 and bottom 70 give 50.
		Return Rect.bottom - Rect.top
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function Inner(Elm As IHTMLElement, Index As Integer) As IHTMLElement
		Try
			' Indexes the element's all collection, which holds every descendant and not only
			' direct children. A failed lookup gives Nothing.
			Return Elm.all(Index)
		Catch
			Return Nothing
		End Try
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Friend Sub InsertElement(Elem As IHTMLElement, Where As String, Child As IHTMLElement)
		' Where takes the insertAdjacentElement positions, such as "beforeBegin" or "afterEnd".
		DirectCast(Elem, IHTMLElement2).insertAdjacentElement(Where, Child)
	End Sub

	<System.Runtime.CompilerServices.Extension()>
	Friend Function IsID(Field As IHTMLElement, Name As String) As Boolean
		' Substring test, case-sensitive: with Name "row", an id of "row12" matches but "Row12"
		' does not.
		Return Field IsNot Nothing AndAlso Field.id IsNot Nothing AndAlso Field.id.Contains(Name)
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function LastChild(Elem As IHTMLElement) As IHTMLElement
		' Indexes by length minus one, so an element with no children gives index -1.
		Return Elem.children(Elem.children.length - 1)
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function LastRow(Elm As HTMLTableSection) As HTMLTableRow
		Return Elm.lastChild
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Sub LoadBrowser(ByRef Web As WebBrowser, Html As String)
		' Carriage returns, line feeds and tabs are removed, not replaced with spaces. Text split
		' across source lines is joined directly, so the markup must not rely on line breaks as
		' whitespace. The "[font]" placeholder becomes Visual.HTMLFont.
		Web.DocumentText = Html.Replace(vbCr, "").Replace(vbLf, "").Replace(vbTab, "") _
		 .Replace("[font]", Visual.HTMLFont)
		' Returns only after the new document has finished loading, on Windows.
		WaitBusy(Web)
	End Sub

	''' <summary>
	''' Opens the address in the browser; with Wait, returns once the page has loaded.
	''' </summary>
	Friend Sub NavigateBrowser(Web As WebBrowser, Url As String, Optional Wait As Boolean = False)
		Web.Navigate(Url)
		If Wait Then WaitBusy(Web)
	End Sub

	''' <summary>
	''' Waits while the browser loads its page. Only Windows' WebBrowser has an engine: elsewhere
	''' (Mono) it stays busy and loads nothing, so there is nothing to wait for.
	''' </summary>
	Private Sub WaitBusy(Web As WebBrowser)
		If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Exit Sub
		Do While Web.IsBusy
			' DoEvents pumps window messages so the browser can go on loading. Other UI events can
			' also run during this wait.
			Application.DoEvents()
		Loop
	End Sub

	<System.Runtime.CompilerServices.Extension()>
	Friend Function MarkupServices(Doc As HTMLDocument) As IMarkupServices2
		Return DirectCast(Doc, IMarkupServices2)
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function MSCell(Elm As IHTMLElement) As IHTMLTableCell
		' The MS* helpers are plain COM casts and throw InvalidCastException when the element is
		' of another kind.
		Return DirectCast(Elm, IHTMLTableCell)
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function MSElement(Elm As System.Windows.Forms.HtmlElement) As IHTMLElement
		Return DirectCast(Elm.DomElement, IHTMLElement)
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function MSImage(Elm As IHTMLElement) As IHTMLImgElement
		Return DirectCast(Elm, IHTMLImgElement)
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function MSInput(Elm As IHTMLElement) As IHTMLInputElement
		Return DirectCast(Elm, IHTMLInputElement)
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function MSRow(Elm As IHTMLElement) As IHTMLTableRow
		Return DirectCast(Elm, IHTMLTableRow)
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Friend Function MSSelect(Elem As IHTMLElement) As IHTMLSelectElement
		Return DirectCast(Elem, IHTMLSelectElement)
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Friend Function MSTable(Elem As IHTMLElement) As IHTMLTable
		Return DirectCast(Elem, IHTMLTable)
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function MSTextArea(Elm As IHTMLElement) As IHTMLTextAreaElement
		Return DirectCast(Elm, IHTMLTextAreaElement)
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Friend Function Name(Elem As IHTMLElement) As String
		' The first read checks whether the attribute exists; only then is it read again as a
		' string, so a missing name gives "".
		Return If(IsDBNull(Elem.getAttribute("name")), "", CStr(Elem.getAttribute("name", 0)))
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function NextSibling(Elm As IHTMLElement, Optional Count As Integer = 1) As IHTMLElement
		If Elm IsNot Nothing Then
			Dim Sibl As IHTMLElement
			' Scans the parent's children in order. Each child after Elm in source order counts
			' down Count, and the Count-th such child is returned.
			For I = 0 To Elm.parentElement.Count - 1
				Sibl = Elm.parentElement.children(I)
				If Sibl.sourceIndex > Elm.sourceIndex Then
					If Count = 1 Then
						' Count 1 returns the nearest following sibling, Count 2 the one after
						' that.
						Return Sibl
					End If
					Count -= 1
				End If
			Next
		End If
		' Reached when Elm is Nothing or there are fewer than Count following siblings.
		Return Nothing
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Friend Function OwnerDoc(Elem As IHTMLElement) As HTMLDocument
		Return DirectCast(Elem.document, HTMLDocument)
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function Parent(Elm As IHTMLElement, TagName As String) As IHTMLElement
		While Elm IsNot Nothing
			' Checks the element itself first, then each ancestor, using CompareMod.Like against
			' TagName.
			If CompareMod.Like(Elm.tagName, TagName) Then
				Return Elm
			Else
				Elm = Elm.parentElement
			End If
		End While
		' Elm is Nothing here, because the loop only leaves without returning once the ancestor
		' chain runs out.
		Return Elm
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function PrevSibling(Elem As IHTMLElement, Optional Count As Integer = 1) As IHTMLElement
		' Any error skips to the next statement. If no sibling is found, the function ends with
		' its default result, Nothing.
		On Error Resume Next
		Dim Sibl As IHTMLElement
		' Walks backwards, so Count 1 gives the nearest preceding sibling.
		For I As Integer = Elem.parentElement.Count - 1 To 0 Step -1
			Sibl = Elem.parentElement.children(I)
			If Sibl.sourceIndex < Elem.sourceIndex Then
				If Count = 1 Then
					Return Sibl
				End If
				Count -= 1
			End If
		Next
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function Query(Doc As IHTMLDocument, Path As String) As mshtml.IHTMLElement
		Try
			' querySelector is called late-bound through CObj. An invalid selector or a failed
			' call returns Nothing; the other Query overloads below work the same way.
			Return CObj(Doc).querySelector(Path)
		Catch ex As Exception
			Return Nothing
		End Try
	End Function
	<System.Runtime.CompilerServices.Extension()>
	Public Function Query(Elm As HTMLTableRow, Path As String) As mshtml.IHTMLElement
		Try
			Return CObj(Elm).querySelector(Path)
		Catch ex As Exception
			Return Nothing
		End Try
	End Function
	<System.Runtime.CompilerServices.Extension()>
	Public Function Query(Elm As IHTMLBodyElement, Path As String) As mshtml.IHTMLElement
		Try
			Return CObj(Elm).querySelector(Path)
		Catch ex As Exception
			Return Nothing
		End Try
	End Function
	<System.Runtime.CompilerServices.Extension()>
	Public Function Query(Elm As IHTMLElement, Path As String) As mshtml.IHTMLElement
		Try
			Return CObj(Elm).querySelector(Path)
		Catch ex As Exception
			Return Nothing
		End Try
	End Function
	<System.Runtime.CompilerServices.Extension()>
	Public Function Query(Elm As IHTMLTable, Path As String) As mshtml.IHTMLElement
		Try
			Return CObj(Elm).querySelector(Path)
		Catch ex As Exception
			Return Nothing
		End Try
	End Function
	<System.Runtime.CompilerServices.Extension()>
	Public Function Query(Elm As IHTMLTableCell, Path As String) As mshtml.IHTMLElement
		Try
			Return CObj(Elm).querySelector(Path)
		Catch ex As Exception
			Return Nothing
		End Try
	End Function
	<System.Runtime.CompilerServices.Extension()>
	Public Function Query(Elm As IHTMLTableRow, Path As String) As mshtml.IHTMLElement
		Try
			Return CObj(Elm).querySelector(Path)
		Catch ex As Exception
			Return Nothing
		End Try
	End Function
	<System.Runtime.CompilerServices.Extension()>
	Public Function QueryAll(Doc As HTMLDocument, Path As String) As IHTMLElement()
		Return QueryItems(CObj(Doc).querySelectorAll(Path))
	End Function
	<System.Runtime.CompilerServices.Extension()>
	Public Function QueryAll(Elm As HTMLTableRow, Path As String) As IHTMLElement()
		Return QueryItems(CObj(Elm).querySelectorAll(Path))
	End Function
	<System.Runtime.CompilerServices.Extension()>
	Public Function QueryAll(Elm As IHTMLElement, Path As String) As IHTMLElement()
		Return QueryItems(CObj(Elm).querySelectorAll(Path))
	End Function
	<System.Runtime.CompilerServices.Extension()>
	Public Function QueryAll(Elm As IHTMLTable, Path As String) As IHTMLElement()
		Return QueryItems(CObj(Elm).querySelectorAll(Path))
	End Function
	Private Function QueryItems(Items As IHTMLDOMChildrenCollection) As IHTMLElement()
		Dim List As New List(Of IHTMLElement)
		' Copies the collection into a plain array, so callers can index it and loop over it with
		' For Each.
		For I As Integer = 0 To Items.length - 1
			List.Add(Items.item(I))
		Next
		Return List.ToArray
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Friend Sub RemoveAttributes(Elem As IHTMLElement)
		For Each Attr As IHTMLDOMAttribute In CObj(Elem).attributes
			' Only attributes set on the element are removed; the unspecified entries in the
			' attributes collection are skipped.
			If Attr.specified Then
				Elem.removeAttribute(Attr.nodeName, 1)
			End If
		Next
	End Sub

	<System.Runtime.CompilerServices.Extension()>
	Friend Sub RemoveNode(Elem As IHTMLElement, Optional fDeep As Boolean = True)
		' With fDeep True the children are removed together with the element.
		DirectCast(Elem, IHTMLDOMNode).removeNode(fDeep)
	End Sub

	<System.Runtime.CompilerServices.Extension()>
	Friend Function RenderServices(Doc As HTMLDocument) As IHighlightRenderingServices
		Return DirectCast(Doc, IHighlightRenderingServices)
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Friend Function RowColor(Index As Integer) As String
		' The integer is used as a Boolean: odd indexes give "white" and even ones "ghostwhite".
		' For example, 3 gives white and 0 gives ghostwhite.
		Return If(Index And 1, "white", "ghostwhite")
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Friend Function RowText(Row As HTMLTableRow) As String
		On Error Resume Next
		' The row's visible text, followed by the value of each input in the row after a space,
		' all lowercased so the filter can compare without regard to case.
		Dim Text As String = Row.innerText
		For Each Field In Row.getElementsByTagName("input")
			Text &= " " & Field.value
		Next
		Return Text.ToLower
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Friend Function RuntimeStyle(Elem As IHTMLElement) As IHTMLStyle
		Try
			Return DirectCast(Elem, IHTMLElement2).runtimeStyle
		Catch
			Return Nothing
		End Try
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function Selected(Row As HTMLTableRow) As Boolean
		' The checked state of the first input in the row counts only when display is Nothing; any
		' other display value gives False.
		Return If(Row.style.display Is Nothing, MSInput(Row.Query("input")).checked, False)
	End Function


	<System.Runtime.CompilerServices.Extension()>
	Friend Sub SetOption(Elm As IHTMLElement, Value As String)
		' Selects the first option whose text equals Value exactly. If no option matches, the
		' selection is left as it was.
		For Each Elem As HTMLOptionElement In CObj(Elm).options
			If Elem.text = Value Then
				Elem.selected = True
				Exit For
			End If
		Next
	End Sub

	<System.Runtime.CompilerServices.Extension()>
	Friend Sub SetScreenZoom(Web As WebBrowser, ByVal Size As Integer)
		' Nothing is done until a document is loaded, and any failure of ExecWB is ignored.
		If DOMBrowser(Web).Document IsNot Nothing Then
			Try
				' Size is passed as the optical-zoom argument with no prompt to the user.
				DOMBrowser(Web).ExecWB(
				 SHDocVw.OLECMDID.OLECMDID_OPTICAL_ZOOM, SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_DONTPROMPTUSER, Size, IntPtr.Zero)
			Catch
			End Try
		End If
	End Sub
	''' <summary>Sets Global CSS Rule for HTML Editors embedded inside a browser control.</summary>
	''' <param name="Web">Embedded Browser Control inside a Window, to have Document structure with Styles
	''' Rules.</param>
	''' <remarks>MSHTML control inside a Form, require Font Size on CSS Rule 0.</remarks>
	<System.Runtime.CompilerServices.Extension()>
	Friend Sub SetWebFont(Web As WebBrowser)
		If Web.Document IsNot Nothing Then
			Dim Elems As System.Windows.Forms.HtmlElementCollection = Web.Document.GetElementsByTagName("style")
			' The Count is used as a condition, so the font rule is set only when at least one
			' style element exists. The rule changed is rule 0 of the first style sheet.
			If Elems.Count Then
				Dim Elem As mshtml.IHTMLStyleElement = DirectCast(Elems(0).DomElement, mshtml.IHTMLStyleElement)
				Elem.styleSheet.rules.
				 item(0).style.font = Visual.HTMLFont
			End If
		End If
	End Sub

	<System.Runtime.CompilerServices.Extension()>
	Public Sub Show(Elm As IHTMLElement, Logic As Boolean)
		' True clears display back to the stylesheet default; False hides the element.
		Elm.style.display = If(Logic, "", "none")
	End Sub

	<System.Runtime.CompilerServices.Extension()>
	Friend Function SourceHTML(Browser As WebBrowser) As String
		' Serializes the root element, so content outside the HTML element is not included.
		Return CStr(Browser.Document.DomDocument.
		 documentElement.outerHTML)
	End Function
	<System.Runtime.CompilerServices.Extension()>
	Friend Function SourceHTML(Doc As HTMLDocument) As String
		On Error Resume Next
		Dim Text As String = ""
		For Each Field As IHTMLElement In DirectCast(Doc, DispHTMLDocument).all
			' The HTML element holds the whole page, so its outerHTML is appended once and the
			' scan stops. Items met before it are kept, each on its own line.
			If Field.tagName = "HTML" Then
				Text &= Field.outerHTML
				Exit For
			ElseIf Field.outerHTML > "" Then
				Text &= Field.outerHTML & vbNewLine
			Else
				' For items with no outerHTML, their Text property is used instead.
				Text &= CObj(Field).Text & vbNewLine
			End If
		Next
		Return Text
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Friend Function [Text](Elem As HTMLSelectElement) As String
		' Gives the text of the option at selectedIndex, not its value attribute.
		Return DirectCast(Elem.options(Elem.selectedIndex), DispHTMLOptionElement).Text
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Friend Sub ToggleHidden(Elm As IHTMLElement, Doc As HTMLDocument)
		' A Nothing element gives a Nothing text, which is not equal to "+", so it takes the
		' hide-all branch.
		If Elm?.innerText = "+" Then
			' The "+" marker toggles the element right after it between block and none.
			Elm = Elm.NextSibling()
			If Elm.style.display = "none" Then
				Elm.style.display = "block"
			Else
				Elm.style.display = "none"
			End If
			Console.WriteLine(Elm.style.display)
		Else
			For Each Field As IHTMLElement In Doc.QueryAll("div[name=hidden]")
				Field.style.display = "none"
			Next
		End If
	End Sub

	<System.Runtime.CompilerServices.Extension()>
	Public Function ToRectangle(Rect As IHTMLRect) As Rectangle
		' Goes through the Width and Height helpers: left 10, top 20, right 50, bottom 70 give a
		' 40 by 50 rectangle at 10,20.
		Return New Rectangle(Rect.left, Rect.top, Rect.Width, Rect.Height)
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Friend Function ToSelect(Min As Decimal, Max As Decimal) As String
		' Convert.ToInt32 rounds halves to the nearest even number, so 2.5 gives 2 and 3.5 gives
		' 4.
		Return ToSelect(Convert.ToInt32(Min), Convert.ToInt32(Max))
	End Function
	<System.Runtime.CompilerServices.Extension()>
	Friend Function ToSelect(Min As Integer, Max As Integer) As String
		' Reversed bounds are passed to Swap, and the loop below counts from Min up to Max; for
		' example, 5 and 3 give the options 3, 4 and 5.
		If Min > Max Then
			Swap(Min, Max)
		End If

		Dim Code As String = "<select style='width:40px'"

		' Equal bounds give a single option in a disabled select, so the user cannot change it.
		If Min = Max Then
			Code &= " disabled>"
		Else
			Code &= ">"
		End If

		For N = Min To Max
			Code &= $"<option>{N}</option>"
		Next

		Return Code & "</select>"
	End Function

	''' <summary>
	''' A value of a record row with Title as its tooltip: one value as a line, the values of a
	''' combined record ("||"-joined) as a drop-down to pick from. No value gives "".
	''' </summary>
	Friend Function ToSelect(Text As String, Title As String) As String
		' Empty parts are dropped before counting: "a||||b" splits into "a", "" and "b" and gives
		' a two-option select. Each value is HTML-encoded.
		Dim Values = Split(If(Text, ""), "||").Where(Function(V) V > "").Select(Function(V) System.Net.WebUtility.HtmlEncode(V)).ToArray
		Select Case Values.Length
			Case 0 : Return ""
			Case 1 : Return $"<div title='{Title}'>{Values(0)}</div>"
			Case Else : Return $"<select title='{Title}'>{String.Concat(Values.Select(Function(V) $"<option>{V}</option>"))}</select>"
		End Select
	End Function


	<System.Runtime.CompilerServices.Extension()>
	Public Function Visible(Row As HTMLTableRow) As Boolean
		' A row without a style object counts as not visible; any display value other than "none"
		' counts as visible.
		Return If(Row.style IsNot Nothing, Row.style.display <> "none", False)
	End Function
	<System.Runtime.CompilerServices.Extension()>
	Public Function Width(Rect As IHTMLRect) As Integer
		Return Rect.right - Rect.left
	End Function

#End Region

#Region " Registry Emulation "

	Public Sub SetBrowserEmulation()
		' CreateSubKey opens the current user's feature-control key, creating it if needed.
		Using key As Microsoft.Win32.RegistryKey =
			My.Computer.Registry.CurrentUser.CreateSubKey(
			 "Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION")
			' The value is named by the executable's file name without its folder, so any program
			' with the same file name shares the setting.
			key.SetValue(Path.GetFileName(Application.ExecutablePath), 11001)
		End Using


	End Sub


#End Region

	''' <summary>
	''' Three key-event kinds, numbered from zero in the order declared.
	''' </summary>
	Public Enum KeyType
		KeyUp
		KeyDown
		KeyPress
	End Enum

End Module
