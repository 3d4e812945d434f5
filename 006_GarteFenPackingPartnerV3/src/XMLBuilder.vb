' Builds XML or SOAP text in one StringBuilder through chained calls. Each tag method leaves Ins
' just inside the last opening tag, and AddAttribute inserts text there. OpenBranch pushes names
' onto Sect, and CloseBranch pops them in reverse order. Between OpenSOAP and CloseSOAP, every
' element gets an ns1: prefix. Indents and line breaks are added only when Flat is False.
Imports System.Text

Public Class XMLBuilder
    Public IndentChar As Char = vbTab
    Public IndentCount As Integer = 1
    Public NewLine As String = vbCrLf
    Public Flat As Boolean = True
    Private Sect As New List(Of String)
    Private Text As New StringBuilder
    ''' <summary>
    ''' Ins is the insert position for the next attribute, and Ind is the current depth, which is
    ''' also the count of names in Sect.
    ''' </summary>
    Private Ins As Integer
    Private Ind As Integer
    Private IsSOAP As Boolean
    '
    Public Function AddAttribute(ByVal Name As String, Optional ByVal Value As String = "") As XMLBuilder
        Dim Attr As String = ""
        '
        If (Name > "") And (Value > "") Then
            Attr = $" {Name}=""{EscapeXML(Value)}"""
        ElseIf (Name > "") Then
            Attr = $" {Name}"
        Else
            Attr = $" ""{EscapeXML(Value)}"""
        End If
        Text.Insert(Ins, Attr)
        '
        Ins += Attr.Length
        Return Me
    End Function
    '
    Private Sub AddIndent()
        If Not Flat Then If CStr(IndentChar) > "" Then Text.Append(IndentChar, Ind * IndentCount)
    End Sub
    '
    Private Sub AddLine()
        If Not Flat Then If NewLine > "" Then Text.Append(NewLine)
    End Sub
    '
    Public Function AddTag(ByVal Name As String, Optional ByVal Value As String = Nothing) As XMLBuilder
        On Error Resume Next
        '
        AddIndent()
        '
        If Value Is Nothing Then
            If Name.StartsWith("?") Then
                Text.AppendFormat("<{0} ?>", Name)
                ' For example, AddTag("?xml") appends "<?xml ?>" with length 8, so Ins is 5 and a
                ' version attribute lands before " ?>".
                Ins = Text.Length - 3
            ElseIf Name.StartsWith("!") Then
                Text.AppendFormat("<{0}>", Name)
                Ins = Text.Length - 1
            ElseIf IsSOAP Then
                Text.AppendFormat("<ns1:{0}>", Name)
                Ins = Text.Length - 1
                ' In SOAP mode an empty element is written as an open and close pair, never as a
                ' self-closing tag.
                Text.AppendFormat("</ns1:{0}>", Name)
            Else
                Text.AppendFormat("<{0}/>", Name)
                Ins = Text.Length - 2
            End If
        ElseIf IsSOAP Then
            Text.AppendFormat("<ns1:{0}>", Name)
            Ins = Text.Length - 1
            Text.AppendFormat("{0}</ns1:{1}>", EscapeXML(Value), Name)
        Else
            Text.AppendFormat("<{0}>", Name)
            Ins = Text.Length - 1
            Text.AppendFormat("{0}</{1}>", EscapeXML(Value), Name)
        End If
        AddLine()
        Return Me
    End Function
    '
    Public Sub Clear()
        Ind = 0
        Ins = 0
        Text.Length = 0
        Sect.Clear()
        IsSOAP = False
    End Sub
    '
    Public Function CloseBranch() As XMLBuilder
        ' Each call must match an earlier OpenBranch; after the decrement, Ind indexes the most
        ' recently opened name.
        Ind -= 1
        AddIndent()
        If IsSOAP Then
            Text.AppendFormat("</ns1:{0}>", Sect(Ind))
        Else
            Text.AppendFormat("</{0}>", Sect(Ind))
        End If
        Sect.RemoveAt(Ind)
        AddLine()
        Return Me
    End Function
    '
    Public Function CloseSOAP() As XMLBuilder
        ' The flag is cleared first so the Body and Envelope, which were opened without a prefix,
        ' close without one too.
        IsSOAP = False
        CloseBranch()
        CloseBranch()
        Return Me
    End Function
    '
    Private Function EscapeXML(ByVal Value As String) As String
        ' "True" and "False" become lowercase. Empty or Nothing values give "".
        If Value = "True" Or Value = "False" Then
            Return Value.ToLower
        ElseIf Value > "" Then
            Return Value.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;").Replace("'", "&apos;").Replace("’", "&apos;")
        End If
        Return ""
    End Function

    Public Function OpenBranch(ByVal Name As String, ParamArray Attributes() As String) As XMLBuilder
        AddIndent()
        If IsSOAP Then
            Text.AppendFormat("<ns1:{0}>", Name)
        Else
            Text.AppendFormat("<{0}>", Name)
        End If
        Ins = Text.Length - 1
        For Each item In Attributes
            ' Splitting only at the first "=" keeps later "=" signs in the value, so "a=b=c" gives
            ' the name a and the value "b=c".
            Dim Pair As String() = item.Split({"="c}, 2)
            AddAttribute(Pair.First, Pair.Last)
        Next
        Ind += 1
        Sect.Add(Name)
        AddLine()
        Return Me
    End Function
    '
    Public Function OpenSOAP(ByVal Schema As String, ByVal NSpace As String) As XMLBuilder
        Clear()
        OpenBranch("SOAP-ENV:Envelope")
        AddAttribute("xmlns:SOAP-ENV", Schema)
        AddAttribute("xmlns:ns1", NSpace)
        OpenBranch("SOAP-ENV:Body")
        ' The flag is set only after the envelope and body are open, so those two stay unprefixed.
        IsSOAP = True
        Return Me
    End Function
    '
    Public Overrides Function ToString() As String
        Return Text.ToString
    End Function
End Class
