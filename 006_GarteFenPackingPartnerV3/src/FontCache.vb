''' <summary>
''' Builds a list of installed font families when the module is first used, with a flag showing
''' whether each one looks fixed-width. FontList is filled by GetFonts during initialization.
''' GetFonts picks a usable style for each family, measures three sample characters at 12 points,
''' and marks the family fixed only when all three sizes match.
''' </summary>
Module FontCache
    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential,
                                          CharSet:=Runtime.InteropServices.CharSet.Auto)>
    Public Structure LOGFONT
        Public lfHeight As Integer
        Public lfWidth As Integer
        Public lfEscapement As Integer
        Public lfOrientation As Integer
        Public lfWeight As Integer
        Public lfItalic As Byte
        Public lfUnderline As Byte
        Public lfStrikeOut As Byte
        Public lfCharSet As Byte
        Public lfOutPrecision As Byte
        Public lfClipPrecision As Byte
        Public lfQuality As Byte
        Public lfPitchAndFamily As Byte
        ''' <summary>
        ''' The face name is marshaled as an inline buffer of 32 characters, as the native layout
        ''' expects.
        ''' </summary>
        <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=32)>
        Public lfFaceName As String
    End Structure

    ' The following constants are extended font pitches and families that should be passed to 
    ' the lfPitchAndFamily member of the LOGFONT structure to retrieve 
    ' additional information about the font.
    Const TMPF_FIXED_PITCH As Integer = &H1

    Structure FontStruct
        Dim Name As String
        Dim Fixed As Boolean
    End Structure

    Friend FontList As New List(Of FontStruct)(GetFonts)

    Private Function GetFonts() As List(Of FontStruct)
        Cursor.Current = Cursors.WaitCursor
        Dim r As New List(Of FontStruct)
        For Each f As FontFamily In Drawing.FontFamily.Families
            ' This is a substring test, so any family name found inside the pipe-separated text is
            ' skipped, not only the three full names.
            If "MS Gothic|MS Outlook|MT Extra".Contains(f.Name) Then Continue For
            Dim fs As FontStruct
            fs.Name = f.Name
            Dim style As FontStyle = FontStyle.Regular
            ' Regular is tried first, and Regular stays the default if no style is reported as
            ' available.
            For Each s As FontStyle In {FontStyle.Regular, FontStyle.Bold, FontStyle.Italic, FontStyle.Bold Or FontStyle.Italic}
                If f.IsStyleAvailable(s) Then
                    style = s
                    Exit For
                End If
            Next
            Using f1 As New Font(f.Name, 12, style)
                Dim sizI As Size = TextRenderer.MeasureText("i", f1)
                Dim sizS As Size = TextRenderer.MeasureText(" ", f1)
                Dim sizAT As Size = TextRenderer.MeasureText("@", f1)
                ' Whole Size values are compared, height as well as width. Widths of 8, 8 and 8
                ' give True, while a narrower "i" gives False.
                fs.Fixed = sizI = sizS And sizS = sizAT
            End Using
            r.Add(fs)
        Next
        Cursor.Current = Cursors.Default
        Return r
    End Function

End Module
