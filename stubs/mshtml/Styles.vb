' Stand-in for the style interfaces of the mshtml interop assembly (inline, current and style
' sheet styles of Internet Explorer's HTML renderer). Plain: the members 006 calls.

Public Interface IHTMLStyle
    Property cssText As String
    Property display As String
    Property visibility As String
    Property background As String
    Property backgroundImage As String
    Property backgroundRepeat As String
    Property position As String
    Property overflow As String
    Property zIndex As Object
    Property pixelTop As Integer
    Property pixelLeft As Integer
    Property backgroundColor As Object
    Property color As Object
    Property border As String
    Property borderWidth As String
    Property borderStyle As String
    Property borderColor As String
    Property borderLeftStyle As String
    Property borderRightStyle As String
    Property borderTopStyle As String
    Property borderBottomStyle As String
    Property left As Object
    Property top As Object
    Property width As Object
    Property height As Object
    Property whiteSpace As String
    Property textAlign As String
    Property font As String
    Property fontFamily As String
    Property fontSize As Object
    Property fontStyle As String
    Property fontWeight As String
    Property textDecoration As String
    Property textTransform As String
    Property paddingTop As Object
    Property paddingLeft As Object
    Property paddingRight As Object
    Property paddingBottom As Object
    Property pixelHeight As Integer
    Property posHeight As Single
    Function getAttribute(strAttributeName As String, Optional lFlags As Integer = 0) As Object
    Sub setAttribute(strAttributeName As String, AttributeValue As Object, Optional lFlags As Integer = 1)
    Function removeAttribute(strAttributeName As String, Optional lFlags As Integer = 1) As Boolean
End Interface

Public Interface IHTMLCurrentStyle
    ReadOnly Property color As Object
    ReadOnly Property fontFamily As String
    ReadOnly Property fontSize As Object
    ReadOnly Property fontStyle As String
    ReadOnly Property fontWeight As Object
    ReadOnly Property textAlign As String
    ReadOnly Property textDecoration As String
    ReadOnly Property textTransform As String
End Interface

Public Interface IHTMLStyleSheet
    Property cssText As String
    ReadOnly Property rules As IHTMLStyleSheetRulesCollection
End Interface

Public Interface IHTMLStyleSheetsCollection
    ReadOnly Property length As Integer
    Default ReadOnly Property item(index As Object) As Object
End Interface

Public Interface IHTMLStyleSheetRulesCollection
    ReadOnly Property length As Integer
    Default ReadOnly Property item(index As Integer) As IHTMLStyleSheetRule
End Interface

Public Interface IHTMLStyleSheetRule
    Property selectorText As String
    ReadOnly Property style As IHTMLStyle
End Interface
