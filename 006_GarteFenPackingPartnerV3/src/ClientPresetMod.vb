' Keeps named carrier presets in a dictionary. The dictionary is loaded from a serialised file on
' first use and written back after each add or delete.
Imports System.Collections.Generic

Public Module ClientPresetMod
    Private PresetFile As String = $"{ResourceFolder}carrier.presets"
    Private Presets As New Dictionary(Of String, CarrierStruct)

    Public ReadOnly Property ClientPresets As Dictionary(Of String, CarrierStruct)
        Get
            ' An empty dictionary triggers a read, so with no file or no presets the file is
            ' checked again on every access.
            If Presets.Count = 0 Then
                ReadCarrierPresets()
            End If
            Return Presets
        End Get
    End Property

    Public ReadOnly Property ClientPresetList As String()
        Get
            Dim ClientNames As String() = {}
            ' "None" is always the first entry, before the preset names.
            ClientNames.Add("None")
            For Each Item In ClientPresets
                ClientNames.Add(Item.Key)
            Next
            Return ClientNames
        End Get
    End Property

    Friend Sub DeleteCarrierPreset(Name As String)
        ' This uses the field directly, so a name is found only once the presets have been loaded
        ' through ClientPresets.
        If Presets.ContainsKey(Name) Then
            Presets.Remove(Name)
            WriteClientPresets()
        End If
    End Sub

    Private Sub ReadCarrierPresets()
        If FileExists(PresetFile) Then
            Presets = ReadSerial(PresetFile)
        End If
    End Sub

    Friend Sub SaveClientPreset(Name As String, Carrier As CarrierStruct)
        ' Dictionary.Add throws on a name that already exists.
        ClientPresets.Add(Name, Carrier)
        WriteClientPresets()
    End Sub

    Public Sub UpdateClientPreset(Name As String, Preset As CarrierStruct)
        ' Only the in-memory entry changes; the file is rewritten on the next save or delete.
        If Presets.ContainsKey(Name) Then
            Presets(Name) = Preset
        End If
    End Sub

    Private Sub WriteClientPresets()
        WriteSerial(PresetFile, Presets)
    End Sub
End Module
