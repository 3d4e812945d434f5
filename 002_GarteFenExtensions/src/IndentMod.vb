' Helpers for indenting HTML text. Regex tests look at the start of a tag to decide whether it
' opens or closes an indent level or forces a line break. The extractor functions copy comments,
' scripts and styles unchanged, each wrapped in CRLFs, and move the caller's index past them by
' reference.
Imports System.Text.RegularExpressions

Public Module IndentMod

    Friend HTTag() As Char = {" "c, ">"c, "["c}
    Friend HTBeg() As Char = {"<"c, "/"c}
    Friend WHITENONE() As Char = {vbCr, vbLf, vbTab}
    Friend WHITEWITH() As Char = {vbCr, vbLf, vbTab, " "}
    Friend WHITE() As Char = {" "c, vbTab}

    ''' <summary>
    ''' These alternations are appended to "^&lt;" or "^&lt;/" and matched against the text at the
    ''' tag.
    ''' </summary>
    Private HTIndent As String = "(head|body|table|thead|tbody|tfoot|tr|th|td|ul|ol|dl|div|form|select)"
    Private HTNewline As String = "(title|link|meta|p|div|br|li|dd|dt|h1|h2|h3|h4|option)"
    Private HTCell As String = "(th|td)"
    Private HTTrim() As Char = {vbCr, vbLf, vbTab, " "c}

    Private Function CommentTag(Text As String, ByRef s As Integer) As String

        '  Find end of Comment and Extract Comment
        '  Increment index to end of Comment

        On Error Resume Next

        ' For example, with Text "<!--x-->a" and s = 0, "-->" is found at 5, so e becomes 8: the
        ' result is the comment between CRLFs and s ends at 8.
        Dim e As Integer = Text.IndexOf("-->", s)
        ' If the comment is unterminated, the rest of the text is taken.
        If e < 0 Then e = Text.Length Else e += 3
        CommentTag = vbCrLf & Text.Substring(s, e - s) & vbCrLf

        s = e

    End Function

    Private Function HTBreak(Text As String) As Boolean
        Return Regex.IsMatch(Text, "^<" & HTNewline)
    End Function


    Private Function HTEnd(Text As String, ByRef NoLine As Boolean) As Boolean

        If Regex.IsMatch(Text, "^</" & HTIndent) Then
            ' NoLine is true only for th and td closes, so table cells end without a line break.
            NoLine = Regex.IsMatch(Text, "^</" & HTCell)
            HTEnd = True
        End If

    End Function

    Private Function HTStart(Text As String) As Boolean
        Return Regex.IsMatch(Text, "^<" & HTIndent)
    End Function

    Friend Function ScriptTag(Text As String, ByRef s As Integer) As String

        On Error Resume Next

        Dim e As Integer = Text.IndexOf("</", s)
        ' If the next "</" is "</script>", everything up to and including it is kept whole.
        ' Otherwise the text is cut at the first ">".
        If e >= 0 AndAlso e + 9 <= Text.Length AndAlso Text.Substring(e, 9) = "</script>" Then
            e += 9
        Else
            e = Text.IndexOf(">", s)
            If e < 0 Then e = Text.Length
        End If

        ScriptTag = vbCrLf & Text.Substring(s, e - s) & vbCrLf

        s = e

    End Function

    Friend Function StyleTag(Text As String, ByRef s As Integer) As String

        '  Find end of Style Tag and Extract Tag
        '  Increment index to end of Style Tag

        On Error Resume Next

        ' With no "</style>", the rest of the text is taken. The 8 added covers the closing tag.
        Dim e As Integer = Text.IndexOf("</style>", s)
        If e < 0 Then e = Text.Length Else e += 8
        StyleTag = vbCrLf & Text.Substring(s, e - s) & vbCrLf

        s = e

    End Function

    Friend Function TagStart(Text As String, ByRef s As Integer) As String

        '  Determine if closing tag
        '  Increment index if required
        On Error Resume Next

        ' s is expected to sit just after "<". A following "/" is consumed so the caller sees a
        ' closing tag.
        Dim t As String = Text.Substring(s, 1)
        If t = "/" Then
            s += 1
            TagStart = "</"
        Else
            TagStart = "<"
        End If

    End Function

End Module
