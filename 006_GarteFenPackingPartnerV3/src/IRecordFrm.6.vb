Imports System.Text
Imports mshtml

Partial Public Class IRecordFrm
   Inherits HForm

#Region "Controls"
#End Region

#Region "Fields"

#End Region

#Region "Properties"
   ''' <summary>
   ''' In Archive view the selection is taken straight from the archive record array through
   ''' RecordMod.Selected. In every other view it is asked of GetRecords over the filtered records,
   ''' using the Selected trail state.
   ''' </summary>
   Public ReadOnly Property SelectedRecords As RecordStruct()
      Get
         If ViewMode = ViewModeEnum.Archive Then Return RecordMod.Selected(ArchData.Records, False)
         Return GetRecords(FilterRecs, TrailStateEnum.Selected, True)
      End Get
   End Property
#End Region

#Region "Methods"
   ''' <summary>
   ''' Encodes characters such as &lt;, &gt; and &amp; so record text shows as literal text inside
   ''' the row markup built below, rather than being read as tags.
   ''' </summary>
   Private Shared Function HtmlText(Text As String) As String
      Return System.Net.WebUtility.HtmlEncode(Text)
   End Function

   ''' <summary>
   ''' Builds the markup for one record as a table row: a checkbox cell, an address cell, a sale and
   ''' shipping cell, a carrier and tracking cell, and a last cell holding a nested item table, the
   ''' notes and the label status. On Error Resume Next means a failing helper only loses its own
   ''' part, and the rest of the row is still built.
   ''' </summary>
   Private Function RowBase(Rec As RecordStruct) As String
      On Error Resume Next
      Dim RoBas As New StringBuilder
      ' Cols counts the optional image and VAT columns and is used as the colspan of the total
      ' labels in the full display. With both options on it is 2; with only one on it is 1.
      Dim Cols As Integer = If(Gbl.ShowImages, 1, 0) + If(Gbl.VATActive, 1, 0)
      Dim EBay As String
      ' Defaults are applied before any field is read, so the row shows the record with those
      ' defaults in place.
      Call ReplaceDefaults(Rec)
      ' Sale URLs and order IDs can hold several values joined by "||". The number of IDs becomes
      ' the row's sales attribute, and only the first URL is used for the favicon. For example,
      ' "A||B" splits into 2 entries, while a value with no separator gives 1.
      Dim URLs = Split(Rec.SaleUrl, "||")
      Dim IDs = Split(Rec.OrderID, "||")

      ' Row shading alternates on Index parity: an even index gets the "odd" class, because the
      ' visible row number is Index + 1. The checkbox shares the row's id. Its tooltip and outline
      ' colour come from the record's status.
      Call RoBas.AppendFormat("<tr name='selrow' class='{0}' id='{1}' sales='{2}' >" &
                              "<td class=tctr><input name=check type=checkbox id='{1}' title='{3}' {4} style='outline:4px solid {5}'><br>{6}</td>",
                              If((Rec.Index And 1) = 0, "odd", ""), Rec.Index, IDs.Length, Rec.Status.Title, If(Rec.Selected, "checked", ""), Rec.Status.TrailColour, Rec.Index + 1)

      ' Addresses are encoded before CR LF pairs are turned into <br>, so the inserted break tags
      ' are not encoded themselves. The billing block's style is set to display:block only when
      ' Gbl.ShowBilling is on; otherwise the style is left empty.
      Call RoBas.AppendFormat("<td><div><span class=pcl style='font-weight:bold'>{0}</span></div>" &
                              "<div name=delivery title='Delivery address'>{1}</div>" &
                              "<div name=billing title='Billing address' class=cad style='{2}'>{3}</div></td>",
                              HtmlText(Rec.GroupText), HtmlText(Rec.Delivery.Address).Replace(vbCrLf, "<br>"), If(Gbl.ShowBilling, "display:block", ""), HtmlText(Rec.Customer.Address).Replace(vbCrLf, "<br>"))

      Call RoBas.Append("<td>")
      ' A favicon image floats at the right of the cell only when FaviconPath returns a non-empty
      ' path for the first sale URL.
      EBay = ImagesMod.FaviconPath(URLs(0))
      If EBay > "" Then Call RoBas.AppendFormat("<img style='width:20px;float:right' src='{0}'>", EBay)

      Call RoBas.Append(ToLinks(Rec))
      ' ToLinks, UserDetails, SellerSpan, ToView and ToSelect return markup that is inserted as it
      ' is. Only the ship method is encoded here.
      Call RoBas.AppendFormat("<div title='Ship Method'>{0}</div>{1}<div class=divtop>{2}</div><div title='Payment method'>{3}</div>{4}{5}</td><td>",
                              HtmlText(Rec.ShipMethod), UserDetails(Rec), SellerSpan(Rec), ToView(Rec.Invoice.PayType), ToSelect(Rec.Serial, "Serial No"), ToSelect(Rec.Luid, "Record Id"))
      ' The red resend marker appears only when SendCount is above zero.
      If Rec.Status.SendCount > 0 Then
         Call RoBas.AppendFormat("<div title='Resend Count' style='float:right;font-weight:bold;color:red'>R:{0}</div>", Rec.Status.SendCount)
      End If
      ' Dates, then the label, carrier and method icons, the export markup and the carrier links
      ' form the tracking cell. The trailing open <div> is closed after the optional extra and
      ' mailsort codes.
      Call RoBas.AppendFormat("<div>{0}</div><div class=divtop style='color:#004000'>{1}{2}{3}</div>{4}<div class=tid title='Tracking ID' style='line-height:95%'>{5}</div><div>",
                              DateList(Rec), LabelIcon(Rec.Carrier), CarrierIcon(Rec), CarrierMethod(Rec.Carrier), CarrierExport(Rec.Carrier, False), CarrierLinks(Rec.Carrier))
      ' The ship extra codes and the mailsort code are each written only when non-empty.
      If Rec.ShipExtra > "" Then Call RoBas.AppendFormat("<span title='Ship Extra Codes'>{0}</span>", HtmlText(Rec.ShipExtra))
      If Rec.ShipSort > "" Then Call RoBas.AppendFormat("  <span title='Mailsort Code'>{0}</span>", HtmlText(Rec.ShipSort))
      ' The last cell has no padding and holds a nested table, so the item rows can fill the
      ' cell's full height.
      Call RoBas.Append("</div></td><td style='padding:0'><table class=inner style='table-layout:auto;min-height:100%'>")
      ' Compact display puts quantity, title and detail lines for each item into one wide cell and
      ' ends with a single total line. The full display below uses separate columns and a
      ' sub-total breakdown.
      If Gbl.CompactDisplay Then ' Compact Record Display  -------------------------------------
         For Each Item In Rec.Invoice.Items
            ' Each item row carries the item's Index in its id, in the form item:N.
            Call RoBas.AppendFormat("<tr id=item:{0}>", Item.Index)
            If Gbl.ShowImages Then
               Call RoBas.AppendFormat("<td class=tnon style='min-width:48px;text-align:center'><img style='max-width:48px;max-height:48px' src='{0}' title='{1}'></td>",
                                       ImageUri(Item.Image), HtmlText(Item.Image))
            End If
            ' The quantity and the "x" are joined by non-breaking spaces (ChrW(160)) so they stay
            ' on one line. A non-empty category is added to the title tooltip in brackets.
            Call RoBas.AppendFormat("<td class=tnon title='Item quantity'><b>{0}</b>" & ChrW(160) & "x" &
                                       "<td class=tnon width=100%><div class=ito><span title='Item title{1}'>{2}</span>{3}</div>",
                                       Item.Quantity, If(Item.Category > "", " (" & HtmlText(Item.Category) & ")", ""), HtmlText(Item.Local), LanguageSpan(Item))
            Call RoBas.AppendFormat("<div style=color:darkblue><span title='Item location'>{0}</span>" & ChrW(160) & ChrW(160) &
                                       "<span title='Item SKU'>{1}</span>" & ChrW(160) & ChrW(160) &
                                       "<span title='Item code'>{2}</span></div>{3}{4}",
                                       HtmlText(Item.Location), HtmlText(Item.SKU), HtmlText(Item.Code), ProductDiv(Item), PreAdviceDiv(Item))
            Call RoBas.AppendFormat("<div class=igm title='Gift Message'>{0}</div>" &
                                       "<div class=icm title='Comment'>{1}</div></td></tr>",
                                       HtmlText(Item.GiftMessage), HtmlText(Item.Comment))
         Next
         ' The compact footer spans three columns and puts the metric span on the left, followed
         ' by the exchange markup, the currency and the total.
         Call RoBas.AppendFormat("<tr><td colspan=3 class=tcel><span style=float:left>{0}</span> {1} {2}" & ChrW(160) & "Total {3}</td></tr>",
                                 MetricSpan(Rec), ExchangeSpan(Rec.Invoice), HtmlText(Rec.Invoice.Currency), fCur2(Rec.Invoice.Total))
      Else ' Full Record Display  --------------------------------------------------------------
         For Each Item In Rec.Invoice.Items
            Call RoBas.AppendFormat("<tr style='word-break:break-all' id=item:{0}>", Item.Index)
            If Gbl.ShowImages Then
               Call RoBas.AppendFormat("<td  style='min-width:64px;text-align:center'><img style='max-width:64px;max-height:64px' src='{0}' title='{1}'></td>",
                                       ImageUri(Item.Image), HtmlText(Item.Image))
            End If
            ' The fixed widths are 4% for quantity, 8% each for location, SKU and code, 50% for
            ' the title, 8% for cost and 8% for total, which makes 94%. With the VAT column this
            ' grows to 99%. The image column is sized by its minimum width instead.
            Call RoBas.AppendFormat("<td class=tctr style=width:4% title='Item quantity'><b>{0}</b></td>" & _
                                       "<td style=width:8% title='Item location'>{1}</td>" & _
                                       "<td style=width:8% title='Item SKU'>{2}</td>" & _
                                       "<td style=width:8% title='Item code'>{3}</td>" & _
                                       "<td style=width:50%><div class=ito><span title='Item title{4}'>{5}</span>{6}</div>",
                                       Item.Quantity, HtmlText(Item.Location), HtmlText(Item.SKU), HtmlText(Item.Code), If(Item.Category > "", " (" & HtmlText(Item.Category) & ")", ""), HtmlText(Item.Local), LanguageSpan(Item))

            ' Product and pre-advice markup sit under the title, followed by the item comment. The
            ' unit cost is formatted with three decimals, and line totals with two.
            Call RoBas.AppendFormat("{0}{1}<div class=icm title='Comment'>{2}</div></td>" &
                                       "<td class=trit style=width:8%>{3}</td>",
                                       ProductDiv(Item), PreAdviceDiv(Item), HtmlText(Item.Comment), fCur3(Item.Cost))
            If Gbl.VATActive Then Call RoBas.AppendFormat("<td class=tctr style=width:5%>{0}%</td>", Item.TaxRate)
            Call RoBas.AppendFormat("<td class=trit style=width:8%>{0}</td></tr>", fCur2(Item.Total))
         Next
         ' The footer gives the number of item entries and, through ItemCount, the number of
         ' units. Cols widens the Sub-Total label so the amount lines up under the total column.
         ' Placeholder {3} appears before {2} in the text; AppendFormat matches them by number,
         ' not by order.
         Call RoBas.AppendFormat("<tr><td colspan=3 class=tnon>{0} products, {1} items</td>" &
                                 "<td colspan=3 class=tnon>{3}</td>" &
                                 "<td class=tcel colspan={2}>Sub-Total: </td><td class=trit>{4}</td></tr>",
                                 Rec.Invoice.Items.Count, ItemCount(Rec.Invoice.Items), Cols, ExchangeSpan(Rec.Invoice), fCur2(Rec.Invoice.SubTotal))
         ' Charge, discount and carriage rows are added only when their amount is above zero, so
         ' zero amounts leave no row.
         If Rec.Invoice.Charge > 0 Then Call RoBas.AppendFormat("<tr><td colspan=6 class=tnon></td><td class=tcel colspan={0}>{1}: </td><td class=trit>{2}</td></tr>",
                                                                Cols, HtmlText(Rec.Invoice.ChargeName), fCur2(Rec.Invoice.Charge))
         If Rec.Invoice.Discount > 0 Then Call RoBas.AppendFormat("<tr><td colspan=6 class=tnon></td><td class=tcel colspan={0}>{1}: </td><td class=trit>{2}</td></tr>",
                                                                  Cols, HtmlText(Rec.Invoice.DiscountName), fCur2(Rec.Invoice.Discount))
         ' The carriage label turns red when the carrier has NoShipTax set; otherwise its colour
         ' is auto.
         If Rec.Invoice.Carriage > 0 Then Call RoBas.AppendFormat("<tr><td colspan=6 class=tnon></td>" &
                                                                  "<td class=tcel colspan={0} style='color:{1}'>Carriage: </td>" &
                                                                  "<td class=trit>{2}</td></tr>",
                                                                  Cols, If(Rec.Carrier.NoShipTax, "red", "auto"), fCur2(Rec.Invoice.Carriage))
         ' CBool is true for any nonzero IOSS value. When it is true, the IOSS GST line replaces
         ' the VAT line. The VAT rate and total appear only when there is no IOSS value and VAT is
         ' active.
         If CBool(Rec.Invoice.IOSSValue) Then
            Call RoBas.AppendFormat("<tr style=color:darkmagenta><td colspan=6 class=tnon title='IOSS number: {1}'>IOSS tax added</td>" & _
                                       "<td class=tcel colspan={0}>GST: </td><td class=trit>{2}</td></tr>",
                                       Cols, HtmlText(Rec.Invoice.IOSSNumber), fCur2(Rec.Invoice.IOSSValue))
         ElseIf Gbl.VATActive Then
            Call RoBas.AppendFormat("<tr><td colspan=6 class=tnon>VAT rate: {1}%</td><td class=tcel colspan={0}>VAT: </td><td class=trit>{2}</td></tr>",
                                    Cols, Rec.Invoice.TaxRate, fCur2(Rec.Invoice.TaxTotal))
         End If
         ' The grand total row always ends the full display, with the metric span at its left.
         Call RoBas.AppendFormat("<tr><td colspan=6 class=tnon>{1}</td><td class=tcel colspan={0}>Total {2}: </td><td class='trit tnon'>{3}</td></tr>",
                                 Cols, MetricSpan(Rec), HtmlText(Rec.Invoice.Currency), fCur2(Rec.Invoice.Total))
      End If
      Call RoBas.Append("</table>")
      ' The four note fields go through ToView, while the annotation is encoded with HtmlText.
      Call RoBas.AppendFormat("<div class=bnote title='Buyer notes 1'>{0}</div>" &
                              "<div title='Buyer notes 2'>{1}</div>" &
                              "<div class=snote title='Seller notes 1'>{2}</div>" &
                              "<div title='Seller notes 2'>{3}</div>" &
                              "<div class=anote title='Annotation'>{4}</div>",
                              ToView(Rec.BuyerNotes1), ToView(Rec.BuyerNotes2), ToView(Rec.SellerNotes1), ToView(Rec.SellerNotes2), HtmlText(Rec.Status.Notation))
      ' The label-status div is always written, but it is filled only when the carrier reports a
      ' label error.
      Call RoBas.AppendFormat("<div class=lerr title='Label Status'>{0}</div>", If(Rec.Carrier.IsLabelError, HtmlText(Rec.Carrier.Label), ""))
      ' NUL characters are removed from the finished markup before it is returned.
      Return RoBas.Append("<div style='height:4px'></div></td></tr>").Replace(vbNullChar, "").ToString
   End Function

   ''' <summary>
   ''' Turns the row markup into a live element by writing it into MSBase and taking entry 1 of
   ''' MSBase's all collection as the row. Each call overwrites MSBase, so the returned element
   ''' belongs to the most recent call only.
   ''' </summary>
   Private Function RowElement(Rec As RecordStruct) As mshtml.IHTMLElement
      On Error Resume Next
      ' Filters.Count works as a Boolean here: any nonzero count is true. When filters are shown,
      ' each filter's Find text is highlighted in the markup before it is parsed.
      If Gbl.ShowFilter And Filters.Count Then
         MSBase.innerHTML = RowBase(Rec).Highlight(Filters.Select(Function(F) F.Find).ToArray)
      Else
         MSBase.innerHTML = RowBase(Rec)
      End If
      ' Page script receives the new element and its record through Records_RowCreated before the
      ' element is returned, so it can change the row first.
      Call InvokeScript("Records_RowCreated", MSBase.all(1), Rec)
      Return MSBase.all(1)
   End Function

   ''' <summary>
   ''' Because outerHTML is read after the script hook runs, any change the script makes is kept in
   ''' the returned string.
   ''' </summary>
   Private Function RowHtml(Rec As RecordStruct) As String
      Return RowElement(Rec).outerHTML
   End Function

   ''' <summary>
   ''' The save is started through FileAsync.BeginWrite, so this method does not wait for the write
   ''' to finish.
   ''' </summary>
   Private Sub SaveCurrentRecords()
      Call FileAsync.BeginWrite()
   End Sub


   ''' <summary>
   ''' The on-screen view state is first stored into the struct of the active view, then the current
   ''' records and current view are written. Whether the archive is kept depends on the ClearSearch
   ''' option, which defaults to True: when it is set, the Archive setting is reset to 0 and the
   ''' archive file deleted; otherwise the archive records and archive view are saved too.
   ''' </summary>
   Private Sub SaveRecordView()
      If ViewMode = ViewModeEnum.Archive Then
         Call GetViewData(ArchData)
      Else
         Call GetViewData(CurrData)
      End If
      Call WriteRecords(CurrFile, CurrData.Records)
      Call WriteSerial(DataFolder & "current.view", CurrData)

      If Ini("Options", "ClearSearch", True) Then
         Ini.Write("Records", "Archive", 0)
         Call DeleteFile(ArchFile)
      Else
         Call WriteRecords(ArchFile, ArchData.Records)
         Call WriteSerial(DataFolder & "archive.view", ArchData)
      End If
   End Sub

   ''' <summary>
   ''' Errors from ConfirmShipped are ignored, so a failed scan leaves the form as it was.
   ''' </summary>
   Private Sub ScanShipped()
      On Error Resume Next
      Call ConfirmShipped(Me(False), True)
   End Sub

   ''' <summary>
   ''' Value is a fraction of the view height: with a 600 pixel view and Value 0.5 the list scrolls
   ''' by 300 pixels. Rows are added at the end until the list is taller than the visible bottom
   ''' plus that distance. Rows that have scrolled fully past the top are then removed, so only a
   ''' window of rows is kept in the page. The index of the new first row is returned. If the list
   ''' is already shorter than the view, nothing moves and the last row's id is returned.
   ''' </summary>
   Private Function ScrollDown(Value As Decimal) As Integer
      On Error Resume Next
      If ViewHeight < wbView.Height Then Return ToInt(MSHTMLMod.LastChild(MSView).id)
      Dim MaxHgt As Integer
      Dim ScrollHgt As Integer = CInt(wbView.Height * Value)
      MaxHgt = wbView.Height + HTBody.ScrollTop + ScrollHgt
      ' Adding starts after the id of the last row shown and stops at vsBar.Maximum or once the
      ' height limit is passed.
      For Obj = ToInt(MSHTMLMod.LastChild(MSView).id) + 1 To vsBar.Maximum
         If MSView.offsetHeight > MaxHgt Then Exit For
         Call AddRowEnd(FilterRecs(Obj))
      Next
      ScrollHgt += HTBody.ScrollTop
      Do
         ' Leading rows are removed while their height fits in the remaining scroll distance. For
         ' example, with 350 pixels and rows of 120, 120 and 120, two rows are removed (350, then
         ' 230, then 110). The third row stays because 110 - 120 is below zero, and ScrollTop is
         ' set to 110.
         If ScrollHgt - MSHTMLMod.FirstChild(MSView).offsetHeight < 0 Then Exit Do
         ScrollHgt -= MSHTMLMod.FirstChild(MSView).offsetHeight
         Call MSHTMLMod.RemoveNode(MSHTMLMod.FirstChild(MSView), True)
      Loop
      HTBody.ScrollTop = ScrollHgt
      Return ToInt(MSHTMLMod.FirstChild(MSView).id)
   End Function

   ''' <summary>
   ''' Jumping to the end clears the list and fills it backwards from the last filtered record,
   ''' adding each row at the start, until it is taller than the view. scrollIntoView(False) lines
   ''' up the list's bottom edge with the view.
   ''' </summary>
   Private Function ScrollEnd() As Integer
      On Error Resume Next
      MSView.innerHTML = ""
      For Obj = vsBar.Maximum To vsBar.Minimum Step -1
         If MSView.offsetHeight > wbView.Height Then Exit For
         Call AddRowStart(FilterRecs(Obj))
      Next
      Call MSView.scrollIntoView(False)
      Return vsBar.Maximum
   End Function

   ''' <summary>
   ''' Rows are added before the current first row until the list is taller than its height above
   ''' the view plus the scroll distance. Each added row's height is taken off the distance, because
   ''' adding rows at the top pushes the content down. For example, scrolling up 300 pixels after
   ''' adding 200 pixels of rows lowers ScrollTop by only 100.
   ''' </summary>
   Private Function ScrollUp(Value As Decimal) As Integer
      On Error Resume Next
      Dim MinHgt As Integer
      Dim ScrollHgt As Integer = CInt(wbView.Height * Value)
      MinHgt = MSView.offsetHeight - HTBody.ScrollTop + ScrollHgt
      For Obj = ToInt(MSHTMLMod.FirstChild(MSView).id) - 1 To vsBar.Minimum Step -1
         If MSView.offsetHeight > MinHgt Then Exit For
         Call AddRowStart(FilterRecs(Obj))
         ScrollHgt -= MSHTMLMod.FirstChild(MSView).offsetHeight
      Next
      HTBody.ScrollTop -= ScrollHgt
      MinHgt = wbView.Height + HTBody.ScrollTop + 2
      ' Rows whose top lies 2 or more pixels below the visible bottom are removed from the end.
      Do While MSHTMLMod.LastChild(MSView).offsetTop >= MinHgt
         Call MSHTMLMod.RemoveNode(MSHTMLMod.LastChild(MSView), True)
      Loop
      Return ToInt(MSHTMLMod.FirstChild(MSView).id)
   End Function


   ''' <summary>
   ''' On a successful search, the archive records hold the results. The Searching flag is set
   ''' around ShowRecordChange so the hint page stays blank, and the results are then written in the
   ''' background. When the search fails, the archive is read back from its file, which restores the
   ''' earlier contents, and the action is finished here, since ShowRecordChange is not called on
   ''' this path.
   ''' </summary>
   Private Sub SearchArchive(UseCollect As Boolean)
      'Purpose : Searches archive records
      On Error Resume Next
      Call StartAction(True)
      FindText = txFind.Text
      If RecordSearch.SearchRecords(DateMen.FromDate, DateMen.ToDate, FindText, True, UseCollect, ArchData.Records) Then
         Prg.Caption = "Loading search..."
         Searching = True
         Call ShowRecordChange()
         Searching = False
         Call BGWriteRecords(ArchFile, ArchData.Records)
      Else
         Call ReadRecords(ArchFile, ArchData.Records)
         Call FinishAction()
      End If
   End Sub

   ''' <summary>
   ''' The flag is set both on the filtered copy and on the underlying view record, through its
   ''' ViewIndex, so the two stay in step.
   ''' </summary>
   Private Sub SelectRecord(Index As Integer, Checked As Boolean)
      With FilterRecs(Index)
         .Selected = Checked
         Call SetViewSelected(.ViewIndex, Checked)
      End With
   End Sub

   Private Sub SetActiveRow(Elem As mshtml.IHTMLElement)
      ActiveRow = Elem
      ' The active row is marked with a fixed light blue background.
      ActiveRow.style.backgroundColor = "#D8DFFF"
   End Sub

   ''' <summary>
   ''' Spans in child 4 of the row are refreshed by their id; spans with any other id are left
   ''' alone. The weight input in child 5 is reformatted to three decimals.
   ''' </summary>
   Private Sub SetCarrierFields(Carrier As CarrierStruct, Row As mshtml.IHTMLTableRow)
      For Each Span As mshtml.HTMLSpanElement In MSHTMLMod.Child(Row, 4).getElementsByTagName("span")
         Select Case Span.id
            Case "carrier" : Span.innerText = Carrier.Name
            Case "method" : Span.innerText = Carrier.Method
            Case "export" : Span.innerText = Carrier.Export
            Case "account" : Span.innerText = Carrier.Account
            Case "service" : Span.innerText = Carrier.Service
            Case "name" : Span.innerText = Carrier.FormatName
            Case "class" : Span.innerText = Carrier.FormatClass
            Case "code" : Span.innerText = Carrier.FormatCode
         End Select
      Next
      MSHTMLMod.Child(Row, 5).getElementsByTagName("input")(0).value = fWgt(Carrier.Weight, "0.000")
   End Sub

   Private Sub SetCollectOrder()
      ' The last sort orders come from the settings, defaulting to 0 and no inversion.
      LastSort1 = Ini.Int("Sorting", "Sort1", 0)
      LastSort2 = Ini.Int("Sorting", "Sort2", 0)
      LastInvert = Ini("Sorting", "Invert", False)
   End Sub

   Private Sub SetMainText()
      MainFrm.Title(Me) = ViewName & " records"
   End Sub

   Private Sub SetSortOrder(Order1 As SortOrderEnum, Order2 As SortOrderEnum, Invert As Boolean)
      ' Any "None" order name is blanked before TrimList tidies the joined pair into the sort
      ' caption.
      SortName = TrimList((SortNames(Order1) & ", " & SortNames(Order2)).Replace("None", ""))
      LastSort1 = Order1
      LastSort2 = Order2
      LastInvert = Invert
   End Sub

   ''' <summary>
   ''' Restores a saved view. ViewMode is set last, after the sort, filter, find text and high
   ''' index.
   ''' </summary>
   Private Sub SetViewData(Data As RecordFrm.DataStruct)
      SortName = Data.SortedBy
      LastInvert = Data.SortInvert
      txFilter.Text = Data.FilterText
      FindText = Data.FindText
      HighIndex = Data.HighIndex
      ViewMode = Data.ViewMode
   End Sub

   Private Sub SetViewSelected(Index As Integer, Selected As Boolean)
      If ViewMode = ViewModeEnum.Archive Then
         ' The selection flag is written to whichever record array matches the current view mode.
         ArchData.Records(Index).Selected = Selected
      Else
         CurrData.Records(Index).Selected = Selected
      End If
   End Sub

   ''' <summary>
   ''' The filtered list is drawn first, then the hint page, the view mode and the label.
   ''' FinishAction comes last and ends the running action.
   ''' </summary>
   Private Sub ShowActiveView()
      Call QueryChangeView()

      Call ShowFilterRecs()
      Call ShowHintPage()

      Call ShowViewMode()
      Call ShowViewLabel()
      Call FinishAction()
   End Sub

   Public Sub ShowAmendCarrier(Records() As RecordStruct)
      On Error Resume Next
      Using Carrier As New CarrierSettingsDlg
         Carrier.Text = "Amend Carrier for selected records"
         Carrier.SetCarrier(Records)
         If Carrier.ShowDialog = DialogResult.OK Then
            ' The new carrier is applied only when the dialog returns OK. The Using block disposes
            ' of the dialog in every case.
            Call QueryAmendCarrier(Records, Carrier.GetCarrier, False)
         End If
      End Using
   End Sub

   Public Sub ShowAmendPresetMenu()
      On Error Resume Next
      Using Carrier As New CarrierSettingsDlg
         Carrier.Text = "Edit Carrier Presets Menu"
         Carrier.ShowDialog()
      End Using
   End Sub

   Private Sub ShowCarrierLabel()
      ' Img is placed at the active element's screen position. ShowFirst receives the part of the
      ' element's id before the first underscore.
      Img.Location = wbView.PointToScreen(New Point(MSHTMLMod.ClientRect(ActiveElm).left, MSHTMLMod.ClientRect(ActiveElm).top))
      Call Img.ShowFirst(ActiveElm.id.Split("_"c).First)
   End Sub

   Private Sub ShowCheckCount()
      On Error Resume Next
      ' Everything after the last "- " in the label is replaced with the selected count. If there
      ' is no "- ", LastIndexOf returns -1, so LabelStart is 1 and only the first character is
      ' kept.
      Dim LabelStart As Integer = lbInfo.Text.LastIndexOf("- ") + 2
      lbInfo.Text = lbInfo.Text.Substring(0, LabelStart) & CheckCount & " selected"
      Call ShowCheckState()
   End Sub

   Private Sub ShowCheckState()
      ' The select-all box is unchecked at zero, indeterminate when fewer than all filtered
      ' records are ticked, and checked otherwise.
      Select Case CheckCount
         Case 0 : cbAll.CheckState = CheckState.Unchecked
         Case Is < FilterRecs.Length : cbAll.CheckState = CheckState.Indeterminate
         Case Else : cbAll.CheckState = CheckState.Checked
      End Select
   End Sub

   Private Sub ShowCountOnMenu(Menu As ToolStripMenuItem, Count As Integer, Sales As Integer)
      Dim Sale As String
      ' Sales works as a Boolean: with 5 records and 7 sales the menu shows "5 (7)"; with 0 sales
      ' it shows "5".
      If Sales Then
         Sale = Count & " (" & Sales & ")"
      Else
         Sale = Count
      End If
      Menu.ShortcutKeyDisplayString = Sale
   End Sub

   Public Sub ShowCurrentDays()
      mnCurrent.ToolTipText = "Show last " & Gbl.KeepRecent & " days records"
   End Sub

   Private Sub ShowFilterRecs(Optional Start As Integer = -1)
      Dim _ScrollTop As Integer = 0
      ' Mono's WebBrowser has no engine: with no document there is no list to fill.
      If MSView Is Nothing Then Exit Sub
      ' With no start given, the list is redrawn from the scroll bar value and keeps the current
      ' scroll offset, and the fill height grows by that offset. An explicit start redraws from
      ' that record with the offset at 0.
      If Start = -1 Then
         Start = vsBar.Value
         _ScrollTop = HTBody.ScrollTop
      End If
      MSView.innerHTML = ""
      If FilterRecs.Length = 0 Then Exit Sub
      For Obj = Start To vsBar.Maximum
         If MSView.offsetHeight > wbView.Height + _ScrollTop Then Exit For
         Call AddRowEnd(FilterRecs(Obj))
      Next
      ' LargeChange becomes the number of rows shown, so a page step on the scroll bar moves by
      ' one screenful.
      vsBar.LargeChange = MSHTMLMod.Count(MSView)
      HTBody.ScrollTop = _ScrollTop
   End Sub

   Public Sub ShowHintPage()
      ' ViewCount works as a Boolean. The hint page for the current view mode loads only when no
      ' search is running and the view is empty.
      If Searching OrElse ViewCount(ViewMode) Then
         tHint.Navigate("")
      Else
         tHint.Navigate("records-" & ViewMode.ToString.ToLower & ".html")
      End If
   End Sub

   Friend Sub ShowNewRecords(Clear As Boolean)
      On Error Resume Next
      txFilter.Text = ""
      Prg.Caption = "Adding new records..."
      ' Clear empties the current records before the view changes to Collected. Archive and
      ' current records are saved before the collect sort order is restored and the view is
      ' rebuilt.
      If Clear Then Call ExtensionMod.Clear(Of RecordStruct)(CurrData.Records)
      Call ChangeViewMode(ViewModeEnum.Collected)
      Call SaveArchiveRecords()
      Call SaveCurrentRecords()
      Call SetCollectOrder()
      Call ShowRecordChange()
   End Sub


   ''' <summary>
   ''' Clears the filter, rebuilds the filtered set and resets scrolling. ShowRecordUpdate, below,
   ''' keeps the filter text and redraws from the current scroll position.
   ''' </summary>
   Private Sub ShowRecordChange()
      txFilter.Text = ""
      Call GetFilterRecs()
      Call ResetScroll()
      Call ShowActiveView()
   End Sub

   Private Sub ShowRecordUpdate()
      Call GetFilterRecs()
      Call ShowFilterRecs()
      Call ShowViewLabel()
      Call FinishAction()
   End Sub

   Private Sub ShowSearchView(Show As Boolean)
      Call tStrip.SuspendLayout()
      ' Every strip item from SpSearchIndex onward is shown or hidden, except MainFrm.btTools.
      ' Layout is suspended so the strip lays out once, at the end.
      For Obj = SpSearchIndex To tStrip.Items.Count - 1
         If tStrip.Items(Obj) IsNot MainFrm.btTools Then tStrip.Items(Obj).Visible = Show
      Next
      Call tStrip.ResumeLayout()
   End Sub

   Private Sub ShowViewChange(Optional TickBoxes As Boolean = False)
      Call GetFilterRecs()
      ' TickBoxes ticks every filtered record before the view is reset and drawn.
      If TickBoxes Then Call TickFiltered(True, -1)
      Call ResetScroll()
      Call ShowActiveView()
      LoggingMod.LogCounts("RecordTab.ShowViewChange", btView)
   End Sub

   Private Sub ShowViewCount(Records() As RecordStruct)
      On Error Resume Next
      If ViewMode <> ViewModeEnum.Archive Then
         Dim Collected, Printed, Shipped, Complete, Holding, Current As Integer
         Dim Collect, Print, Ship, Comp, Hold, Curr As Integer
         ' A record flagged as Holding is counted only under Holding, not under its trail state.
         ' Every record is counted under Current. Counts add 1 per record and sales add Combined:
         ' a held record with Combined 2 adds 1 to Holding and Current and 2 to both sales totals.
         For Each Rec In Records
            If IsSet(Rec.Status.TrailFlags, TrailFlagsEnum.Holding) Then
               Holding += 1
               Hold += Rec.Combined
            Else
               Select Case Rec.Status.TrailState
                  Case TrailStateEnum.Collected : Collected += 1 : Collect += Rec.Combined
                  Case TrailStateEnum.Printed : Printed += 1 : Print += Rec.Combined
                  Case TrailStateEnum.Shipped : Shipped += 1 : Ship += Rec.Combined
                  Case TrailStateEnum.Complete : Complete += 1 : Comp += Rec.Combined
               End Select
            End If
            Current += 1
            Curr += Rec.Combined
         Next
         Call ShowCountOnMenu(mnCollected, Collected, Collect)
         Call ShowCountOnMenu(mnPrinted, Printed, Print)
         Call ShowCountOnMenu(mnShipped, Shipped, Ship)
         Call ShowCountOnMenu(mnCompleted, Complete, Comp)
         Call ShowCountOnMenu(mnHolding, Holding, Hold)
         Call ShowCountOnMenu(mnCurrent, Current, Curr)
      End If
      ' The archive count is updated in every view mode, with sales 0, so its menu shows only the
      ' record count.
      Call ShowCountOnMenu(mnArchive, ArchData.Records.Length, 0)
   End Sub
#End Region
End Class
