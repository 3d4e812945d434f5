''' <summary>
''' Holds the quick carrier presets in a module-level array that is loaded from a serialized file in
''' the data folder and kept sorted in memory. The array fills a combo box for editing or a menu for
''' picking. Edited combo box items replace the array and are written back to the file.
''' LoadQuickPresets has to run first, because until then the array is empty and the other methods
''' have nothing to show or migrate.
''' </summary>
Module CarrierQuickPresets
  Private QuickFile As String = DataFolder & "carrier.quick"
  Private Presets() As QuickCarrierStruct = {}

  Public Sub GetQuickPresets(ByVal Box As ComboBox)
    Box.Items.Clear()

    If Presets.Length > 0 Then
      For Each Preset In Presets
        Box.Items.Add(Preset)
      Next
    End If
  End Sub

  Public Sub ListQuickMenu(ByVal Menu As ToolStripItemCollection)
    ' Item 0 of the menu stays in place, and a separator is added before the preset names only
    ' when there are presets to list.
    If Menu.Count > 1 Then While Menu.Count > 1 : Menu.RemoveAt(1) : End While   'Remove all except the first item

    If Presets.Length > 0 Then
      Menu.Add("-")

      For Each Preset In Presets
        Menu.Add(Preset.Name)
      Next
    End If
  End Sub

  Public Sub LoadQuickPresets()
    If FileExists(QuickFile) Then
      Presets = ReadSerial(QuickFile)
      If Presets IsNot Nothing Then Array.Sort(Presets)
    End If

    ' A missing file or a Nothing result from ReadSerial leaves an empty array, so the Length
    ' checks and loops elsewhere still work.
    If Presets Is Nothing Then ReDim Presets(-1)
  End Sub

  Friend Sub MigrateQuickPresets()
    Dim Fnd As Boolean = False

    For I As Integer = 0 To Presets.Count - 1
      Dim Quick As QuickCarrierStruct = Presets(I)

      If Quick.Carrier.Export = "Click & Drop" Then
        Quick.Carrier.Export = "2D Label"
        ' The changed copy is stored back into the array so that WriteQuickPresets saves the new
        ' Export value.
        Presets(I) = Quick
        Fnd = True
      End If
    Next

    If Fnd Then
      CreateOldFile(QuickFile, False)
      WriteQuickPresets()
    End If
  End Sub

  Public ReadOnly Property QuickPresets As QuickCarrierStruct()
    Get
      Return Presets
    End Get
  End Property

  Public Sub SetQuickPresets(ByVal Box As ComboBox)
    ' An empty box gives ReDim Presets(-1), which is an empty array.
    ReDim Presets(Box.Items.Count - 1)
    Dim X As Integer

    For Each O As Object In Box.Items
      Presets(X) = O
      X += 1
    Next

    WriteQuickPresets()
  End Sub

  Private Sub WriteQuickPresets()
    WriteSerial(QuickFile, Presets)
    ' The sort happens after writing, so the file keeps the combo box order while memory holds the
    ' sorted order.
    Array.Sort(Presets)
  End Sub
End Module
