Module RecViewMod

  ''' <summary>
  ''' Creates a list of filters based on the supplied <paramref name="Text"/>. The <paramref name="Filters"/> list is created new each time.
  ''' </summary>
  ''' <param name="Text">Filter specification.</param>
  ''' <param name="Filters">List of filter requirements to create.</param>
  ''' <remarks>The <paramref name="Text"/> is split at ampersand &amp; or pipe | as the first character on each filter. If a filter starts with backslash \ then that trailing character is added to the filter text.</remarks>
  Friend Sub CreateFilters(Text As String, ByRef Filters As List(Of FilterStruct))

    ' A Nothing Text leaves Filters cleared and empty rather than raising an error.
    On Error Resume Next

    Dim flgEsc As Boolean

    Filters.Clear()
    ' Find stays lowercase because Search compares it with a lowercased ToSearch, so script names
    ' after "#" also arrive lowercase.
    Dim Input = Text.ToLower
    If Input > "" Then
      ' The first rule gets type ChrW(0), which FilterRecord treats as a fresh result. For
      ' example, "red&blue|tape" gives red (none), blue (&) and tape (|).
      Dim Filter As New FilterStruct With {.Type = ChrW(0), .Find = ""}
      For Each Ch In Input
        ' An escaped character is taken literally, so "\&" searches for "&". A trailing backslash
        ' is dropped.
        If flgEsc Then
          Filter.Find &= Ch
          flgEsc = False
        Else
          Select Case Ch
            Case "&"c
              ' Blank segments are dropped but the newer operator still applies, so "a&|b" gives
              ' a, then b with "|". Find is not trimmed, so "red & blue" searches for "red " and "
              ' blue".
              If Filter.Find.Trim > "" Then Filters.Add(Filter)
              Filter.Find = ""
              Filter.Type = "&"c
            Case "|"c
              If Filter.Find.Trim > "" Then Filters.Add(Filter)
              Filter.Find = ""
              Filter.Type = "|"c
            Case "\"c
              flgEsc = True
            Case Else
              Filter.Find &= Ch
          End Select
        End If
      Next
      ' Adds the last segment, which has no operator after it.
      If Filter.Find.Trim > "" Then Filters.Add(Filter)
    End If

  End Sub

  ''' <summary>
  ''' Edits the specified text file containing filter options for a record type.
  ''' </summary>
  ''' <param name="Name">The type of record to change filter options.</param>
  ''' <remarks>Will create a new specification file if it does not exist.</remarks>
  Friend Sub EditTextFilters(Name As String)

    ' Edit the file directly
    Dim Spec = ResourceFolder & Name & ".txt"

    ' Create the form, with only text editor
    Using Editor As New MarkupEditDlg
      Editor.BtnApply.Visible = False
      Editor.Text = "Define filters for " & Name
      Editor.SciEdit.Text(ScintillaNET.Lexer.Properties) = ReadText(Spec).TrimCR
      ' The file is written only on OK; Cancel leaves it unchanged.
      If Editor.ShowDialog = DialogResult.OK Then
        WriteText(Spec, Editor.SciEdit.Text(ScintillaNET.Lexer.Null).TrimCR)
      End If
    End Using

  End Sub

  ''' <summary>
  ''' Determines if record <paramref name="Record"/> passes all the specified <paramref name="Filters"/>.
  ''' </summary>
  ''' <param name="Record">Current listview record to compare for filtering.</param>
  ''' <param name="Filters">List of filter requirement to test.</param>
  ''' <returns><c>True</c> when the record passes, <c>False</c> if not.</returns>
  Friend Function FilterRecord(Record As RecordMod.RecordStruct, Filters As List(Of FilterStruct)) As Boolean

    ' With no filters, every record passes.
    Dim Result = True

    ' Rules combine strictly left to right with no precedence, so "a|b&c" means (a or b) and c.
    ' And/Or do not short-circuit, so every rule, "#" scripts included, runs for each record.
    For Each Item In Filters
      Select Case Item.Type
        Case "&"c
          Result = Result And Search(Record, Item.Find)
        Case "|"c
          Result = Result Or Search(Record, Item.Find)
        Case Else
          Result = Search(Record, Item.Find)
      End Select
    Next

    Return Result

  End Function

  ''' <summary>
  ''' Load the drop down button with a fixed list of filter options obtained from a text file.
  ''' </summary>
  ''' <param name="Filters">Toolstrip drop down menu to receive filter items.</param>
  ''' <param name="Name">Type of record for which filters are extracted.</param>
  Friend Sub ListTextFilters(Filters As ToolStripDropDownButton, Name As String)

    ' On any error...
    On Error Resume Next

    Filters.DropDownItems.Clear()

    ' Load the filter file
    Dim Spec = $"{ResourceFolder}{Name}.txt"

    ' Check if exists
    If FileExists(Spec) Then
      ' Add a submenu item from each found filter option
      For Each Rule In ReadLines(Spec, False)
        ' Splits at the first "=" only, so the filter text may itself contain "="; lines without
        ' "=" are skipped.
        Dim Parts = Split(Rule, "=", 2)
        If Parts.Length = 2 Then
          ' Dates are filled in when the menu is built, so they stay fixed until it is rebuilt.
          Filters.DropDownItems.Add(Parts(0)).Tag = Parts(1).
            Replace("{tday}", Today.ToMediumDate).
            Replace("{yday}", Today.AddDays(-1).ToMediumDate)
        End If
      Next
    End If

    ' Add separator and edit option
    If Filters.HasDropDownItems Then Filters.DropDownItems.Add("-")
    Filters.DropDownItems.Add("Edit filters")

  End Sub

  ''' <summary>
  ''' Matches a record to one filter rule.
  ''' </summary>
  ''' <param name="Record">Record to test.</param>
  ''' <param name="Find">Filter word to find.</param>
  ''' <returns><c>True</c> if matching.</returns>
  Private Function Search(Record As RecordMod.RecordStruct, Find As String) As Boolean
    ' TrimStart removes every leading "#", not just one.
    If Find.StartsWith("#") Then
      ' Hash tag is script name, not search term
      Return ScriptEvents.Records_Filter(Record, Find.TrimStart("#"c))
    End If
    ' Return true if the record contains the filter text
    Return Record.ToSearch.ToLower.Contains(Find)
  End Function

  ''' <summary>
  ''' Adds filter details to the webbrowser for display.
  ''' </summary>
  ''' <param name="Html">HTML document with embedded filter place holder.</param>
  ''' <param name="Filters">List of filters to show. All filters are highlighted.</param>
  ''' <returns>The modified HTML document with highlights, else returns the original HTML document.</returns>
  Friend Function ShowFilter(Html As String, Filters As List(Of FilterStruct)) As String

    Dim Marks() As String = {}

    For Each Filter As FilterStruct In Filters
      ' Add filter to highlight text
      Marks.Add(Filter.Find)
    Next

    Return Html.Highlight(Marks)

  End Function

  ''' <summary>
  ''' Contains details of one filter criteria. 
  ''' </summary>
  Friend Structure FilterStruct

    ''' <summary>
    ''' The text to find in the report.
    ''' </summary>
    Dim Find As String

    ''' <summary>
    ''' Filter type <c>&amp;</c> for AND or <c>|</c> for OR.
    ''' </summary>
    Dim Type As Char

  End Structure

End Module
