''' <summary>
''' Matches shipping-label PDFs and images to the order records in Records and saves each matched
''' label image. GetPDFLabels picks a layout-specific Extract routine from the first page's text, or
''' from a script hook. That routine reads record, sale, address, postcode and tracking IDs from
''' each page into the shared PE structure, then hands the page to MatchPDF or MatchPNG. Those find
''' the record, save the image and reset the per-page fields. Matched records build up in OutRecs,
''' which replaces Records when a public call ends, and all work runs inside the Pdg progress
''' dialog.
''' </summary>
Class LabelExtractCls
    Delegate Sub ImageProcessor(ByRef Image As Bitmap)
    ''' <summary>
    ''' AddFirstLabel reads Records(PE.RecIndex) using the matched record's Index, so each record's
    ''' Index must equal its position in this array; RecordsFromList later replaces it with the
    ''' matched records only.
    ''' </summary>
    Friend Records() As RecordStruct = {}
    Friend FileName As String
    Friend ImportName As String
    Friend ImportUrls() As String
    Friend NoFeature As Boolean
    Dim Pen As New Pen(Brushes.Black, 2)
    Dim OCR As New ImageReadCls
    ''' <summary>
    ''' Shared by ExtractMultiPDF and ExtractSinglePDF, which load each file into it; GetPDFLabels
    ''' reads this field rather than taking a parameter.
    ''' </summary>
    Dim PDF As New PDFLibNet.PDFWrapper
    ''' <summary>
    ''' Matched records in the order they were found, each with Index set to its position here;
    ''' cleared at the start of every public call.
    ''' </summary>
    Dim OutRecs As New List(Of RecordStruct)
    ''' <summary>
    ''' Extraction state shared by every routine. CropRect, Orient and OutIndex persist from page to
    ''' page, while the ID fields and LabelNo are reset after each page by ClearExtractFields.
    ''' </summary>
    Dim PE As PDFExtractStruct
    Private Sub AddExtraLabel(Img As Image)
        ' The list item is passed ByRef, so Visual Basic copies the record AddLabel changed back
        ' into OutRecs after the call.
        AddLabel(Img, OutRecs(PE.OutIndex))
    End Sub
    ''' <summary>
    ''' OutIndex is set to the record's future position in OutRecs, so later pages with LabelNo
    ''' above 1 attach to it through AddExtraLabel. The Add comes after AddLabel so the stored
    ''' record includes the label fields and the script's changes.
    ''' </summary>
    Private Sub AddFirstLabel(Img As Image)
        Dim R = Records(PE.RecIndex)
        R.Index = OutRecs.Count
        PE.OutIndex = R.Index
        AddLabel(Img, R)
        OutRecs.Add(R)
    End Sub
    Private Sub AddLabel(Img As Image, ByRef Rec As RecordStruct)
        If Img IsNot Nothing Then
            ' The label name is MatchID plus a three-digit page number; for example, MatchID A12
            ' on LabelNo 2 gives A12_002.
            Dim L = String.Format("{0}_{1:000}", Rec.MatchID, PE.LabelNo)
            Rec.Carrier.Label = L
            SaveCarrierImage(Img, L, PE.TrackID)
            ' An extra page that carries no tracking number (a customs form) keeps the label's.
            If PE.TrackID > "" Or PE.LabelNo = 1 Then Rec.Carrier.TrackNo = PE.TrackID
        Else
            Rec.Carrier.LabelError = "Failed to create label from PDF"
        End If
        ' Runs even when the image is Nothing, and the script's returned record replaces Rec, so
        ' it can alter what gets stored.
        Rec = ScriptEvents.Carrier_LabelMatched(Img, Rec)
    End Sub
    ''' <summary>
    ''' Deliberately leaves CropRect, Orient and OutIndex alone, so a following page with LabelNo
    ''' above 1 can still reach the record matched before it.
    ''' </summary>
    Private Sub ClearExtractFields()
        PE.AddressID = ""
        PE.RecordID = ""
        PE.SaleID = ""
        PE.TrackID = ""
        PE.PostCodeID = ""
        PE.RecIndex = -1
        PE.LabelNo = 1
    End Sub
    Private Sub ExtractAmazon(PDF As PDFLibNet.PDFWrapper)
        ' Only reached when the first page's text is a bare form feed. If the last page is blank
        ' too, the file is treated as image-only labels; otherwise the seller layout is used.
        If PDF.Pages(PDF.PageCount).Text = vbFormFeed Then
            ExtractAmazonShip(PDF)
        Else
            ExtractAmazonSeller(PDF)
        End If
    End Sub
    Private Sub ExtractAmazonSeller(PDF As PDFLibNet.PDFWrapper)
        ' Two passes: first collect the order IDs listed on text pages, then pair the Nth ID with
        ' the rendered image of page N.
        Dim PO As New List(Of String)
        With PDF
            For N = 1 To .PageCount
                With .Pages(N)
                    If .Text > vbFormFeed Then
                        For Each L In .Text.SplitLines
                            If L.StartsWith("- ") Then
                                PO.Add(L.TrimAll)
                            ElseIf L = "" Then
                                ' A blank line ends the scan of this page only; the outer loop
                                ' continues with the next page.
                                Exit For
                            End If
                        Next
                    End If
                End With
            Next
            Pdg.Caption = "Extracting " & PO.Count & " Amazon shipping labels..."
            ' Progress is sized to the number of collected IDs, because only that many pages are
            ' rendered.
            Pdg.Maximum = PO.Count
            For N = 1 To PO.Count
                Dim Img = PDFImageMod.GetImage(PDF, N, Nothing)
                ' The layout is recognised by OCR-probing fixed regions for expected text; the
                ' first probe that succeeds picks the region holding the tracking number. If none
                ' succeeds, TrackID stays empty and matching uses SaleID alone.
                If OCR.GetText(Img, New Rectangle(71, 67, 37, 33)) = "If" Then
                    PE.TrackID = OCR.GetText(Img, New Rectangle(150, 555, 420, 93))
                ElseIf OCR.GetText(Img, New Rectangle(31, 21, 33, 38)) = "If" Then
                    PE.TrackID = OCR.GetText(Img, New Rectangle(148, 525, 414, 130))
                ElseIf OCR.GetText(Img, New Rectangle(31, 10, 26, 38)) = "If" Then
                    PE.TrackID = OCR.GetText(Img, New Rectangle(260, 550, 280, 80))
                ElseIf OCR.GetText(Img, New Rectangle(597, 16, 124, 33)) = "Delivered By" Then
                    PE.TrackID = OCR.GetText(Img, New Rectangle(403, 566, 307, 45))
                End If
                PE.SaleID = PO(N - 1)
                MatchPNG(Img)
            Next
        End With
    End Sub
    Private Sub ExtractAmazonShip(PDF As PDFLibNet.PDFWrapper)
        Pdg.Caption = "Extracting " & PDF.PageCount & " Amazon shipping labels..."
        For N = 1 To PDF.PageCount
            With PDF.Pages(N)
                Dim Img = .GetImage(0)
                If OCR.GetText(Img, New Rectangle(120, 105, 40, 40)).TrimCR = "If" Then
                    PE.TrackID = OCR.GetText(Img, New Rectangle(280, 865, 520, 70))
                    ' The address text is normalised by ToMatch, so MatchLabel matches this branch
                    ' by address.
                    PE.AddressID = OCR.GetText(Img, New Rectangle(90, 320, 1050, 50)).ToMatch
                Else
                    ' Asterisks around the decoded barcode values are trimmed. This branch matches
                    ' by postcode, because no address is read.
                    PE.TrackID = OCR.GetBarcode(Img, New Rectangle(590, 590, 475, 235)).Trim("*"c)
                    PE.PostCodeID = OCR.GetBarcode(Img, New Rectangle(20, 365, 410, 130)).Trim("*"c)
                End If
                MatchPNG(Img)
            End With
        Next
    End Sub
    Private Sub ExtractClicknDropOBA(PDF As PDFLibNet.PDFWrapper)
        ' CropRect is set only for a 595-wide page; for any other width it stays as
        ' StartExtractFields left it.
        If PDF.PageWidth = 595 Then PE.CropRect = New Rectangle(272, 1471, 1110, 794) 'DHL
        Pdg.Caption = "Extracting " & PDF.PageCount & " Click & Drop labels..."
        For N = 1 To PDF.PageCount
            Dim NewRef As Boolean = False
            With PDF.Pages(N)
                Dim Txt = .Text
                If Txt.StartsWith("CUSTOMS DECLARATION") Then
                    ' With LabelNo 2, MatchPDF files this page under the record matched on the
                    ' previous page, as long as that page matched.
                    PE.LabelNo = 2
                Else
                    For Each Line In Txt.SplitLines()
                        ' Each field keeps the last matching line on the page. After a Customer
                        ' Ref line, the next non-blank line replaces the reference taken from that
                        ' line.
                        If Line.StartsWith("Channel Ref") Then
                            PE.RecordID = Line.Substring(13)
                        ElseIf Line.StartsWith("Customer Ref") Then
                            PE.RecordID = Line.Right(" / ")
                            NewRef = True
                        ElseIf NewRef And Line > "" Then
                            PE.RecordID = Line.Right(" / ")
                            NewRef = False
                        ElseIf CompareMod.Like(Line, "*??-??? ??? ???") Then
                            PE.TrackID = Line.Trim
                        ElseIf CompareMod.Like(Line, "*?? #### #### #GB") Then
                            PE.TrackID = Line.Trim
                        End If
                    Next
                End If
            End With
            ' Called for every page, even one where no ID was found, so progress advances and an
            ' unmatched page resets OutIndex.
            MatchPDF(PDF, N)
        Next
    End Sub
    Private Sub ExtractClicknDropOLP(PDF As PDFLibNet.PDFWrapper)
        If PDF.PageWidth = 595 Then PE.CropRect = New Rectangle(272, 1471, 1110, 794) 'DHL
        Pdg.Caption = "Extracting " & PDF.PageCount & " Click & Drop labels..."
        For N = 1 To PDF.PageCount
            Dim Txt = PDF.Pages(N).Text
            If Txt.StartsWith("CUSTOMS DECLARATION") Then
                PE.LabelNo = 2
            Else
                For Each Line In PDF.Pages(N).Text.SplitLines()
                    If Line.Contains(" / ") Then
                        ' The record ID is taken with Mid between " / " and the next space, from
                        ' any line that contains " / ".
                        PE.RecordID = Line.Mid(" / ", " ")
                    ElseIf CompareMod.Like(Line, "*??-??? ??? ???") Then
                        PE.TrackID = Line.Trim
                    ElseIf CompareMod.Like(Line, "*?? #### #### #GB") Then
                        PE.TrackID = Line.Trim
                    End If
                Next
            End If
            MatchPDF(PDF, N)
        Next
    End Sub
    Private Sub ExtractDHL(PDF As PDFLibNet.PDFWrapper)
        With PDF.Pages(1)
            ' Only the first half of the pages is scanned. An odd count such as 5 gives 2.5, so
            ' the loop covers pages 1 and 2.
            Dim PgCnt = PDF.PageCount / 2
            Pdg.Maximum = PgCnt
            PE.CropRect = New Rectangle(0, 0, 800, 1510)
            Pdg.Caption = "Extracting " & PgCnt & " DHL labels..."
            For N = 1 To PgCnt
                For Each Line In PDF.Pages(N).Text.SplitLines()
                    If Line.StartsWith("Ref code ") Then
                        ' This takes the 10 characters right after the 9-character "Ref code "
                        ' prefix, so the line must be at least 19 characters long.
                        PE.RecordID = Line.Substring(9, 10)
                    ElseIf Line.Contains("(J)") Then
                        ' The tracking number is the trimmed line without its first four
                        ' characters.
                        PE.TrackID = Line.Trim.Substring(4)
                    End If
                Next
                MatchPDF(PDF, N)
            Next
        End With
    End Sub
    Private Sub ExtractFedexConnect(PDF As PDFLibNet.PDFWrapper)
        If PDF.PageWidth = 595 Then PE.CropRect = New Rectangle(0, 0, 740, 1120) 'FedEx
        For N = 1 To PDF.PageCount
            For Each Line In PDF.Pages(N).Text.SplitLines()
                ' The first line whose trimmed text is not empty becomes the tracking number, with
                ' its spaces removed. Because TrackID is cleared after each page, this repeats on
                ' every page.
                If PE.TrackID = "" Then
                    PE.TrackID = Line.Trim.Replace(" ", "")
                ElseIf Line.Contains("Ref:") Then
                    PE.RecordID = MidExc(Line, ": ", " ")
                End If
            Next
            MatchPDF(PDF, N)
        Next
    End Sub
    Private Sub ExtractEvri(PDF As PDFLibNet.PDFWrapper)
        PE.CropRect = New Rectangle(0, 0, 800, 1200)
        Pdg.Caption = "Extracting " & PDF.PageCount & " Evri labels..."
        For N = 1 To PDF.PageCount
            ' Holds the last line not indented by two spaces. When the " Date " line arrives, that
            ' held line is taken as the postcode.
            Dim PstCode As String = ""
            For Each Line In PDF.Pages(N).Text.SplitLines()
                If Line.StartsWith(" Date ") Then
                    PE.PostCodeID = PstCode
                ElseIf CompareMod.Like(Line, " *-*-*-*-*") Then
                    ' Dash-separated groups form the tracking number, which is stored with the
                    ' dashes removed.
                    PE.TrackID = Line.Trim.Replace("-", "")
                ElseIf Not Line.StartsWith("  ") Then
                    PstCode = Line.Trim
                End If
            Next
            MatchPDF(PDF, N)
        Next
    End Sub
    Private Sub ExtractInterlink(PDF As PDFLibNet.PDFWrapper)
        PE.CropRect = New Rectangle(174, 210, 804, 824)
        Pdg.Caption = "Extracting " & PDF.PageCount & " Interlink labels..."
        For N = 1 To PDF.PageCount
            Dim Lines = PDF.Pages(N).Text.SplitLines()
            ' The fields are read from fixed line positions: index 18 from character 7, and index
            ' 17 for 10 characters from position 18. A page needs at least 19 lines for this to
            ' work.
            PE.RecordID = Lines(18).Substring(7).Trim
            PE.TrackID = Lines(17).Substring(18, 10)
            MatchPDF(PDF, N)
        Next
    End Sub
    Private Sub ExtractMultiPDF()
        ' The dialog is closed with OK even when loading fails or the file has no pages; the
        ' caller learns the outcome only from RecordsFromList.
        If LoadFile(PDF, FileName, 200) Then
            If PDF.PageCount > 0 Then
                Pdg.Maximum = PDF.PageCount
                GetPDFLabels()
            End If
        End If
        Pdg.Close(DialogResult.OK)
    End Sub
    Private Sub ExtractMyDPD(PDF As PDFLibNet.PDFWrapper)
        PE.CropRect = New Rectangle(120, 120, 900, 900)
        Pdg.Caption = "Extracting " & PDF.PageCount & " MyDPD labels..."
        For N = 1 To PDF.PageCount
            For Each Line In PDF.Pages(N).Text.SplitLines
                If Line.StartsWith("  Ref") Then
                    ' Both values sit at column 16, with fixed lengths of 8 and 10 characters.
                    PE.RecordID = Line.Substring(16, 8)
                ElseIf Line.StartsWith("  Consignment") Then
                    PE.TrackID = Line.Substring(16, 10)
                End If
            Next
            MatchPDF(PDF, N)
        Next
    End Sub
    Private Sub ExtractMyDPDImage(PDF As PDFLibNet.PDFWrapper)
        PE.CropRect = New Rectangle(109, 145, 871, 871)
        Pdg.Caption = "Extracting " & PDF.PageCount & " DPD shipping labels..."
        For N = 1 To PDF.PageCount
            ' The OCR regions below are measured on the cropped image, not on the whole page.
            Dim Img = PDFImageMod.GetImage(PDF, N, PE.CropRect)
            PE.TrackID = OCR.GetText(Img, New Rectangle(182, 808, 490, 30))
            PE.RecordID = OCR.GetText(Img, New Rectangle(130, 285, 110, 20))
            MatchPNG(Img)
        Next
    End Sub
    Private Sub ExtractParcel2Go(PDF As PDFLibNet.PDFWrapper)
        For N = 1 To PDF.PageCount
            For Each Line In PDF.Pages(N).Text.SplitLines
                ' The first unindented line on a page becomes the address ID. After that, lines
                ' containing four spaces give the tracking number as their last
                ' whitespace-separated word.
                If Not Line.StartsWith(" ") And PE.AddressID = "" Then
                    PE.AddressID = Line.ToMatch
                ElseIf Line.Contains("    ") And PE.AddressID > "" Then
                    PE.TrackID = Line.Split.Last
                End If
            Next
            MatchPDF(PDF, N)
        Next
    End Sub
    Private Sub ExtractParcelDen(PDF As PDFLibNet.PDFWrapper)
        For N = 1 To PDF.PageCount
            With PDF.Pages(N)
                For Each Line In .Text.SplitLines
                    If CompareMod.Like(Line, "*-*-*-*-*") Then
                        ' Both values are whatever Right(" ") returns for the matching line.
                        PE.TrackID = Line.Right(" ")
                    ElseIf Line.StartsWith(" Reference 1") Then
                        PE.RecordID = Line.Right(" ")
                    End If
                Next
            End With
            MatchPDF(PDF, N)
        Next
    End Sub
    Private Sub ExtractParcelforce(PDF As PDFLibNet.PDFWrapper)
        ' Declared outside the page loop, so a value found on one page is applied to every later
        ' page unless another matching line replaces it.
        Dim UPS As String = ""
        PE.CropRect = New Rectangle(0, 0, 789, 1167)
        For N = 1 To PDF.PageCount
            For Each Line In PDF.Pages(N).Text.SplitLines()
                ' Any of the three reference forms sets RecordID; the last one seen on the page
                ' wins.
                If Line.TrimStart.IsRecordID Then
                    PE.RecordID = Line.TrimStart
                ElseIf Line.Contains("ID-No.: ") Then
                    PE.RecordID = Line.Mid("ID-No.: ", vbCrLf)
                ElseIf Line.Contains("Sender s Ref: ") Then
                    PE.RecordID = Line.Mid("Ref: ", vbCrLf)
                ElseIf Line.Contains(" PB      ") Then
                    PE.TrackID = MidExc(Line, "PB ", " 0").Trim
                ElseIf CompareMod.Like(Line, "* EK*GB *") Then
                    UPS = Line.TrimStart.Left(" ", False)
                End If
            Next
            If UPS > "" Then PE.TrackID = UPS
            ' Numbering pages by position makes every page after the first matched one an extra
            ' label of that record. If page 1 fails, the first page that does match starts its
            ' record with that page's number.
            PE.LabelNo = N
            MatchPDF(PDF, N)
        Next
    End Sub
    Friend Function ExtractPDFLabels() As Boolean
        OutRecs.Clear()
        Pdg.Start("Loading PDF file...")
        ' ExtractMultiPDF runs under the progress dialog, and control returns here once it closes
        ' the dialog.
        Pdg.ShowProgress(AddressOf ExtractMultiPDF, False)
        ' True when at least one label matched; Records then holds only the matched records.
        Return RecordsFromList()
    End Function

    ''' <summary>
    ''' Downloads the label PDFs of ImportUrls in turn into FileName and matches their pages. True
    ''' when at least one label matched.
    ''' </summary>
    Friend Function DownloadPDFPages() As Boolean
        OutRecs.Clear()
        Pdg.Start("Downloading PDF labels...")
        Pdg.ShowProgress(AddressOf ExtractSinglePDF, False)
        Return RecordsFromList()
    End Function

    ''' <summary>
    ''' Downloads the label images of ImportUrls in turn and matches each by the IDs read from it
    ''' (ExtractUPS). True when at least one label matched.
    ''' </summary>
    Friend Function DownloadPNGLabels() As Boolean
        OutRecs.Clear()
        Pdg.Start("Downloading labels...")
        Pdg.ShowProgress(AddressOf ExtractImageLabels, False)
        Return RecordsFromList()
    End Function

    Private Sub ExtractImageLabels()
        ' Every URL is downloaded to the same file, so each download overwrites the last.
        Dim File As String = $"{CarrierFolder}{ImportName}.png"
        For Each Url In ImportUrls
            ' Cancel is checked before each download, so the current label always finishes.
            If Pdg.DialogResult = DialogResult.Cancel Then Exit For
            If DownloadFile(Url, File) Then
                ' The Using block disposes the loaded image, which releases the file before the
                ' next download. The Bitmap copy passed on is the one ExtractUPS rotates.
                Using Img As Image = Image.FromFile(File)
                    ExtractUPS(New Bitmap(Img))
                End Using
            End If
        Next
        Pdg.Close(DialogResult.OK)
    End Sub

    Private Sub ExtractProShipping(PDF As PDFLibNet.PDFWrapper)
        PE.CropRect = New Rectangle(7, 7, 757, 1151)
        Pdg.Caption = "Extracting " & PDF.PageCount & " Pro shipping labels..."
        ' Declared outside the page loop, so if "Customer reference" is the last line of a page,
        ' the first line of the next page is taken as the ID.
        Dim GetID As Boolean
        For N = 1 To PDF.PageCount
            For Each Line In PDF.Pages(N).Text.SplitLines()
                If GetID Then
                    GetID = False
                    PE.RecordID = Line.Trim
                ElseIf Line.StartsWith("Customer reference") Then
                    GetID = True
                ElseIf CompareMod.Like(Line, "*??-??? ??? ????-??? ??? ???") Then
                    PE.TrackID = Line.Trim
                ElseIf CompareMod.Like(Line, "*?? #### #### #GB") Then
                    PE.TrackID = Line.Trim
                End If
            Next
            MatchPDF(PDF, N)
        Next
    End Sub
    Private Sub ExtractScript(PDF As PDFLibNet.PDFWrapper)
        Pdg.Caption = "Extracting " & PDF.PageCount & " PDF labels..."
        For N = 1 To PDF.PageCount
            ' PE is replaced wholesale by the script's result, so OutIndex, CropRect and Orient
            ' also come from the script rather than from the previous page.
            PE = ScriptExtractPDF(PDF, N)
            ' A label number of zero or less becomes 1, so the page is treated as a first label.
            PE.LabelNo = If(PE.LabelNo > 0, PE.LabelNo, 1)
            If PE.Image Is Nothing Then
                MatchPDF(PDF, N)
            Else
                MatchPNG(PE.Image)
            End If
        Next
        ' After the loop, PE still holds the last page's result, because ClearExtractFields does
        ' not touch Image; that image is disposed here.
        If PE.Image IsNot Nothing Then PE.Image.Dispose()
    End Sub
    Private Sub ExtractSinglePDF()
        For Each Url In ImportUrls
            ' Each URL is downloaded into FileName and loaded into the shared PDF. OutRecs keeps
            ' growing across files, while GetPDFLabels resets OutIndex, so extra pages never link
            ' across files.
            If Pdg.DialogResult <> DialogResult.Cancel Then
                If DownloadFile(Url, FileName) Then
                    If LoadFile(PDF, FileName, 200) Then
                        If PDF.PageCount > 0 Then GetPDFLabels()
                    End If
                End If
            Else
                Exit For
            End If
        Next
        Pdg.Close(DialogResult.OK)
    End Sub
    Private Sub ExtractUPS(Image As Image)
        ' The image is rotated in place, and the OCR regions below refer to the rotated image.
        Image.RotateFlip(RotateFlipType.Rotate90FlipNone)
        PE.TrackID = OCR.GetText(Image, New Rectangle(185, 710, 350, 35))
        PE.RecordID = OCR.GetText(Image, New Rectangle(165, 1130, 150, 30))
        MatchPNG(Image)
    End Sub
    Private Sub ExtractYodel(PDF As PDFLibNet.PDFWrapper)
        If PDF.PageWidth = 595 Then PE.CropRect = New Rectangle(0, 0, 740, 1120)
        For N = 1 To PDF.PageCount
            For Each Line In PDF.Pages(N).Text.SplitLines()
                If Line.Contains("Sender Ref") Then
                    PE.RecordID = MidExc(Line, ": ", " ")
                ElseIf Line.Contains("Consignor Ref") Then
                    PE.RecordID = MidExc(Line, ": ", " ")
                ElseIf CompareMod.Like(Line, "*(?)??## ### ### #### ####") Then
                    ' The first three characters of the trimmed line are dropped.
                    PE.TrackID = Line.Trim.Substring(3)
                End If
            Next
            MatchPDF(PDF, N)
        Next
    End Sub
    Private Sub ExtractYodelDirect(PDF As PDFLibNet.PDFWrapper)
        ' The orientation comes from the ini setting, defaulting to 0, and replaces the one
        ' StartExtractFields set.
        PE.Orient = Ini.Int("Carrier Import", "RotateYodel", 0)
        PE.CropRect = New Rectangle(140, 145, 774, 1100)
        For N = 1 To PDF.PageCount
            For Each Line In PDF.Pages(N).Text.SplitLines
                ' The first five characters are dropped before trimming, so each line must be at
                ' least five characters long. A postcode line sets PostCodeID, and any other line
                ' over 10 characters sets TrackID, with the last one winning.
                Line = Line.Substring(5).Trim
                If Line.IsPostCode Then
                    PE.PostCodeID = Line
                ElseIf Line.Length > 10 Then
                    PE.TrackID = Line
                End If
            Next
            MatchPDF(PDF, N)
        Next
    End Sub
    Private Sub ExtractYodelIDT(PDF As PDFLibNet.PDFWrapper)
        For N = 1 To PDF.PageCount
            For Each Line In PDF.Pages(N).Text.SplitLines()
                If Line.Contains("Consignee ref") Then
                    PE.RecordID = MidExc(Line, ": ", " ")
                ElseIf CompareMod.Like(Line, "*(?)??## ### ### #### ####") Then
                    PE.TrackID = Line.Trim.Substring(3)
                End If
            Next
            MatchPDF(PDF, N)
        Next
    End Sub
    Private Sub ExtractYodelRev(PDF As PDFLibNet.PDFWrapper)
        If PDF.PageWidth = 595 Then PE.CropRect = New Rectangle(0, 0, 740, 1120)
        For N = 1 To PDF.PageCount
            For Each Line In PDF.Pages(N).Text.SplitLines()
                ' Each line is reversed before testing, which is why the tracking pattern is
                ' anchored at the start instead of the end.
                Line = StrReverse(Line)
                If Line.Contains("Sender Ref") Then
                    PE.RecordID = MidExc(Line, ": ", " ")
                ElseIf Line.Contains("Consignor Ref") Then
                    PE.RecordID = MidExc(Line, ": ", " ")
                ElseIf CompareMod.Like(Line, "(?)??## ### ### #### ####*") Then
                    PE.TrackID = Line.Trim.Substring(3)
                End If
            Next
            MatchPDF(PDF, N)
        Next
    End Sub
    Private Sub FixCode(ByRef Code As String)
        ' For example, "ab1 2co" becomes "AB12C0": it is uppercased, spaces are removed, and
        ' letter O becomes zero.
        Code = Code.ToUpper.Replace(" ", "").Replace("O", "0")
    End Sub
    Private Sub GetPDFLabels()
        Pdg.Caption = "Extracting PDF Labels..."
        ' Runs once per file, before its first page is read.
        StartExtractFields()
        Dim Txt = PDF.Pages(1).Text
        ' The script hook is tested first so a script can claim any layout. After that the tests
        ' run in order and the first hit wins; if nothing matches, the file yields no labels.
        If CBool(InvokeReturn("Carrier_IdentifyPDF", {PDF, False})) Then
            ExtractScript(PDF)
        ElseIf Txt.StartsWith("ParcelDen") Then
            ExtractParcelDen(PDF)
        ElseIf PDF.Title = "DPD (UK) - Shipment Review" Then
            ExtractMyDPDImage(PDF)
        ElseIf Txt = vbFormFeed Then
            ExtractAmazon(PDF)
        ElseIf Txt.Contains("on Account GB") Then
            ExtractClicknDropOBA(PDF)
        ElseIf Txt.Contains("Click & Drop") Or Txt.Contains("Delivered By") Then
            ExtractClicknDropOLP(PDF)
        ElseIf Txt.Contains("International Connect") Then
            ExtractFedexConnect(PDF)
        ElseIf Txt.Contains("Department reference") Then
            ExtractProShipping(PDF)
        ElseIf Txt.Contains("DPD (UK)") Then
            ExtractMyDPD(PDF)
        ElseIf Txt.Contains("    P2G") Then
            ExtractParcel2Go(PDF)
        ElseIf Txt.Contains("COU-PNET") Then
            ExtractEvri(PDF)
        ElseIf Txt.Contains("Sender s Ref:") Then
            ExtractParcelforce(PDF)
        ElseIf Txt.Contains("Consignee Ref") Then
            ExtractYodel(PDF)
        ElseIf Txt.Contains("feR eengisnoC") Then
            ExtractYodelRev(PDF)
        ElseIf Txt.Contains("Consignee ref") Then
            ExtractYodelIDT(PDF)
        ElseIf Txt.Contains($"kg{vbCrLf}") Then
            ExtractYodelDirect(PDF)
        End If
    End Sub
    Private Function IsExtraLabel()
        Return PE.LabelNo > 1 And PE.OutIndex > -1
    End Function
    Private Function MatchLabel() As Boolean
        ' Only the first non-empty ID is tried, in the order record, sale, address, postcode, and
        ' a miss does not fall back to the next one. TrackID is never used for matching, and the
        ' first record that matches wins.
        If PE.RecordID > "" Then
            For Each R In Records
                If MatchRecord(R, PE.RecordID) Then
                    PE.RecIndex = R.Index
                    Return True
                End If
            Next
        ElseIf PE.SaleID > "" Then
            For Each R In Records
                If MatchSaleID(R, PE.SaleID) Then
                    PE.RecIndex = R.Index
                    Return True
                End If
            Next
        ElseIf PE.AddressID > "" Then
            For Each R In Records
                If MatchAddress(R, PE.AddressID) Then
                    PE.RecIndex = R.Index
                    Return True
                End If
            Next
        ElseIf PE.PostCodeID > "" Then
            ' PE.PostCodeID is normalised in place before it is compared.
            FixCode(PE.PostCodeID)
            For Each R In Records
                If MatchPostCode(R, PE.PostCodeID) Then
                    PE.RecIndex = R.Index
                    Return True
                End If
            Next
        End If
        Return False
    End Function
    Private Sub MatchPDF(PDF As PDFLibNet.PDFWrapper, Page As Integer)
        ' The page image is rendered only when it will be stored. When there is no match, OutIndex
        ' is set to -1 so later continuation pages are not attached to an older record.
        If IsExtraLabel() Then
            AddExtraLabel(PDFImageMod.GetImage(PDF, Page, PE.CropRect))
        ElseIf MatchLabel() Then
            AddFirstLabel(PDFImageMod.GetImage(PDF, Page, PE.CropRect))
        Else
            PE.OutIndex = -1
        End If
        ClearExtractFields()
        Pdg.Increment("")
    End Sub
    Private Sub MatchPNG(Img As Image)
        ' Works like MatchPDF, but takes an image that has already been rendered or OCR-read.
        If IsExtraLabel() Then
            AddExtraLabel(Img)
        ElseIf MatchLabel() Then
            AddFirstLabel(Img)
        Else
            PE.OutIndex = -1
        End If
        ClearExtractFields()
        Pdg.Increment("")
    End Sub
    Private Function RecordsFromList() As Boolean
        Records = OutRecs.ToArray
        ' The Integer count converts to Boolean, so 0 gives False and any positive count gives
        ' True.
        Return OutRecs.Count
    End Function
    Private Function ScriptExtractPDF(PDF As PDFLibNet.PDFWrapper, Index As Integer) As PDFExtractStruct
        Return ScriptEvents.Carrier_ExtractPDF(PDF, Index)
    End Function
    Private Sub StartExtractFields()
        ' CropRect, OutIndex and Orient are reset once per file here, because ClearExtractFields
        ' keeps them between pages.
        PE.CropRect = Nothing
        PE.OutIndex = -1
        PE.Orient = DemandLabel.LabelOrientation()
        ClearExtractFields()
    End Sub
End Class
