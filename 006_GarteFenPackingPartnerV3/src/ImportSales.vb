' Opens the CSV import dialog modally, with import shown and field names taken from a resource
' split into lines.
Imports System.Reflection
Imports GarteFen.PackingPartnerV3.ExtensionMod
Imports ExcelDataReader

Friend Module ImportSales

    Friend Sub ImportSalesFromCSV()
        Using ImportDlg As New ImportCSVDlg
            ImportDlg.FieldNames = My.Resources.field_import.SplitLines
            ImportDlg.ShowImport = True
            ImportDlg.ShowDialog()
        End Using

    End Sub

End Module
