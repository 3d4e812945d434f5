' Stand-in for the document, window, event and service interfaces of the mshtml interop assembly
' (Internet Explorer's HTML renderer). Plain: the members 006 calls, for a renderer that is not
' to be had here.

Public Interface IHTMLDocument
    ReadOnly Property Script As Object
End Interface

Public Interface IHTMLDocument2
    Inherits IHTMLDocument
    ReadOnly Property all As IHTMLElementCollection
    ReadOnly Property body As IHTMLElement
    ReadOnly Property activeElement As IHTMLElement
    ReadOnly Property images As IHTMLElementCollection
    ReadOnly Property styleSheets As IHTMLStyleSheetsCollection
    ReadOnly Property selection As IHTMLSelectionObject
    ReadOnly Property parentWindow As IHTMLWindow2
    Property title As String
    Property designMode As String
    Function execCommand(cmdID As String, Optional showUI As Boolean = False, Optional value As Object = Nothing) As Boolean
    Function queryCommandEnabled(cmdID As String) As Boolean
    Function queryCommandState(cmdID As String) As Boolean
    Function queryCommandValue(cmdID As String) As Object
    Function createElement(eTag As String) As IHTMLElement
    Function elementFromPoint(x As Integer, y As Integer) As IHTMLElement
End Interface

Public Interface IHTMLDocument3
    ReadOnly Property documentElement As IHTMLElement
    Function getElementById(v As String) As IHTMLElement
    Function getElementsByName(v As String) As IHTMLElementCollection
    Function getElementsByTagName(v As String) As IHTMLElementCollection
End Interface

Public Interface DispHTMLDocument
    Inherits IHTMLDocument2, IHTMLDocument3
End Interface

Public Interface HTMLDocument
    Inherits DispHTMLDocument
End Interface

Public Interface IHTMLSelectionObject
    ReadOnly Property type As String
    Function createRange() As Object
    Sub empty()
    Sub clear()
End Interface

Public Interface IHTMLWindow2
    Property name As String
    ReadOnly Property [event] As IHTMLEventObj
    ReadOnly Property document As IHTMLDocument2
    Function execScript(code As String, Optional language As String = "JScript") As Object
End Interface

Public Interface DispHTMLWindow2
    Inherits IHTMLWindow2
End Interface

Public Interface HTMLWindow2
    Inherits DispHTMLWindow2
End Interface

Public Interface IHTMLEventObj
    ReadOnly Property srcElement As IHTMLElement
    ReadOnly Property type As String
    ReadOnly Property clientX As Integer
    ReadOnly Property clientY As Integer
    ReadOnly Property keyCode As Integer
    ReadOnly Property button As Integer
    ReadOnly Property shiftKey As Boolean
    ReadOnly Property ctrlKey As Boolean
    ReadOnly Property altKey As Boolean
    Property returnValue As Object
End Interface

''' <summary> Groups edits into one undo step. </summary>
Public Interface IMarkupServices
    Sub BeginUndoUnit(pchTitle As String)
    Sub EndUndoUnit()
End Interface

Public Interface IMarkupServices2
    Inherits IMarkupServices
End Interface

Public Interface IDisplayServices
End Interface

Public Interface IHighlightRenderingServices
End Interface
