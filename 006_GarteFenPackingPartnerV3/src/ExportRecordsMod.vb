' Builds export text for records by filling a template map with record and invoice-item fields,
' and runs the export dialog between the record tab's start and finish actions. CreateExport picks
' single-line or per-item output from the map's prefix. Each line goes through a script hook and
' then FieldsMod, and control codes are replaced once on the whole result.
Imports System.Text
Imports System.Xml.Serialization

Public Module ExportRecordsMod

  Public Const CQ = ""","""
  Public Const SQ = """"

  Public Structure ExpressTransfer
    Public Express As IniCls.SectionStruct
    Public Credentials() As IniCls.SectionStruct
  End Structure

  Public Structure CredentialTransfer
    Public Credentials() As IniCls.SectionStruct
  End Structure

  Friend Function CreateExport(ByVal Record As RecordMod.RecordStruct,
                               ByVal Map As String) As String
    Dim iStr = New System.Text.StringBuilder
    Dim Line As String = ""
    ' A "{SL}" map yields one line for the record; any other map is repeated once for each invoice
    ' item.
    If Map.StartsWith("{SL}") Then
      Line = Map.Substring(4)
      ReplaceCSVRecord(Record, Line)
      iStr.Append(Line)
    Else 'SR
      For Each Item In Record.Invoice.Items
        If Map.StartsWith("{SR}") Then
          Line = Map.Substring(4)
          ' From the first item with a non-zero Index on, Record is reset to its default value for
          ' all later lines, so only earlier lines get real record fields.
          If Item.Index <> 0 Then
            Record = Nothing
          End If
        Else
          Line = Map
        End If
        ReplaceCSVRecord(Record, Line)
        ReplaceCSVItem(Item, Line)
        iStr.Append(Line)
      Next Item
    End If
    FieldsMod.ReplaceCodes(iStr)
    Return iStr.ToString
  End Function

  Friend Function EnsureExtension(ByVal File As String,
                                   ByVal Ext As String) As String
    If FileMod.ExtensionPart(File) > "" Then Return File
    ' Avoids a doubled dot: "out." with ".csv" gives "out.csv".
    If File.EndsWith(".") AndAlso Ext.StartsWith(".") Then Return File & Ext.Substring(1)
    Return File & Ext
  End Function

  Friend Sub ExportRecordsToFile(ByVal Records() As RecordMod.RecordStruct)
    ' Nothing happens when StartAction fails; FinishAction runs whether or not the dialog is
    ' confirmed.
    If PublicMod.RecordTab.StartAction = False Then Exit Sub
    Using Form = New CSVExportDlg With {
        .Records = Records
      }
      If Form.ShowDialog = DialogResult.OK Then Form.ExportRecordsToFile()
    End Using
    PublicMod.RecordTab.FinishAction()
  End Sub

  Friend Function IsSystemFolder(ByVal Folder As String) As Boolean
    If Folder = CommonMod.SpecialDirectories.Desktop Then
      Return True
    ElseIf Folder = CommonMod.SpecialDirectories.MyDocuments Then
      Return True
    End If
    Return False
  End Function

  Private Sub ReplaceCSVItem(ByVal Item As RecordMod.ItemStruct,
                             ByRef Line As String)
    ' The script hook may return a changed item, which is then used to fill the line.
    Item = ScriptEvents.Export_ReplaceItem(Line, Item)
    FieldsMod.ReplaceItem(Item, Line)
  End Sub

  Private Sub ReplaceCSVRecord(ByVal Record As RecordMod.RecordStruct,
                               ByRef Map As String)
    ' Record is a copy, so script changes and defaults never reach the caller's record.
    Record = ScriptEvents.Export_ReplaceRecord(Map, Record)
    FieldsMod.ReplaceDefaults(Record)
    FieldsMod.ReplaceRecord(Record, Map)
    FieldsMod.ReplaceContactLines(Record.Customer, "{Cus", Map)
    FieldsMod.ReplaceContactLines(Record.Delivery, "{Del", Map)
    FieldsMod.ReplaceInvoice(Record.Invoice, Map)
    FieldsMod.ReplaceCarrier(Record.Carrier, Map)
    FieldsMod.ReplaceStatus(Record.Status, Map)
  End Sub

End Module
