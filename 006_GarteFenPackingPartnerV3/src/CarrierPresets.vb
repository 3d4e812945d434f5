''' <summary>
''' Keeps a module-level array of named carrier presets, loads it from a serialized file in the data
''' folder, saves it back there, and copies it into the UI. LoadCarrierPresets fills the array.
''' GetCarrierPresets and ListPresetMenu copy it into a combo box or a menu. SetCarrierPresets takes
''' the edited combo box contents back, sorts them by name and writes the file. The CarrierPresets
''' property returns this same array, so the presets must be loaded before any list is filled.
''' </summary>
Module CarrierPresetMod
    Private PresetFile As String = DataFolder & "carrier.quick"
    Private Presets As QuickCarrierStruct() = {}

    Public Sub GetCarrierPresets(ByVal Box As ComboBox)
        Box.Items.Clear()
        If Presets.Length > 0 Then
            For Each Pre As QuickCarrierStruct In Presets
                Box.Items.Add(Pre)
            Next
        End If
    End Sub
    Public Sub ListPresetMenu(ByVal Menu As ToolStripItemCollection)
        ' The first two menu items are fixed and kept, and every later item is removed so a
        ' rebuild adds no duplicates; for example, 2 fixed items plus a separator and 3 names (6
        ' items) shrink back to 2.
        If Menu.Count > 2 Then
            Do While Menu.Count > 2
                Menu.RemoveAt(2)
            Loop
        End If
        If Presets.Length > 0 Then
            Menu.Add("-")
            For Each Pre As QuickCarrierStruct In Presets
                Menu.Add(Pre.Name)
            Next
        End If
    End Sub
    Public Sub LoadCarrierPresets()
        If FileExists(PresetFile) Then
            Presets = ReadSerial(PresetFile)
            If Presets Is Nothing Then ExtensionMod.Clear(Presets)
        Else
            Presets.Clear()
        End If
    End Sub

    Public ReadOnly Property CarrierPresets() As QuickCarrierStruct()
        Get
            Return Presets
        End Get
    End Property

    Public Sub SetCarrierPresets(ByVal Box As ComboBox)
        Presets.Resize(Box.Items.Count - 1, False)
        Dim Count As Integer
        For Each Vals As Object In Box.Items
            Presets(Count) = Vals
            Count += 1
        Next
        WriteCarrierPresets()
    End Sub
    Private Sub WriteCarrierPresets()
        ' Sorting goes through QuickCarrierStruct.CompareTo, a culture-sensitive comparison of
        ' Name, so the file and later lists come out in name order.
        Array.Sort(Presets)
        WriteSerial(PresetFile, Presets)
    End Sub

End Module

<Serializable>
Public Structure QuickCarrierStruct
    Implements IComparable(Of QuickCarrierStruct)
    Dim Name As String
    Dim Carrier As RecordMod.CarrierStruct
    Public Function CompareTo(ByVal other As QuickCarrierStruct) As Integer Implements IComparable(Of QuickCarrierStruct).CompareTo
        Return Name.CompareTo(other.Name)
    End Function
    Public Overrides Function ToString() As String
        Return Name
    End Function
End Structure
