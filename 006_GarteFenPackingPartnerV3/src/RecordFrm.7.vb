' Renders packing records as HTML table rows inside a hosted browser view, and keeps that view,
' the record selections and the saved settings in step. RowBase builds the markup for one record,
' RowElement parses it through the scratch MSBase container, and the scroll routines add and drop
' these rows at either end of MSView so only a window of FilterRecs is ever in the document. Both
' the current and archive data sets are handled, and ViewMode picks which one a selection or save
' acts on. Dialog actions are wrapped in StartAction and FinishAction, and ShowChangeView
' re-renders after filters or records change.
Imports System.Linq
Imports System.Text
Imports Microsoft.Win32
Imports System.Drawing
Imports System.Windows.Forms
Imports mshtml
Imports GarteFen.DOMView2
Imports GarteFen.Extensions

Partial Public Class RecordFrm : Inherits TabForm

#Region " Windows Form Designer generated code "
#End Region

    Private Shared Function HtmlText(Value As String) As String
        Return System.Net.WebUtility.HtmlEncode(Value)
    End Function

    ''' <summary>
    ''' Builds one record as a table row: a checkbox cell, an address cell, a platform and shipping
    ''' cell, a carrier and tracking cell, then a nested table of items, totals and parcels followed
    ''' by notes, label error and tags. On Error with Resume Next writes the error and carries on at
    ''' the next statement, so one failing fragment is skipped and the rest of the row is still
    ''' produced.
    ''' </summary>
    Private Function RowBase(Rec As RecordStruct) As String
        On Error GoTo L0
        Dim Html As New StringBuilder
        ' Cols counts the optional image and VAT columns and sets the colspan of the total labels,
        ' so that, with both options on, item rows have 7 cells and each totals row also adds up
        ' to 3+1+2+1 = 7.
        Dim Cols As Integer = If(Gbl.ShowImages, 1, 0)
        Cols += If(Gbl.VATActive, 1, 0)
        ' Defaults are replaced before any field below is read.
        ReplaceDefaults(Rec)
        ' The row id and the checkbox id are both the record Index, which the scroll routines read
        ' back as a FilterRecs position; the last div shows the 1-based number Index + 1.
        Html.AppendFormat("<tr name='selrow' style='background:{0}' id='{1}' sales='{2}'><td class='tctr check'><input name=check type=checkbox id='{1}' title='{3}' {4} style='outline:4px solid {5}'><div>{6}</div><div>{7}</div><div>{8}</div><div>{9}</div><div>{10}</div></td>", RowColor(Rec.Index), Rec.Index, Rec.SaleIDs.Count(), Rec.Status.Title, If(Rec.Selected, "checked", ""), Rec.Status.TrailColor, Rec.Status.PackingImage, HoldingSection.IndSection(Rec.Status.HoldName), IndMergeType(Rec), IndAmended(Rec.Flags), Rec.Index + 1)
        ' Addresses are HTML-encoded first and their CRLF line breaks are then turned into br
        ' tags, so the break tags are not encoded away.
        Html.AppendFormat("<td><div><span class='pcl'>{0}</span>{1}</div><div name=delivery title='Delivery address'>{2}</div><div name=billing title='Billing address' class=cad style='{3}'>{4}</div></td>", Rec.Grouping, ISOFlag(Rec.Delivery.ISO2), HtmlText(Rec.Delivery.Address).Replace(vbCrLf, "<br>"), If(Gbl.ShowBilling, "display:block", ""), HtmlText(Rec.Customer.Address).Replace(vbCrLf, "<br>"))
        ' Only the first entry of the bar-split sale URL picks the platform indicator.
        Html.AppendFormat("<td>{0}{1}", IndPlatform(SplitBar(Rec.SaleURL).First()), ToLinks(Rec))
        Html.AppendFormat("<div title='Ship Method'>{0}</div>{1}<div class=divtop>{2}</div><div title='Payment method'>{3}</div>{4}{5}</td><td>", HtmlText(Rec.ShipMethod), UserDetails(Rec), SellerSpan(Rec), ToView(Rec.Invoice.PayType), ToSelect(Rec.Serial, "Serial No"), ToSelect(Rec.Luid, "Record Id"))
        If Rec.Status.SendCount > 0 Then
            Html.AppendFormat("<div title='Resend Count' style='float:right;font-weight:bold;color:red'>R:{0}</div>", Rec.Status.SendCount)
        End If
        Html.AppendFormat("<div>{0}</div><div class=divtop style='color:#004000'>{1}{2}{3}</div>{4}<div class=tid title='Tracking Id' style='line-height:95%'>{5}</div>", DateList(Rec), LabelIcon(Rec.Carrier), CarrierIcon(Rec), CarrierMethod(Rec.Carrier), CarrierExport(Rec.Carrier, False), CarrierLinks(Rec))
        Html.AppendFormat("<div>{0}  <span title='Mailsort code'>{1}</span></div>{2}", ShipExtraSpan(Rec.ShipExtra), Rec.ShipSort, PackerDiv(Rec.Status.Packing))
        Html.Append("</td><td style='padding:0'>")
        Html.Append("<table class=inner style='table-layout:auto;min-height:100%'>")
        ' Compact mode puts quantity, title, SKU, code, location and messages into one cell per
        ' item and ends with a single total line; the full mode below gives separate cost, tax and
        ' total columns plus sub-total and adjustment rows.
        If Gbl.CompactDisplay Then
            For Each Item As ItemStruct In Rec.Invoice.Items
                Html.AppendFormat("<tr id=item:{0}>", Item.Index)
                If Gbl.ShowImages Then
                    ' The title shows the image name, or a fixed message when the name is empty.
                    Html.AppendFormat("<td class=tnon style='min-width:48px;text-align:center'><img style='max-width:48px;max-height:48px' src='{0}' title='{1}'></td>", ImageUri(Item.Image), If(Item.Image > "", Item.Image, "There is no image for this product"))
                End If
                Html.AppendFormat("<td class=tnon title='Item quantity' style='width:5%;font-size:150%;text-align:center;vertical-align:middle'>{0}<td class=tnon width=100%><div class=ito><span title='Item title{1}'>{2}</span>{3}</div>", Item.Quantity, If(Item.Category > "", " (" & HtmlText(Item.Category) & ")", ""), HtmlText(Item.Local), LanguageSpan(Item))
                Html.AppendFormat("<div style=color:darkblue><span title='Item SKU' style='font-weight:{0}'>{1}</span>" & ChrW(160) & ChrW(160) & "<span title='Item code'>{2}</span><span title='Item location'>{3}</span></div>{4}{5}", If(Item.IsLookup, "bold", "normal"), SKUSpan(Item.SKU), HtmlText(Item.Code), HtmlText(Item.Location), ProductDiv(Item), PreAdviceDiv(Item))
                Html.AppendFormat("<div class=igm title='Gift message'>{0}</div><div class=icm title='Comment'>{1}</div></td></tr>", ToView(Item.GiftMessage), ToView(Item.Comment))
            Next
            ' The metric span floats left, and the exchange span, currency and total sit on the
            ' right of the same row.
            Html.AppendFormat("<tr><td colspan=3 class=tcel><span style=float:left>{0}</span> {1} {2}" & ChrW(160) & "Total {3}</td></tr>", MetricSpan(Rec), ExchangeSpan(Rec.Invoice), Rec.Invoice.Currency, fCur2(Rec.Invoice.Total))
        Else
            For Each Item As ItemStruct In Rec.Invoice.Items
                Html.AppendFormat("<tr style='word-break:break-all' id=item:{0}>", Item.Index)
                If Gbl.ShowImages Then
                    Html.AppendFormat("<td style='min-width:64px;text-align:center'><img style='max-width:64px;max-height:64px' src='{0}' title='{1}'></td>", ImageUri(Item.Image), If(Item.Image > "", Item.Image, "There is no image for this product"))
                End If
                Html.AppendFormat("<td class=tctr title='Item quantity' style='width:5%;font-size:150%;vertical-align:middle'>{0}</td><td style='width:25%'><p title='Item SKU' style='font-weight:{1}'>{2}" & ChrW(160) & "</p><p title='Item code'>{3}" & ChrW(160) & "</p><p title='Item location'>{4}" & ChrW(160) & "</p></td><td style=width:40%><div class=ito><span title='Item title{5}'>{6}</span>{7}</div>", Item.Quantity, If(Item.IsLookup, "bold", "normal"), SKUSpan(Item.SKU), HtmlText(Item.Code), HtmlText(Item.Location), If(Item.Category > "", " (" & HtmlText(Item.Category) & ")", ""), HtmlText(Item.Local), LanguageSpan(Item))
                Html.AppendFormat("{0}{1}<div class=icm title='Comment'>{2}</div></td><td class=trit style=width:10%>{3}</td>", ProductDiv(Item), PreAdviceDiv(Item), ToView(Item.Comment), fCur3(Item.Cost))
                If Gbl.VATActive Then
                    Html.AppendFormat("<td class=tctr style=width:5%>{0}%</td>", Item.TaxRate)
                End If
                Html.AppendFormat("<td class=trit style=width:10%>{0}</td></tr>", fCur2(Item.Total))
            Next
            ' The summary shows the product line count from Items.Count and the summed quantity
            ' from ItemCount, for example two lines of 3 and 1 show "2 products, 4 items".
            Html.AppendFormat("<tr><td colspan=3 class=tnon>{0} products, {1} items</td><td class=tnon>{3}</td><td class=tcel colspan={2}>Sub-Total: </td><td class=trit>{4}</td></tr>", Rec.Invoice.Items.Count(), ItemCount(Rec.Invoice.Items), Cols, ExchangeSpan(Rec.Invoice), fCur2(Rec.Invoice.SubTotal))
            ' Charge, discount and carriage rows appear only when their amount is above zero.
            If Rec.Invoice.Charge > 0 Then
                Html.AppendFormat("<tr><td colspan=4 class=tnon></td><td class=tcel colspan={0}>{1}: </td><td class=trit>{2}</td></tr>", Cols, HtmlText(Rec.Invoice.ChargeName), fCur2(Rec.Invoice.Charge))
            End If
            If Rec.Invoice.Discount > 0 Then
                Html.AppendFormat("<tr><td colspan=4 class=tnon></td><td class=tcel colspan={0}>{1}: </td><td class=trit>{2}</td></tr>", Cols, HtmlText(Rec.Invoice.DiscountName), fCur2(Rec.Invoice.Discount))
            End If
            If Rec.Invoice.Carriage > 0 Then
                ' Carriage is labelled red when the carrier is flagged NoShipTax.
                Html.AppendFormat("<tr><td colspan=4 class=tnon></td><td class=tcel colspan={0} style='color:{1}'>Carriage: </td><td class=trit>{2}</td></tr>", Cols, If(Rec.Carrier.NoShipTax, "red", "auto"), fCur2(Rec.Invoice.Carriage))
            End If
            ' A non-zero IOSS value replaces the VAT row with a GST row, so at most one tax row is
            ' shown.
            If CBool(Rec.Invoice.IOSSValue) Then
                Html.AppendFormat("<tr style=color:darkmagenta><td colspan=4 class=tnon title='IOSS number: {1}'>IOSS tax added</td><td class=tcel colspan={0}>GST: </td><td class=trit>{2}</td></tr>", Cols, HtmlText(Rec.Invoice.IOSSNumber), fCur2(Rec.Invoice.IOSSValue))
            ElseIf Gbl.VATActive Then
                Html.AppendFormat("<tr><td colspan=4 class=tnon>VAT rate: {1}%</td><td class=tcel colspan={0}>VAT: </td><td class=trit>{2}</td></tr>", Cols, Rec.Invoice.TaxRate, fCur2(Rec.Invoice.TaxTotal))
            End If
            Html.AppendFormat("<tr><td colspan=4 class=tnon>{1}</td><td class=tcel colspan={0}>Total {2}: </td><td class='trit tnon'>{3}</td></tr>", Cols, MetricSpan(Rec), Rec.Invoice.Currency, fCur2(Rec.Invoice.Total))
        End If
        ' Each parcel adds a row giving its status colour, id, carrier link and the quantity and
        ' title of its own items.
        If Rec.Status.Parcels IsNot Nothing Then
            For Each Parcel As ParcelStruct In Rec.Status.Parcels
                Html.AppendFormat("<tr><td colspan=2 class=ttop title='{0}'><span class=pcl style='padding-left:5px;border-left:4px solid {1}'>Parcel {2}</span></td><td class=ttop colspan=7>{3}", Parcel.Status.Title, Parcel.Status.TrailColor, Parcel.Status.ParcelID, CarrierLink(Parcel.Carrier))
                For Each Item As ItemStruct In Parcel.Items
                    Html.AppendFormat("<div>{0} x {1}</div>", Item.Quantity, HtmlText(Item.Local))
                Next
                Html.Append("</td></tr>")
            Next
        End If
        Html.Append("</table>")
        Html.AppendFormat("<div class=bnote title='Buyer notes 1'>{0}</div><div title='Buyer notes 2'>{1}</div><div class=snote title='Seller notes 1'>{2}</div><div title='Seller notes 2'>{3}</div><div class=anote title='Record note'>{4}</div><div class=hnote title='Packing notes'>{5}</div>", ToView(Rec.BuyerNotes1), ToView(Rec.BuyerNotes2), ToView(Rec.SellerNotes1), ToView(Rec.SellerNotes2), Rec.Status.Notation, ClientSharing.PackingNotes(Rec.Status.Packing))
        Html.AppendFormat("<div class=lerr title='Label Status'>{0}</div>", If(Rec.Carrier.IsLabelError, Rec.Carrier.Label, ""))
        Html.Append(RecordTags.TagDiv(Rec.Status))
        ' Null characters are stripped from the finished markup before it is returned.
        Return Html.Append("<div style='height:4px'></div></td></tr>").Replace(vbNullChar, "").ToString()
L0:
        WriteError("")
        Resume Next
    End Function

    ''' <summary>
    ''' Parses the row markup by writing it into MSBase and returns the first child. MSBase is
    ''' reused on every call, so its content is replaced each time.
    ''' </summary>
    Private Function RowElement(Rec As RecordStruct) As IHTMLElement
        If Gbl.ShowFilter Then
            ' With the filter bar shown, the filter words are highlighted in the markup before it
            ' is parsed.
            MSBase.innerHTML = Highlight(RowBase(Rec), FilterRules.Words)
        Else
            MSBase.innerHTML = RowBase(Rec)
        End If
        ' The script hook gets the parsed row before it is returned, so changes it makes to the
        ' element are kept in the result.
        ScriptEvents.Records_RowCreated(CType(MSBase.firstChild, IHTMLTableRow), Rec)
        Return CType(MSBase.firstChild, IHTMLElement)
    End Function

    Private Function RowHtml(Rec As RecordStruct) As String
        ' Returns the outer HTML after the script hook has run, so it carries the script's changes
        ' rather than the raw RowBase markup.
        Return RowElement(Rec).outerHTML
    End Function

    Private Sub SaveCurrentRecords()
        FileAsync.BeginWrite()
    End Sub

    ''' <summary>
    ''' Stores the active view state into the data set matching ViewMode, then writes both view
    ''' files. The archive is either cleared (its ini counter reset and file deleted) or written
    ''' out, depending on the ClearSearch option.
    ''' </summary>
    Private Sub SaveRecordView()
        If ViewMode = ViewModeEnum.Search Then
            GetViewData(ArchData)
        Else
            GetViewData(CurrData)
        End If
        WriteSerial(String.Format("{0}current.view", DataFolder), CurrData)
        WriteSerial(String.Format("{0}archive.view", DataFolder), ArchData)
        If Ini("Options", "ClearSearch", True) Then
            Ini.Int("Records", "Archive", 0) = 0
            DeleteFile(ArchFile)
        Else
            WriteRecords(ArchFile, ArchData.Records)
        End If
    End Sub

    Private Sub SaveSearchSettings()
        Ini("Records", "UseCollect", False) = DateMen.UseCollect
        ' Dates are stored as long date strings.
        Ini.Str("Records", "FromDate", "") = DateMen.FromDate.ToLongDateString()
        Ini.Str("Records", "ToDate", "") = DateMen.ToDate.ToLongDateString()
        Ini.Str("Records", "Period", "") = DateMen.Period
    End Sub

    Private Sub SaveSortSettings()
        Ini.Str("Records", "LastSort1", "") = LastSort1
        Ini.Str("Records", "LastSort2", "") = LastSort2
        Ini("Records", "LastInvert", False) = LastInvert
    End Sub

    ''' <summary>
    ''' Lets the script hook rewrite a record while keeping its identity. Index, Luid and Guid are
    ''' saved and put back afterwards, so the record stays at its array slot and keeps its
    ''' identifiers whatever the script returns. VAT, carrier metrics and the ship and tag rules are
    ''' then reapplied, in that order, to the script's output.
    ''' </summary>
    Private Sub ScriptAmendRecord(ByRef Rec As RecordStruct)
        Dim SaveIndex As Integer = Rec.Index
        Dim SaveLuid As String = Rec.Luid
        Dim SaveGuid As String = Rec.Guid
        Rec = ScriptEvents.Records_AmendRecord(Rec)
        Rec.Index = SaveIndex
        Rec.Luid = SaveLuid
        Rec.Guid = SaveGuid
        ApplyVAT(Rec)
        AddCarrierMetrics(Rec)
        Matching.ApplyShipAndTagRules(Rec)
    End Sub

    ''' <summary>
    ''' Scrolls the rendered window down by Value times the view height and returns the FilterRecs
    ''' position of the first row still shown. It returns 0 when MSView has no height.
    ''' </summary>
    Private Function ScrollDown(Value As Decimal) As Integer
        Dim Result As Integer
        If MSView.offsetHeight <> 0 Then
            ' When the rendered rows are shorter than the view, nothing scrolls and the last row's
            ' id is returned.
            If ViewHeight < wbView.Height Then
                Result = ToInt(LastChild(MSView).id)
            Else
                Dim Offset As Integer = CInt(wbView.Height * Value)
                Dim Limit As Integer = wbView.Height + HTBody.ScrollTop + Offset
                ' Rows after the last rendered one are appended until MSView is taller than the
                ' visible bottom plus Offset. For example, a height of 600 with Value 0.5 gives an
                ' Offset of 300, and with ScrollTop 100 the Limit is 1000.
                For Index As Integer = ToInt(LastChild(MSView).id) + 1 To vsBar.Maximum
                    If MSView.offsetHeight > Limit Then Exit For
                    AddRowEnd(FilterRecs(Index))
                Next
                ' Rows that fall wholly above the new scroll position are removed and their
                ' heights subtracted. From an Offset of 400 with leading rows of 150 each, two
                ' rows go (400, 250, 100) and ScrollTop becomes 100.
                Offset += HTBody.ScrollTop
                Do Until Offset - FirstChild(MSView).offsetHeight < 0
                    Offset -= FirstChild(MSView).offsetHeight
                    RemoveNode(FirstChild(MSView), True)
                Loop
                HTBody.ScrollTop = Offset
                Result = ToInt(FirstChild(MSView).id)
            End If
        End If
        Return Result
    End Function

    ''' <summary>
    ''' Rebuilds the window from the last filtered record backwards until it overflows the view
    ''' height, scrolls MSView to its bottom, and returns vsBar.Maximum.
    ''' </summary>
    Private Function ScrollEnd() As Integer
        MSView.innerHTML = ""
        For Index As Integer = vsBar.Maximum To vsBar.Minimum Step -1
            If MSView.offsetHeight > wbView.Height Then Exit For
            AddRowStart(FilterRecs(Index))
        Next
        MSView.scrollIntoView(False)
        Return vsBar.Maximum
    End Function

    ''' <summary>
    ''' Scrolls the rendered window up by Value times the view height, prepending earlier rows, and
    ''' returns the first shown row's FilterRecs position, or 0 when MSView has no height.
    ''' </summary>
    Private Function ScrollUp(Value As Decimal) As Integer
        Dim Result As Integer
        If MSView.offsetHeight <> 0 Then
            Dim Offset As Integer = CInt(wbView.Height * Value)
            Dim Limit As Integer = MSView.offsetHeight - HTBody.ScrollTop + Offset
            For Index As Integer = ToInt(FirstChild(MSView).id) - 1 To vsBar.Minimum Step -1
                If MSView.offsetHeight > Limit Then Exit For
                AddRowStart(FilterRecs(Index))
                ' Each prepended row's height is taken from Offset, because prepending pushes the
                ' existing content down by that much.
                Offset -= FirstChild(MSView).offsetHeight
            Next
            ' Subtracting the remaining Offset keeps the old content in place and then moves it up
            ' by the scroll amount. With an Offset of 300, two 200-pixel rows prepended and
            ' ScrollTop 50, Offset becomes -100 and ScrollTop becomes 150.
            HTBody.ScrollTop -= Offset
            Limit = wbView.Height + HTBody.ScrollTop + 2
            ' Trailing rows whose top lies below the visible bottom, plus a 2-pixel margin, are
            ' removed.
            Do Until LastChild(MSView).offsetTop < Limit
                RemoveNode(LastChild(MSView), True)
            Loop
            Result = ToInt(FirstChild(MSView).id)
        End If
        Return Result
    End Function

    ''' <summary>
    ''' Runs an archive search between the DateMen dates for the trimmed search text, with progress
    ''' and cancel shown. On success the view is refreshed and the results are written to ArchFile
    ''' in the background. Otherwise ArchData is reloaded from ArchFile. StartAction and
    ''' FinishAction bracket the whole run.
    ''' </summary>
    Private Sub SearchArchive(Clear As Boolean)
        If StartAction() Then
            ShowHintPage(True)
            Prg.Start("Searching records...")
            Cancel.Start()
            ' When Clear is false, new results are added to the existing archive records.
            If Clear Then ExtensionMod.Clear(ArchData.Records)
            FindText = txSearch.Text.Trim()
            If RecordSearch.SearchRecords(DateMen.FromDate, DateMen.ToDate, FindText, True, DateMen.UseCollect, ArchData.Records) Then
                Prg.Caption = "Loading search..."
                ShowRecordChange()
                BGWriteRecords(ArchFile, ArchData.Records)
            Else
                ReadRecords(ArchFile, ArchData.Records)
            End If
            FinishAction()
        End If
    End Sub

    ''' <summary>
    ''' In search mode the selected archive records are returned, and otherwise the selected entries
    ''' of the filtered current view.
    ''' </summary>
    Public ReadOnly Property SelectedRecords() As RecordStruct()
        Get
            If ViewMode = ViewModeEnum.Search Then Return RecordMod.Selected(ArchData.Records, False)
            Return GetRecords(FilterRecs, TrailStateEnum.Selected, True)
        End Get
    End Property

    ''' <summary>
    ''' Marks both the FilterRecs entry and the source record at its ViewIndex, so the filtered list
    ''' and the underlying data set agree.
    ''' </summary>
    Private Sub SelectRecord(Index As Integer, Checked As Boolean)
        With FilterRecs(Index)
            .Selected = Checked
            SetViewSelected(.ViewIndex, Checked)
        End With
    End Sub

    ''' <summary>
    ''' Matches the given records by Luid against the data set chosen by ViewMode, sets their
    ''' Selected flag, and re-renders the filtered view. Rec.Index is used as the array position, so
    ''' each record's Index must equal its slot.
    ''' </summary>
    Public Sub SelectRecords(Records() As RecordStruct, Checked As Boolean)
        Dim Luids As SortedDictionary(Of String, Integer) = LuidIndex(Records)
        If ViewMode = ViewModeEnum.Search Then
            For Each Rec As RecordStruct In ArchData.Records
                If Luids.ContainsKey(Rec.Luid) Then ArchData.Records(Rec.Index).Selected = Checked
            Next
        Else
            For Each Rec As RecordStruct In CurrData.Records
                If Luids.ContainsKey(Rec.Luid) Then CurrData.Records(Rec.Index).Selected = Checked
            Next
        End If
        RefreshFilterView(False)
    End Sub

    ''' <summary>
    ''' Highlights the row and keeps it as ActiveRow, with HighIndex taken from its numeric id.
    ''' </summary>
    Private Sub SetActiveRow(Elem As IHTMLElement)
        ActiveRow = CType(Elem, HTMLTableRow)
        ActiveRow.style.background = Visual.HighColor
        HighIndex = CInt(Elem.id)
    End Sub

    ''' <summary>
    ''' Writes the carrier fields into the spans with matching ids in cell 4 of the row, leaving
    ''' spans with other ids untouched. The first input in cell 5 gets the weight formatted to three
    ''' decimals.
    ''' </summary>
    Private Sub SetCarrierFields(Carrier As CarrierStruct, Row As IHTMLTableRow)
        For Each Span As HTMLSpanElement In Child(Row, 4).getElementsByTagName("span")
            Select Case Span.id
                Case "carrier"
                    Span.innerText = Carrier.Name
                Case "method"
                    Span.innerText = Carrier.Method
                Case "export"
                    Span.innerText = Carrier.Export
                Case "account"
                    Span.innerText = Carrier.Account
                Case "service"
                    Span.innerText = Carrier.Service
                Case "name"
                    Span.innerText = Carrier.FormatName
                Case "class"
                    Span.innerText = Carrier.FormatClass
                Case "code"
                    Span.innerText = Carrier.FormatCode
            End Select
        Next
        Child(Row, 5).getElementsByTagName("input").Cast(Of Object)().ElementAtOrDefault(0).value = fKgs(Carrier.Weight, "0.000")
    End Sub

    ''' <summary>
    ''' Reads the SortName1, SortName2 and SortInvert keys, which are separate from the LastSort
    ''' keys that SaveSortSettings writes.
    ''' </summary>
    Private Sub SetCollectOrder()
        LastSort1 = Ini.Str("Records", "SortName1", "")
        LastSort2 = Ini.Str("Records", "SortName2", "")
        LastInvert = Ini("Records", "SortInvert", False)
    End Sub

    Private Sub SetMainText()
        MainFrm.Title(Me) = ViewName & " records"
    End Sub

    Private Sub SetSortOrder(Order1 As String, Order2 As String, Invert As Boolean)
        ' "None" placeholders are removed before TrimList. For example, "Date" with "None" becomes
        ' "Date, " before trimming.
        SortedBy = TrimList(String.Format("{0}, {1}", Order1, Order2).Replace("None", ""))
        LastSort1 = Order1
        LastSort2 = Order2
        LastInvert = Invert
    End Sub

    ''' <summary>
    ''' Restores the sort text, search text and highlighted index saved with a data set.
    ''' </summary>
    Private Sub SetViewData(Data As DataStruct)
        SortedBy = Data.SortedBy
        FindText = Data.FindText
        HighIndex = Data.HighIndex
    End Sub

    Private Sub SetViewSelected(Index As Integer, Selected As Boolean)
        If ViewMode = ViewModeEnum.Search Then
            ArchData.Records(Index).Selected = Selected
        Else
            CurrData.Records(Index).Selected = Selected
        End If
    End Sub

    ''' <summary>
    ''' Opens the carrier dialog for the given records. The PresetMetrics option is loaded into and
    ''' saved from its checkbox, and the new carrier is applied only when the dialog returns OK.
    ''' </summary>
    Private Sub ShowAmendCarrier(Records() As RecordStruct)
        If StartAction() Then
            Using Dlg As New CarrierSettingsDlg
                Dlg.Text = String.Format("Amend Carrier for selected record{0}", Plural(Records.Count(), "s"))
                Dlg.ChkMetrics.Checked = Ini("Options", "PresetMetrics", False)
                Dlg.SetCarrier(Records)
                If Dlg.ShowDialog() = DialogResult.OK Then
                    Ini("Options", "PresetMetrics", False) = Dlg.ChkMetrics.Checked
                    QueryAmendCarrier(Records, Dlg.GetCarrier, False)
                End If
            End Using
            FinishAction()
        End If
    End Sub

    Private Sub ShowAmendMetrics(Records() As RecordStruct)
        If StartAction() Then
            Using Dlg As New ParcelMetricsDlg
                ' The dialog starts from the first record's carrier, so Records must contain at
                ' least one entry.
                Dim Carrier As CarrierStruct = Records(0).Carrier
                Dlg.SetMetrics(Carrier)
                If Dlg.ShowDialog(Me) = DialogResult.OK Then
                    Dlg.GetMetrics(Carrier)
                    AmendMetrics(Records, Carrier, Dlg.ChkApply.Checked)
                End If
            End Using
            FinishAction()
        End If
    End Sub

    ''' <summary>
    ''' Reuses the carrier settings dialog as a preset editor: metrics are forced on but hidden,
    ''' revert and cancel are hidden, Save is relabelled Close, and the dialog result is ignored.
    ''' </summary>
    Public Sub ShowAmendPresetMenu()
        Using Dlg As New CarrierSettingsDlg
            Dlg.ChkMetrics.Visible = False
            Dlg.ChkMetrics.Checked = True
            Dlg.btRevert.Visible = False
            Dlg.BtnCancel.Visible = False
            Dlg.BtnSave.Text = "Close"
            Dlg.Text = "Edit Carrier Presets"
            Dlg.ShowDialog()
        End Using
    End Sub

    Private Sub ShowCarrierLabel()
        ' Places the image viewer at the bottom-right corner of the active element, converted to
        ' screen coordinates.
        ImgViewer.Location = wbView.PointToScreen(New Point(ClientRect(ActiveElm).right, ClientRect(ActiveElm).bottom))
        ' The image key is the part of the element id before the first underscore.
        ImgViewer.ShowFirst(ActiveElm.id.Split("_"c).First())
    End Sub

    ''' <summary>
    ''' Returns True as soon as any record's weight, height, width or depth differs from the new
    ''' carrier's, and False for an empty array.
    ''' </summary>
    Private Function ShowChangeMetrics(Records() As RecordStruct, NewCarrier As CarrierStruct) As Boolean
        Dim Changed As Boolean
        For Each Rec As RecordStruct In Records
            If NewCarrier.Weight <> Rec.Carrier.Weight Then
                Changed = True
                Exit For
            End If
            If NewCarrier.Height <> Rec.Carrier.Height Then
                Changed = True
                Exit For
            End If
            If NewCarrier.Width <> Rec.Carrier.Width Then
                Changed = True
                Exit For
            End If
            If NewCarrier.Depth <> Rec.Carrier.Depth Then
                Changed = True
                Exit For
            End If
        Next
        Return Changed
    End Function

    ''' <summary>
    ''' Rebuilds the filtered list, resets scrolling and renders from position 0, then updates the
    ''' info text, hides the hint page, runs the view-change query and calls FinishAction.
    ''' </summary>
    Friend Sub ShowChangeView()
        GetFilterRecs()
        ResetScroll()
        ShowFilterRecs(0)
        ShowViewInfo()
        ShowHintPage(False)
        QueryChangeView()
        FinishAction()
    End Sub

    Private Sub ShowCheckCount()
        ' Keeps the label text up to and including the last "- " and replaces the rest, so "40
        ' records - 3 selected" becomes "40 records - 5 selected".
        Dim Pos As Integer = LbInfo.Text.LastIndexOf("- ") + 2
        LbInfo.Text = LbInfo.Text.Substring(0, Pos) & CStr(CheckCount) & " selected"
        ShowCheckState()
    End Sub

    ''' <summary>
    ''' Sets the select-all box to unchecked for no selection, indeterminate for fewer than all
    ''' filtered records, and checked otherwise.
    ''' </summary>
    Private Sub ShowCheckState()
        Select Case CheckCount
            Case 0
                cbAll.CheckState = CheckState.Unchecked
            Case Is < FilterRecs.Length
                cbAll.CheckState = CheckState.Indeterminate
            Case Else
                cbAll.CheckState = CheckState.Checked
        End Select
    End Sub

    Friend Sub ShowEditFilterRules()
        ' If EditFilterRules returns False, nothing is rebuilt or re-rendered.
        If Not EditFilterRules() Then Return
        ListFilterRules(btFilters, tsFilters, "records")
        ShowChangeView()
    End Sub

End Class
