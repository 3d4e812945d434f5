''' <summary>
''' Carrier helpers beside the carrier exports of PackingPartner.CarriersMod.vb (the same module):
''' how an export makes its labels, and writing a carrier export file.
''' </summary>
Partial Public Module CarrierMod

    ''' <summary>
    ''' How labels are made for an export: Click &amp; Drop for "2D Label" and "Royal Mail", a
    ''' carrier API for "API Label" and "Other Carrier", the script for an export the script adds;
    ''' None for the built-in file exports.
    ''' </summary>
    Public Function DemandType(Export As String) As DemandLabel.DemandEnum
        Select Case Export
            Case "2D Label", "Royal Mail"
                Return DemandLabel.DemandEnum.RM2D
            Case "API Label", "Other Carrier"
                Return DemandLabel.DemandEnum.API
            Case "", "None", "(mixed)", Nothing
                Return DemandLabel.DemandEnum.None
            Case Else
                If CarrierExports.Contains(Export) Then Return DemandLabel.DemandEnum.None
                Return DemandLabel.DemandEnum.Self
        End Select
    End Function

    ''' <summary>
    ''' Writes an export's data to its file in the carrier folder (CE.Filename when set, else the
    ''' export's name, e.g. "clickdrop.csv"), in UTF-8 with a byte order mark when UTF8.
    ''' </summary>
    Friend Function ExportCarrierFile(CE As CarrierExportCls, Data As Text.StringBuilder, UTF8 As Boolean) As Boolean
        Dim Name As String = New String(If(CE.CarrierName, "export").Where(Function(c) Char.IsLetterOrDigit(c)).ToArray).ToLower
        Dim Path As String = If(CE.Filename > "", CE.Filename, $"{CarrierFolder()}{Name}.csv")
        CreateFolder(FolderPart(Path, True))
        Return ExportText(Path, Data.ToString, UTF8)
    End Function

End Module
