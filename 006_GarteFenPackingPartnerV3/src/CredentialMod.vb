Imports Microsoft.VisualBasic.FileIO

Public Module CredentialMod
    ''' <summary>
    ''' Credentials from credentials.txt in shared directory
    ''' </summary>
    Friend SharedCreds As New List(Of IniCls.SectionStruct)

    ''' <summary>
    ''' Add a credential section to the list. Replace required items with 
    ''' custom date for this instance. Do NOT CHANGE this instance
    ''' </summary>
    ''' <param name="Sect">Credential item to add</param>
    Private Sub AddToSharedCreds(Sect As IniCls.SectionStruct)
        ' One shared entry is added per existing section Name_1 to Name_99; a name with no
        ' sections adds none.
        Dim Sections() As String = SectionNames(Sect.Name)

        For Each Nm As String In Sections
            Dim Scrt = New IniCls.SectionStruct
            Dim Nme As String = ""

            Scrt.Name = Nm
            ' Each section gets its own copy of the values, because the caller reuses the template
            ' for the next group.
            Scrt.Values = Sect.Values.Clone
            For V = 0 To Scrt.Values.UBound
                With Scrt.Values(V)
                    ' Only the part of the item name before the first dot is used as the ini key.
                    Nme = .Name.Split(".").First
                    If Nme = "Channel" Then ' Do nothing
                    ElseIf Nme.StartsWith("!") Then ' Encrypted item 
                        ' A leading "!" marks an encrypted key; the key is read without the "!".
                        .Value = Ini.Enc(Scrt.Name, Nme.Substring(1), "")
                    ElseIf Nme = "MarketID" Then ' Set placeholder to account to force selection
                        ' Only the text before " (" is kept, so a stored "A (B)" becomes "A".
                        .Value = Split(Ini.Str(Scrt.Name, Nme, ""), " (").First
                    Else   ' All others are account independent
                        .Value = Ini.Str(Scrt.Name, Nme, "")
                    End If
                End With
            Next

            SharedCreds.Add(Scrt)
        Next

    End Sub

    ''' <summary>
    ''' Return the array of account defined credentials
    ''' </summary>
    ''' <returns>Account definitions</returns>
    Public Function CredentialArray() As IniCls.SectionStruct()
        Dim Credentials As New List(Of IniCls.SectionStruct)

        For Each Nme As KeyValuePair(Of String, String) In CredentialNames()
            Dim Sections() As String = SectionNames(Nme.Key)

            For Each Nm As String In Sections
                Credentials.Add(Ini.Section(Nm))
            Next
        Next

        Return Credentials.ToArray
    End Function

    ''' <summary>
    ''' Get the list of credential names and prefixes from the combined internal and external file sources
    ''' </summary>
    ''' <returns>Array of full credential lines including prefixes</returns>
    Friend Function CredentialLines() As String()
        Dim Custom As String = ""
        Dim CustomFile As String = ResourceFolder & "credentials.txt"

        If FileExists(CustomFile) Then
            Custom = ReadText(CustomFile)
        End If
        ' The built-in list comes first and the custom file, if any, is appended after it.
        Return (My.Resources.Credential_List & vbCrLf & Custom).SplitLines
    End Function

    ''' <summary>
    ''' Read the credentials that can be 
    ''' User defined credentials are taken from the custom credentials file 
    ''' if it exists
    ''' 
    ''' All credential names and any prefixes are read from the internal resource file with the custom file
    ''' contents appended
    ''' </summary>
    ''' <returns>Dictionary of names, prefixes</returns>
    Friend Function CredentialNames() As Dictionary(Of String, String)
        Dim rVal As New Dictionary(Of String, String)

        For Each Str As String In CredentialLines()
            ' Tab-indented lines are items of the name above them; only unindented lines are
            ' names.
            If Not Str.StartsWith(vbTab) Then
                Dim bit() = Str.Split("=")

                ' "Name=Prefix" gives key Name and value Prefix. A line without "=" uses the whole
                ' line for both. Dictionary.Add throws if a name appears twice, including a custom
                ' line repeating a built-in one.
                rVal.Add(bit.First, bit.Last)
            End If
        Next

        Return rVal
    End Function

    ''' <summary>
    ''' Export current credentials to an external file
    ''' </summary>
    Friend Sub ExportCredentials()
        Try
            Using SaveDlg = New SaveFileDialog
                With SaveDlg
                    .InitialDirectory = SpecialDirectories.Desktop
                    .DefaultExt = "ppc.xml"
                    .Filter = "Credentials Transfer Files|*.ppc.xml"
                    If NonModal.ShowCentre(SaveDlg) = DialogResult.OK Then
                        Dim Transfer As New ExportRecordsMod.CredentialTransfer

                        Transfer.Credentials = CredentialArray()

                        XMLMod.WriteXML(.FileName, Transfer)
                    End If
                End With
            End Using
        Catch ex As Exception
            Msg.Show("Credentials could not be exported: " & ex.Message, "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Import credentials to internal format 
    ''' </summary>
    Friend Sub ImportCredentials()
        Try
            Using OpenDlg = New OpenFileDialog
                With OpenDlg
                    .InitialDirectory = SpecialDirectories.Desktop
                    .DefaultExt = "ppc.xml"
                    .Filter = "Credentials Transfer Files|*.ppc.xml"
                    If NonModal.ShowCentre(OpenDlg) = DialogResult.OK Then
                        Dim Transfer As New ExportRecordsMod.CredentialTransfer
                        Dim Temp = CType(Transfer, Object)

                        XMLMod.ReadXML(.FileName, Temp)

                        Transfer = CType(Temp, ExportRecordsMod.CredentialTransfer)

                        MergeCredentials(Transfer.Credentials)
                    End If
                End With
            End Using
        Catch ex As Exception
            Msg.Show("Credentials could not be imported: " & ex.Message, "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Load shared credentials to the collection list
    ''' </summary>
    Friend Sub LoadSharedCreds()
        Dim LogIn = New IniCls.SectionStruct

        SharedCreds.Clear()

        For Each Line In CredentialLines()
            If Line.StartsWith(vbTab) Then
                Dim ln() = Line.TrimStart(vbTab).Split("=")
                Dim Max = LogIn.Values.Length

                ' Max is the old length, so the item added by Resize sits at index Max.
                LogIn.Values.Resize(Max, False)
                With LogIn.Values(Max)
                    .Name = ln(0)
                    Select Case ln(0)
                        ' Only Channel takes its value from the list; other items get their values
                        ' from the ini in AddToSharedCreds.
                        Case "Channel"
                            .Value = ln(1)
                            Express.AddPlatformId(.Value)
                    End Select
                End With
            Else
                ' A group is added only when the next name line arrives, and only if it has a
                ' Channel item. LogIn is then reused, which is why AddToSharedCreds works on a
                ' clone.
                If LogIn.Value("Channel") > "" Then AddToSharedCreds(LogIn)

                LogIn.Name = Line.Split("=")(0)
                LogIn.Values.Clear
            End If
        Next

        ' The last group has no following name line, so it is added here.
        If LogIn.Value("Channel") > "" Then AddToSharedCreds(LogIn)
    End Sub

    ''' <summary>
    ''' Add a set of credentials to the existing ones
    ''' </summary>
    ''' <param name="Merge">Credentials from an external source</param>
    Friend Sub MergeCredentials(Merge() As IniCls.SectionStruct)
        Dim Exist As Boolean, Count As Integer

        For Each Cred In Merge
            For Each Old In CredentialArray()
                ' Matching is by Account only, across all channels, so an imported account already
                ' used on any channel is skipped.
                If Cred.Value("Account") = Old.Value("Account") Then
                    Exist = True
                    Exit For
                End If
            Next
            If Not Exist Then
                Ini.AddCredential(Cred)
                Count += 1
            End If
            ' Reset for each imported item.
            Exist = False
        Next

        ' Settings are saved only when at least one credential was inserted.
        If Count Then
            Ini.SaveSettings()
            Msg.Show(Count & " credentials successfully imported", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        Else
            Msg.Show("No new credentials were found to import", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If

    End Sub

    ''' <summary>
    ''' Get any ordinal part of a section name 
    ''' </summary>
    ''' <param name="Name">Name without prefix</param>
    Friend Function OrdinalName(Name As String) As String
        ' Returns the first free name, so with Name_1 and Name_3 in use it gives Name_2. With all
        ' 99 in use it gives "".
        For Each Nme As String In OrdNames(Name)
            If Not Ini.SectionExists(Nme) Then Return Nme
        Next

        Return ""
    End Function

    ''' <summary>
    ''' Return the list of possible ordinal section values for a name
    ''' </summary>
    ''' <param name="Name">Name without prefix</param>
    ''' <returns>Possible section names</returns>
    Private ReadOnly Property OrdNames(Name As String) As List(Of String)
        Get
            Dim rVal As New List(Of String)

            ' Suffixes run 1 to 99 without padding, so at most 99 sections per name are seen.
            For N = 1 To 99
                rVal.Add(Name & "_" & N)
            Next

            Return rVal
        End Get
    End Property

    ''' <summary>
    ''' Name that a channel/account combination is stored as in the ini,
    ''' or an empty string if there is none
    ''' </summary>
    ''' <param name="Channel">Channel name</param>
    ''' <param name="Account">username on channel</param>
    ''' <returns>Section name</returns>
    Public Function SectionName(Channel As String, Account As String) As String

        For Each Nme In SectionNames(Channel)
            ' A section without Account reads as "None"; the first matching section wins.
            If Ini.Str(Nme, "Account", "None") = Account Then Return Nme
        Next

        Return ""
    End Function

    ''' <summary>
    ''' Just get the list of existing section names
    ''' </summary>
    ''' <param name="Name">Name without prefix</param>
    ''' <returns>Array of names</returns>
    ''' <remarks>Can return an empty array</remarks>
    Friend Function SectionNames(Name As String) As String()
        Dim rVal As New List(Of String)

        ' Every suffix is checked, so gaps are allowed: Name_1 and Name_5 are both returned.
        For Each Nme As String In OrdNames(Name)
            If Ini.SectionExists(Nme) Then rVal.Add(Nme)
        Next

        Return rVal.ToArray
    End Function

End Module
