' Lets the user map the columns of an imported file onto record fields, then turns the file's rows
' into records. ShowImport opens a file, parses it into Input and looks for a saved .import
' template whose Header matches the first row. The dialog then shows one drop-down button per
' column in cStrip, all sharing one field menu, beside an HTML preview of the first rows that
' scrolls in step with the buttons. Templates are kept as JSON, and an MD5 checksum of Active,
' taken when it is shown or saved, decides whether to offer a save. After the dialog returns OK,
' the owner calls StartRecordImport, which runs ImportRecords under the progress dialog:
' consecutive rows with the same SaleID become one record, and each row adds one invoice item.
Imports System.Text

Friend Class CSVImportDlg

    ''' <summary>
    ''' One field menu is shared by every column button. DropDownOpening records which button opened
    ''' it, so a click knows which column to label.
    ''' </summary>
    Private DropDown As New ToolStripDropDownMenu
    Private Active As ImportStruct
    ''' <summary>
    ''' Holds the selectable field names, which are the tab-indented lines of the field resource.
    ''' NewColumn shows a column's name only if it appears in this list.
    ''' </summary>
    Private FieldRef As New List(Of String)
    Private Input() As InputStruct = {}
    ''' <summary>
    ''' MD5 of Active taken when it was last shown or saved. QuerySaveTemplate compares against it
    ''' to detect edits.
    ''' </summary>
    Private CheckSum As String
    Private FileName As String
    ''' <summary>
    ''' Position in cStrip of the column whose menu last opened, or -1 when no column is selected.
    ''' The column width is fixed at 102, so this also places LblColumn.
    ''' </summary>
    Private ColIndex As Integer = -1
    Private MapCount As Integer
    Private ColCount As Integer
    ''' <summary>
    ''' Column position of the SaleID field, set by CheckSaleIndex before the dialog closes with OK.
    ''' ImportRecords reads it to group rows.
    ''' </summary>
    Private SaleIndex As Integer
    ''' <summary>
    ''' Bold font shared by all column buttons. It is created on first use and disposed with the
    ''' form.
    ''' </summary>
    Private ColFont As Font

    <Serializable()>
    Private Structure ImportStruct
        Dim Header As String
        Dim Mapping As String
        Dim SkipFirst As Boolean
        Dim DefChannel As String
        Dim DefSellerID As String
        Dim DefCurrency As String
        Dim DateFormat As String
        Dim ReverseJP As Boolean
        Function ColumnMap() As String()
            ' An empty or Nothing Mapping compares equal to "", so the result is an empty array
            ' rather than one blank column.
            If Mapping > "" Then
                Return Mapping.Split(CChar(vbTab))
            End If
            Return {}
        End Function
        Sub SetHeader(Cols() As String)
            Header = Join(Cols, vbTab)
        End Sub
        Function Template() As String
            Dim Map As String = ""
            For Each Item As String In Mapping.Split(CChar(vbTab))
                Map &= String.Format("{{{0}}}", Item)
            Next
            Return Map
        End Function
    End Structure

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        DropDown.Renderer = Render
        ' Loading the base page gives the preview browser a document, which ShowSampleColumns and
        ' UpdateScrollInfo write into when one exists.
        LoadBrowser(wbView, My.Resources.base_html)

    End Sub

    Private Sub ImportCSVDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LblImport.Text = String.Format("Import {0} row{1} from file", Input.Count, Plural(Input.Count, "s"))
        ' The menu must be built before columns are shown. NewColumn blanks any name that is not
        ' yet in FieldRef, so column names shown before this point are dropped.
        CreateImportDropDown()
        ShowActiveTemplate()
    End Sub

    Private Sub CSVImportDlg_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        If ColFont IsNot Nothing Then ColFont.Dispose()
        ColFont = Nothing
    End Sub

#Region "Show dialog"

    Friend Function ShowImport() As DialogResult
        ' Defaults are set first, so a file with no matching template still starts with usable
        ' channel, seller, currency and date settings.
        CreateDefaultTemplate()
        If OpenCSVFile() Then
            Return ShowDialog()
        End If
        Return DialogResult.Cancel
    End Function

    Private Sub CreateDefaultTemplate()
        Active.Header = ""
        Active.Mapping = ""
        Active.DefChannel = "Channel"
        Active.DefSellerID = "Seller"
        Active.DateFormat = "DMY"
        Active.DefCurrency = "GBP"
        Active.SkipFirst = True
        FileName = "Default template.import"
    End Sub

#End Region

#Region "Actions"

    ''' <summary>
    ''' Returns False, the function's default value, when the user cancels or the parsed file has no
    ''' rows. In either case ShowImport skips the dialog.
    ''' </summary>
    Private Function OpenCSVFile() As Boolean
        Dim File As String = ""
        If GetCSVFilename("Select file to import", File) Then
            Input = ParseFile(File, "Type")
            If Input.Length Then
                MatchImportTemplate()
                Return True
            Else
            End If
        Else
            'user aborted dialog, do nothing
        End If
    End Function
    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnContinue_Click(sender As Object, e As EventArgs) Handles BtnContinue.Click
        ' A Cancel answer to the save prompt keeps the dialog open. So does a mapping without
        ' SaleID.
        If QuerySaveTemplate() Then
            If CheckSaleIndex() Then
                DialogResult = DialogResult.OK
            End If
        End If
    End Sub

    Private Sub btOpen_Click(sender As Object, e As EventArgs) Handles btOpen.Click
        If QuerySaveTemplate() Then
            LoadImportTemplate()
        End If
    End Sub

    Private Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        QuerySaveImportTemplate()
    End Sub

    Private Sub DropDownOpening(sender As Object, e As EventArgs)
        ' All columns share one menu, so the sender is the only way to tell which column button is
        ' opening it.
        For Index As Integer = 0 To cStrip.Items.Count - 1
            If sender Is cStrip.Items(Index) Then
                ColIndex = Index
                Exit For
            End If
        Next
        UpdateScrollInfo()
    End Sub

    Private Sub DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)
        ActiveDropDown.Text = e.ClickedItem.Text
        ShowMapCount()
    End Sub

    Private Sub CreateImportDropDown()
        Dim Menu As ToolStripMenuItem = Nothing
        For Each FieldName As String In SplitLines(My.Resources.field_import)
            ' Lines indented with a tab are fields under the last unindented group line. The
            ' resource must therefore start with a group line, or Menu is still Nothing.
            If FieldName.StartsWith(vbTab) Then
                Menu.DropDownItems.Add(FieldName.TrimStart)
                FieldRef.Add(FieldName.TrimStart)
            Else
                Menu = DropDown.Items.Add(FieldName)
                AddHandler Menu.DropDownItemClicked, AddressOf DropDownItemClicked
            End If
        Next
    End Sub

    Private Sub ImportRecords()
        Dim Record As RecordStruct = Nothing
        Dim SaleID As String = ""
        If StartImport(Input.Length, Active.DateFormat.ToLower) Then
            ' A local copy is used so that only the first row is skipped, and the template's
            ' setting stays unchanged.
            Dim SkipFirst As Boolean = Active.SkipFirst
            For Each Line As InputStruct In Input
                If SkipFirst Then
                    SkipFirst = False
                Else
                    ' A row starts a new record when its SaleID cell differs from the previous
                    ' row's. The finished record is stored first. For SaleIDs A, A, B: row 1
                    ' creates record A, row 2 adds a second item to it, and row 3 stores A and
                    ' starts B. Rows too short to reach the SaleID column add their item to the
                    ' current record.
                    If SaleIndex < Line.Cols.Count AndAlso Line.Cols(SaleIndex) <> SaleID Then
                        If SaleID > "" Then
                            StoreRecord(Record)
                        End If
                        SaleID = Line.Cols(SaleIndex)
                        Record = CSVRecord(Line.Cols)
                        Record.SaleID = SaleID
                    End If
                    CSVItems(Record.Invoice, Line.Cols)
                End If
                ' The header row also advances the bar, so the count matches Pdg.Maximum, which
                ' StartRecordImport sets to Input.Count.
                Pdg.Increment("")
                Pdg.Caption = String.Format("Imported row {0} of {1}...", Pdg.Value, Input.Count)
                If Cancel.Check() Then
                    Pdg.DialogResult = DialogResult.Cancel
                    ' Leaving here skips storing the pending record and skips FinishImport.
                    Exit Sub
                End If
            Next
            ' Stores the last group, which no later SaleID change would flush.
            StoreRecord(Record)
            If Cancel.Check() Then
                Pdg.DialogResult = DialogResult.Cancel
            ElseIf FinishImport() Then
                Pdg.DialogResult = DialogResult.OK
            Else
                Pdg.DialogResult = DialogResult.Abort
            End If
        Else
            Pdg.DialogResult = DialogResult.Abort
        End If
    End Sub

    Private Sub MatchImportTemplate()
        If Input.Length Then
            Active.SetHeader(Input(0).Cols)
            ' Until a template matches, each column is mapped to its own header text without
            ' braces. The header text is kept only where it names a known field.
            Active.Mapping = Active.Header.Replace("{", "").Replace("}", "")
            Dim Header As String = Active.Header
            ' The first saved template whose header matches the first row exactly replaces Active
            ' and its name. When none matches, the settings already in Active are kept, which are
            ' the defaults on a first open.
            For Each File As String In GetFilePaths(ResourceFolder, "*.import", False, True)
                Dim Template As ImportStruct = Nothing
                If ReadJson(Of ImportStruct)(File, Template) Then
                    If Template.Header = Header Then
                        Active = Template
                        FileName = IO.Path.GetFileName(File)
                        Exit For
                    End If
                End If
            Next
        End If
        ShowSampleColumns(Input)
        ResetActiveTemplate()
    End Sub

    Private Sub LoadImportTemplate()
        Using OpenSpec As New OpenFileDialog
            OpenSpec.InitialDirectory = ResourceFolder
            OpenSpec.DefaultExt = "import"
            OpenSpec.Filter = "Import Templates|*.import"
            If ShowCentre(OpenSpec) = DialogResult.OK Then
                Dim Template As ImportStruct = Nothing
                Dim FileName As String = IO.Path.GetFileName(OpenSpec.FileName)
                If ReadJson(Of ImportStruct)(OpenSpec.FileName, Template) Then
                    ' A template is accepted only if it has as many columns as the current
                    ' mapping, since columns are assigned by position.
                    If Template.ColumnMap.Count = Active.ColumnMap.Count Then
                        Active = Template
                        Me.FileName = FileName
                        ResetActiveTemplate()
                    Else
                        Msg.Show(String.Format("{0} has {1} columns, the loaded file needs {2}",
                                               FileName, Template.ColumnMap.Count, ColCount), "", "", ExtMsgBox.MsgButtons.OKOnly,
                                 ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                    End If
                Else
                    Msg.Show(String.Format("{0} is not a valid import template", FileName), "", "",
                             ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                End If
            End If
        End Using
    End Sub

    Private Sub PnlMap_Resize(sender As Object, e As EventArgs) Handles PnlMap.Resize
        If Me.Visible Then UpdateScrollInfo()
    End Sub

    Private Sub cStrip_ItemAdded(sender As Object, e As ToolStripItemEventArgs) Handles cStrip.ItemAdded
        ' Every added column button is hooked to the shared menu's opening handler, and the column
        ' and mapped counts are refreshed.
        Dim Column As ToolStripDropDownItem = e.Item
        AddHandler Column.DropDownOpening, AddressOf DropDownOpening
        Column = Nothing
        ColCount = cStrip.Items.Count
        ShowMapCount()
    End Sub

    Private Sub cStrip_ItemRemoved(sender As Object, e As ToolStripItemEventArgs) Handles cStrip.ItemRemoved
        Dim Column As ToolStripDropDownItem = e.Item
        RemoveHandler Column.DropDownOpening, AddressOf DropDownOpening
        Column = Nothing
        ColCount = cStrip.Items.Count
        ShowMapCount()
    End Sub

    Private Sub cStrip_LocationChanged(sender As Object, e As EventArgs) Handles cStrip.LocationChanged
        If Me.Visible Then UpdateScrollInfo()
    End Sub

#End Region

#Region "Control functions"

    Private ReadOnly Property ActiveDropDown As ToolStripDropDownButton
        Get
            If ColIndex > -1 Then
                ' The strip's item is returned as a drop-down button; NewColumn only adds that
                ' kind.
                Return cStrip.Items(ColIndex)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Private Sub NewColumn(Index As Integer, Optional Value As String = "")
        Dim Col As New ToolStripDropDownButton
        Col.AutoSize = False
        Col.Width = 102
        Col.Height = 28
        If ColFont Is Nothing Then ColFont = New Font(Font, FontStyle.Bold)
        Col.Font = ColFont
        Col.TextAlign = ContentAlignment.MiddleLeft
        Col.DropDown = DropDown
        ' Names that are not known fields give a blank column, which counts as unmapped.
        If FieldRef.Contains(Value) Then
            Col.Text = Value
        Else
            Col.Text = ""
        End If
        cStrip.Items.Add(Col)
    End Sub

    Private Sub UpdateScrollInfo()
        ' The left arrow is enabled only while the strip is scrolled left of the panel, and the
        ' right arrow only while its end lies past the panel edge.
        ScrLeft.Enabled = cStrip.Left < 0
        ScrRight.Enabled = cStrip.Right > PnlMap.Width
        LblColumn.Visible = ColIndex > -1
        ' Worked example: column 2 with the strip scrolled one column left gives 2 × 102 − 102 + 1
        ' = 103 pixels.
        LblColumn.Left = (ColIndex * (102)) + cStrip.Left + 1
        ' The preview has no document where the browser has no engine (Mono).
        If wbView.Document Is Nothing Then Exit Sub
        ' The preview is scrolled by the same offset, so its table lines up under the buttons.
        wbView.Document.Body.ScrollLeft = -cStrip.Left
    End Sub

    Private Sub ScrLeft_Click(sender As Object, e As EventArgs) Handles ScrLeft.Click
        ' Scrolling moves the strip by one column width. LocationChanged then refreshes the
        ' arrows, the marker and the preview.
        cStrip.Left += 102
    End Sub
    Private Sub ScrRight_Click(sender As Object, e As EventArgs) Handles ScrRight.Click
        cStrip.Left -= 102
    End Sub

#End Region

#Region "Work functions"

    Private Sub GetActiveTemplate()
        ' Header is not read from the form; it keeps the value from the file or the loaded
        ' template.
        Active.Mapping = GetMapping()
        Active.DefChannel = TxtChannel.Text
        Active.DefSellerID = TxtSellerID.Text
        Active.DefCurrency = CbxCurrency.Text
        Active.DateFormat = CbxFormat.Text
        Active.SkipFirst = ChkFirstLine.Checked
        Active.ReverseJP = ChkReverseJP.Checked
    End Sub

    Private Function QueryReplaceBlank() As Boolean
        If MapCount < ColCount Then
            ' Button1 is the Yes answer. Saving then writes "Unused" into the blank columns
            ' through GetMapping.
            Return Msg.Show(String.Format("{0} columns are not mapped, replace them with Unused?",
                                          ColCount - MapCount), "", "", ExtMsgBox.MsgButtons.YesNo,
                            ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1
        End If
        Return True
    End Function

    Private Function QuerySaveTemplate() As Boolean
        GetActiveTemplate()
        ' GetActiveTemplate renames blank columns to "Unused" before the checksum is taken. Yes
        ' saves under the current FileName, No carries on without saving, and any other answer
        ' stops the caller.
        If MD5Object(Active) <> CheckSum Then
            Select Case Msg.Show("Template has changed, do you want to save the changes?", "", "", ExtMsgBox.MsgButtons.YesNoCancel,
                                 ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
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
        ShowActiveTemplate()
        UpdateScrollInfo()
        ColIndex = -1
        ' Setting Left raises LocationChanged, which refreshes the scroll state once the form is
        ' visible.
        cStrip.Left = 0
    End Sub

    Private Sub ReverseJapanAddress(ByRef Contact As ContactStruct)
        Dim Lines As New List(Of String)(SplitLines(Contact.Address))
        ' Every line except the last is reversed, so the last line stays at the end. For example,
        ' A, B, C, D becomes C, B, A, D.
        Lines.Reverse(0, Lines.Count - 1)
        Contact.Address = JoinLines(Lines)
    End Sub

    Private Function CheckSaleIndex() As Boolean
        ' Counts the entries before the first "SaleID". When the field is absent, the result
        ' equals the column count and the check fails. For example, "Unused", "SaleID" gives 1.
        SaleIndex = 0
        For Each Item As String In Active.ColumnMap
            If Item = "SaleID" Then Exit For
            SaleIndex += 1
        Next
        If SaleIndex < Active.ColumnMap.Count Then
            Return True
        Else
            Msg.Show("Please make sure you have mapped the SaleID field to a column", "", "", ExtMsgBox.MsgButtons.OKOnly,
                     ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Return False
        End If
    End Function

    Private Function CSVRecord(Cols() As String) As RecordStruct
        Dim Index As Integer
        Dim Column() As String = Active.ColumnMap
        Dim Record As New RecordStruct
        For Each Item As String In Column
            If Index < Cols.Count Then
                ' The first three letters route each value: "Cus" fields go to the customer
                ' contact, "Del" fields to the delivery contact, and all others to the record
                ' itself. Mapped names therefore need at least three characters.
                Select Case Item.Substring(0, 3)
                    Case "Cus"
                        FillContact(Item, Cols(Index), Record.Customer)
                    Case "Del"
                        FillContact(Item, Cols(Index), Record.Delivery)
                    Case Else
                        FillRecord(Item, Cols(Index), Record)
                End Select
            End If
            Index += 1
        Next
        Return AddDefaults(Record)
    End Function

    Private Sub CSVItems(ByRef Invoice As InvoiceStruct, Cols() As String)
        Dim Index As Integer
        Dim Item As New ItemStruct
        ' Resets the item to an empty structure, so each row starts with no values.
        Item = Nothing
        Dim Column() As String = Active.ColumnMap
        For Each Header As String In Column
            If Index < Cols.Count Then FillItem(Header, Cols(Index), Invoice, Item)
            Index += 1
        Next
        ' A missing line total is derived from quantity times unit cost; for example, 2 × 4.50
        ' gives 9.00. A missing tax rate is then worked out from the two totals when a tax value
        ' was given.
        If Item.Total = 0 And Item.Cost > 0 Then Item.Total = Item.Quantity * Item.Cost
        If Item.TaxRate = 0 And Item.TaxValue > 0 Then Item.TaxRate = VAT.Rate(Item.TotalX, Item.Total)
        StoreItem(Invoice, Item)
    End Sub

    Private Function AddDefaults(Record As RecordStruct) As RecordStruct
        If Record.Channel = "" Then Record.Channel = Active.DefChannel
        If Record.SellerID = "" Then Record.SellerID = Active.DefSellerID
        ' Empty fields take the template defaults. The buyer ID falls back to the formatted
        ' customer name.
        If IsNull(Record.SaleDate) Then Record.SaleDate = Today
        If Record.BuyerID = "" Then Record.BuyerID = Fmt.FormatName(Record.Customer.Name)
        ' When the country lookup returns "**", the sender's country is appended as a new address
        ' line. Japanese addresses are reversed only when the template asks for it.
        Select Case Fmt.ISOCountry(Record.Delivery.Country, GarteFen.Extensions.FormatAdd.IsoTypeEnum.Alpha2)
            Case "**"
                Record.Delivery.Address &= vbCrLf & Gbl.SenderCountry
            Case "JP"
                If Active.ReverseJP Then ReverseJapanAddress(Record.Delivery)
        End Select
        Select Case Fmt.ISOCountry(Record.Customer.Country, GarteFen.Extensions.FormatAdd.IsoTypeEnum.Alpha2)
            Case "**"
                Record.Customer.Address &= vbCrLf & Gbl.SenderCountry
            Case "JP"
                If Active.ReverseJP Then ReverseJapanAddress(Record.Customer)
        End Select
        If Record.Invoice.Currency = "" Then Record.Invoice.Currency = Active.DefCurrency
        If Record.Invoice.IOSSNumber = "" Then Record.Invoice.IOSSValue = 0
        ' The invoice tax rate is always set to the standard rate, replacing any imported value.
        Record.Invoice.TaxRate = VAT.StdRate
        Return Record
    End Function

    Private Function GetMapping() As String
        Dim Map As String = ""
        For Each Col As ToolStripItem In cStrip.Items
            ' This renames blank column buttons in the strip itself, not just in the returned
            ' text. For example, columns "SaleID" and blank give "SaleID", a tab, "Unused", and
            ' TrimEnd removes the trailing tab.
            If Col.Text = "" Then Col.Text = "Unused"
            Map &= String.Format("{0}{1}", Col.Text, vbTab)
        Next
        Return Map.TrimEnd
    End Function

    Private Sub ShowMapCount()
        MapCount = 0
        For Each Col As ToolStripItem In cStrip.Items
            ' Any non-blank text counts as mapped, "Unused" included.
            If Col.Text > "" Then MapCount += 1
        Next
        lbCaption.Text = String.Format("{0} of {1}  columns mapped", MapCount, ColCount)
        sStrip.Refresh()
    End Sub

    Private Sub ShowSampleColumns(Input() As InputStruct)
        Dim HTML As New StringBuilder
        HTML.Append("<style>body{overflow:hidden;padding:0 16px 0 16px}th{color:rgb(70,100,150);padding:5px 0}div{width:100px;max-height:48px;overflow:hidden}</style>")
        If Input.Length Then
            HTML.Append("<table><thead>")
            ' The header cells come from Caption for each column of the first row. The extra empty
            ' cell adds room after the last column.
            For Index As Integer = 1 To Input(0).Cols.Count
                HTML.AppendFormat("<th class=head>{0}</th>", Caption(Index - 1))
            Next
            HTML.Append("<th><div></div></th></thead><tbody>")
            For Each Line As InputStruct In Input
                HTML.Append("<tr>")
                For Each Column As String In Line.Cols
                    ' Cells are HTML-encoded, so file text cannot alter the preview markup.
                    HTML.AppendFormat("<td><div>{0}</div></td>", System.Net.WebUtility.HtmlEncode(Column))
                Next
                HTML.Append("</tr>")
                ' The loop stops after the row whose Index is 5, so the preview stays short.
                If Line.Index = 5 Then Exit For
            Next
            HTML.Append("</tbody></table>")
        End If
        If wbView.Document Is Nothing Then Exit Sub
        wbView.Document.Body.InnerHtml = HTML.ToString
        wbView.Document.Body.ScrollLeft = 0
    End Sub

    Friend Function StartRecordImport() As Boolean
        Pdg.Text = "Import Records"
        Pdg.Start(String.Format("Importing row 0 of {0}...", Input.Count))
        Pdg.Maximum = Input.Count
        ' Returns True only when ImportRecords set the progress dialog's result to OK.
        Return Pdg.ShowProgress(AddressOf ImportRecords, True) = DialogResult.OK
    End Function

#End Region

    Private Sub btFile_Click(sender As Object, e As EventArgs) Handles btFile.Click
        ' Opening another file keeps the current template settings and file name.
        ' MatchImportTemplate then replaces the mapping from the new header, or replaces the whole
        ' template if a saved one matches.
        If OpenCSVFile() Then
            LblImport.Text = String.Format("Import {0} row{1} from file", Input.Count, Plural(Input.Count, "s"))
        End If
    End Sub

#Region "Import template"

    Private Sub SaveImportTemplate()
        GetActiveTemplate()
        ' A bare name (a matched or the default template) is kept with the templates.
        WriteJson(IO.Path.Combine(ResourceFolder, FileName), Active)
        ' Resetting the checksum stops the next change check from asking to save the same template
        ' again.
        CheckSum = MD5Object(Active)
    End Sub

    Private Sub QuerySaveImportTemplate()
        If QueryReplaceBlank() Then
            Using SaveSpec As New SaveFileDialog
                SaveSpec.InitialDirectory = ResourceFolder
                SaveSpec.DefaultExt = "import"
                SaveSpec.Filter = "Import Templates|*.import"
                If ShowCentre(SaveSpec) = DialogResult.OK Then
                    Me.FileName = SaveSpec.FileName
                    SaveImportTemplate()
                End If
            End Using
        End If
    End Sub

#End Region

#Region "GUI functions"

    Private Function GetCSVFilename(Title As String, ByRef File As String) As Boolean
        Using ofn As New OpenFileDialog
            ofn.Title = Title
            ofn.Filter = "Import Files|*.csv;*.tsv;*.txt;*.tab;*.xml;*.xls;*.xlsx|All files|*.*"
            ofn.FilterIndex = 0
            ' The last folder used is remembered in the settings file, starting from My Documents,
            ' and is updated on each confirmed choice.
            ofn.InitialDirectory = Ini.Str("Import", "FileFolder", SpecialDirectories.MyDocuments)
            If ShowCentre(ofn) = DialogResult.OK Then
                Ini.Str("Import", "FileFolder", "") = IO.Path.GetDirectoryName(ofn.FileName)
                File = ofn.FileName
                Return True
            End If
        End Using
    End Function

    Private Sub ShowActiveTemplate()
        cStrip.SuspendLayout()
        cStrip.Items.Clear()
        ' Each added button raises ItemAdded, which keeps ColCount current while the strip is
        ' rebuilt.
        For Each Column As String In Active.ColumnMap
            NewColumn(ColCount, Column)
        Next
        cStrip.ResumeLayout()
        LblName.Text = FileName
        TxtChannel.Text = Active.DefChannel
        TxtSellerID.Text = Active.DefSellerID
        CbxCurrency.Text = Active.DefCurrency
        CbxFormat.Text = Active.DateFormat
        ChkFirstLine.Checked = Active.SkipFirst
        ChkReverseJP.Checked = Active.ReverseJP
        ' The checksum taken here is the baseline that QuerySaveTemplate compares against.
        CheckSum = MD5Object(Active)
        UpdateScrollInfo()
    End Sub

#End Region

End Class
