' Stand-in for the ScintillaNET enumerations that 006 uses (Lexer, Eol, WrapMode, WrapIndentMode,
' FontQuality, MarkerSymbol, MarginType, MarginCursor, IndicatorStyle, SearchFlags, AutomaticFold,
' UpdateChange). Values are Scintilla's public API numbers: 006 compares lexers by number (see
' the view types listed at the top of its ScintillaEdit.vb).

Public Enum Lexer
    Container = 0
    ''' <summary> 006 passes Text for plain text; it lexes nothing, as Container does. </summary>
    Text = 0
    Null = 1
    Python = 2
    Cpp = 3
    Html = 4
    Xml = 5
    Vb = 8
    Properties = 9
    Batch = 12
    Css = 38
    Verilog = 56
    Json = 120
End Enum

Public Enum Eol
    CrLf = 0
    Cr = 1
    Lf = 2
End Enum

Public Enum WrapMode
    None = 0
    Word = 1
    [Char] = 2
    Whitespace = 3
End Enum

Public Enum WrapIndentMode
    Fixed = 0
    Same = 1
    Indent = 2
End Enum

Public Enum FontQuality
    [Default] = 0
    NonAntiAliased = 1
    AntiAliased = 2
    LcdOptimized = 3
End Enum

Public Enum MarkerSymbol
    Minus = 7
    Plus = 8
    VLine = 9
    LCorner = 10
    TCorner = 11
    BoxPlus = 12
    BoxPlusConnected = 13
    BoxMinus = 14
    BoxMinusConnected = 15
    Background = 22
    Underline = 29
    RgbaImage = 30
End Enum

Public Enum MarginType
    Symbol = 0
    Number = 1
End Enum

Public Enum MarginCursor
    Arrow = 2
    ReverseArrow = 7
End Enum

Public Enum IndicatorStyle
    RoundBox = 7
    SquiggleLow = 11
    TextFore = 17
End Enum

<Flags>
Public Enum SearchFlags
    None = 0
    WholeWord = 2
    MatchCase = 4
    WordStart = &H100000
    Regex = &H200000
End Enum

<Flags>
Public Enum AutomaticFold
    None = 0
    Show = 1
    Click = 2
    Change = 4
End Enum

<Flags>
Public Enum UpdateChange
    Content = 1
    Selection = 2
    VScroll = 4
    HScroll = 8
End Enum
