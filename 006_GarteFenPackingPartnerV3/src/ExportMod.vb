' Writes orders out in four forms: an Abacus XML file that is then moved to a local folder or
' uploaded over FTP, a tab-separated Tradebox file, and CSV and XML files merged from text
' templates in the resource folder. The CSV and XML paths share one merge sequence: a script hook
' over the whole record array, then per record the defaults, a record hook, and the record,
' contact, invoice, carrier and status replacements, with item lines merged separately through an
' item hook. The template XML path escapes record text itself, while the Abacus path relies on
' XmlTextWriter. Most routines run under On Error Resume Next, and the CSV, Tradebox and XML
' exports return without writing a file when Cancel.Check is true.
Imports System.Text
Imports System.Xml
Imports GarteFen.Extensions

Public Module ExportMod

    Public Structure CredentialTransfer
        Public Credentials() As IniCls.SectionStruct
    End Structure

    Public Structure ExpressTransfer
        Public Express As IniCls.SectionStruct
        Public Credentials() As IniCls.SectionStruct
    End Structure

    ''' <summary>
    ''' CQ is the three characters quote, comma, quote, which close one quoted CSV field and open
    ''' the next; SQ is a single double-quote character.
    ''' </summary>
    Public Const CQ = """,""", SQ = """"

    ''' <summary>
    ''' Reads Enabled from the Abacus section of the settings, passing False as the default.
    ''' </summary>
    Private Function AbacusEnabled() As Boolean
        Return Ini("Abacus", "Enabled", False)
    End Function

    ''' <summary>
    ''' Each escaped field is written back through Items(Item.Index) rather than the loop variable,
    ''' so this relies on every item's Index equalling its position in the array.
    ''' </summary>
    Private Sub EscapeItems(ByRef Items() As RecordMod.ItemStruct)
        For Each Item In Items
            With Items(Item.Index)
                EscapeXML(.Code)
                EscapeXML(.Comment)
                EscapeXML(.Condition)
                EscapeXML(.CustomStr)
                EscapeXML(.Document)
                EscapeXML(.GiftMessage)
                EscapeXML(.GiftOption)
                EscapeXML(.Image)
                EscapeXML(.Local)
                EscapeXML(.LocalVar)
                EscapeXML(.Location)
                EscapeXML(.Message)
                EscapeXML(.SKU)
                EscapeXML(.Url)
            End With
        Next
    End Sub

    ''' <summary>
    ''' Escapes in place the free-text fields of the record, its customer, delivery and carrier
    ''' parts, and its invoice items. Fields not listed here, such as Customer.Phone and the
    ''' amounts, reach the XML template unescaped.
    ''' </summary>
    Private Sub EscapeRecord(ByRef Record As RecordStruct)
        EscapeXML(Record.BuyerNotes1)
        EscapeXML(Record.BuyerNotes2)
        EscapeXML(Record.BuyerID)
        EscapeXML(Record.Channel)
        EscapeXML(Record.CustomStr)
        EscapeXML(Record.Message)
        EscapeXML(Record.SaleUrl)
        EscapeXML(Record.ShipMethod)

        With Record.Customer
            EscapeXML(.Address)
            EscapeXML(.Company)
            EscapeXML(.Email)
            EscapeXML(.Name)
        End With

        With Record.Delivery
            EscapeXML(.Address)
            EscapeXML(.Company)
            EscapeXML(.Email)
            EscapeXML(.Name)
        End With

        With Record.Carrier
            EscapeXML(.Account)
            EscapeXML(.CustomStr)
            EscapeXML(.FormatClass)
            EscapeXML(.FormatCode)
            EscapeXML(.FormatName)
            EscapeXML(.Method)
            EscapeXML(.Name)
            EscapeXML(.Notes1)
            EscapeXML(.notes2)
            EscapeXML(.Service)
            EscapeXML(.TrackNo)
        End With

        With Record.Invoice
            EscapeXML(.PayRef)
            EscapeXML(.PayType)
            EscapeItems(.Items)
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds Field one character at a time. The five XML-special characters become named
    ''' entities, and any character comparing above a7Bit becomes a decimal reference to its UTF-16
    ''' code, so, if 233 is above a7Bit, "é" becomes "&amp;#233;". A Nothing field fails in the For
    ''' Each, and the Catch turns it into "".
    ''' </summary>
    Private Sub EscapeXML(ByRef Field As String)
        Try
            Dim Escaped = ""

            ' Characters are escaped one at a time, so existing entities are escaped again:
            ' "&amp;" becomes "&amp;amp;".
            For Each C In Field
                Select Case C
                    Case "&" : Escaped &= "&amp;"
                    Case "<" : Escaped &= "&lt;"
                    Case ">" : Escaped &= "&gt;"
                    Case "'" : Escaped &= "&apos;"
                    Case """" : Escaped &= "&quot;"
                    Case Is > a7Bit
                        'Convert all non-ANSI characters...
                        Escaped &= "&#" & AscW(C) & ";"
                    Case Else : Escaped &= C
                End Select
            Next

            Field = Escaped
        Catch ex As Exception
            Field = ""
        End Try
    End Sub

    ''' <summary>
    ''' Writes all records into one new XML file in the export folder and updates and archives them.
    ''' It then sends every abacus file found in that folder, either moving it to the configured
    ''' local folder or uploading it over FTP and moving it to the upload folder. Under On Error
    ''' Resume Next, a failing write is skipped and the rest of the file is still produced.
    ''' </summary>
    Friend Sub ExportAbacus(Records As RecordStruct())
        'Create Abacus export file...
        On Error Resume Next
        Dim Failure As String
        Cursor.Current = Cursors.WaitCursor

        ' ToFileTimeUtc counts 100-nanosecond ticks since 1601, so two exports get different names
        ' unless they fall in the same tick.
        Dim File As String = "abacus_" & Now.ToFileTimeUtc & ".xml" 'Create unique file name for XML store
        Dim XML As New XmlTextWriter(ExportFolder() & File, System.Text.Encoding.UTF8)

        Prg.Start("Create Abacus export...")
        Prg.Maximum = Records.Length

        XML.WriteStartDocument()
        XML.WriteStartElement("Orders")

        ' Values go through WriteElementString, which escapes XML-special characters itself, so
        ' EscapeRecord is not used on this path.
        For Each Record In Records
            XML.WriteStartElement("Order")

            XML.WriteStartElement("CustomerAddress")
            WriteXMLAddress(XML, Record.Customer.Address)
            XML.WriteElementString("EmailAddress", Record.Customer.Email)
            XML.WriteElementString("BuyerID", Record.BuyerID)
            XML.WriteElementString("TelephoneNumber", Record.Customer.Phone)
            XML.WriteEndElement()

            XML.WriteStartElement("DeliveryAddress")
            WriteXMLAddress(XML, Record.Delivery.Address)
            XML.WriteEndElement()

            XML.WriteElementString("TransactionReference", Record.SaleID)
            XML.WriteElementString("TransactionDate", Format(Record.SaleDate, "dd/MM/yyyy"))
            XML.WriteElementString("Channel", Record.Channel & ":" & Record.SellerID)
            XML.WriteElementString("Currency", Record.Invoice.Currency)
            ' TaxRate is read as a truth value: any nonzero rate writes "STD", and zero writes an
            ' empty element.
            XML.WriteElementString("VAT", If(Record.Invoice.TaxRate, "STD", ""))
            XML.WriteElementString("DespatchService", Record.ShipMethod)
            XML.WriteElementString("DespatchCharge", Record.Invoice.Carriage)
            XML.WriteElementString("Charges", Record.Invoice.Charge)
            XML.WriteElementString("Discount", Record.Invoice.Discount)
            ' Both notes are always joined, so an order with no second note still ends in "|".
            XML.WriteElementString("SpecialInstructions", Record.BuyerNotes1 & "|" & Record.BuyerNotes2)

            XML.WriteStartElement("Lines")
            For Each Item In Record.Invoice.Items
                XML.WriteStartElement("Line")
                XML.WriteElementString("Quantity", Item.Quantity)
                XML.WriteElementString("ListingID", Item.Code)
                XML.WriteElementString("ProductCode", Item.SKU)
                XML.WriteElementString("ProductTitle", Item.FullLocal)
                XML.WriteElementString("Price", Item.Cost)
                XML.WriteEndElement()
            Next
            XML.WriteEndElement()

            XML.WriteStartElement("Transactions")
            XML.WriteStartElement("Transaction")
            XML.WriteElementString("PaymentMethod", Record.Invoice.PayType & "|" & Record.Invoice.PayUrl)
            XML.WriteElementString("PaymentTotal", Record.Invoice.Total)
            XML.WriteEndElement()
            XML.WriteEndElement()

            XML.WriteEndElement()
            Pdg.Increment()
        Next

        XML.WriteEndElement()
        XML.WriteEndDocument()
        XML.Close()

        Prg.Caption = "Updating records..."

        ' These run once, before any transfer is tried, so they are neither repeated on a retry
        ' nor held back until the upload succeeds.
        BGUpdateTrail(Records)
        FolderSync.BGWriteSyncArchive(Records)

' Each pass lists the export folder afresh, so matching files left there by a failed pass or an
' earlier run are sent again; files already moved out are not.
Repeat:
        Cursor.Current = Cursors.WaitCursor
        ' Failure keeps only the last problem met, and its text completes the "Failed to ..."
        ' prompt.
        Failure = "" 'No errors yet...

        Dim MoveTo = ExtensionMod.PathEnd(Ini.Str("abacus", "local"))
        Dim Files = GetFileNames(ExportFolder, "*\abacus*")

        Prg.Maximum = Files.Count

        ' A non-empty abacus local setting selects a plain move into that folder instead of FTP. A
        ' failed move is recorded, but the remaining files are still moved.
        If MoveTo > "" Then
            'Copy files to local folder...
            Prg.Caption = "Moving files..."

            For Each File In Files
                If Not MoveFile(ExportFolder() & File, MoveTo & File) Then Failure = "move file(s)"
                Pdg.Increment()
            Next

        Else
            'Upload files via FTP to Abacus server...
            Prg.Caption = "Uploading files..."

            With New FTPCls
                ' The password is read through Ini.Enc rather than Ini.Str, and secure is taken as
                ' False when it is not set.
                If .Connect(Ini.Str("abacus", "host"), Ini.Str("abacus", "user"), Ini.Enc("abacus", "pass"), Ini.Int("abacus", "port"), Ini("abacus", "secure", False), True) Then
                    If .ChDir(Ini.Str("abacus", "folder")) Then
                        For Each File In Files
                            ' Only files that uploaded are moved to the upload folder, so a retry
                            ' resends just the failures; the result of that move is not checked.
                            If .Upload(ExportFolder() & File, File) Then
                                MoveFile(ExportFolder() & File, UploadFolder() & File)
                            Else
                                Failure = "upload file(s)"
                            End If
                            Pdg.Increment()
                        Next
                    Else
                        Failure = "change folder"
                    End If
                Else
                    Failure = "connect"
                End If
            End With
        End If

        Cursor.Current = Cursors.Default

        If Failure > "" Then
            ' A result of MsgResult.Second restarts the pass at Repeat. Any other result closes
            ' Pdg and leaves the unsent files in the export folder for a later run.
            If Msg.Show("Failed to " & Failure & ". Try again now or next time you collect?", "Exact Abacus Upload", "Retry Now|Next Time") = ExtMsgBox.MsgResult.Second Then
                Prg.Start(CStr(1))
                GoTo Repeat
            Else
                'Next time...
                Pdg.Close(DialogResult.OK)
            End If
        Else
            'OK, all files successfully transferred to Abacus...
            Pdg.Close(DialogResult.OK)
            ' Files.Count is the number of files listed at the start of the final pass.
            Msg.Show(Plural("{0} file{1} successfully transferred to Abacus", Files.Count), "")
        End If
    End Sub

    ''' <summary>
    ''' Merges each record into the Export_CSV template and writes the whole text once to File,
    ''' given a .csv extension.
    ''' </summary>
    Public Sub ExportCSV(File As String, Records() As RecordStruct)
        'Export simple format CSV file...
        On Error Resume Next
        Dim CSV As String

        Dim Union = SplitLines(ResourceText("Export_CSV"))
        Dim Data As New StringBuilder
        Dim Template As String

        Prg.Start("Exporting CSV...")
        Prg.Maximum = Records.Count

        ' A template of exactly two lines is read as a header, written once, followed by the
        ' per-record line. With any other line count, only the first line is used as the template.
        If Union.Length = 2 Then
            Data.Append(Union(0))
            Template = Union(1)
        Else
            Template = Union(0)
        End If

        ' The Export_CSV script hook sees the whole record array once, before any record is
        ' merged.
        InvokeScript("Export_CSV", Records)

        For Each Rec In Records
            Data.Append(ReplaceCSV(Rec, Template))
            Prg.IncValue()
            If Cancel.Check Then Exit Sub
        Next

        ' ReplaceCodes and TrimCR run once over the finished text, not per record.
        ReplaceCodes(Data)
        CSV = TrimCR(Data.ToString)
        ExportText(EnsureExtension(File, ".csv"), CSV, True)
    End Sub

    ''' <summary>
    ''' Writes one tab-separated line per invoice item for every record into a single file in the
    ''' Tradebox export folder. The file is named from the first record's channel and the current
    ''' file time. Nothing is written when no folder is set or chosen.
    ''' </summary>
    Friend Sub ExportTradeBox(Records() As RecordStruct)
        'Create Tradebox export files (one per day)...
        On Error Resume Next
        Dim Text As New StringBuilder
        Dim Customer As String, CouCode As String
        Dim Delivery As String, DelCode As String
        Dim DiscTot As Decimal

        Dim Folder$ = PathEnd(UserFolder("Tradebox Export"))
        If Folder > "" Then

            Cursor.Current = Cursors.WaitCursor
            Prg.Caption = "Exporting to Tradebox..."

            For Each Rec In Records
                ' Address lines become tab-separated columns, so each address fills as many
                ' columns as ExpandAddress returns lines.
                Customer = Fmt.ExpandAddress(Rec.Customer.Address).Replace(vbCrLf, vbTab)
                CouCode = Fmt.ISOCountry(Rec.Customer.Country, FormatAdd.IsoTypeEnum.Iso2)
                Delivery = Fmt.ExpandAddress(Rec.Delivery.Address).Replace(vbCrLf, vbTab)
                DelCode = Fmt.ISOCountry(Rec.Delivery.Country, FormatAdd.IsoTypeEnum.Iso2)

                ' Rate is the discount's share of the pre-discount total: a discount of 10 with a
                ' total of 90 gives 10 / (90 + 10) = 0.1.
                Dim Rate As Single = Rec.Invoice.Discount / (Rec.Invoice.Total + Rec.Invoice.Discount)
                Dim ItDisc As Decimal
                ' DiscTot carries the discount already given to earlier items of this order, so it
                ' restarts at zero for each record.
                DiscTot = 0

                With Rec
                    ' Last is compared with each item's Index, so the discount remainder and the
                    ' carriage go to the item whose Index equals the final array position.
                    Dim Last = .Invoice.Items.Length - 1

                    For Each Item In .Invoice.Items
                        Text.Append(vbTab & Delivery & vbTab & DelCode & vbTab)
                        Text.Append(StockCode("TradeBox Export", Item) & vbTab & Item.Quantity & vbTab)

                        ' Worked example with rate 0.1 and a discount of 10: a first item costing
                        ' 40 for quantity 2 gets ItDisc = Round2(20 × 0.1) = 2, and DiscTot
                        ' becomes 4. A last item of quantity 1 then takes Round2((10 − 4) / 1) =
                        ' 6, so any rounding difference lands on the last item and the parts add
                        ' back to 10.
                        If Rate Then
                            'Discount to apportion...
                            If Item.Index = Last Then
                                'The last item takes the bulk of the discount...
                                ItDisc = Round2((Rec.Invoice.Discount - DiscTot) / Item.Quantity)
                            Else
                                'The others share the discount apportioned by their relative cost...
                                ItDisc = Round2(CDec(CSng(Item.Cost / Item.Quantity) * Rate))
                                DiscTot += ItDisc * Item.Quantity
                            End If

                            'Discounted item cost vat (Gbx)
                            Text.Append(Item.Cost - ItDisc & vbTab)
                        Else
                            'Non-discounted item cost vat (Gbx)
                            Text.Append(Item.Cost & vbTab)
                        End If

                        ' Carriage is written once per order, on the last item's line; the other
                        ' lines carry 0 in that column.
                        If Item.Index = Last Then
                            Text.Append("0" & vbTab & "0" & vbTab & Rec.Invoice.Carriage & vbTab)
                        Else
                            Text.Append("0" & vbTab & "0" & vbTab & "0" & vbTab) 'LowvalueGoods/charges (Gbx)
                        End If

                        Text.Append("0" & vbTab & "0" & vbTab & "0" & vbTab & "0" & vbTab & "0" & vbTab) 'Duty/collectionfee/deliveryfee/adminfee/shippingcharge

                        Text.Append(Rec.SaleID & vbTab & Item.Code & vbTab & Rec.Customer.Email & vbTab & Rec.Customer.Phone & vbTab)

                        If Rate Then
                            ' The description is cut to 90 characters when a discount note such as
                            ' " (disc=2.00)" follows it, and to 100 characters otherwise.
                            Text.Append(MaxLength(Item.FullLocal, 90) & " (disc=" & Format(ItDisc, "0.00") & ")" & vbTab)
                        Else
                            Text.Append(MaxLength(Item.FullLocal, 100) & vbTab)
                        End If

                        Text.Append(Format(Rec.SaleDate, "dd/MM/yyyy") & vbTab & Customer & vbTab & CouCode & vbTab)

                        Dim Notes1 As String = ""
                        ' Carriage returns are dropped and line feeds become spaces so the notes
                        ' stay inside one tab-separated line; the result is then cut to 60
                        ' characters.
                        Notes1 = MaxLength(.BuyerNotes1.Replace(vbCr, "").Replace(vbLf, " "), 60) 'Other instructions

                        Dim Notes2 As String = ""
                        Notes2 = Rec.Invoice.PayType

                        Text.AppendLine(Notes1 & vbTab & vbTab & Notes2 & vbTab & .ShipMethod)
                    Next
                End With

                If Cancel.Check Then Exit Sub
            Next

            Cursor.Current = Cursors.Default
            WriteError("") 'Log export failures
            ' With no records, Records(0) raises an error that On Error Resume Next skips along
            ' with this whole statement, so no file is written.
            ExportText(Folder & Records(0).Channel & "_" & CStr(Now.ToFileTimeUtc) & ".csv", Text.ToString(), False)
        End If
    End Sub

    ''' <summary>
    ''' Splits the Export_XML template into a document shell, a record block and an item block. Each
    ''' record and its items are merged into copies of those blocks, and the shell is written with
    ''' the merged records to File, given an .xml extension.
    ''' </summary>
    Public Sub ExportXML(File As String, Records() As RecordStruct)
        'Export simple format XML file...
        On Error Resume Next
        Dim Head = "", Body = "", Item = ""
        Dim InRecord As Boolean, InItem As Boolean
        ' Tag names come from the Exporting settings. The plural form (the tag plus "s") marks the
        ' list element and the bare tag marks one entry, so with the defaults "<Records>" and
        ' "<Record>" are told apart only by the "s" before the bracket.
        Dim RecordTag = Ini.Str("Exporting", "RecordTag", "Record")
        Dim ItemTag = Ini.Str("Exporting", "ItemTag", "Item")
        Dim RecordStart = "<" & RecordTag & "s>", RecordStop = "</" & RecordTag & "s>"
        Dim ItemStart = "<" & ItemTag & "s>", ItemStop = "</" & ItemTag & "s>"
        Dim RecStartList = "<" & RecordTag & ">", RecStopList = "</" & RecordTag & ">"
        Dim ItmStartList = "<" & ItemTag & ">", ItmStopList = "</" & ItemTag & ">"

        Prg.Start("Exporting XML...")
        Prg.Maximum = Records.Count

        Dim Union = SplitLines(ResourceText("Export_XML"))
        ' Each line is routed by the first tag test it matches, and the In flags carry untagged
        ' lines into the open block. For tags <Records>, <Record>, <Items>, <Item>, content,
        ' </Item>, </Items>, </Record> and </Records> on separate lines, Head becomes <Records>,
        ' {records}, </Records>. Body becomes <Record>, <Items>, {items}, </Items>, </Record>, and
        ' Item gets the three item lines. Any other line outside a record goes to Head in its
        ' order.
        For Each Line In Union
            If Line.Contains(RecordStart) Then
                Head &= Line & vbCrLf & "{records}"
            ElseIf Line.Contains(RecStartList) Then
                Body &= Line & vbCrLf
                InRecord = True
            ElseIf Line.Contains(ItemStart) Then
                Body &= Line & vbCrLf & "{items}"
            ElseIf Line.Contains(ItmStartList) Then
                Item &= Line & vbCrLf
                InItem = True
            ElseIf Line.Contains(ItmStopList) Then
                Item &= Line & vbCrLf
                InItem = False
            ElseIf Line.Contains(RecStopList) Then
                Body &= Line & vbCrLf
                InRecord = False
            ElseIf Line.Contains(RecordStop) Then
                Head &= Line & vbCrLf
            ElseIf InItem Then
                Item &= Line & vbCrLf
            ElseIf InRecord Then
                Body &= Line & vbCrLf
            Else
                Head &= Line & vbCrLf
            End If
            If Cancel.Check Then Exit Sub
        Next

        Dim RecordsXml As New StringBuilder
        ' The script hook runs on the records before EscapeRecord, while the per-record and
        ' per-item hooks below see escaped values.
        InvokeScript("Export_XML", Records)

        For Each Rec In Records
            ' Escaping happens before any merge, so only data is escaped and the template's own
            ' markup is left as written.
            EscapeRecord(Rec)

            With Rec
                Dim MyBody$ = Body 'Local copy...
                Dim MyItems$ = ""
                For Each RecItem In Rec.Invoice.Items
                    Dim MyItem$ = Item 'Local copy...
                    ReplaceScriptItem("XML_ReplaceItem", RecItem, MyItem)
                    ' The item hook and the built-in item fields work on a fresh copy of the item
                    ' block for each item.
                    ReplaceItem(RecItem, MyItem)
                    MyItems &= MyItem
                Next
                ' Items are merged into the body before ReplaceXML, so record merge fields written
                ' inside the item block are also filled with the record's values.
                MyBody = MyBody.Replace("{items}", MyItems)

                ' ReplaceXML has no error handler of its own, so an error inside it returns here;
                ' On Error Resume Next then skips this Append and that record is left out.
                RecordsXml.Append(ReplaceXML(Rec, MyBody))
                Prg.IncValue()
                If Cancel.Check Then Exit Sub
            End With
        Next

        ExportText(EnsureExtension(File, ".xml"), Head.Replace("{records}", RecordsXml.ToString), True)
    End Sub

    ''' <summary>
    ''' Returns True only for a path equal as a string to the Desktop or My Documents path; a
    ''' subfolder of either returns False.
    ''' </summary>
    Friend Function IsSystemFolder(Folder As String) As Boolean
        'Trap protected system folders...
        On Error Resume Next
        Select Case Folder
            Case SpecialDirectories.Desktop, SpecialDirectories.MyDocuments : IsSystemFolder = True
        End Select
    End Function

    ''' <summary>
    ''' The template prefix chooses the layout. "{SL}" gives one line per record with record fields
    ''' only. "{SR}" gives one line per item, with the order's values merged only on the first. No
    ''' prefix gives one line per item, each carrying the record. An order with no items produces
    ''' nothing unless the template starts with "{SL}".
    ''' </summary>
    Private Function ReplaceCSV(Record As RecordStruct, Text As String) As String
        'Replace merge fields with respective data...
        On Error Resume Next
        Dim Data As New StringBuilder

        If Text.StartsWith("{SL}") Then
            'Single line...
            Text = Text.Substring(4)
            ReplaceCSVRecord(Record, Text)
            Data.Append(Text)
        Else
            Dim Line = ""

            For Each Item In Record.Invoice.Items
                If Text.StartsWith("{SR}") Then
                    'Single record for whole order...
                    Line = Text.Substring(4)
                    ' Record is ByVal, so resetting it affects only this call; after the item with
                    ' Index 0, record fields are merged from Nothing instead of the order.
                    If Item.Index Then Record = Nothing
                Else
                    Line = Text
                End If

                ' Record fields are replaced before item fields on each line, so the item hook
                ' runs on text whose record merge fields are already filled.
                ReplaceCSVRecord(Record, Line)
                ReplaceScriptItem("CSV_ReplaceItem", Item, Line)
                ReplaceItem(Item, Line)
                Data.Append(Line)
            Next
        End If

        Return Data.ToString
    End Function

    ''' <summary>
    ''' Applies the record replacements in a fixed order: defaults, then the CSV record hook, whose
    ''' returned record feeds every later step. Then come the record itself, the customer and
    ''' delivery contacts under the "{Cus" and "{Del" prefixes, and the invoice, carrier and status.
    ''' </summary>
    Private Sub ReplaceCSVRecord(Record As RecordStruct, ByRef Line As String)
        'Replace all record fields specific to CSV export...
        On Error Resume Next
        ReplaceDefaults(Record)
        ReplaceScriptRecord("CSV_ReplaceRecord", Record, Line)
        ReplaceRecord(Record, Line)
        ReplaceContactLines(Record.Customer, "{Cus", Line)
        ReplaceContactLines(Record.Delivery, "{Del", Line)
        ReplaceInvoice(Record.Invoice, Line)
        ReplaceCarrier(Record.Carrier, Line)
        ReplaceStatus(Record.Status, Line)
    End Sub

    ''' <summary>
    ''' Same sequence as ReplaceCSVRecord but with the XML record hook; any error goes back to
    ''' ExportXML.
    ''' </summary>
    Private Function ReplaceXML(Rec As RecordStruct, Text$) As String
        'Replace merge fields with respective data...
        ReplaceDefaults(Rec)
        ReplaceScriptRecord("XML_ReplaceRecord", Rec, Text)
        ReplaceRecord(Rec, Text)
        ReplaceContactLines(Rec.Customer, "{Cus", Text)
        ReplaceContactLines(Rec.Delivery, "{Del", Text)
        ReplaceInvoice(Rec.Invoice, Text)
        ReplaceCarrier(Rec.Carrier, Text)
        ReplaceStatus(Rec.Status, Text)

        Return Text
    End Function

    ''' <summary>
    ''' The export template of that name: {Name}.txt in the resource folder, which
    ''' EditResourceText edits; "" when there is none.
    ''' </summary>
    Private Function ResourceText(Name As String) As String
        Return ReadText(ResourceFolder & Name & ".txt")
    End Function

    ''' <summary>
    ''' Hands the line and item to the named script hook; the hook returns the item to merge, or
    ''' Nothing to keep it.
    ''' </summary>
    Private Sub ReplaceScriptItem(Name As String, ByRef Item As RecordMod.ItemStruct, Line As String)
        ' Line is passed ByVal, so the hook can change only the item, not the text being merged.
        Item = InvokeParam(Name, Line, Item)
    End Sub

    ''' <summary>
    ''' Hands the line and record to the named script hook; the hook returns the record to merge,
    ''' or Nothing to keep it.
    ''' </summary>
    Private Sub ReplaceScriptRecord(Name As String, ByRef Record As RecordStruct, Line As String)
        Record = InvokeParam(Name, Line, Record)
    End Sub

    ''' <summary>
    ''' The StockCode setting of the named section picks the item field, defaulting to SKU. Any
    ''' other setting leaves the function returning Nothing, which appends as empty text.
    ''' </summary>
    Private Function StockCode(Name As String, Item As RecordMod.ItemStruct) As String
        On Error Resume Next
        Select Case Ini.Str(Name, "StockCode", "SKU")
            Case "Location" : StockCode = Item.Location
            Case "SKU" : StockCode = Item.SKU
            Case "Code" : StockCode = Item.Code
                'Default stockecode doesn't exist...
        End Select
    End Function

    ''' <summary>
    ''' Returns the Folder setting of the named section, asking through BrowseForFolder and saving
    ''' the choice only when the setting is empty. A chosen Desktop or My Documents folder gets
    ''' NotSystem appended, so Desktop with NotSystem "Exports" is stored as Desktop\Exports passed
    ''' through PathEnd. CreateFolder is called whether or not a folder was chosen.
    ''' </summary>
    Public Function UserFolder(Name As String, Optional NotSystem As String = "") As String
        On Error Resume Next
        UserFolder = Ini.Str(Name, "Folder")
        If UserFolder = "" Then
            'Ask user which folder to use (creating if it doesn't exist)...
            System.Media.SystemSounds.Exclamation.Play()
            If BrowseForFolder(Name, UserFolder) Then
                If IsSystemFolder(UserFolder) Then
                    UserFolder &= "\" & NotSystem
                    UserFolder = PathEnd(UserFolder)
                End If
                Ini.Write(Name, "Folder", UserFolder)
                Ini.SaveSettings()
            End If
        End If
        CreateFolder(UserFolder)
    End Function

    ''' <summary>
    ''' Expects ExpandAddress to give seven CRLF-separated lines: name, four address lines, postcode
    ''' and country, with the country converted to its Iso2 form. When fewer lines come back, the
    ''' out-of-range index is skipped by On Error Resume Next and that element is not written.
    ''' </summary>
    Private Sub WriteXMLAddress(XML As XmlTextWriter, Address As String)
        'Write expanded address array...
        On Error Resume Next
        Dim Lines = Split(Fmt.ExpandAddress(Address), vbCrLf)
        XML.WriteElementString("ContactName", Lines(0))
        XML.WriteElementString("AddressLine1", Lines(1))
        XML.WriteElementString("AddressLine2", Lines(2))
        XML.WriteElementString("AddressLine3", Lines(3))
        XML.WriteElementString("AddressLine4", Lines(4))
        XML.WriteElementString("PostCode", Lines(5))
        XML.WriteElementString("CountryCode", Fmt.ISOCountry(Lines(6), FormatAdd.IsoTypeEnum.Iso2))
    End Sub
End Module
