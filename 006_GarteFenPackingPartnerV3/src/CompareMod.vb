Option Compare Text
Imports System.Text.RegularExpressions

Public Module CompareMod
    ''' <summary>
    ''' Option Compare Text applies here, so Like ignores letter case in both overloads.
    ''' </summary>
    Public Function [Like](Text As Char, Compare As String) As Boolean
        Return Text Like Compare
    End Function

    Public Function [Like](Text As String, Compare As String) As Boolean
        ' A lone "*" returns True at once without running Like.
        If Compare = "*" Then
            Return True
        Else
            Return Text Like Compare
        End If
    End Function

    ''' <summary>
    ''' Multiline makes ^ and $ match at each line break, not just at the ends of Text.
    ''' </summary>
    Public Function Match(Text As String, Pattern As String, Optional IgnoreCase As Boolean = True) As Boolean
        If IgnoreCase Then
            Return Regex.IsMatch(Text, Pattern, RegexOptions.IgnoreCase Or RegexOptions.Multiline)
        Else
            Return Regex.IsMatch(Text, Pattern, RegexOptions.Multiline)
        End If
    End Function
End Module
