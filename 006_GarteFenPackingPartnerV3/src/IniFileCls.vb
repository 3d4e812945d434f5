' Keeps the program's settings as an in-memory INI model of sections holding name/value pairs,
' loaded from the settings file and saved back as sorted text. Read and Write find entries by
' name, case-insensitively under Option Compare Text. They update the structure arrays by index,
' and the typed properties all route through them. Deletions only blank a name, and ToString drops
' blank names when serializing. SaveFile writes only after an edit has set Changed, then records
' the file's MD5 and text in the current user's registry. On the next load, LoadFile restores the
' file from that copy if the hashes differ.
Option Compare Text
''' <summary>Internal class for storing program settings and configuration</summary>
Public Class IniFileCls
	''' <summary>
	''' The settings file; its MD5 is what the registry copy is checked against.
	''' </summary>
	Friend RegFile As String = AppFolder & "\settings.ini"
	''' <summary>
	''' RegInt and RegStr append the section name, so each section is a subkey under this path.
	''' </summary>
	Private RegKey As String = "Software\GarteFen Software\Packing Partner\"
	Private Structure SectionStruct : Implements IComparable(Of SectionStruct)
		''' <summary>
		''' Must equal the element's position in Sections, because Write, DeleteSection and
		''' RenameSection store changes back with Sections(Index).
		''' </summary>
		Dim Index As Integer
		Dim Name As String
		Dim Values() As ValueStruct
		Public Function CompareTo(other As SectionStruct) As Integer Implements IComparable(Of SectionStruct).CompareTo
			' Names sharing a prefix before "_" sort by the number after it, so Box_2 comes before
			' Box_10.
			Dim Vals = Name.Split("_"c), OtherVals = other.Name.Split("_"c)
			If Vals.Length = 2 AndAlso OtherVals.Length = 2 AndAlso Vals(0) = OtherVals(0) AndAlso _
				IsNumeric(Vals(1)) AndAlso IsNumeric(OtherVals(1)) Then Return Val(Vals(1)).CompareTo(Val(OtherVals(1)))
			Return Name.CompareTo(other.Name)
		End Function
	End Structure
	Private Structure ValueStruct : Implements IComparable(Of ValueStruct)
		Dim Index As Integer
		Dim Name As String
		Dim Value As String
		Public Function CompareTo(other As ValueStruct) As Integer Implements IComparable(Of ValueStruct).CompareTo
			Return Name.CompareTo(other.Name)
		End Function
	End Structure
	Private Sections() As SectionStruct
	''' <summary>
	''' Set by every edit and cleared by BuildIni and SaveFile; SaveFile writes nothing while it is
	''' False.
	''' </summary>
	Private Changed As Boolean
	Default Public Property Bool(Section As String, Name As String, Optional DefValue As Boolean = False) As Boolean
		Get
			Dim Text As String = Read(Section, Name, DefValue).ToLower
			' Text is true if Val reads it as nonzero or it appears within "yes_true", which
			' covers "yes" and "true".
			Return Val(Text) <> 0 OrElse "yes_true".Contains(Text)
		End Get
		Set(value As Boolean)
			Write(Section, Name, value)
		End Set
	End Property
	Private Sub BuildIni(Lines() As String)
		' The first header relies on skipped errors: storing the pending section at index -1
		' fails, so lines read before any header are dropped.
		On Error Resume Next
		Dim SectionNum As Integer, ValueNum As Integer
		Dim Values() As String
		Dim Section As New SectionStruct
		Sections.Clear
		For Each Line As String In Lines
			If Line.StartsWith("[") Then
				' Section is a structure copy, so the section built so far is stored back only
				' here and after the loop.
				Sections(SectionNum - 1) = Section
				' As used throughout the class, Resize(n) is expected to make index n usable,
				' adding one slot.
				Sections.Resize(SectionNum)
				Sections(SectionNum).Index = SectionNum
				Section = Sections(SectionNum)
				' Drops the first and last characters, assuming the header ends with "]".
				Section.Name = Line.Substring(1, Line.Length - 2)
				Section.Values.Clear
				SectionNum += 1
				ValueNum = 0
			ElseIf Line.Contains("=") Then
				' Splitting into at most two parts keeps any later "=" inside the value.
				Values = Split(Line, "=", 2)
				Section.Values.Resize(ValueNum)
				With Section.Values(ValueNum)
					.Index = ValueNum
					.Name = Values(0).TrimStart
					.Value = DecCRLF(Values(1))
				End With
				ValueNum += 1
			End If
		Next
		' Stores the last section; with no headers the index is -1 and the error is skipped.
		Sections(SectionNum - 1) = Section
		SortSections
		Changed = False
	End Sub
	Public Function Dec(Section As String, Name As String, Optional DefValue As Decimal = [Decimal].Zero) As Decimal
		' The default is turned into text and parsed back by Val.
		Return Val(Read(Section, Name, DefValue))
	End Function
	Private Function DecCRLF(Text As String) As String
		Return Text.Replace("&CR;", vbCr).Replace("&LF;", vbLf)
	End Function
	Public Sub DeleteSection(Section As String)
		On Error Resume Next
		Dim SectionStruct = GetSection(Section)
		If SectionStruct.Name IsNot Nothing Then
			' The section stays with a blank name; ToString skips it, so it vanishes on the next
			' save.
			Sections(SectionStruct.Index).Name = ""
			Changed = True
		End If
	End Sub
	Public Sub DeleteValue(Section As String, Name As String)
		On Error Resume Next
		Dim SectionStruct = GetSection(Section)
		Dim ValueStruct = GetValue(SectionStruct, Name)
		If ValueStruct.Name IsNot Nothing Then
			' Only the name is blanked; Values() leaves such entries out of the saved text.
			Sections(SectionStruct.Index).Values(ValueStruct.Index).Name = ""
			Changed = True
		End If
	End Sub
	Public Property Enc(Section As String, Name As String, Optional DefValue As String = "") As String
		Get
			Return SecurityMod.Ext.Dec(Read(Section, Name, DefValue))
		End Get
		Set(value As String)
			Write(Section, Name, SecurityMod.Ext.Enc(value))
		End Set
	End Property
	Private Function EncCRLF(Text As String) As String
		On Error Resume Next
		Return Text.Replace(vbCr, "&CR;").Replace(vbLf, "&LF;")
	End Function
	Private Function GetSection(Name As String) As SectionStruct
		On Error Resume Next
		For Each Section As SectionStruct In Sections
			' When nothing matches, a default structure with Name Nothing is returned, which
			' callers test.
			If Section.Name = Name Then Return Section
		Next
	End Function
	Private Function GetValue(Section As SectionStruct, Name As String) As ValueStruct
		On Error Resume Next
		For Each Value In Section.Values
			If Value.Name = Name Then Return Value
		Next
	End Function
	Friend Sub ImportFile()
		Dim Text = FileMod.ReadText(RegFile)
		' Unlike LoadFile, no checksum test is made; the file is taken as is and recorded as the
		' new last good copy.
		BuildIni(Text.SplitLines)
		WriteReg(Text)
	End Sub
	Public Sub InsertEnum(Insert As GarteFen.Extensions.SectionStruct)
		Dim Counter As Integer = 1
		Dim Section = Insert.Section.Split("_"c)(0) & "_"
		For Each TestSection In Sections
			' CInt(True) is -1, so each matching section adds one: with Box_1 and Box_2 present,
			' inserting Box_7 gives Box_3.
			Counter -= CInt(TestSection.Name.StartsWith(Section))
		Next
		Section &= Counter
		For Each Value In Insert.Values
			Write(Section, Value.Name, Value.Value)
		Next
	End Sub
	Public Property [Int](Section As String, Name As String, Optional DefValue As Integer = 0) As Integer
		Get
			Return Val(Read(Section, Name, DefValue))
		End Get
		Set(ByVal value As Integer)
			Write(Section, Name, value)
		End Set
	End Property
	Private Function IsFalse(Value As String) As Boolean
		Return Value = "no" Or Value = "false"
	End Function
	Private Function IsNumber(Value As String) As Boolean
		' Numeric text starting with "0", such as "007", stays a string in Obj, keeping its
		' leading zeros.
		Return IsNumeric(Value) AndAlso Not Value.ToString.First = "0"
	End Function
	Private Function IsTrue(Value As String) As Boolean
		Return Value = "yes" Or Value = "true"
	End Function
	Public Property Item(Section As String, Name As String) As String
		Get
			Return Read(Section, Name, "")
		End Get
		Set(value As String)
			Write(Section, Name, value)
		End Set
	End Property
	Friend Sub LoadFile(Optional UseReg As Boolean = True)
		Dim Text = FileMod.ReadText(RegFile)
		' Recovery is tried only when ProgramMode is not None, the same condition under which
		' WriteReg keeps the registry copy.
		If ProgramMode <> ProgramEnum.None Then
			' A stored hash differing from the file's MD5 means the file changed since the last
			' SaveFile or ImportFile.
			If UseReg AndAlso CStr(RegStr("Settings", "MD5")) > "" AndAlso _
				MD5File(RegFile) <> CStr(RegStr("Settings", "MD5")) Then
				Msg.Show("Settings are being recovered from a backup\nIf this happens often, please contact Gartefen Software", "", "", _
					GarteFen.Extensions.ExtMsgBox.MsgButtons.OK, GarteFen.Extensions.ExtMsgBox.MsgIcons.None, _
					GarteFen.Extensions.ExtMsgBox.MsgBeeps.Default, "", "")
				' When DebugView.ShiftCtrl is True the current file text is kept instead.
				If Not (DebugView.ShiftCtrl) Then
					Text = RegStr("Settings", "LastGood")
					' Puts back the text whose hash was recorded.
					WriteText(RegFile, Text)
				End If
			End If
		End If
		BuildIni(Text.SplitLines)
	End Sub
	''' <summary>Contructor for the IniFileCls class. Loads the values stored inside the program's configuration file</summary>
	Public Sub New()
		LoadFile
	End Sub
	Public Function Obj(Section As String, Name As String, Optional DefValue As Object = Nothing) As Object
		Dim Value As String
		Value = Read(Section, Name, DefValue)
		If Value Is Nothing Then
			Obj = Nothing
		ElseIf IsTrue(Value.ToLower) Then
			Obj = True
		ElseIf IsFalse(Value.ToLower) Then
			Obj = False
		ElseIf IsNumber(Value) Then
			Obj = CDec(Value)
		Else
			Obj = Value
		End If
	End Function
	Private Function Read(Section As String, Name As String, DefValue As String) As String
		On Error Resume Next
		Read = GetValue(GetSection(Section), Name).Value
		' Nothing and "" both equal "" here, so a missing entry or an empty stored value gives the
		' default; a stored "" with DefValue "5" reads "5".
		If Read = "" Then Read = DefValue
	End Function
	Public Property RegInt(Section As String, Name As String, Optional DefValue As Integer = 0) As Integer
		Get
			Try
				' OpenSubKey returns Nothing for a missing key, so GetValue throws and the Catch
				' returns the default.
				Using Key = My.Computer.Registry.CurrentUser.OpenSubKey(RegKey & Section)
					Return Key.GetValue(Name, DefValue)
				End Using
			Catch
				Return DefValue
			End Try
		End Get
		Set(value As Integer)
			Using Key = My.Computer.Registry.CurrentUser.CreateSubKey(RegKey & Section)
				Key.SetValue(Name, value)
			End Using
		End Set
	End Property
	Public Property RegStr(Section As String, Name As String, Optional DefValue As String = "") As String
		Get
			' CreateSubKey means even reading creates the section's key if absent.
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
		On Error Resume Next
		Dim Val As String
		' A missing value reads as "", so an empty entry is still written under NewName.
		Val = Read(Section, Name, "")
		DeleteValue(Section, Name)
		Write(Section, NewName, Val)
		Changed = True
	End Sub
	Public Sub RenameSection(Section As String, NewName As String)
		On Error Resume Next
		Dim SectionStruct = GetSection(Section)
		If SectionStruct.Name IsNot Nothing Then
			' Values stay in place; if NewName already exists, ToString writes only the first of
			' the two sections.
			Sections(SectionStruct.Index).Name = NewName
			Changed = True
		End If
	End Sub
	Public Sub SaveFile()
		If Changed Then
			Changed = False
			Dim Text = ToString()
			WriteText(RegFile, Text)
			' Runs after WriteText so the recorded MD5 is that of the file just written.
			WriteReg(Text)
		End If
	End Sub
	Public ReadOnly Property Section(Name As String) As GarteFen.Extensions.SectionStruct
		Get
			Return New GarteFen.Extensions.SectionStruct With {.Section = Name, .Values = SectionValues(Name)}
		End Get
	End Property
	Public Function SectionExists(Section As String) As Boolean
		Return GetSection(Section).Name IsNot Nothing
	End Function
	Public Function SectionValues(Section As String) As GarteFen.Extensions.RegValues()
		On Error Resume Next
		Dim ValueList As SectionStruct
		Dim Count As Integer
		ValueList = GetSection(Section)
		If ValueList.Name Is Nothing Then
			SectionValues = {}
		Else
			Dim Values(ValueList.Values.Length - 1) As GarteFen.Extensions.RegValues
			For Each Value In ValueList.Values
				Values(Count).Name = Value.Name
				Values(Count).Value = Value.Value
				Count += 1
			Next
			SectionValues = Values
		End If
	End Function
	Private Sub SortSections()
		On Error Resume Next
		Array.Sort(Sections)
		Dim Vals() As String
		Dim Vol As String = ""
		Dim VolNum As Integer = 1
		For SectionNum As Integer = 0 To Sections.UBound
			With Sections(SectionNum)
				' Sections sharing a prefix before "_" are renumbered 1, 2, 3 in sorted order, so
				' Box_2, Box_5, Tray_3 become Box_1, Box_2, Tray_1. The sort is by number, so Box_2
				' comes before Box_10.
				If .Name.Contains("_") Then
					Vals = .Name.Split("_"c)
					If Vals(0) <> Vol Then
						Vol = Vals(0)
						VolNum = 1
					Else
						VolNum += 1
					End If
					.Name = Vals(0) & "_" & VolNum
				End If
				' Restores Index to match array position after the sort moved elements.
				.Index = SectionNum
			End With
		Next
	End Sub
	Public Property [Str](Section As String, Name As String, Optional DefValue As String = "") As String
		Get
			Return Read(Section, Name, DefValue)
		End Get
		Set(value As String)
			Write(Section, Name, value)
		End Set
	End Property
	Public Overloads Function ToString() As String
		' Sorting also renumbers Prefix_N sections, so saving closes gaps: Box_1 and Box_3 become
		' Box_1 and Box_2.
		SortSections
		Dim LastSection As String = ""
		Dim SectionList As New List(Of String)
		For Each Section As SectionStruct In Sections
			' Sorting puts equal names side by side, so only the first of any duplicate is
			' written.
			If Section.Name > "" AndAlso Section.Name <> LastSection Then
				LastSection = Section.Name
				SectionList.Add("[" & Section.Name & "]" & vbCrLf & _
												Values(Section) & vbCrLf)
			End If
		Next
		' Each block ends with a line break, so joining leaves a blank line between sections.
		Return Join(SectionList.ToArray, vbCrLf)
	End Function
	Public Function ValueExists(Section As String, Name As String) As Boolean
		' Unlike Read, a value stored as "" still counts as existing.
		Return GetValue(GetSection(Section), Name).Value IsNot Nothing
	End Function
	Private Function Values(Section As SectionStruct) As String
		On Error Resume Next
		Dim List As New List(Of String)
		For Each Value In Section.Values
			If Value.Name > "" Then List.Add(Value.Name & "=" & EncCRLF(Value.Value))
		Next
		' Sorting whole "Name=Value" lines lists each section's entries alphabetically.
		List.Sort()
		Return Join(List.ToArray, vbCrLf)
	End Function
	Public Sub Write(Section As String, Name As String, Value As String)
		On Error Resume Next
		Dim SectionStruct = GetSection(Section)
		If SectionStruct.Name Is Nothing Then
			Sections.Resize(Sections.Length)
			SectionStruct = Sections(Sections.Length - 1)
			SectionStruct.Index = Sections.Length - 1
			SectionStruct.Name = Section
			SectionStruct.Values = {}
		End If
		Dim ValueStruct = GetValue(SectionStruct, Name)
		If ValueStruct.Name Is Nothing Then
			SectionStruct.Values.Resize(SectionStruct.Values.Length)
			ValueStruct = SectionStruct.Values(SectionStruct.Values.Length - 1)
			ValueStruct.Index = SectionStruct.Values.Length - 1
			ValueStruct.Name = Name
		End If
		ValueStruct.Value = Value
		' Both structures are copies; these stores put the value into the section's array and the
		' section, with its possibly resized array, back into Sections. Without them the edit is
		' lost.
		SectionStruct.Values(ValueStruct.Index) = ValueStruct
		Sections(SectionStruct.Index) = SectionStruct
		Changed = True
	End Sub
	Private Sub WriteReg(Text As String)
		If ProgramMode <> ProgramEnum.None Then
			' Hashes the file as it is on disk, so the file must be written first.
			RegStr("Settings", "MD5") = MD5File(RegFile)
			RegStr("Settings", "LastGood") = Text
		End If
	End Sub
End Class
