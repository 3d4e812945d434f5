''' <summary>
''' Keeps named carrier presets in a dictionary that is read lazily from a serialized file in the
''' resource folder and rewritten after each delete, save or migration. The first read of
''' CarrierPresets loads the file. Migration rewrites any preset whose Export is "Click &amp; Drop"
''' to "2D Label" and calls CreateOldFile on the preset file before writing it back.
''' UpdateCarrierPreset changes memory only; the file picks up that change at the next write.
''' </summary>
Public Module CarrierClientPresetsMod

#Region "Preset file"
	Private PresetFile As String = $"{ResourceFolder}carrier.presets"
	Private Presets As New Dictionary(Of String, RecordMod.CarrierStruct)

	Public ReadOnly Property CarrierPresets As Dictionary(Of String, RecordMod.CarrierStruct)
		Get
			' An empty dictionary is taken to mean "not loaded", so while the file is missing or
			' holds no presets, every access tries the read again.
			If Presets.Count = 0 Then ReadCarrierPresets()
			Return Presets
		End Get
	End Property

	Friend Sub DeleteCarrierPreset(Name As String)
		If Presets.ContainsKey(Name) Then
			Presets.Remove(Name)
			WriteCarrierPresets()
		End If
	End Sub

	Friend Sub MigrateClientPresets()
		Dim updates As Boolean = False

		' ToList takes a snapshot, because assigning to Presets while enumerating the dictionary
		' itself would throw.
		For Each Row In Presets.ToList
			If Row.Value.Export = "Click & Drop" Then
				Dim newvalue As RecordMod.CarrierStruct = Row.Value
				newvalue.Export = "2D Label"
				Presets(Row.Key) = newvalue
				updates = True
			End If
		Next

		If updates Then
			CreateOldFile(PresetFile, False)
			WriteCarrierPresets()
		End If

	End Sub

	Private Sub ReadCarrierPresets()
		If FileExists(PresetFile) Then Presets = DirectCast(FileMod.ReadSerial(PresetFile), Dictionary(Of String, RecordMod.CarrierStruct))
	End Sub

	Friend Sub SaveCarrierPreset(Name As String, Carrier As RecordMod.CarrierStruct)
		' Dictionary.Add throws if Name already exists; use UpdateCarrierPreset to replace an
		' entry.
		Presets.Add(Name, Carrier)
		WriteCarrierPresets()
	End Sub

	Public Sub UpdateCarrierPreset(ByVal Name As String, ByVal Preset As RecordMod.CarrierStruct)
		If Presets.ContainsKey(Name) Then
			Presets(Name) = Preset
		End If
	End Sub

	Private Sub WriteCarrierPresets()
		FileMod.WriteSerial(PresetFile, Presets)
	End Sub

#End Region

End Module
