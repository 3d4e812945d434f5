''' <summary>
''' Turns a filter string into a list of search terms joined by &amp; or |, then tests a record
''' against that list. CreateFilters must fill the caller's list before FilterRecord reads it.
''' FilterRecord folds each term's result strictly left to right, with no operator precedence.
''' Search decides each term either by a script handler or by a plain substring test.
''' </summary>
Module RecordViewMod
    ''' <summary>
    ''' Structure to hold filter criteria and logic combined with
    ''' criteria before this one
    ''' </summary>
    Friend Structure FilterStruct
        Public Find As String
        ''' <summary>
        ''' Operator that came before this term: "&amp;" or "|". The first term has neither, so
        ''' FilterRecord handles it in its Case Else.
        ''' </summary>
        Public Type As Char
    End Structure
    ''' <summary>
    ''' Break text into a collection of filters
    ''' </summary>
    ''' <param name="Text">Filters</param>
    ''' <param name="Filters">Variable to hold results</param>
    Friend Sub CreateFilters(Text As String, ByRef Filters As List(Of FilterStruct))
        On Error Resume Next

        Dim WasBS As Boolean = False

        Filters.Clear()

        ' Lowercasing here is what lets Search match without regard to case.
        Dim RVal As String = Text.ToLower

        If RVal > "" Then
            Dim FiltTmp As New FilterStruct

            FiltTmp.Type = ""
            FiltTmp.Find = ""
            For Each Chr As Char In RVal
                ' A backslash escapes the next character, so "a\&b" yields the single term "a&b".
                If WasBS Then
                    FiltTmp.Find &= Chr
                    WasBS = False
                Else
                    Select Case Chr
                        Case "&"
                            ' Blank terms are dropped, but the operator still updates. For
                            ' example, "a&&b" gives "a" then "&b". Spaces are kept, so "a & b"
                            ' yields "a " and "&" with " b".
                            If FiltTmp.Find.Trim > "" Then Filters.Add(FiltTmp)
                            FiltTmp.Find = ""
                            FiltTmp.Type = "&"
                        Case "|"
                            If FiltTmp.Find.Trim > "" Then Filters.Add(FiltTmp)
                            FiltTmp.Find = ""
                            FiltTmp.Type = "|"
                        Case "\" ' Backslash
                            WasBS = True
                        Case Else
                            FiltTmp.Find &= Chr
                    End Select
                End If
            Next

            ' Flush the final term, which has no trailing operator to trigger the add.
            If FiltTmp.Find.Trim > "" Then Filters.Add(FiltTmp)
        End If

    End Sub

    ''' <summary>
    ''' Determine if a record matches the filters on this display
    ''' </summary>
    ''' <param name="Record">Candidate record</param>
    ''' <param name="Filters">Filters</param>
    ''' <returns>Match/no match</returns>
    Friend Function FilterRecord(Record As RecordMod.RecordStruct, Filters As List(Of FilterStruct)) As Boolean
        On Error Resume Next

        ' With an empty list the loop never runs, so every record matches.
        Dim rVal As Boolean = True

        For Each Filt In Filters
            Select Case Filt.Type
                Case "&"
                    ' No precedence applies: for "a|b&c" the result is (a Or b) And c.
                    rVal = rVal And Search(Record, Filt.Find)
                Case "|"
                    rVal = rVal Or Search(Record, Filt.Find)
                Case Else
                    rVal = Search(Record, Filt.Find)
            End Select
        Next

        Return rVal
    End Function

    Private Function Search(Record As RecordMod.RecordStruct, Find As String) As Boolean
        Dim rVal As Boolean

        If Find.StartsWith("#") Then
            ' A term starting with "#" loses all its leading "#" characters and goes to the script
            ' filter instead of the text search.
            rVal = ScriptEvents.Records_Filter(Record, Find.TrimStart("#"))
        Else
            ' Find is already lowercase, so lowering ToSearch gives a case-insensitive substring
            ' test.
            rVal = Record.ToSearch.ToLower.Contains(Find)
        End If

        Return rVal
    End Function

End Module
