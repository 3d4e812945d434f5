''' <summary>
''' Fixed-name hooks that pass packing events to ScriptMod: a scanned barcode, a scanned record, a
''' layout-name request passing "" as its last argument, and carrier naming, each returning the
''' script's result.
''' </summary>
Module PackingEvents

   Function Packing_BarcodeScanned(Scan As String) As String
      Return ScriptMod.InvokeParam("Packing_BarcodeScanned", Scan)
   End Function

   Function Packing_LayoutName(Record As RecordMod.RecordStruct) As String
      Return ScriptMod.InvokeReturn("Packing_LayoutName", Record, "")
   End Function

   Function Packing_RecordScanned(Record As RecordMod.RecordStruct) As RecordMod.RecordStruct
      Return ScriptMod.InvokeParam("Packing_RecordScanned", Record)
   End Function

   Function Packing_SetCarrierNames()
      Return ScriptMod.InvokeScript("Packing_SetCarrierNames")
   End Function
End Module
