''' <summary>
''' The product lookup: a list of products by SKU (current.lookup in the data folder, edited in
''' LookupDlg or imported from a CSV file) whose details are filled into the items of collected
''' and imported records. With Lookup "LookupAll" items are matched by SKU, code or title,
''' otherwise by SKU only; with "UseTitle" the lookup's title replaces the item's.
''' </summary>
Public Module LookupMod

    <Serializable>
    Public Structure LookupStruct
        Public Index As Integer
        Public Checked As Boolean
        Public Title As String
        Public SKU As String
        Public Code As String
        Public Location As String
        ''' <summary>-1 when the lookup gives no tax rate.</summary>
        Public TaxRate As Decimal
        Public Weight As Decimal
        Public Package As Decimal
        Public Width As Decimal
        Public Height As Decimal
        Public Depth As Decimal
        Public HSCode As String
        Public HSName As String
        Public Origin As String
        Public Image As String
        Public Custom As String

        Public ReadOnly Property ToSearch As String
            Get
                Return $"{Title}~{SKU}~{Code}~{Location}~{HSCode}~{HSName}~{Origin}~{Image}~{Custom}"
            End Get
        End Property

        ''' <summary>The fields joined with "~" in the order of the CSV export header.</summary>
        Public Overrides Function ToString() As String
            Return String.Join("~", {SKU, Code, Location, Title, CStr(Weight), CStr(TaxRate), Image, CStr(Package),
                                     CStr(Width), CStr(Height), CStr(Depth), HSCode, HSName, Origin})
        End Function
    End Structure

    Public ReadOnly Property LookupFile As String
        Get
            Return $"{DataFolder}current.lookup"
        End Get
    End Property

    Private LookupData() As LookupStruct = {}

    ''' <summary>
    ''' Loads the lookup: the file imported on startup when Lookup "Startup" is set (the saved
    ''' lookup is then replaced by it), else the saved lookup.
    ''' </summary>
    Public Sub LoadLookup()
        Dim Source As String = Ini.Str("Lookup", "File", "")
        If Ini("Lookup", "Startup", False) AndAlso FileExists(Source) Then
            Dim Imported = ImportLookupData(Source)
            If Imported IsNot Nothing Then
                LookupData = Imported
                WriteSerial(LookupFile, LookupData)
                Exit Sub
            End If
        End If
        ReadLookupFile(LookupData)
    End Sub

    Public Sub LoadLookupData()
        LoadLookup()
    End Sub

    ''' <summary>Uses a lookup file the user picks for this session only, without saving it.</summary>
    Public Sub LoadTempLookup()
        Using Dialog As New OpenFileDialog
            Dialog.Title = "Load a lookup file for this amend"
            Dialog.Filter = "Lookup files|*.csv;*.txt|All files|*.*"
            If Dialog.ShowDialog = DialogResult.OK Then
                Dim Imported = ImportLookupData(Dialog.FileName)
                If Imported IsNot Nothing Then LookupData = Imported
            End If
        End Using
    End Sub

    Public Sub ReadLookupFile(ByRef Lookup() As LookupStruct)
        Lookup = If(TryCast(ReadSerial(LookupFile), LookupStruct()), {})
    End Sub

    ''' <summary>
    ''' Reads a CSV (or tab separated) lookup file whose columns are those of the lookup export:
    ''' SKU, Code, Location, Title, Weight, TaxRate, Image, Package, Width, Height, Depth, HSCode,
    ''' HSName, Origin. A header line naming SKU first is skipped. Nothing when the file can't be
    ''' read.
    ''' </summary>
    Public Function ImportLookupData(File As String) As LookupStruct()
        If Not FileExists(File) Then Return Nothing
        Dim Result As New List(Of LookupStruct)
        For Each Line As InputStruct In ParseFile(File, "Type")
            Dim Cols = Line.Cols
            If Cols Is Nothing OrElse Cols.Length = 0 Then Continue For
            If Result.Count = 0 AndAlso Cols(0).Trim.Equals("SKU", StringComparison.OrdinalIgnoreCase) Then Continue For
            Dim Col = Function(Index As Integer) If(Index < Cols.Length, Cols(Index).Trim, "")
            Result.Add(New LookupStruct With {
                .Index = Result.Count, .SKU = Col(0), .Code = Col(1), .Location = Col(2), .Title = Col(3),
                .Weight = Col(4).ToDec(3), .TaxRate = If(Col(5) > "", Col(5).ToDec(3), -1), .Image = Col(6),
                .Package = Col(7).ToDec(3), .Width = Col(8).ToDec(3), .Height = Col(9).ToDec(3), .Depth = Col(10).ToDec(3),
                .HSCode = Col(11), .HSName = Col(12), .Origin = Col(13)})
        Next
        Return Result.ToArray
    End Function

    ''' <summary>
    ''' Adds a lookup row for each SKU of the current records' items that the lookup doesn't
    ''' hold yet. True when rows were added.
    ''' </summary>
    Public Function GetLookupFromRecords(ByRef Lookup() As LookupStruct) As Boolean
        If Lookup Is Nothing Then Lookup = {}
        Dim Known As New HashSet(Of String)(Lookup.Select(Function(l) If(l.SKU, "")))
        Dim Added As New List(Of LookupStruct)
        For Each Record As RecordMod.RecordStruct In RecordTab.CurrentRecords(TrailMod.TrailStateEnum.All, True, False)
            For Each Item As RecordMod.ItemStruct In If(Record.Invoice.Items, {})
                If Item.SKU > "" AndAlso Not Known.Contains(Item.SKU) Then
                    Known.Add(Item.SKU)
                    Added.Add(New LookupStruct With {
                        .SKU = Item.SKU, .Code = Item.Code, .Location = Item.Location, .Title = Item.Title,
                        .TaxRate = Item.TaxRate, .Weight = Item.Weight, .Package = Item.Package, .Width = Item.Width,
                        .Height = Item.Height, .Depth = Item.Depth, .HSCode = Item.HSCode, .HSName = Item.HSName,
                        .Origin = Item.Origin, .Image = Item.Image, .Custom = Item.Custom})
                End If
            Next
        Next
        If Added.Count = 0 Then Return False
        Lookup = Lookup.Concat(Added).ToArray
        Return True
    End Function

    ''' <summary>
    ''' Fills the record's items from the lookup and, when Metrics, works out the carrier's weight
    ''' and size again. True when an item matched.
    ''' </summary>
    Public Function AddLookupToRecord(ByRef Record As RecordMod.RecordStruct, Metrics As Boolean) As Boolean
        If Not AddLookupToInvoice(Record.Invoice) Then Return False
        If Metrics Then AddCarrierMetrics(Record)
        Return True
    End Function

    Public Sub AddLookupToItems(ByRef Invoice As RecordMod.InvoiceStruct)
        AddLookupToInvoice(Invoice)
    End Sub

    ''' <summary>Fills the invoice's items from the lookup. True when an item matched.</summary>
    Public Function AddLookupToInvoice(ByRef Invoice As RecordMod.InvoiceStruct) As Boolean
        If Invoice.Items Is Nothing OrElse LookupData.Length = 0 Then Return False
        Dim Matched As Boolean
        For Index As Integer = 0 To Invoice.Items.Length - 1
            Dim Found As LookupStruct
            If FindLookup(Invoice.Items(Index), Found) Then
                ApplyLookup(Invoice.Items(Index), Found)
                Matched = True
            End If
        Next
        Return Matched
    End Function

    Private Function FindLookup(Item As RecordMod.ItemStruct, ByRef Found As LookupStruct) As Boolean
        Dim MatchAll As Boolean = Ini("Lookup", "LookupAll", True)
        For Each Entry As LookupStruct In LookupData
            If (Entry.SKU > "" AndAlso Entry.SKU = Item.SKU) OrElse
               (MatchAll AndAlso ((Entry.Code > "" AndAlso Entry.Code = Item.Code) OrElse (Entry.Title > "" AndAlso Entry.Title = Item.Title))) Then
                Found = Entry
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>The lookup's details that it gives (not empty) replace the item's.</summary>
    Private Sub ApplyLookup(ByRef Item As RecordMod.ItemStruct, Entry As LookupStruct)
        With Item
            If Ini("Lookup", "UseTitle", True) AndAlso Entry.Title > "" Then .Title = Entry.Title
            If Entry.SKU > "" Then .SKU = Entry.SKU
            If Entry.Code > "" Then .Code = Entry.Code
            If Entry.Location > "" Then .Location = Entry.Location
            If Entry.TaxRate >= 0 Then .TaxRate = Entry.TaxRate
            If Entry.Weight > 0 Then .Weight = Entry.Weight
            If Entry.Package > 0 Then .Package = Entry.Package
            If Entry.Width > 0 Then .Width = Entry.Width
            If Entry.Height > 0 Then .Height = Entry.Height
            If Entry.Depth > 0 Then .Depth = Entry.Depth
            If Entry.HSCode > "" Then .HSCode = Entry.HSCode
            If Entry.HSName > "" Then .HSName = Entry.HSName
            If Entry.Origin > "" Then .Origin = Entry.Origin
            If Entry.Image > "" Then .Image = Entry.Image
            If Entry.Custom > "" Then .Custom = Entry.Custom
            .IsLookup = True
        End With
    End Sub

    ''' <summary>The title cell of a lookup or product table row: its image and the title to edit.</summary>
    Public Function ItemTitleCell(Title As String, Image As String) As String
        Dim Img As String = If(Image > "", $"<img style='max-width:48px;max-height:48px;float:left' src='{System.Net.WebUtility.HtmlEncode(ImageUri(Image))}'>", "")
        Return $"<td>{Img}<textarea>{System.Net.WebUtility.HtmlEncode(Title)}</textarea></td>"
    End Function

End Module
