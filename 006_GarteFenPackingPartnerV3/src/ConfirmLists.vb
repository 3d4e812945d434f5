''' <summary>
''' Builds the HTML selection tables that the shipping and packing screens display, from arrays of
''' RecordStruct. Each public routine shows the wait cursor, writes a header row whose cells carry
''' column ids but no text, and then writes one row per record. Each row's id is R.Index and its
''' checkbox carries Luid (MatchID in the label list) and TrailID, so a selection can be traced back
''' to a record. The finished markup is returned through OutHtml and the default cursor is restored.
''' GetShippingList passes each record through AddToShippingList first, and the Boolean routines
''' report whether any row was written.
''' </summary>
Module ConfirmLists
    Private Function HtmlText(ByVal Text As String) As String
        ' HtmlEncode escapes <, >, & and both quote characters, so record text cannot open tags or
        ' end an attribute value. For example, "A&B's" becomes "A&amp;B&#39;s".
        Return Net.WebUtility.HtmlEncode(Text)
    End Function

    ''' <summary>
    ''' An empty Carrier matches every record. A record with a different carrier falls through and
    ''' returns the default False.
    ''' </summary>
    Private Function AddToShippingList(ByVal Rec As RecordStruct, ByVal Carrier As String, ByVal Export As Boolean) As Boolean
        ' Example: Carrier "" with Export False accepts any record whose TrailState is below
        ' Shipped. Carrier "X" against a record whose export carrier is "Y" skips both branches
        ' and returns False.
        If Carrier = "" Or Carrier = Rec.Carrier.Export Then
            If Export Then
                ' Export lists only records that have an export carrier and are not on hold.
                Return (Rec.Carrier.Export > "" And Rec.Status.TrailFlags.NotSet(TrailFlagsEnum.Holding))
            Else
                ' Otherwise only records not yet shipped are listed.
                Return Rec.Status.TrailState < TrailStateEnum.Shipped
            End If
        Else
        End If
    End Function

    ''' <summary>
    ''' Carrier is indexed by R.Index, so it must cover every record's Index. Each row shows the
    ''' user's amended carrier next to the carrier that will overwrite it.
    ''' </summary>
    Public Sub GetCarrierChangeList(ByVal Records() As RecordStruct, ByVal Carrier() As CarrierStruct, ByRef OutHtml As String)
        ' The cursor is reset only by the last statement of the routine, after OutHtml has been
        ' assigned.
        Cursor.Current = Cursors.WaitCursor
        Dim SB As New System.Text.StringBuilder
        SB.AppendFormat("<table style='width:100%;{0}'>" &
                        "<thead id=header><th width=24px><th width=20% id='Address'><th id='Items'><th  width=20%  id='User Amended'><th  width=20% id='Overwrite With'></thead><tbody id=rows>", TopMargin)
        ' Every record gets a row here, with no filtering, so the caller must pass only the
        ' records it wants listed.
        For Each R In Records
            ' Unlike the label, track, confirm, packing and email lists, this checkbox starts
            ' unchecked, so the user must opt in to each overwrite. The address cell is left open
            ' and is ended by the next <td>.
            SB.AppendFormat("<tr name=selrow id={0}><td style='text-align:center'><input type=checkbox name=check id={1} trailid={2}></td>" &
                            "<td>{3}",
                            R.Index, R.Luid, R.TrailID, Fmt.ShortAddress(R.Delivery.Address))
            ' Carrier(R.Index) throws IndexOutOfRangeException if an Index lies beyond the bounds
            ' of Carrier. Both columns use the same CarrierExport flag, so the two values are
            ' formatted alike.
            SB.AppendFormat("<td>{0}</td><td>{1}</td><td>{2}</td></tr>",
                            ItemList(R.Invoice.Items, "{Title}"),
                            CarrierExport(Carrier(R.Index), False),
                            CarrierExport(R.Carrier, False))
        Next R
        SB.Append("</tbody></table>")
        ' OutHtml is assigned only after the closing tags, so an empty Records still gives a
        ' header-only table.
        OutHtml = SB.ToString
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rows start checked. The first cell combines the address, the carrier export and the tracking
    ''' number, which matches the 'Address/Shipping' header.
    ''' </summary>
    Public Sub GetCarrierLabelList(ByVal Records() As RecordStruct, ByRef OutHtml As String)
        Cursor.Current = Cursors.WaitCursor
        Dim SB As New System.Text.StringBuilder
        SB.AppendFormat("<table style='width:100%;{0}'>" &
                        "<thead id=header><th width=24px><th width=20% id='Address/Shipping'><th id='Label'><th id='Items'></thead><tbody id=rows>", TopMargin)
        For Each R In Records
            ' Here the checkbox id is MatchID, not Luid as in the other lists.
            SB.AppendFormat("<tr name=selrow id={0}><td style='text-align:center'><input type=checkbox checked=true name=check id={1} trailid={2}></td>" &
                            "<td>{3}", R.Index, R.MatchID, R.TrailID, Fmt.ShortAddress(R.Delivery.Address))
            ' The tracking number is encoded and shown in crimson below the carrier details.
            ' LabelThumb fills the Label column.
            SB.AppendFormat("{0}<div style=color:crimson>{1}</div></td><td>{2}</td><td>{3}</td></tr>",
                            CarrierExport(R.Carrier, False),
                            HtmlText(R.Carrier.TrackNo),
                            LabelThumb(R.Carrier),
                            ItemList(R.Invoice.Items, "{Title}"))
        Next R
        SB.Append("</tbody></table>")
        OutHtml = SB.ToString
        Cursor.Current = Cursors.Default
    End Sub

    Public Sub GetCarrierTrackList(ByVal Records() As RecordStruct, ByRef OutHtml As String)
        Cursor.Current = Cursors.WaitCursor
        Dim SB As New System.Text.StringBuilder
        SB.AppendFormat("<table style='width:100%;{0}'>" &
                        "<thead id=header><th width=24px><th width=20% id='Address'><th id='Reference/Carrier'><th id='Items' width=50%></thead><tbody id=rows>", TopMargin)
        For Each R In Records
            SB.AppendFormat("<tr name=selrow id={0}><td style='text-align:center'><input type=checkbox checked=true name=check id={1} trailid={2}>" &
                            "<td>{3}", R.Index, R.Luid, R.TrailID, Fmt.ShortAddress(R.Delivery.Address))
            ' A TrackNo can hold several numbers joined by "||". It is encoded first and then "||"
            ' is replaced, so the inserted <br> tags are not escaped. For example, "A1||B2"
            ' becomes "A1<br>B2".
            SB.AppendFormat("<td>{0}<br><b><span title='Carrier'>{1}</span>, <span title='Method'>{2}</span><br><span style=color:crimson>{3}</span></b><td>{4}",
                            HtmlText(R.MatchID),
                            HtmlText(R.Carrier.Name),
                            HtmlText(R.Carrier.Method),
                            HtmlText(R.Carrier.TrackNo).Replace("||", "<br>"),
                            ItemList(R.Invoice.Items, "{Title}"))
        Next R
        SB.Append("</tbody></table>")
        OutHtml = SB.ToString
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns True only when at least one row is written. An empty Records gives False and an
    ''' empty table.
    ''' </summary>
    Public Function GetConfirmList(ByVal Records() As RecordStruct, ByRef OutHtml As String) As Boolean
        Cursor.Current = Cursors.WaitCursor
        Dim SB As New System.Text.StringBuilder
        SB.AppendFormat("<table style='width:100%;{0}'>" &
                        "<thead id=header><th width=24px></th><th width=15% id='Delivery Address'><th width=18% id='Details'><th width=15% id='Progress'></th><th id='Products'></th></thead><tbody id=rows>", TopMargin)
        For Each R In Records
            SB.AppendFormat("<tr name=selrow valign=top id={0}><td style='text-align:center'><input type=checkbox checked name=check id={1} trailid={2}></td>" &
                            "<td>{3}</td><td>",
                            R.Index, R.Luid, R.TrailID, Fmt.ShortAddress(R.Delivery.Address))
            ' The output of ToLinks is appended as it is, and the encoded ship method follows it
            ' on a new line in the same Details cell.
            SB.Append(RecordMod.ToLinks(R))
            ' DateList(R) fills the Progress column, and the item titles fill Products.
            SB.AppendFormat("<br>{0}</td><td>{1}</td><td>{2}</td></tr>",
                            HtmlText(R.ShipMethod),
                            DateList(R),
                            ItemList(R.Invoice.Items, "{Title}"))
            GetConfirmList = True
        Next R
        SB.Append("</tbody></table>")
        OutHtml = SB.ToString
        Cursor.Current = Cursors.Default
    End Function

    ''' <summary>
    ''' FromNote chooses which packing note fills the Notes text box: True gives
    ''' Status.Packing.FromNote and False gives SendNote. IIf evaluates both notes but returns only
    ''' the chosen one.
    ''' </summary>
    Public Function GetPackingList(ByVal Records() As RecordStruct, ByVal FromNote As Boolean, ByRef OutHtml As String) As Boolean
        Cursor.Current = Cursors.WaitCursor
        Dim SB As New System.Text.StringBuilder
        SB.AppendFormat("<table style='width:100%;{0}'>" &
                        "<thead id=header><th width=24px></th><th width=15% id='Delivery Address'></th><th width=15% id='Details'></th><th width=15% id='Status'></th><th id='Products'></th><th width=15% id='Notes'></th></thead><tbody id=rows>", TopMargin)
        For Each R In Records
            SB.AppendFormat("<tr name=selrow valign=top id={0}><td style='text-align:center'><input type=checkbox checked name=check id={1} trailid={2}></td>" &
                            "<td>{3}</td><td>",
                            R.Index, R.Luid, R.TrailID, Fmt.ShortAddress(R.Delivery.Address))
            SB.Append(RecordMod.ToLinks(R))
            ' HtmlText encodes quotes, so the note stays inside the single-quoted value attribute.
            SB.AppendFormat("<br>{0}</td><td>{1}</td><td>{2}</td><td style='vertical-align:middle'><input type=text value='{3}'></td></tr>",
                            HtmlText(R.ShipMethod), DateList(R),
                            ItemList(R.Invoice.Items, "{Title}"),
                            HtmlText(IIf(FromNote, R.Status.Packing.FromNote, R.Status.Packing.SendNote)))
            ' The function's return variable starts as False, so only a written row makes the
            ' result True. With an empty Records the result stays False.
            GetPackingList = True
        Next R
        SB.Append("</tbody></table>")
        OutHtml = SB.ToString
        Cursor.Current = Cursors.Default
    End Function

    Public Function GetSendEmailList(ByVal Records() As RecordStruct, ByRef OutHtml As String) As Boolean
        Cursor.Current = Cursors.WaitCursor
        Dim SB As New System.Text.StringBuilder
        SB.AppendFormat("<table style='width:100%;{0}'>" &
                        "<thead id=header><th width=24px></th><th id='Delivery Address'></th><th width=50% id='Products'></th><th id='Email'></th></thead><tbody id=rows>", TopMargin)
        For Each R In Records
            SB.AppendFormat("<tr name=selrow valign=top id={0}><td style='text-align:center'><input type=checkbox checked name=check id={1} trailid={2}></td>" &
                            "<td>{3}</td>",
                            R.Index, R.Luid, R.TrailID, Fmt.ShortAddress(R.Delivery.Address))
            SB.AppendFormat("<td>{0}</td>",
                            ItemList(R.Invoice.Items, "{Title}"))
            ' The address box is filled from EmailMod.CustomerEmail(R.BuyerEmail). Encoding it
            ' keeps a quote in the value from ending the single-quoted attribute.
            SB.AppendFormat("<td style='vertical-align:middle'><input id=email class=inp value='{0}' title='Email Address'></td></tr>",
                            HtmlText(EmailMod.CustomerEmail(R.BuyerEmail)))
            ' As in the other lists, True means at least one row was written.
            GetSendEmailList = True
        Next R
        SB.Append("</tbody></table>")
        OutHtml = SB.ToString
        Cursor.Current = Cursors.Default
    End Function

    ''' <summary>
    ''' Returns True only when at least one record passes AddToShippingList.
    ''' </summary>
    Public Function GetShippingList(ByVal Records() As RecordStruct, ByVal Carrier As String, ByVal Export As Boolean, ByVal Scan As Boolean, ByRef OutHtml As String) As Boolean
        Cursor.Current = Cursors.WaitCursor
        Dim SB As New System.Text.StringBuilder
        ' The two headers differ only in the caption of the fifth column, 'Shipping' or
        ' 'Shipping/TrackNo'. This matches whether the rows below show export details or a
        ' tracking-number input.
        If Export Then
            SB.AppendFormat("<table style='width:100%;{0}'>" &
                            "<thead id=header><th width=24px><th width=20% id='Delivery Address'><th width=15% id='Record/Sale ID'><th id='Items' width=35%><th width=20% id='Shipping'><th id='Amend'></thead><tbody id=rows>", TopMargin)
        Else
            SB.AppendFormat("<table style='width:100%;{0}'>" &
                            "<thead id=header><th width=24px><th width=20% id='Delivery Address'><th width=15% id='Record/Sale ID'><th id='Items' width=35%><th width=20% id='Shipping/TrackNo'><th id='Amend'></thead><tbody id=rows>", TopMargin)
        End If
        For Each R In Records
            ' A record that fails the filter produces no row, so the table can hold fewer rows
            ' than Records, and the result stays False if no record passes.
            If AddToShippingList(R, Carrier, Export) Then
                ' When Scan is True an empty string goes into {1}, so the checkboxes start
                ' unchecked. Otherwise they are written as checked. A SaleID holding several IDs
                ' joined by "||" is shown comma-separated, so "S1||S2" becomes "S1, S2".
                SB.AppendFormat("<tr name=selrow id={0}><td style='text-align:center'><input type=checkbox {1} name=check id={2} trailid={3}>" &
                                "<td>{4}<td>{5}<br>{6}<td>{7}",
                                R.Index, If(Scan, "", "checked"), R.Luid, R.TrailID,
                                Fmt.ShortAddress(R.Delivery.Address), HtmlText(R.MatchID), HtmlText(R.SaleID.Replace("||", ", ")),
                                ItemList(R.Invoice.Items, "{Title}"))
                ' The spans carry the ids carrier and method, so the page can read or replace the
                ' carrier name and method in each row.
                SB.AppendFormat("<td><div title='Carrier'><span id=carrier>{0}</span>, <span id=method>{1}</span></div>",
                                HtmlText(R.Carrier.Name),
                                HtmlText(R.Carrier.Method))
                ' Export rows show the carrier export details. Other rows get an editable tracking
                ' number.
                If Export Then
                    SB.Append(RecordMod.CarrierExport(R.Carrier, False))
                Else
                    SB.AppendFormat("<div><input id=trackno class=inp value='{0}' title='Track No'></div>", HtmlText(R.Carrier.TrackNo))
                End If
                ' This cell holds the controls for the Amend column, which depend on Export and
                ' Carrier.
                SB.Append("<td class=ctr>")
                If Export Then
                    ' Weight is editable only in export mode.
                    SB.AppendFormat("<input style='width:40px;margin:2pt' title='Weight' value='{0}' id=weight>", HtmlText(CStr(R.Carrier.Weight)))
                End If
                ' The Amend link appears only when the list is not limited to one carrier.
                If Carrier = "" Then
                    SB.Append("<br><a href='' title='Amend shipping'>Amend</a>")
                End If
                ' This is set only inside the filter branch, so a skipped record never changes the
                ' result.
                GetShippingList = True
            End If
        Next R
        SB.Append("</tbody></table>")
        ' The table is closed even when no record passed, so OutHtml is always a complete table.
        OutHtml = SB.ToString
        Cursor.Current = Cursors.Default
    End Function

End Module
