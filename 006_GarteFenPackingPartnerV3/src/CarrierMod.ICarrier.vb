Partial Public Module CarrierMod

    ''' <summary>
    ''' A carrier website worked through the Gecko browser: exporting to its upload file,
    ''' uploading it, and reading labels and tracking back.
    ''' </summary>
    Public Interface ICarrier
        Function Name() As String
        Function Filename() As String
        Function Export(CE As CarrierExportCls) As Integer
        Function GetCarrier(Web As FXBrowser) As Boolean
        Function CanImport(Web As FXBrowser) As Boolean
        Function CanTrack(Web As FXBrowser) As Boolean
        Function CanUpload(Web As FXBrowser) As Boolean
        Function Click(Web As FXBrowser, e As Gecko.DomMouseEventArgs) As Boolean
        Function ClickBrowse(Web As FXBrowser) As Boolean
        Function ClickUpload(Web As FXBrowser) As Boolean
        Function WaitUpload(Web As FXBrowser) As Boolean
        Function GetLabels(Web As FXBrowser) As Boolean
        Function GetTracking(Web As FXBrowser) As Boolean
    End Interface

End Module
