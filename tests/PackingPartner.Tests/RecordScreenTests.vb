Imports System.IO
Imports System.Windows.Forms
Imports GarteFen.PackingPartnerV3
Imports GarteFen.PackingPartnerV3.RecordMod
Imports GarteFen.PackingPartnerV3.TrailMod
Imports Xunit

''' <summary>
''' The record screens: the record list (current and older screen), editing orders one or many at
''' a time, tagging rules, split and combined despatches, manual orders and products, and the
''' archive, trail and sales summary.
''' </summary>
Public Class RecordScreenTests

    Shared Sub New()
        RecordData.UseHome()
        ' What the start and the main window's load do.
        CacheGlobals()
        ' An empty view would otherwise ask to change to the next view with records.
        Ini.Str("Options", "ChangeView") = "Never"
        ' The record screen's actions run with the main window's active tab (its progress).
        If MainFrm.ActiveTab Is Nothing Then MainFrm.SelectTab(IMainFrm.TabEnum.Records)
    End Sub

    Public Sub New()
        RecordData.UseHome()
    End Sub

    ''' <summary>
    ''' Runs Act on the next dialog of type T once it shows (a modal dialog the screen opens).
    ''' </summary>
    Private Shared Sub WhenShown(Of T As Form)(Act As Action(Of T))
        Dim Tick As New Timer With {.Interval = 50}
        AddHandler Tick.Tick, Sub()
                                  Dim Dlg = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
                                  If Dlg Is Nothing Then Return
                                  Tick.Dispose()
                                  Act(Dlg)
                              End Sub
        Tick.Start()
    End Sub

    ''' <summary>
    ''' Runs Act, closing each message box it shows; returns their captions.
    ''' </summary>
    Private Shared Function Messages(Act As Action) As List(Of String)
        Dim Shown As New List(Of String)
        Using Tick As New Timer With {.Interval = 50}
            AddHandler Tick.Tick, Sub()
                                      For Each Box In Application.OpenForms.OfType(Of MessageDlg).Where(Function(b) b.Visible).ToArray
                                          Shown.Add(Box.LblCaption.Text)
                                          Box.Close()
                                      Next
                                  End Sub
            Tick.Start()
            Act()
        End Using
        Return Shown
    End Function

    Private Shared Function Sale(Id As String, State As TrailStateEnum, Name As String) As RecordStruct
        Dim Rec As New RecordStruct With {.Channel = "Shop", .SellerID = "Seller", .SaleID = Id, .SaleDate = Today,
                                          .Luid = "L" & Id, .Guid = "G" & Id, .ShipMethod = "Standard"}
        Rec.Status.TrailState = State
        Rec.Delivery.Address = $"{Name}{vbCrLf}1 High St{vbCrLf}AB1 2CD{vbCrLf}UNITED KINGDOM"
        Rec.Invoice.Items = {New ItemStruct With {.Title = "Widget " & Id, .Quantity = 1, .Weight = 0.25D}}
        Return Rec
    End Function

    ''' <summary>
    ''' Lets the record screens of earlier tests finish the saves they start a second after a
    ''' change, before the current file is written again.
    ''' </summary>
    Private Shared Sub Settle()
        PumpUntil(Function() False, 1.5)
    End Sub

    ''' <summary>
    ''' Sales as a collect hands them on: archived (Luid and serial given) and in the current file.
    ''' </summary>
    Private Shared Function Collected(ParamArray Sales As RecordStruct()) As RecordStruct()
        Settle()
        For Index = 0 To Sales.Length - 1
            Sales(Index).Guid = Guid.NewGuid.ToString
        Next
        SetIndex(Sales)
        ArchiveMod.MergeWithArchive(Sales)
        ArchiveMod.SaveArchiveRecords()
        WriteRecords(CurrFile, Sales)
        Return Sales
    End Function

    <Fact>
    Public Sub RecordListShowsTheViewFilteredAndTicked()
        Settle()
        WriteRecords(CurrFile, {Sale("1", TrailStateEnum.Collected, "Anna Smith"), Sale("2", TrailStateEnum.Collected, "Bob Jones"),
                                Sale("3", TrailStateEnum.Printed, "Anna Smith")})
        Using Frm As New RecordFrm
            ' What the screen's reload (F5) does: the search records, then the current ones.
            Frm.ReloadArchive()
            Frm.ReloadCurrent()
            Frm.ViewMode = ViewModeEnum.Collected
            Frm.ShowChangeView()
            Assert.Equal({"1", "2"}, Frm.FilteredRecords.Select(Function(r) r.SaleID))
            ' With nothing ticked a command works on every record of the view.
            Assert.Equal(2, Frm(False).Length)

            Frm.FilterText = "anna"
            Frm.ShowChangeView()
            Assert.Equal({"1"}, Frm.FilteredRecords.Select(Function(r) r.SaleID))

            Frm.FilterText = ""
            Frm.ShowChangeView()
            Frm.SelectRecords({Frm.FilteredRecords(1)}, True)
            Assert.Equal({"2"}, Frm(False).Select(Function(r) r.SaleID))
            Assert.Equal({"2"}, Frm.CurrentRecords.Where(Function(r) r.Selected).Select(Function(r) r.SaleID))
        End Using
    End Sub

    <Fact>
    Public Sub OlderRecordScreenOpensAndRunsItsListedEvents()
        WriteRecords(CurrFile, {})
        Using Frm As New IRecordFrm
            Frm.Show()
            PumpUntil(Function() False, 3)
            ' With no records none of the tick counts can be chosen.
            Frm.btSelect.ShowDropDown()
            Assert.All(Frm.btSelect.DropDownItems.OfType(Of ToolStripMenuItem), Sub(Item) Assert.False(Item.Enabled))
            Frm.btSelect.HideDropDown()
            ' Choosing a view shows it on the view button.
            Frm.mnArchive.PerformClick()
            Assert.Equal(Frm.mnArchive.Text, Frm.btView.Text)
        End Using
    End Sub

    <Fact>
    Public Sub OrdersAreEditedOneOrManyAtATime()
        ' Many: a script amends every record of the current file (AmendRecordsDlg, "Previous").
        Collected(Sale("21", TrailStateEnum.Collected, "Anna Smith"), Sale("22", TrailStateEnum.Collected, "Bob Jones"))
        Dim Config = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        ' The dialog keeps a backup of each file it changes on the desktop: one of the test's own.
        File.WriteAllText(Path.Combine(Config, "user-dirs.dirs"), $"XDG_DESKTOP_DIR=""{Config}/Desktop""")
        Ini.Str("Amend", "Code") = "Rec.ShipMethod = ""Express"""
        Using Dlg As New AmendRecordsDlg
            WhenShown(Of AmendRecordsDlg)(Sub(D)
                                              D.BtnPrevious.Checked = True
                                              Assert.Equal({"Completed applying"}, Messages(Sub() D.ApplyBtn.PerformClick()))
                                              D.Close()
                                          End Sub)
            Dlg.ShowDialog()
        End Using
        Assert.Equal({"Express", "Express"}, ReadRecords(CurrFile).Select(Function(r) r.ShipMethod))

        ' One: the delivery address and a note of the active record, through the record screen.
        Using Frm As New RecordFrm
            Frm.ReloadArchive()
            Frm.ReloadCurrent()
            Frm.ViewMode = ViewModeEnum.Collected
            Frm.ShowChangeView()
            WhenShown(Of ContactDlg)(Sub(D)
                                         D.txName.Text = "Anna Brown"
                                         D.txAddress.Text = "2 Low Rd"
                                         D.BtnSave.PerformClick()
                                     End Sub)
            Frm.cmAmendContact.PerformClick()
            WhenShown(Of InputDlg)(Sub(D)
                                       D.TxtInput.Text = "Gift wrap"
                                       D.BtnAccept.PerformClick()
                                   End Sub)
            Frm.cmNote.PerformClick()
            Dim Amended = Frm.CurrentRecords.Single(Function(r) r.SaleID = "21")
            Assert.StartsWith($"Anna Brown{vbCrLf}2 Low Rd", Amended.Delivery.Address)
            Assert.True(Amended.Flags.IsSet(RecordFlagEnum.Amended))
            Assert.Equal("Gift wrap", Amended.Status.Notation)
            Assert.StartsWith("Bob Jones", Frm.CurrentRecords.Single(Function(r) r.SaleID = "22").Delivery.Address)
            ' The archived copy takes the new address too.
            Assert.StartsWith("Anna Brown", ArchiveMod.ArchiveRecords(Today, Today).Single(Function(r) r.SaleID = "21").Delivery.Address)
        End Using
    End Sub

    ' The carrier link of the active record amends that record alone, wherever it stands in the
    ' list (the amended copy goes back by its index in the array the record is handed on in).
    <Fact>
    Public Sub ActiveRecordCarrierIsAmendedAlone()
        Collected(Sale("41", TrailStateEnum.Collected, "Ada Hill"), Sale("42", TrailStateEnum.Collected, "Ben Moor"),
                  Sale("43", TrailStateEnum.Collected, "Cal Dale"))
        Using Frm As New RecordFrm
            Frm.ReloadArchive()
            Frm.ReloadCurrent()
            Frm.ViewMode = ViewModeEnum.Collected
            Frm.ShowChangeView()
            Dim Hidden = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            GetType(RecordFrm).GetField("HighIndex", Hidden).SetValue(Frm, 2)
            Dim Active = Frm.ActiveRecord.SaleID
            WhenShown(Of CarrierSettingsDlg)(Sub(D)
                                                 D.Ctl.txAccount.Text = "Parcel Co"
                                                 D.BtnSave.PerformClick()
                                             End Sub)
            WhenShown(Of CarrierQueryDlg)(Sub(D) D.BtnSave.PerformClick())
            GetType(RecordFrm).GetMethod("ShowAmendCarrier", Hidden).Invoke(Frm, {Frm.ActiveRecord.ToArray})
            Assert.Equal({Active}, Frm.CurrentRecords.Where(Function(r) r.Carrier.Account = "Parcel Co").Select(Function(r) r.SaleID))
        End Using
    End Sub

    <Fact>
    Public Sub SplitParcelsShareTheOrdersItemsAndTotals()
        Dim Rec = Sale("31", TrailStateEnum.Collected, "Ivy Lane")
        Rec.Invoice.Items = {New ItemStruct With {.Title = "Kettle", .Key = "k1", .Quantity = 1, .Weight = 1.5D, .Cost = 30, .Total = 30},
                             New ItemStruct With {.Title = "Mug", .Key = "k2", .Index = 1, .Quantity = 2, .Weight = 0.4D, .Cost = 5, .Total = 10}}
        Rec.Invoice.SubTotal = 40 : Rec.Invoice.Carriage = 4 : Rec.Invoice.Total = 44
        Collected(Rec)
        Using Frm As New RecordFrm
            Frm.ReloadArchive()
            Frm.ReloadCurrent()
            Frm.ViewMode = ViewModeEnum.Collected
            Frm.ShowChangeView()
            ' Split automatically into parcels of at most 2 kg, heaviest units first.
            WhenShown(Of SplitParcelDlg)(Sub(D)
                                             D.CmbWeights.Text = "2"
                                             D.BtnAuto.PerformClick()
                                             D.BtnSave.PerformClick()
                                         End Sub)
            Frm.cmSplit.PerformClick()
            Dim Parts = Frm.CurrentRecords
            Assert.Equal({"Split Despatch 1", "Split Despatch 2"}, Parts.Select(Function(r) r.GroupText))
            Assert.Equal({"Kettle x1, Mug x1", "Mug x1"}, Parts.Select(Function(r) String.Join(", ", r.Invoice.Items.Select(Function(i) $"{i.Title} x{i.Quantity}"))))
            Assert.Equal({1.9D, 0.4D}, Parts.Select(Function(r) r.Carrier.Weight))
            ' Charges go by each parcel's share of the items' value.
            Assert.Equal({35D, 5D}, Parts.Select(Function(r) r.Invoice.SubTotal))
            Assert.Equal({3.5D, 0.5D}, Parts.Select(Function(r) r.Invoice.Carriage))
            Assert.Equal({38.5D, 5.5D}, Parts.Select(Function(r) r.Invoice.Total))
        End Using
    End Sub

    ' Removing one part of a split despatch asks about the other parts: Yes removes them too, No
    ' keeps them and removes the other records chosen with the part.
    <Fact>
    Public Sub RemovingASplitPartAsksAboutTheOtherParts()
        For Each Answer In {1, 2}
            ' Two parts of one sale (they share its Luid) and another sale.
            Dim Parts = {Sale("51", TrailStateEnum.Collected, "Ivy Lane"), Sale("51", TrailStateEnum.Collected, "Ivy Lane"),
                         Sale("52", TrailStateEnum.Collected, "Jo Park")}
            For Part = 0 To 1
                Parts(Part).Status.ParcelID = Part + 1
                Parts(Part).GroupText = $"Split Despatch {Part + 1}"
            Next
            Settle()
            SetIndex(Parts)
            WriteRecords(CurrFile, Parts)
            Using Frm As New RecordFrm, Reply As New Answers
                Frm.ReloadArchive()
                Frm.ReloadCurrent()
                ' The first part and the other sale are removed (what Remove does once confirmed).
                Reply.Button(Answer)
                Dim Chosen = Frm.CurrentRecords.Where(Function(r) r.Status.ParcelID <> 2).ToArray
                GetType(RecordFrm).GetMethod("RemoveRecords", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Frm, {Chosen, False, False})
                Assert.StartsWith("You are removing 1 split despatch", Reply.Messages.Single)
                Assert.Equal(If(Answer = 1, New String() {}, {"Split Despatch 2"}), Frm.CurrentRecords.Select(Function(r) r.GroupText))
            End Using
        Next
    End Sub

    ' A features change without the archive search feature (no feature is chosen here) turns the
    ' search view off and goes back to the collected view.
    <Fact>
    Public Sub FeaturesChangeLeavesTheSearchViewWithoutItsFeature()
        Using Frm As New RecordFrm
            Frm.ReloadArchive()
            Frm.ReloadCurrent()
            Frm.TsMenu.CheckedItem = Frm.mnSearch
            Assert.Equal(ViewModeEnum.Search, Frm.ViewMode)
            Dim Raise = GetType(RecordFrm).GetMethod("RaiseAppChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Raise.Invoke(Frm, {[Enum].Parse(Raise.GetParameters.First.ParameterType, "Features")})
            Assert.False(Frm.mnSearch.Enabled)
            Assert.Equal(ViewModeEnum.Collected, Frm.ViewMode)
        End Using
    End Sub

    <Fact>
    Public Sub TaggingRulesTagMatchingRecords()
        Matching.WriteRules("tagging", "Urgent" & vbTab & "IF [ShipMethod] CONTAINS 'express' TAG=Urgent")
        RecordTags.LoadTagginRules()
        Dim Fast = Sale("7", TrailStateEnum.Collected, "Cara West")
        Fast.ShipMethod = "Next Day Express"
        Dim Slow = Sale("8", TrailStateEnum.Collected, "Cara West")
        RecordTags.AddTagging(Fast)
        RecordTags.AddTagging(Slow)
        Assert.True(RecordTags.IsTagged(Fast.Status, "Urgent"))
        Assert.False(RecordTags.IsTagged(Slow.Status, "Urgent"))
    End Sub

    <Fact>
    Public Sub SalesToOneAddressAreCombinedIntoOneDespatch()
        Gbl.Combine = 4
        Dim Records = {Sale("4", TrailStateEnum.Collected, "Dan Cole"), Sale("5", TrailStateEnum.Collected, "Eve Park"),
                       Sale("6", TrailStateEnum.Collected, "Dan Cole")}
        ' The same item in both of Dan's sales, bought at two prices.
        Records(0).Invoice.Items(0) = New ItemStruct With {.Title = "Lamp", .Quantity = 1, .Cost = 10, .Total = 10}
        Records(2).Invoice.Items(0) = New ItemStruct With {.Title = "Lamp", .Quantity = 2, .Cost = 7, .Total = 14}
        Records(0).Invoice.Total = 13 : Records(2).Invoice.Total = 17
        Collected(Records)
        CombineMod.CombineAndIndexRecords(Records)
        Assert.Equal(2, Records.Length)
        Dim Combined = Records.Single(Function(r) r.IsCombined)
        Assert.Equal({"4", "6"}, Combined.SaleIDs)
        Assert.Equal("2 Sales Combined", Combined.GroupText)
        ' One line: the quantities and totals added, the cost the average.
        Assert.Equal({"Lamp 3 24 8"}, Combined.Invoice.Items.Select(Function(i) $"{i.Title} {i.Quantity} {i.Total} {i.Cost}"))
        Assert.Equal(30D, Combined.Invoice.Total)
    End Sub

    <Fact>
    Public Sub ManualOrdersAreMadeFromProductsAndTransferred()
        Dim Saved = {Ini.Str("VAT", "Rate"), Ini.Str("System", "Ident")}
        Ini.Str("VAT", "Rate") = "20"
        Ini.Str("System", "Ident") = "A"
        ' The orders tab as the main window loads it (orders, then the product list).
        RecordTab.ReloadArchive()
        RecordTab.ReloadCurrent()
        OrdersTab.Show()
        PumpUntil(Function() OrdersTab.Enabled, 20)
        Assert.True(OrdersTab.Enabled)
        WriteSerial(ProductMod.ProductFile, {New ProductMod.ProductStruct With {.SKU = "W-1", .Title = "Blue widget", .SaleValue = 4.5D, .TaxRate = 20}})
        ProductMod.LoadProducts()

        ' The licence gate stays: without a subscription New refuses.
        Assert.StartsWith("Silver or Gold subscription is required to create orders", Messages(Sub() OrdersTab.btNew.PerformClick()).Single)

        ' Below the gate: a new order with an item looked up by its SKU.
        WhenShown(Of OrderEntryDlg)(Sub(D)
                                        D.txBillingName.Text = "Cara West"
                                        D.txBillingAddress.Text = "3 Hill Rd"
                                        D.txBillingPostcode.Text = "CD3 4EF"
                                        D.txBillingEmail.Text = "cara@example.com"
                                        D.txBillingPhone.Text = "01234 567890"
                                        D.btCopyBilling.PerformClick()
                                        D.cbShipMethod.Text = "Standard"
                                        D.cbPayment.Text = "Cash"
                                        D.txCarriage.Focus()
                                        D.txCarriage.Text = "2.50"
                                        WhenShown(Of ItemEntryDlg)(Sub(I)
                                                                       I.cbSKU.Text = "W-1"
                                                                       I.cbSKU.Focus()
                                                                       I.txQty.Focus()
                                                                       I.txQty.Text = "2"
                                                                       I.BtnSave.PerformClick()
                                                                   End Sub)
                                        D.btAdd.PerformClick()
                                        D.BtnSave.PerformClick()
                                    End Sub)
        Dim CreateOrder = GetType(OrderFrm).GetMethod("CreateOrder", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Assert.Empty(Messages(Sub() CreateOrder.Invoke(OrdersTab, {False})))
        Ini.Str("VAT", "Rate") = Saved(0)
        Ini.Str("System", "Ident") = Saved(1)

        ' Transfer takes it into the records as a collected sale of the channel "Local".
        Assert.Empty(Messages(Sub() OrdersTab.btTransfer.PerformClick()))
        OrdersTab.Hide()
        Dim Rec = RecordTab.CurrentRecords.Single(Function(r) r.SaleID.StartsWith("A") AndAlso r.Customer.Name = "Cara West")
        Assert.Equal("Local", Rec.Channel)
        Assert.Equal(TrailStateEnum.Collected, Rec.Status.TrailState)
        Assert.StartsWith($"Cara West{vbCrLf}3 Hill Rd", Rec.Delivery.Address)
        Assert.Equal({"Blue widget 2"}, Rec.Invoice.Items.Select(Function(i) $"{i.Title} {i.Quantity}"))
        Assert.Equal({9D}, Rec.Invoice.Items.Select(Function(i) i.Total))
        Assert.Equal(11.5D, Rec.Invoice.Total)
        Assert.True(Rec.Luid > "")
    End Sub

    ' An item saved with its quantity or cost box empty or not a number is asked for (the
    ' conversion once threw before the checks were reached); saved, it keeps the tax rate it
    ' came with.
    <Fact>
    Public Sub ItemEntryAsksForAMissingQuantityOrCostAndKeepsItsTaxRate()
        Using Dlg As New ItemEntryDlg
            Dlg.Item.TaxRate = 5
            Dlg.Show()
            PumpUntil(Function() False, 0.5)
            Dlg.cbTitle.Text = "Blue widget"
            Dlg.txQty.Text = ""
            Dlg.txCost.Text = "4.50"
            Assert.StartsWith("Please enter the item quantity", Messages(Sub() Dlg.BtnSave.PerformClick()).Single)
            Dlg.txQty.Text = "2"
            Dlg.txCost.Text = "abc"
            Assert.StartsWith("Please enter the item cost", Messages(Sub() Dlg.BtnSave.PerformClick()).Single)
            Dlg.txCost.Text = "4.50"
            Assert.Empty(Messages(Sub() Dlg.BtnSave.PerformClick()))
            Assert.Equal({2D, 4.5D, 5D, 9D}, {Dlg.Item.Quantity, Dlg.Item.Cost, Dlg.Item.TaxRate, Dlg.Item.Total})
        End Using
    End Sub

    <Fact>
    Public Sub SalesAreArchivedTrailedAndSummarised()
        Dim Sales = {Sale("41", TrailStateEnum.Collected, "Zed Quill"), Sale("42", TrailStateEnum.Collected, "Zed Quill")}
        Sales(0).Invoice.Total = 12.5D
        Sales(1).Invoice.Total = 7.5D
        Sales(0).Invoice.Currency = "GBP"
        Sales(1).Invoice.Currency = "GBP"
        Collected(Sales)
        ' The trail keeps each sale's state for the ticks of the channel pages.
        For Each Rec In Sales
            ChangeTrailStatus(Rec)
        Next
        Assert.Equal(TickActionEnum.Collected, TickStatus(Sales(0).TrailID))

        ' The report tab's sales summary: today's count and value of these sales, both on the
        ' main window's status bar; the summary dialog keeps the rows with their results.
        WriteSerial(Summary.SummaryFile, {New Summary.SummaryStruct With {.Display = "Sales count", .Period = "Today", .Currency = "ALL", .FindText = "Quill", .Quick = True},
                                          New Summary.SummaryStruct With {.Display = "Sales value", .Period = "Today", .Currency = "GBP", .FindText = "Quill", .Quick = True}})
        ReportTab.btRefresh.PerformClick()
        WhenShown(Of SummaryDlg)(Sub(D) D.BtnSave.PerformClick())
        ReportTab.btEdit.PerformClick()
        Assert.Equal(" 2 £ 20.00", MainFrm.LblQuick.Text)
        Assert.Equal({"2", "GBP 20.00"}, CType(ReadSerial(Summary.SummaryFile), Summary.SummaryStruct()).Select(Function(r) r.Result))
    End Sub

    ' With the week set to start on Monday, the summary's current week runs from this week's
    ' Monday and the previous week from the Monday before.
    <Fact>
    Public Sub SummaryWeeksStartOnTheSetDay()
        Ini.Str("Sales Summary", "StartOfWeek") = "Monday"
        Try
            Dim Rows = {New Summary.SummaryStruct With {.Display = "Sales count", .Period = "Current 1 week", .Currency = "ALL", .FindText = ""},
                        New Summary.SummaryStruct With {.Display = "Sales count", .Period = "Previous 1 week", .Currency = "ALL", .FindText = ""}}
            Summary.BuildSummary(Rows)
            Assert.Equal(DayOfWeek.Monday, Rows(0).DateStart.DayOfWeek)
            Assert.InRange(Rows(0).DateStart, Today.AddDays(-6), Today)
            Assert.Equal(Rows(0).DateStart.AddDays(-1), Rows(1).DateEnd)
        Finally
            Ini.Str("Sales Summary", "StartOfWeek") = "Sunday"
        End Try
    End Sub

    ' Amend records over the archive: a date preset reaches an earlier sale, the script is
    ' applied once, and after a script that does not compile nothing is applied.
    <Fact>
    Public Sub AmendRecordsAppliesNothingAfterACompileError()
        Dim Sold = Today.AddMonths(-2)
        Dim Week = ArchiveFolder() & YearWeekName(Sold) & ".records"
        WriteRecords(Week, {New RecordStruct With {.SaleID = "AM1", .SaleDate = Sold, .BuyerNotes1 = ""}})
        Using Reply As New Answers, Dlg As New AmendRecordsDlg
            Dlg.Show()
            Dlg.Dates.cbDates.SelectedItem = "Last 3 Months"
            Dlg.ShEdit.Code = "Rec.BuyerNotes1 &= ""x"""
            Dlg.ApplyBtn.PerformClick()
            Dlg.ShEdit.Code = "Rec.BuyerNotes1 &= (""x"""
            Dlg.ApplyBtn.PerformClick()
            Assert.Equal({"Completed applying", "')' expected."}, Reply.Messages)
        End Using
        Assert.Equal("x", ReadRecords(Week).Single.BuyerNotes1)
    End Sub

End Class
