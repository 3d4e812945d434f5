''' <summary>
''' Groups an array of records with a send date, four Boolean flags, a carrier name and a filename.
''' </summary>
Public Class CarrierExportCls
    Public Records() As RecordMod.RecordStruct

    Public SendDate As Date
    Public SaveAll As Boolean
    Public UseSaleID As Boolean
    Public ForUpload As Boolean
    Public ForMapping As Boolean
    Public CarrierName As String
    Public Filename As String
End Class
