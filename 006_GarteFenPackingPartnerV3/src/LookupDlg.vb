' Backs a dialog for editing a product lookup table held in the Lookup array and shown through an
' HTML table view. Rows can come from a saved lookup file, an imported external file, product
' records or the caller, and can be sorted, filtered, checked, bulk-filled, deleted and exported
' to CSV. Working maps each displayed row number to a position in Lookup, so every handler that
' reacts to the view translates its row index through Working. That only holds while each row's
' Index equals its array position, which DisplayLookup and DeleteLookup restore after reordering.
' On closing, changes are saved when OK was chosen or when the MD5 checksum taken at Shown no
' longer matches.
Option Explicit On
Option Infer Off

Imports System.Collections.Generic
Imports System.Windows.Forms

Partial Friend Class LookupDlg

    Friend Enum ModeEnum
        EditLookup
        ImportFile
        Confirm
    End Enum

    Private Enum FilterEnum
        Title
        SKU
        Code
    End Enum

    ''' <summary>
    ''' Starts as an empty array with upper bound -1, so loops over it do nothing until rows are
    ''' loaded or added.
    ''' </summary>
    Friend Lookup(-1) As LookupStruct
    Friend AskToLoad As Boolean = True
    Friend Mode As ModeEnum
    Private Header As String = "SKU~Code~Location~Title~Weight~TaxRate~Image~Package~Width~Height~Depth~HSCode~HSName~Origin"
    ''' <summary>
    ''' Lookup positions of the rows currently displayed, in display order; table row n is
    ''' Lookup(Working(n)).
    ''' </summary>
    Private Working As New List(Of Integer)
    ''' <summary>
    ''' SortCol is the column of the last sort, or -1 for none; SortAsc flips on each repeated click
    ''' of the same column.
    ''' </summary>
    Private SortAsc As Boolean
    Private SortCol As Integer
    Private CheckSum As String

    ''' <summary>
    ''' Records Index under the value Item so that FilterRepeats can find values shared by more than
    ''' one row; empty values are ignored, so blank fields never count as repeats.
    ''' </summary>
    Private Sub AddRepeatItem(ByVal Item As String, ByVal Index As Integer, ByRef Dict As Dictionary(Of String, Integer()))

        ' Skip if empty

        If Item > "" Then

            ' Add or update

            If Dict.ContainsKey(Item) Then
                Add(Of Integer)(Dict(Item), Index)
            Else
                Dict.Add(Item, New Integer() {Index})
            End If
        End If
    End Sub

    Private Sub btClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ClearFilter()
    End Sub

    Private Sub btCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCodes.Click
        Process.Start("https://www.trade-tariff.service.gov.uk/trade-tariff/sections")
    End Sub

    Private Sub btDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDelete.Click
        ' Button1 is the Yes answer of the YesNo box; only then are the checked rows removed.
        If Msg.Show("Delete " & CheckCount & " selected rows", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
            DeleteLookup()
        End If
    End Sub

    Private Sub btExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExport.Click

        Using Dialog As New SaveFileDialog

            With Dialog
                .InitialDirectory = SpecialDirectories.MyDocuments
                .Title = "Export Lookup to CSV"
                .Filter = "CSV with headers|*.csv|CSV without headers|*.csv"
                ' The last chosen filter is remembered in the ini; FilterIndex is 1-based, so 1 is
                ' "CSV with headers" and 2 is "CSV without headers".
                .FilterIndex = Ini.Int("Lookup", "Export", 0)
                .DefaultExt = "csv"
                .AddExtension = True

                If NonModal.ShowCentre(Dialog) = DialogResult.OK Then
                    Ini.Int("Lookup", "Export", 0) = .FilterIndex

                    ' Build CSV text

                    Dim Text As New Text.StringBuilder

                    If .FilterIndex = 1 Then
                        Text.AppendLine(Header.ToCSV)
                    End If

                    ' Rows are written in the current array order, which follows the last sort,
                    ' and include filtered-out rows.
                    For Each Item As LookupStruct In Lookup
                        Text.AppendLine(Item.ToString.ToCSV)
                    Next

                    ' Save to file

                    ExportText(.FileName, Text.ToString.TrimCR, False)

                End If
            End With
        End Using
    End Sub

    Private Sub btFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFill.Click

        ' Fill selected cells with active value

        Dim Column As Integer = tView.ColIndex
        Dim Value As String = tView.ActiveText
        ' Choose is 1-based, so column 1 gives "Title" and column 15 "Custom", the same numbering
        ' ChangeValue uses; the local Header only labels the prompt and hides the class field of
        ' the same name.
        Dim Header As Object = Choose(Column, "Title", "SKU", "Code", "Location", "Tax", "Kgs", "Pkg", "Width", "Depth", "Height", "HS Code", "HS Name", "ISO", "Image", "Custom")

        If Msg.Show("Fill " & Header & " column in " & CheckCount & " selected rows with " & Value, "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
            ' Every checked row is filled, including checked rows hidden by the current filter.
            For Item As Integer = 0 To UBound(Lookup)
                If Lookup(Item).Checked Then ChangeValue(Lookup(Item), Column, Value)
            Next
            tView.RefreshView(False)
        End If
    End Sub

    Private Sub btFromFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFromFile.Click
        ImportLookupFile()
        DisplayLookup(0)
        EnableEditor()
    End Sub

    Private Sub btFromProducts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFromProducts.Click
        ' SortCol is reset so that DisplayLookup(1) treats Title as a new column and sorts by it
        ' rather than reversing.
        If GetLookupFromRecords(Lookup) Then

            ' Display extracted lookup

            SortCol = -1
            DisplayLookup(1)
        End If
    End Sub

    Private Sub btHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btHelp.Click
        SendKeys.Send("{F1}")
    End Sub

    Private Sub btImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImage.Click

        Dim NewValue As String = ""

        If ShowImageDlg(NewValue) Then
            tView.ActiveText = NewValue
        End If

    End Sub

    Private Sub btInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btInvert.Click
        FilterLookup()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNew.Click
        NewLookup()
    End Sub

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btStartup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btStartup.CheckedChanged
        Ini("Lookup", "Startup", False) = btStartup.Checked
        EnableEditor()
    End Sub

    ''' <summary>
    ''' Column numbers follow the table header built in LookupDlg_Load, 0 being the checkbox and 15
    ''' Custom. Lookup is ByRef so the change lands in the array element the caller passes.
    ''' </summary>
    Private Sub ChangeValue(ByRef Lookup As LookupStruct, ByVal Column As Integer, ByVal Value As String)

        ' Update lookup detail

        With Lookup
            Select Case Column
                Case 0 : .Checked = CBool(Value)
                Case 1 : .Title = Value.ToStr("")
                Case 2 : .SKU = Value.ToStr("")
                Case 3 : .Code = Value.ToStr("")
                Case 4 : .Location = Value.ToStr("")
                ' A blank tax entry is stored as -1, the same "missing" value NewLookup gives new
                ' rows; other numbers are parsed with 3 decimals.
                Case 5 : .TaxRate = If(Value > "", Value.ToDec(3), -1)
                Case 6 : .Weight = Value.ToDec(3)
                Case 7 : .Package = Value.ToDec(3)
                Case 8 : .Width = Value.ToDec(3)
                Case 9 : .Depth = Value.ToDec(3)
                Case 10 : .Height = Value.ToDec(3)
                Case 11 : .HSCode = Value.ToStr("")
                Case 12 : .HSName = Value.ToStr("")
                Case 13 : .Origin = Value.ToStr("")
                Case 14 : .Image = Value.ToStr("")
                Case 15 : .Custom = Value.ToStr("")
            End Select
        End With
    End Sub

    Private ReadOnly Property CheckCount As Integer
        Get

            ' Count checked rows

            For Each Item As LookupStruct In Lookup
                ' A True Boolean converts to -1 in Visual Basic, so subtracting it adds one per
                ' checked row, starting from the implicit 0 return value.
                CheckCount -= Item.Checked
            Next
        End Get
    End Property

    Public Sub ClearFilter()
        txFilter.Text = ""
        FilterLookup()
    End Sub

    ''' <summary>
    ''' Compacts the array in place: each unchecked row is moved down to the next free slot and
    ''' renumbered. With rows unchecked, checked, unchecked, the third row is moved to position 1
    ''' and Index ends at 1. Writes never go past the row being read, so no unread row is
    ''' overwritten.
    ''' </summary>
    Private Sub DeleteLookup()
        Dim Index As Integer = -1

        For Each Item As LookupStruct In Lookup

            ' Reindex unchecked

            If Not Item.Checked Then
                Index += 1
                Item.Index = Index
                Lookup(Index) = Item
            End If
        Next

        ' Remove checked rows

        ExtensionMod.Resize(Lookup, Index, False)
        FilterLookup()
    End Sub

    Private Sub DisplayLookup(ByVal Column As Integer)

        ' Sort lookup

        If Column <> 0 Then

            ' Reverse sort or sort new column

            If Column = SortCol Then
                SortAsc = Not SortAsc
                ' Clicking the sorted column again only reverses the array, so no new keys are
                ' needed.
                Array.Reverse(Lookup)
            Else
                ' SortCol must be set before SortOrder is read, because that property builds its
                ' keys from SortCol.
                SortCol = Column
                SortAsc = False
                ' Array.Sort reorders Lookup to match the sorted keys from SortOrder.
                Array.Sort(SortOrder, Lookup)
            End If

            If SortAsc Then
                tView.SetSortColumn(Column, True)
            Else
                tView.SetSortColumn(Column, False)
            End If
        Else

            ' No sort

            tView.SetSortColumn(-1, False)
            SortCol = -1
            SortAsc = False
        End If

        ' Reindex

        For Item As Integer = 0 To UBound(Lookup)
            Lookup(Item).Index = Item
        Next

        ' Clear filter and select all

        ClearFilter()
    End Sub

    Private Sub EnableEditor()

        ' Display startup option if at least one Lookup file is saved

        If btFromFile.Visible Then

            With btStartup
                ' The startup option needs a remembered external file, so it is disabled until one
                ' has been imported.
                .Enabled = Ini.Str("Lookup", "File", "") > ""
                .Checked = Ini("Lookup", "Startup", False)

                ' If save on startup then disable all editing controls

                btNew.Enabled = Not .Checked
                btDelete.Enabled = Not .Checked
                btFromProducts.Enabled = Not .Checked
                tView.Enabled = Not .Checked
                If .Checked Then
                    Text = "Product Lookup Editor - readonly due to import on startup"
                Else
                    Text = "Product Lookup Editor - no file imported on startup"
                End If
            End With
        End If
    End Sub

    Private Sub FilterLookup()

        ' Build list of Working to display and invert filter 

        Dim WhereText As String = LikeText(txFilter.Text)

        Working.Clear()
        For Each Item As LookupStruct In Lookup
            ' Xor with the invert button keeps rows that match when it is off and rows that do not
            ' match when it is on.
            If CompareMod.Like(Item.ToSearch, WhereText) Xor btInvert.Checked Then
                ' Item.Index is used as the array position, which relies on the reindexing in
                ' DisplayLookup and DeleteLookup.
                Working.Add(Item.Index)
            End If
        Next
        ' The first argument is the upper row number, so an empty Working gives -1.
        tView.Display(Working.Count - 1, 0, -1)
        ShowCaption()
    End Sub

    ''' <summary>
    ''' Shows only rows whose title, SKU or code is shared with another row. For SKUs A, B, A at
    ''' positions 0, 1, 2, A maps to {0, 2} and B to {1}, so Working becomes 0 and 2.
    ''' </summary>
    Private Sub FilterRepeats(ByVal Mode As FilterEnum)

        ' Filter lines with repeated titles, SKUs or codes

        Dim List As New Dictionary(Of String, Integer())

        ' List repeats

        For Each Item As LookupStruct In Lookup
            Select Case Mode
                Case FilterEnum.Title : AddRepeatItem(Item.Title, Item.Index, List)
                Case FilterEnum.SKU : AddRepeatItem(Item.SKU, Item.Index, List)
                Case FilterEnum.Code : AddRepeatItem(Item.Code, Item.Index, List)
            End Select
        Next

        ' Filter rows with repeats

        Working.Clear()

        For Each Pair As KeyValuePair(Of String, Integer()) In List
            ' Values held by a single row are not repeats and stay hidden.
            If Pair.Value.Count > 1 Then
                For Each Item As Integer In Pair.Value
                    Working.Add(Item)
                Next
            End If
        Next

        ' Redisplay table and show counts

        tView.Display(Working.Count - 1, 0, -1)
        ShowCaption()
    End Sub

    Private Sub ImportLookupFile()

        ' Load lookup data from user provided file and change daily file

        Using Dialog As New OpenFileDialog

            With Dialog
                ' The dialog opens in the folder of the last imported file, falling back to the
                ' Documents folder.
                Dim File As String = Ini.Str("Lookup", "File", $"{SpecialDirectories.MyDocuments}\")
                .InitialDirectory = IO.Path.GetDirectoryName(File)
                .Title = "Load external lookup file"
                .Filter = "All lookup formats|*.txt;*.csv;*.xls;*.xlsx|All files|*.*"
                .FileName = IO.Path.GetFileName(File)
                If NonModal.ShowCentre(Dialog) = DialogResult.OK Then
                    Dim NewLookup() As LookupStruct = ImportLookupData(.FileName)
                    ' When nothing usable is read, the current lookup and the remembered file are
                    ' left as they were.
                    If NewLookup IsNot Nothing Then
                        Lookup = NewLookup
                        Ini.Str("Lookup", "File", "") = .FileName
                        QueryLoadOnStart(.FileName)
                    End If
                End If
            End With
        End Using
    End Sub

    Private Sub LookupDlg_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Save and lookup data has changed

        If Mode <> ModeEnum.Confirm Then
            If DialogResult = DialogResult.OK Then
                SaveChanges()
            ElseIf MD5Object(Lookup) <> CheckSum Then
                If Msg.Show("Lookup data has changed, do you want to save the changes?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
                    ' Setting OK here lets the caller see that the changes were kept.
                    DialogResult = DialogResult.OK
                    SaveChanges()
                End If
            End If
        End If
    End Sub

    Private Sub LookupDlg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Load settings

        MatchChk.Checked = Not Ini("Lookup", "LookupAll", True)
        TitleChk.Checked = Ini("Lookup", "UseTitle", True)

        ' Set toolstrip renderers

        tStrip.Renderer = Render
        sStrip.Renderer = Render

        ' Create HTML table

        tView.LoadTable(My.Resources.table_html.Replace("{head}",
            "<th width=24 name='chk' class='ctr'><input type=checkbox></th>" &
            "<th width=20% name='Title'>Title</th>" &
            "<th width=80 name='SKU'>SKU</th>" &
            "<th width=80 name='Code'>Code</th>" &
            "<th width=80 name='Location'>Location</th>" &
            "<th width=40 name='Tax'>Tax</th>" &
            "<th width=40 name='Kgs'>Kgs</th>" &
            "<th width=40 name='Pkg'>Pkg</th>" &
            "<th width=40 name='W'>W</th>" &
            "<th width=40 name='D'>D</th>" &
            "<th width=40 name='H'>H</th>" &
            "<th width=60 name='HS Code'>HS Code</th>" &
            "<th width=100 name='HS Name'>HS Name</th>" &
            "<th width=40 name='ISO'>ISO</th>" &
            "<th width=15% name='Image'>Image</th>" &
            "<th name='Custom'>Custom</th>"))

        ' Set table properties

        tView.TableStyle = "min-width:1200px"
        tView.LeftMax = 1
        tView.RightMax = 15
        tView.EvalCol = 7
    End Sub

    Private Sub LookupDlg_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' In Confirm mode neither branch runs, so the rows already assigned to Lookup by the
        ' caller are shown.
        Select Case Mode
            Case ModeEnum.ImportFile : ImportLookupFile()
            Case ModeEnum.EditLookup : ReadLookupFile(Lookup)
        End Select

        ' Display and set properties

        EnableEditor()
        DisplayLookup(0)

        ' Create checksum

        CheckSum = MD5Object(Lookup)
    End Sub

    Private Sub mnClearRepeat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnClearRepeat.Click
        FilterLookup()
    End Sub

    Private Sub mnRepeatCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnRepeatCodes.Click
        FilterRepeats(FilterEnum.Code)
    End Sub

    Private Sub mnRepeatedSKUs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnRepeatedSKUs.Click
        FilterRepeats(FilterEnum.SKU)
    End Sub

    Private Sub mnRepeatedTitles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnRepeatedTitles.Click
        FilterRepeats(FilterEnum.Title)
    End Sub

    Private Sub NewLookup()

        ' Add row to table

        Dim Index As Integer = Extend(Lookup, 1)

        ' Save index and add to displayed rows

        Lookup(Index).Index = Index

        ' Default tax is 'missing'

        Lookup(Index).TaxRate = -1
        ' The new row is shown even when it would not pass the current filter.
        Working.Add(Index)
        tView.Display(Working.Count - 1, -1, -1)
        ShowCaption()
    End Sub

    Private Sub QueryLoadOnStart(ByVal File As String)

        ' Should the file be loaded on startup

        If AskToLoad Then
            If Msg.Show(Lookup.Length & " lookup lines imported. Import from this file on startup?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
                Ini("Lookup", "Startup", False) = True
            Else
                ' Answering No removes the startup key rather than storing False.
                Ini.DeleteValue("Lookup", "Startup")
            End If
        End If
    End Sub

    Private Sub SaveChanges()

        ' Save options

        Ini("Lookup", "LookupAll", False) = Not MatchChk.Checked
        Ini("Lookup", "UseTitle", False) = TitleChk.Checked

        ' Delete startup and file name if startup disabled

        Ini("Lookup", "Startup", False) = btStartup.Checked
        ' An unchecked startup option clears both the key and the remembered file, so EnableEditor
        ' will later disable the option.
        If Not btStartup.Checked Then
            Ini.DeleteValue("Lookup", "Startup")
            Ini.DeleteValue("Lookup", "File")
        End If

        ' Save to file

        WriteSerial(LookupFile, Lookup)
    End Sub

    Public Sub ShowCaption()

        ' Show check count

        Dim CountCheck As Integer = CheckCount
        ' Delete is only offered when at least one row is checked.
        btDelete.Enabled = CountCheck > 0

        LblCaption.Text = $"{Lookup.Length} products, {Working.Count} filtered, {CountCheck} selected"
    End Sub

    Public Function ShowImport() As DialogResult

        ' Hide buttons for import button when importing from list

        Mode = ModeEnum.Confirm
        Me.Height = 600
        BtnSave.Text = "Import"

        ' Hide toolstrip controls

        For Control As Integer = 2 To tStrip.Items.Count - 1
            tStrip.Items(Control).Visible = False
        Next

        ' Shown modally, so the caller gets OK from Import or Cancel once the dialog closes.
        Return ShowDialog()
    End Function

    ''' <summary>
    ''' Builds one string key per row for Array.Sort. Numbers are zero-padded so text order matches
    ''' numeric order: weight 2.5 gives "00002.500" and 12 gives "00012.000", which sorts after it.
    ''' HS codes are padded on the left to 10 characters so shorter codes sort first.
    ''' </summary>
    Private ReadOnly Property SortOrder As String()
        Get
            Dim Index As Integer
            Dim Order(UBound(Lookup)) As String

            For Each Item As LookupStruct In Lookup
                Select Case SortCol
                    Case 1 : Order(Index) = Item.Title
                    Case 2 : Order(Index) = Item.SKU
                    Case 3 : Order(Index) = Item.Code
                    Case 4 : Order(Index) = Item.Location
                    Case 5 : Order(Index) = CStr(Item.TaxRate)
                    Case 6 : Order(Index) = Item.Weight.ToString("00000.000")
                    Case 7 : Order(Index) = Item.Package.ToString("00000.000")
                    Case 8 : Order(Index) = Item.Width.ToString("000000")
                    Case 9 : Order(Index) = Item.Depth.ToString("000000")
                    Case 10 : Order(Index) = Item.Height.ToString("000000")
                    Case 11 : Order(Index) = Item.HSCode.PadLeft(10)
                    Case 12 : Order(Index) = Item.HSName
                    Case 13 : Order(Index) = Item.Origin
                    Case 14 : Order(Index) = Item.Image
                    Case 15 : Order(Index) = Item.Custom
                End Select
                Index += 1
            Next

            Return Order
        End Get
    End Property

    Private Sub tView_CellChanged(ByVal Index As Integer, ByVal Column As Integer) Handles tView.CellChanged
        btFill.Enabled = (Column > 0 And CheckCount) <> 0
        ' The image picker button is enabled only in column 14, the Image column.
        btImage.Enabled = (Column = 14)
    End Sub

    Private Sub tView_CheckClicked(ByVal Index As Integer, ByVal Column As Integer, ByVal Checked As Boolean) Handles tView.CheckClicked
        ' Index is the displayed row, so it is mapped through Working to the array position.
        Lookup(Working(Index)).Checked = Checked
        ShowCaption()
    End Sub

    Private Sub tView_HeaderClicked(ByVal Sender As mshtml.IHTMLElement) Handles tView.HeaderClicked

        ' Toggle all checkboxes on filtered Working

        If Sender.tagName = "INPUT" Then
            ' The header checkbox changes only rows in the current filtered view; hidden rows keep
            ' their check state.
            Dim Check As Boolean = MSInput(Sender).checked

            For Each Index As Integer In Working
                Lookup(Index).Checked = Check
            Next

            ' Display changes and ShowCaption

            btFill.Enabled = False
            tView.RefreshView(False)
            ShowCaption()
        Else

            ' Sort lookup by clicked column

            DisplayLookup(MSCell(Sender).cellIndex)
        End If
    End Sub

    Private Sub tView_MultiChecked(ByVal First As Integer, ByVal Last As Integer, ByVal Checked As Boolean) Handles tView.MultiChecked

        ' Change checks in lookup

        For Index As Integer = First To Last
            Lookup(Working(Index)).Checked = Checked
        Next

        ' Display changes and ShowCaption

        ShowCaption()
    End Sub

    Private Sub tView_RowHtml(ByVal Index As Integer, ByRef Value As String) Handles tView.RowHtml

        With Lookup(Working(Index))

            ' Safeguard

            If .Title = "" Then
                .Title = ""
            End If

            ' Output columns MUST MATCH LookupStruct

            Value = $"<tr class='{If((Index And 1) <> 0, "", "odd")}'>" &
                    $"<td><input name=check type=checkbox {If(.Checked, "checked", "")}></td>" &
                    ItemTitleCell(.Title, .Image) &
                    $"<td><textarea>{System.Net.WebUtility.HtmlEncode(.SKU)}</textarea></td>" &
                    $"<td><textarea>{System.Net.WebUtility.HtmlEncode(.Code)}</textarea></td>" &
                    $"<td><textarea>{System.Net.WebUtility.HtmlEncode(.Location)}</textarea></td>" &
                    $"<td><textarea>{ .TaxRate.ToStr(-1D)}</textarea></td>" &
                    $"<td><textarea>{ .Weight.ToStr(0D)}</textarea></td>" &
                    $"<td><textarea>{ .Package.ToStr(0D)}</textarea></td>" &
                    $"<td><textarea>{ .Width.ToStr(0D)}</textarea></td>" &
                    $"<td><textarea>{ .Depth.ToStr(0D)}</textarea></td>" &
                    $"<td><textarea>{ .Height.ToStr(0D)}</textarea></td>" &
                    $"<td><textarea>{System.Net.WebUtility.HtmlEncode(.HSCode)}</textarea></td>" &
                    $"<td><textarea>{System.Net.WebUtility.HtmlEncode(.HSName)}</textarea></td>" &
                    $"<td><textarea>{System.Net.WebUtility.HtmlEncode(.Origin)}</textarea></td>" &
                    $"<td><textarea title='{System.Net.WebUtility.HtmlEncode(.Image)}'>{System.Net.WebUtility.HtmlEncode(.Image)}</textarea></td>" &
                    $"<td><textarea>{System.Net.WebUtility.HtmlEncode(.Custom)}</textarea></td>" & "</tr>"
        End With
    End Sub

    Private Sub tView_ValueChanged(ByVal Index As Integer, ByVal Column As Integer, ByVal Value As String) Handles tView.ValueChanged

        ' Save changes in lookup

        ChangeValue(Lookup(Working(Index)), Column, Value)

        ' Set title

        If Column = 1 Then
            ' Apostrophes are replaced before the value is set as the title attribute.
            tView.ActiveCell.setAttribute("title", Value.Replace("'", "&apos;"), 1)
        ElseIf Column = 14 Then
            tView.ActiveCell.setAttribute("title", Value, 1)

            ' Update combined cell

            With Lookup(Working(Index))
                ' The Image cell is column 14 and Title is column 1, so the Title cell is 13 cells
                ' back in the same row.
                PrevSibling(tView.ActiveCell.parentElement, 13).outerHTML = ItemTitleCell(.Title, .Image)
            End With
        End If
    End Sub

    Private Sub txFilter_TypingStopped() Handles txFilter.TypingStopped
        ' Filtering here runs only while the box has focus; ClearFilter already runs FilterLookup
        ' itself after changing the text from code.
        If txFilter.Focused Then
            FilterLookup()
        End If
    End Sub

End Class
