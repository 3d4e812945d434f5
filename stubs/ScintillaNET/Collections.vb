' Stand-in for the ScintillaNET line, style, margin, marker and indicator objects and their
' collections (Scintilla.Lines, Styles, Margins, Markers, Indicators). Lines read and edit the
' control's text for real; styles, margins, markers and indicators are stored, not drawn.

Public Class Line
    Private ReadOnly Sci As Scintilla

    Friend Sub New(Sci As Scintilla, Index As Integer)
        Me.Sci = Sci
        Me.Index = Index
    End Sub

    Public ReadOnly Property Index As Integer

    ''' <summary> Same as Index: nothing is folded or hidden here. </summary>
    Public ReadOnly Property DisplayIndex As Integer
        Get
            Return Index
        End Get
    End Property

    ''' <summary> First character of the line. </summary>
    Public ReadOnly Property Position As Integer
        Get
            Return Sci.LineStart(Index)
        End Get
    End Property

    ''' <summary> Position just past the line end characters. </summary>
    Public ReadOnly Property EndPosition As Integer
        Get
            Return Sci.LineStart(Index + 1)
        End Get
    End Property

    ''' <summary> Length including the line end characters. </summary>
    Public ReadOnly Property Length As Integer
        Get
            Return EndPosition - Position
        End Get
    End Property

    ''' <summary> Text including the line end characters. </summary>
    Public ReadOnly Property Text As String
        Get
            Return Sci.GetTextRange(Position, Length)
        End Get
    End Property

    ''' <summary> Leading white space in columns; tabs count to the next TabWidth stop. </summary>
    Public Property Indentation As Integer
        Get
            Return Sci.GetLineIndentation(Index)
        End Get
        Set(value As Integer)
            Sci.SetLineIndentation(Index, value)
        End Set
    End Property

    Public Property AnnotationText As String
        Get
            Return Sci.GetAnnotation(Index)
        End Get
        Set(value As String)
            Sci.SetAnnotation(Index, value)
        End Set
    End Property

    ''' <summary> Bit n is set when marker n is on this line. </summary>
    Public Function MarkerGet() As UInteger
        Return Sci.GetLineMarkers(Index)
    End Function

    Public Sub MarkerAdd(Marker As Integer)
        Sci.SetLineMarkers(Index, Sci.GetLineMarkers(Index) Or (1UI << Marker))
    End Sub

    ''' <summary> Marker -1 deletes every marker of the line. </summary>
    Public Sub MarkerDelete(Marker As Integer)
        If Marker = -1 Then
            Sci.SetLineMarkers(Index, 0UI)
        Else
            Sci.SetLineMarkers(Index, Sci.GetLineMarkers(Index) And Not (1UI << Marker))
        End If
    End Sub
End Class

Public Class LineCollection
    Implements IEnumerable(Of Line)

    Private ReadOnly Sci As Scintilla

    Friend Sub New(Sci As Scintilla)
        Me.Sci = Sci
    End Sub

    ''' <summary> An empty document has one line; text ending in a line break has an empty last line. </summary>
    Public ReadOnly Property Count As Integer
        Get
            Return Sci.LineCount
        End Get
    End Property

    Default Public ReadOnly Property Item(Index As Integer) As Line
        Get
            Index = Math.Max(0, Math.Min(Index, Count - 1))
            Return New Line(Sci, Index)
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator(Of Line) Implements IEnumerable(Of Line).GetEnumerator
        Return Enumerable.Range(0, Count).Select(Function(I) New Line(Sci, I)).GetEnumerator
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function
End Class

Public Class Style
    Public Const [Default] As Integer = 32
    Public Const LineNumber As Integer = 33
    Public Const BraceLight As Integer = 34
    Public Const BraceBad As Integer = 35

    Public Property ForeColor As Color = Color.Black
    Public Property BackColor As Color = Color.White
    Public Property Font As String = "Verdana"
    Public Property Size As Integer = 8

    Friend Sub CopyTo(Target As Style)
        Target.ForeColor = ForeColor
        Target.BackColor = BackColor
        Target.Font = Font
        Target.Size = Size
    End Sub
End Class

Public Class StyleCollection
    Private ReadOnly Items(255) As Style

    Friend Sub New()
        For I As Integer = 0 To Items.Length - 1
            Items(I) = New Style
        Next
    End Sub

    Friend ReadOnly Property Count As Integer
        Get
            Return Items.Length
        End Get
    End Property

    Default Public ReadOnly Property Item(Index As Integer) As Style
        Get
            Return Items(Index)
        End Get
    End Property
End Class

Public Class Margin
    Public Property Width As Integer
    Public Property Type As MarginType = MarginType.Symbol
    Public Property Mask As UInteger
    Public Property Sensitive As Boolean
    Public Property BackColor As Color = Color.White
    Public Property Cursor As MarginCursor = MarginCursor.ReverseArrow
End Class

Public Class MarginCollection
    Private ReadOnly Items As New List(Of Margin)

    Friend Sub New()
        Capacity = 5
    End Sub

    ''' <summary> Number of margins; raising it adds margins, lowering it drops the last ones. </summary>
    Public Property Capacity As Integer
        Get
            Return Items.Count
        End Get
        Set(value As Integer)
            Do While Items.Count < value
                Items.Add(New Margin)
            Loop
            If Items.Count > value Then Items.RemoveRange(value, Items.Count - value)
        End Set
    End Property

    ''' <summary> Blank pixels left and right of the text. </summary>
    Public Property Left As Integer = 1
    Public Property Right As Integer = 1

    Default Public ReadOnly Property Item(Index As Integer) As Margin
        Get
            ' Scintilla ignores a margin it doesn't have: such an index gives a margin not shown.
            If Index < 0 OrElse Index >= Items.Count Then Return New Margin
            Return Items(Index)
        End Get
    End Property
End Class

Public Class Marker
    Public Property Symbol As MarkerSymbol
    Friend ForeColor As Color = Color.Black
    Friend BackColor As Color = Color.White
    Friend Image As Bitmap

    Public Sub SetForeColor(Color As Color)
        ForeColor = Color
    End Sub

    Public Sub SetBackColor(Color As Color)
        BackColor = Color
    End Sub

    Public Sub DefineRgbaImage(Image As Bitmap)
        Me.Image = Image
    End Sub
End Class

Public Class MarkerCollection
    Private ReadOnly Items(31) As Marker

    Friend Sub New()
        For I As Integer = 0 To Items.Length - 1
            Items(I) = New Marker
        Next
    End Sub

    Default Public ReadOnly Property Item(Index As Integer) As Marker
        Get
            Return Items(Index)
        End Get
    End Property
End Class

Public Class Indicator
    Friend Sub New(Index As Integer)
        Me.Index = Index
    End Sub

    Public ReadOnly Property Index As Integer
    Public Property Style As IndicatorStyle
    Public Property ForeColor As Color = Color.Black
    Public Property Under As Boolean
    Public Property Alpha As Integer = 30
    Public Property OutlineAlpha As Integer = 50
End Class

Public Class IndicatorCollection
    Private ReadOnly Items(31) As Indicator

    Friend Sub New()
        For I As Integer = 0 To Items.Length - 1
            Items(I) = New Indicator(I)
        Next
    End Sub

    Default Public ReadOnly Property Item(Index As Integer) As Indicator
        Get
            Return Items(Index)
        End Get
    End Property
End Class
