' Stand-in for the text and control range interfaces of the mshtml interop assembly (selections
' in Internet Explorer's HTML editor). Plain: the members 006 calls.

Public Interface IHTMLTxtRange
    ReadOnly Property htmlText As String
    Property text As String
    Function parentElement() As IHTMLElement
    Function duplicate() As IHTMLTxtRange
    Sub [select]()
    Sub collapse(Optional Start As Boolean = True)
    Function expand(Unit As String) As Boolean
    Function move(Unit As String, Optional Count As Integer = 1) As Integer
    Function moveEnd(Unit As String, Optional Count As Integer = 1) As Integer
    Sub moveToElementText(element As IHTMLElement)
    Sub moveToPoint(x As Integer, y As Integer)
    Sub pasteHTML(html As String)
    Function findText([String] As String, Optional count As Integer = 1073741823, Optional Flags As Integer = 0) As Boolean
    Sub scrollIntoView(Optional fStart As Boolean = True)
    Function isEqual(Range As IHTMLTxtRange) As Boolean
    Function getBookmark() As String
    Function moveToBookmark(Bookmark As String) As Boolean
    Function execCommand(cmdID As String, Optional showUI As Boolean = False, Optional value As Object = Nothing) As Boolean
End Interface

Public Interface IHTMLControlRange
    ReadOnly Property length As Integer
    Function item(index As Integer) As IHTMLElement
    Sub add(item As IHTMLElement)
    Sub [select]()
End Interface
