''' <summary>
''' Turns .NET calls into script text that runs against objects in the page: a console, a list of
''' table cells, a 2D canvas drawing context and the window location. Each member builds a fragment
''' and hands it to base-class helpers such as Exec, Eval, Txt and Dec, or wraps a new script
''' expression in another wrapper class. Decimal method arguments go through
''' FormattableString.Invariant, so numbers use a dot whatever the thread culture. The canvas
''' context can also batch its script: DeferRendering sets a flag and empties the buffer, and
''' ApplyRendering clears the flag and sends whatever the buffer holds as one asynchronous script.
''' </summary>
Public Class CSConsole
	Inherits CSScript

	Sub New(Browser As DOMBase)
		MyBase.New(Browser)
	End Sub

	Sub log(Text As String)
		Exec($".log('{Locals.EscapeS(Text)}')")
	End Sub

End Class

#Region "Canvas"
Public Class CSCellList
	Inherits CSScript
	Implements IEnumerable(Of CSTableCell)

	''' <summary>
	''' On success the method returns this same instance, so the caller shares its JSRef. A Nothing
	''' result from Eval is replaced by -1 and fails the test. A length of 0 still passes, so an
	''' empty list is returned rather than Nothing.
	''' </summary>
	Friend Function GetDOMList(Script As String) As CSCellList
		' Runs the script, then reads the length. A failed read returns Nothing.
		If Val(If(Eval($"{Script};{JSRef}.length"), -1)) >= 0 Then
			Return Me
		Else
			Return Nothing
		End If
	End Function

	Public Function GetEnumerator() As IEnumerator(Of CSTableCell) Implements IEnumerable(Of CSTableCell).GetEnumerator
		Return Enumerator
	End Function

	''' <summary>
	''' The Try ends enumeration quietly if reading length or building an element throws. Items
	''' already yielded stay with the caller, and no exception reaches the For Each.
	''' </summary>
	Private ReadOnly Iterator Property Enumerator As IEnumerator(Of CSTableCell)
		Get
			Try
				For iInv = 0 To length - 1
					Yield DOMHost.NewElement($"={JSRef}[{iInv}]")
				Next
			Catch
			End Try
		End Get
	End Property

	Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
		Return GetEnumerator()
	End Function

	Default Public ReadOnly Property item(Index As Integer) As CSTableCell
		Get
			Try
				' Uses the script list's item method rather than the bracket indexing the
				' enumerator uses. Any exception while building the element becomes Nothing.
				Return DOMHost.NewElement($"={JSRef}.item({Index})")
			Catch
				Return Nothing
			End Try
		End Get
	End Property

	Public ReadOnly Property length As Integer
		Get
			Return Int("length")
		End Get
	End Property

	Public ReadOnly Property namedItem(Id As String) As CSTableCell
		Get
			Try
				' Id is escaped before it goes between single quotes. Any exception while building
				' the element returns Nothing, as in item.
				Return DOMHost.NewElement($"={JSRef}.namedItem('{Locals.EscapeS(Id)}')")
			Catch
				Return Nothing
			End Try
		End Get
	End Property

	Friend Sub New(browser As DOMBase)
		MyBase.New(browser)
	End Sub

End Class

Public Class CSCanvasRenderingContext2D
	Inherits CSScript

	''' <summary>
	''' Clears the defer flag and, if Deferred holds any text, sends all of it as one asynchronous
	''' script. It then empties the buffer so a later call cannot send the same batch twice. A
	''' nonzero length converts to True; with an empty buffer no script runs.
	''' </summary>
	Public Sub ApplyRendering()
		DeferObj = False
		If Deferred.length Then
			ExecuteAsync(Deferred.ToString)
			Deferred.Clear
		End If
	End Sub

	''' <summary>
	''' Starts a new batch by setting the flag and discarding anything still buffered. Calling it
	''' twice without ApplyRendering in between loses the first batch's text.
	''' </summary>
	Public Sub DeferRendering()
		DeferObj = True
		Deferred.Clear
	End Sub


	Sub arc(x As Decimal, y As Decimal, radius As Decimal, startAngle As Decimal, endAngle As Decimal, Optional counterclockwise As Boolean = False)
		' counterclockwise goes through Locals.ToJS and the numbers through
		' FormattableString.Invariant. Example: in a culture with a comma separator, 1.5 would
		' otherwise print as 1,5 and shift every later argument of the call.
		Exec(FormattableString.Invariant($".arc({x},{y},{radius},{startAngle},{endAngle},{Locals.ToJS(counterclockwise)})"))
	End Sub
	Sub arcTo(x1 As Decimal, y1 As Decimal, x2 As Decimal, y2 As Decimal, radius As Decimal)
		Exec(FormattableString.Invariant($".arcTo({x1},{y1},{x2},{y2},{radius})"))
	End Sub
	Sub beginPath()
		Exec($".beginPath()")
	End Sub
	Sub bezierCurveTo(cp1x As Decimal, cp1y As Decimal, cp2x As Decimal, cp2y As Decimal, x As Decimal, y As Decimal)
		Exec(FormattableString.Invariant($".bezierCurveTo({cp1x},{cp1y},{cp2x},{cp2y},{x},{y})"))
	End Sub
	ReadOnly Property canvas As CSCanvas
		Get
			Return DOMHost.NewElement($"={JSRef}.canvas")
		End Get
	End Property
	Sub clearRect(x As Decimal, y As Decimal, width As Decimal, height As Decimal)
		Exec(FormattableString.Invariant($".clearRect({x},{y},{width},{height})"))
	End Sub
	''' <summary>
	''' fillRule is placed between single quotes as given. The default nonzero matches the canvas's
	''' own default rule.
	''' </summary>
	Sub clip(Optional fillRule As String = "nonzero")
		Exec($".clip('{fillRule}')")
	End Sub
	Sub clip(path As CSPath2D, Optional fillRule As String = "nonzero")
		Exec($".clip({path.JSRef},'{fillRule}')")
	End Sub
	Sub closePath()
		Exec($".closePath()")
	End Sub
	''' <summary>
	''' Because this is the Default property, indexing a context with three values, as in ctx(angle,
	''' x, y), calls it and returns a new gradient wrapper.
	''' </summary>
	Default ReadOnly Property createConicalGradient(startAngle As Decimal, x As Decimal, y As Decimal) As CSCanvasGradient
		Get
			Return New CSCanvasGradient(DOMBase).CreateJSRef(FormattableString.Invariant($"={JSRef}.createConicalGradient({startAngle},{x},{y})"))
		End Get
	End Property
	ReadOnly Property createImageData(imageData As CSImageData) As CSImageData
		Get
			Return New CSImageData(DOMBase).CreateJSRef($"={JSRef}.createImageData({imageData.JSRef})")
		End Get
	End Property
	ReadOnly Property createImageData(width As Integer, height As Integer) As CSImageData
		Get
			Return New CSImageData(DOMBase).CreateJSRef($"={JSRef}.createImageData({width},{height})")
		End Get
	End Property
	ReadOnly Property createLinearGradient(x0 As Decimal, y0 As Decimal, x1 As Decimal, y1 As Decimal) As CSCanvasGradient
		Get
			Return New CSCanvasGradient(DOMBase).CreateJSRef(FormattableString.Invariant($"={JSRef}.createLinearGradient({x0},{y0},{x1},{y1})"))
		End Get
	End Property
	ReadOnly Property createPath2D() As CSPath2D
		Get
			' The new Path2D is created in the page and is not tied to this context. The same path
			' can be passed to fill, stroke, clip or isPointInPath.
			Return New CSPath2D(DOMBase).CreateJSRef($"=new Path2D()")
		End Get
	End Property
	ReadOnly Property createPath2D(path As CSPath2D) As CSPath2D
		Get
			Return New CSPath2D(DOMBase).CreateJSRef($"=new Path2D({path.JSRef})")
		End Get
	End Property
	ReadOnly Property createPath2D(svgPath As String) As CSPath2D
		Get
			' svgPath is placed between single quotes as given, so it must be SVG path data that
			' contains no single quote.
			Return New CSPath2D(DOMBase).CreateJSRef($"=new Path2D('{svgPath}')")
		End Get
	End Property
	ReadOnly Property createPattern(image As CSHTMLElement, repeat As String) As CSCanvasPattern
		Get
			Return New CSCanvasPattern(DOMBase).CreateJSRef($"={JSRef}.createPattern({image.JSRef},'{repeat}')")
		End Get
	End Property
	ReadOnly Property createRadialGradient(x0 As Decimal, y0 As Decimal, r0 As Decimal, x1 As Decimal, y1 As Decimal, r1 As Decimal) As CSCanvasGradient
		Get
			Return New CSCanvasGradient(DOMBase).CreateJSRef(FormattableString.Invariant($"={JSRef}.createRadialGradient({x0},{y0},{r0},{x1},{y1},{r1})"))
		End Get
	End Property
	Property direction As String
		Get
			Return Txt("direction")
		End Get
		Set(Obj As String)
			Txt("direction") = Obj
		End Set
	End Property
	Sub drawFocusIfNeeded(element As CSElement)
		Exec($".drawFocusIfNeeded({element.JSRef})")
	End Sub
	Sub drawFocusIfNeeded(path As CSPath2D, element As CSElement)
		Exec($".drawFocusIfNeeded({path.JSRef},{element.JSRef})")
	End Sub
	Sub drawImage(image As Object)
		Exec($".drawImage({Img(image)})")
	End Sub
	Sub drawImage(image As Object, dx As Decimal, dy As Decimal)
		Exec(FormattableString.Invariant($".drawImage({Img(image)},{dx},{dy})"))
	End Sub
	Sub drawImage(image As Object, dx As Decimal, dy As Decimal, dWidth As Decimal, dHeight As Decimal)
		Exec(FormattableString.Invariant($".drawImage({Img(image)},{dx},{dy},{dWidth},{dHeight})"))
	End Sub
	Sub drawImage(image As Object, sx As Decimal, sy As Decimal, sWidth As Decimal, sHeight As Decimal, dx As Decimal, dy As Decimal, dWidth As Decimal, dHeight As Decimal)
		Exec(FormattableString.Invariant($".drawImage({Img(image)},{sx},{sy},{sWidth},{sHeight},{dx},{dy},{dWidth},{dHeight})"))
	End Sub
	Sub ellipse(x As Decimal, y As Decimal, radiusX As Decimal, radiusY As Decimal, rotation As Decimal, startAngle As Decimal, endAngle As Decimal, Optional counterclockwise As Boolean = False)
		Exec(FormattableString.Invariant($".ellipse({x},{y},{radiusX},{radiusY},{rotation},{startAngle},{endAngle},{Locals.ToJS(counterclockwise)})"))
	End Sub
	Sub fill(Optional fillRule As String = "nonzero")
		Exec($".fill('{fillRule}')")
	End Sub
	Sub fill(path As CSPath2D, Optional fillRule As String = "nonzero")
		Exec($".fill({path.JSRef},'{fillRule}')")
	End Sub
	Sub fillRect(x As Decimal, y As Decimal, width As Decimal, height As Decimal)
		Exec(FormattableString.Invariant($".fillRect({x},{y},{width},{height})"))
	End Sub
	WriteOnly Property fillStyle As Object
		Set(Value As Object)
			' Through Img, a string such as red becomes the literal 'red', while a gradient or
			' pattern wrapper contributes its reference.
			Exec($".fillStyle={Img(Value)}")
		End Set
	End Property
	Sub fillText(text As String, x As Decimal, y As Decimal)
		Exec(FormattableString.Invariant($".fillText('{Locals.EscapeS(text)}',{x},{y})"))
	End Sub
	Sub fillText(text As String, x As Decimal, y As Decimal, maxWidth As Decimal)
		Exec(FormattableString.Invariant($".fillText('{Locals.EscapeS(text)}',{x},{y},{maxWidth})"))
	End Sub
	Property filter As String
		Get
			Return Txt("filter")
		End Get
		Set(Obj As String)
			Txt("filter") = Obj
		End Set
	End Property
	Property font As String
		Get
			Return Txt("font")
		End Get
		Set(Obj As String)
			Txt("font") = Obj
		End Set
	End Property
	ReadOnly Property getImageData(sx As Integer, sy As Integer, sw As Integer, sh As Integer, Optional settings As String = "") As CSImageData
		Get
			' settings is inserted unquoted after a comma. With the empty default the call ends in
			' a trailing comma, as in getImageData(0,0,10,10,), which the script language accepts.
			Return New CSImageData(DOMBase).CreateJSRef($"={JSRef}.getImageData({sx},{sy},{sw},{sh},{settings})")
		End Get
	End Property
	Property globalAlpha As Decimal
		Get
			' Dec reads and writes the number independently of the culture, as do the other
			' Decimal properties.
			Return Dec("globalAlpha")
		End Get
		Set(Obj As Decimal)
			Dec("globalAlpha") = Obj
		End Set
	End Property
	Property globalCompositeOperation As String
		Get
			Return Txt("globalCompositeOperation")
		End Get
		Set(Obj As String)
			Txt("globalCompositeOperation") = Obj
		End Set
	End Property
	Property imageSmoothingEnabled As Boolean
		Get
			' The getter converts the text from Txt to Boolean on return, so true or false reads
			' as True or False. The setter uses the Boolean helper instead.
			Return Txt("imageSmoothingEnabled")
		End Get
		Set(Obj As Boolean)
			[Boolean]("imageSmoothingEnabled") = Obj
		End Set
	End Property
	Property imageSmoothingQuality As String
		Get
			Return Txt("imageSmoothingQuality")
		End Get
		Set(Obj As String)
			Txt("imageSmoothingQuality") = Obj
		End Set
	End Property

	''' <summary>
	''' A String is placed between single quotes as given. Any other value must be a CSScript,
	''' otherwise DirectCast throws InvalidCastException. Nothing passes the cast but fails when
	''' JSRef is read.
	''' </summary>
	Private Function Img(Image As Object) As String
		If TypeOf Image Is String Then
			Return $"'{Image}'"
		Else
			Return DirectCast(Image, CSScript).JSRef
		End If
	End Function
	Function isPointInPath(path As CSPath2D, x As Decimal, y As Decimal, Optional fillRule As String = "nonzero") As Boolean
		' Eval runs the test in the page, and its result is converted to Boolean on return.
		Return Eval(FormattableString.Invariant($".isPointInPath({path.JSRef},{x},{y},'{fillRule}')"))
	End Function
	Function isPointInPath(x As Decimal, y As Decimal, Optional fillRule As String = "nonzero") As Boolean
		Return Eval(FormattableString.Invariant($".isPointInPath({x},{y},'{fillRule}')"))
	End Function
	Function isPointInStroke(path As CSPath2D, x As Decimal, y As Decimal) As Boolean
		Return Eval(FormattableString.Invariant($".isPointInStroke({path.JSRef},{x},{y})"))
	End Function
	Function isPointInStroke(x As Decimal, y As Decimal) As Boolean
		Return Eval(FormattableString.Invariant($".isPointInStroke({x},{y})"))
	End Function
	Property lineCap As String
		Get
			Return Txt("lineCap")
		End Get
		Set(Obj As String)
			Txt("lineCap") = Obj
		End Set
	End Property
	Property lineDashOffset As Decimal
		Get
			Return Dec("lineDashOffset")
		End Get
		Set(Obj As Decimal)
			Dec("lineDashOffset") = Obj
		End Set
	End Property
	Property lineJoin As String
		Get
			Return Txt("lineJoin")
		End Get
		Set(Obj As String)
			Txt("lineJoin") = Obj
		End Set
	End Property
	Sub lineTo(X As Decimal, Y As Decimal)
		Exec(FormattableString.Invariant($".lineTo({X},{Y})"))
	End Sub
	Property lineWidth As Decimal
		Get
			Return Dec("lineWidth")
		End Get
		Set(Obj As Decimal)
			Dec("lineWidth") = Obj
		End Set
	End Property
	Function measureText(text As String) As CSTextMetrics
		' Unlike fillText, the text is escaped with EscapeB and placed in a backtick template
		' literal. The result is a metrics wrapper on that call.
		Return New CSTextMetrics(DOMBase).CreateJSRef($"={JSRef}.measureText(`{Locals.EscapeB(text)}`)")
	End Function
	Property miterLimit As Decimal
		Get
			Return Dec("miterLimit")
		End Get
		Set(Obj As Decimal)
			Dec("miterLimit") = Obj
		End Set
	End Property
	Sub moveTo(X As Decimal, Y As Decimal)
		Exec(FormattableString.Invariant($".moveTo({X},{Y})"))
	End Sub

	Sub New(Browser As DOMBase, RefId As String)
		MyBase.New(Browser, RefId)
	End Sub

	Sub putImageData(imageData As CSImageData, dx As Integer, dy As Integer)
		Exec($".putImageData({imageData.JSRef},{dx},{dy})")
	End Sub
	Sub putImageData(imageData As CSImageData, dx As Integer, dy As Integer, dirtyX As Integer, dirtyY As Integer, dirtyWidth As Integer, dirtyHeight As Integer)
		Exec($".putImageData({imageData.JSRef},{dx},{dy},{dirtyX},{dirtyY},{dirtyWidth},{dirtyHeight})")
	End Sub
	Sub quadraticCurveTo(cpx As Decimal, cpy As Decimal, x As Decimal, y As Decimal)
		Exec(FormattableString.Invariant($".quadraticCurveTo({cpx}, {cpy}, {x}, {y})"))
	End Sub
	Sub rect(Rect As Rectangle)
		' This overload does not go through FormattableString.Invariant. The Rectangle's X, Y,
		' Width and Height are written with the current culture's formatting, as are the Integer
		' arguments of putImageData.
		Exec($".rect({Rect.X},{Rect.Y},{Rect.Width},{Rect.Height})")
	End Sub
	Sub rect(x As Decimal, y As Decimal, width As Decimal, height As Decimal)
		Exec(FormattableString.Invariant($".rect({x},{y},{width},{height})"))
	End Sub
	Sub resetTransform()
		Exec(".resetTransform()")
	End Sub
	Sub setTransform(a As Decimal, b As Decimal, c As Decimal, d As Decimal, e As Decimal, f As Decimal)
		Exec(FormattableString.Invariant($".setTransform({a},{b},{c},{d},{e},{f})"))
	End Sub
	Property shadowBlur As Decimal
		Get
			Return Dec("shadowBlur")
		End Get
		Set(Obj As Decimal)
			Dec("shadowBlur") = Obj
		End Set
	End Property
	Property shadowColor As String
		Get
			Return Txt("shadowColor")
		End Get
		Set(Obj As String)
			Txt("shadowColor") = Obj
		End Set
	End Property
	Property shadowOffsetX As Decimal
		Get
			Return Dec("shadowOffsetX")
		End Get
		Set(Obj As Decimal)
			Dec("shadowOffsetX") = Obj
		End Set
	End Property
	Property shadowOffsetY As Decimal
		Get
			Return Dec("shadowOffsetY")
		End Get
		Set(Obj As Decimal)
			Dec("shadowOffsetY") = Obj
		End Set
	End Property
	Sub stroke()
		Exec($".stroke()")
	End Sub
	Sub stroke(path As CSPath2D)
		Exec($".stroke({path.JSRef})")
	End Sub
	Sub strokeRect(Rect As Rectangle)
		Exec($".strokeRect({Rect.X},{Rect.Y},{Rect.Width},{Rect.Height})")
	End Sub
	Sub strokeRect(x As Decimal, y As Decimal, width As Decimal, height As Decimal)
		Exec(FormattableString.Invariant($".strokeRect({x},{y},{width},{height})"))
	End Sub
	''' <summary>
	''' Makes the same choice as Img: a String becomes a quoted literal, and anything else must be a
	''' CSScript wrapper whose reference is assigned.
	''' </summary>
	WriteOnly Property strokeStyle As Object
		Set(Value As Object)
			If TypeOf Value Is String Then
				Exec($".strokeStyle='{Value}'")
			Else
				Exec($".strokeStyle={DirectCast(Value, CSScript).JSRef}")
			End If
		End Set
	End Property
	Property textAlign As String
		Get
			Return Txt("textAlign")
		End Get
		Set(Obj As String)
			Txt("textAlign") = Obj
		End Set
	End Property
	Property textBaseline As String
		Get
			Return Txt("textBaseline")
		End Get
		Set(Obj As String)
			Txt("textBaseline") = Obj
		End Set
	End Property
	Sub transform(a As Decimal, b As Decimal, c As Decimal, d As Decimal, e As Decimal, f As Decimal)
		Exec(FormattableString.Invariant($".transform({a},{b},{c},{d},{e},{f})"))
	End Sub
	Sub translate(x As Decimal, y As Decimal)
		Exec(FormattableString.Invariant($".translate({x},{y})"))
	End Sub
End Class
#End Region

#Region "DOM"
Public Class CSLocation
	Inherits CSScript

	Sub New(Browser As DOMBase)
		MyBase.New(Browser)
	End Sub
	Property hash As String
		Get
			Return Txt("hash")
		End Get
		Set(Obj As String)
			Txt("hash") = Obj
		End Set
	End Property
	Property host As String
		Get
			Return Txt("host")
		End Get
		Set(Obj As String)
			Txt("host") = Obj
		End Set
	End Property
	Property hostname As String
		Get
			Return Txt("hostname")
		End Get
		Set(Obj As String)
			Txt("hostname") = Obj
		End Set
	End Property
	''' <summary>
	''' Assigning href, like the other settable parts, changes the page's location, which in a
	''' browser starts a navigation.
	''' </summary>
	Property href As String
		Get
			Return Txt("href")
		End Get
		Set(Obj As String)
			Txt("href") = Obj
		End Set
	End Property
	ReadOnly Property origin As String
		Get
			Return Txt("origin")
		End Get
	End Property
	Property pathname As String
		Get
			Return Txt("pathname")
		End Get
		Set(Obj As String)
			Txt("pathname") = Obj
		End Set
	End Property
	Property port As String
		Get
			Return Txt("port")
		End Get
		Set(Obj As String)
			Txt("port") = Obj
		End Set
	End Property
	Property protocol As String
		Get
			Return Txt("protocol")
		End Get
		Set(Obj As String)
			Txt("protocol") = Obj
		End Set
	End Property
	Sub reload()
		Exec($".reload()")
	End Sub
	Sub replace(Url As String)
		' The URL is escaped for its single-quoted literal. Like reload, this acts on the page and
		' returns nothing.
		Exec($".replace('{Locals.EscapeS(Url)}')")
	End Sub
	Property search As String
		Get
			Return Txt("search")
		End Get
		Set(Obj As String)
			Txt("search") = Obj
		End Set
	End Property
	''' <summary>
	''' Passes the call text toString() to Txt so the page evaluates the method. Because it is
	''' declared without Overrides, it hides Object.ToString only when called through a CSLocation
	''' reference; through an Object reference the .NET version runs.
	''' </summary>
	Function toString() As String
		Return Txt("toString()")
	End Function
End Class
#End Region
