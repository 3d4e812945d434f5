' Exports records as one Abacus order XML file in the export folder, then transfers every pending
' abacus_* file there, either by moving it to a configured local folder or by uploading it over
' FTP. AbacusExport writes the Orders document, calling AbacusAddress for each address block,
' changes each record's trail status once the file is closed, and then calls CopyAbacusXML.
' CopyAbacusXML chooses local or FTP by whether the abacus local setting is empty, and offers a
' retry that rescans the folder. The Pdg object started in AbacusExport is advanced in both and
' closed at the end.
Imports System.Xml
Imports GarteFen.Extensions

Module Abacus
    Private Sub AbacusAddress(ByVal XML As XmlTextWriter, ByVal Address As String)
        ' Splits the expanded address into lines at CRLF and writes the first seven in order;
        ' fewer than seven lines raise an index error, which the caller's error handler catches.
        Dim Adr() As String = Split(Fmt.ExpandAddress(Address), vbCrLf)
        XML.WriteElementString("ContactName", Adr(0))
        XML.WriteElementString("AddressLine1", Adr(1))
        XML.WriteElementString("AddressLine2", Adr(2))
        XML.WriteElementString("AddressLine3", Adr(3))
        XML.WriteElementString("AddressLine4", Adr(4))
        XML.WriteElementString("PostCode", Adr(5))
        XML.WriteElementString("CountryCode", Fmt.ISOCountry(Adr(6), FormatAdd.IsoTypeEnum.Alpha2))
    End Sub

    Friend Function AbacusEnabled() As Boolean
        Return Ini.Bool("Abacus", "Enabled")
    End Function

    ''' <summary>
    ''' Writes all given records into one new XML file, then transfers every pending abacus_* file.
    ''' Any error stops the export, removes an unfinished file and reports the error.
    ''' </summary>
    Friend Sub AbacusExport(ByVal Records() As RecordStruct)
        Dim ErrText As String = ""
        ' From here on, any error jumps to L0, including errors raised inside AbacusAddress or
        ' CopyAbacusXML.
        On Error GoTo L0 : Cursor.Current = Cursors.WaitCursor
        Pdg.Start("")
        Pdg.Maximum = 3
        Pdg.Caption = "Creating Abacus export..."
        ' The file time makes the name unique per call, and the abacus_ prefix is the pattern
        ' CopyAbacusXML matches, so this file joins any earlier files that were never transferred.
        Dim NewFile As String = "abacus_" & [Now].ToFileTimeUtc & ".xml"
        Dim XML As XmlTextWriter = New XmlTextWriter(FileMod.ExportFolder & NewFile, System.Text.Encoding.UTF8)
        XML.WriteStartDocument()
        XML.WriteStartElement("Orders")
        For Each Rec In Records
            XML.WriteStartElement("Order")
            XML.WriteStartElement("CustomerAddress")
            AbacusAddress(XML, Rec.Customer.Address)
            XML.WriteElementString("EmailAddress", Rec.Customer.Email)
            XML.WriteElementString("BuyerID", Rec.BuyerID)
            XML.WriteElementString("TelephoneNumber", Rec.Customer.Phone)
            XML.WriteEndElement() 'CustomerAddress
            XML.WriteStartElement("DeliveryAddress")
            AbacusAddress(XML, Rec.Delivery.Address)
            XML.WriteEndElement() 'DeliveryAddress
            XML.WriteElementString("TransactionReference", Rec.SaleID) 'Actual sale ID
            XML.WriteElementString("TransactionDate", Format(Rec.SaleDate, "dd/MM/yyyy"))
            XML.WriteElementString("Channel", Rec.Channel & ":" & Rec.SellerID) 'Channel + Store ID
            XML.WriteElementString("Currency", Rec.Invoice.Currency)
            ' Any nonzero tax rate gives STD, and a zero rate gives an empty element.
            XML.WriteElementString("VAT", If(CBool(Rec.Invoice.TaxRate), "STD", ""))
            XML.WriteElementString("DespatchService", Rec.ShipMethod)
            XML.WriteElementString("DespatchCharge", Rec.Invoice.Carriage)
            XML.WriteElementString("Charges", Rec.Invoice.Charge)
            XML.WriteElementString("Discount", Rec.Invoice.Discount)
            ' The two notes are joined with a pipe so both fit in one element, and the pipe is
            ' written even when either note is empty.
            XML.WriteElementString("SpecialInstructions", Rec.BuyerNotes1 & "|" & Rec.BuyerNotes2)
            XML.WriteStartElement("Lines")
            For Each Item In Rec.Invoice.Items
                XML.WriteStartElement("Line")
                XML.WriteElementString("Quantity", Item.Quantity)
                XML.WriteElementString("ListingID", Item.Code)
                XML.WriteElementString("ProductCode", Item.SKU)
                XML.WriteElementString("ProductTitle", Item.FullLocal)
                XML.WriteElementString("Price", Item.Cost)
                XML.WriteEndElement() 'Line
            Next
            XML.WriteEndElement() 'Lines
            XML.WriteStartElement("Transactions")
            XML.WriteStartElement("Transaction")
            ' Same pipe joining as the instructions: payment type first, URL second.
            XML.WriteElementString("PaymentMethod", Rec.Invoice.PayType & "|" & Rec.Invoice.PayUrl)
            XML.WriteElementString("PaymentTotal", Rec.Invoice.Total)
            XML.WriteEndElement() 'Transaction
            XML.WriteEndElement() 'Transactions
            XML.WriteEndElement() 'Order
        Next
        Pdg.Increment("Writing Abacus export...")
        XML.WriteEndElement() 'Orders
        XML.WriteEndDocument()
        XML.Close()
        ' Status changes once the whole file is written and closed, before it is transferred. A
        ' later transfer failure does not reverse it.
        For Each Rec In Records
            ChangeTrailStatus(Rec)
        Next
        ' Transfers every abacus_* file in the export folder, not only the one just written.
        CopyAbacusXML()
        Pdg.Increment("Updating browser...")
        BrowseTab.TrailChanged()
        Pdg.Close(DialogResult.OK)
        Exit Sub
' Resume L2 clears the active error before cleanup, and On Error Resume Next then stops a failing
' cleanup step from jumping back to L0.
L0:     ErrText = Err.Description
        Resume L2
L2:     On Error Resume Next
        Cursor.Current = Cursors.Default
        ' An unclosed writer means the error came while writing, so the partial file is closed and
        ' deleted. Once the writer is closed, the file stays and is picked up by the next
        ' transfer.
        If XML IsNot Nothing AndAlso XML.WriteState <> System.Xml.WriteState.Closed Then
            XML.Close()
            IO.File.Delete(FileMod.ExportFolder & NewFile)
        End If
        Pdg.Close(DialogResult.Cancel)
        Msg.Show("Failed to create Abacus export. " & ErrText)
    End Sub

    Private Sub CopyAbacusXML()
' Retry target: jumping here rescans the folder, so only files that are still pending are tried
' again.
L1:     Cursor.Current = Cursors.WaitCursor
        Dim ErrTask As String = ""
        Dim LocalFolder As String = PathEnd(Ini.Str("abacus", "local"))
        Dim XMLFiles() As String = GetFileNames(FileMod.ExportFolder, "abacus_*")
        If LocalFolder > "" Then
            'Save to local or network folder
            Pdg.Increment("Moving files to Abacus...")
            For Each XMLFile In XMLFiles
                ' A failed move sets ErrTask, but the loop carries on with the remaining files.
                If Not MoveFile(FileMod.ExportFolder & XMLFile, LocalFolder & XMLFile) Then ErrTask = "move file(s)"
            Next
        Else
            'Upload to FTP folder
            Pdg.Increment("Uploading files to Abacus...")
            Dim url As String = String.Format("ftp://{0}{1}", Ini.Str("abacus", "host"), Ini.Str("abacus", "folder"))
            For Each XMLFile In XMLFiles
                ' Credentials and the secure flag are read from the abacus section again for each
                ' file.
                If UploadFTP(url, Ini.Str("abacus", "user"), Ini.Enc("abacus", "pass"), Ini.Bool("abacus", "secure"), XMLFile) Then
                    ' Uploaded files leave the export folder, so the next abacus_* scan skips
                    ' them.
                    MoveFile(FileMod.ExportFolder & XMLFile, FileMod.UploadFolder & XMLFile)
                Else
                    ErrTask = "upload file(s)"
                End If
            Next
        End If
        Cursor.Current = Cursors.Default
        If ErrTask > "" Then
            ' The first button restarts Pdg and repeats the whole transfer; the other leaves the
            ' files in the export folder for the next export.
            If Msg.Show("Failed to " & ErrTask & ". Try again now or next time you collect?", "Exact Abacus Upload", "Retry Now|Next Time") = MsgResult.Button1 Then
                Pdg.Start(1)
                GoTo L1
            End If
        Else
            ' The count is the number of files found by the last scan, and Plural fills the count
            ' and suffix into the message.
            Msg.Show(Plural("{0} file{1} successfully transferred to Abacus", XMLFiles.Count))
        End If
    End Sub

    Public Function UploadFTP(ByVal Url As String, ByVal User As String, ByVal Pass As String, ByVal Secure As Boolean, ByVal File As String) As Boolean
        Try
            Dim req As Net.FtpWebRequest = Net.FtpWebRequest.Create(String.Format("{0}/{1}", Url, File))
            req.EnableSsl = Secure
            req.Credentials = New Net.NetworkCredential(User, Pass)
            req.Method = "STOR"
            ' File must be a bare name, because it is read relative to ExportFolder.
            Using sourceStream As IO.FileStream = IO.File.OpenRead(ExportFolder & File)
                Using targetStream As IO.Stream = req.GetRequestStream()
                    sourceStream.CopyTo(targetStream)
                End Using
            End Using
            Return True
        Catch ex As Exception
            ' Any failure, such as a missing file or a refused login, becomes False, and the
            ' exception detail is dropped.
            Return False
        End Try
    End Function

End Module
