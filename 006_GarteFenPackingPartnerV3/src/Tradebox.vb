Imports System.Text

Module Tradebox

  Friend ReadOnly Property TradeboxEnabled As Boolean
    Get
      Return Ini("Tradebox Export", "Enabled", False)
    End Get
  End Property

  ''' <summary>
  ''' OnCollect is read only when export is enabled; otherwise the function returns its default,
  ''' False.
  ''' </summary>
  Friend ReadOnly Property TradeboxOnCollect As Boolean
    Get
      If TradeboxEnabled Then Return Ini("Tradebox Export", "OnCollect", False)
    End Get
  End Property

  ''' <summary>
  ''' The INI setting under section Name chooses which item field is exported, defaulting to SKU;
  ''' any other setting returns Nothing.
  ''' </summary>
  Private Function StockCode(Name As String, Item As RecordMod.ItemStruct) As String
    On Error Resume Next
    Select Case Ini.Str(Name, "StockCode", "SKU")
      Case "Location" : Return Item.Location
      Case "SKU" : Return Item.SKU
      Case "Code" : Return Item.Code
    End Select
  End Function

  ''' <summary>
  ''' Writes one tab-separated line per invoice item into the user's Tradebox folder. The file is
  ''' named from the first record's channel and the current UTC file time, so Records must not be
  ''' empty. Cancelling between records ends the action without writing a file.
  ''' </summary>
  Friend Sub TradeboxExport(Records() As RecordMod.RecordStruct)
    Dim FileData As New StringBuilder

    If RecordTab.StartAction = True Then
      Dim BaseFolder As String = PathEnd(UserFolder("Tradebox Export", ""), "")
      If BaseFolder > "" Then
        Cursor.Current = Cursors.WaitCursor

        Prg.Caption = "Exporting to Tradebox..."

        For Each Rec As RecordMod.RecordStruct In Records
          Dim SLocs, DLocs As String, SCode As Decimal
          SLocs = Fmt.ExpandAddress(Rec.Customer.Address).Replace(vbNewLine, vbTab)
          DLocs = Fmt.ExpandAddress(Rec.Delivery.Address).Replace(vbNewLine, vbTab)

          Dim SCountry = Fmt.ISOCountry(Rec.Customer.Country, Extensions.FormatAdd.IsoTypeEnum.Alpha2)
          Dim DCountry = Fmt.ISOCountry(Rec.Delivery.Country, Extensions.FormatAdd.IsoTypeEnum.Alpha2)

          Dim DiscPC As Single = 0
          ' Discount as a share of the pre-discount total, e.g. Total 90 and Discount 10 give 10 /
          ' 100 = 0.1.
          If Rec.Invoice.Total + Rec.Invoice.Discount <> 0 Then DiscPC = CSng(Rec.Invoice.Discount / (Rec.Invoice.Total + Rec.Invoice.Discount))

          Dim DiscTot As Decimal = 0
          Dim LastItem As Integer = Rec.Invoice.Items.Length - 1

          For Each Item In Rec.Invoice.Items
            FileData.Append(vbTab & DLocs & vbTab & DCountry & vbTab)
            FileData.Append(StockCode("TradeBox Export", Item) & vbTab & CStr(Item.Quantity) & vbTab)
            If DiscPC <> 0 Then
              ' Each earlier item takes a rounded share per unit and adds it to DiscTot, and the
              ' last item takes the remainder, so the shares add up to the invoice discount. For
              ' example, with Discount 10 and DiscPC 0.1, a first item costing 60 for quantity 2
              ' gets 3.00 each (DiscTot 6), and a last item with quantity 1 gets 4.00.
              If Item.Index = LastItem Then
                SCode = CommonMod.Round2((Rec.Invoice.Discount - DiscTot) / Item.Quantity)
              Else
                SCode = CommonMod.Round2(CSng(Item.Cost / Item.Quantity) * DiscPC)
                DiscTot += SCode * Item.Quantity
              End If
              FileData.Append(CStr(Item.Cost - SCode) & vbTab)
            Else
              FileData.Append(CStr(Item.Cost) & vbTab)
            End If

            ' Carriage goes only on the last item's line, so it is counted once per order.
            If Item.Index = LastItem Then
              FileData.Append("0" & vbTab & "0" & vbTab & CStr(Rec.Invoice.Carriage) & vbTab)
            Else
              FileData.Append("0" & vbTab & "0" & vbTab & "0" & vbTab)
            End If

            FileData.Append("0" & vbTab & "0" & vbTab & "0" & vbTab & "0" & vbTab & "0" & vbTab)
            FileData.Append(Rec.SaleID & vbTab & Item.Code & vbTab & Rec.Customer.Email & vbTab & Rec.Customer.Phone & vbTab)
            ' The description is cut to 90 characters when the discount note is added, and to 100
            ' otherwise.
            If DiscPC <> 0 Then FileData.Append(MaxLength(Item.FullLocal, 90, True) & " (disc=" & Format(SCode, "0.00") & ")" & vbTab) Else FileData.Append(MaxLength(Item.FullLocal, 100, True) & vbTab)
            FileData.Append(Format(Rec.SaleDate, "dd/MM/yyyy") & vbTab & SLocs & vbTab & SCountry & vbTab)

            Dim Notes As String = ""
            ' Line breaks are removed so the notes stay within one line of the file.
            Notes = MaxLength(Rec.BuyerNotes1.Replace(vbCr, "").Replace(vbLf, " "), 60, True)
            Dim PayType As String = ""
            PayType = Rec.Invoice.PayType
            FileData.AppendLine(Notes & vbTab & vbTab & PayType & vbTab & Rec.ShipMethod)
          Next
          If Cancel.Check Then
            Cursor.Current = Cursors.Default
            RecordTab.FinishAction()
            Exit Sub
          End If
        Next
        Cursor.Current = Cursors.Default
        ExportText(BaseFolder & Records(0).Channel & "_" & CStr(Now.ToFileTimeUtc) & ".csv", FileData.ToString, False)
      End If
      RecordTab.FinishAction()
    End If

  End Sub

End Module
