''' <summary>
''' Exports records to a CSV file: a first line of titles, then the map line filled by
''' ExportRecordsMod.CreateExport for each record. Both lines are kept in the Export settings.
''' </summary>
Friend Class CSVExportDlg

    Friend Records As RecordMod.RecordStruct()

    Private Sub CSVExportDlg_Load(sender As Object, e As EventArgs) Handles Me.Load
        txHeader.Text = Ini.Str("Export", "Header", "Channel,Sale ID,Name,Postcode,SKU,Quantity")
        txMap.Text = Ini.Str("Export", "Map", "{Q}{Channel}{Q},{Q}{SaleID}{Q},{Q}{DelName}{Q},{Q}{DelPostcode}{Q},{Q}{Sku}{Q},{Qty}")
    End Sub

    Private Sub CSVExportDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If DialogResult = DialogResult.OK Then
            Ini.Str("Export", "Header") = txHeader.Text
            Ini.Str("Export", "Map") = txMap.Text
        End If
    End Sub

    ''' <summary>
    ''' Asks for the file and writes the records to it.
    ''' </summary>
    Friend Sub ExportRecordsToFile()
        Using Save As New SaveFileDialog
            Save.InitialDirectory = Ini.Str("Export", "Folder", SpecialDirectories.MyDocuments)
            Save.Filter = "CSV files|*.csv"
            If ShowCentre(Save) <> DialogResult.OK Then Exit Sub
            Ini.Str("Export", "Folder") = FolderPart(Save.FileName)
            Dim Text As New System.Text.StringBuilder
            If txHeader.Text > "" Then Text.AppendLine(txHeader.Text)
            ' Each filled line ends with a line break, also the item lines of one order.
            For Each Record In Records
                Text.Append(CreateExport(Record, txMap.Text & vbCrLf))
            Next
            ExportText(EnsureExtension(Save.FileName, ".csv"), Text.ToString)
        End Using
    End Sub

End Class
