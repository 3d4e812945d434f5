''' <summary>
''' Shows a small HTML hint page saying that a named view has no data, or moves the page behind
''' other controls. Navigate builds the page, gives it to the wbHelp browser and brings the control
''' forward. The Navigated handler then calls Interop.DisableSound(True) once each load finishes.
''' </summary>
Public Class HintPage

  Friend Sub Navigate(View As String, Optional Name As String = "")
    ' In VB, a string is greater than "" whenever it is non-empty, and Nothing compares as "". So
    ' an empty or missing View skips all page building and only sends the control back.
    If View > "" Then
      If Name > "" Then
        ' The doubled braces come out as single literal CSS braces. The heading uses the
        ' lower-cased name, so "Picking" gives "No data to show in picking view."
        Dim html = $"<html><style>*{{font-family:'{Visual.AppFontName}';color:#304050}}body{{padding:10px 20px}}</style><body><h2>No data to show in {Name.ToLower} view.</h2>"
        ' A name that matches no case adds no subheading, but the main heading is still shown.
        Select Case Name
          Case "Collected"
            html &= "<h4>Records ready to start processing</h4>"
          Case "Printed"
            html &= "<h4>Records that have been marked printed</h4>"
          Case "Picking"
            html &= "<h4>Records that have sent to mobile picking apps</h4>"
          Case "Packing"
            html &= "<h4>Records that have sent to packing stations</h4>"
          Case "Notes"
            html &= "<h4>Records that have picking or packing notes added</h4>"
          Case "Issues"
            html &= "<h4>Records that have picking or packing issues</h4>"
          Case "Holding"
            html &= "<h4>Records that have had been placed on hold</h4>"
          Case "Shipped"
            html &= "<h4>Records that have been marked shipped</h4>"
          Case "Completed"
            html &= "<h4>Records that have been marked completed</h4>"
          Case "Current"
            html &= "<h4>All records currently being processed</h4>"
          Case "Search"
            html &= "<h4>Search records using the search button on the toolbar</h4>"
          Case "Ready"
            html &= "<h4>Ready to be transferred for processing</h4>"
          Case "Errors"
            html &= "<h4>Records that have errors that need to be fixed</h4>"
          Case "Processing"
            html &= "<h4>Records being processed in the records tab</h4>"
          Case "Updating"
            html &= "<h4>Records that are being despatched by the server</h4>"
          Case "Failed"
            html &= "<h4>Records that could not be despatched by the server</h4>"
          Case "Reports"
            html &= "<h4>Create reports by selecting a report and options on the toolbar</h4>"
          Case "Summary"
            html &= "<h4>Create summaries using the edit and options buttons on the toolbar</h4>"
        End Select
        wbHelp.DocumentText = html
      Else
        ' When View is set but Name is empty, the browser is cleared and the blank page is still
        ' brought to the front.
        wbHelp.DocumentText = ""
      End If
      BringToFront()
    Else
      SendToBack()
    End If
  End Sub

  ''' <summary>
  ''' This runs after every load, including each one started by setting DocumentText in Navigate.
  ''' </summary>
  Private Sub wbHelp_Navigated(sender As Object, e As WebBrowserNavigatedEventArgs) Handles wbHelp.Navigated
    Interop.DisableSound(True)
  End Sub
End Class
