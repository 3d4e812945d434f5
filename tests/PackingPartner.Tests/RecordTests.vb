Imports System.IO
Imports GarteFen.PackingPartnerV3
Imports GarteFen.PackingPartnerV3.RecordMod
Imports GarteFen.PackingPartnerV3.TrailMod
Imports Xunit

''' <summary>
''' The record files (current records and the weekly archive), the record views, the record sort
''' and the status trail, through RecordMod, ArchiveMod and TrailMod.
''' </summary>
Public Class RecordTests

    Public Sub New()
        RecordData.UseHome()
    End Sub

    Private Shared Function Sale(Id As String, State As TrailStateEnum, Optional Packing As PackingStateEnum = PackingStateEnum.None) As RecordStruct
        Dim Rec As New RecordStruct With {.Channel = "Shop", .SellerID = "Seller", .SaleID = Id, .SaleDate = Today,
                                          .Luid = "L" & Id, .Guid = "G" & Id}
        Rec.Status.TrailState = State
        Rec.Status.Packing.Status = Packing
        Rec.Delivery.Address = $"Name {Id}{vbCrLf}1 High St{vbCrLf}AB1 2CD{vbCrLf}UNITED KINGDOM"
        Rec.Invoice.Items = {New ItemStruct With {.Title = "Widget " & Id, .Quantity = 2, .Weight = 0.25D}}
        Return Rec
    End Function

    <Fact>
    Public Sub CurrentRecordsAreWrittenAndReadBack()
        Dim Records = {Sale("1", TrailStateEnum.Collected), Sale("2", TrailStateEnum.Printed, PackingStateEnum.Packing)}
        Records(0).Carrier.Label = "L1_002"
        Assert.True(WriteRecords(CurrFile, Records))

        Dim Back() As RecordStruct = {}
        Assert.True(ReadRecords(CurrFile, Back))
        Assert.Equal({"1", "2"}, Back.Select(Function(r) r.SaleID))
        Assert.Equal(PackingStateEnum.Packing, Back(1).Status.Packing.Status)
        Assert.Equal("Widget 1", Back(0).Invoice.Items(0).Title)
        Assert.Equal(2, Back(0).Carrier.LabelCount)
        Assert.Equal("AB1 2CD", Back(0).Delivery.PostCode)
        Assert.Empty(ReadRecords(CurrFile & ".missing"))
    End Sub

    <Fact>
    Public Sub NewSalesGoToTheWeeklyArchive()
        Dim Records = {Sale("A" & Now.Ticks, TrailStateEnum.Collected)}
        Records(0).Luid = ""
        ArchiveMod.MergeWithArchive(Records)
        ArchiveMod.SaveArchiveRecords()

        Assert.True(Records(0).Luid > "")
        Assert.True(File.Exists(ArchiveFolder() & YearWeekName(Today) & ".records"))
        Dim Found = ArchiveMod.ArchiveRecords(Today, Today).Where(Function(r) r.Luid = Records(0).Luid).ToArray
        Assert.Single(Found)
        Assert.Equal(Records(0).SaleID, Found(0).SaleID)
    End Sub

    <Fact>
    Public Sub ViewsSelectTheirRecords()
        Dim Records = {Sale("1", TrailStateEnum.Collected), Sale("2", TrailStateEnum.Printed, PackingStateEnum.Packing),
                       Sale("3", TrailStateEnum.Printed, PackingStateEnum.Failed), Sale("4", TrailStateEnum.Shipped),
                       Sale("5", TrailStateEnum.Collected)}
        Records(4).Status.TrailFlags = TrailFlagsEnum.Holding
        Records(4).Status.HoldName = "Later"
        SetViewIndex(Records)

        Assert.Equal({"1"}, GetRecords(Records, ViewModeEnum.Collected).Select(Function(r) r.SaleID))
        Assert.Equal({"2", "3"}, GetRecords(Records, ViewModeEnum.Printed).Select(Function(r) r.SaleID))
        Assert.Equal({"2"}, GetRecords(Records, ViewModeEnum.Packing).Select(Function(r) r.SaleID))
        Assert.Equal({"3"}, GetRecords(Records, ViewModeEnum.Issues).Select(Function(r) r.SaleID))
        Assert.Equal({"5"}, GetRecords(Records, ViewModeEnum.Holding, "Later").Select(Function(r) r.SaleID))
        Assert.Empty(GetRecords(Records, ViewModeEnum.Holding, "Other"))
        ' Below Printed without the held ones; the result is indexed afresh, ViewIndex kept.
        Dim Open = GetRecords(Records, TrailStateEnum.Printed, False)
        Assert.Equal({"1"}, Open.Select(Function(r) r.SaleID))
        Assert.Equal(0, Open(0).Index)
        Records(3).Selected = True
        Assert.Equal(3, GetRecords(Records, TrailStateEnum.Selected, True).Single.ViewIndex)
        ' The record screen compares views by stage.
        Assert.True(ViewModeEnum.Collected < ViewModeEnum.Printed AndAlso ViewModeEnum.Printed < ViewModeEnum.Packed)
        Assert.True(ViewModeEnum.Packed < ViewModeEnum.Holding AndAlso ViewModeEnum.All <= ViewModeEnum.NextView AndAlso ViewModeEnum.Search > ViewModeEnum.NextView)
    End Sub

    <Fact>
    Public Sub RecordsSortByTheChosenOrders()
        Dim Records = {Sale("3", TrailStateEnum.Collected), Sale("1", TrailStateEnum.Collected), Sale("2", TrailStateEnum.Collected)}
        Records(0).Channel = "B" : Records(1).Channel = "A" : Records(2).Channel = "B"
        SetIndex(Records)

        For Each Invert As Boolean In {False, True}
            For Index = 0 To Records.Length - 1
                Records(Index).SortText = RecordSortText(Records(Index), "Channel", True, Invert) & RecordSortText(Records(Index), "Sale ID", False, Invert)
            Next
            SortRecords(Records, True, Invert)
            ' An inverted sort turns the first order round and keeps the second one rising.
            Assert.Equal(If(Invert, {"2", "3", "1"}, {"1", "2", "3"}), Records.Select(Function(r) r.SaleID))
            Assert.Equal({0, 1, 2}, Records.Select(Function(r) r.Index))
        Next
        Assert.True(SortByItem("SKU"))
        Assert.False(SortByItem("Channel"))
    End Sub

    <Fact>
    Public Sub SalesAreArchivedByTheWeekOfTheirSaleDate()
        ' A week is the day of the year divided by 7, in two digits.
        Assert.Equal({"202400", "202401", "202452"}, {#1/6/2024#, #1/7/2024#, #12/31/2024#}.Select(Function(d) YearWeekName(d)))
        Dim Records = {Sale("W" & Now.Ticks, TrailStateEnum.Collected)}
        Records(0).SaleDate = #3/14/2024#
        Records(0).Luid = ""
        ArchiveMod.MergeWithArchive(Records)
        ' The Luid begins with the week (past 201000) in hex, so a later status update finds the
        ' sale's week file again from the Luid alone.
        Assert.StartsWith("0582", Records(0).Luid)
        Records(0).Status.TrailState = TrailStateEnum.Shipped
        ArchiveMod.UpdateArchiveStatus(Records)
        Assert.Equal(TrailStateEnum.Shipped, ReadRecords(ArchiveFolder() & "202410.records").Single(Function(r) r.Luid = Records(0).Luid).Status.TrailState)
        ' A search reads each week's file once, from the week before its first day.
        Assert.Equal({"202409", "202410", "202411"}, ArchiveMod.ArchiveFiles(#3/14/2024#, #3/20/2024#).Select(Function(f) Path.GetFileNameWithoutExtension(f)))
    End Sub

    <Fact>
    Public Sub TheTrailKeepsTheLatestStateOfEachSale()
        Dim Rec = Sale("T" & Now.Ticks, TrailStateEnum.Printed)
        ChangeTrailStatus(Rec)
        ' The browser's ticks read the trail state as the tick action of the same value.
        Assert.Equal(TickActionEnum.Printed, TickStatus(Rec.TrailID))
        Rec.Status.TrailState = TrailStateEnum.Shipped
        Rec.Status.TrailFlags = TrailFlagsEnum.Updating
        ChangeTrailStatus(Rec)
        Assert.Equal(TickActionEnum.Shipped, TickStatus(Rec.TrailID))
        Assert.Equal(TickActionEnum.None, TickStatus("unknown"))
        ' Printed shows as packing, a shipped sale still updating its channel as updating, and a
        ' held one says so on a second line.
        Dim Trail As New TrailStruct With {.Status = TrailStateEnum.Printed, .Flags = TrailFlagsEnum.Holding}
        Assert.Equal("Packing", Trail.Name)
        Assert.EndsWith(vbLf & "(Holding)", Trail.Title)
        Assert.Equal("Updating", New TrailStruct With {.Status = TrailStateEnum.Shipped, .Flags = TrailFlagsEnum.Updating}.Name)
        Assert.NotEqual(TrailColor(TrailStateEnum.Printed), Trail.Colour)
    End Sub

End Class

''' <summary>
''' The data folder (the program's application data) of both record test classes. Other test
''' classes move XDG_CONFIG_HOME, so it is set again before each test: ArchiveMod keeps the week's
''' records in memory while the Luid counter (count.value) is per folder, so records archived in
''' two folders would get the same Luids. UseHome(Folder) and PumpUntil serve the other test
''' classes too.
''' </summary>
Friend Module RecordData

    Private ReadOnly Home As String = Path.Combine(Path.GetTempPath, "pp-tests-" & Guid.NewGuid.ToString("N"))

    Friend Sub UseHome()
        UseHome(Home)
    End Sub

    ''' <summary>Points the program's data folder (XDG_CONFIG_HOME) at Folder and makes its folders.</summary>
    Friend Sub UseHome(Folder As String)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Folder)
        CreateAppFolders()
    End Sub

    ''' <summary>Handles the window messages until Done holds or Seconds have passed.</summary>
    Friend Sub PumpUntil(Done As Func(Of Boolean), Seconds As Double)
        Dim Limit = Now.AddSeconds(Seconds)
        Do Until Done() OrElse Now > Limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

End Module
