''' <summary>
''' Exposes an element's CSS style declaration to .NET as string properties. Each property reads and
''' writes a JavaScript property of the same name through the inherited Txt accessor, so every value
''' crosses as text with its units and keywords intact, such as "12px" or "auto". The named
''' properties use the camel-case CSSOM spelling. getPropertyValue, getPropertyPriority, setProperty
''' and removeProperty instead build script calls that take hyphenated CSS names. The class holds no
''' fields of its own, and every get and set is forwarded to the base class at the moment it is
''' called.
''' </summary>
Public Class CSStyle
    Inherits CSScript

    ''' <summary>
    ''' Only the element's DOMBase reaches the base constructor, so the style wrapper runs its
    ''' script through the same host as the element it came from. No element reference is kept in
    ''' this class.
    ''' </summary>
    Public Sub New(Element As CSHTMLElement)
        MyBase.New(Element.DOMBase)
    End Sub

    ''' <summary>
    ''' Azimuth belongs to the CSS 2 aural group, along with cue, elevation, pause, pitch, richness,
    ''' speak, stress, voiceFamily and volume below. The wrapper passes these through exactly like
    ''' visual properties and does not check what the engine supports.
    ''' </summary>
    Public Property azimuth As String
        Get
            Return Txt("azimuth")
        End Get
        Set(value As String)
            Txt("azimuth") = value
        End Set
    End Property
    ''' <summary>
    ''' Background is a shorthand. Assigning it resets every background longhand below (color,
    ''' image, position, repeat, attachment) to the given values or their initial values, so set it
    ''' before any longhand you want to keep. Reading it returns the serialized shorthand, which can
    ''' be empty when the longhands cannot be expressed as one value.
    ''' </summary>
    Public Property background As String
        Get
            Return Txt("background")
        End Get
        Set(value As String)
            Txt("background") = value
        End Set
    End Property
    Public Property backgroundAttachment As String
        Get
            Return Txt("backgroundAttachment")
        End Get
        Set(value As String)
            Txt("backgroundAttachment") = value
        End Set
    End Property
    Public Property backgroundColor As String
        Get
            Return Txt("backgroundColor")
        End Get
        Set(value As String)
            Txt("backgroundColor") = value
        End Set
    End Property
    Public Property backgroundImage As String
        Get
            Return Txt("backgroundImage")
        End Get
        Set(value As String)
            Txt("backgroundImage") = value
        End Set
    End Property
    ''' <summary>
    ''' Takes one or two positions, horizontal first, such as "50% 0" or "left top". With a single
    ''' value such as "left", the vertical position defaults to center.
    ''' </summary>
    Public Property backgroundPosition As String
        Get
            Return Txt("backgroundPosition")
        End Get
        Set(value As String)
            Txt("backgroundPosition") = value
        End Set
    End Property
    Public Property backgroundRepeat As String
        Get
            Return Txt("backgroundRepeat")
        End Get
        Set(value As String)
            Txt("backgroundRepeat") = value
        End Set
    End Property
    ''' <summary>
    ''' Border sets width, style and color on all four sides at once, for example "1px solid red".
    ''' The side shorthands and per-side longhands then read back the pieces. A style must be given
    ''' for the border to show, because the initial style is none.
    ''' </summary>
    Public Property border As String
        Get
            Return Txt("border")
        End Get
        Set(value As String)
            Txt("border") = value
        End Set
    End Property
    Public Property borderBottom As String
        Get
            Return Txt("borderBottom")
        End Get
        Set(value As String)
            Txt("borderBottom") = value
        End Set
    End Property
    Public Property borderBottomColor As String
        Get
            Return Txt("borderBottomColor")
        End Get
        Set(value As String)
            Txt("borderBottomColor") = value
        End Set
    End Property
    Public Property borderBottomStyle As String
        Get
            Return Txt("borderBottomStyle")
        End Get
        Set(value As String)
            Txt("borderBottomStyle") = value
        End Set
    End Property
    Public Property borderBottomWidth As String
        Get
            Return Txt("borderBottomWidth")
        End Get
        Set(value As String)
            Txt("borderBottomWidth") = value
        End Set
    End Property
    Public Property borderCollapse As String
        Get
            Return Txt("borderCollapse")
        End Get
        Set(value As String)
            Txt("borderCollapse") = value
        End Set
    End Property
    ''' <summary>
    ''' Takes one to four colors, applied clockwise from the top. With two values, "red blue", top
    ''' and bottom get red and left and right get blue. borderStyle and borderWidth follow the same
    ''' rule.
    ''' </summary>
    Public Property borderColor As String
        Get
            Return Txt("borderColor")
        End Get
        Set(value As String)
            Txt("borderColor") = value
        End Set
    End Property
    Public Property borderLeft As String
        Get
            Return Txt("borderLeft")
        End Get
        Set(value As String)
            Txt("borderLeft") = value
        End Set
    End Property
    Public Property borderLeftColor As String
        Get
            Return Txt("borderLeftColor")
        End Get
        Set(value As String)
            Txt("borderLeftColor") = value
        End Set
    End Property
    Public Property borderLeftStyle As String
        Get
            Return Txt("borderLeftStyle")
        End Get
        Set(value As String)
            Txt("borderLeftStyle") = value
        End Set
    End Property
    Public Property borderLeftWidth As String
        Get
            Return Txt("borderLeftWidth")
        End Get
        Set(value As String)
            Txt("borderLeftWidth") = value
        End Set
    End Property
    Public Property borderRight As String
        Get
            Return Txt("borderRight")
        End Get
        Set(value As String)
            Txt("borderRight") = value
        End Set
    End Property
    Public Property borderRightColor As String
        Get
            Return Txt("borderRightColor")
        End Get
        Set(value As String)
            Txt("borderRightColor") = value
        End Set
    End Property
    Public Property borderRightStyle As String
        Get
            Return Txt("borderRightStyle")
        End Get
        Set(value As String)
            Txt("borderRightStyle") = value
        End Set
    End Property
    Public Property borderRightWidth As String
        Get
            Return Txt("borderRightWidth")
        End Get
        Set(value As String)
            Txt("borderRightWidth") = value
        End Set
    End Property
    ''' <summary>
    ''' One length applies to both directions. Two lengths, such as "2px 4px", give horizontal then
    ''' vertical spacing. It only affects tables whose borderCollapse is separate.
    ''' </summary>
    Public Property borderSpacing As String
        Get
            Return Txt("borderSpacing")
        End Get
        Set(value As String)
            Txt("borderSpacing") = value
        End Set
    End Property
    Public Property borderStyle As String
        Get
            Return Txt("borderStyle")
        End Get
        Set(value As String)
            Txt("borderStyle") = value
        End Set
    End Property
    Public Property borderTop As String
        Get
            Return Txt("borderTop")
        End Get
        Set(value As String)
            Txt("borderTop") = value
        End Set
    End Property
    Public Property borderTopColor As String
        Get
            Return Txt("borderTopColor")
        End Get
        Set(value As String)
            Txt("borderTopColor") = value
        End Set
    End Property
    Public Property borderTopStyle As String
        Get
            Return Txt("borderTopStyle")
        End Get
        Set(value As String)
            Txt("borderTopStyle") = value
        End Set
    End Property
    Public Property borderTopWidth As String
        Get
            Return Txt("borderTopWidth")
        End Get
        Set(value As String)
            Txt("borderTopWidth") = value
        End Set
    End Property
    Public Property borderWidth As String
        Get
            Return Txt("borderWidth")
        End Get
        Set(value As String)
            Txt("borderWidth") = value
        End Set
    End Property
    ''' <summary>
    ''' The offsets bottom, left, right and top only move an element whose position is not static.
    ''' On a static element the value is stored but has no visual effect.
    ''' </summary>
    Public Property bottom As String
        Get
            Return Txt("bottom")
        End Get
        Set(value As String)
            Txt("bottom") = value
        End Set
    End Property
    Public Property captionSide As String
        Get
            Return Txt("captionSide")
        End Get
        Set(value As String)
            Txt("captionSide") = value
        End Set
    End Property
    Public Property clear As String
        Get
            Return Txt("clear")
        End Get
        Set(value As String)
            Txt("clear") = value
        End Set
    End Property
    ''' <summary>
    ''' Clip uses the rect(top, right, bottom, left) form and applies only to absolutely positioned
    ''' elements.
    ''' </summary>
    Public Property clip As String
        Get
            Return Txt("clip")
        End Get
        Set(value As String)
            Txt("clip") = value
        End Set
    End Property
    Public Property color As String
        Get
            Return Txt("color")
        End Get
        Set(value As String)
            Txt("color") = value
        End Set
    End Property
    ''' <summary>
    ''' Under CSS 2 rules, content applies to the ::before and ::after pseudo-elements rather than
    ''' to the element's own box.
    ''' </summary>
    Public Property content As String
        Get
            Return Txt("content")
        End Get
        Set(value As String)
            Txt("content") = value
        End Set
    End Property
    ''' <summary>
    ''' Takes a counter name, optionally followed by an integer step, such as "section 2". Without
    ''' the number the step is 1. counterReset uses the same form, with the number giving the value
    ''' the counter restarts at (default 0).
    ''' </summary>
    Public Property counterIncrement As String
        Get
            Return Txt("counterIncrement")
        End Get
        Set(value As String)
            Txt("counterIncrement") = value
        End Set
    End Property
    Public Property counterReset As String
        Get
            Return Txt("counterReset")
        End Get
        Set(value As String)
            Txt("counterReset") = value
        End Set
    End Property
    ''' <summary>
    ''' Float is a reserved word in JavaScript, so the script name is cssFloat. The CSS property it
    ''' maps to is float, so getPropertyValue needs 'float', not 'cssFloat'.
    ''' </summary>
    Public Property cssFloat As String
        Get
            Return Txt("cssFloat")
        End Get
        Set(value As String)
            Txt("cssFloat") = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the whole declaration block as one string, such as "color: red; width: 10px".
    ''' Assigning it replaces every declaration, so anything set earlier through this class and
    ''' absent from the new text is dropped.
    ''' </summary>
    Public Property cssText As String
        Get
            Return Txt("cssText")
        End Get
        Set(value As String)
            Txt("cssText") = value
        End Set
    End Property
    Public Property cue As String
        Get
            Return Txt("cue")
        End Get
        Set(value As String)
            Txt("cue") = value
        End Set
    End Property
    Public Property cueAfter As String
        Get
            Return Txt("cueAfter")
        End Get
        Set(value As String)
            Txt("cueAfter") = value
        End Set
    End Property
    Public Property cueBefore As String
        Get
            Return Txt("cueBefore")
        End Get
        Set(value As String)
            Txt("cueBefore") = value
        End Set
    End Property
    Public Property cursor As String
        Get
            Return Txt("cursor")
        End Get
        Set(value As String)
            Txt("cursor") = value
        End Set
    End Property
    ''' <summary>
    ''' Direction works together with unicodeBidi. For inline text it only regroups bidirectional
    ''' runs unless unicodeBidi is "embed" or "bidi-override".
    ''' </summary>
    Public Property direction As String
        Get
            Return Txt("direction")
        End Get
        Set(value As String)
            Txt("direction") = value
        End Set
    End Property
    ''' <summary>
    ''' Setting display to "none" removes the element from layout entirely, whereas visibility
    ''' "hidden" keeps its box and its space. Restoring display needs the previous value, which this
    ''' class does not remember.
    ''' </summary>
    Public Property display As String
        Get
            Return Txt("display")
        End Get
        Set(value As String)
            Txt("display") = value
        End Set
    End Property
    Public Property elevation As String
        Get
            Return Txt("elevation")
        End Get
        Set(value As String)
            Txt("elevation") = value
        End Set
    End Property
    Public Property emptyCells As String
        Get
            Return Txt("emptyCells")
        End Get
        Set(value As String)
            Txt("emptyCells") = value
        End Set
    End Property
    ''' <summary>
    ''' Font is a shorthand that needs at least a size and a family, for example "italic 12px/1.5
    ''' serif". The part after the slash sets lineHeight, and any longhands left out return to their
    ''' initial values.
    ''' </summary>
    Public Property font As String
        Get
            Return Txt("font")
        End Get
        Set(value As String)
            Txt("font") = value
        End Set
    End Property
    Public Property fontFamily As String
        Get
            Return Txt("fontFamily")
        End Get
        Set(value As String)
            Txt("fontFamily") = value
        End Set
    End Property
    Public Property fontSize As String
        Get
            Return Txt("fontSize")
        End Get
        Set(value As String)
            Txt("fontSize") = value
        End Set
    End Property
    Public Property fontSizeAdjust As String
        Get
            Return Txt("fontSizeAdjust")
        End Get
        Set(value As String)
            Txt("fontSizeAdjust") = value
        End Set
    End Property
    Public Property fontStretch As String
        Get
            Return Txt("fontStretch")
        End Get
        Set(value As String)
            Txt("fontStretch") = value
        End Set
    End Property
    Public Property fontStyle As String
        Get
            Return Txt("fontStyle")
        End Get
        Set(value As String)
            Txt("fontStyle") = value
        End Set
    End Property
    Public Property fontVariant As String
        Get
            Return Txt("fontVariant")
        End Get
        Set(value As String)
            Txt("fontVariant") = value
        End Set
    End Property
    ''' <summary>
    ''' Takes keywords or the numbers 100 to 900 in steps of 100, as text. "normal" equals 400 and
    ''' "bold" equals 700.
    ''' </summary>
    Public Property fontWeight As String
        Get
            Return Txt("fontWeight")
        End Get
        Set(value As String)
            Txt("fontWeight") = value
        End Set
    End Property
    ''' <summary>
    ''' The name is placed between single quotes as it stands and must use the hyphenated CSS
    ''' spelling, such as 'margin-top'. The CSSOM returns "important" when the declaration carries
    ''' !important, and an empty string otherwise, including when the property is not set.
    ''' </summary>
    Public Function getPropertyPriority(name As String) As String
        Return Eval($".getPropertyPriority('{name}')")
    End Function
    ''' <summary>
    ''' Unlike the named properties, this takes the hyphenated CSS name:
    ''' getPropertyValue("background-color") reads what backgroundColor returns. Under the CSSOM an
    ''' unset property yields an empty string.
    ''' </summary>
    Public Function getPropertyValue(name As String) As String
        Return Eval($".getPropertyValue('{name}')")
    End Function
    Public Property height As String
        Get
            Return Txt("height")
        End Get
        Set(value As String)
            Txt("height") = value
        End Set
    End Property
    ''' <summary>
    ''' The index is formatted into the expression, so index 2 becomes item(2). Under the CSSOM,
    ''' item returns the name of the declared property at that position, not its value, and an empty
    ''' string past the end.
    ''' </summary>
    Default Public Property item(Index As Integer) As String
        Get
            Return Txt($"item({Index})")
        End Get
        Set(value As String)
            Txt($"item({Index})") = value
        End Set
    End Property
    ''' <summary>
    ''' The name goes straight to Txt, the same way the named properties pass their keys, such as
    ''' "marginTop". This lets callers reach properties that have no named member in this class.
    ''' </summary>
    Default Public Property item(Name As String) As String
        Get
            Return Txt(Name)
        End Get
        Set(value As String)
            Txt(Name) = value
        End Set
    End Property
    Public Property left As String
        Get
            Return Txt("left")
        End Get
        Set(value As String)
            Txt("left") = value
        End Set
    End Property
    Public Property letterSpacing As String
        Get
            Return Txt("letterSpacing")
        End Get
        Set(value As String)
            Txt("letterSpacing") = value
        End Set
    End Property
    ''' <summary>
    ''' A unitless number such as "1.5" multiplies the element's font size and is inherited as the
    ''' factor. "1.5em" is resolved once and inherited as a fixed length.
    ''' </summary>
    Public Property lineHeight As String
        Get
            Return Txt("lineHeight")
        End Get
        Set(value As String)
            Txt("lineHeight") = value
        End Set
    End Property
    Public Property listStyle As String
        Get
            Return Txt("listStyle")
        End Get
        Set(value As String)
            Txt("listStyle") = value
        End Set
    End Property
    Public Property listStyleImage As String
        Get
            Return Txt("listStyleImage")
        End Get
        Set(value As String)
            Txt("listStyleImage") = value
        End Set
    End Property
    Public Property listStylePosition As String
        Get
            Return Txt("listStylePosition")
        End Get
        Set(value As String)
            Txt("listStylePosition") = value
        End Set
    End Property
    Public Property listStyleType As String
        Get
            Return Txt("listStyleType")
        End Get
        Set(value As String)
            Txt("listStyleType") = value
        End Set
    End Property
    ''' <summary>
    ''' Margin, like padding, takes one to four values clockwise from the top. "1px 2px 3px" gives
    ''' top 1px, left and right 2px, and bottom 3px. Margins may be negative or "auto"; padding
    ''' values may not be negative.
    ''' </summary>
    Public Property margin As String
        Get
            Return Txt("margin")
        End Get
        Set(value As String)
            Txt("margin") = value
        End Set
    End Property
    Public Property marginBottom As String
        Get
            Return Txt("marginBottom")
        End Get
        Set(value As String)
            Txt("marginBottom") = value
        End Set
    End Property
    Public Property marginLeft As String
        Get
            Return Txt("marginLeft")
        End Get
        Set(value As String)
            Txt("marginLeft") = value
        End Set
    End Property
    Public Property marginRight As String
        Get
            Return Txt("marginRight")
        End Get
        Set(value As String)
            Txt("marginRight") = value
        End Set
    End Property
    Public Property marginTop As String
        Get
            Return Txt("marginTop")
        End Get
        Set(value As String)
            Txt("marginTop") = value
        End Set
    End Property
    Public Property markerOffset As String
        Get
            Return Txt("markerOffset")
        End Get
        Set(value As String)
            Txt("markerOffset") = value
        End Set
    End Property
    Public Property marks As String
        Get
            Return Txt("marks")
        End Get
        Set(value As String)
            Txt("marks") = value
        End Set
    End Property
    ''' <summary>
    ''' maxHeight and minHeight constrain height, and if minHeight exceeds maxHeight, minHeight
    ''' wins. The maxWidth and minWidth pair behaves the same way.
    ''' </summary>
    Public Property maxHeight As String
        Get
            Return Txt("maxHeight")
        End Get
        Set(value As String)
            Txt("maxHeight") = value
        End Set
    End Property
    Public Property maxWidth As String
        Get
            Return Txt("maxWidth")
        End Get
        Set(value As String)
            Txt("maxWidth") = value
        End Set
    End Property
    Public Property minHeight As String
        Get
            Return Txt("minHeight")
        End Get
        Set(value As String)
            Txt("minHeight") = value
        End Set
    End Property
    Public Property minWidth As String
        Get
            Return Txt("minWidth")
        End Get
        Set(value As String)
            Txt("minWidth") = value
        End Set
    End Property
    ''' <summary>
    ''' Even numeric properties such as opacity are strings here. Set "0.5", not a number, and parse
    ''' what comes back yourself. The CSS range for opacity is 0 to 1.
    ''' </summary>
    Public Property opacity As String
        Get
            Return Txt("opacity")
        End Get
        Set(value As String)
            Txt("opacity") = value
        End Set
    End Property
    ''' <summary>
    ''' Orphans and widows are line counts for paged media. They set the minimum number of a block's
    ''' lines left at the bottom of a page, and carried to the top of the next, when a page break
    ''' splits the block.
    ''' </summary>
    Public Property orphans As String
        Get
            Return Txt("orphans")
        End Get
        Set(value As String)
            Txt("orphans") = value
        End Set
    End Property
    ''' <summary>
    ''' Outline is drawn outside the border and takes no space in layout, so changing it does not
    ''' move other elements the way a border change can.
    ''' </summary>
    Public Property outline As String
        Get
            Return Txt("outline")
        End Get
        Set(value As String)
            Txt("outline") = value
        End Set
    End Property
    Public Property outlineColor As String
        Get
            Return Txt("outlineColor")
        End Get
        Set(value As String)
            Txt("outlineColor") = value
        End Set
    End Property
    Public Property outlineStyle As String
        Get
            Return Txt("outlineStyle")
        End Get
        Set(value As String)
            Txt("outlineStyle") = value
        End Set
    End Property
    Public Property outlineWidth As String
        Get
            Return Txt("outlineWidth")
        End Get
        Set(value As String)
            Txt("outlineWidth") = value
        End Set
    End Property
    Public Property overflow As String
        Get
            Return Txt("overflow")
        End Get
        Set(value As String)
            Txt("overflow") = value
        End Set
    End Property
    Public Property padding As String
        Get
            Return Txt("padding")
        End Get
        Set(value As String)
            Txt("padding") = value
        End Set
    End Property
    Public Property paddingBottom As String
        Get
            Return Txt("paddingBottom")
        End Get
        Set(value As String)
            Txt("paddingBottom") = value
        End Set
    End Property
    Public Property paddingLeft As String
        Get
            Return Txt("paddingLeft")
        End Get
        Set(value As String)
            Txt("paddingLeft") = value
        End Set
    End Property
    Public Property paddingRight As String
        Get
            Return Txt("paddingRight")
        End Get
        Set(value As String)
            Txt("paddingRight") = value
        End Set
    End Property
    Public Property paddingTop As String
        Get
            Return Txt("paddingTop")
        End Get
        Set(value As String)
            Txt("paddingTop") = value
        End Set
    End Property
    Public Property page As String
        Get
            Return Txt("page")
        End Get
        Set(value As String)
            Txt("page") = value
        End Set
    End Property
    ''' <summary>
    ''' The page-break properties affect printing and other paged output, such as the window
    ''' wrapper's print call, not the on-screen layout.
    ''' </summary>
    Public Property pageBreakAfter As String
        Get
            Return Txt("pageBreakAfter")
        End Get
        Set(value As String)
            Txt("pageBreakAfter") = value
        End Set
    End Property
    Public Property pageBreakBefore As String
        Get
            Return Txt("pageBreakBefore")
        End Get
        Set(value As String)
            Txt("pageBreakBefore") = value
        End Set
    End Property
    Public Property pageBreakInside As String
        Get
            Return Txt("pageBreakInside")
        End Get
        Set(value As String)
            Txt("pageBreakInside") = value
        End Set
    End Property
    Public Property pause As String
        Get
            Return Txt("pause")
        End Get
        Set(value As String)
            Txt("pause") = value
        End Set
    End Property
    Public Property pauseAfter As String
        Get
            Return Txt("pauseAfter")
        End Get
        Set(value As String)
            Txt("pauseAfter") = value
        End Set
    End Property
    Public Property pauseBefore As String
        Get
            Return Txt("pauseBefore")
        End Get
        Set(value As String)
            Txt("pauseBefore") = value
        End Set
    End Property
    Public Property pitch As String
        Get
            Return Txt("pitch")
        End Get
        Set(value As String)
            Txt("pitch") = value
        End Set
    End Property
    Public Property pitchRange As String
        Get
            Return Txt("pitchRange")
        End Get
        Set(value As String)
            Txt("pitchRange") = value
        End Set
    End Property
    Public Property playDuring As String
        Get
            Return Txt("playDuring")
        End Get
        Set(value As String)
            Txt("playDuring") = value
        End Set
    End Property
    ''' <summary>
    ''' Static is the initial value. Relative, absolute and fixed activate the top, right, bottom
    ''' and left offsets and let zIndex take effect.
    ''' </summary>
    Public Property position As String
        Get
            Return Txt("position")
        End Get
        Set(value As String)
            Txt("position") = value
        End Set
    End Property
    Public Property quotes As String
        Get
            Return Txt("quotes")
        End Get
        Set(value As String)
            Txt("quotes") = value
        End Set
    End Property
    ''' <summary>
    ''' Takes the hyphenated CSS name in single quotes. Per the CSSOM it returns the value the
    ''' property had before removal, or an empty string if it was not set.
    ''' </summary>
    Public Function removeProperty(name As String) As String
        Return Eval($".removeProperty('{name}')")
    End Function
    Public Property richness As String
        Get
            Return Txt("richness")
        End Get
        Set(value As String)
            Txt("richness") = value
        End Set
    End Property
    Public Property right As String
        Get
            Return Txt("right")
        End Get
        Set(value As String)
            Txt("right") = value
        End Set
    End Property
    ''' <summary>
    ''' A Nothing value becomes an empty string before encoding, and under the CSSOM an empty value
    ''' removes the declaration. Only the value goes through ToJson; name and priority are inserted
    ''' between single quotes as they are. Pass "important" as priority to mark the declaration
    ''' !important, or leave the default empty string for normal priority.
    ''' </summary>
    Public Sub setProperty(name As String, value As String, Optional priority As String = "")
        Exec($".setProperty('{name}',{ToJson(If(value, ""))},'{priority}')")
    End Sub
    Public Property size As String
        Get
            Return Txt("size")
        End Get
        Set(value As String)
            Txt("size") = value
        End Set
    End Property
    Public Property speak As String
        Get
            Return Txt("speak")
        End Get
        Set(value As String)
            Txt("speak") = value
        End Set
    End Property
    Public Property speakHeader As String
        Get
            Return Txt("speakHeader")
        End Get
        Set(value As String)
            Txt("speakHeader") = value
        End Set
    End Property
    Public Property speakNumeral As String
        Get
            Return Txt("speakNumeral")
        End Get
        Set(value As String)
            Txt("speakNumeral") = value
        End Set
    End Property
    Public Property speakPunctuation As String
        Get
            Return Txt("speakPunctuation")
        End Get
        Set(value As String)
            Txt("speakPunctuation") = value
        End Set
    End Property
    Public Property speechRate As String
        Get
            Return Txt("speechRate")
        End Get
        Set(value As String)
            Txt("speechRate") = value
        End Set
    End Property
    Public Property stress As String
        Get
            Return Txt("stress")
        End Get
        Set(value As String)
            Txt("stress") = value
        End Set
    End Property
    ''' <summary>
    ''' With "fixed", column widths come from the table width and the first row rather than from all
    ''' the content, so the table needs a set width for it to take effect.
    ''' </summary>
    Public Property tableLayout As String
        Get
            Return Txt("tableLayout")
        End Get
        Set(value As String)
            Txt("tableLayout") = value
        End Set
    End Property
    Public Property textAlign As String
        Get
            Return Txt("textAlign")
        End Get
        Set(value As String)
            Txt("textAlign") = value
        End Set
    End Property
    Public Property textDecoration As String
        Get
            Return Txt("textDecoration")
        End Get
        Set(value As String)
            Txt("textDecoration") = value
        End Set
    End Property
    Public Property textIndent As String
        Get
            Return Txt("textIndent")
        End Get
        Set(value As String)
            Txt("textIndent") = value
        End Set
    End Property
    ''' <summary>
    ''' Takes a horizontal offset, a vertical offset, an optional blur radius and a color, such as
    ''' "1px 1px 2px black". Several shadows are separated by commas.
    ''' </summary>
    Public Property textShadow As String
        Get
            Return Txt("textShadow")
        End Get
        Set(value As String)
            Txt("textShadow") = value
        End Set
    End Property
    Public Property textTransform As String
        Get
            Return Txt("textTransform")
        End Get
        Set(value As String)
            Txt("textTransform") = value
        End Set
    End Property
    Public Property top As String
        Get
            Return Txt("top")
        End Get
        Set(value As String)
            Txt("top") = value
        End Set
    End Property
    Public Property unicodeBidi As String
        Get
            Return Txt("unicodeBidi")
        End Get
        Set(value As String)
            Txt("unicodeBidi") = value
        End Set
    End Property
    Public Property verticalAlign As String
        Get
            Return Txt("verticalAlign")
        End Get
        Set(value As String)
            Txt("verticalAlign") = value
        End Set
    End Property
    Public Property visibility As String
        Get
            Return Txt("visibility")
        End Get
        Set(value As String)
            Txt("visibility") = value
        End Set
    End Property
    Public Property voiceFamily As String
        Get
            Return Txt("voiceFamily")
        End Get
        Set(value As String)
            Txt("voiceFamily") = value
        End Set
    End Property
    Public Property volume As String
        Get
            Return Txt("volume")
        End Get
        Set(value As String)
            Txt("volume") = value
        End Set
    End Property
    Public Property whiteSpace As String
        Get
            Return Txt("whiteSpace")
        End Get
        Set(value As String)
            Txt("whiteSpace") = value
        End Set
    End Property
    Public Property widows As String
        Get
            Return Txt("widows")
        End Get
        Set(value As String)
            Txt("widows") = value
        End Set
    End Property
    ''' <summary>
    ''' Lengths need a unit, as in "100px" or "50%". Under standards-mode parsing a bare non-zero
    ''' number such as "100" is rejected, and the previous value stays.
    ''' </summary>
    Public Property width As String
        Get
            Return Txt("width")
        End Get
        Set(value As String)
            Txt("width") = value
        End Set
    End Property
    Public Property wordSpacing As String
        Get
            Return Txt("wordSpacing")
        End Get
        Set(value As String)
            Txt("wordSpacing") = value
        End Set
    End Property
    ''' <summary>
    ''' Accepts an integer as text, such as "10", or "auto". It only orders elements whose position
    ''' is not static.
    ''' </summary>
    Public Property zIndex As String
        Get
            Return Txt("zIndex")
        End Get
        Set(value As String)
            Txt("zIndex") = value
        End Set
    End Property


End Class
