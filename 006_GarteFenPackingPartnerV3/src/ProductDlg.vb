' A dialog for editing a list of products in an HTML table, with sorting, text filtering, bulk
' selection, fill, delete and CSV export. Products holds every record, and each record's Index is
' kept equal to its position in the array. Working lists the Index values of the rows that pass
' the filter, in display order. Every tView event passes a row number that is looked up through
' Working to reach the product. DisplayProducts sorts and renumbers the products, then calls
' FilterProducts, which rebuilds Working and redraws the table.
Imports System.Runtime.InteropServices
Imports System.Text
Imports mshtml

Friend Class ProductDlg
    ''' <summary>
    ''' Starts as an empty array; it is replaced whole after an import or extract, and compacted in
    ''' place by DeleteProducts.
    ''' </summary>
    Friend Products(-1) As ProductStruct
    ''' <summary>
    ''' Tilde-separated column names written as the first line of a CSV export.
    ''' </summary>
    Dim Header As String = "Title~SKU~Code~Location~Price~TaxRate~Weight~Package~Width~Height~Depth~Image"
    ''' <summary>
    ''' Positions in Products of the rows currently displayed; a row number from tView is an index
    ''' into this list, not into Products.
    ''' </summary>
    Private Working As New List(Of Integer)
    ''' <summary>
    ''' SortCol is the column the products are currently sorted by; 0 means none, so the next
    ''' DisplayProducts call does a fresh sort instead of a reversal.
    ''' </summary>
    Private SortAsc As Boolean
    Private SortCol As Integer

    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        If Msg.Show(Plural("Delete {0} selected product{1}", CheckCount, "s"), "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
            DeleteProducts()
        End If
    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        Using ofd As New SaveFileDialog
            ofd.InitialDirectory = SpecialDirectories.MyDocuments
            ofd.Title = "Export products As CSV"
            ofd.Filter = "CSV files|*.csv|All files|*.*"
            ofd.DefaultExt = ".csv"
            ofd.AddExtension = True
            If NonModal.ShowCentre(ofd) = DialogResult.OK Then
                Dim sb As New StringBuilder
                ' The header goes through the same ToCSV conversion as each product's ToSearch
                ' text, so the columns are split in the same way.
                sb.AppendLine(Header.ToCSV)
                For Each Prod In Products
                    sb.AppendLine(Prod.ToSearch.ToCSV)
                Next
                ExportText(ofd.FileName, sb.ToString.TrimCR, False)
            End If
        End Using
    End Sub

    Private Sub btFill_Click(sender As Object, e As EventArgs) Handles btFill.Click
        Dim col = tView.ColIndex
        Dim value = tView.ActiveText
        ' Choose is 1-based, so data column 1 gives "Title" and column 12 gives "Image"; the names
        ' match the table headers.
        Dim field = Choose(col, "Title", "SKU", "Code", "Location", "Price", "Tax", "Kgs", "Pkg", "W", "D", "H", "Image")
        If Msg.Show("Fill " & field & " column In " & CheckCount & " selected rows With " & value, "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
            ' Every checked product is filled, including checked rows that the current filter
            ' hides.
            For i = 0 To Products.UBound
                If Products(i).Checked Then
                    ChangeValue(Products(i), col, value)
                End If
            Next
            tView.Refresh()
        End If
    End Sub

    Private Sub btFromFile_Click(sender As Object, e As EventArgs) Handles btFromFile.Click
        ' Folder sync is suspended while the import dialog is open and resumed afterwards.
        DisableFolderSync(True)
        Using pid As New ProdImportDlg
            ' The import dialog receives the array itself, while the extract dialog below receives
            ' a clone; in both cases the result is cloned back.
            pid.Products = Products
            pid.Length = Products.Length
            If pid.ShowImport = Windows.Forms.DialogResult.OK Then
                Products = pid.Products.Clone
                ' Resetting SortCol makes DisplayProducts(1) sort by title instead of reversing
                ' when the previous sort was also by title.
                SortCol = 0
                DisplayProducts(1)
            End If
        End Using
        EnableFolderSync()
    End Sub

    Private Sub btFromRecord_Click(sender As Object, e As EventArgs) Handles btFromProducts.Click
        DisableFolderSync(True)
        Using ped As New ProdExtractDlg
            ped.Type = ProdExtractDlg.ImportType.Product
            ped.Text = "Extract Products from Records"
            ped.Products = Products.Clone
            ped.Length = Products.Length
            If ped.ShowDialog = DialogResult.OK Then
                Products = ped.Products.Clone
                SortCol = 0
                DisplayProducts(1)
            End If
        End Using
        EnableFolderSync()
    End Sub

    Private Sub btImage_Click(sender As Object, e As EventArgs) Handles btImage.Click
        Dim f As String = ""
        If ShowImageDlg(f) Then
            tView.ActiveText = f
        End If
    End Sub

    Private Sub btInvert_Click(sender As Object, e As EventArgs) Handles btInvert.Click
        ' The invert button's Checked state is XORed with each filter match, so refiltering shows
        ' the rows that don't match.
        FilterProducts()
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        ' will exit subform with no changes
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btNew_Click(sender As Object, e As EventArgs) Handles btNew.Click
        NewProduct()
    End Sub

    Private Sub BtnImport_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' ByRef lets the change reach the array element itself rather than a copy of the structure.
    ''' Column numbers follow the table, where 0 is the checkbox and 1 to 12 are the data columns.
    ''' </summary>
    Private Sub ChangeValue(ByRef Product As ProductStruct, Column As Integer, Value As String)
        Select Case Column
            Case 0 : Product.Checked = Value
            Case 1 : Product.Title = Value
            Case 2 : Product.SKU = Value
            Case 3 : Product.Code = Value
            Case 4 : Product.Location = Value
            Case 5 : Product.SaleValue = Value.ToCur
            ' Any non-empty text is parsed; empty text stores -1, which RowHtml shows as a blank
            ' tax cell.
            Case 6 : Product.TaxRate = If(Value > "", Nval(Value), -1D)
            Case 7 : Product.Weight = Value.ToDec(3)
            Case 8 : Product.Package = Value.ToDec(3)
            Case 9 : Product.Width = Value.ToInt
            Case 10 : Product.Depth = Value.ToInt
            Case 11 : Product.Height = Value.ToInt
            Case 12 : Product.Image = Value
        End Select
    End Sub

    Private ReadOnly Property CheckCount As Integer
        Get
            ' count how many products are selected
            Dim n As Integer
            For Each Product In Products
                ' A True Boolean converts to -1, so subtracting it counts up; for example, three
                ' checked products give 0 - (-1) * 3 = 3.
                n -= Product.Checked
            Next
            Return n
        End Get

    End Property

    Private Sub DeleteProducts()
        ' remove deleted products
        Dim n As Integer = -1
        For Each Prod In Products
            If Not Prod.Checked Then
                n += 1
                Prod.Index = n
                Products(n) = Prod
            End If
        Next
        ' n is the last kept position here; it is -1 when every product was deleted.
        Products.Resize(n, False)
        FilterProducts()
    End Sub

    Public Sub DisplayProducts(Column As Integer)
        ' sort products and display in table
        If Column = SortCol Then
            SortAsc = Not SortAsc
            Array.Reverse(Products)
        Else
            SortCol = Column
            SortAsc = False
            Array.Sort(SortOrder, Products)
        End If
        If SortAsc Then
            ' display sort direction arrow
            tView.SetSortColumn(Column, True)
        Else
            tView.SetSortColumn(Column, False)
        End If

        ' set index after sort
        For i As Integer = 0 To Products.UBound
            Products(i).Index = i
        Next
        ' Clearing the filter means every product is listed after a sort unless invert is on.
        txFilter.Text = ""
        FilterProducts()
    End Sub

    Private Sub FilterProducts()
        ' filter products
        Dim sFilter = LikeText(txFilter.Text)
        ' Working collects Index values rather than copies, so edits made through Working change
        ' Products directly.
        Working.Clear()
        For Each Prod In Products
            If CompareMod.Like(Prod.ToSearch, sFilter) Xor btInvert.Checked Then
                Working.Add(Prod.Index)
            End If
        Next
        ' The table is given the last row number in Working; its rows are then requested one at a
        ' time through RowHtml.
        tView.Display(Working.Count - 1, 0, -1)

        ShowCaption()
    End Sub

    Private Sub NewProduct()
        ' add new product at end
        Dim i = Extend(Products, 1)
        With Products(i)
            .Index = i
            .TaxRate = -1D
        End With
        Working.Add(i)
        tView.Display(Working.Count - 1, -1, -1)
        ShowCaption()
    End Sub

    Private Sub ProductDlg_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Builds 13 header cells into the table template: the select-all checkbox in column 0,
        ' followed by the 12 data columns that ChangeValue numbers 1 to 12.
        LoadBrowser(tView.View,
                    My.Resources.table_html.Replace("{head}",
                    "<th width=24 name='chk'><input type=checkbox></th>" &
                    "<th width=20% name='Title'>Title</th>" &
                    "<th width=80 name='SKU'>SKU</th>" &
                    "<th width=80  name='Code'>Code</th>" &
                    "<th width=80 name='Location'>Location</th>" &
                    "<th width=45 name='Price'>Price</th>" &
                    "<th width=35 name='Tax'>Tax</th>" &
                    "<th width=35 name='Kgs'>Kgs</th>" &
                    "<th width=35 name='Pkg'>Pkg</th>" &
                    "<th width=35 name='W'>W</th>" &
                    "<th width=35 name='D'>D</th>" &
                    "<th width=35 name='H'>H</th>" &
                    "<th width=20% name='Image'>Image</th>"))
        tStrip.Renderer = Render
        sStrip.Renderer = Render
        tView.TableStyle = "min-width:960px"
        ' The column bounds 1 to 12 cover the data columns and leave out the checkbox column 0.
        tView.LeftMax = 1
        tView.RightMax = 12
        ' list all products
        DisplayProducts(1)
    End Sub

    Public Sub ShowCaption()
        Dim n = CheckCount
        ' Delete is enabled only when at least one product is checked.
        btDelete.Enabled = n > 0
        LblCaption.Text = $"{Products.Length} products, {Working.Count} filtered, {n} selected"
    End Sub

    ''' <summary>
    ''' Opens the dialog for import use, with a Save button relabelled Import and every toolbar item
    ''' from the third onward hidden.
    ''' </summary>
    Public Function ShowImport() As DialogResult
        Height = 600
        BtnSave.Text = "Import"
        ' disable commands not needed
        For n = 2 To tStrip.Items.Count - 1
            tStrip.Items(n).Visible = False
        Next
        Return ShowDialog()
    End Function

    Private Sub tView_CellChanged(Index As Integer, Column As Integer) Handles tView.CellChanged
        ' Integer And: True (-1) And the check count is nonzero whenever anything is checked. For
        ' example, column 3 with two rows checked gives -1 And 2 = 2, which is True. The Title
        ' column and the checkbox column never enable Fill.
        btFill.Enabled = Column > 1 And CheckCount
        btImage.Enabled = Column = 12
    End Sub

    Private Sub tView_CheckClicked(Index As Integer, Column As Integer, Checked As Boolean) Handles tView.CheckClicked
        ' update selected on click
        Products(Working(Index)).Checked = Checked
        ShowCaption()
    End Sub

    Private Sub tView_HeaderClicked(Sender As IHTMLElement) Handles tView.HeaderClicked
        ' The select-all checkbox in the header affects only the rows in Working, so products
        ' hidden by the filter keep their state.
        If Sender.tagName = "INPUT" Then
            ' checkbox - update all Filtered rows
            Dim Checked = MSInput(Sender).checked
            For Each row In Working
                Products(row).Checked = Checked
            Next

            btFill.Enabled = False
            tView.RefreshView(False)
            ShowCaption()
        Else
            ' sort display 
            DisplayProducts(MSCell(Sender).cellIndex)
        End If

    End Sub

    Private Sub tView_MultiChecked(First As Integer, Last As Integer, Checked As Boolean) Handles tView.MultiChecked
        ' First and Last are inclusive row numbers in Working.
        For row = First To Last
            Products(Working(row)).Checked = Checked
        Next
        ShowCaption()
    End Sub

    Private Sub tView_RowHtml(Index As Integer, ByRef Value As String) Handles tView.RowHtml
        With Products(Working(Index))
            ' Rows with an even Index get the "odd" class. Text fields are HTML-encoded, and zero
            ' numbers and a negative tax rate are shown as empty cells.
            Value = $"<tr class='{If(Index And 1, "", "odd")}'><td><input name=check type=checkbox {If(.Checked, "checked", "")}></td>{ItemTitleCell(.Title, .Image)}<td><textarea>{System.Net.WebUtility.HtmlEncode(.SKU)}</textarea></td><td><textarea>{System.Net.WebUtility.HtmlEncode(.Code)}</textarea></td>" &
            $"<td><textarea>{System.Net.WebUtility.HtmlEncode(.Location)}</textarea></td><td><textarea>{fCur2(.SaleValue)}</textarea></td><td><textarea>{If(.TaxRate >= 0, .TaxRate, "")}</textarea></td>" &
            $"<td><textarea>{If(.Weight, .Weight, "")}</textarea></td><td><textarea>{If(.Package, .Package, "")}</textarea></td>" &
            $"<td><textarea>{If(.Width, .Width, "")}</textarea></td><td><textarea>{If(.Depth, .Depth, "")}</textarea></td>" &
            $"<td><textarea>{If(.Height, .Height, "")}</textarea></td>" &
            $"<td><textarea>{System.Net.WebUtility.HtmlEncode(.Image)}</textarea></td></tr>"
        End With
    End Sub

    Private Sub tView_ValueChanged(Index As Integer, Column As Integer, Value As String) Handles tView.ValueChanged
        ChangeValue(Products(Working(Index)), Column, Value)
        ' The title cell shows the image, so an edit to column 12 rebuilds it. Eleven siblings
        ' back from the image cell is column 1, since 12 - 11 = 1.
        If Column = 12 Then
            With Products(Working(Index))
                PrevSibling(tView.ActiveCell.parentElement, 11).outerHTML = ItemTitleCell(.Title, .Image)
            End With
        End If
    End Sub

    Private Sub txFilter_TypingStopped() Handles txFilter.TypingStopped
        ' The event is ignored unless the filter box has focus.
        If txFilter.Focused Then
            FilterProducts()
        End If
    End Sub

    ''' <summary>
    ''' Builds one sort key per product, in array order, for Array.Sort. Numbers are zero-padded so
    ''' that text order follows numeric order within the padded width; for example, widths 7 and 12
    ''' give "007" and "012".
    ''' </summary>
    Private ReadOnly Property SortOrder As String()
        Get
            ' sort order
            Dim i As Integer
            Dim Order(Products.UBound) As String
            For Each Prod In Products
                Select Case SortCol
                    Case 1 : Order(i) = Prod.Title
                    Case 2 : Order(i) = Prod.SKU
                    Case 3 : Order(i) = Prod.Code
                    Case 4 : Order(i) = Prod.Location
                    Case 5 : Order(i) = Format(Prod.SaleValue, "00000.000")
                    Case 6 : Order(i) = Format(Prod.TaxRate, "00")
                    Case 7 : Order(i) = Format(Prod.Weight, "000.000")
                    Case 8 : Order(i) = Format(Prod.Package, "000.000")
                    Case 9 : Order(i) = Format(Prod.Width, "000")
                    Case 10 : Order(i) = Format(Prod.Depth, "000")
                    Case 11 : Order(i) = Format(Prod.Height, "000")
                    Case 12 : Order(i) = Prod.Image
                End Select
                i += 1
            Next
            Return Order
        End Get
    End Property
End Class
