''' <summary>
''' Loads sales records into Records from a CSV file, an XML file or a script channel, or sends the
''' Updates array through a script channel for despatch, all while showing progress. ImportDlg_Shown
''' picks the path from Action. File rows and XML elements are turned into a RecordStruct by routing
''' each mapped field through FillRecord, FillContact, FillInvoice and FillItem, and defaults are
''' then applied. StoreRecord appends each finished record and calls ShowProgress. InitImport must
''' run before any record is stored, because it clears Records and sets the Complete, Failed and
''' Count counters that ShowProgress reads. Loops check CheckCancel after each record, and each path
''' ends by setting DialogResult, which the caller reads as the outcome.
''' </summary>
Friend Class ImportSalesDlg
    ''' <summary>
    ''' The caller sets this before showing the dialog, and ImportDlg_Shown dispatches on it.
    ''' </summary>
    Friend Enum ActionEnum
        FileImport  'load Template from import file
        FileUpdate
        ScriptImport 'load data from Import_GetRecord(Index)
        ScriptUpdate
    End Enum

    ''' <summary>
    ''' One line of Import_XML.txt. Field is an import field name checked against FieldNames, and
    ''' Name is the XML tag path that XMLValue follows, with "&gt;" between nested tags.
    ''' </summary>
    Private Structure XMLStruct
        Public Field As String
        Public Name As String
    End Structure

    ''' <summary>
    ''' CheckFieldName tests with String.Contains, so a name passes if it appears anywhere in this
    ''' text, even as part of a longer name.
    ''' </summary>
    Private FieldNames As String = My.Resources.field_import

    Friend Records() As RecordMod.RecordStruct ' populated data
    ''' <summary>
    ''' Read by DespatchFromScript, which writes each status back through Update.Index, so each
    ''' Index must equal that element's position.
    ''' </summary>
    Friend Updates() As DespatchMod.UpdateStruct
    Friend FileName As String 'file to be imported
    Friend Channel As String
    ''' <summary>
    ''' Expected as "{Field}{Field}..." and must include SaleID, which ImportCSV uses as the
    ''' grouping column.
    ''' </summary>
    Friend Template As String 'field list in record order
    Friend Action As ActionEnum
    ''' <summary>
    ''' Only the first row whose column count matches the template is skipped.
    ''' </summary>
    Friend SkipFirst As Boolean 'header line is first record
    Friend DefChannel As String 'if not mapped
    Friend DefSellerID As String 'if not mapped
    Friend DefCurrency As String 'if not included
    ''' <summary>
    ''' ImportFromFile takes the positions of lowercase d, m and y from this string. For example,
    ''' "dd/mm/yyyy" gives 0, 3 and 6, which are passed to ToDate.
    ''' </summary>
    Friend DateFormat As String 'for file imports

    Private dIndex As Integer
    Private mIndex As Integer
    Private yIndex As Integer

    ''' <summary>
    ''' Complete counts records shown so far and Count is the expected total. ShowProgress divides
    ''' by both for its percentage and time estimate.
    ''' </summary>
    Private Complete As Integer
    Private Count As Integer
    Private StartTime As Double 'to estimate time remaining
    Private Failed As Integer

    ''' <summary>
    ''' Rebuilt from Import_XML.txt on each XML import. It also supplies the XRecord and XItem tag
    ''' names through XmlName.
    ''' </summary>
    Private XMLList As New List(Of XMLStruct)
    ''' <summary>
    ''' Field names in column order, so column i of every row is read as CSVList(i).
    ''' </summary>
    Private CSVList() As String

    ''' <summary>
    ''' DoEvents lets pending clicks run during the long loops, so a Cancel can change DialogResult
    ''' between records.
    ''' </summary>
    Private Function CheckCancel() As Boolean
        Application.DoEvents()
        Return (DialogResult = Windows.Forms.DialogResult.Cancel)
    End Function

    ''' <summary>
    ''' Returns True, meaning stop, after reporting an unknown name and setting Cancel; for known
    ''' names it returns the default False.
    ''' </summary>
    Private Function CheckFieldName(ByVal Field As String) As Boolean
        If Not FieldNames.Contains(Field) Then
            Msg.Show(Field & ", is not a valid import field name")
            DialogResult = Windows.Forms.DialogResult.Cancel
            Return True
        End If
    End Function

    ''' <summary>
    ''' Builds one item from a whole CSV row, so every row of a sale adds exactly one item.
    ''' Sale-level columns in the row match nothing in FillItem.
    ''' </summary>
    Private Sub CSVItems(ByRef Invoice As RecordMod.InvoiceStruct, ByVal Cols() As String)
        Dim Item As New RecordMod.ItemStruct
        Dim i As Integer
        For Each Field As String In CSVList
            FillItem(Field, Cols(i), Invoice, Item)
            i += 1
        Next
        ' Quantity 2 and Cost 4.50 with no Total give 9.00. With Quantity 0 the Total stays 0, and
        ' ItemDefaults later sets Quantity 1 and Total 4.50.
        If Item.Total = 0 And Item.Cost > 0 Then
            Item.Total = Item.Quantity * Item.Cost
        End If
        If Item.TaxRate = 0 And Item.TaxValue > 0 Then
            Item.TaxRate = CollectMod.VAT.Rate(Item.TotalX, Item.Total)
        End If
        ' StoreItem applies ItemDefaults and adds the item total to the invoice SubTotal.
        StoreItem(Invoice, Item)
    End Sub

    ''' <summary>
    ''' Runs only on the first row of each sale. Fields are routed by their three-letter prefix, and
    ''' anything not starting with Cus or Del goes to FillRecord, which passes unknown names on to
    ''' FillInvoice.
    ''' </summary>
    Private Function CSVRecord(ByVal Cols() As String) As RecordMod.RecordStruct
        ' A runtime error in one field resumes at the next statement instead of abandoning the
        ' row.
        On Error Resume Next

        Dim Order As New RecordMod.RecordStruct
        Dim i As Integer
        For Each Field As String In CSVList
            Select Case Field.Substring(0, 3)
                Case "Cus"
                    FillContact(Field, Cols(i), Order.Customer)
                Case "Del"
                    FillContact(Field, Cols(i), Order.Delivery)
                Case Else
                    FillRecord(Field, Cols(i), Order)
            End Select
            i += 1
        Next

        ' An IOSS value is kept only when an IOSS number was also supplied.
        If Order.Invoice.IOSSNumber = "" Then Order.Invoice.IOSSValue = 0
        Return RecordDefaults(Order)
    End Function

    ''' <summary>
    ''' Despatch_Start receives the whole array once, then Despatch_GetStatus is called per update.
    ''' The result is OK when the loop finishes, even if some updates failed; failures only appear
    ''' in the Failed label.
    ''' </summary>
    Private Sub DespatchFromScript()
        StartTime = Now.ToOADate
        lbProgress.Text = "Initialising despatch..."
        Complete = 0 : Failed = 0
        Count = Updates.Count

        If InvokeReturn("Despatch_Start", Channel, Updates, False) Then
            For Each Update As DespatchMod.UpdateStruct In Updates
                If InvokeReturn("Despatch_GetStatus", Channel, Update, False) Then
                    ' The loop variable is a copy of the structure, so the status must be written
                    ' through the array by index.
                    Updates(Update.Index).Status.TrailState = TrailMod.TrailStateEnum.Complete
                Else : Failed += 1
                End If
                ShowProgress("Despatching")
                If CheckCancel() Then Exit Sub
            Next
            DialogResult = Windows.Forms.DialogResult.OK
        Else
            DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    ''' <summary>
    ''' Field still carries its Cus or Del prefix, so Substring(3) leaves names such as "First". The
    ''' AddLine slots run 0 name, 1 company, 2 to 5 lines, 6 postcode and 7 country.
    ''' </summary>
    Private Sub FillContact(ByVal Field As String, ByVal Value As String, ByRef Contact As RecordMod.ContactStruct)
        Select Case Field.Substring(3)
            ' Title resets Name and First and Last append to it, so "Mr", "John", "Smith" give "Mr
            ' John Smith". Only Last adds the name line, so Last must come after Title and First
            ' in the field list.
            Case "Title" : Contact.Name = Value & " "
            Case "First" : Contact.Name &= Value & " "
            Case "Last"
                Contact.Name &= Value
                Contact.AddLine(Contact.Name, 0)
            Case "Name"
                Contact.Name = Value
                Contact.AddLine(Contact.Name, 0)
            Case "Company"
                Contact.Company = Value
                Contact.AddLine(Contact.Company, 1)
            Case "Address" : Contact.Address = Value
            Case "Line1" : Contact.AddLine(Value, 2)
            Case "Line2" : Contact.AddLine(Value, 3)
            Case "Line3" : Contact.AddLine(Value, 4)
            Case "Line4" : Contact.AddLine(Value, 5)
            Case "Postcode" : Contact.AddLine(Value, 6)
            Case "Country" : Contact.AddLine(Value, 7)
            ' Converts a country code to a name with Fmt.CountryName and fills the same slot as
            ' Country, so whichever column comes later wins.
            Case "Iso" : Contact.AddLine(Fmt.CountryName(Value), 7)
            Case "Phone" : Contact.Phone = Value
            Case "Mobile" : Contact.Mobile = Value
            Case "Email" : Contact.Email = Value
            Case "Skype" : Contact.Skype = Value
            Case "Score" : Contact.Score = Value
            Case "Notes" : Contact.Notes = Value
        End Select
    End Sub

    ''' <summary>
    ''' Numbers are parsed with Nval. When both weight columns are present, the later one wins.
    ''' </summary>
    Private Sub FillInvoice(ByVal Field As String, ByVal Value As String, ByRef Invoice As RecordMod.InvoiceStruct)
        Select Case Field
            Case "Carriage" : Invoice.Carriage = Nval(Value)
            Case "Charge" : Invoice.Charge = Nval(Value)
            Case "ChrgName" : Invoice.ChargeName = Value
            Case "Currency" : Invoice.Currency = Value
            Case "Discount" : Invoice.Discount = Nval(Value)
            Case "DiscName" : Invoice.DiscountName = Value
            Case "PayRef" : Invoice.PayRef = Value
            Case "PayType" : Invoice.PayType = Value
            Case "PayUrl" : Invoice.PayUrl = Value
            Case "TaxRate" : Invoice.TaxRate = TaxRate(Value)
            Case "IOSSNumber" : Invoice.IOSSNumber = Value
            Case "IOSSValue" : Invoice.IOSSValue = Nval(Value)
            Case "InvTotal" : Invoice.Total = Nval(Value)
            Case "InvKgs" : Invoice.ShipWeight = Nval(Value)
            ' Grams become kilograms, so 500 becomes 0.5.
            Case "InvGms" : Invoice.ShipWeight = Nval(Value) / 1000
        End Select
    End Sub

    Private Sub FillItem(ByVal Field As String, ByVal Value As String, ByRef Invoice As RecordMod.InvoiceStruct, ByRef Item As RecordMod.ItemStruct)
        Select Case Field
            Case "Cat" : Item.Category = Value
            ' Per-item charges and discounts are added to the invoice totals, so they build up
            ' across all rows of one sale.
            Case "Chg" : Invoice.Charge += Nval(Value)
            Case "Code" : Item.Code = Value
            Case "Cmt" : Item.Comment = Value
            Case "Cnd" : Item.Condition = Value
            Case "Cost" : Item.Cost = Nval(Value)
            Case "Custom" : Item.Custom = Value
            Case "Dsc" : Invoice.Discount += Nval(Value)
            Case "GiftMsg" : Item.GiftMessage = Value
            Case "GiftOpt" : Item.GiftOption = Value
            Case "Img" : Item.Image = Value
            Case "Loc" : Item.Location = Value
            Case "Qty" : Item.Quantity = Nval(Value)
            Case "Sku" : Item.SKU = Value
            Case "TaxR" : Item.TaxRate = TaxRate(Value)
            Case "TaxV" : Item.TaxValue = Nval(Value)
            Case "Title" : Item.Title = Value
            Case "Total" : Item.Total = Nval(Value)
            Case "Url" : Item.Url = Value
            Case "Var" : Item.Variation = Value
            Case "Kgs" : Item.Weight = Nval(Value)
            Case "Gms" : Item.Weight = Nval(Value) / 1000
            Case "HSCode" : Item.HSCode = Value
            Case "HSName" : Item.HSName = Value
            Case "Origin" : Item.Origin = Value
            Case "CustomStr" : Item.CustomStr = Value
            Case "CustomInt" : Item.CustomInt = Value
            Case "CustomDec" : Item.CustomDec = Value
        End Select
    End Sub

    ''' <summary>
    ''' The three dates go through GetDate, and any unmatched name falls through to FillInvoice,
    ''' which ignores names it does not know.
    ''' </summary>
    Private Sub FillRecord(ByVal Field As String, ByVal Value As String, ByRef Record As RecordMod.RecordStruct)
        Select Case Field
            Case "BuyerID" : Record.BuyerID = Value
            Case "BuyerNotes1" : Record.BuyerNotes1 = Value
            Case "BuyerNotes2" : Record.BuyerNotes2 = Value
            Case "Channel" : Record.Channel = Value
            Case "PaidDate" : Record.PaidDate = GetDate(Value)
            Case "SaleDate" : Record.SaleDate = GetDate(Value)
            Case "SendByDate" : Record.SendByDate = GetDate(Value)
            Case "SaleID" : Record.SaleID = Value
            Case "SaleUrl" : Record.SaleUrl = Value
            Case "SellerID" : Record.SellerID = Value
            Case "SellerNotes1" : Record.SellerNotes1 = Value
            Case "SellerNotes2" : Record.SellerNotes2 = Value
            Case "ShipMethod" : Record.ShipMethod = Value
            Case "Stream" : Record.Stream = Value
            Case Else
                FillInvoice(Field, Value, Record.Invoice)
        End Select
    End Sub

    ''' <summary>
    ''' Ends the conversion session that InitImport started. Any failed record gives Retry, and that
    ''' takes priority over the empty check.
    ''' </summary>
    Private Sub FinishImport()
        On Error Resume Next
        Convert.FinishConversions()

        If Failed Then
            DialogResult = Windows.Forms.DialogResult.Retry
        ElseIf Records.Length = 0 Then
            Msg.Show("There are no valid records to import from this file")
            DialogResult = Windows.Forms.DialogResult.Abort
        Else : DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' A value with digits, one dot and digits is read as an OLE Automation date serial. For
    ''' example, "45123.75" matches, while "12.05.2024" has two dots and goes to ToDate. At least
    ''' two digits are needed on each side of the dot to match.
    ''' </summary>
    Private Function GetDate(ByVal Value As String) As Date
        'OADates may be converted to a different DateFormat
        If Value Like "#*#.#*#" AndAlso Not Value Like "*.*.*" Then
            Return Date.FromOADate(Value)
        Else : Return Value.ToDate(dIndex, mIndex, yIndex)
        End If
    End Function

    ''' <summary>
    ''' Consecutive rows with the same SaleID become one record with several items, and a change of
    ''' ID stores the previous record. Rows whose column count differs from the template are
    ''' ignored.
    ''' </summary>
    Private Sub ImportCSV()
        On Error Resume Next

        Dim lastID As String = "", idIndex As Integer = -1
        Dim Cols() As PublicMod.InputStruct = {}
        Dim CSVRow As New RecordMod.RecordStruct

        Dim Skip As Boolean = SkipFirst
        StartTime = Now.ToOADate
        lbProgress.Text = "Loading files..."

        ' "{SaleID}{Sku}{Qty}" becomes SaleID, Sku and Qty.
        CSVList = Split(Template.Trim("{"c, "}"c), "}{")
        Dim Index As Integer
        For Each Field In CSVList
            If CheckFieldName(Field) Then Exit Sub 'invalid name
            If Field = "SaleID" Then idIndex = Index
            Index += 1
        Next
        If idIndex = -1 Then
            Msg.Show("There is no {SaleID} field in Import_CSV.txt")
            DialogResult = Windows.Forms.DialogResult.Cancel : Exit Sub
        End If

        Cols = FileMod.ParseFile(FileName, "Type")

        ' A file with no rows, or a failure to start conversions, aborts before anything is
        ' stored.
        If Not InitImport(Cols.Length) Then
            DialogResult = Windows.Forms.DialogResult.Abort : Exit Sub
        End If

        For Each Input As PublicMod.InputStruct In Cols
            If Input.Cols.Count = CSVList.Count Then
                If Skip Then
                    Skip = False
                Else
                    If Input.Cols(idIndex) <> lastID Then
                        ' A sale whose SaleID is empty is built but never stored, because storing
                        ' only happens while lastID is non-empty.
                        If lastID > "" Then
                            StoreRecord(CSVRow)
                        End If
                        lastID = Input.Cols(idIndex) 'next sale
                        CSVRow = CSVRecord(Input.Cols)
                        CSVRow.SaleID = lastID
                    End If

                    ' Runs for the first row of a sale as well, so that row's item is kept.
                    CSVItems(CSVRow.Invoice, Input.Cols)
                End If
            End If

            If CheckCancel() Then Exit Sub
        Next

        ' The last sale has no following ID change, so it is stored here.
        If lastID > "" Then StoreRecord(CSVRow)
        FinishImport()
    End Sub

    Private Sub ImportDlg_FormClosing(ByVal sender As Object, ByVal e As Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clears the title that ShowProgress set while the dialog was running.
        MainFrm.Title = "" 'reset
    End Sub

    Private Sub ImportDlg_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        MainFrm.Title = Nothing 'clear

        ' FileUpdate has no statements, so it runs nothing.
        Select Case Action
            Case ActionEnum.FileImport
                Text = "Import sales records"
                ImportFromFile()
            Case ActionEnum.ScriptImport
                Text = "Collect sales records"
                ImportFromScript()
            Case ActionEnum.FileUpdate
            Case ActionEnum.ScriptUpdate
                Text = "Despatch sales records"
                DespatchFromScript()
        End Select
    End Sub

    ''' <summary>
    ''' IndexOf returns -1 for a letter missing from DateFormat. These indexes must be set before
    ''' GetDate is used.
    ''' </summary>
    Private Sub ImportFromFile()
        dIndex = DateFormat.IndexOf("d")
        mIndex = DateFormat.IndexOf("m")
        yIndex = DateFormat.IndexOf("y")

        ' The extension test ignores case, so a ".XML" file takes the XML path.
        If FileName.EndsWith(".xml", StringComparison.OrdinalIgnoreCase) Then ImportXML() Else ImportCSV()
    End Sub

    Private Sub ImportFromScript()
        On Error Resume Next
        StartTime = Now.ToOADate
        lbProgress.Text = "Initialising import..."

        ' The script supplies the total first, and that total becomes the progress denominator in
        ' InitImport.
        Dim Count = InvokeReturn("Import_GetCount", Channel, 0)
        If InitImport(Count) Then
            lbProgress.Text = "Importing..."

            Dim i
            For i = 0 To Count - 1
                Dim Rec As RecordMod.RecordStruct = InvokeReturn("Import_GetRecord", Channel, i, Nothing)
                ' Records with an empty SaleID are skipped without calling ShowProgress, so the
                ' progress count can finish below Count.
                If Rec.SaleID > "" Then StoreRecord(Rec)
                If CheckCancel() Then Exit Sub
            Next

            FinishImport()
        Else
            DialogResult = Windows.Forms.DialogResult.Abort
        End If
    End Sub

    Private Sub ImportXML()
        On Error Resume Next
        StartTime = Now.ToOADate
        lbProgress.Text = "Loading files..."

        XMLList.Clear()
        Dim XMLPath As String = ResourceFolder & "Import_XML.txt"

        Dim Parts() As String

        ' Each line looks like "{SaleID}OrderNumber". Trimming the leading brace and splitting on
        ' "}" gives Field SaleID and Name OrderNumber.
        For Each Line In Split(ReadText(XMLPath), vbCrLf)
            Parts = Line.TrimStart("{"c).Split("}"c)
            If CheckFieldName(Parts(0)) Then Exit Sub
            XMLList.Add(New XMLStruct With {.Field = Parts(0), .Name = Parts(1)})
        Next

        Dim XDoc As New Xml.XmlDocument
        ' With no resolver, external DTDs and entities referenced by the file are not fetched.
        XDoc.XmlResolver = Nothing
        XDoc.Load(FileName)
        ' Order elements are found at any depth by the tag that is mapped to XRecord.
        Dim Records As Xml.XmlNodeList = XDoc.GetElementsByTagName(XmlName("XRecord"))

        If Not InitImport(Records.Count) Then
            DialogResult = Windows.Forms.DialogResult.Abort : Exit Sub
        End If

        For Each Order As Xml.XmlElement In Records
            Dim Record As RecordMod.RecordStruct = XMLRecord(Order)
            XMLItems(Order, Record.Invoice)
            StoreRecord(Record)
            If CheckCancel() Then Exit Sub
        Next

        FinishImport()
    End Sub

    ''' <summary>
    ''' Returns the default False for zero length or when conversions cannot start. Otherwise it
    ''' loads lookup data and resets Records and the counters for a new run.
    ''' </summary>
    Private Function InitImport(ByVal Length As Integer) As Boolean
        If Length = 0 OrElse Not Convert.StartConversions() Then Exit Function

        LoadLookupData()
        Records.Clear()
        Complete = 0 : Failed = 0
        Count = Length

        Return True
    End Function

    ''' <summary>
    ''' Cost can be derived from Total: Total 10 with Quantity 3 gives a Cost of 3.33 after Round2.
    ''' Any zero tax rate is replaced by the standard VAT rate.
    ''' </summary>
    Private Function ItemDefaults(ByRef Item As RecordMod.ItemStruct) As RecordMod.ItemStruct
        If Item.Quantity = 0 Then Item.Quantity = 1

        If Item.Total = 0 Then
            Item.Total = Item.Cost * Item.Quantity
        ElseIf Item.Cost = 0 Then
            Item.Cost = Round2(Item.Total / Item.Quantity)
        End If

        If Item.TaxRate = 0 Then Item.TaxRate = CollectMod.VAT.StdRate
        Return Item
    End Function

    ''' <summary>
    ''' Fills empty channel, seller, sale date and currency from the dialog defaults, and builds an
    ''' empty BuyerID from the customer name with Fmt.FormatName.
    ''' </summary>
    Private Function RecordDefaults(ByRef Record As RecordMod.RecordStruct) As RecordMod.RecordStruct
        On Error Resume Next

        If Record.Channel = "" Then Record.Channel = DefChannel
        If Record.SellerID = "" Then Record.SellerID = DefSellerID
        If Record.SaleDate.IsNull Then Record.SaleDate = Today
        If Record.BuyerID = "" Then Record.BuyerID = Fmt.FormatName(Record.Customer.Name)

        ' When ISOCountry yields "**" for a contact's country, the sender country is appended as
        ' an extra address line.
        If Fmt.ISOCountry(Record.Delivery.Country) = "**" Then Record.Delivery.Address &= vbCrLf & Gbl.SenderCountry
        If Fmt.ISOCountry(Record.Customer.Country) = "**" Then Record.Customer.Address &= vbCrLf & Gbl.SenderCountry

        If Record.Invoice.Currency = "" Then Record.Invoice.Currency = DefCurrency
        Return Record
    End Function

    Private Sub ShowImage()
        ' Alternates the icon on each progress step. A Tag other than 1 or 2 leaves the image
        ' unchanged.
        Select Case pbConnect.Tag
            Case 1 : pbConnect.Tag = 2 : pbConnect.Image = My.Resources.drive_on
            Case 2 : pbConnect.Tag = 1 : pbConnect.Image = My.Resources.drive_off
        End Select
    End Sub

    Private Sub ShowProgress(ByVal Title As String)
        On Error Resume Next

        ' Complete is incremented first, so the first call shows "1 of N".
        Complete += 1 : Cursor.Current = Cursors.Default
        lbProgress.Text = String.Format(Title & " {0} of {1}", Complete, Count)
        MainFrm.Title = lbProgress.Text

        pBar.Value = CInt(Complete / Count * 100)

        Dim Elapsed As Double = Now.ToOADate - StartTime
        ' Projects the total time from the average per record. For example, 2 of 10 done after 30
        ' seconds gives 150 seconds in total and 120 remaining. OA date values are fractions of a
        ' day, so they format as clock times.
        Dim ETC As Double = Elapsed * Count / Complete
        Dim Remaining As Date = Date.FromOADate(ETC - Elapsed)

        lbRemain.Text = "Elapsed: " & Format(Date.FromOADate(Elapsed), "Long Time") _
            & "   Remaining: " & Format(Remaining, "Long Time")

        lbFailed.Text = "Failed: " & Failed
        ShowImage() : Me.Refresh()
    End Sub

    Private Sub StoreItem(ByRef Invoice As RecordMod.InvoiceStruct, ByVal Item As RecordMod.ItemStruct)
        On Error Resume Next

        ' The new item goes at the old length, so each item's Index matches its position.
        Dim InvIdx As Integer = Invoice.Items.Length
        Invoice.Items.Resize(InvIdx)

        Invoice.Items(InvIdx) = ItemDefaults(Item)
        Invoice.Items(InvIdx).Index = InvIdx

        ' ItemDefaults takes the item ByRef, so this adds the defaulted total. Quantity 2 and Cost
        ' 5 with no Total add 10.
        Invoice.SubTotal += Item.Total
    End Sub

    Private Sub StoreRecord(ByVal Record As RecordMod.RecordStruct)
        With Record.Invoice
            ' A missing total is derived as SubTotal - Discount + Charge + Carriage, so 20 - 2 + 1
            ' + 3.50 gives 22.50.
            If .Total = 0 Then .Total = .SubTotal - .Discount + .Charge + .Carriage
        End With

        CollectMod.PrepareRecord(Record)
        ' Records that PrepareRecord marks as failed are still stored and counted, which later
        ' makes FinishImport return Retry.
        If Record.Status.TrailState = TrailMod.TrailStateEnum.Failed Then Failed += 1

        Dim Index As Integer = Records.Length
        Record.Index = Index

        Records.Resize(Index)
        Records(Index) = Record

        ShowProgress("Retrieving")
    End Sub

    ''' <summary>
    ''' Values of 1 or more are taken as percentages and smaller values as fractions, so "20" and
    ''' "0.2" both give 20.
    ''' </summary>
    Private Function TaxRate(ByVal Value As String) As Decimal
        Dim Rate As Decimal = Nval(Value)
        If Rate >= 1 Then Return Round2(Rate)
        Return Round2(Rate * 100)
    End Function

    Private Sub XMLItems(ByVal Order As Xml.XmlElement, ByRef Invoice As RecordMod.InvoiceStruct)
        On Error Resume Next

        ' Each element mapped to XItem beneath the order becomes one item. All mapping entries are
        ' tried on it, and FillItem ignores the non-item ones.
        For Each Detail As Xml.XmlElement In Order.GetElementsByTagName(XmlName("XItem"))
            Dim Item As New RecordMod.ItemStruct
            For Each XML As XMLStruct In XMLList
                FillItem(XML.Field, XMLValue(Detail, XML.Name), Invoice, Item)
            Next
            StoreItem(Invoice, Item)
        Next
    End Sub

    ''' <summary>
    ''' Returns Nothing when the field has no mapping line.
    ''' </summary>
    Private Function XmlName(ByVal Field As String) As String
        On Error Resume Next
        For Each xml As XMLStruct In XMLList
            If xml.Field = Field Then Return xml.Name
        Next
    End Function

    Private Function XMLRecord(ByVal Order As Xml.XmlElement) As RecordMod.RecordStruct
        On Error Resume Next

        Dim Record As New RecordMod.RecordStruct

        For Each xml As XMLStruct In XMLList
            Select Case xml.Field.Substring(0, 3)
                ' These entries only name the order and item tags, so they are not read as data.
                Case "XRe", "XIt" ' Not valid
                Case "Del"
                    FillContact(xml.Field, XMLValue(Order, xml.Name), Record.Delivery)
                Case "Cus"
                    FillContact(xml.Field, XMLValue(Order, xml.Name), Record.Customer)
                Case Else
                    FillRecord(xml.Field, XMLValue(Order, xml.Name), Record)
            End Select
        Next

        Return RecordDefaults(Record)
    End Function

    ''' <summary>
    ''' "Buyer&gt;Address&gt;Town" descends one tag at a time, taking the first match at any depth
    ''' at each step. A missing step gives an empty string.
    ''' </summary>
    Private Function XMLValue(ByVal XMLParent As Xml.XmlElement, ByVal Name As String) As String
        On Error Resume Next

        Dim ThisNode As Xml.XmlElement = XMLParent
        For Each Part In Name.Split(">"c)
            ThisNode = ThisNode.GetElementsByTagName(Part).Item(0)
            If ThisNode Is Nothing Then Return ""
        Next
        Return ThisNode.InnerText
    End Function

    Private Sub ImportUpdateDlg_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Shows a wait cursor during loading, and ShowProgress restores the default cursor on its
        ' first step.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        CacheCollectGlobals()
    End Sub

End Class
