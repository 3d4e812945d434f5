''' <summary>
''' The program's calls into the user's script. Each hook calls the script routine of the same
''' name; when the script has none (or returns Nothing) the program goes on with the value shown
''' as the fallback: the object passed in, an empty list, "" or the Boolean given.
''' </summary>
Module ScriptEvents

#Region " Helpers "
  Private Function Names(Value As Object) As String()
    If TypeOf Value Is IEnumerable AndAlso Not TypeOf Value Is String Then
      Return CType(Value, IEnumerable).Cast(Of Object).Select(Function(v) CStr(v)).ToArray
    End If
    Return {}
  End Function
#End Region

#Region " Script "
  Sub Script_Load()
    ScriptMod.InvokeScript("Script_Load")
  End Sub

  Sub Script_Start()
    ScriptMod.InvokeScript("Script_Start")
  End Sub

  Sub Script_Stop()
    ScriptMod.InvokeScript("Script_Stop")
  End Sub
#End Region

#Region " Browser "
  Sub Browser_NavigationStarting(Sender As Object, e As Object)
    ScriptMod.InvokeScript("Browser_NavigationStarting", Sender, e)
  End Sub

  Sub Browser_NavigationCompleted(Sender As Object, e As Object)
    ScriptMod.InvokeScript("Browser_NavigationCompleted", Sender, e)
  End Sub

  Sub Browser_ContentLoaded(Sender As Object, e As Object)
    ScriptMod.InvokeScript("Browser_ContentLoaded", Sender, e)
  End Sub

  Sub Browser_ContentUpdated(Sender As Object, e As Object)
    ScriptMod.InvokeScript("Browser_ContentUpdated", Sender, e)
  End Sub
#End Region

#Region " Collect "
  Function Collect_Start(Collect As Object, Channel As Object) As Boolean
    Return CBool(ScriptMod.InvokeReturn("Collect_Start", Collect, Channel, True))
  End Function

  Function Collect_NewRecord(Record As Object) As Object
    Return ScriptMod.InvokeParam("Collect_NewRecord", Record)
  End Function

  Function Collect_PrepareRecord(Record As Object) As Object
    Return ScriptMod.InvokeParam("Collect_PrepareRecord", Record)
  End Function

  Function Collect_RecordChecked(Record As Object) As Object
    Return ScriptMod.InvokeParam("Collect_RecordChecked", Record)
  End Function

  Function Collect_MapItems(Item As Object) As Object
    Return ScriptMod.InvokeParam("Collect_MapItems", Item)
  End Function

  Sub Collect_RecordCollected(Collect As Object)
    ScriptMod.InvokeScript("Collect_RecordCollected", Collect)
  End Sub

  Sub Collect_PageCollected(Collect As Object)
    ScriptMod.InvokeScript("Collect_PageCollected", Collect)
  End Sub
#End Region

#Region " Carrier "
  Function Carrier_AddCarrier(Amazon As Boolean) As String()
    Return Names(ScriptMod.InvokeScript("Carrier_AddCarrier", Amazon))
  End Function

  Function Carrier_AddExport() As String()
    Return Names(ScriptMod.InvokeScript("Carrier_AddExport"))
  End Function

  Function Carrier_AddAccount(Export As String) As String()
    Return Names(ScriptMod.InvokeScript("Carrier_AddAccount", Export))
  End Function

  ''' <summary>
  ''' The five field labels the carrier picker shows for an export; Nothing (the field off) for
  ''' each one the script does not name.
  ''' </summary>
  Function Carrier_AddLabels(Export As String) As String()
    Dim Labels = Names(ScriptMod.InvokeScript("Carrier_AddLabels", Export))
    ReDim Preserve Labels(4)
    Return Labels
  End Function

  Function Carrier_AddFormat(Export As String) As String()
    Return Names(ScriptMod.InvokeScript("Carrier_AddFormat", Export))
  End Function

  Function Carrier_AddCode(Export As String) As String()
    Return Names(ScriptMod.InvokeScript("Carrier_AddCode", Export))
  End Function

  Function Carrier_AddClass(Export As String) As String()
    Return Names(ScriptMod.InvokeScript("Carrier_AddClass", Export))
  End Function

  Function Carrier_AddService(Export As String) As String()
    Return Names(ScriptMod.InvokeScript("Carrier_AddService", Export))
  End Function

  Function Carrier_TrackUrl(Carrier As Object) As String
    Return CStr(ScriptMod.InvokeReturn("Carrier_TrackUrl", Carrier, ""))
  End Function

  Function Carrier_LabelMatched(Img As Object, Record As Object) As Object
    Return ScriptMod.InvokeParam("Carrier_LabelMatched", Img, Record)
  End Function

  Function Carrier_ExtractPDF(PDF As Object, Index As Integer) As Object
    Return ScriptMod.InvokeScript("Carrier_ExtractPDF", PDF, Index)
  End Function

  Sub Carrier_InitLabel(IsSingle As Boolean)
    ScriptMod.InvokeScript("Carrier_InitLabel", IsSingle)
  End Sub

  Function Carrier_BeforeCreateDemand(Record As Object) As Object
    Return ScriptMod.InvokeParam("Carrier_BeforeCreateDemand", Record)
  End Function

  Function Carrier_CreateLabel(Record As Object) As Object
    Return ScriptMod.InvokeParam("Carrier_CreateLabel", Record)
  End Function

  Sub Carrier_BeforeQueryDemand(Records As Object)
    ScriptMod.InvokeScript("Carrier_BeforeQueryDemand", Records)
  End Sub

  Sub Carrier_AfterConfirmLabel(Records As Object)
    ScriptMod.InvokeScript("Carrier_AfterConfirmLabel", Records)
  End Sub

  Function Carrier_ImportTracking(Track As Object) As Boolean
    Return CBool(ScriptMod.InvokeReturn("Carrier_ImportTracking", Track, False))
  End Function
#End Region

#Region " Records "
  Function Records_Filter(Record As Object, Entry As String) As Boolean
    Return CBool(ScriptMod.InvokeReturn("Records_Filter", Record, Entry, False))
  End Function

  Function Records_ShipRule(Record As Object) As String
    Return CStr(ScriptMod.InvokeReturn("Records_ShipRule", Record, ""))
  End Function

  Function Records_ShipExtra(Record As Object, Part As Object, Extra As String) As String
    Return CStr(ScriptMod.InvokeParam("Records_ShipExtra", Record, Part, Extra))
  End Function

  Function Records_AmendRecord(Record As Object) As Object
    Return ScriptMod.InvokeParam("Records_AmendRecord", Record)
  End Function

  Function Records_AmendShipping(Record As Object) As Object
    Return ScriptMod.InvokeReturn("Records_AmendShipping", Record, Record.Carrier)
  End Function

  Function Records_BeforeShipping(Record As Object) As Object
    Return ScriptMod.InvokeParam("Records_BeforeShipping", Record)
  End Function

  Function Records_AfterShipping(Record As Object) As Object
    Return ScriptMod.InvokeParam("Records_AfterShipping", Record)
  End Function

  Function Records_CanDespatch(Record As Object) As Boolean
    Return CBool(ScriptMod.InvokeReturn("Records_CanDespatch", Record, False))
  End Function

  Function Records_CombineDetail(Record As Object) As String
    Return CStr(ScriptMod.InvokeReturn("Records_CombineDetail", Record, ""))
  End Function

  Function Records_ProductImage(Src As String) As Image
    Return TryCast(ScriptMod.InvokeScript("Records_ProductImage", Src), Image)
  End Function

  Function Records_AddSortMenu(Names As List(Of String)) As Object
    Return ScriptMod.InvokeParam("Records_AddSortMenu", Names)
  End Function

  Sub Records_RowCreated(Row As Object, Record As Object)
    ScriptMod.InvokeScript("Records_RowCreated", Row, Record)
  End Sub

  Sub Records_ViewClicked(Row As Object, Element As Object)
    ScriptMod.InvokeScript("Records_ViewClicked", Row, Element)
  End Sub

  Sub Records_BeforeMarkPrinted(Records As Object)
    ScriptMod.InvokeScript("Records_BeforeMarkPrinted", Records)
  End Sub

  Sub Records_AfterMarkPrinted(Records As Object)
    ScriptMod.InvokeScript("Records_AfterMarkPrinted", Records)
  End Sub

  Sub Records_BeforeMarkShipped(Records As Object)
    ScriptMod.InvokeScript("Records_BeforeMarkShipped", Records)
  End Sub

  Sub Records_AfterMarkShipped(Records As Object)
    ScriptMod.InvokeScript("Records_AfterMarkShipped", Records)
  End Sub

  Sub Records_AfterOrderItems(Record As Object)
    ScriptMod.InvokeScript("Records_AfterOrderItems", Record)
  End Sub

  Sub Records_AfterOrderRecords(Records As Object)
    ScriptMod.InvokeScript("Records_AfterOrderRecords", Records)
  End Sub
#End Region

#Region " Print "
  Sub Print_BeginPrint(Records As Object, Type As Object)
    ScriptMod.InvokeScript("Print_BeginPrint", Records, Type)
  End Sub

  Sub Print_AfterPrint(Records As Object, Type As Object)
    ScriptMod.InvokeScript("Print_AfterPrint", Records, Type)
  End Sub

  Sub Print_BeforeReplace(Record As Object, Html As Object)
    ScriptMod.InvokeScript("Print_BeforeReplace", Record, Html)
  End Sub

  Sub Print_ReplaceCell(Item As Object, Html As Object)
    ScriptMod.InvokeScript("Print_ReplaceCell", Item, Html)
  End Sub

  Sub Print_ReplaceFrame(Record As Object, Field As Object)
    ScriptMod.InvokeScript("Print_ReplaceFrame", Record, Field)
  End Sub

  Function Print_ReplaceBarcode(Field As Object) As Boolean
    Return CBool(ScriptMod.InvokeReturn("Print_ReplaceBarcode", Field, False))
  End Function

  Function Print_ReplaceRule(Record As Object, ItemIndex As Integer) As String
    Return CStr(ScriptMod.InvokeReturn("Print_ReplaceRule", Record, ItemIndex, ""))
  End Function

  Sub Print_CreateList(List As Object)
    ScriptMod.InvokeScript("Print_CreateList", List)
  End Sub

  Function Print_GroupPickingItem(Item As Object, Group As Object) As Boolean
    Return CBool(ScriptMod.InvokeReturn("Print_GroupPickingItem", Item, Group, False))
  End Function

  Function Print_SortPickingRow(Item As Object) As String
    Return CStr(ScriptMod.InvokeReturn("Print_SortPickingRow", Item, ""))
  End Function

  Sub Print_AmendPickingRow(Item As Object, Table As Object)
    ScriptMod.InvokeScript("Print_AmendPickingRow", Item, Table)
  End Sub

  Sub Print_AppendPickingRow(Table As Object)
    ScriptMod.InvokeScript("Print_AppendPickingRow", Table)
  End Sub
#End Region

#Region " Orders, export, despatch, express, reports "
  Sub Order_BeforeCreate(Dialog As Object)
    ScriptMod.InvokeScript("Order_BeforeCreate", Dialog)
  End Sub

  Sub Order_AfterCreate(Dialog As Object)
    ScriptMod.InvokeScript("Order_AfterCreate", Dialog)
  End Sub

  Sub Order_BeforeEdit(Dialog As Object)
    ScriptMod.InvokeScript("Order_BeforeEdit", Dialog)
  End Sub

  Sub Order_AfterEdit(Dialog As Object)
    ScriptMod.InvokeScript("Order_AfterEdit", Dialog)
  End Sub

  Function Export_ReplaceItem(Line As Object, Item As Object) As Object
    Return ScriptMod.InvokeParam("Export_ReplaceItem", Line, Item)
  End Function

  Function Export_ReplaceRecord(Map As Object, Record As Object) As Object
    Return ScriptMod.InvokeParam("Export_ReplaceRecord", Map, Record)
  End Function

  Function Update_Start(Despatch As Object) As Boolean
    Return CBool(ScriptMod.InvokeReturn("Update_Start", Despatch, True))
  End Function

  Sub Update_End(Despatch As Object)
    ScriptMod.InvokeScript("Update_End", Despatch)
  End Sub

  Function Update_QueueRecord(Record As Object) As Object
    Return ScriptMod.InvokeParam("Update_QueueRecord", Record)
  End Function

  Sub Update_BeforeUpdateRecord(Despatch As Object)
    ScriptMod.InvokeScript("Update_BeforeUpdateRecord", Despatch)
  End Sub

  Sub Update_AfterUpdateRecord(Despatch As Object)
    ScriptMod.InvokeScript("Update_AfterUpdateRecord", Despatch)
  End Sub

  Function Express_ImportActive() As Boolean
    Return CBool(ScriptMod.InvokeReturn("Express_ImportActive", False))
  End Function

  Function Express_ImportName() As String
    Return CStr(ScriptMod.InvokeReturn("Express_ImportName", ""))
  End Function

  Function Express_DownloadComplete(Records As Object) As Object
    Return ScriptMod.InvokeParam("Express_DownloadComplete", Records)
  End Function

  Function Express_ImportComplete(Records As Object) As Object
    Return ScriptMod.InvokeParam("Express_ImportComplete", Records)
  End Function

  Function Express_RecordExtracted(Record As Object) As Object
    Return ScriptMod.InvokeParam("Express_RecordExtracted", Record)
  End Function

  Sub Express_QueueDespatched(Records As Object)
    ScriptMod.InvokeScript("Express_QueueDespatched", Records)
  End Sub

  Function Reports_AddReports() As String()
    Return Names(ScriptMod.InvokeScript("Reports_AddReports"))
  End Function

  Function Dashboard_CreateJSON() As String
    Return CStr(ScriptMod.InvokeReturn("Dashboard_CreateJSON", ""))
  End Function

  Function Dashboard_AmendJSON(Json As String) As String
    Return CStr(ScriptMod.InvokeParam("Dashboard_AmendJSON", Json))
  End Function
#End Region

End Module
