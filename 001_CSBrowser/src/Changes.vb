' Wraps live DOM objects held in the browser: HTML elements, element, row and section lists,
' ranges, select boxes and selections. Every member builds a script fragment around the object's
' JSRef and passes it to the inherited Exec, Eval, Txt, Int or Dict helpers, or to a DOMHost
' factory that wraps whatever the script returns. The list classes share one pattern: GetDOMList
' runs a binding script and reads length in the same call, then indexing and enumeration create a
' new wrapper per position. CSHTMLElement also keeps a Defer slot name, so DeferElementLayout and
' ApplyElementLayout must be called as a pair, in that order.
Option Explicit On
Option Infer Off
Imports DOMView


Public Class CSHTMLElement
  Inherits CSElement

  ' Perform changes atomically

  Private Defer As String

  Public ReadOnly Property AbsoluteRect() As Rectangle

    Get
      ' Walks the offsetParent chain, summing offsetTop and offsetLeft, while width and height
      ' come from the element itself. For example, offsetTop 10 inside a parent at offsetTop 30
      ' with no further parent gives y = 40. The result comes back as JSON for Obj to turn into a
      ' Rectangle.
      Dim Script As String = String.Format("e={0};w=e.offsetWidth;h=e.offsetHeight;t=0;l=0;do{{t+=e.offsetTop;l+=e.offsetLeft;e=e.offsetParent}}while(e);JSON.stringify({{x:l,y:t,width:w,height:h}})", JSRef)
      Return Obj(Of Rectangle)(Script)
    End Get
  End Property

  Public Sub ApplyElementLayout()

    ' Puts the original element back where the clone stood, then deletes the slot. It reads Defer,
    ' so it only works after DeferElementLayout has run.
    Execute(String.Format("{0}.replaceWith({1});delete {2}", Defer, JSRef, Defer))
  End Sub

  Public Sub blur()

    Exec(".blur()")
  End Sub

  Public ReadOnly Property ComputedStyle() As CSStyle

    Get
      Return New CSStyle(Me).CreateJSRef(String.Format("=getComputedStyle({0})", JSRef))
    End Get
  End Property

  Public WriteOnly Property contentEditable() As String

    Set(value As String)
      Txt("contentEditable") = value
    End Set
  End Property

  Public Sub DeferElementLayout()

    ' The slot is keyed by DOMHost.Ref, so each deferral names the slot current at that moment.
    Defer = String.Format("DOM.Ref[{0}]", DOMHost.Ref)
    ' Stores a deep clone in the slot and swaps it into the page in place of this element. Later
    ' edits on JSRef then touch a node outside the document until ApplyElementLayout swaps it
    ' back.
    Execute(String.Format("{0}={1}.cloneNode(true);{2}.replaceWith({3})", Defer, JSRef, JSRef, Defer))
  End Sub

  Public Sub focus()

    Exec(".focus()")
  End Sub

  Public ReadOnly Property isContentEditable() As Boolean

    Get
      Return Me("isContentEditable")
    End Get
  End Property

  Public Sub New(ByVal NewBrowser As DOMBase)
    MyBase.New(NewBrowser)
  End Sub

  Public Sub New(ByVal NewBrowser As DOMBase, ByVal Id As ULong)
    MyBase.New(NewBrowser, Id)
  End Sub

  Public ReadOnly Property offsetHeight() As Integer

    Get
      Return Int("offsetHeight")
    End Get
  End Property

  Public ReadOnly Property offsetLeft() As Integer

    Get
      Return Int("offsetLeft")
    End Get
  End Property

  Public ReadOnly Property offsetParent() As CSHTMLElement

    Get
      Return DOMHost.NewElement(String.Format("={0}.offsetParent", JSRef))
    End Get
  End Property

  Public ReadOnly Property offsetTop() As Integer

    Get
      Return Int("offsetTop")
    End Get
  End Property

  Public ReadOnly Property offsetWidth() As Integer

    Get
      Return Int("offsetWidth")
    End Get
  End Property

  Public Sub scrollBy(ByVal X As Integer, ByVal Y As Integer)

    Exec(String.Format(".scrollBy({0},{1})", X, Y))
  End Sub

  Public ReadOnly Property scrollHeight() As Integer

    Get
      Return Int("scrollHeight")
    End Get
  End Property

  Public ReadOnly Property scrollLeft() As Integer

    Get
      Return Int("scrollLeft")
    End Get
  End Property

  Public Sub scrollTo(ByVal X As Integer, ByVal Y As Integer)

    Exec(String.Format(".scrollTo({0},{1})", X, Y))
  End Sub

  Public ReadOnly Property scrollTop() As Integer

    Get
      Return Int("scrollTop")
    End Get
  End Property

  Public ReadOnly Property scrollWidth() As Integer

    Get
      Return Int("scrollWidth")
    End Get
  End Property

  Public ReadOnly Property style() As CSStyle

    Get
      ' Static keeps the first CSStyle wrapper built here, so later reads return that same object
      ' rather than issuing a new script.
      Static StyleRef = New CSStyle(Me).CreateJSRef(String.Format("={0}.style", JSRef))

      Return StyleRef
    End Get
  End Property

  Public Property title() As String
    Get
      Return Txt("title")
    End Get
    Set(value As String)
      Txt("title") = value
    End Set
  End Property
End Class

Public Class CSHTMLList
  Inherits CSScript
  Implements IEnumerable(Of CSHTMLElement)

  ''' <summary>
  ''' Runs Script first so it can bind this list, then reads length in the same call. A failed
  ''' read gives Nothing.
  ''' </summary>
  Friend Function GetDOMList(ByVal Script As String) As CSHTMLList

    ' Script runs before the length read in the same call, so it can bind JSRef first. A missing
    ' result falls back to -1 and gives Nothing, while an empty list (length 0) still returns Me.
    If Val(If(Eval(String.Format("{0};{1}.length", Script, JSRef)), -1)) >= 0 Then
      Return Me
    Else
      Return Nothing
    End If
  End Function

  Public Function GetEnumerator() As IEnumerator(Of CSHTMLElement) Implements IEnumerable(Of CSHTMLElement).GetEnumerator

    Return Enumerator
  End Function

  Private Function IEnumerable_GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator

    Return GetEnumerator()
  End Function

  Private ReadOnly Iterator Property Enumerator() As IEnumerator(Of CSHTMLElement)

    Get
      ' The upper bound is read once, when the loop starts. Each index then yields a new wrapper
      ' from its own script, JSRef[i].
      For Index As Integer = 0 To Me.length - 1
        Yield DOMHost.NewElement(String.Format("={0}[{1}]", JSRef, Index))
      Next
    End Get
  End Property

  Default Public ReadOnly Property item(ByVal Index As Integer) As CSHTMLElement

    Get
      Return DOMHost.NewElement(String.Format("={0}[{1}]", JSRef, Index))
    End Get
  End Property

  Public ReadOnly Property length() As Integer

    Get
      Return Int("length")
    End Get
  End Property

  Public ReadOnly Property namedItem(ByVal Id As String) As CSHTMLElement

    Get
      ' EscapeS prepares Id for the single-quoted script literal it is placed in.
      Return DOMHost.NewElement(String.Format("={0}.namedItem('{1}')", JSRef, Locals.EscapeS(Id)))
    End Get
  End Property

  Friend Sub New(ByVal browser As DOMBase)
    MyBase.New(browser)
  End Sub
End Class

Public Class CSRange
  Inherits CSScript

  Public Function cloneContents() As CSDocumentFragment

    ' The factory receives a script with a leading "=", the same form every DOMHost wrapper call
    ' in this file uses.
    Return DOMHost.NewDocumentFragment(String.Format("={0}.cloneContents()", JSRef))
  End Function

  Public ReadOnly Property cloneRange() As CSRange

    Get
      Return DOMHost.NewRange(String.Format("={0}.cloneRange()", JSRef))
    End Get
  End Property

  Public Sub collapse(Optional ByVal ToStart As Boolean = False)

    Exec(String.Format(".collapse({0})", Locals.ToJS(ToStart)))
  End Sub

  Public ReadOnly Property collapsed() As Boolean

    Get
      Return Me(".collapsed")
    End Get
  End Property

  Public ReadOnly Property commonAncestorContainer() As CSNode

    Get
      Return DOMHost.NewNode(String.Format("={0}.commonAncestorContainer", JSRef))
    End Get
  End Property

  ''' <summary>
  ''' These values equal the standard Range comparison constants, so CInt(How) can be passed
  ''' straight into the script.
  ''' </summary>
  Public Enum CSCompare

    START_TO_START = 0
    START_TO_END = 1
    END_TO_END = 2
    END_TO_START = 3
  End Enum

  Public Function compareBoundaryPoints(ByVal How As CSCompare, ByVal Range As CSRange) As Integer

    ' When Range is Nothing, the ?. operator yields Nothing and String.Format inserts an empty
    ' string in its place.
    Return Eval(String.Format(".compareBoundaryPoints({0},{1})", CInt(How), Range?.JSRef))
  End Function

  Public Function comparePoint(ByVal refNode As CSNode, ByVal Offset As Integer) As Integer

    Return Eval(String.Format(".comparePoint({0},{1})", refNode?.JSRef, Offset))
  End Function

  Public Function createContextualFragment(ByVal tagString As String) As CSDocumentFragment

    ' The markup sits inside a backtick template literal, so EscapeB prepares it for that quoting.
    Return DOMHost.NewDocumentFragment(String.Format("={0}.createContextualFragment(`{1}`)", JSRef, Locals.EscapeB(tagString)))
  End Function

  Public Sub deleteContents()

    Exec(".deleteContents()")
  End Sub

  Public Sub detach()

    Exec(".detach()")
  End Sub

  Public ReadOnly Property endContainer() As CSNode

    Get
      Return DOMHost.NewNode(String.Format("={0}.endContainer", JSRef))
    End Get
  End Property

  Public ReadOnly Property endOffset() As Integer

    Get
      Return Int("endOffset")
    End Get
  End Property

  Public Function extractContents() As CSDocumentFragment

    Return DOMHost.NewDocumentFragment(String.Format("={0}.extractContents()", JSRef))
  End Function

  Public ReadOnly Property getBoundingClientRect() As Rectangle

    Get
      ' Dict returns Nothing when no result comes back, and the property then returns Nothing too.
      Dim R As Dictionary(Of String, Object) = Dict(String.Format("{0}.getBoundingClientRect()", JSRef))

      If R Is Nothing Then
        Return Nothing
      Else
        Return New Rectangle(R("x"), R("y"), R("width"), R("height"))
      End If
    End Get
  End Property

  Public ReadOnly Property getClientRects() As List(Of Rectangle)

    Get
      Dim Rects As New List(Of Rectangle)
      ' The client rect list comes back as a dictionary. Each value is read late-bound by its x,
      ' y, width and height keys, and no result gives an empty list.
      Dim Items As Dictionary(Of String, Object) = Dict(String.Format("{0}.getClientRects()", JSRef))

      If Items IsNot Nothing Then
        For Each R As KeyValuePair(Of String, Object) In Items
          Rects.Add(New Rectangle(R.Value("x"), R.Value("y"), R.Value("width"), R.Value("height")))
        Next
      End If

      Return Rects
    End Get
  End Property

  Public Sub insertNode(ByVal NewNode As CSNode)

    Exec(String.Format(".insertNode({0})", NewNode?.JSRef))
  End Sub

  Public Function intersectNode(ByVal RefNode As CSNode) As Boolean

    Return Eval(String.Format(".intersectNode({0})", RefNode?.JSRef))
  End Function

  Public Function isPointInRange(ByVal RefNode As CSNode, ByVal Offset As Integer) As Boolean

    Return Eval(String.Format(".isPointInRange({0},{1})", RefNode?.JSRef, Offset))
  End Function

  Public Sub New(ByVal Browser As DOMBase)
    MyBase.New(Browser)
  End Sub

  Public Sub selectNode(ByVal RefNode As CSNode)

    Exec(String.Format(".selectNode({0})", RefNode?.JSRef))
  End Sub

  Public Sub selectNodeContents(ByVal RefNode As CSNode)

    Exec(String.Format(".selectNodeContents({0})", RefNode?.JSRef))
  End Sub

  Public Sub setEnd(ByVal EndNode As CSNode, ByVal EndOffset As Integer)

    Exec(String.Format(".setEnd({0},{1})", EndNode?.JSRef, EndOffset))
  End Sub

  Public Sub setEndAfter(ByVal RefNode As CSNode)

    Exec(String.Format(".setEndAfter({0})", RefNode?.JSRef))
  End Sub

  Public Sub setEndBefore(ByVal RefNode As CSNode)

    Exec(String.Format(".setEndBefore({0})", RefNode?.JSRef))
  End Sub

  Public Sub setStart(ByVal StartNode As CSNode, ByVal StartOffset As Integer)

    Exec(String.Format(".setStart({0},{1})", StartNode?.JSRef, StartOffset))
  End Sub

  Public Sub setStartAfter(ByVal RefNode As CSNode)

    Exec(String.Format(".setStartAfter({0})", RefNode?.JSRef))
  End Sub

  Public Sub setStartBefore(ByVal RefNode As CSNode)

    Exec(String.Format(".setStartBefore({0})", RefNode?.JSRef))
  End Sub

  Public ReadOnly Property startContainer() As CSNode

    Get
      Return DOMHost.NewNode(String.Format("={0}.startContainer", JSRef))
    End Get
  End Property

  Public ReadOnly Property startOffset() As Integer

    Get
      Return Int("startOffset")
    End Get
  End Property

  Public Sub surroundContents(ByVal newParent As CSNode)

    Exec(String.Format(".surroundContents({0})", newParent?.JSRef))
  End Sub

  Public Function toString() As String

    Return Eval(".toString()")
  End Function
End Class

Public Class CSRowList
  Inherits CSScript
  Implements IEnumerable(Of CSTableRow)

  Friend Function GetDOMList(ByVal Script As String) As CSRowList

    ' Same check as CSHTMLList.GetDOMList: Script runs first, and only a length below zero, or a
    ' missing one, yields Nothing.
    If Val(If(Eval(String.Format("{0};{1}.length", Script, JSRef)), -1)) >= 0 Then
      Return Me
    Else
      Return Nothing
    End If
  End Function

  Public Function GetEnumerator() As IEnumerator(Of CSTableRow) Implements IEnumerable(Of CSTableRow).GetEnumerator

    Return Enumerator
  End Function

  Private Function IEnumerable_GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator

    Return GetEnumerator()
  End Function

  Private ReadOnly Iterator Property Enumerator() As IEnumerator(Of CSTableRow)

    Get
      ' An exception partway through ends the iteration quietly. Rows already yielded stay valid,
      ' and the caller sees a shorter sequence with no error.
      Try
        For Index As Integer = 0 To Me.length - 1
          Yield DOMHost.NewElement(String.Format("={0}[{1}]", JSRef, Index))
        Next
      Catch
      End Try
    End Get
  End Property

  Default Public ReadOnly Property item(ByVal Index As Integer) As CSTableRow

    Get
      Try
        ' Indexing here goes through the list's item() method, while the enumerator uses bracket
        ' indexing. A failed lookup returns Nothing instead of throwing.
        Return DOMHost.NewElement(String.Format("={0}.item({1})", JSRef, Index))
      Catch
        Return Nothing
      End Try
    End Get
  End Property

  Public ReadOnly Property length() As Integer

    Get
      Return Int("length")
    End Get
  End Property

  Public ReadOnly Property namedItem(ByVal Id As String) As CSTableRow

    Get
      Try
        Return DOMHost.NewElement(String.Format("={0}.namedItem('{1}')", JSRef, Locals.EscapeS(Id)))
      Catch
        Return Nothing
      End Try
    End Get
  End Property

  Friend Sub New(ByVal browser As DOMBase)
    MyBase.New(browser)
  End Sub
End Class

Public Class CSSectionList
  Inherits CSScript
  Implements IEnumerable(Of CSTableSection)

  Friend Function GetDOMList(ByVal Script As String) As CSSectionList

    ' Binds the section list the same way as the other lists: Script first, then length in the
    ' same call.
    If Val(If(Eval(String.Format("{0};{1}.length", Script, JSRef)), -1)) >= 0 Then
      Return Me
    Else
      Return Nothing
    End If
  End Function

  Public Function GetEnumerator() As IEnumerator(Of CSTableSection) Implements IEnumerable(Of CSTableSection).GetEnumerator

    Return Enumerator
  End Function

  Private Function IEnumerable_GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator

    Return GetEnumerator()
  End Function

  Private ReadOnly Iterator Property Enumerator() As IEnumerator(Of CSTableSection)

    Get
      For Index As Integer = 0 To Me.length - 1
        Yield DOMHost.NewElement(String.Format("={0}[{1}]", JSRef, Index))
      Next
    End Get
  End Property

  Default Public ReadOnly Property item(ByVal Index As Integer) As CSTableSection

    Get
      Return DOMHost.NewElement(String.Format("={0}.item({1})", JSRef, Index))
    End Get
  End Property

  Public ReadOnly Property length() As Integer

    Get
      Return Int("length")
    End Get
  End Property

  Public ReadOnly Property namedItem(ByVal Id As String) As CSHTMLElement

    Get
      Return DOMHost.NewElement(String.Format("={0}.namedItem('{1}')", JSRef, Locals.EscapeS(Id)))
    End Get
  End Property

  Friend Sub New(ByVal browser As DOMBase)
    MyBase.New(browser)
  End Sub
End Class

Public Class CSSelect
  Inherits CSHTMLElement

  Public Sub add(ByVal Element As CSOption, Optional ByVal Index As Integer = -1)

    ' An Index of -1 is passed through as given. In the standard select add() it means appending
    ' after the last option.
    Exec(String.Format(".add({0},{1})", Element?.JSRef, Index))
  End Sub

  Public Property disabled() As Boolean

    Get
      ' The cast reaches the string-keyed default property of CSScript. Without it, the
      ' Integer-indexed item default declared in this class would take over.
      Return DirectCast(Me, CSScript)("disabled")
    End Get
    Set(ByVal value As Boolean)
      DirectCast(Me, CSScript)("disabled") = value
    End Set
  End Property

  Public ReadOnly Property form() As CSForm

    Get
      Return DOMHost.NewElement(String.Format("={0}.form", JSRef))
    End Get
  End Property

  Default Public ReadOnly Property item(ByVal Index As Integer) As CSOption

    Get
      Return DOMHost.NewElement(String.Format("={0}.item({1})", JSRef, Index))
    End Get
  End Property

  Public ReadOnly Property length() As Integer

    Get
      Return Int("length")
    End Get
  End Property

  Public Property multiple() As Boolean

    Get
      Return DirectCast(Me, CSScript)("multiple")
    End Get
    Set(ByVal value As Boolean)
      DirectCast(Me, CSScript)("multiple") = value
    End Set
  End Property

  Public ReadOnly Property namedItem(ByVal Name As String) As CSOption

    Get
      Return DOMHost.NewElement(String.Format("={0}.namedItem('{1}')", JSRef, Locals.EscapeS(Name)))
    End Get
  End Property

  Public Sub New(ByVal NewBrowser As DOMBase, ByVal Id As ULong)
    MyBase.New(NewBrowser, Id)
  End Sub

  Public ReadOnly Property options() As CSOptionList

    Get
      Return DOMHost.NewOptionList(String.Format("={0}.options", JSRef))
    End Get
  End Property

  Public Sub [remove](ByVal Index As Integer)

    Exec(String.Format(".remove({0})", Index))
  End Sub

  Public Property required() As Boolean

    Get
      Return DirectCast(Me, CSScript)("required")
    End Get
    Set(ByVal value As Boolean)
      DirectCast(Me, CSScript)("required") = value
    End Set
  End Property

  Public Property selectedIndex() As Integer

    Get
      Return Int("selectedIndex")
    End Get
    Set(ByVal value As Integer)
      ' The Integer value is assigned through the string-based Txt accessor, not Int.
      Txt("selectedIndex") = value
    End Set
  End Property

  Public ReadOnly Property selectedOptions() As CSOptionList

    Get
      Return DOMHost.NewOptionList(String.Format("={0}.selectedOptions", JSRef))
    End Get
  End Property

  Public Property size() As Integer

    Get
      Return DirectCast(Me, CSScript)("size")
    End Get
    Set(ByVal value As Integer)
      DirectCast(Me, CSScript)("size") = value
    End Set
  End Property

  Public ReadOnly Property type() As String

    Get
      Return Txt("type")
    End Get
  End Property

  Public ReadOnly Property validity() As String

    Get
      Return Txt("validity")
    End Get
  End Property

  Public Property value() As String

    Get
      Return Txt("value")
    End Get
    Set(ByVal value As String)
      Txt("value") = value
    End Set
  End Property
End Class

Public Class CSSelection
  Inherits CSScript

  Public Sub addRange(ByVal Range As CSRange)

    Exec(String.Format(".addRange({0})", Range?.JSRef))
  End Sub

  Public ReadOnly Property anchorNode() As CSNode

    Get
      Return DOMHost.NewNode(String.Format("={0}.anchorNode", JSRef))
    End Get
  End Property

  Public ReadOnly Property anchorOffset() As Integer

    Get
      Return Int("anchorOffset")
    End Get
  End Property

  Public Sub collapse(ByVal RefNode As CSNode, Optional ByVal Offset As Integer = 0)

    Exec(String.Format(".collapse({0},{1})", RefNode?.JSRef, Offset))
  End Sub

  Public Sub collapseToEnd()

    Exec(".collapseToEnd()")
  End Sub

  Public Sub collapseToStart()

    Exec(".collapseToStart()")
  End Sub

  Public Function containsNode(ByVal RefNode As CSNode, Optional ByVal PartialContainment As Boolean = False) As Boolean

    Return Eval(String.Format(".containsNode({0},{1})", RefNode?.JSRef, Locals.ToJS(PartialContainment)))
  End Function

  Public Sub deleteFromDocument()

    Exec(".deleteFromDocument()")
  End Sub

  Public Sub empty()

    ' Same effect as removeAllRanges; empty only forwards to it.
    removeAllRanges()
  End Sub

  Public Sub extend(ByVal RefNode As CSNode, Optional ByVal Offset As Integer = 0)

    Exec(String.Format(".extend({0},{1})", RefNode?.JSRef, Offset))
  End Sub

  Public ReadOnly Property focusNode() As CSNode

    Get
      Return DOMHost.NewNode(String.Format("={0}.focusNode", JSRef))
    End Get
  End Property

  Public ReadOnly Property focusOffset() As Integer

    Get
      Return Int("focusOffset")
    End Get
  End Property

  Public Function getRangeAt(ByVal Index As Integer) As CSRange

    Return DOMHost.NewRange(String.Format("={0}.getRangeAt({1})", JSRef, Index))
  End Function

  Public ReadOnly Property isCollapsed() As Boolean

    Get
      Return Me("isCollapsed")
    End Get
  End Property

  Public Sub modify(ByVal Alter As String, ByVal Direction As String, ByVal Granularity As String)

    Exec(String.Format(".modify('{0}','{1}','{2}')", Alter, Direction, Granularity))
  End Sub

  Public Sub New(ByVal Browser As DOMBase)
    MyBase.New(Browser)
  End Sub

  Public ReadOnly Property rangeCount() As Integer

    Get
      Return Int("rangeCount")
    End Get
  End Property

  Public Sub removeAllRanges()

    Exec(".removeAllRanges()")
  End Sub

  Public Sub selectAllChildren(ByVal ParentNode As CSNode)

    Exec(String.Format(".selectAllChildren({0})", ParentNode?.JSRef))
  End Sub

  Public Sub setBaseAndExtend(ByVal AnchorNode As CSNode, ByVal AnchorOffset As Integer, ByVal FocusNode As CSNode, ByVal FocusOffset As Integer)

    Exec(String.Format(".setBaseAndExtend({0},{1},{2},{3})", AnchorNode?.JSRef, AnchorOffset, FocusNode?.JSRef, FocusOffset))
  End Sub

  Public Sub setPosition(ByVal Node As CSNode, Optional ByVal Offset As Integer = 0)

    ' Same effect as collapse with the same node and offset; setPosition only forwards to it.
    collapse(Node, Offset)
  End Sub

  Public ReadOnly Property toString() As String

    Get
      Return Txt("toString()")
    End Get
  End Property

  Public ReadOnly Property type() As String

    Get
      Return Txt("type")
    End Get
  End Property
End Class
