Imports System.IO
Imports System.Text

Friend Class ProdImportDlg
    Inherits HelpForm

    Friend Products() As ProductMod.ProductStruct
    Friend Length As Integer

    Private DropDown As New ToolStripDropDownMenu
    Private Active As ImportStruct
    Private FieldRef As New List(Of String)

    Private Input() As InputStruct = {}
    Private CheckSum As String
    Private FileName As String
    Private ColIndex As Integer = -1
    Private MapCount As Integer      'number of assigned fields (ignoring blank)
    Private ColCount As Integer      'number of field buttons
    Private SaleIndex As Integer

#Region " Types "
    <Serializable> Private Structure ImportStruct
        Public Header As String
        Public Mapping As String
        Public Match As String
        Public SkipFirst As Boolean

        Public Function ColumnMap() As String()
            ' An empty mapping gives an empty array rather than one empty entry from Split.
            If Mapping > "" Then Return Mapping.Split(vbTab)
            Return {}
        End Function

        Public Sub SetHeader(ByVal Cols() As String)
            Header = Join(Cols, vbTab)
        End Sub

        Public Function Template() As String
            Dim Source As String = ""
            For Each Column As String In Mapping.Split(vbTab)
                ' Mapping "Title", tab, "SKU" gives "{Title}{SKU}".
                Source &= String.Format("{{{0}}}", Column)
            Next
            Return Source
        End Function
    End Structure
#End Region

#Region " Button handlers "
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnContinue.Click
        If QuerySaveTemplate() Then ImportProducts()
    End Sub

    Private Sub btOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOpen.Click
        If QuerySaveTemplate() Then LoadImportTemplate()
    End Sub

    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click
        QuerySaveImportTemplate()
    End Sub

    Private Sub ScrLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScrLeft.Click
        ' 102 is the column button width, so one click moves the strip by exactly one column.
        cStrip.Left += 102
    End Sub

    Private Sub ScrRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScrRight.Click
        cStrip.Left -= 102
    End Sub
#End Region

#Region " Dropdown handlers "
    Private Sub CreateImportDropDown()
        Dim Drop As ToolStripMenuItem = Nothing
        For Each Field As String In My.Resources.field_product.SplitLines
            Drop = DropDown.Items.Add(Field)
            FieldRef.Add(Field)
            AddHandler Drop.Click, AddressOf ItemClicked
        Next
    End Sub

    Private ReadOnly Property ActiveDropDown() As ToolStripDropDownButton
        Get
            If ColIndex > -1 Then Return CType(cStrip.Items.Item(ColIndex), ToolStripDropDownButton)
            Return Nothing
        End Get
    End Property

    Private Sub DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs)
        For Item As Integer = 0 To cStrip.Items.Count - 1
            ' All column buttons share one drop-down menu, so the index of the button being opened
            ' decides which button receives the chosen field.
            If sender Is cStrip.Items.Item(Item) Then ColIndex = Item : Exit For
        Next

        UpdateScrollInfo()
    End Sub

    Private Sub ItemClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        ' This relies on DropDownOpening having set ColIndex first, since ActiveDropDown is
        ' Nothing while ColIndex is -1.
        ActiveDropDown.Text = sender.Text
        ShowMapCount()
    End Sub
#End Region

#Region " Control methods "
    Public Sub New()
        InitializeComponent()
        DropDown.Renderer = Render
        LoadBrowser(wbView, My.Resources.base_html)
    End Sub

    Private Sub ProdImportDlg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The field list must be filled before the columns are shown, because NewColumn only keeps
        ' values found in FieldRef.
        CreateImportDropDown()
        ShowActiveTemplate()
    End Sub

    Private Sub cStrip_ItemAdded(ByVal sender As Object, ByVal e As ToolStripItemEventArgs) Handles cStrip.ItemAdded
        Dim Item As ToolStripDropDownItem = CType(e.Item, ToolStripDropDownItem)
        AddHandler Item.DropDownOpening, AddressOf DropDownOpening
        Item = Nothing
        ColCount = cStrip.Items.Count
        ShowMapCount()
    End Sub

    Private Sub cStrip_ItemRemoved(ByVal sender As Object, ByVal e As ToolStripItemEventArgs) Handles cStrip.ItemRemoved
        Dim Item As ToolStripDropDownItem = CType(e.Item, ToolStripDropDownItem)
        RemoveHandler Item.DropDownOpening, AddressOf DropDownOpening
        Item = Nothing
        ColCount = cStrip.Items.Count
        ShowMapCount()
    End Sub

    Private Sub cStrip_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cStrip.LocationChanged
        If Me.Visible Then UpdateScrollInfo()
    End Sub

    Private Sub PnlMap_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PnlMap.Resize
        If Me.Visible Then UpdateScrollInfo()
    End Sub
#End Region

    Private Sub AddProduct(ByVal Row As InputStruct)
        Dim Index As Integer = 0
        Dim Product As New ProductMod.ProductStruct

        ' Index follows the position in the mapping, so each row needs at least as many columns as
        ' the mapping. CDec throws on text that is not numeric.
        For Each Column As String In Active.ColumnMap
            Select Case Column
                Case "Title" : Product.Title = Row.Cols(Index)
                Case "SKU" : Product.SKU = Row.Cols(Index)
                Case "Code" : Product.Code = Row.Cols(Index)
                Case "Location" : Product.Location = Row.Cols(Index)
                Case "Weight" : Product.Weight = CDec(Row.Cols(Index))
                Case "Package" : Product.Package = CDec(Row.Cols(Index))
                Case "Height" : Product.Height = CDec(Row.Cols(Index))
                Case "Width" : Product.Width = CDec(Row.Cols(Index))
                Case "Depth" : Product.Depth = CDec(Row.Cols(Index))
                Case "Image" : Product.Image = Row.Cols(Index)
            End Select
            Index += 1
        Next

        'skip over duplicates
        For Each Entry As ProductMod.ProductStruct In Products
            ' Only the field chosen in cbMatch is compared. Because Products already holds the
            ' rows added earlier, repeats within the same file are skipped too.
            Select Case Active.Match
                Case "Title" : If Product.Title = Entry.Title Then Return
                Case "SKU" : If Product.SKU = Entry.SKU Then Return
                Case "Code" : If Product.Code = Entry.Code Then Return
            End Select
        Next

        'and add the new entry
        Product.Index = Products.Count
        Products.Add(Product)
    End Sub

    Private Sub CreateDefaultTemplate()
        Active.Header = ""
        Active.Mapping = ""
        Active.SkipFirst = True
        FileName = "Product template.import"
    End Sub

    Private Sub GetActiveTemplate()
        Active.Mapping = GetMapping()
        Active.Match = cbMatch.Text
        Active.SkipFirst = ChkFirstLine.Checked
    End Sub

    Private Function GetCSVFilename(ByVal Title As String, ByRef File As String) As Boolean
        Using FileDialog As New OpenFileDialog
            FileDialog.Title = Title
            FileDialog.Filter = "Import Files|*.csv;*.tsv;*.txt;*.tab;*.xml;*.xls;*.xlsx|All files|*.*"
            FileDialog.FilterIndex = 0
            FileDialog.InitialDirectory = Ini.Str("Import", "FileFolder", SpecialDirectories.MyDocuments)

            If NonModal.ShowCentre(FileDialog) = DialogResult.OK Then
                Ini.Str("Import", "FileFolder") = Path.GetDirectoryName(FileDialog.FileName)
                File = FileDialog.FileName
                Return True
            End If
        End Using

        Return False
    End Function

    Private Function GetMapping() As String
        Dim UseList As String = ""

        For Each Item As ToolStripItem In cStrip.Items
            ' Blank buttons are renamed Unused, so the saved mapping never holds empty entries.
            If Item.Text = "" Then Item.Text = "Unused"
            UseList &= String.Format("{0}{1}", Item.Text, vbTab)
        Next

        ' TrimEnd with no arguments also removes the trailing tab.
        Return UseList.TrimEnd()
    End Function

    Private Function IncProgress() As Boolean
        PrgSearch.Value += 1
        Application.DoEvents()
        ' DoEvents lets a Cancel click be handled mid-import. Cancel sets DialogResult, which
        ' stops the loop.
        Return Me.DialogResult = DialogResult.Cancel
    End Function

    Private Sub ImportProducts()
        Dim Caption As String = lbCaption.Text
        Dim CheckHeader As Boolean = Active.SkipFirst

        ' CInt(True) is -1 in Visual Basic, so skipping the header lowers the maximum by one: 10
        ' rows with a header give a maximum of 9.
        PrgSearch.Maximum = Input.Count + CInt(CheckHeader)

        'reset the Progress bar
        PrgSearch.Value = 0

        For Each Row As InputStruct In Input
            If CheckHeader Then
                CheckHeader = False
            Else
                AddProduct(Row)
            End If

            ' Length is the product count before the import. With Length 40 and 43 products now,
            ' this shows 3 new.
            lbCaption.Text = String.Format("Found {0} new products in {1} rows", Products.Length - Length, PrgSearch.Maximum)
            If IncProgress() Then Return
        Next

        ' The dialog only closes with OK when the import is confirmed.
        If ConfirmProductImport(Products, Length) Then Me.DialogResult = DialogResult.OK

        PrgSearch.Value = 0
        lbCaption.Text = Caption
    End Sub

    Private Sub LoadImportTemplate()
        Using FileDialog As New OpenFileDialog
            FileDialog.InitialDirectory = ResourceFolder
            FileDialog.DefaultExt = "import"
            FileDialog.Filter = "Import Templates|*.import"

            If NonModal.ShowCentre(FileDialog) = DialogResult.OK Then
                Dim ImportTemplate As New ImportStruct

                'read the file properties
                Dim Name As String = Path.GetFileName(FileDialog.FileName)

                If ReadJson(Of ImportStruct)(FileDialog.FileName, ImportTemplate) Then
                    ' A template is accepted only when its column count equals the current
                    ' mapping, so fields still line up with the file columns.
                    If ImportTemplate.ColumnMap.Count = Active.ColumnMap.Count Then
                        Active = ImportTemplate
                        FileName = Name
                    Else
                        Msg.Show(String.Format("{0} has {1} columns, the loaded file needs {2}", Name, ImportTemplate.ColumnMap.Count, ColCount), "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                    End If
                Else
                    Msg.Show(String.Format("{0} is not a valid product import template", Name), "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                End If
            End If
        End Using
    End Sub

    Private Sub MatchImportTemplate()
        'match the header against imported templates
        Active.SetHeader(Input(0).Cols)
        ' The mapping starts as the file header without braces, so header names that equal a field
        ' name get that field and the rest stay blank.
        Active.Mapping = Active.Header.Replace("{", "").Replace("}", "")

        Dim Match As String = Active.Header

        For Each TemplateFile As String In GetFilePaths(ResourceFolder, "*.import", False, True)
            Dim TestTemplate As New ImportStruct

            ' A template matches only on the exact tab-joined header text. The first match wins
            ' and unreadable files are passed over.
            If ReadJson(Of ImportStruct)(TemplateFile, TestTemplate) AndAlso TestTemplate.Header = Match Then
                Active = TestTemplate
                FileName = Path.GetFileName(TemplateFile)
                Exit For
            End If
        Next

        ShowSampleColumns(Input)
        ResetActiveTemplate()
    End Sub

    Private Sub NewColumn(ByVal Index As Integer, ByVal Optional Value As String = "")
        Dim Column As New ToolStripDropDownButton

        Column.AutoSize = False
        Column.Width = 102
        Column.Height = 28
        Column.Font = New Font(Font, FontStyle.Bold)
        Column.TextAlign = ContentAlignment.MiddleLeft
        ' Every column shares the single menu filled once in CreateImportDropDown.
        Column.DropDown = DropDown

        If FieldRef.Contains(Value) Then
            Column.Text = Value
        Else
            Column.Text = ""
        End If

        cStrip.Items.Add(Column)
    End Sub

    Private Function QueryReplaceBlank() As Boolean
        If MapCount < ColCount Then
            ' Button1 is Yes.
            Return Msg.Show(String.Format("{0} columns are not mapped, replace them with Unused?", ColCount - MapCount), "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1
        Else
            Return True
        End If
    End Function

    Private Sub QuerySaveImportTemplate()
        If QueryReplaceBlank() Then
            Using FileDialog As New SaveFileDialog
                FileDialog.InitialDirectory = ResourceFolder
                FileDialog.DefaultExt = "import"
                FileDialog.Filter = "Import Templates|*.import"

                If NonModal.ShowCentre(FileDialog) = System.Windows.Forms.DialogResult.OK Then
                    FileName = FileDialog.FileName
                    SaveImportTemplate()
                End If
            End Using
        End If
    End Sub

    'check if the import template has changed
    Private Function QuerySaveTemplate() As Boolean
        GetActiveTemplate()

        ' GetActiveTemplate refreshes Active from the controls first. Yes saves and continues, No
        ' continues, and anything else aborts.
        If MD5Object(Active) <> CheckSum Then
            Select Case Msg.Show("Template has changed, do you want to save the changes?", "", "", ExtMsgBox.MsgButtons.YesNoCancel, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                Case ExtMsgBox.MsgResult.Button1
                    SaveImportTemplate()
                    Return True
                Case ExtMsgBox.MsgResult.Button2
                    Return True
                Case Else
                    Return False
            End Select
        End If

        Return True
    End Function

    Private Sub ResetActiveTemplate()
        'reset the import template
        ShowActiveTemplate()
        UpdateScrollInfo()
        ' The rebuilt buttons may not include the old index, so the selection and scroll position
        ' are reset.
        ColIndex = -1
        cStrip.Left = 0
    End Sub

    Private Sub SaveImportTemplate()
        GetActiveTemplate()
        WriteJSON(FileName, Active)
        ' The checksum is taken again after saving so the next check sees no change.
        CheckSum = MD5Object(Active)
    End Sub

    Private Sub ShowActiveTemplate()
        cStrip.SuspendLayout()
        cStrip.Items.Clear()

        'reset the Field buttons
        For Each Column As String In Active.ColumnMap
            NewColumn(ColCount, Column)
        Next

        cStrip.ResumeLayout()

        'set the filename
        LblName.Text = FileName
        cbMatch.Text = Active.Match
        ChkFirstLine.Checked = Active.SkipFirst
        ' This checksum is the baseline QuerySaveTemplate compares against.
        CheckSum = MD5Object(Active)

        UpdateScrollInfo()
    End Sub

    Friend Function ShowImport() As DialogResult
        Dim File As String = ""

        If GetCSVFilename("Select file to import", File) Then
            ' The defaults apply when no saved template matches the file header.
            CreateDefaultTemplate()
            Input = ParseFile(File, "Type")

            MatchImportTemplate()
            Return ShowDialog()
        End If

        Return DialogResult.Cancel
    End Function

    Private Sub ShowMapCount()
        MapCount = 0

        For Each Item As ToolStripItem In cStrip.Items
            ' Unused counts as mapped here; only blank buttons do not.
            If Item.Text > "" Then MapCount += 1
        Next

        lbCaption.Text = String.Format("{0} row{1} - {2} of {3}  columns mapped", Input.Length, Plural(Input.Length, "s"), MapCount, ColCount)
        sStrip.Refresh()
    End Sub

    Private Sub ShowSampleColumns(ByVal Input() As InputStruct)
        Dim Source As New StringBuilder
        Source.Append("<style>body{overflow:hidden;padding:0 16px 0 16px}")
        Source.Append("th{color:rgb(70,100,150);padding:5px 0}")
        Source.Append("div{width:100px;max-height:48px;overflow:hidden}</style>")
        Source.Append("<table><thead>")

        For i As Integer = 1 To Input(0).Cols.Count
            Source.AppendFormat("<th class=head>{0}</th>", Caption(i - 1))
        Next

        Source.Append("<th><div></div></th></thead><tbody>")

        For Each Line As InputStruct In Input
            Source.Append("<tr>")

            For Each Item As String In Line.Cols
                ' Cell text is encoded so it cannot break the table markup.
                Source.AppendFormat("<td><div>{0}</div></td>", System.Net.WebUtility.HtmlEncode(Item))
            Next

            Source.Append("</tr>")

            ' The preview stops after the row whose Index is 5.
            If Line.Index = 5 Then Exit For
        Next

        Source.Append("</tbody></table>")
        wbView.Document.Body.InnerHtml = Source.ToString
        wbView.Document.Body.ScrollLeft = 0
    End Sub

    Private Sub UpdateScrollInfo()
        ScrLeft.Enabled = cStrip.Left < 0
        ScrRight.Enabled = cStrip.Right > PnlMap.Width

        LblColumn.Visible = ColIndex > -1
        ' For example, ColIndex 2 with cStrip.Left at -102 gives 2 * 102 - 102 + 1 = 103.
        LblColumn.Left = ColIndex * 102 + cStrip.Left + 1

        ' The preview scrolls in step with the strip so the sample columns stay under their field
        ' buttons.
        wbView.Document.Body.ScrollLeft = -cStrip.Left
    End Sub
End Class
