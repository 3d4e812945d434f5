' Normalises free-text postal addresses, person names and phone numbers into a consistent layout.
' The constructor loads casing word lists and a UK post-town table into instance state, and
' country lookups read pipe-delimited rows from the embedded ISO3166, Exceptions and PreExceptions
' resources. An address passes through PreExcept, PreFormat and FormatLines into an array whose
' first line is treated as the name and whose last line is treated as the country. The country
' picks a per-country Tidy routine that sets casing and postcode placement, and UnRepeat then
' drops consecutive duplicate lines. Formal output also goes through ExpandAddress, which splits
' off the postcode and pads the result to seven lines for CarrierLines.
Option Strict Off
Option Explicit On

Public Class FormatAdd

    ''' <summary>
    ''' Word lists are pipe-delimited with a leading and trailing pipe, so a whole word can be
    ''' matched by searching for "|word|" and a word never matches only part of a longer entry.
    ''' Replace holds alternating find and replace items that PreFormat consumes in pairs.
    ''' </summary>
    Private Structure OptionsStruct
        Public Country As String
        Public Language As String
        Public LowerCase As String
        Public UpperCase As String
        Public Acronym As String
        Public NotAcronym As String
        Public Exception As String
        Public AllCaps As Boolean
        Public Replace() As String
        Public Force As Boolean
    End Structure

    ''' <summary>
    ''' One row of the UK_Towns resource, filled by LoadPostTowns from a "Name=Code" line.
    ''' </summary>
    Private Structure PostTownStruct
        Public Name As String
        Public Code As String
    End Structure

    ''' <summary>
    ''' The integer values of these members are used directly as column indexes into a pipe-split
    ''' ISO3166 row, so the member order must match the column order of that resource.
    ''' </summary>
    Enum CountryEnum
        Numeric
        Alpha3
        Alpha2
        English
        French
        German
        Italian
        Spanish
        ''' <summary>Names 006's callers use for the columns above.</summary>
        Name = English
        FullName = English
        NameOnly = English
        Standard = English
        EN = English
        ISO3 = Alpha3
    End Enum

    ''' <summary>
    ''' Same column-index rule as CountryEnum, covering only the first three columns.
    ''' </summary>
    Enum IsoTypeEnum
        Numeric
        Alpha3
        Alpha2
        ''' <summary>Names 006's callers use for the two-letter code.</summary>
        ISO2 = Alpha2
        ISOSymbol = Alpha2
    End Enum

    ''' <summary>
    ''' Characters kept when FormatPhone strips a number down to its digits and a leading plus sign.
    ''' </summary>
    Const NUM As String = "0123456789+"
    ''' <summary>
    ''' PostTown uses IndexOfAny with these characters to find where the letter prefix of a postcode
    ''' ends.
    ''' </summary>
    Const NUMS As String = "0123456789 "
    ''' <summary>
    ''' Letters counted by Acronym when deciding whether an unknown word is pronounceable.
    ''' </summary>
    Const VOWELS As String = "AEIOUYW"
    ''' <summary>
    ''' AccChr and RegChr are aligned by position: UnAccent replaces the character at index i of
    ''' AccChr with the character at index i of RegChr, so any edit must keep both strings the same
    ''' length and in step.
    ''' </summary>
    Const AccChr As String = "ŠŸÀÁÂÃÄÅÇČĎÈÉÊËÌÍÎÏÐÑŃŇÒÓÔÕÖØÙÚÛÜÝŽŻšÿàáâãäåªðçčďèéêëìíîïıñńňòóôõöøº°oùúûüýžż-"
    Const RegChr As String = "SYAAAAAACCDEEEEIIIIDNNNOOOOOOUUUUYZZsyaaaaaaadccdeeeeiiiiinnnooooooooouuuuyzz "

    ''' <summary>
    ''' AuTerr and AuAbbr are aligned by index; ReplaceM replaces the first full name it finds with
    ''' the abbreviation at the same position.
    ''' </summary>
    Const AuTerr As String = "Australian Capital Territory|New South Wales|Northern Territory|Queensland|South Australia|Tasmania|Victoria|Western Australia"
    Const AuAbbr As String = "ACT|NSW|NT|QLD|SA|TAS|VIC|WA"
    ''' <summary>
    ''' Each pipe entry holds comma-separated spellings (English, French and, for one entry, the
    ''' code itself) that ReplaceCA maps to the CaAbbr entry at the same index. TidyCA also runs a
    ''' plain substring test against this whole string.
    ''' </summary>
    Const CaTerr As String = "ALBERTA,ALBERTA|BRITISH COLUMBIA,COLOMBIE-BRITANNIQUE|MANITOBA,MANITOBA|NEW BRUNSWICK,NOUVEAU-BRUNSWICK|NEWFOUNDLAND AND LABRADOR,TERRE-NEUVE-ET-LABRADOR|NORTHWEST TERRITORIES,TERRITOIRES DU NORD-OUEST|NOVA SCOTIA,NOUVELLE-ÉCOSSE|NUNAVUT,NUNAVUT|ONTARIO,ONTARIO|PRINCE EDWARD ISLAND,ÎLE-DU-PRINCE-ÉDOUARD,PE|QUÉBEC,QUÉBEC|SASKATCHEWAN,SASKATCHEWAN|YUKON,YUKON"
    Const CaAbbr As String = "AB|BC|MB|NB|NL|NT|NS|NU|ON|PE|QC|SK|YT"

    ''' <summary>
    ''' Whitespace set passed to Trim so that stray CR, LF and tab characters are removed along with
    ''' spaces.
    ''' </summary>
    Private ReadOnly tCh() As Char = {" "c, vbCr, CChar(vbLf), vbTab}
    ''' <summary>
    ''' Filled by LoadOptions during construction; SenderCountry and ForceCountry change Country and
    ''' Force afterwards.
    ''' </summary>
    Private OP As OptionsStruct
    Private PostTowns() As PostTownStruct
    ''' <summary>
    ''' When True, FormatPhone returns the bare digits with no grouping spaces.
    ''' </summary>
    Public CollapsePhone As Boolean

    ''' <summary>
    ''' Each resource is split into rows once, when the instance is created. Lookups wrap the key in
    ''' pipes and search the whole row, so a match can come from any column.
    ''' </summary>
    Private ISO3166() As String = Split(My.Resources.ISO3166, vbCrLf)
    Private Exceptions() As String = Split(My.Resources.Exceptions, vbCrLf)
    Private PreExceptions() As String = Split(My.Resources.PreExceptions, vbCrLf)

    ''' <summary>
    ''' Explicit lists win first, Acronym before NotAcronym. Otherwise Count goes up by one for each
    ''' VOWELS letter, because CInt(True) is -1. Word.Length includes the two added pipes: "|BBC|"
    ''' gives Count 0 and returns True, while "|ROAD|" gives Count 2 against a length minus one of 5
    ''' and returns False.
    ''' </summary>
    Private Function Acronym(ByVal Word As String) As Boolean
        On Error Resume Next
        Dim Count As Integer

        Word = String.Format("|{0}|", Word.ToUpper)

        If OP.Acronym.Contains(Word) Then
            Return True
        ElseIf OP.NotAcronym.Contains(Word) Then
            Return False
        Else
            For letter = 0 To Word.Length - 1
                Count -= CInt(VOWELS.Contains(Word(letter)))
            Next letter

            Return (Count = 0 Or Count = Word.Length - 1)
        End If
    End Function

    Private Function AddressFormat(Addr As String, Formal As Boolean) As String
        On Error Resume Next
        Dim tResult As String
        Dim lin() As String
        Dim LastRow As Integer
        Dim Country As String
        Dim Name As String

        ' "No address - Smith" keeps its first 11 characters and the text after the hyphen and the
        ' space that follows it. Len is 18 and the hyphen is at 12, so Right takes 5 characters:
        ' "No address " plus CRLF plus "Smith".
        If Addr Like "No address *" Then
            Return String.Concat(Left(Addr, 11), vbCrLf, Right(Addr, Len(Addr) - InStr(Addr, "-") - 1))
        End If

        lin = FormatLines(PreFormat(PreExcept(Addr)))
        LastRow = lin.Length - 1
        Country = FormatCountry(lin(LastRow))
        Name = FixName(lin(0))
        ReDim Preserve lin(LastRow - 1)

        ' TidyUS, TidyCA and TidyAPO start at index 0 and so also output the name line. UnRepeat
        ' can then drop it when it equals the Name line without regard to case. The other routines
        ' start at index 1.
        Select Case ISOCountry(Country, IsoTypeEnum.Alpha2)
            Case "AU"
                tResult = TidyAU(lin, False)
            Case "AT"
                tResult = TidyEU(lin)
                Country = "Austria"
            Case "BE"
                tResult = TidyEU(lin)
                Country = "Belgium"
            Case "CA"
                tResult = TidyCA(lin, False)
            Case "DE"
                tResult = TidyEU(lin)
                Country = "Germany"
            Case "FR"
                tResult = TidyEU(lin)
                Country = "France"
            Case "IE"
                tResult = TidyIE(lin)
                Country = "Ireland"
            Case "IT"
                tResult = TidyIT(lin)
                Country = "Italy"
            Case "NL"
                tResult = TidyNL(lin)
                Country = "Netherlands"
            Case "NO"
                tResult = TidyNO(lin)
            Case "GB"
                tResult = TidyUK(lin)
                Country = "UNITED KINGDOM"
            Case "US", "UM"
                tResult = TidyUS(lin, False)
            Case "US-PO"
                tResult = TidyAPO(lin)
                Country = "UNITED STATES"
            Case Else
                tResult = TidyAny(lin)
        End Select

        ' The name is placed first and the country last, so the later Formal split, GetName and
        ' GetPostcode can rely on that order.
        tResult = UnRepeat(Name & vbCrLf & tResult & vbCrLf & UCase(Country))

        If Formal Then
            Return ExpandAddress(tResult)
        End If

        Return tResult
    End Function

    ''' <summary>
    ''' Relies on ExpandAddress returning seven lines, with the postcode at index 5 and the country
    ''' at index 6. A postcode line longer than 8 characters that mixes a number and a town is split
    ''' so that the number stays at index 5 and the town moves to index 4.
    ''' </summary>
    Public Function CarrierLines(ByVal Address As String) As String()
        On Error Resume Next
        Dim st As String
        Dim tPosition As Integer
        Dim lin() As String = Split(ExpandAddress(UnAccent(Address)), vbCrLf)

        If lin(5).Length > 8 Then
            st = lin(5)

            ' "12345 Springfield" splits at the first space: index 4 gets "Springfield" and index
            ' 5 gets "12345".
            If st Like "#*# [A-Za-z]*" Then
                tPosition = st.IndexOf(" ")

                lin(4) = st.Substring(tPosition + 1)
                lin(5) = st.Substring(0, tPosition)
            ElseIf st Like "[A-Za-z]* #*#" Then
                st = lin(5)
                tPosition = st.LastIndexOf(" ") + 1

                lin(5) = st.Substring(tPosition)
                lin(4) = st.Substring(0, tPosition)
            End If
        End If

        ' Empty slots 3 and 4 are filled from each other, or from slot 2 when both are empty, so
        ' that a carrier layout always has text in those two fields.
        If (lin(3) = "") Then
            If (lin(4) = "") Then
                lin(3) = lin(2)
            Else
                lin(3) = lin(4)
            End If
        End If

        If (lin(4) = "") Then
            If (lin(3) = "") Then
                lin(4) = lin(2)
            Else
                lin(4) = lin(3)
            End If
        End If

        Return lin
    End Function

    Public Function CollapseAddress(Address As String)
        On Error Resume Next
        Dim i As Integer
        Dim lin() As String = Split(Address, vbCrLf)
        Dim LastRow As Integer = UBound(lin)
        Dim tResult As String = ""

        ' The last line is dropped only when it equals OP.Country in upper case. Empty
        ' lines are then removed.
        If lin(LastRow) = OP.Country.ToUpper Then
            lin(LastRow) = ""
        End If

        For i = 0 To LastRow
            If lin(i) > "" Then
                tResult = tResult & lin(i) & vbCrLf
            End If
        Next

        Return TrimCR(tResult)
    End Function

    ''' <summary>
    ''' Type selects the column of the matching row. The match is case-sensitive on the pipe-wrapped
    ''' code, and the upper-cased input is returned when no row contains it.
    ''' </summary>
    Public Function CountryName(ISOCode As String, Optional [Type] As CountryEnum = CountryEnum.English) As String
        On Error Resume Next
        Dim tCode As String = String.Format("|{0}|", ISOCode)

        For Each lin As String In ISO3166
            If lin.Contains(tCode) Then
                Return lin.Split("|"c)([Type])
            End If
        Next

        Return ISOCode.ToUpper
    End Function

    ''' <summary>
    ''' Only entries at even positions of the pipe-split Find are compared, so Find is read as
    ''' pairs. The result stays False when nothing matches.
    ''' </summary>
    Private Function EqMulti(Text As String, Find As String) As Boolean
        On Error Resume Next
        Dim lin As Long
        Dim Query() As String = Split(Find, "|")
        For lin = 0 To UBound(Query) Step 2
            If Text = Query(lin) Then
                EqMulti = True
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Treats the last line as the country and passes the rest to a country-specific splitter that
    ''' moves the postcode onto its own line. The result is then laid out in seven fixed slots: body
    ''' lines from slot 0, the second-last line in slot 5 and the country in slot 6.
    ''' </summary>
    Public Function ExpandAddress(ByVal Address As String) As String
        On Error Resume Next
        Dim Count As Integer
        Dim lin() As String = Split(Address, vbCrLf)
        Dim Last As String = lin.Last
        ReDim Preserve lin(lin.Length - 2)

        Address = Join(lin, vbCrLf)

        Select Case ISOCountry(Last, IsoTypeEnum.Alpha2)
            Case "AU"
                Address = String.Concat(FormalAU(Address), vbCrLf, Last)
            Case "CA"
                Address = String.Concat(FormalCA(Address), vbCrLf, Last)
            Case "US"
                Address = String.Concat(FormalUS(Address), vbCrLf, Last)
            Case Else
                Address = String.Concat(Address, vbCrLf, Last)
        End Select

        ' Example: name, street, town, postcode and country give Count 4, so slots 0 to 2 take
        ' name, street and town, slot 5 takes the postcode and slot 6 the country. Slots 3 and 4
        ' stay unset, and Join writes them as empty.
        lin = Split(Address, vbCrLf)
        Count = lin.Length - 1
        Dim Output(6) As String
        For c = 0 To Count - 2
            Output(c) = lin(c)
        Next

        Output(5) = lin(Count - 1)
        Output(6) = lin(Count)
        For i = 0 To 6
            Output(i) = Output(i).Trim(tCh)
        Next i

        Return Join(Output, vbCrLf)
    End Function

    ''' <summary>
    ''' Only the text before the first comma is used. A part that is exactly "Mc", "Mac" or "O'" is
    ''' appended with no space so it joins the next word. Other parts are proper-cased, and the
    ''' letter after a Mc, Mac or O' prefix is raised: "MCDONALD" becomes "McDonald". The length
    ''' checks keep short names such as "Mack" unchanged.
    ''' </summary>
    Private Function FixName(ByVal Text As String) As String
        Dim Out As String = ""
        For Each Part In Text.Split(","c)(0).Split

            Select Case Part
                Case "Mc"
                    Out &= Part

                Case "Mac"
                    Out &= Part

                Case "O'"
                    Out &= Part

                Case Else
                    Part = StrConv(Part, VbStrConv.ProperCase)
                    If Left(Part, 2) = "Mc" And Part.Length > 4 Then
                        Mid(Part, 3, 1) = UCase(Mid(Part, 3, 1))
                    ElseIf Left(Part, 3) = "Mac" And Len(Part) > 5 Then
                        Mid(Part, 4, 1) = UCase(Mid(Part, 4, 1))
                    ElseIf Left(Part, 2) = "O'" Then
                        Mid(Part, 3, 1) = UCase(Mid(Part, 3, 1))
                    End If

                    Out &= Part & " "

            End Select

        Next

        Return Out.Trim

    End Function

    ''' <summary>
    ''' When True, RemoveCountry drops the last line whatever it contains.
    ''' </summary>
    Public Property ForceCountry() As Boolean
        Get
            ForceCountry = OP.Force
        End Get
        Set(ByVal value As Boolean)
            OP.Force = value
        End Set
    End Property

    ''' <summary>
    ''' Turns the last space into a line break, moving the final token to its own line: "Sydney NSW
    ''' 2000" becomes "Sydney NSW", then "2000". Replace with start 1 converts every tab, including
    ''' any already in the text.
    ''' </summary>
    Private Function FormalAU(Tidy As String) As String
        Dim pnt As Integer

        pnt = InStrRev(Tidy, " ")
        Mid(Tidy, pnt, 1) = vbTab
        FormalAU = Replace(Tidy, vbTab, vbCrLf, 1)
    End Function

    ''' <summary>
    ''' Breaks at the second-last space because Canadian codes contain a space: "Toronto ON M5V 3L9"
    ''' becomes "Toronto ON", then "M5V 3L9".
    ''' </summary>
    Private Function FormalCA(Tidy As String) As String
        Dim pnt As Integer

        pnt = InStrRev(Tidy, " ")
        pnt = InStrRev(Tidy, " ", pnt - 1)
        Mid(Tidy, pnt, 1) = vbTab
        FormalCA = Replace(Tidy, vbTab, vbCrLf, 1)
    End Function

    ''' <summary>
    ''' Inserts the break before a ZIP+4 ("Austin TX 78701 1234" splits ten characters from the end)
    ''' or a five-digit ZIP. The space left before the break is trimmed later by ExpandAddress.
    ''' </summary>
    Private Function FormalUS(Tidy As String) As String
        If Tidy Like "*##### ####" Then
            Return Tidy.Insert(Tidy.Length - 10, vbCrLf)
        ElseIf Tidy Like "*#####" Then
            Return Tidy.Insert(Tidy.Length - 5, vbCrLf)
        Else
            Return Tidy
        End If
    End Function

    Public Function FormatAddress(Addr As String) As String
        Return AddressFormat(Addr, False)
    End Function

    ''' <summary>
    ''' Each Where value is the length of the next digit group. Pos moves past that group and the
    ''' space just inserted. For "02071234567" with 3 and 4, spaces go in at 3 and then 8, giving
    ''' "020 7123 4567". Trim removes a space added at the very end.
    ''' </summary>
    Private Function FormatBlock(ByVal Number As String, ParamArray Where() As Integer) As String
        Dim Pos As Integer

        For Each Po In Where
            Pos += Po
            Number = Number.Insert(Pos, " ")
            Pos += 1
        Next

        Return Number.Trim
    End Function

    ''' <summary>
    ''' Normalises the country line before lookup: dots removed, upper case, "SAINT " shortened to
    ''' "ST ", accents stripped and double spaces collapsed, so "Saint Lucia." is looked up as "ST
    ''' LUCIA". An Exceptions row maps alternative spellings to its first column, and the ISO3166
    ''' row then supplies the English name. Unmatched text is returned in its normalised form.
    ''' </summary>
    Private Function FormatCountry(ByVal Origin As String) As String
        On Error Resume Next
        Dim tCode As String

        Origin = Origin.Replace(".", "").ToUpper
        Origin = UnAccent(Origin.Replace("SAINT ", "ST "))
        Origin = Origin.Replace("  ", " ").Replace("  ", " ")
        tCode = String.Format("|{0}|", Origin)

        For Each lin In Exceptions
            If lin.Contains(tCode) Then
                Origin = lin.Split("|"c)(0)
                Exit For
            End If
        Next

        tCode = String.Format("|{0}|", Origin)

        For Each lin In ISO3166
            If lin.Contains(tCode) Then
                Return lin.Split("|"c)(CountryEnum.English)
            End If
        Next

        Return Origin
    End Function

    Public Function FormatFormal(Addr As String) As String
        Return AddressFormat(Addr, True)
    End Function

    ''' <summary>
    ''' Each line is split on ", " and parts that NumberPart accepts are joined with a neighbour
    ''' instead of becoming their own line. "12, High Street" gives "12 High Street", and "Paris,
    ''' 75001" gives "Paris 75001". A line with no comma that is only a house number at index 1 is
    ''' joined to the next line.
    ''' </summary>
    Private Function FormatLines(Text As String) As String()
        On Error Resume Next
        Dim lin, Ram, Top As Long
        Dim Out(), Address() As String
        Dim tResult As String = ""

        ' Non-breaking spaces (character 160) are turned into plain spaces so that the ", " split
        ' and the Trim calls see them.
        Address = Split(Replace(Text, Chr(160), " "), vbCrLf)
        For lin = 0 To UBound(Address)
            Address(lin) = Address(lin).Trim(tCh)
            Out = Split(Address(lin), ", ")
            Top = UBound(Out)
            If Top <> 0 Then
                For Ram = 0 To Top
                    If Out(Ram) > "" Then
                        Out(Ram) = Trim(Out(Ram))
                        If NumberPart(Out(Ram)) Then
                            Select Case Ram
                                Case 0
                                    tResult &= Out(Ram) & " "
                                Case UBound(Out)
                                    tResult = tResult.TrimEnd(tCh) & " " & Out(Ram) & vbCrLf
                                Case Else
                                    tResult &= Out(Ram) & vbCrLf
                            End Select
                        Else
                            tResult &= Out(Ram) & vbCrLf
                        End If
                    End If
                Next
            Else
                If (lin = 1) AndAlso HouseNumber(Address(lin)) Then
                    tResult &= Address(lin).ToUpper & " "
                Else
                    tResult &= Address(lin) & vbCrLf
                End If
            End If

        Next
        Return Split(TrimCR(tResult), vbCrLf)
    End Function

    Public Function FormatName(ByVal Text As String) As String
        Return FixName(PreFormat(Text))
    End Function

    ''' <summary>
    ''' Changes Number in place. Text before a "+" that is not the first character is dropped,
    ''' letter o becomes zero, and only digits and "+" are kept. Trace: "+44 (0)20 7123 4567"
    ''' becomes "+4402071234567", loses "+44" for a UK sender, and is grouped by the "0#0*" rule
    ''' into "020 7123 4567".
    ''' </summary>
    Public Sub FormatPhone(ByRef Number As String)
        On Error Resume Next
        Dim tNumber As String = ""
        Dim Pos As Integer = Number.IndexOf("+")

        If Pos > 0 Then
            Number = Number.Substring(Pos)
        End If

        Number = Number.ToLower.Replace("o", "0")

        For Each ch In Number
            If NUM.Contains(ch) Then
                tNumber &= ch
            End If
        Next

        If tNumber > "" Then

            ' Matches only the upper-case form that SenderCountry stores. "44" is tested before
            ' "+44" because a number that starts with the plus sign cannot match the first test.
            Select Case OP.Country
                Case "UNITED KINGDOM"
                    If tNumber.StartsWith("44") Then
                        tNumber = tNumber.Substring(2)
                    ElseIf tNumber.StartsWith("+44") Then
                        tNumber = tNumber.Substring(3)
                    End If
            End Select

            ' A leading plus becomes the international prefix "00", and any other number without a
            ' leading zero gets one.
            If tNumber.StartsWith("+") Then
                tNumber = tNumber.Replace("+", "00")
            ElseIf Not tNumber.StartsWith("0") Then
                tNumber = String.Format("0{0}", tNumber)
            End If

            If CollapsePhone Then
                Number = tNumber.Replace("+", "00")
            ElseIf tNumber Like "011#*" Then
                Number = FormatBlock(tNumber, 4, 3)
            ElseIf tNumber Like "01#1*" Then
                Number = FormatBlock(tNumber, 4, 3)
            ElseIf tNumber Like "01*" Then
                Number = FormatBlock(tNumber, 5)
            ElseIf tNumber Like "0#0*" Then
                Number = FormatBlock(tNumber, 3, 3)
            ElseIf tNumber Like "07#*" Then
                Number = FormatBlock(tNumber, 5)
            ElseIf tNumber Like "084#*" Then
                Number = FormatBlock(tNumber, 4, 3)
            ElseIf tNumber Like "087#*" Then
                Number = FormatBlock(tNumber, 4, 3)
            ElseIf tNumber Like "00*" Then
                Number = FormatBlock(tNumber, 3, 4)
            Else
                Number = FormatBlock(tNumber, 3, 3)
            End If
        Else
            Number = ""
        End If

    End Sub

    ''' <summary>
    ''' Applies the address line splitting and word casing to arbitrary text, without the name,
    ''' country or postcode handling.
    ''' </summary>
    Public Function FormatText(ByVal Text As String) As String
        On Error Resume Next
        Dim tFormat() As String = FormatLines(Text)

        For i = 0 To UBound(tFormat)
            tFormat(i) = SetLineCase(tFormat(i))
        Next

        Return Join(tFormat, vbCrLf)
    End Function

    Public Function GetName(ByVal Address As String) As String
        On Error Resume Next
        Dim tAddress() As String = Split(Address, vbCrLf)

        Return tAddress(0)
    End Function

    ''' <summary>
    ''' The postcode is taken as the second-last line because the formatted layout puts the country
    ''' last.
    ''' </summary>
    Public Function GetPostcode(ByVal Address As String) As String
        On Error Resume Next
        Dim tAddress() As String = Split(Address, vbCrLf)

        GetPostcode = tAddress(tAddress.Length - 2)
    End Function

    ''' <summary>
    ''' True for a single token that starts with a digit, such as "12" or "12A". Any text containing
    ''' a space returns False, and text that does not start with a digit also gets the default
    ''' False.
    ''' </summary>
    Private Function HouseNumber(Text As String) As Boolean
        If Text.Contains(" ") Then
            Return False
        ElseIf (Text Like "#") OrElse (Text Like "#*#") OrElse (Text Like "#*?") Then
            Return True
        End If
    End Function

    ''' <summary>
    ''' The input is upper-cased before it is wrapped in pipes, so a name or any code found in a row
    ''' selects that row. When nothing matches, "**" is returned, which falls to the Case Else
    ''' branch in callers.
    ''' </summary>
    Public Function ISOCountry(ByVal Country As String, Optional ByVal ISOType As IsoTypeEnum = IsoTypeEnum.Alpha2) As String
        On Error Resume Next
        Dim tCode As String = String.Format("|{0}|", Country.ToUpper)

        For Each lin In ISO3166
            If lin.Contains(tCode) Then
                Return lin.Split("|"c)(ISOType)
            End If
        Next

        Return "**"
    End Function

    ''' <summary>
    ''' Keeps lines that compare greater than a single space, trims them, and drops the final CRLF
    ''' by cutting the last two characters.
    ''' </summary>
    Private Function JoinString(ByVal lin() As String) As String
        Dim LastRow As Long
        Dim Temp As String = ""

        For LastRow = 0 To UBound(lin)
            If lin(LastRow) > " " Then
                Temp &= Trim(lin(LastRow)) & vbCrLf
            End If
        Next LastRow

        Return Left(Temp, Len(Temp) - 2)
    End Function

    ''' <summary>
    ''' Must run before any formatting, because SetCase, Acronym, PreFormat and the country
    ''' comparisons all read these lists.
    ''' </summary>
    Private Sub LoadOptions()
        On Error Resume Next

        OP.Country = "United Kingdom"
        OP.Language = "EN"
        OP.LowerCase = "|a|and|on|of|de|la|le|upon|under|in|super|yr|y|un|"
        OP.UpperCase = "|NSW|USA|UK|QC|MP|MEP|PO|UAE|NRW|ARGOS|UPS|CLICKANDCOLLECT|"
        OP.Exception = "|Macclesfield|"
        ' Splitting on spaces yields the pair "&eacute;" and "e", which PreFormat replaces without
        ' regard to case.
        OP.Replace = "&eacute; e".Split()
        OP.Acronym = "|BFPO|FAO|FFF|GFF|IT|LLC|TFF|RAF|REME|"
        OP.NotAcronym = "|CL|CLS|DR|DRV|GDNS|LN|LTD|MR|MRS|MS|NR|PK|PLC|RD|ST|SQ|JR|SR|"
        OP.AllCaps = False

        Call LoadPostTowns()
    End Sub

    Private Sub LoadPostTowns()
        On Error Resume Next
        Dim lin As Integer = 0
        Dim Query() As String = {}
        Dim Data() As String = Split(My.Resources.UK_Towns, vbCrLf)

        ' The array is sized to the number of resource lines, and lin is advanced once for each
        ' line, including blank ones.
        ReDim PostTowns(Data.Length - 1)

        For Each Part In Data
            ' The limit of 2 splits only at the first "=", so any later "=" stays in the code.
            Query = Split(Part, "=", 2)
            With PostTowns(lin)
                .Name = Query(0)
                .Code = Query(1)
            End With

            lin += 1
        Next Part
    End Sub

    Public Sub New()
        Call LoadOptions()
    End Sub

    ''' <summary>
    ''' Text containing a space gets the default False. Otherwise it returns True for a single digit
    ''' or for text of two or more characters that begins with a digit.
    ''' </summary>
    Private Function NumberPart(Text As String) As Boolean
        On Error Resume Next
        If Not Text Like "* *" Then
            Return Text Like "?*? #*" OrElse Text Like "#*?*" OrElse Text Like "#"
        End If
    End Function

    ''' <summary>
    ''' The lookup key is the letter prefix before the first digit or space: "SW1A 1AA" searches for
    ''' "SW". The search is linear and returns Nothing when no row matches.
    ''' </summary>
    Public Function PostTown(PostCode As String) As String
        On Error Resume Next
        Dim Code As String = PostCode.Substring(0, PostCode.IndexOfAny(NUMS))

        For Each Item As PostTownStruct In PostTowns
            If Item.Code = Code Then
                Return Item.Name
            End If
        Next Item
    End Function

    ''' <summary>
    ''' Each PreExceptions row is "replacement|text to find". Every row is applied in file order,
    ''' without regard to case, so a later row can act on the output of an earlier one.
    ''' </summary>
    Public Function PreExcept(ByVal Text As String)
        Dim Item As String()
        For Each Line In PreExceptions
            Item = Line.Split("|"c)
            Text = Replace(Text, Item(1), Item(0), 1, , vbTextCompare)
        Next
        Return Text
    End Function

    ''' <summary>
    ''' The order matters. Commas are first collapsed to a bare "," and then re-expanded, so "1 High
    ''' St. ,London" becomes "1 High St, London". A comma left at the end of a line is then removed
    ''' before spaces and blank lines are collapsed.
    ''' </summary>
    Private Function PreFormat(ByVal Text As String) As String
        On Error Resume Next

        Text = Replace(Text, "." & vbCrLf, vbCrLf)
        Text = Replace(Text, ". ", " ")
        Text = Replace(Text, ".", " ")
        Text = Replace(Text, """", "")
        Text = Replace(Text, "’", "'")
        Text = Replace(Text, "‘", "'")
        Text = Replace(Text, ", ", ",")
        Text = Replace(Text, " ,", ",")
        Text = Replace(Text, ",,", ",")
        Text = Replace(Text, ",", ", ")
        Text = Replace(Text, ", " & vbCrLf, vbCrLf)
        Text = Replace(Text, "   ", " ")
        Text = Replace(Text, "  ", " ")
        Text = Replace(Text, vbCrLf & vbCrLf, vbCrLf)
        ' Removing the CRLF together with "n/a" or "default" drops that placeholder from the start
        ' of a line and merges the rest of it into the line above.
        Text = Replace(Text, vbCrLf & "n/a", "")
        Text = Replace(Text, vbCrLf & "default", "")

        For i = 0 To UBound(OP.Replace) Step 2
            Text = Replace(Text, OP.Replace(i), OP.Replace(i + 1), 1, , vbTextCompare)
        Next

        Return TrimCR(Text)
    End Function

    ''' <summary>
    ''' Text after the last CRLF is treated as the country. For "A", CRLF, "UK", InStrRev finds the
    ''' CR at 2, so Pnt is 3, Cnt is "UK" and the kept text is "A".
    ''' </summary>
    Public Function RemoveCountry(ByVal Address As String) As String
        On Error Resume Next
        Dim Pnt As Long, Cnt As String
        Dim tResult As String

        Pnt = InStrRev(Address, vbCrLf) + 1
        Cnt = Right(Address, Len(Address) - Pnt)

        If (Cnt = OP.Country.ToUpper) Or OP.Force Then
            tResult = Left(Address, Pnt - 2)
        Else
            tResult = Address
        End If

        Return tResult
    End Function

    ''' <summary>
    ''' The Like patterns match a whole line that spells out a state in one of several ways and
    ''' return only its abbreviation with a trailing space. Other lines fall back to replacing a
    ''' full state name found inside the text.
    ''' </summary>
    Private Function ReplaceAU(ln As String) As String
        If ln Like "A* Ca* T*ry" Then
            Return "ACT "
        ElseIf ln Like "N* S* W*s" Then
            Return "NSW "
        ElseIf ln Like "Q*nd" Then
            Return "QLD "
        ElseIf ln Like "S* A*ia" Then
            Return "SA "
        ElseIf ln Like "Ta*ia" Then
            Return "TAS "
        ElseIf ln Like "Vi*ia" Then
            Return "VIC "
        ElseIf ln Like "W* A*ia" Then
            Return "WA "
        Else
            Return ReplaceM(ln, AuTerr, AuAbbr)
        End If
    End Function

    ''' <summary>
    ''' Entries are tried in CaTerr order, and the first spelling found anywhere in the line is
    ''' replaced, matching case: "TORONTO ONTARIO M5V 3L9" becomes "TORONTO ON M5V 3L9".
    ''' </summary>
    Private Function ReplaceCA(lin As String) As String
        Dim Ter() As String = CaTerr.Split("|"c)
        Dim Abr() As String = CaAbbr.Split("|"c)

        For i = 0 To Ter.Count - 1
            For Each Check In Ter(i).Split(","c)
                If lin.Contains(Check) Then
                    Return lin.Replace(Check, Abr(i))
                End If
            Next
        Next

        Return lin
    End Function

    ''' <summary>
    ''' Only the first Find item present in the text (case ignored) is replaced, using the Repl item
    ''' at the same index. The text is returned unchanged when none is present.
    ''' </summary>
    Private Function ReplaceM(ByVal Text As String, ByVal Find As String, ByVal Repl As String) As String
        Dim lin As Integer
        Dim SF As String() = Split(Find, "|")
        Dim SR As String() = Split(Repl, "|")

        ReplaceM = Text

        For lin = 0 To UBound(SF)
            If InStr(Text, SF(lin), vbTextCompare) Then
                ReplaceM = Replace(Text, SF(lin), SR(lin), 1, , vbTextCompare)
                Exit For
            End If
        Next lin

    End Function

    ''' <summary>
    ''' Stored in upper case because CollapseAddress, RemoveCountry, ShortAddress and FormatPhone
    ''' compare it against upper-case country lines.
    ''' </summary>
    Public WriteOnly Property SenderCountry() As String
        Set(ByVal Value As String)
            OP.Country = Value.ToUpper
        End Set
    End Property

    ''' <summary>
    ''' Precedence: an OP.Exception entry returns the spelling stored in that list ("MACCLESFIELD"
    ''' gives "Macclesfield"). Next come AllCaps, the lower-case list (only when Lower is set, so a
    ''' leading "of" stays "Of"), the upper-case list, and then any word containing characters other
    ''' than letters or an apostrophe, which is returned as is. Acronym decides upper case before
    ''' the proper-case fallback.
    ''' </summary>
    Private Function SetCase(ByVal Word As String, Lower As Boolean) As String
        On Error Resume Next
        Dim pnt As Long
        Dim Term As String

        Term = String.Format("|{0}|", Word)
        pnt = InStr(OP.Exception, Term, vbTextCompare)

        If pnt Then
            Return Mid(OP.Exception, pnt + 1, Len(Word))
        End If

        If OP.AllCaps Then
            Return Word.ToUpper
        ElseIf InStr(OP.LowerCase, Term.ToLower, vbBinaryCompare) And Lower Then
            Return Word.ToLower
        End If

        If InStr(OP.UpperCase, Term.ToUpper, vbBinaryCompare) Then
            Return Word.ToUpper
        End If

        If Word Like "*[!a-zA-Z']*" Then
            Return Word
        End If

        If Acronym(Word) Then
            Return Word.ToUpper
        End If

        Return StrConv(Word, VbStrConv.ProperCase)
    End Function

    ''' <summary>
    ''' Splits on single spaces and skips empty pieces, so runs of spaces collapse. Hyphenated
    ''' pieces after the first may use the lower-case list, and the last piece may use it unless the
    ''' word is first: "stratford-upon-avon" becomes "Stratford-upon-Avon". The final space is cut
    ''' off at the end.
    ''' </summary>
    Private Function SetLineCase(lin As String) As String
        On Error Resume Next
        Dim Ram, LastRam, Last As Long
        Dim Temp() As String
        Dim Words() As String = Split(lin, " ")

        lin = ""
        For Last = 0 To UBound(Words)
            If Words(Last) > "" Then
                Temp = Split(Words(Last), "-")
                LastRam = UBound(Temp)
                If LastRam Then
                    For Ram = 0 To LastRam - 1
                        lin &= SetCase(Temp(Ram), Ram > 0) & "-"
                    Next
                End If
                lin &= SetCase(Temp(LastRam), Last > 0) & " "
            End If
        Next

        Return Left(lin, Len(lin) - 1)
    End Function

    ''' <summary>
    ''' Builds an HTML fragment from the first, second and second-last lines joined by "&lt;br&gt;".
    ''' The country is appended after a comma only when it differs from the sender country.
    ''' Single-line input is returned unchanged.
    ''' </summary>
    Public Function ShortAddress(ByVal Address As String) As String
        On Error Resume Next
        Dim Last As Integer
        Dim lin() As String

        lin = Split(Address, vbCrLf)

        Last = lin.Length - 1

        If Last = 0 Then
            Return Address
        Else
            ShortAddress = lin(0) & "<br>" & lin(1) & "<br>" & lin(Last - 1)
            If Not lin(Last) = OP.Country.ToUpper Then
                ShortAddress &= ", " & lin(Last)
            End If
        End If

    End Function

    Friend Sub Swap(ByRef Var1 As String, ByRef Var2 As String)
        Dim tmp As String

        tmp = Var1
        Var1 = Var2
        Var2 = tmp

    End Sub

    ''' <summary>
    ''' Starts at index 1 to skip the name line and case-formats each remaining line that has
    ''' content.
    ''' </summary>
    Private Function TidyAny(ByVal lin() As String) As String
        On Error Resume Next
        Dim LastRow As Long
        Dim tResult As String = ""
        Dim Temp As String

        For LastRow = 1 To UBound(lin)
            If lin(LastRow) > " " Then
                Temp = SetLineCase(lin(LastRow))
                tResult &= Temp & vbCrLf
            End If
        Next LastRow

        Return TrimCR(tResult)
    End Function

    ''' <summary>
    ''' Everything is upper-cased. An APO or FPO line absorbs the following line when it looks like
    ''' a state plus number ("APO", "AE 09012" becomes "APO AE 09012"), and otherwise absorbs the
    ''' next two lines. The loop counter is advanced so that absorbed lines are not output again.
    ''' </summary>
    Private Function TidyAPO(ByVal lin() As String) As String
        On Error Resume Next
        Dim LastRow As Long
        Dim tResult As String = ""
        Dim Temp As String

        For LastRow = 0 To UBound(lin)
            Temp = lin(LastRow).ToUpper
            If Temp = "APO" Or Temp = "FPO" Then
                If lin(LastRow + 1) Like "?? #*#" Then
                    tResult &= Temp & " " & lin(LastRow + 1) & vbCrLf
                    LastRow += 1
                Else
                    tResult &= Temp & " " & lin(LastRow + 1) & " " & lin(LastRow + 2) & vbCrLf
                    LastRow += 2
                End If
            Else
                tResult &= Temp & vbCrLf
            End If
        Next LastRow

        Return TrimCR(tResult)
    End Function

    ''' <summary>
    ''' The last line is handled by shape. A town, state and postcode line has its state name
    ''' shortened in place. A postcode that stands alone is joined to the previous line, whose state
    ''' name is shortened.
    ''' </summary>
    Private Function TidyAU(ByVal lin() As String, Formal As Boolean) As String
        On Error Resume Next
        Dim Temp, LastRow, Spacer, Position As Integer
        Dim LastLine, Out, rep As String

        Out = ""

        LastRow = UBound(lin)

        For Temp = 1 To LastRow
            If lin(Temp) > " " Then
                LastLine = SetLineCase(lin(Temp))
                If Temp = LastRow Then
                    If LastLine Like "* #*#" Then
                        Out &= ReplaceAU(LastLine)
                    ElseIf LastLine Like "#*#*#" Then
                        ' The previous line is cut out of Out by position: for "X", CRLF, "ABC",
                        ' CRLF, Len is 8, InStrRev from 6 finds the CRLF at 2, and Mid(Out, 4, 3)
                        ' returns "ABC" without its line breaks.
                        Position = Len(Out)
                        Spacer = InStrRev(Out, vbCrLf, Position - 2)
                        rep = ReplaceAU(Mid(Out, Spacer + 2, Position - Spacer - 3))
                        Out = Left(Out, Spacer + 1) & rep & " " & LastLine & vbCrLf
                    Else
                        Out &= LastLine
                    End If
                Else
                    Out &= LastLine & vbCrLf
                End If
            End If
        Next

        If Formal Then
            Return FormalAU(TrimCR(Out))
        Else
            Return TrimCR(Out)
        End If
    End Function

    ''' <summary>
    ''' All lines are upper-cased. A last line containing two digits is treated as the postcode
    ''' line: dots are removed, hyphens become spaces and the province is abbreviated. A line that
    ''' is part of CaTerr is abbreviated and joined to the line above when it comes after index 2.
    ''' </summary>
    Private Function TidyCA(ByVal lin() As String, Formal As Boolean) As String
        On Error Resume Next
        Dim Line As Long
        Dim LastRow As Long
        Dim tResult As String = ""
        Dim Temp As String

        LastRow = UBound(lin)
        For Line = 0 To LastRow
            If lin(Line).Length Then
                Temp = UCase(lin(Line))

                If (Line = LastRow) And (Temp Like "*#*#*") Then
                    Temp = Replace(Temp, ".", "").Replace("-", " ")
                    Temp = ReplaceCA(Temp)
                    If Temp Like "* * ?*#*#*?" Then
                        tResult &= Temp
                    ElseIf Temp Like "*?*#*#*?" Then
                        ' A postcode line without two earlier spaces is joined to the line above,
                        ' so "M5V3L9" follows the town on one line.
                        tResult = tResult.TrimEnd & " " & Temp
                    End If
                    ' When the last seven characters show no digit group before a space and no
                    ' digit group after it, a space is inserted before the final three: "M5V3L9"
                    ' becomes "M5V 3L9".
                    If Not Right(tResult, 7) Like "*#* *#*" Then
                        tResult = String.Concat(Left(tResult, Len(tResult) - 3), " ", Right(tResult, 3))
                    End If
                ElseIf CaTerr.Contains(Temp) Then
                    If Line > 2 Then
                        tResult = tResult.TrimEnd & " " & ReplaceCA(Temp) & vbCrLf
                    Else
                        tResult &= ReplaceCA(Temp) & vbCrLf
                    End If
                Else
                    tResult &= Temp & vbCrLf
                End If
            End If
        Next Line

        If Formal Then
            Return FormalCA(TrimCR(tResult))
        Else
            Return TrimCR(tResult)
        End If

    End Function

    ''' <summary>
    ''' The last line is reordered so the five-digit postcode comes first. "Berlin 10115" becomes
    ''' "10115 BERLIN", upper-cased. A postcode alone on the last line is placed at the start of the
    ''' previous line.
    ''' </summary>
    Private Function TidyEU(ByVal lin() As String) As String
        On Error Resume Next
        Dim LastRam, LastRow, Spacer, Pnt As Long
        Dim Temp As String
        Dim tResult As String = ""

        LastRow = UBound(lin)

        For LastRam = 1 To UBound(lin)
            If lin(LastRam) > " " Then
                Temp = SetLineCase(lin(LastRam))
                If LastRam = LastRow Then
                    If Temp Like "* #####" Then
                        tResult &= UCase(Right(Temp, 5) & " " & Left(Temp, Len(Temp) - 6))
                    ElseIf Temp Like "##*##" Then
                        ' For "X", CRLF, "Berlin", CRLF, Spacer points at the LF ending the first
                        ' line, so the result is "X", CRLF, "10115 Berlin", CRLF.
                        Pnt = Len(tResult)
                        Spacer = InStrRev(tResult, vbCrLf, Pnt - 2) + 1
                        tResult = Left(tResult, Spacer) & Temp & " " & Right(tResult, Pnt - Spacer)
                    Else
                        tResult &= Temp
                    End If
                Else
                    tResult &= Temp & vbCrLf
                End If
            End If
        Next LastRam

        Return TrimCR(tResult)

    End Function

    ''' <summary>
    ''' Every line after the name is upper-cased, with no postcode handling.
    ''' </summary>
    Private Function TidyIE(ByVal lin() As String) As String
        On Error Resume Next
        Dim LastRow As Long
        Dim tResult As String = ""
        Dim Temp As String

        For LastRow = 1 To UBound(lin)
            If lin(LastRow) > " " Then
                Temp = UCase(lin(LastRow))
                tResult &= Temp & vbCrLf
            End If
        Next LastRow

        Return TrimCR(tResult)
    End Function

    ''' <summary>
    ''' After the first body line, a line ending in a five-digit code is reversed and upper-cased:
    ''' "Roma 00184" becomes "00184 ROMA". A following line of exactly two characters is appended as
    ''' the province ("00184 ROMA RM") and blanked, so the loop does not output it again.
    ''' </summary>
    Private Function TidyIT(ByVal lin() As String) As String
        On Error Resume Next
        Dim Line, Pnt As Long
        Dim LastRow As Long
        Dim LastLine As String
        Dim tResult As String = ""

        LastRow = UBound(lin)
        For Line = 1 To UBound(lin)
            If lin(Line) > " " Then
                LastLine = SetLineCase(lin(Line))
                If Line > 1 And LastLine Like "* #####" Then
                    Pnt = InStrRev(LastLine, " ") - 1
                    tResult &= UCase(Right(LastLine, Len(LastLine) - Pnt - 1) & " " & Left(LastLine, Pnt))
                    LastLine = UCase(lin(Line + 1))
                    If LastLine Like "??" Then
                        tResult &= " " & LastLine & vbCrLf
                        lin(Line + 1) = ""
                    Else
                        tResult &= vbCrLf
                    End If
                Else
                    tResult &= LastLine & vbCrLf
                End If
            End If
        Next

        Return TrimCR(tResult)

    End Function

    ''' <summary>
    ''' Only the last line is reshaped. A four-digit code with no space before its letters gets one
    ''' ("1012ab Amsterdam" becomes "1012 AB Amsterdam"). The first seven characters are upper-cased
    ''' so that the letter pair of the code is in capitals.
    ''' </summary>
    Private Function TidyNL(ByVal lin() As String) As String
        On Error Resume Next
        Dim Line, Pnt, Last As Long
        Dim Temp As String
        Dim Post As String = ""

        Last = UBound(lin)
        For Line = 1 To Last
            If lin(Line) > " " Then
                Temp = SetLineCase(lin(Line))
                If Line = Last Then
                    ' When text comes before the code, the code moves to the front and the line
                    ' above it in Post is cut out and inserted after the code. With Post holding
                    ' "A" and "Street 1", "Amsterdam 1012 Ab" becomes "1012 Ab Street 1 Amsterdam"
                    ' and Post keeps only "A".
                    If Temp Like "?*####*??" Then
                        If Temp Like "*#### ??" Then
                            Temp = Right(Temp, 7) & " " & Left(Temp, Len(Temp) - 7)
                        Else
                            Temp = Right(Temp, 6) & " " & Left(Temp, Len(Temp) - 6)
                        End If
                        Pnt = InStrRev(Post, vbCrLf, Len(Post) - 2)
                        If Pnt = 0 Then
                            Pnt = Post.Length
                        End If
                        Temp = Left(Temp, 8) & Mid(Post, Pnt + 2, Len(Post) - Pnt - 3) & Right(Temp, Len(Temp) - 7)
                        Post = Left(Post, Pnt + 1)
                    End If
                    If Temp Like "####[a-zA-Z]?*" Then
                        Temp = Left(Temp, 4) & " " & Right(Temp, Len(Temp) - 4)
                    End If
                    Post &= UCase(Left(Temp, 7)) & Right(Temp, Len(Temp) - 7) & vbCrLf
                Else
                    Post &= Temp & vbCrLf
                End If
            End If
        Next

        Return TrimCR(Post)
    End Function

    ''' <summary>
    ''' On the last line, "Oslo 0150" is reversed to "0150 Oslo". A line ending in four digits with
    ''' no space before them is instead joined to the start of the line above, so "X", "Oslo",
    ''' "0150" gives "X", "0150 Oslo".
    ''' </summary>
    Private Function TidyNO(ByVal lin() As String) As String
        On Error Resume Next
        Dim Pnt, Line, Last As Long
        Dim Temp As String
        Dim Post As String = ""

        Last = UBound(lin)
        For Line = 1 To Last
            If lin(Line) > " " Then
                Temp = SetLineCase(lin(Line))
                If Line = Last And Temp Like "*####*" Then
                    If Temp Like "* ####" Then
                        Pnt = InStrRev(Temp, " ")
                        Post &= Right(Temp, Len(Temp) - Pnt) & " " & Left(Temp, Pnt - 1) & vbCrLf
                    ElseIf Temp Like "*####" Then
                        Pnt = InStrRev(Post, vbCrLf, Len(Post) - 2)
                        Post = Left(Post, Pnt + 1) & Temp & " " & Right(Post, Len(Post) - Pnt - 1)
                    Else
                        Post &= Temp & vbCrLf
                    End If
                Else
                    Post &= Temp & vbCrLf
                End If
            End If
        Next

        Return TrimCR(Post)
    End Function

    ''' <summary>
    ''' A last line containing a postcode after other text is split into a town line and a postcode
    ''' line. The loop looks for the shortest trailing piece that starts with a space and holds two
    ''' digits: for "London SW1A 1AA" that is " SW1A 1AA" at Pnt 9.
    ''' </summary>
    Private Function TidyUK(ByVal lin() As String) As String
        On Error Resume Next

        Dim Pnt, Line, Last As Long
        Dim Temp As String
        Dim Post As String = ""

        Last = UBound(lin)

        For Line = 1 To Last
            If lin(Line) > "" Then
                Temp = SetLineCase(lin(Line))

                If (Line = Last) And (Temp Like "* ?*#*#*?") Then
                    For Pnt = 1 To Len(Temp)
                        If Right(Temp, Pnt) Like " ?*#*#*?" Then Exit For
                    Next Pnt
                    Post &= Left(Temp, Len(Temp) - Pnt) & vbCrLf & TidyUKCode(Right(Temp, Pnt)) & vbCrLf
                ElseIf (Line = Last) And (Temp Like "?*#*#*?") Then
                    Post &= TidyUKCode(Temp) & vbCrLf
                Else
                    Post &= Temp & vbCrLf
                End If
            End If
        Next Line

        Return TrimCR(Post)
    End Function

    ''' <summary>
    ''' Spaces and hyphens are removed and the text upper-cased. The first two characters turn zero
    ''' into the letter O, the third and fourth turn O into zero, and a space goes before the last
    ''' three, whose first character also turns O into zero. "S01 1AA" becomes "SO1 1AA". The length
    ''' test is listed first in Select Case, so it takes priority over the index cases.
    ''' </summary>
    Private Function TidyUKCode(Code As String) As String
        Dim Text As String = ""

        Code = Code.Trim.Replace("-", "").Replace(" ", "").ToUpper

        For Sta As Integer = 0 To Code.Length - 1
            Dim ch As String = Code.Substring(Sta, 1)
            Select Case Sta
                Case Code.Length - 3
                    ch = String.Format(" {0}", ch.Replace("O", "0"))
                Case 0, 1
                    ch = ch.Replace("0", "O")
                Case 2, 3
                    ch = ch.Replace("O", "0")
            End Select
            Text &= ch
        Next

        Return Text
    End Function

    ''' <summary>
    ''' Every line is upper-cased from index 0. After index 2, a state and ZIP line, a bare
    ''' two-letter state or a bare number is joined to the previous line by cutting its CRLF, so
    ''' "AUSTIN", "TX", "78701" can become "AUSTIN TX 78701".
    ''' </summary>
    Private Function TidyUS(ByVal lin() As String, Formal As Boolean) As String
        On Error Resume Next
        Dim LastRam As Long
        Dim Temp As String
        Dim Post As String = ""

        For LastRam = 0 To UBound(lin)
            If lin(LastRam) > "" Then
                Temp = UCase(Trim(lin(LastRam)))
                If LastRam > 2 Then
                    If Temp Like "?? #*#*#" Then
                        Post = Left(Post, Len(Post) - 2) & " " & Temp & vbCrLf
                    ElseIf Temp Like "??" Then
                        Post = Left(Post, Len(Post) - 2) & " " & Temp & vbCrLf
                    ElseIf Temp Like "#*#*#" Then
                        Post = Left(Post, Len(Post) - 2) & " " & Temp & vbCrLf
                    Else
                        Post &= Temp & vbCrLf
                    End If
                Else
                    Post &= Temp & vbCrLf
                End If
            End If
        Next

        If Formal Then
            Return FormalUS(TrimCR(Post))
        Else
            Return TrimCR(Post)
        End If

    End Function

    ''' <summary>
    ''' Removes any CR or LF characters from both ends while leaving inner line breaks: CRLF, "A",
    ''' CRLF gives "A". Empty text gives an empty result.
    ''' </summary>
    Private Function TrimCR(ByVal Text As String) As String
        On Error Resume Next

        Dim Sta, Fin, LnTe As Long

        LnTe = Len(Text)

        For Sta = 1 To LnTe
            If InStr(vbCrLf, Mid(Text, Sta, 1)) = 0 Then Exit For
        Next

        For Fin = LnTe To 1 Step -1
            If InStr(vbCrLf, Mid(Text, Fin, 1)) = 0 Then Exit For
        Next Fin

        Return Mid(Text, Sta, Fin - Sta + 1)
    End Function

    ''' <summary>
    ''' Works character by character through the aligned AccChr and RegChr tables, then expands ß to
    ''' "ss" and both forms of Æ to "AE".
    ''' </summary>
    Public Function UnAccent(ByVal Text As String) As String
        On Error Resume Next
        Dim Ax As Integer
        Dim tResult As String = ""

        For Each Lett As Char In Text
            Ax = AccChr.IndexOf(Lett)
            If Ax >= 0 Then
                tResult &= RegChr.Substring(Ax, 1)
            Else
                tResult &= Lett
            End If
        Next Lett

        Return tResult.Replace("ß", "ss").Replace("Æ", "AE").Replace("æ", "AE")
    End Function

    ''' <summary>
    ''' StrComp returns 0 for lines that are equal when case is ignored, and 0 counts as False, so
    ''' "LONDON" after "London" is dropped. Prev is updated on every line, so a run of repeats
    ''' collapses to its first line.
    ''' </summary>
    Private Function UnRepeat(Addr As String) As String
        On Error Resume Next
        Dim Prev As String = ""
        Dim tResult As String = ""

        For Each lin In Split(Addr, vbCrLf)
            If StrComp(Prev, lin, vbTextCompare) Then
                tResult &= lin & vbCrLf
            End If
            Prev = lin
        Next

        Return TrimCR(tResult)
    End Function

End Class
