' Provides case-insensitive wildcard matching through Like, which Option Compare Text makes ignore
' case, and regular-expression matching through Matches using IgnoreCase.
Option Compare Text

Imports System.Text.RegularExpressions

Module CompareText
    Public Function [Like](ByVal Text As String, ByVal Compare As String) As Boolean
        [Like] = Text Like Compare
    End Function

    Public Function [Like](ByVal Text As Char, ByVal Compare As String) As Boolean
        [Like] = CStr(Text) Like Compare
    End Function

    Public Function Matches(Text As String, Compare As String) As Boolean
        Return Regex.IsMatch(Text, Compare, RegexOptions.IgnoreCase)
    End Function

End Module
