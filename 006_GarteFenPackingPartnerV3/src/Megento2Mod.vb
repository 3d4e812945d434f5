''' <summary>
''' Sets a sale's stream from its order number prefix, the text before the first hyphen or
''' underscore, then fills its IOSS value.
''' </summary>
Module Megento2Mod

  Friend Sub GetMagentoExtra(ByRef Record As RecordMod.RecordStruct)
    On Error Resume Next
    Select Case Record.SaleID.Split("-_".ToArray).First
      Case "am"
        Record.Stream = "Amazon"
      Case "ebay"
        Record.Stream = "eBay"
      Case "fruugo"
        Record.Stream = "Fruugo"
      Case "OnBuy"
        Record.Stream = "OnBuy"
    End Select
    GetIOSSValue(Record)
  End Sub

End Module
