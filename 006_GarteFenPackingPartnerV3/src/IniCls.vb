' Keeps application settings in memory as an array of sections, each holding an array of
' name/value entries, and also reads and writes single values under a registry key for the current
' user. LoadSettings or ImportSettings fills the sections from settings.ini through BuildIni. The
' typed properties all funnel through Read and Write, and every change sets Changed. SaveSettings
' sorts and renumbers the sections, writes them out with ToString, then parses that text back so
' blanked entries disappear and each Index matches its array position. StoreSettings and
' RevertSettings snapshot to revert.ini and restore from it, together with the Changed flag.
Option Compare Text

Public Class IniCls
    ''' <summary>
    ''' Path read by LoadSettings and ImportSettings and written by SaveSettings.
    ''' </summary>
    Friend RegFile As String = FileMod.AppFolder & "\settings.ini"
    ''' <summary>
    ''' Snapshot file written by StoreSettings and read back by RevertSettings.
    ''' </summary>
    Friend RevFile As String = FileMod.AppFolder & "\revert.ini"
    ''' <summary>
    ''' Prefix under HKEY_CURRENT_USER for the Reg* members; the section name is appended to it
    ''' directly.
    ''' </summary>
    Private RegKey As String = "Software\GarteFen Software\Packing Partner\"
    ''' <summary>
    ''' Parsed settings. Entries are structures, so any change must be written back by Index, as
    ''' Write does.
    ''' </summary>
    Private Sections As SectionStruct() = {}
    ''' <summary>
    ''' GetSection searches this before Sections.
    ''' </summary>
    Private Resource As SectionStruct() = {}
    ''' <summary>
    ''' Filled on first use by LoadTokens; while it stays empty, every Key call tries to load it
    ''' again.
    ''' </summary>
    Private Tokens As ValueStruct() = {}
    Private StoredSections As SectionStruct() = {}
    Private StoredChanged As Boolean
    Private Changed As Boolean
    ''' <summary>
    ''' Set only by a successful LoadSettings; SaveSettings writes nothing until it is True.
    ''' </summary>
    Private Loaded As Boolean

    ''' <summary>
    ''' Finds an existing section whose name starts with the same underscore-ended prefix and has
    ''' the same Account, and replaces it in place under its old name. Only when none matches is the
    ''' section added at the end under the name Credentials.OrdinalName gives. StartsWith is a .NET
    ''' call, so Option Compare Text does not apply to it.
    ''' </summary>
    Friend Sub AddCredential(Section As SectionStruct)
        Dim Prefix = ExtensionMod.Left(Section.Name, "_", False) & "_"
        For Each Existing In Sections.Where(Function(s) s.Name.StartsWith(Prefix))
            If Section.Account = Existing.Account Then
                Section.Name = Existing.Name
                Sections(Existing.Index) = Section
                Changed = True
                Return
            End If
        Next
        Section.Name = Credentials.OrdinalName(Section.Name.Split("_"c).First)
        Section.Index = Sections.Count
        Sections.Add(Section)
        Changed = True
    End Sub

    ''' <summary>
    ''' Default property, so Ini(section, name) reads a Boolean. The default is stored as "True" or
    ''' "False", and both lower-cased. Any text with a nonzero leading number counts as true, as
    ''' does any text found inside "yes_true". For example "1" and "yes" are True, and "no" and
    ''' "false" are False.
    ''' </summary>
    Default Public Property [Bool](Section As String, Name As String,
                                   Optional DefValue As Boolean = False) As Boolean
        Get
            Dim Value = Read(Section, Name, DefValue).ToLower
            Return Val(Value) OrElse "yes_true".Contains(Value)
        End Get
        Set(Value As Boolean)
            Write(Section, Name, Value)
        End Set
    End Property

    Private Sub BuildIni(Lines As String(), ByRef Source As SectionStruct())
        ' Any error is logged and parsing continues with the next statement, so one bad line does
        ' not stop the load.
        On Error GoTo L0
        Dim V As Integer
        Dim X As Integer
        Dim Part As String()
        Dim S As New SectionStruct
        Source.Clear()
        For Each Line In Lines
            ' A header line closes the previous section. S is a copy of the structure, so it must
            ' be stored back at V - 1 before a new slot is taken.
            If Line.StartsWith("[") Then
                If V Then Source(V - 1) = S
                Source.Resize(V)
                Source(V).Index = V
                S = Source(V)
                ' Drops the first and last characters, so the header must end with "]".
                S.Name = Line.Substring(1, Line.Length - 2)
                S.Values.Clear()
                V += 1
                X = 0
                Continue For
            End If
            If Line.Contains("=") Then
                ' Splits only at the first "=", so a value may itself contain "=". Entries that
                ' come before any header are dropped when the first header replaces S, and lines
                ' with neither "[" nor "=" are ignored.
                Part = Split(Line, "=", 2)
                S.Values.Resize(X)
                With S.Values(X)
                    .Index = X
                    .Name = Part.First.TrimStart
                    .Value = DecCRLF(Part.Last)
                End With
                X += 1
            End If
        Next
        ' The last section is still held only in S, so it is stored here. If the text had no
        ' headers, Source stays empty and is not sorted.
        If V Then
            Source(V - 1) = S
            SortSections(Source)
        End If
        Return
L0:
        WriteError("")
        Resume Next
    End Sub

    Property Dat(Section As String, Name As String) As Date
        Get
            ' A missing value reads as FromFileTime(0). FromFileTime converts to local time and
            ' ToFileTime converts back, so a round trip keeps the local date.
            Return Date.FromFileTime(CLng(Val(Read(Section, Name, 0))))
        End Get
        Set(Value As Date)
            Write(Section, Name, CStr(Value.ToFileTime))
        End Set
    End Property

    Property Dec(Section As String,
                    Name As String, Optional DefValue As Decimal = 0) As Decimal
        Get
            Try
                ' Val always reads "." as the decimal point, which matches the invariant-culture
                ' text the setter writes. Overflow on the conversion to Decimal returns DefValue.
                Return Val(Read(Section, Name, DefValue))
            Catch
                Return DefValue
            End Try
        End Get
        Set(Value As Decimal)
            Write(Section, Name, Value.ToString(Globalization.CultureInfo.InvariantCulture))
        End Set
    End Property

    ''' <summary>
    ''' Reverses SectionStruct.EncCRLF, so a value with line breaks fits on one line of the file.
    ''' </summary>
    Private Function DecCRLF(Text As String) As String
        Return Text.Replace("&CR;", vbCr).Replace("&LF;", vbLf)
    End Function

    Public Sub DeleteSection(Section As String)
        Dim S = GetSection(Section)
        If S.Name IsNot Nothing Then
            ' Blanks the name instead of removing the entry. ToString skips empty names, so the
            ' section is only gone after SaveSettings parses the written text back.
            Sections(S.Index).Name = ""
            Changed = True
        End If
    End Sub

    Public Sub DeleteValue(Section As String, Name As String)
        Dim S = GetSection(Section)
        Dim V = GetValue(S, Name)
        If V.Name IsNot Nothing Then
            ' Same blanking as DeleteSection: SectionStruct.ToString skips the entry when the
            ' settings are written.
            Sections(S.Index).Values(V.Index).Name = ""
            Changed = True
        End If
    End Sub

    Property Enc(Section As String, Name As String,
                          Optional DefValue As String = "") As String
        Get
            Dim Value = Read(Section, Name, "")
            ' An empty stored value returns DefValue without being passed to SecurityMod.Ext.Dec.
            ' An exception from Dec also yields DefValue.
            If Value = "" Then Return DefValue
            Try
                Return SecurityMod.Ext.Dec(Value)
            Catch
                Return DefValue
            End Try
        End Get
        Set(Value As String)
            Write(Section, Name, SecurityMod.Ext.Enc(Value))
        End Set
    End Property

    ''' <summary>
    ''' Matching is case-insensitive because of Option Compare Text, and the first match wins. When
    ''' nothing matches, a default structure with Name Nothing is returned, and callers test for
    ''' that.
    ''' </summary>
    Private Function GetSection(Name As String) As SectionStruct
        For Each S In Resource
            If S.Name = Name Then Return S
        Next
        For Each S In Sections
            If S.Name = Name Then Return S
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' A section that was not found has Values Nothing, so this also returns a default entry (Name
    ''' and Value Nothing) for it.
    ''' </summary>
    Private Function GetValue(Section As SectionStruct, Name As String) As ValueStruct
        If Section.Values IsNot Nothing Then
            For Each Value In Section.Values
                If Value.Name = Name Then Return Value
            Next
        End If
        Return Nothing
    End Function

    Friend Sub ImportSettings()
        Dim Lines = ReadText(RegFile)
        BuildIni(SplitLines(Lines), Sections)
        ' Does not set Loaded, so SaveSettings still writes only after LoadSettings has succeeded.
        Changed = False
    End Sub

    Property Int(Section As String, Name As String, Optional DefValue As Integer = 0) As Integer
        Get
            Try
                ' CInt rounds to even and parses with the current culture. For example "2.5" gives
                ' 2, and "abc" throws, so DefValue is returned.
                Return CInt(Read(Section, Name, DefValue))
            Catch
                Return DefValue
            End Try
        End Get
        Set(Value As Integer)
            Write(Section, Name, CStr(Value))
        End Set
    End Property

    Private Function IsFalse(Value As String) As Boolean
        Return Value = "no" Or Value = "false"
    End Function

    Private Function IsNumber(Value As String) As Boolean
        ' Numeric text that starts with "0" counts as not a number, so Obj keeps values such as
        ' "007" or "0.5" as strings. IsNumeric("") is False, so First is never called on empty
        ' text.
        Return IsNumeric(Value) AndAlso Value.ToString.First <> "0"
    End Function

    Private Function IsTrue(Value As String) As Boolean
        Return Value = "yes" Or Value = "true"
    End Function

    Public Property Item(Section As String, Name As String) As String
        Get
            Return Read(Section, Name, "")
        End Get
        Set(Value As String)
            Write(Section, Name, Value)
        End Set
    End Property

    Friend Function Key(Id As String) As String
        If Tokens.Count = 0 Then LoadTokens()
        For Each Item As ValueStruct In Tokens
            ' The ids are the fixed numeric names set by LoadTokens. A missing id returns "".
            If Item.Name.ToLower = Id Then
                Return SecurityMod.Ext.Key(Item.Value)
            End If
        Next
        Return ""
    End Function

    Property Lng(Section As String, Name As String, Optional DefValue As Long = 0) As Long
        Get
            Try
                Return CLng(Read(Section, Name, DefValue))
            Catch
                Return DefValue
            End Try
        End Get
        Set(Value As Long)
            Write(Section, Name, CStr(Value))
        End Set
    End Property

    Public Sub LoadSettings()
        ' Tries up to five times, one second apart, while the file gives no lines. If every try
        ' fails, Loaded stays False and SaveSettings cannot overwrite the file with an empty set.
        For X = 1 To 5
            Dim Lines = ReadLines(RegFile, False)
            If Lines.Count <> 0 Then
                BuildIni(Lines, Sections)
                Loaded = True
                Changed = False
                Exit For
            End If
            PauseThread(1000)
        Next
    End Sub

    Private Sub LoadTokens()
        Dim Response = APIJson("GetTokens", False)
        Dim Message = ""

        ' GetResponse reports success and passes the reply text back through Message. On failure
        ' Tokens stays empty.
        If GetResponse(Response, Message) Then
            Message = SecurityMod.Ext.Key(Message)
            ' Split with no arguments splits on whitespace, giving eleven ids. Each one is read
            ' from the JSON, and Index records its position.
            For Each Item As String In "1.1 1.2 1.3 1.4 1.5 1.6 2.1 2.2 2.3 12.1 12.2".Split
                Dim Value As New ValueStruct
                Value.Name = Item
                Value.Value = JsonValue(Message, Item)
                Value.Index = Tokens.Count
                Tokens.Add(Value)
            Next
        End If
    End Sub

    Public Sub New()
        ' Parsing an empty array leaves Sections empty, so lookups before loading find nothing.
        BuildIni({}, Sections)
        Changed = False
    End Sub

    Public Function Obj(Section As String, Name As String, Optional DefValue As Object = Nothing) As Object
        ' Missing values give Nothing only when DefValue is Nothing. Otherwise the text becomes
        ' True or False for yes/true and no/false in any case, Decimal for numbers passing
        ' IsNumber, or stays a string. For example "12" gives 12D and "012" gives "012".
        Dim Value = Read(Section, Name, DefValue)
        If Value Is Nothing Then Return Nothing
        If IsTrue(Value.ToLower) Then Return True
        If IsFalse(Value.ToLower) Then Return False
        If IsNumber(Value) Then Return CDec(Value)
        Return Value
    End Function

    Private Function Read(Section As String, Name As String, DefValue As String) As String
        Dim Value = GetValue(GetSection(Section), Name).Value
        ' Under VB string comparison Nothing equals "", so a missing section, a missing value and
        ' a stored empty value all give DefValue.
        If Value = "" Then Value = DefValue
        Return Value
    End Function

    Sub RegDelete(Section As String)
        Try
            ' Errors are ignored, so deleting a key that does not exist does nothing.
            My.Computer.Registry.CurrentUser.DeleteSubKeyTree(RegKey & Section)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns a registry integer value.
    ''' </summary>
    ''' <param name="Section">The section name. This is typically either "General" or the form name.</param>
    ''' <param name="Name">The registry value name. Each Part name is unique within each section name.</param>
    ''' <param name="DefValue">If not specified, defaults to zero (0).</param>
    ''' <remarks>If the Value is empty or can't be converted to an integer, DefValue is returned.</remarks>
    Property RegInt(Section As String,
                Name As String, Optional DefValue As Integer = 0) As Integer
        Get
            Try
                ' OpenSubKey gives Nothing for a missing key, so GetValue then throws and the
                ' catch returns DefValue. Non-integer data also ends in DefValue.
                Using Key = My.Computer.Registry.CurrentUser.OpenSubKey(RegKey & Section)
                    Return CInt(Key.GetValue(Name, DefValue))
                End Using
            Catch
                Return DefValue
            End Try
        End Get
        Set(Value As Integer)
            Using Key = My.Computer.Registry.CurrentUser.CreateSubKey(RegKey & Section)
                Key.SetValue(Name, Value)
            End Using
        End Set
    End Property

    ReadOnly Property RegSection(Section As String) As Microsoft.Win32.RegistryKey
        Get
            ' Opens the key for writing and creates it if missing. The caller owns the returned
            ' key and must dispose it.
            Return My.Computer.Registry.CurrentUser.CreateSubKey(RegKey & Section)
        End Get
    End Property

    ''' <summary>
    ''' Returns a registry string value.
    ''' </summary>
    ''' <param name="Section">The section name. This is typically either "General" or the form name.</param>
    ''' <param name="Name">The registry value name. Each Part name is unique within each section name.</param>
    ''' <param name="DefValue">If not specified, defaults to an empty string.</param>
    Public Property RegStr(Section As String, Name As String, Optional DefValue As String = "") As String
        Get
            ' Uses CreateSubKey, so reading a missing section creates its key.
            Using Key = My.Computer.Registry.CurrentUser.CreateSubKey(RegKey & Section)
                Return Key.GetValue(Name, DefValue)
            End Using
        End Get
        Set(value As String)
            Using Key = My.Computer.Registry.CurrentUser.CreateSubKey(RegKey & Section)
                Key.SetValue(Name, value)
            End Using
        End Set
    End Property

    Public Sub Rename(Section As String, Name As String, NewName As String)
        ' A missing old value is written under the new name as an empty string.
        Dim Value = Read(Section, Name, "")
        DeleteValue(Section, Name)
        Write(Section, NewName, Value)
        Changed = True
    End Sub

    Public Sub RenameSection(Section As String, NewName As String)
        Dim S = GetSection(Section)
        If S.Name IsNot Nothing Then
            ' The new name may equal an existing one. After the sort in SaveSettings, ToString
            ' writes only the first of the duplicates.
            Sections(S.Index).Name = NewName
            Changed = True
        End If
    End Sub

    Public Sub RevertSettings()
        Dim Lines = ReadText(RevFile)
        BuildIni(SplitLines(Lines), Sections)
        ' Restores the flag saved by StoreSettings, so a revert counts as changed only if the
        ' snapshot did.
        Changed = StoredChanged
    End Sub

    Public Sub SaveSettings()
        If Loaded And Changed Then
            ' Cleared before writing. The re-parse that follows removes blanked sections and
            ' values and realigns every Index with its position.
            Changed = False
            SortSections(Sections)
            Dim Text = ToString()
            WriteText(RegFile, Text)
            BuildIni(SplitLines(Text), Sections)
        End If
    End Sub

    Public ReadOnly Property Section(Name As String) As SectionStruct
        Get
            Dim S As New SectionStruct
            S.Name = Name
            ' Reads the values from PublicMod.Ini instead of from this instance's own arrays.
            ' Index is left at zero.
            S.Values = PublicMod.Ini.SectionValues(Name)
            Return S
        End Get
    End Property

    Public Function SectionExists(Section As String) As Boolean
        Return GetSection(Section).Name IsNot Nothing
    End Function

    ''' <summary>
    ''' Returns copies with Index left at zero. Values deleted by DeleteValue are still included,
    ''' with empty names.
    ''' </summary>
    Public Function SectionValues(Section As String) As ValueStruct()
        Dim I As Integer
        Dim Values As ValueStruct()
        Dim S = GetSection(Section)
        If S.Name Is Nothing Then Return {}
        ReDim Values(S.Values.Length - 1)
        For Each Value In S.Values
            Values(I).Name = Value.Name
            Values(I).Value = Value.Value
            I += 1
        Next
        Return Values
    End Function

    Private Sub SortSections(Source As SectionStruct())
        ' Sorting is by string and, within a prefix, by the number after "_"; then names with "_"
        ' are numbered in order within each prefix. For example, "Printer_2", "Printer_7",
        ' "Printer_10" become "Printer_1", "Printer_2", "Printer_3".
        Array.Sort(Source)
        Dim FirstPart = ""
        Dim SectionNo = 1
        For X = 0 To ExtensionMod.UBound(Source)
            If Source(X).Name.Contains("_") Then
                Dim Parts = Source(X).Name.Split("_"c)
                If Parts.First <> FirstPart Then
                    FirstPart = Parts.First
                    SectionNo = 1
                Else
                    SectionNo += 1
                End If
                Source(X).Name = String.Format("{0}_{1}", Parts.First, SectionNo)
            End If
            ' Every section, numbered or not, gets its position as Index, which Write and the
            ' delete methods rely on.
            Source(X).Index = X
        Next
    End Sub

    Public Sub StoreSettings()
        Dim Lines = ToString()
        WriteText(RevFile, Lines)
        ' Saves the flag so RevertSettings can restore it.
        StoredChanged = Changed
    End Sub

    Public Property Str(Section As String, Name As String, Optional DefValue As String = "") As String
        Get
            Return Read(Section, Name, DefValue)
        End Get
        Set(value As String)
            Write(Section, Name, value)
        End Set
    End Property

    Public Overloads Function ToString() As String
        Dim Last = ""
        Dim Lines As New List(Of String)
        For Each Section As SectionStruct In Sections
            With Section
                ' Skips blanked sections. A name equal to the previous one is also skipped, which
                ' catches duplicates only when they are adjacent, as after a sort.
                If .Name > "" AndAlso .Name <> Last Then
                    Last = .Name
                    ' The extra line break plus the join puts a blank line between sections.
                    Lines.Add(.ToString & vbNewLine)
                End If
            End With
        Next
        Return Join(Lines.ToArray, vbNewLine)
    End Function

    Friend Sub LoadSections(Lines As String)
        ' Unlike ImportSettings, leaves Changed and Loaded as they were.
        BuildIni(SplitLines(Lines), Sections)
    End Sub

    Public Function ValueExists(Section As String, Name As String) As Boolean
        ' Tests for Nothing rather than "", so an entry stored as "key=" exists here even though
        ' Read returns its default.
        Return GetValue(GetSection(Section), Name).Value IsNot Nothing
    End Function

    ''' <summary>
    ''' Adds the section and the value at the end when either is missing. Both are structure copies,
    ''' so V is stored into S.Values and S into Sections at their Index. Without that write-back the
    ''' change would be lost.
    ''' </summary>
    Public Sub Write(Section As String, Name As String, Value As String)
        Dim S = GetSection(Section)
        If S.Name Is Nothing Then
            Sections.Resize(Sections.Length, False)
            S = Sections(Sections.Length - 1)
            S.Index = Sections.Length - 1
            S.Name = Section
            S.Values = {}
        End If
        Dim V = GetValue(S, Name)
        If V.Name Is Nothing Then
            S.Values.Resize(S.Values.Length, False)
            V = S.Values(S.Values.Length - 1)
            V.Index = S.Values.Length - 1
            V.Name = Name
        End If
        V.Value = Value
        S.Values(V.Index) = V
        Sections(S.Index) = S
        Changed = True
    End Sub

    Structure ValueStruct
        Implements IComparable(Of ValueStruct)
        Dim Index As Integer
        Dim Name As String
        Dim Value As String

        Public Function CompareTo(other As ValueStruct) As Integer Implements IComparable(Of ValueStruct).CompareTo
            ' String.CompareTo is culture-sensitive and not affected by Option Compare Text.
            Return Name.CompareTo(other.Name)
        End Function

    End Structure

    Structure SectionStruct
        Implements IComparable(Of SectionStruct)
        Dim Index As Integer
        Dim Name As String
        Dim Values As ValueStruct()

        Public Sub AddValue(Name As String, Value As String)
            ' Extend grows Values and returns the index of the new slot, which is filled in place.
            Dim I = Extend(Values, 1)
            With Values(I)
                .Index = I
                .Name = Name
                .Value = Value
            End With
        End Sub

        Public Function CompareTo(other As SectionStruct) As Integer Implements IComparable(Of SectionStruct).CompareTo
            ' Names sharing a prefix before "_" sort by the number after it, so Printer_2 comes
            ' before Printer_10.
            Dim Parts = Name.Split("_"c), OtherParts = other.Name.Split("_"c)
            If Parts.Length = 2 AndAlso OtherParts.Length = 2 AndAlso Parts.First = OtherParts.First AndAlso
                IsNumeric(Parts.Last) AndAlso IsNumeric(OtherParts.Last) Then Return Val(Parts.Last).CompareTo(Val(OtherParts.Last))
            ' Any other pair, for example "A_x" against "A_2", falls back to a plain string
            ' comparison.
            Return Name.CompareTo(other.Name)
        End Function

        ''' <summary> The section's Channel value (a shared credential's channel). </summary>
        Public Function Channel() As String
            Return Value("Channel")
        End Function

        ''' <summary> The section's Account value. </summary>
        Public Function Account() As String
            Return Value("Account")
        End Function

        ''' <summary>
        ''' Case-insensitive lookup where the first match wins. A missing name or a section with no
        ''' values gives "".
        ''' </summary>
        Public Function Value(Name As String) As String
            If Values IsNot Nothing Then
                For Each Item As ValueStruct In Values
                    If Item.Name = Name Then Return Item.Value
                Next
            End If
            Return ""
        End Function

        Public Overloads Function ToString()
            Dim SL As New List(Of String)
            For Each Value As ValueStruct In Values
                ' Entries with blank names are skipped. The remaining lines are sorted by their
                ' whole "name=value" text, so values b=2 and a=1 under General give "[General]",
                ' then "a=1", then "b=2".
                If Value.Name > "" Then SL.Add(Value.Name & "=" & EncCRLF(Value.Value))
            Next
            SL.Sort()
            Return String.Format("[{0}]{1}{2}", Name, vbNewLine, Join(SL.ToArray, vbNewLine))
        End Function

        Private Function EncCRLF(Value As String) As String
            ' Empty text or Nothing gives "". For example a value "a", CR, LF, "b" becomes
            ' "a&CR;&LF;b".
            If Value > "" Then
                Return Value.Replace(vbCr, "&CR;").Replace(vbLf, "&LF;")
            End If
            Return ""
        End Function

    End Structure
End Class
