''' <summary>
''' Matches text against a pattern, choosing the comparison by MatchCase: True uses the Visual Basic
''' Like operator directly, False hands off to CompareMod.Like.
''' </summary>
Module CompareBinary

    Public Function [Like](ByVal Text As String, ByVal Compare As String, ByVal MatchCase As Boolean) As Boolean
        If MatchCase = True Then
            [Like] = Text Like Compare
        Else
            Return CompareMod.Like(Text, Compare)
        End If
    End Function

    ''' <summary>
    ''' Same as the String overload, but the single character is matched as a one-character string.
    ''' </summary>
    Public Function [Like](ByVal Text As Char, ByVal Compare As String, ByVal MatchCase As Boolean) As Boolean
        If MatchCase = True Then
            [Like] = Text Like Compare
        Else
            Return CompareMod.Like(Text, Compare)
        End If
    End Function

End Module
