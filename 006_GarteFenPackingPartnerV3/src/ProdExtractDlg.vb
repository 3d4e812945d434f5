' Searches invoice records for items and appends the ones not already present to either the Lookup
' or Products array, depending on Type. Type, both arrays and Length are read and extended here
' but never assigned, so they must be set before the dialog runs. Clicking Search starts a timer
' whose tick runs ImportFromRecords, which passes each record's items through ImportItems and
' AddItem to AddLookup or AddProduct. Both of those check for duplicates on the chosen match
' field, and the result is then confirmed. The match, period, metrics and image choices are
' restored from Ini on load and saved on close.
Imports GarteFen.Extensions
Friend Class ProdExtractDlg
    Friend Enum ImportType
        Lookup
        Product
    End Enum
    Friend Lookup() As LookupStruct = {}
    Friend Products() As ProductStruct = {}
    Friend Type As ImportType
    ''' <summary>
    ''' Count of entries present before the search. New items are counted as array length minus
    ''' Length: with 10 existing and 3 appended, the caption reads "Found 3 new items".
    ''' </summary>
    Friend Length As Integer
    Dim Find As String
    Dim Match As Integer
    ''' <summary>
    ''' True when period index 7 is chosen. Only items without an image are then added, and the Find
    ''' pattern is ignored.
    ''' </summary>
    Dim Image As Boolean
    ''' <summary>
    ''' Comma-separated field names such as "Code,Title". "All" is expanded to all three before use.
    ''' </summary>
    Dim Fields As String
    Dim Metrics As Boolean
    Dim Images As Boolean
    Private Sub AddItem(Item As ItemStruct)
        ' Trimming happens before the duplicate check, so the comparison sees the trimmed SKU and
        ' Code.
        If Item.SKU > "" Then Item.SKU = Item.SKU.Trim
        If Item.Code > "" Then Item.Code = Item.Code.Trim
        Select Case Type
            Case ImportType.Lookup
                AddLookup(Item)
            Case ImportType.Product
                AddProduct(Item)
        End Select
    End Sub
    Private Sub AddItems(Items() As ItemStruct, Find As String)
        For Each Item In Items
            If CompareMod.Like(Item.ToSearch, Find) Then
                AddItem(Item)
            End If
        Next
    End Sub
    Private Sub AddLookup(Item As ItemStruct)
        If NotInLookup(Item) Then
            ' The value returned by Extend is used as the position of the appended slot, and the
            ' entry also stores it in its own Index.
            Dim Index = Lookup.Extend(1)
            With Lookup(Index)
                .Index = Index
                .TaxRate = -1D
                ' Contains is a substring test on the Fields list. A field is copied only when it
                ' is listed and the item's value is non-empty.
                If Fields.Contains("Code") And Item.Code > "" Then .Code = Item.Code
                If Fields.Contains("SKU") And Item.SKU > "" Then .SKU = Item.SKU
                If Fields.Contains("Title") And Item.Title > "" Then .Title = Item.FullLocal
                If Metrics Then
                    .Weight = Item.Weight
                    .Height = Item.Height
                    .Width = Item.Width
                    .Depth = Item.Depth
                End If
                If Images Then
                    If Item.Image > "" Then .Image = Item.Image
                End If
            End With
            LblCaption.Text = String.Format("Found {0} new items", Lookup.Length - Length)
        End If
    End Sub
    Private Sub AddProduct(Item As ItemStruct)
        If NotInProducts(Item) Then
            Dim Product = Item.GetProduct
            ' The index is taken before Add, so it equals the product's position in the array.
            Product.Index = Products.Count
            Products.Add(Product)
            LblCaption.Text = String.Format("Found {0} new items", Products.Count - Length)
        End If
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles BtnSearch.Click
        tStart.Start()
    End Sub
    Private Sub cbMatch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMatch.SelectedIndexChanged
        CbFields.Items.Clear()
        Select Case cbMatch.Text
            Case "Code"
                CbFields.Items.AddRange({"Code", "Code,Title", "Code,SKU", "All"})
            Case "SKU"
                CbFields.Items.AddRange({"SKU", "SKU,Code", "SKU,Title", "All"})
            Case "Title"
                CbFields.Items.AddRange({"Title", "Title,Code", "Title,SKU", "All"})
        End Select
        ' Index 3 selects "All", the last entry of each list.
        CbFields.SelectedIndex = 3
    End Sub
    Private Function ConfirmLookupImport() As Boolean
        ' Only entries past Length are shown for confirmation. Rejecting them resizes Lookup back
        ' toward its original size. The function falls through to its default False unless the
        ' import is accepted.
        If Lookup.Length > Length Then
            Using Dlg As New LookupDlg
                Dlg.Text = "Confirm Import of " & Lookup.Length - Length & " Items"
                Dlg.Lookup.CopyFrom(Lookup, Length)
                If Dlg.ShowImport = DialogResult.OK Then
                    Lookup.AddFrom(Dlg.Lookup, Length)
                    Return True
                Else
                    Lookup.Resize(Length - 1, False)
                End If
            End Using
        Else
            Msg.Show("No new items found to import", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If
    End Function
    Private Sub ImportFromRecords()
        ' All search settings are captured into fields here, so that AddLookup, NotInLookup and
        ' ImportItems read one fixed snapshot during the loop.
        Find = txFind.Text.LikeText
        Match = cbMatch.SelectedIndex
        Image = cbFrom.SelectedIndex = 7
        Fields = CbFields.Text
        Fields = If(Fields = "All", "Code,SKU,Title", Fields)
        Metrics = ChMetrics.Checked
        Images = chImages.Checked
        PrgSearch.Value = 0
        Dim Records() As RecordStruct = {}
        ' Indices 0 to 6 are date periods: their text is turned into a start date and the archive
        ' files from then to today are scanned. Index 8 uses current records, 9 uses filtered
        ' records, and 7 or any other index uses selected records.
        If cbFrom.SelectedIndex < 7 Then
            Dim Start = cbFrom.Text.StartDate
            Dim Files = ArchiveFiles(Start, Today, True)
            PrgSearch.Value = 0
            PrgSearch.Maximum = Files.Count
            LblCaption.Text = "Searching records..."
            For Each File In Files
                For Each Record In ReadRecords(File)
                    If Start.IsInDate(Today, Record, True) Then
                        ImportItems(Record)
                    End If
                Next
                ' IncProgress returns True after Cancel. Returning here skips confirmation, so
                ' nothing is reported as imported.
                If IncProgress() Then Return
            Next
        Else
            If cbFrom.SelectedIndex = 8 Then
                Records = RecordTab.CurrentRecords(TrailStateEnum.All, True, True)
            ElseIf cbFrom.SelectedIndex = 9 Then
                Records = RecordTab.FilteredRecords
            Else
                Records = RecordTab.SelectedRecords
            End If
            PrgSearch.Maximum = Records.Count
            For Each Record In Records
                ImportItems(Record)
                If IncProgress() Then Return
            Next
        End If
        Select Case Type
            Case ImportType.Lookup
                If ConfirmLookupImport() Then
                    DialogResult = DialogResult.OK
                End If
            Case ImportType.Product
                If ConfirmProductImport(Products, Length) Then
                    DialogResult = DialogResult.OK
                End If
        End Select
        PrgSearch.Value = 0
        LblCaption.Text = "Click Search to start..."
    End Sub
    Private Sub ImportItems(Record As RecordStruct)
        If Image Then
            For Each Item In Record.Invoice.Items
                If Item.Image = "" Then AddItem(Item)
            Next
        Else
            AddItems(Record.Invoice.Items, Find)
        End If
    End Sub
    ''' <summary>
    ''' DoEvents lets a Cancel click run during the loop. That click sets DialogResult to Cancel,
    ''' which the return value reports.
    ''' </summary>
    Private Function IncProgress() As Boolean
        PrgSearch.Value += 1
        Application.DoEvents()
        Return DialogResult = DialogResult.Cancel
    End Function
    Private Sub LookupImportDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Ini.Int("Lookup", "MatchBy", 0) = cbMatch.SelectedIndex
        Ini.Int("Lookup", "Period", 0) = cbFrom.SelectedIndex
        Ini("Lookup", "Metrics", False) = ChMetrics.Checked
        Ini("Lookup", "Images", False) = chImages.Checked
    End Sub
    Private Sub LookupImportDlg_Load(sender As Object, e As EventArgs) Handles Me.Load
        sStrip.Renderer = Render
        cbMatch.SelectedIndex = Ini.Int("Lookup", "MatchBy", 0)
        cbFrom.SelectedIndex = Ini.Int("Lookup", "Period", 1)
        ChMetrics.Checked = Ini("Lookup", "Metrics", False)
        chImages.Checked = Ini("Lookup", "Images", False)
    End Sub
    ''' <summary>
    ''' Match 0 compares titles, 1 compares SKUs and 2 compares codes. Unlike NotInProducts, empty
    ''' values also compare equal here.
    ''' </summary>
    Private Function NotInLookup(Item As ItemStruct) As Boolean
        For Each Entry In Lookup
            Select Case Match
                Case 0
                    If Entry.Title = Item.FullLocal Then Return False
                Case 1
                    If Entry.SKU = Item.SKU Then Return False
                Case 2
                    If Entry.Code = Item.Code Then Return False
            End Select
        Next
        Return True
    End Function
    ''' <summary>
    ''' Empty item values never count as matches. For example, two products with no SKU are both
    ''' added when matching by SKU.
    ''' </summary>
    Private Function NotInProducts(Item As ItemStruct) As Boolean
        For Each Product In Products
            Select Case Match
                Case 0
                    If Item.FullLocal > "" Then
                        If Product.Title = Item.FullLocal Then Return False
                    End If
                Case 1
                    If Item.SKU > "" Then
                        If Product.SKU = Item.SKU Then Return False
                    End If
                Case 2
                    If Item.Code > "" Then
                        If Product.Code = Item.Code Then Return False
                    End If
            End Select
        Next
        Return True
    End Function
    ''' <summary>
    ''' The timer lets the Click handler return before the long search runs. Search is disabled so
    ''' that DoEvents cannot start a second run, and folder sync is paused for the whole search.
    ''' </summary>
    Private Sub tStart_Tick(sender As Object, e As EventArgs) Handles tStart.Tick
        tStart.Stop()
        FolderSync.DisableFolderSync(True)
        BtnSearch.Enabled = False
        ImportFromRecords()
        BtnSearch.Enabled = True
        FolderSync.EnableFolderSync()
    End Sub
End Class
