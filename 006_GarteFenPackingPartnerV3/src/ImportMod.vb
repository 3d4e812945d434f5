' Imports sale records from a chosen file or a script channel through ImportSalesDlg.
' ImportRecords routes the dialog result: OK goes to ConfirmImport, and Retry goes to
' ShowErrorDialog, which first uses RemoveFailed to drop records not in the Collected state.
' ConfirmImport shows every record as an HTML table with checkboxes. It passes the checked
' records, under the channel name "Import", to TransferToCollected. FolderSync.SyncMode becomes
' Records only when ImportRecords returns True.
Imports System.Text

Public Module ImportMod
  Private Channel As CollectCls

  Private Function ConfirmImport(ByRef Records() As RecordStruct) As Boolean
    ' With Resume Next, a failing statement while building the table is skipped and the rest of
    ' the HTML is still produced.
    On Error Resume Next

    Cursor.Current = Cursors.WaitCursor
    ' CInt(True) is -1 in VB, so ColSpan is 3 when images are shown (image, line and money cells)
    ' and 2 when they are not.
    Dim ColSpan As Integer = 2 - CInt(Gbl.ShowImages)
    Dim Data As New StringBuilder
    Data.AppendFormat("<table style='width:100%;{0}'><thead id=header><th width=24px><th width=18% id='Delivery Address'><th width=18% id='Details'><th id='Products'></thead><tbody id=rows>", TopMargin)

    For Each Rec In Records
      With Rec
        ' accept the record
        Data.AppendFormat("<tr valign=top id={0}><td style='text-align:center'><input type=checkbox checked=true name=check id={1} trailid={2}><td>{3}<td>",
                          .Index, .Luid, .TrailID, HtmlText(.Delivery.Address).Replace(vbCrLf, "<br>"))
        Data.AppendFormat("<a href='{0}' target='viewer'>{1}</a>, ", HtmlText(.SaleURL), HtmlText(.SaleID))
        Data.AppendFormat("<br>{0}<br>{1}<br>{2}<br>{3}<td>", HtmlText(.Channel), HtmlText(.SellerID), FmtDate(.SaleDate, DateFormatEnum.Medium), HtmlText(.ShipMethod))

        ' invoice
        Data.Append("<table style=width:100%;border:none>")
        For Each Item In .Invoice.Items
          With Item
            Data.AppendFormat("<tr class=non id=item:{0}>", .Index)

            ' product image
            If Gbl.ShowImages Then
              If .Image > "" Then
                ' The image first shows the imageload placeholder, and the real image address is
                ' kept in the title. Clicking copies the title into src, so the product image
                ' loads only on demand.
                Data.AppendFormat("<td class=tnon style=width:42px><img style='width:40px;cursor:hand' onclick='this.src=this.title;' src='{0}' title='{1}'> ", ImageUri("imageload"), HtmlText(.Image))
              Else
                Data.AppendFormat("<td class=tnon style=width:42px><img style='width:40px' src='{0}' title='No image in the import'> ", ImageUri("imagenone"))
              End If
            Else
              Data.Append("<td>")
            End If

            ' the line
            Data.AppendFormat("<td width=100% class=tnon><div><b>{0}</b>" & ChrW(160) & "x {1} <span style=color:darkblue><span title='Loc'>{2}</span>" & ChrW(160) & ChrW(160) & "<span title='Sku'>{3}</span>" & ChrW(160) & ChrW(160) & "<span title='Code'>{4}</span></div>",
                              .Quantity, HtmlText(.FullNative), HtmlText(.Location), HtmlText(.SKU), HtmlText(.Code))

            ' the money
            Data.AppendFormat("<td class='tnon rgt' width=12%>{0}<br>{1}%<br>{2}",
                             .Cost.fCur2, .TaxRate, .Total.fCur2)

          End With
        Next

        ' any IOSS value
        If CBool(.Invoice.IOSSValue) Then
          Data.AppendFormat("<tr class=non><td colspan={0} class='tnon rgt' style=color:darkmagenta>IOSS: {1} {2}</td></tr>", ColSpan, HtmlText(.Invoice.IOSSNumber), .Invoice.IOSSValue.fCur2)
        End If

        ' invoice totals
        Data.AppendFormat("<tr class=non><td colspan={0} class='tnon rgt'>{1}" & ChrW(160) & "Kgs, {2} {3}</td></tr></table>",
                          ColSpan, .Carrier.Weight.fWgt("0.000"), HtmlText(.Invoice.Currency), .Invoice.Total.fCur2)
      End With
    Next

    Data.Append("</tbody></table>")

    Using Dlg As New ConfirmDlg
      Dlg.InnerHtml = Data.ToString
      Dlg.Text = "Confirm import sales"
      Dlg.Caption = "Confirm import of {0} sales"
      Dlg.HelpTopic = "Tab-Records/import-records.html"

      Cursor.Current = Cursors.Default
      If Dlg.ShowDialog(MainFrm) = DialogResult.OK Then
        ' get the confirmed records
        Dlg.GetConfirmed(Records, Nothing, Nothing)

        ' transfer to Final
        Channel = New CollectCls
        Channel.Channel = "Import"
        Channel.Records = Records
        TransferToCollected(Channel)
      End If

      ' True is returned whether the dialog was accepted or cancelled, so a cancelled confirmation
      ' still switches the sync mode to Records.
      Return True
    End Using
  End Function

  Private Function HtmlText(Value As Object) As String
    ' Convert.ToString turns Nothing into an empty string, so missing fields render as blank
    ' cells.
    Return System.Net.WebUtility.HtmlEncode(Convert.ToString(Value))
  End Function

  Private Sub ImportFile(Filename As String)
    ' OK go import
    Using Dlg As New ImportSalesDlg
      Dlg.FileName = Filename
      Dlg.Action = ImportSalesDlg.ActionEnum.FileImport
      ' Defaults come from the Importing section: skip the first line, and read dates as dmy.
      Dlg.SkipFirst = Ini("Importing", "SkipFirstLine", True)
      Dlg.DefChannel = Ini.Str("Importing", "DefaultChannel", "")
      Dlg.DefSellerID = Ini.Str("Importing", "DefaultSellerID", "")
      Dlg.DefCurrency = Ini.Str("Importing", "DefaultCurrency", "")
      Dlg.DateFormat = Ini.Str("Importing", "DateFormat", "dmy")

      Dlg.Template = ReadText(ResourceFolder & "Import_CSV.txt")
      ' The folder is saved under Import/FileFolder, which ImportFromFile reads back as the next
      ' starting directory.
      Ini.Write("Import", "FileFolder", FolderPart(Filename, True))

      ' process the records
      If ImportRecords(Dlg) Then
        ' show them as new
        FolderSync.SyncMode = FolderSync.SyncModeEnum.Records
      Else
        FolderSync.SyncMode = FolderSync.SyncModeEnum.None
      End If
    End Using
  End Sub

  Public Sub ImportFromFile()
    Using Opener As New OpenFileDialog
      Opener.Title = "Import records from file"
      Opener.Filter = "Import Files|*.csv;*.txt;*.tab;*.xml;*.xls;*.xlsx|All files|*.*"
      Opener.FilterIndex = 0
      Opener.InitialDirectory = Ini.Str("Import", "FileFolder", FileIO.SpecialDirectories.MyDocuments)

      If ShowCentre(Opener) = DialogResult.OK Then
        ImportFile(Opener.FileName)
      End If
    End Using
  End Sub

  Public Sub ImportFromScript(Channel As String)
    ' OK go import
    Using Dlg As New ImportSalesDlg
      Dlg.Channel = Channel
      Dlg.Action = ImportSalesDlg.ActionEnum.ScriptImport

      ' process the records
      If ImportRecords(Dlg) Then
        ' show them as new
        FolderSync.SyncMode = FolderSync.SyncModeEnum.Records
      Else
        FolderSync.SyncMode = FolderSync.SyncModeEnum.None
      End If
    End Using
  End Sub

  Private Function ImportRecords(Dlg As ImportSalesDlg) As Boolean
    ' Any result other than OK or Retry returns False, leaving the sync mode at None.
    Select Case Dlg.ShowDialog
      Case DialogResult.OK
        ' confirm dialog you've checked everything
        Return ConfirmImport(Dlg.Records)

      Case DialogResult.Retry
        ' picked up an error
        Return ShowErrorDialog(Dlg.Records)
    End Select

    Return False
  End Function

  Private Sub RemoveFailed(ByRef Records() As RecordStruct)
    On Error Resume Next

    ' remove the failed ones
    Dim Li As Integer

    ' Kept records are moved down in place. Li never exceeds the current position, so no record is
    ' overwritten before it is read. For example, Collected, Failed, Collected leaves two records
    ' with Index 0 and 1.
    For Each Rec In Records
      With Rec
        If .Status.TrailState = TrailStateEnum.Collected Then
          .Index = Li
          Records(Li) = Rec
          Li += 1
        End If
      End With
    Next

    ' If no record is Collected, Li is 0 and the array becomes empty (0 To -1).
    ReDim Preserve Records(0 To Li - 1)
  End Sub

  Private Function ShowErrorDialog(Records As RecordStruct()) As Boolean
    ' something arrived bad and they want to TryAgain or Cancel
    Using Dlg As New CollectErrorDlg
      Dlg.Text = "Import record errors"
      Dlg.Records = Records
      ' Retry is hidden, so only OK and Cancel are offered. A dialog result other than these
      ' returns False.
      Dlg.BtnRetry.Visible = False

      Select Case Dlg.ShowDialog
        Case DialogResult.OK
          ' remove failed ones and confirm the remainder
          RemoveFailed(Dlg.Records)
          Return ConfirmImport(Dlg.Records)

        Case DialogResult.Cancel
          ' send to 'new' but don't bother with the rest
          Return False
      End Select
    End Using
  End Function
End Module
