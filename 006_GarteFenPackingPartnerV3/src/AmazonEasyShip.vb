''' <summary>
''' Requests a seller token for the first record's seller with a fixed identifier; a granted token
''' leads to no further work, and errors are logged and resumed.
''' </summary>
Module AmazonEasyShip

  ' ** Public **

  Public Sub CreateEasyShipLabels(Records() As RecordStruct)

    On Error GoTo ErrorHandler

    If AmazonGetSellerToken(Records(0).SellerID, "A1F83G8C2ARO7P") Then

    End If

    Exit Sub

ErrorHandler:
    WriteError("")
    Resume Next

  End Sub

End Module
