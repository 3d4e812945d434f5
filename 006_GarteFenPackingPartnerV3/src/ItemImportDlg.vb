' Searches invoice records for items and appends those not already present to either the Lookup or
' the Product array, as chosen by Type, then asks the user to confirm the new entries in a Lookup
' or Product dialog. The Search button starts a timer whose tick runs ImportFromRecords. That
' method copies the control settings into fields, gathers records from archives or from RecordTab,
' and passes each invoice item through AddItem. Length marks where the existing entries end, so
' every entry at or above it counts as newly found. Search settings are kept in the Ini "Lookup"
' section between openings.
Imports GarteFen.Extensions

Friend Class ItemImportDlg
    Friend Lookup() As LookupStruct = {}
    Friend Product() As ProductStruct = {}
    Friend Type As ImportType
    ''' <summary>
    ''' Count of entries already in the target array; new items are appended from this index on, and
    ''' both the label and the confirm step count from it.
    ''' </summary>
    Friend Length As Integer
    Private Hash As New HashSet(Of String)
    Private Find As String
    ''' <summary>
    ''' Duplicate key chosen by cbMatch index: 0 compares titles, 1 compares SKUs, 2 compares codes.
    ''' </summary>
    Private Match As Integer
    ''' <summary>
    ''' True when cbFrom index 7 is chosen; then only items with an empty Image are added, and the
    ''' Find pattern is not applied.
    ''' </summary>
    Private Image As Boolean
    ''' <summary>
    ''' Comma-joined field names tested by substring, so "Code,SKU" copies Code and SKU but not
    ''' Title.
    ''' </summary>
    Private Fields As String
    Private Metrics As Boolean
    Private Images As Boolean

    Friend Enum ImportType
        Lookup
        Product
    End Enum

    Private Sub AddItem(Item As ItemStruct)
        Select Case Type
            Case ImportType.Lookup : AddLookup(Item)
            Case ImportType.Product : AddProduct(Item)
        End Select
    End Sub

    Private Sub AddItems(Items As ItemStruct(), Find As String)
        For Each Item In Items
            ' An asterisk accepts every item without running Like; otherwise the item's lowered
            ' search text must match the pattern.
            If Find = "*" OrElse Item.ToSearch.ToLower Like Find Then AddItem(Item)
        Next
    End Sub

    Private Sub AddLookup(Item As ItemStruct)
        On Error Resume Next
        ' Scans every entry, old and newly added, so an item repeated across records is added only
        ' once; the scan is linear for each item.
        For Each Existing In Me.Lookup
            Select Case Match
                Case 0 : If Existing.Title = Item.FullLocal.Trim Then Return
                Case 1 : If Existing.SKU = Item.SKU.Trim Then Return
                Case 2 : If Existing.Code = Item.Code.Trim Then Return
            End Select
        Next
        ' Extend grows the array by one, and its result is used as the index of the new slot.
        Dim Index = Me.Lookup.Extend(1)
        With Me.Lookup(Index)
            .Index = Index
            .TaxRate = -1
            If Fields.Contains("Code") Then .Code = Item.Code.Trim
            If Fields.Contains("SKU") Then .SKU = Item.SKU.Trim
            If Fields.Contains("Title") Then .Title = Item.FullLocal.Trim
            If Metrics Then
                .Weight = Item.Weight
                .Height = Item.Height
                .Width = Item.Width
                .Depth = Item.Depth
            End If
            If Images Then .Image = Item.Image
        End With
        ' With Length 10, the first new entry lands at index 10 and the label reads "Found 1 new
        ' items".
        lbImport.Text = String.Format("Found {0} new items", Index - Length + 1)
        lbImport.Refresh()
    End Sub

    Private Sub AddProduct(Item As ItemStruct)
        On Error Resume Next
        For Each Existing In Me.Product
            Select Case Match
                Case 0 : If Existing.Title = Item.FullLocal.Trim Then Return
                Case 1 : If Existing.SKU = Item.SKU.Trim Then Return
                Case 2 : If Existing.Code = Item.Code.Trim Then Return
            End Select

        Next
        Dim Index = Me.Product.Extend(1)
        ' GetProduct supplies the whole entry, so unlike lookups, Fields, Metrics and Images do
        ' not apply here; the index is set after the copy.
        Me.Product(Index) = Item.GetProduct
        Me.Product(Index).Index = Index
        lbImport.Text = String.Format("Found {0} new items", Index - Length + 1)
        lbImport.Refresh()
    End Sub

    Private Sub btImport_Click(sender As Object, e As EventArgs) Handles btSearch.Click
        ' The import itself runs from the timer tick rather than from this handler.
        tStart.Start()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub cbMatch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMatch.SelectedIndexChanged
        CbFields.Items.Clear()
        Select Case cbMatch.Text
            Case "Code" : CbFields.Items.AddRange({"Code", "Code,Title", "Code,SKU", "All"})
            Case "SKU" : CbFields.Items.AddRange({"SKU", "SKU,Code", "SKU,Title", "All"})
            Case "Title" : CbFields.Items.AddRange({"Title", "Title,Code", "Title,SKU", "All"})
        End Select
        ' Index 3 is "All" in each of the three lists.
        CbFields.SelectedIndex = 3
    End Sub

    Private Sub ConfirmLookup()
        If Lookup.Length > Length Then
            Using dlg As New LookupDlg
                dlg.BtnSave.Text = "Import"
                dlg.Text = "Confirm Import of " & Lookup.Length - Length & " Items"
                dlg.Mode = LookupDlg.ModeEnum.Confirm
                dlg.spImport.Visible = False
                dlg.btFromFile.Visible = False
                dlg.btFromProducts.Visible = False
                dlg.btStartup.Visible = False
                dlg.spExport.Visible = False
                dlg.btExport.Visible = False
                dlg.TitleChk.Visible = False
                dlg.MatchChk.Visible = False
                ' Only entries from Length on are handed to the dialog, and on OK its edited list
                ' is merged back from that same position.
                dlg.Lookup.CopyFrom(Lookup, Length)
                If dlg.ShowDialog = vbOK Then
                    Lookup.AddFrom(dlg.Lookup, Length)
                    Me.DialogResult = vbOK
                Else
                    ' Upper bound Length - 1 keeps the original Length entries and discards
                    ' everything found in this search.
                    Lookup.Resize(Length - 1, False)
                End If
            End Using
        Else
            Msg.Show("No new items found to import", "", "", ExtMsgBox.MsgButtons.OK, ExtMsgBox.MsgIcons.None, ExtMsgBox.MsgBeeps.Default, "", "")
        End If
    End Sub

    Private Sub ConfirmProduct()
        If Product.Length > Length Then
            QueueImages(Product)
            Using dlg As New ProductDlg
                dlg.BtnSave.Text = "Import"
                dlg.Text = "Comfirm Import of " & Product.Length - Length & " Products"
                dlg.spImport.Visible = False
                dlg.btFromFile.Visible = False
                dlg.btFromProducts.Visible = False
                dlg.Products.CopyFrom(Product, Length)
                If dlg.ShowDialog = vbOK Then
                    Product.AddFrom(dlg.Products, Length)
                    Me.DialogResult = vbOK
                Else
                    Product.Resize(Length - 1, False)
                End If
            End Using
        Else
            Msg.Show("No new products found to import", "", "", ExtMsgBox.MsgButtons.OK, ExtMsgBox.MsgIcons.None, ExtMsgBox.MsgBeeps.Default, "", "")
        End If
    End Sub

    Private Sub ImportFromRecords()
        On Error Resume Next
        Find = txFind.Text.LikeText
        Match = cbMatch.SelectedIndex
        ' Indexes below 7 are date periods searched in archive files, 8 and 9 take RecordTab's
        ' current or filtered records, and 7 itself falls through to RecordTab's selected records.
        Image = cbFrom.SelectedIndex = 7
        Fields = CbFields.Text
        ' "All" expands to every field name, so each Contains test in AddLookup succeeds.
        Fields = If(Fields = "All", "Code,SKU,Title", Fields)
        Metrics = ChMetrics.Checked
        Images = chImages.Checked
        pbProgress.Value = 0
        Dim Records(-1) As RecordStruct
        If cbFrom.SelectedIndex < 7 Then
            Dim Start = StartDate(cbFrom.Text)
            Dim Archives = ArchiveFiles(Start, Today, True)
            pbProgress.Value = 0
            pbProgress.Maximum = Archives.Count
            lbImport.Text = "Searching records..."
            For Each ArchiveName In Archives
                For Each record In ReadRecords(ArchiveName)
                    ' Archives are chosen by date, but each record is checked again against the
                    ' same range.
                    If IsInDate(Start, Today, record, True) Then ImportItems(record)
                Next
                ' Progress advances once per archive file, not per record; a cancel returns here
                ' without reaching the confirm step.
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
            pbProgress.Maximum = Records.Count
            For Each record In Records
                ImportItems(record)
                If IncProgress() Then Return
            Next
        End If
        ' The confirm step runs only after every record has been scanned without a cancel.
        Select Case Type
            Case ImportType.Lookup : ConfirmLookup()
            Case ImportType.Product : ConfirmProduct()
        End Select
        pbProgress.Value = 0
        lbImport.Text = "Click search to start..."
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

    Private Function IncProgress() As Boolean
        pbProgress.Value += 1
        Application.DoEvents()
        ' DoEvents lets a Cancel click be handled mid-loop; btnCancel sets DialogResult, and this
        ' check reads it so the calling loop can stop.
        Return Me.DialogResult = vbCancel
    End Function

    Private Sub LookupImportDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The same Ini keys are read back on Load, with MatchBy defaulting to 0 and Period to 1.
        Ini.Write("Lookup", "MatchBy", cbMatch.SelectedIndex)
        Ini.Write("Lookup", "Period", cbFrom.SelectedIndex)
        Ini("Lookup", "Metrics", False) = ChMetrics.Checked
        Ini("Lookup", "Images", False) = chImages.Checked
    End Sub

    Private Sub LookupImportDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cbMatch.SelectedIndex = Ini.Int("Lookup", "MatchBy", 0)
        cbFrom.SelectedIndex = Ini.Int("Lookup", "Period", 1)
        ChMetrics.Checked = Ini("Lookup", "Metrics", False)
        chImages.Checked = Ini("Lookup", "Images", False)
    End Sub

    Private Sub tStart_Tick(sender As Object, e As EventArgs) Handles tStart.Tick
        On Error Resume Next
        ' Stopping the timer first makes each Search click run the import only once.
        tStart.Stop()
        ' Folder sync stays off while records are read; with Resume Next, an error inside still
        ' lets the re-enable lines run.
        FolderSync.DisableFolderSync(True)
        btSearch.Enabled = False
        ImportFromRecords()
        btSearch.Enabled = True
        FolderSync.EnableFolderSync()
    End Sub

End Class
