' Prints records onto a label layout with several slots per page, by handling the BeginPrint,
' PrintPage and EndPrint events of Printer. BeginPrint takes the label template out of the layout
' document, collects the page's label slots and resets the shared counters. Each PrintPage call
' hides the slots, fills the page header, then fills slot after slot through FillLabel, which puts
' record data into the template and passes each field through CanPrintField and the Fill helpers.
' The class-level indexes for record, item, carrier label, customs document and after pass carry
' state across slots and pages, so one record can span several labels before PrintPage moves to
' the next. EndPrint stores the next free slot for the following run.
Imports mshtml
Imports System.Text
Imports System.Drawing.Printing

Public Class PrintLayoutCls

    ''' <summary>
    ''' Raises BeginPrint, PrintPage and EndPrint, handled below, and holds the records, layout and
    ''' page HTML they share.
    ''' </summary>
    Public WithEvents Printer As New PrintDlg
    Friend PreviewHtml As String
    ''' <summary>
    ''' Label slots of the page, the elements named "repeat"; PrintPage fills them in collection
    ''' order.
    ''' </summary>
    Private Labels As IHTMLElementCollection
    ''' <summary>
    ''' Position in Printer.PrintRecs; PrintPage resets the per-record counters below each time it
    ''' advances this.
    ''' </summary>
    Private RecIndex As Integer
    ''' <summary>
    ''' Highest item index of the current record, taken with UBound in FillLabel; ItmIndex is the
    ''' next item to place.
    ''' </summary>
    Private ItmUpper As Integer
    Private ItmIndex As Integer
    Private InvNumber As Integer
    ''' <summary>
    ''' Item range of the last invoice table without "repeat", so a table marked "repeat" can list
    ''' the same items again.
    ''' </summary>
    Private RepStart As Integer
    Private RepUpper As Integer
    ''' <summary>
    ''' LabIndex counts labels within the current record, with 1 as the first; LabNumber is the
    ''' printed number shown by {LabelNumber}. Both go back to 1 with each new record.
    ''' </summary>
    Private LabIndex As Integer
    ''' <summary>
    ''' Zero while the record's normal labels print; each extra pass for "afterlast" fields
    ''' increments it.
    ''' </summary>
    Private AftIndex As Integer
    Private LabNumber As Integer
    Private PagNumber As Integer
    Private LabelFields As String
    Private LabelCount As Integer
    ''' <summary>
    ''' NextLabel counts slot positions from the stored start and is saved back modulo LabelCount;
    ''' FirstLabel counts down the slots to leave empty on the first page.
    ''' </summary>
    Private NextLabel As Integer
    Private FirstLabel As Integer
    ''' <summary>
    ''' Flags raised while filling a label to keep PrintPage on the current record; all three are
    ''' cleared after every label.
    ''' </summary>
    Private NewLabel As Boolean
    Private PerLabel As Boolean
    Private AfterAll As Boolean
    ''' <summary>
    ''' Carrier labels for the record and how many ship-label fields have used one; ConIndex also
    ''' serves as the 1-based label URL index.
    ''' </summary>
    Private ConCount As Integer
    Private ConIndex As Integer
    ''' <summary>
    ''' True when the template holds a "Commercial Invoice" div; such layouts print the carrier's
    ''' customs documents in place of the template when it has them.
    ''' </summary>
    Private IsCustoms As Boolean
    Private DocAfter As Boolean
    Private DocCount As Integer
    Private DocIndex As Integer
    ''' <summary>
    ''' Page-level template from the "pagefields" element, refilled for each page with the page
    ''' number and group title.
    ''' </summary>
    Private PageHtml As String
    Private PageElem As IHTMLElement
    Private GroupTitle As String

    ''' <summary>
    ''' Running totals for one CN22 line; being a structure, an entry is copied out of the
    ''' dictionary and must be written back.
    ''' </summary>
    Private Structure CNItem
        Dim Count As Decimal
        Dim Weight As Decimal
        Dim Value As Decimal
    End Structure

    ''' <summary>
    ''' Decides whether an "afterlast" field shows on the current after pass. Outside after passes
    ''' (AftIndex 0) it is always False. An empty "afterpage" shows the field on every pass, "end"
    ''' once ConIndex has run past ConCount, "even" and "odd" by LabIndex parity only in that same
    ''' case, and a number only on that pass, e.g. "2" on the second. "even" or "odd" with carrier
    ''' labels left falls out of the Select and returns False.
    ''' </summary>
    Private Function AfterPage(ByVal Fld As IHTMLElement) As Boolean

        If AftIndex Then

            Select Case GetStr(Fld, "afterpage")

                Case ""
                    Return True

                Case "even"
                    If ConIndex > ConCount Then
                        Return (LabIndex Mod 2 = 0)
                    End If

                Case "odd"
                    If ConIndex > ConCount Then
                        Return (LabIndex Mod 2 <> 0)
                    End If

                Case "end"
                    Return (ConIndex > ConCount)

                Case Else
                    Return (Val(GetStr(Fld, "afterpage")) = AftIndex)

            End Select

        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Sets a field's visibility for the current label and advances the counters tied to it,
    ''' returning whether the field stays visible. The visibility rules run first; invoice and
    ''' ship-label fields are only considered if still visible after them.
    ''' </summary>
    Private Function CanPrintField(ByVal Fld As IHTMLElement) As Boolean

        If GetBool(Fld, "afterlast") Then

            ' Each "afterlast" field overwrites AfterAll, so the last such field in document order
            ' decides whether PrintPage asks for another after pass.
            If AfterPage(Fld) Then
                Show(Fld, True)
                AfterAll = False
            Else
                Show(Fld, False)
                AfterAll = True
            End If

        Else

            ' During after passes only "afterlast" fields print.
            If AftIndex Then
                Show(Fld, False)

            ElseIf GetBool(Fld, "onlyfirst") Then
                Show(Fld, LabIndex = 1)

            ElseIf GetBool(Fld, "afterfirst") Then
                Show(Fld, LabIndex > 1)
                ' Marking the first label as not the last ensures a second label on which this
                ' field can appear.
                NewLabel = NewLabel Or (LabIndex = 1)

            End If

        End If

        If Fld.style.display = "" Then

            If IsInvoice(Fld) Then

                ' A repeat table rewinds to where the previous table started and must stop where
                ' that one stopped; any other table starts a new range running to the last item.
                If GetBool(Fld, "repeat") Then
                    RepUpper = ItmIndex
                    ItmIndex = RepStart
                Else
                    RepStart = ItmIndex
                    RepUpper = ItmUpper
                End If

                ' Hidden once every item is placed, e.g. ItmIndex 4 with ItmUpper 3.
                Show(Fld, (ItmIndex <= ItmUpper))

            ElseIf IsShipLabel(Fld) Then
                ' Shown while carrier labels remain. With ConCount 2, the first label gets
                ' ConIndex 1 and asks for a new label; the second gets 2 and does not. One more
                ' evaluation pushes ConIndex to 3, past ConCount.
                Show(Fld, (ConIndex < ConCount))
                ConIndex += 1
                NewLabel = NewLabel Or (ConIndex < ConCount)

            End If

        End If

        Return (Fld.style.display = "")

    End Function

    ''' <summary>
    ''' Skips the slots before the stored start position, e.g. FirstLabel 3 leaves two slots empty,
    ''' then allows labels while records remain.
    ''' </summary>
    Private Function CanPrintLabel() As Boolean

        If FirstLabel > 1 Then
            FirstLabel -= 1
            Return False

        Else
            Return (RecIndex < Printer.PrintRecs.Length)

        End If

    End Function

    ''' <summary>
    ''' Lists distinct non-empty HS codes after a leading line break, at most five. With seven codes
    ''' the result ends "e, 2 more..."; otherwise the list goes through TrimList.
    ''' </summary>
    Private Function CNCode(ByVal Field As IHTMLElement, ByVal Invoice As InvoiceStruct) As String

        Const Breaks = "<br>"

        Dim Str As String = Breaks
        Dim Count As Integer
        Dim HSCodes As New HashSet(Of String)

        For Each Item In Invoice.Items
            If Item.HSCode > "" Then
                If Not HSCodes.Contains(Item.HSCode) Then
                    HSCodes.Add(Item.HSCode)
                End If
            End If
        Next

        Count = 0

        For Each Code In HSCodes

            Str &= $"{Code}, "
            Count += 1

            If Count = 5 Then
                Exit For
            End If

        Next

        If HSCodes.Count > 5 Then
            Str &= $"{HSCodes.Count - 5} more..."

        Else
            Str = TrimList(Str)

        End If

        Return Str

    End Function

    ''' <summary>
    ''' An "origin" attribute on the field takes precedence over the first item's origin.
    ''' </summary>
    Private Function CNOrigin(ByVal Field As IHTMLElement, ByVal Invoice As InvoiceStruct) As Object

        Dim VarOrig As Object = GetStr(Field, "origin")
        If VarOrig = "" Then VarOrig = Invoice.Items(0).Origin

        Return VarOrig

    End Function

    ''' <summary>
    ''' Builds the tariff list from distinct "code origin" strings, capped at ten, with the rest
    ''' counted as "N more...".
    ''' </summary>
    Private Function CNTariff(ByVal Invoice As InvoiceStruct) As String

        Dim HSCodes As New HashSet(Of String)
        Dim Count As Integer

        For Each Item In Invoice.Items
            If Item.HSCode > "" Then
                If Not HSCodes.Contains(Item.HSCode) Then
                    HSCodes.Add($"{Item.HSCode} {Item.Origin}")
                End If
            End If
        Next

        Dim Tariff As String = ""
        Count = 0

        For Each Code In HSCodes

            Tariff &= $"{Code}, "
            Count += 1

            If Count = 10 Then
                Exit For
            End If

        Next

        If HSCodes.Count > 10 Then
            Tariff &= $"{HSCodes.Count - 10} more..."

        Else
            Tariff = TrimList(Tariff)

        End If

        Return Tariff

    End Function

    ''' <summary>
    ''' Fills a CN22 block's placeholders and enables it for CN22 records, or empties it for other
    ''' records. A field named "cn22a" gets the itemised layout with line weights and values, sender
    ''' details and a tariff list. Any other gets one description block with total weight and value,
    ''' HS codes and origin. All values are scaled by the record's ItemDiscount factor.
    ''' </summary>
    Private Sub FillCN22(ByVal Rec As RecordStruct, ByVal Field As IHTMLElement)

        If Rec.IsCN22 Then

            Dim Temp As String = Field.innerHTML
            Dim Descs As String = ""
            Dim Kgs As String = ""
            Dim Values As String = ""

            Dim ItemWeight As Decimal = Rec.ItemWeight
            Dim ItemDisc As Decimal = Rec.ItemDiscount

            If Field.Name = "cn22a" Then

                GetCNItems(Rec.Invoice, True, ItemWeight, ItemDisc, Descs, Kgs, Values)

                Temp = Temp.Replace("{cur}", Rec.Invoice.Currency.ToLower)
                Temp = Temp.Replace("{22sender}", Ini.Str("Sender", "Address", "").Replace("~", ", "))
                Temp = Temp.Replace("{22desc}", Descs)
                Temp = Temp.Replace("{22kgs}", Kgs)
                Temp = Temp.Replace("{22val}", Values)
                Temp = Temp.Replace("{22totval}", fCur2(Rec.Invoice.SubTotal * ItemDisc))
                Temp = Temp.Replace("{22tariff}", CNTariff(Rec.Invoice))
                Temp = Temp.Replace("{22VAT}", Ini.Str("Sender", "VAT", ""))
                Temp = Temp.Replace("{22EORI}", Ini.Str("Sender", "EORI", ""))
                Temp = Temp.Replace("{22PRN}", Rec.Invoice.IOSSNumber)
                Temp = Temp.Replace("{22sig}", $"<div style='height:8mm;width:100%;background:url(""{ToUrl(PrintMod.SignatureImage)}"")no-repeat 0 0/contain'></div>")

            Else

                GetCNItems(Rec.Invoice, False, ItemWeight, ItemDisc, Descs, Kgs, Values)

                Temp = Temp.Replace("{22desc}", Descs)
                Temp = Temp.Replace("{22kgs}", Format(Rec.Carrier.Weight, "0.00"))
                Temp = Temp.Replace("{22val}", $"{Rec.Invoice.Currency} {fCur2(Rec.Invoice.SubTotal * ItemDisc)}")
                Temp = Temp.Replace("{22totval}", $"{Rec.Invoice.Currency} {fCur2(Rec.Invoice.SubTotal * ItemDisc)}")
                Temp = Temp.Replace("{22code}", CNCode(Field, Rec.Invoice))
                Temp = Temp.Replace("{22origin}", CNOrigin(Field, Rec.Invoice))
                Temp = Temp.Replace("{22sig}", $"<img src='{PrintMod.SignatureImage}' style='margin-top:-1mm;height:5mm'>")
            End If

            Temp = Temp.Replace("{22totkgs}", fKgs(Rec.Carrier.Weight, "0.000"))
            Temp = Temp.Replace("{22date}", Today.ToShortDateString)
            Field.innerHTML = Temp
            CObj(Field).disabled = False

        Else
            Field.innerHTML = ""
        End If

    End Sub

    ''' <summary>
    ''' Builds one label from the template and a record. Returns True if at least one field printed,
    ''' and False if none did or a "mustexist" field came out empty. Errors are logged and execution
    ''' resumes at the next statement, so a failing step leaves that part unfilled instead of
    ''' stopping the page.
    ''' </summary>
    Private Function FillLabel(ByVal Label As IHTMLElement, ByVal Rec As RecordStruct) As Boolean

        On Error GoTo ErrorHandler

        ' Per-record limits are reread on every label; the indexes themselves persist until
        ' PrintPage moves to the next record.
        ConCount = Rec.Carrier.LabelCount
        DocCount = Rec.Carrier.DocumentCount
        ItmUpper = UBound(Rec.Invoice.Items)

        Dim LabelHtml As StringBuilder = New StringBuilder(LabelFields)

        If IsCustoms Then

            ' When the carrier has documents, the label becomes a customs page and the template is
            ' skipped entirely.
            If Rec.Carrier.Document > "" Then
                GetCustomsPage(Label, Rec)
                Return True

            Else
                Printer.CopyInvoice = True

            End If

        Else

            Printer.CopyInvoice = False
            ScriptEvents.Print_BeforeReplace(Rec, LabelHtml)

        End If

        ' The template's own pipes are escaped so that, after substitution, only the "||" brought
        ' in by the sale ID turns into line breaks.
        If Rec.SaleID.Contains("||") Then
            LabelHtml.Replace("|", "&vert;")
        End If

        Dim Html As String = LabelHtml.ToString

        ' Placeholder groups are replaced in this fixed order, with page counters last so they
        ' reflect the current label.
        ReplaceDefaults(Rec)
        ReplaceRecord(Rec, Html)
        ReplaceGroup(Rec.PrintGroup, Html)
        ReplaceContact(Rec.Customer, "{Cus", Html)
        ReplaceContact(Rec.Delivery, "{Del", Html)
        ReplaceInvoice(Rec.Invoice, Html)
        ReplaceCarrier(Rec.Carrier, Html)
        ReplaceStatus(Rec.Status, Html)
        ReplaceItemList(Rec.Invoice.Items, Html)
        FieldsMod.ReplaceExpression(Html)

        ReplacePageFields(Html)

        If Rec.SaleID.Contains("||") Then
            Label.innerHTML = Html.Replace("||", "<br>")
        Else
            Label.innerHTML = Html
        End If

        Show(Label, True)

        ' The field rules run only after the label HTML is set and shown, since the invoice table
        ' measures rendered heights.
        For Each Fld In PrintFields(Label)

            If CanPrintField(Fld) Then

                ScriptEvents.Print_ReplaceFrame(Rec, Fld)

                If IsInvoice(Fld) Then
                    FillInvoiceTable(Fld, Rec)

                ElseIf IsShipLabel(Fld) Then
                    FillShipLabel(Rec.Carrier, Fld)

                ElseIf IsCN22(Fld) Then
                    FillCN22(Rec, Fld)

                ElseIf Fld.tagName = "IMG" Then
                    MoveImageToCSS(Fld)

                End If

                ' Matching.ItemIndex is set to the current item for per-label fields and to -1
                ' otherwise, before the replacements below.
                If GetBool(Fld, "perlabel") Then
                    Matching.ItemIndex = ItmIndex
                    ReplacePerLabel(Rec, Fld)
                Else
                    Matching.ItemIndex = -1
                End If

                If GetStr(Fld, "replace") > "" Then
                    ReplaceRule(Rec, Fld)
                End If

                ' An empty required field abandons the label, returning False even if earlier
                ' fields printed.
                If GetBool(Fld, "mustexist") Then
                    If Fld.innerHTML = "" Then
                        FillLabel = False
                        Exit For
                    End If
                End If

                If GetStr(Fld, "barcode") > "" Then
                    ReplaceBarcode(Fld)

                ElseIf GetBool(Fld, "autofit") Then
                    AutoSizeFrame(Fld)

                End If

                FillLabel = True

            End If

        Next

        ' The script hook runs only for non-customs layouts, matching Print_BeforeReplace above.
        If Not IsCustoms Then
            InvokeScript("Print_AfterReplace", Rec, Label)
        End If
        Exit Function

ErrorHandler:
        WriteError("")
        Resume Next

    End Function

    Private Sub FillInvoiceRow(ByVal Row As HTMLTableRow, ByVal Item As ItemStruct)

        For Each Cell As HTMLTableCell In Row.cells
            ReplaceCell(Item, Cell)
        Next

    End Sub

    ''' <summary>
    ''' Draws the carrier label as a scaled background image. Carriers "_" and "dummy" use fixed
    ''' images; others use the URL for ConIndex, which CanPrintField has already advanced. Without a
    ''' URL the whole element is removed.
    ''' </summary>
    Private Sub FillShipLabel(ByVal Carrier As CarrierStruct, ByVal Fld As IHTMLElement)

        Dim LabelUrl As String = ""

        If Carrier.Label = "_" Then
            LabelUrl = PrintUrl & "label_none.wmf"

        ElseIf Carrier.Label = "dummy" Then
            LabelUrl = PrintUrl & "carrier.png"

        Else
            LabelUrl = Carrier.LabelUrl(ConIndex)

        End If

        If LabelUrl > "" Then
            Fld.style.backgroundImage = $"url('{LabelUrl}')"
            CObj(Fld.style).backgroundSize = "contain"
            Fld.style.backgroundRepeat = "no-repeat"
            Fld.innerHTML = ""
        Else
            Fld.outerHTML = ""
        End If

    End Sub

    ''' <summary>
    ''' Fills invoice rows from ItmIndex until the items run out or the table outgrows its field,
    ''' cloning the template row for each item. On overflow the last row is removed, the
    ''' continuation footer shown and NewLabel set, leaving ItmIndex on the removed item so the next
    ''' label resumes there. If the very first row overflows it is kept and the next pass removes
    ''' the unfilled clone, so one oversized item gets a label of its own.
    ''' </summary>
    Private Sub FillInvoiceTable(ByVal Fld As IHTMLElement, ByVal Rec As RecordStruct)

        Dim ItemTable As IHTMLElement = Query(Fld, "table")
        Dim ItemRow As IHTMLElement = Query(ItemTable, "tr#items")
        Dim RowClone As Object = CObj(ItemRow).cloneNode(True)

        ItemTable.style.zIndex = 1

        Dim ItemStart As Integer = ItmIndex
        Dim CanRemove As Boolean = False

        Do

            ' A repeat table stops at the item where the table it repeats stopped.
            If GetBool(Fld, "repeat") Then
                If ItmIndex = RepUpper Then
                    RemoveNode(ItemRow, True)
                    Exit Do
                End If
            End If

            If Not CanRemove Then
                FillInvoiceRow(ItemRow, Rec.Invoice.Items(ItmIndex))
                CanRemove = CObj(ItemTable).clientHeight > CObj(Fld).clientHeight
            End If

            If CanRemove Then
                Fld.style.overflow = "visible"
                If ItmIndex > ItemStart Then
                    RemoveNode(ItemRow, True)
                    ShowTotals(ItemTable, False)
                    NewLabel = True
                    InvNumber += 1
                    Exit Do
                End If
            End If

            ItmIndex += 1

            If ItmIndex > ItmUpper Then
                ShowTotals(ItemTable, True)
                Exit Do
            End If

            ' A fresh copy of the untouched template row is inserted after the filled one and
            ' becomes the row to fill next.
            CObj(ItemRow).insertAdjacentElement("afterEnd", RowClone.cloneNode(True))
            ItemRow = NextSibling(ItemRow, 1)

        Loop

        ' A non-zero IOSS value relabels the tax row, if the table has one.
        If System.Convert.ToBoolean(Rec.Invoice.IOSSValue) Then
            ItemRow = Query(ItemTable, "#tax")
            If Not ItemRow Is Nothing Then
                FirstChild(ItemRow).innerText = $"IOSS Tax {Rec.Invoice.IOSSType}"
                PrevSibling(LastChild(ItemRow), 1).innerText = "GST"
                LastChild(ItemRow).innerText = fCur2(Rec.Invoice.IOSSValue)
            End If
        End If

        If Gbl.InvoiceAlignBase Then
            Dim Spacer As HTMLTableRow = CObj(ItemTable).tFoot.rows("spacer")
            ' Stretches the footer spacer so the totals sit at the bottom; a field of 400px, table
            ' of 300px and spacer of 10px give 108px.
            If Not Spacer Is Nothing Then Spacer.style.height = (CObj(Fld).clientHeight - CObj(ItemTable).clientHeight + Spacer.clientHeight - 2) & "px"
        End If

    End Sub

    ''' <summary>
    ''' Groups invoice items by description (HS name, else title, truncated) into count, weight and
    ''' value lines appended to the ByRef strings. Since True is -1 in VB, the CN22a form allows 40
    ''' characters and 6 lines, the other form 30 and 5. Once that many groups exist the scan stops.
    ''' The count, invoice weight and discounted subtotal the lines do not cover go into a final
    ''' "Other Items" line.
    ''' </summary>
    Private Sub GetCNItems(ByVal Invoice As InvoiceStruct, ByVal CN22a As Boolean, ByVal ItemWeight As Decimal, ByVal ItemDisc As Decimal, ByRef Titles As String, ByRef Weights As String, ByRef Values As String)

        Dim Items As New Dictionary(Of String, CNItem)
        Dim Entry As New CNItem
        Dim Item As String = ""
        Dim Length As Integer = 30 + (-10 * CN22a)
        Dim MaxItems As Integer = 5 + (-1 * CN22a)

        For Each Invoice_Item In Invoice.Items
            If Invoice_Item.HSName > "" Then
                Item = MaxLength(Invoice_Item.HSName, Length, True)
            Else
                Item = MaxLength(Invoice_Item.Title, Length, True)
            End If

            If Items.ContainsKey(Item) Then
                Entry = Items(Item)
            Else
                Entry = New CNItem
                Items.Add(Item, Entry)
            End If

            With Entry
                .Count += Invoice_Item.Quantity
                .Weight += fKgs(Invoice_Item.Quantity * ItemWeight, "0.000")
                .Value += fDec2(Invoice_Item.Total * ItemDisc)
            End With

            Items(Item) = Entry

            If Items.Count = MaxItems Then
                Exit For
            End If

        Next

        Dim NewCount As Decimal = ItemCount(Invoice.Items)
        Dim NewWeight As Decimal = Invoice.Weight
        Dim NewAmount As Decimal = Invoice.SubTotal * ItemDisc

        For Each Pair In Items
            Titles &= $"{Pair.Value.Count} x {Pair.Key}<br>"
            Weights &= $"{fKgs(Pair.Value.Weight, "0.000")}<br>"
            Values &= $"{fDec2(Pair.Value.Value)}<br>"
            NewCount -= Pair.Value.Count
            NewWeight -= Pair.Value.Weight
            NewAmount -= Pair.Value.Value
        Next

        ' Added only when an item count remains; weight and value remainders alone do not add the
        ' line.
        If NewCount Then
            Titles &= $"{NewCount} x Other Items"
            Weights &= fKgs(NewWeight, "0.000")
            Values &= fDec2(NewAmount)
        End If

    End Sub

    ''' <summary>
    ''' Shows the next carrier document on the label, setting NewLabel while more remain. URLs
    ''' containing "_cn_" use a CN23 template, chosen by whether the carrier reports document lines,
    ''' and turn off the invoice copy. Other URLs use the commercial invoice template, which is
    ''' signed only on the last document.
    ''' </summary>
    Private Sub GetCustomsPage(ByVal Label As IHTMLElement, ByVal Rec As RecordStruct)

        Dim Url As String

        DocIndex += 1
        NewLabel = DocIndex < DocCount

        Url = Rec.Carrier.DocumentUrl(DocIndex)

        If Url.Contains("_cn_") Then

            If Rec.Carrier.DocLines Then
                Label.innerHTML = My.Resources.ParcelforceCN23 _
                                    .Replace("{src}", ToUrl(Url)) _
                                    .Replace("{sig}", ToUrl(PrintMod.SignatureImage))
            Else
                Label.innerHTML = My.Resources.ClicknDropCN23 _
                                    .Replace("{src}", ToUrl(Url))
            End If
            Printer.CopyInvoice = False

        Else

            If NewLabel Then
                Label.innerHTML = My.Resources.ParcelforceCI _
                                    .Replace("{top}", 0) _
                                    .Replace("{src}", ToUrl(Url)) _
                                    .Replace("{sig}", "") _
                                    .Replace("{name}", "") _
                                    .Replace("{title}", "")

            Else
                ' Positions the signature block below the document's lines, e.g. 20 lines give
                ' 6.9.
                Dim Top As Double = Math.Round(Rec.Carrier.DocLines * 0.345, 1)

                Label.innerHTML = My.Resources.ParcelforceCI _
                                    .Replace("{top}", Top) _
                                    .Replace("{src}", ToUrl(Url)) _
                                    .Replace("{sig}", ToUrl(PrintMod.SignatureImage)) _
                                    .Replace("{name}", Ini.Str("Sender", "Signee", "")) _
                                    .Replace("{title}", Ini.Str("Sender", "Title", ""))

            End If

            Printer.CopyInvoice = True

        End If

        Show(Label, True)

    End Sub

    ''' <summary>
    ''' An exception while reading the id counts as not a CN22 field.
    ''' </summary>
    Private ReadOnly Property IsCN22(ByVal Fld As IHTMLElement) As Boolean
        Get
            Try
                Return (Fld.id = "cn22")
            Catch
                Return False
            End Try
        End Get
    End Property

    ''' <summary>
    ''' An empty id falls through and returns False.
    ''' </summary>
    Private ReadOnly Property IsInvoice(ByVal Fld As IHTMLElement) As Boolean
        Get
            If Fld.id > "" Then
                Return Fld.id.StartsWith("invoice_")
            End If
        End Get
    End Property

    Private ReadOnly Property IsShipLabel(ByVal Fld As IHTMLElement) As Boolean
        Get
            Try
                Return Fld.innerText.Contains("{Label}")
            Catch
                Return False
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Replaces an image with a div that shows the same picture as a covering background, by
    ''' rewriting its outer HTML tag.
    ''' </summary>
    Private Sub MoveImageToCSS(ByRef Field As IHTMLElement)

        Field.style.backgroundImage = $"url('{Field.getAttribute("src", 0)}')"
        CObj(Field.style).backgroundSize = "cover"
        Field.style.backgroundRepeat = "no-repeat"
        Field.removeAttribute("src", 1)
        Field.outerHTML = Field.outerHTML.Replace("<img ", "<div ")

    End Sub

    ''' <summary>
    ''' Hides every slot and fills the page header, then handles a "skipback" div. When that div
    ''' exists, an even page that would start a record returns False and stays blank; otherwise the
    ''' div is hidden.
    ''' </summary>
    Private Function PreparePage() As Boolean

        Dim Field As IHTMLElement

        For Each Field In Labels
            Field.style.display = "none"
        Next

        PageElem.innerHTML = ReplaceM(PageHtml, $"{{PageNo}}|{PagNumber.ToString()}|{{GrpTitle}}|{GroupTitle}")

        Field = Query(PageElem, "div[skipback='true']")
        If Field Is Nothing Then Return True

        If LabIndex = 1 And PagNumber Mod 2 = 0 Then
            Return False
        Else
            Field.style.display = "none"
            Return True
        End If

    End Function

    ''' <summary>
    ''' Prepares a run: picks the layout HTML, moves the "label" element's markup into LabelFields
    ''' and removes the element, caches the page header, collects the slots and resets every
    ''' counter. Printer.PrintRecs must hold at least one record, since its first group title is
    ''' read.
    ''' </summary>
    Private Sub Printer_BeginPrint(ByVal Preview As Boolean) Handles Printer.BeginPrint

        ScriptEvents.Print_BeginPrint(Printer.PrintRecs, PrintTypeEnum.Layout)

        If Printer.LayoutDocument Is Nothing Then
            Printer.LayoutHtml = PreviewHtml
        Else
            Printer.LayoutHtml = AddDTD(Printer.LayoutDocument)
        End If

        Dim LabelElem As IHTMLElement = Printer.Document.getElementById("label")

        ' Detected once per run; CanPrintField and FillLabel rely on IsCustoms for every label.
        IsCustoms = (Query(LabelElem, "div[title='Commercial Invoice']") IsNot Nothing)
        DocAfter = (Query(LabelElem, "div[title='Customs Details']") IsNot Nothing)
        LabelFields = LabelElem.innerHTML

        RemoveNode(LabelElem, True)
        LabelElem = Nothing

        PageElem = Printer.Document.getElementById("pagefields")
        PageHtml = PageElem.innerHTML

        Labels = Printer.Document.getElementsByName("repeat")

        RemoveAttributes(FirstChild(Printer.Document.body))
        RemoveAttributes(Printer.Document.body)

        RecIndex = 0
        ItmIndex = 0
        ItmUpper = 0
        AftIndex = 0
        ConIndex = 0
        ConCount = 0
        DocIndex = 0
        DocCount = 0
        LabIndex = 1
        LabNumber = 1
        PagNumber = 1
        InvNumber = 1
        ' Starts at the stored slot, so a partly used sheet continues where the last real print
        ' ended.
        NextLabel = StartLabel(Printer.LayoutName)
        FirstLabel = NextLabel

        LabelCount = Labels.length
        GroupTitle = Printer.PrintRecs(0).PrintGroup.Title
        Prg.Maximum = Printer.PrintRecs.Length

    End Sub

    ''' <summary>
    ''' Only a real print saves the next free slot; e.g. a start of 3 plus 12 labels on a 10-slot
    ''' sheet stores 15 Mod 10 = 5.
    ''' </summary>
    Private Sub Printer_EndPrint(ByVal Preview As Boolean) Handles Printer.EndPrint

        If Not Preview Then
            ScriptEvents.Print_AfterPrint(Printer.PrintRecs, PrintTypeEnum.Layout)
            StartLabel(Printer.LayoutName) = NextLabel Mod LabelCount
        End If

    End Sub

    ''' <summary>
    ''' Fills one page, trying records in each slot until a label prints, and returns the page in
    ''' PageHtml, which shadows the PageHtml field. After each label it either stays on the record
    ''' (for a new label, the next per-label item or an after pass) or advances to the next record
    ''' and resets its counters. A change of print group stops filling this page, so the new group
    ''' starts on the next.
    ''' </summary>
    Private Sub Printer_PrintPage(ByRef PageHtml As String) Handles Printer.PrintPage

        On Error GoTo ErrorHandler

        Dim LabelOK As Boolean = False
        Dim PageOK As Boolean = False
        Dim GroupOK As Boolean = True

        Dim Lab As IHTMLElement

        If PreparePage() Then

            For Each Lab In Labels

                Do While GroupOK And CanPrintLabel()

                    'read record for this label
                    If FillLabel(Lab, Printer.PrintRecs(RecIndex)) Then
                        LabelOK = True
                        LabNumber += 1
                    Else
                        LabelOK = False
                    End If

                    ' After passes wait until the record's invoice items have all been placed.
                    If ItmIndex > 0 And ItmIndex <= ItmUpper Then AfterAll = False

                    If NewLabel Then
                        LabIndex += 1 'stay on same record, get next label
                    Else
                        If PerLabel Then
                            LabIndex += 1
                            ItmIndex += 1
                        Else
                            If AfterAll Then
                                LabIndex += 1
                                AftIndex += 1
                                LabelOK = True

                            Else
                                RecIndex += 1 'get next record
                                ItmIndex = 0
                                ItmUpper = 0
                                AftIndex = 0
                                ConIndex = 0
                                DocIndex = 0
                                LabIndex = 1
                                LabNumber = 1
                                InvNumber = 1
                                If Printer.Progress Then Prg.IncValue()
                            End If
                        End If
                    End If

                    NewLabel = False
                    PerLabel = False
                    AfterAll = False

                    If RecIndex < Printer.PrintRecs.Count Then
                        If Printer.PrintRecs(RecIndex).PrintGroup.Title <> GroupTitle Then
                            GroupTitle = Printer.PrintRecs(RecIndex).PrintGroup.Title
                            ' The new title is stored now so the next page header shows it.
                            GroupOK = False
                        End If
                    End If

                    ' A failed label leaves the slot empty, so the loop tries again in the same
                    ' slot with the updated state.
                    If LabelOK Then
                        PageOK = True
                        NextLabel += 1
                        Exit Do
                    End If

                Loop

            Next

        Else
            ' A blank back page still counts, advancing the page number to an odd page.
            PageOK = True

        End If

        ' With no label printed, PageHtml is left as passed in.
        If PageOK Then
            PageHtml = Printer.LayoutHtml 'update to pick up background images on label
            PagNumber += 1
        End If

        Exit Sub

ErrorHandler:
        WriteError("")
        Resume Next

    End Sub

    Private Function PrintFields(ByVal Label As IHTMLElement) As IHTMLElement()
        'fields to come first, code fields second
        Return QueryAll(Label, "div#fields>div,div#fields>img")
    End Function

    ''' <summary>
    ''' Substitutes the label counters and sender settings; address lines separated by "~" become
    ''' line breaks, followed by postcode and country.
    ''' </summary>
    Private Sub ReplacePageFields(ByRef Html As String)

        Html = Html.Replace("{LabelNumber}", LabNumber.ToString())
        Html = Html.Replace("{LabelNo}", LabNumber.ToString())
        Html = Html.Replace("{InvNo}", InvNumber.ToString())
        Html = Html.Replace("[INTEGRATED LABEL POSITION]", "")
        Html = Html.Replace("{SenderVAT}", Ini.Str("Sender", "VAT", ""))
        Html = Html.Replace("{SenderEORI}", Ini.Str("Sender", "EORI", ""))
        Html = Html.Replace("{SenderSignee}", Ini.Str("Sender", "Signee", ""))
        Html = Html.Replace("{SenderPhone}", Ini.Str("Sender", "Phone", ""))
        Html = Html.Replace("{SenderAddress}", $"{Ini.Str("Sender", "Address", "").Replace("~", "<br>")}<br>{Ini.Str("Sender", "Postcode", "")}<br>{Ini.Str("Sender", "Country", "")}")
        Html = Html.Replace("{SenderSignature}", $"<div style='height:10mm;width:100%;background:url(""{ToUrl(PrintMod.SignatureImage)}"")no-repeat 0 0/contain'></div>")
    End Sub

    ''' <summary>
    ''' Fills a per-label field from the item at ItmIndex, sizing {Img} to the field width. Sets
    ''' PerLabel while items remain so PrintPage moves to the next item on a new label.
    ''' </summary>
    Private Sub ReplacePerLabel(ByVal Rec As RecordStruct, ByVal Field As IHTMLElement)

        Dim Item As ItemStruct = Rec.Invoice.Items(ItmIndex)
        Dim html As New StringBuilder(Field.innerHTML)

        ScriptEvents.Print_ReplaceCell(Item, html)
        html.Replace("{Img}", PrintImg(Item.Image, Field.offsetWidth & "px"))

        Field.innerHTML = html.ToString
        ReplaceItem(Item, Field.innerHTML)

        PerLabel = ItmIndex < ItmUpper
    End Sub

    ''' <summary>
    ''' Walks the footer backwards because removing a row shifts the later indexes. The spacer
    ''' always stays; a finished table drops its "continue" row, and a continued one drops every
    ''' other total row.
    ''' </summary>
    Private Sub ShowTotals(ByVal Tbl As mshtml.HTMLTable, ByVal Complete As Boolean)

        For RowIndex As Integer = Tbl.tFoot.rows.length - 1 To 0 Step -1
            Dim TotalRow As HTMLTableRow = CType(Tbl.tFoot.rows.item(RowIndex), HTMLTableRow)

            If TotalRow.id = "spacer" Then
                ' do nothing

            ElseIf TotalRow.id = "continue" Then
                If Complete Then
                    TotalRow.removeNode(True)
                End If

            Else
                If Not Complete Then
                    TotalRow.removeNode(True)
                End If
            End If

        Next

    End Sub

End Class
