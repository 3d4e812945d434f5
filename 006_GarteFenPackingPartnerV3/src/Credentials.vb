Public Module Credentials

	Friend Structure CredListStruct
		Dim Name As String
		Dim Title As String
		Dim Type As String
		Dim Items As String
	End Structure

	Friend SharedCreds As New List(Of IniCls.SectionStruct)

	Private Sub AddToSharedCreds(Sect As IniCls.SectionStruct)

		' Separate all shared credentials into their channel parts
		For Each Name As String In SectionNames(Sect.Name)

			Dim [Shared] As New IniCls.SectionStruct
			Dim Part = "" : [Shared].Name = Name
			[Shared].Values = DirectCast(Sect.Values.Clone, IniCls.ValueStruct())

			For Value = 0 To [Shared].Values.UBound
				With [Shared].Values(Value)
					Part = .Name.Split(".").First
					If Part = "Channel" Then Continue For
					If Part.StartsWith("!") Then
						.Value = Ini.Enc([Shared].Name, Part.Substring(1), "")
					ElseIf Part = "MarketID" Then
						.Value = Split(Ini.Str([Shared].Name, Part, ""), " (").First
					Else
						.Value = Ini.Str([Shared].Name, Part, "")
					End If
				End With
			Next

			SharedCreds.Add([Shared])

		Next

	End Sub

	Function CredentialArray() As IniCls.SectionStruct()

		Dim Sections As New List(Of IniCls.SectionStruct)
		For Each Cred In CredentialNames()
			For Each SectName In SectionNames(Cred.Key)
				Sections.Add(Ini.Section(SectName))
			Next
		Next

		' Return all written credential sections as an array
		Return Sections.ToArray

	End Function

	Friend Function CredentialLines() As String()

		Dim CredFile = ResourceFolder & "credentials.txt"
		Dim Creds = "" : If FileExists(CredFile) Then Creds = ReadText(CredFile)
		Return (My.Resources.Credential_List & vbCrLf & Creds).SplitLines

	End Function

	Friend Function CredentialList() As CredListStruct()

		Dim i = -1 : Dim List(-1) As CredListStruct

		For Each Line In CredentialLines()
			If Line.StartsWith(vbTab) Then
				' Add item line to the current credential
				List(i).Items &= Line & vbCrLf
			Else
				' Add new credential line
				i = List.Extend(1) : With List(i)
					Dim Parts = Line.Split("=") : .Name = Parts.First : .Title = Parts.Last
				End With
			End If
		Next

		Return List

	End Function

	Friend Function CredentialNames() As Dictionary(Of String, String)

		' Return a dictionary of all credential channel names and their titles
		Dim PkgCreds As New Dictionary(Of String, String)
		For Each Line In CredentialLines()
			If Not Line.StartsWith(vbTab) Then
				Dim Parts = Line.Split("=")
				PkgCreds.Add(Parts.First, Parts.Last)
			End If
		Next

		Return PkgCreds

	End Function

	Friend Sub ExportCredentials()

		Using Dlg As New SaveFileDialog
			Dlg.InitialDirectory = Microsoft.VisualBasic.FileIO.SpecialDirectories.Desktop
			Dlg.DefaultExt = "ppc.xml" : Dlg.Filter = "Credentials Transfer Files|*.ppc.xml"
			If Dlg.ShowCentre = DialogResult.OK Then
				Dim Credentials As New ExportRecordsMod.CredentialTransfer
				Credentials.Credentials = CredentialArray()
				WriteXML(Dlg.FileName, Credentials)
			End If
		End Using

	End Sub

	Friend Sub ImportCredentials()

		Using Dlg As New OpenFileDialog
			Dlg.InitialDirectory = Microsoft.VisualBasic.FileIO.SpecialDirectories.Desktop
			Dlg.DefaultExt = "ppc.xml" : Dlg.Filter = "Credentials Transfer Files|*.ppc.xml"
			If Dlg.ShowCentre = DialogResult.OK Then
				Dim Credentials As New ExportRecordsMod.CredentialTransfer
				ReadXML(Dlg.FileName, Credentials)
				For Each Sect In Credentials.Credentials
					Ini.AddCredential(Sect)
				Next
				Msg.Show($"{Credentials.Credentials.Count} credentials successfully imported", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
			End If
		End Using

	End Sub

	Friend Sub LoadSharedCreds()

		' Load all shared (channel-only) credentials into collection
		Dim Cred As New IniCls.SectionStruct : SharedCreds.Clear()

		For Each Line In CredentialLines()

			If Line.StartsWith(vbTab) Then
				Dim Parts = Line.TrimStart(vbTab).Split("=")
				With Cred : Dim i = .Values.Length
					Resize(.Values, i, False) : With .Values(i) : .Name = Parts(0)
						If Parts(0) = "Channel" Then .Value = Parts(1) : AddPlatformId(.Value)
					End With
				End With
			Else
				If Cred.Value("Channel") > "" Then AddToSharedCreds(Cred)
				Cred.Name = Line.Split("=")(0) : Cred.Values.Clear
			End If

		Next

		If Cred.Value("Channel") > "" Then AddToSharedCreds(Cred)

		' Sort the collection according to channel then account
		SharedCreds = SharedCreds.OrderBy(Function(i) i.Value("Channel") & i.Value("Account")).ToList

	End Sub

	Friend Function OrdinalName(Name As String) As String

		' Find first unused ordinal section name and return in Name
		' so duplicate sections can be written to separately
		For Each OrdName In OrdNames(Name)
			If Not Ini.SectionExists(OrdName) Then Return OrdName
		Next

		Return ""

	End Function

	Private ReadOnly Property OrdNames(Name As String) As List(Of String)
		Get

			' Build a list of potential section names from "name_1" to "name_99"
			OrdNames = New List(Of String)
			For i = 1 To 99 : OrdNames.Add(Name & "_" & i) : Next

		End Get
	End Property

	Function SectionName(Channel As String, Account As String) As String

		' Return first ordinal matching credential section name with the specified values
		For Each Name As String In SectionNames(Channel)
			If Ini.Str(Name, "Account", "None") = Account Then Return Name
		Next

		Return ""

	End Function

	Friend Function SectionNames(Name As String) As String()

		' Build a list of existing ordinal section names from "name_1" to "name_99"
		Dim Sections As New List(Of String)
		For Each SectName In OrdNames(Name)
			If Ini.SectionExists(SectName) Then Sections.Add(SectName)
		Next

		Return Sections.ToArray

	End Function

End Module
