Partial Module PublicMod

  ''' <summary>
  ''' Contains all the details of a single input line.
  ''' </summary>
  Public Structure InputStruct

    ''' <summary>
    ''' Line number read from file.
    ''' </summary>
    Public LineNo As Integer

    ''' <summary>
    ''' True when blank input line.
    ''' </summary>
    Public Blank As Boolean

    ''' <summary>
    ''' Array of column strings for one line.
    ''' </summary>
    Public Cols() As String

    ''' <summary>
    ''' Current line as serialized string.
    ''' </summary>
    ''' <param name="Delimiter">Separator character (optional).</param>
    ''' <returns>Serialized string.</returns>
    Public Function ToString(Optional Delimiter As String = ",") As String
      ' Columns are joined as they stand. A value holding the delimiter is not quoted, so the text
      ' may not split back the same.
      Return Join(Cols, Delimiter)
    End Function

    ''' <summary>
    ''' Zero based line index.
    ''' </summary>
    ReadOnly Property Index As Integer
      Get
        Return LineNo - 1
      End Get
    End Property

  End Structure

End Module
