Imports System.IO
Imports System.Xml.Linq
Imports GarteFen.PackingPartnerV3
Imports GarteFen.PackingPartnerV3.RecordMod
Imports Xunit

''' <summary>
''' The program's other services: import and export of sales, stock upload, email,
''' folder sync, backup and recovery, currency rates, notifications and custom
''' images, each through the program's own code against the stand-ins in stubs/.
''' </summary>
Public Class ServiceTests
  Implements IDisposable

  Private ReadOnly Saved As New Settings
  Private ReadOnly Work As String = Path.Combine(Path.GetTempPath, "pp-services-" & Guid.NewGuid.ToString("N"))

  Shared Sub New()
    CreateAppFolders()
    ' The main window's load brings the record tab forward with its records loaded; the record
    ' actions and the transfer of new sales work on it.
    If MainFrm.ActiveTab Is Nothing Then MainFrm.SelectTab(IMainFrm.TabEnum.Records)
    Ini.Str("Options", "ChangeView") = "Never"
    RecordTab.ReloadArchive()
    RecordTab.ReloadCurrent()
  End Sub

  Sub New()
    Directory.CreateDirectory(Work)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    Saved.Dispose()
    CacheGlobals()
  End Sub

  ''' <summary>The account service's stand-in (it refuses the usage counts an import asks for).</summary>
  Private Shared Function AccountService() As ServiceHosts.HostServer
    Dim Hosts As New ServiceHosts.HostServer
    Hosts.Add("account.vendor.example", AddressOf New ServiceHosts.ExpressCollect().Serve)
    Return Hosts
  End Function

#Region "Import and export"

  ' The record screen's import: the file is picked, its columns mapped by their titles and its
  ' rows read into sales (rows of one sale id make one sale); the usage check, which asks the
  ' account server (refusing here), then stops the import before the sales are confirmed. A
  ' workbook (sales.xlsx: the same rows, dates as date cells, the empty title as no cell) is read
  ' as its CSV.
  <Theory, InlineData(False), InlineData(True)>
  Public Sub ImportReadsRowsIntoSalesUpToTheUsageCheck(Workbook As Boolean)
    Dim File = Path.Combine(Work, "sales.csv")
    IO.File.WriteAllText(File, "SaleID,SaleDate,DelName,DelLine1,DelPostcode,DelCountry,Sku,Title,Qty,Cost" & vbCrLf &
      "1001,03/02/2024,Ann Lee,1 High St,AB1 2CD,United Kingdom,SKU1,Widget,2,4.50" & vbCrLf &
      "1001,03/02/2024,Ann Lee,1 High St,AB1 2CD,United Kingdom,SKU2,Gadget,1,3" & vbCrLf &
      "1002,04/02/2024,Bob Roe,2 Low Rd,CD3 4EF,United Kingdom,SKU1,,1,4.50" & vbCrLf)
    If Workbook Then File = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sales.xlsx")
    Using Account = AccountService(), Reply As New Answers
      Reply.File(File).Button(2).Window(Of CSVImportDlg)(Sub(Dlg)
                                                             Dlg.CbxFormat.Text = "DMY"
                                                             Dlg.BtnContinue.PerformClick()
                                                           End Sub)
      ImportRecords.ImportSalesFromCSV()
      Assert.Contains(Reply.Messages, Function(m) m.Contains("usage credits"))
    End Using
    Dim Sales = ImportRecords.ImportRecs
    Assert.Equal({"1001", "1002"}, Sales.Select(Function(s) s.SaleID))
    Assert.Equal(New Date(2024, 2, 3), Sales(0).SaleDate)
    Assert.Equal({"SKU1", "SKU2"}, Sales(0).Invoice.Items.Select(Function(i) i.SKU))
    Assert.Equal(12D, Sales(0).Invoice.Total)
    Assert.Equal("CD3 4EF", Sales(1).Delivery.PostCode)
    Assert.Equal("", Sales(1).Invoice.Items.Single.Title)
    Assert.Equal("Channel", Sales(1).Channel)
  End Sub

  ' A row shorter than the position of the sale id column continues the sale before it.
  <Fact>
  Public Sub ImportTakesARowShorterThanTheSaleIdColumn()
    Dim File = Path.Combine(Work, "short.csv")
    IO.File.WriteAllText(File, "Sku,Qty,SaleID" & vbCrLf & "SKU1,2,S1" & vbCrLf & "SKU2,1" & vbCrLf)
    Using Account = AccountService(), Reply As New Answers
      Reply.File(File).Button(2).Window(Of CSVImportDlg)(Sub(Dlg) Dlg.BtnContinue.PerformClick())
      ImportRecords.ImportSalesFromCSV()
    End Using
    Assert.Equal({"S1"}, ImportRecords.ImportRecs.Select(Function(s) s.SaleID))
    Assert.Equal({"SKU1", "SKU2"}, ImportRecords.ImportRecs(0).Invoice.Items.Select(Function(i) i.SKU))
  End Sub

  ' Past the usage check, the import's confirm dialog opens (its list blank here) and OK transfers
  ' the sales to Collected.
  <Fact>
  Public Sub ConfirmedImportIsTransferredToCollected()
    ImportRecords.ImportRecs = Indexed(Sale("IC1", "SKU1"), Sale("IC2", "SKU2"))
    Using Reply As New Answers
      Reply.Window(Of ConfirmDlg)(Sub(Dlg) Dlg.BtnConfirm.PerformClick())
      ImportRecords.ConfirmImportRecords()
    End Using
    Dim Current = RecordTab.CurrentRecords.Where(Function(r) r.SaleID.StartsWith("IC"))
    Assert.Equal({"IC1", "IC2"}, Current.SelectMany(Function(r) r.SaleIDs).OrderBy(Function(Id) Id))
    Assert.All(Current, Sub(r) Assert.Equal(TrailMod.TrailStateEnum.Collected, r.Status.TrailState))
  End Sub

  ' Column mapping: titles that name no import field start unmapped; the mapping the user makes is
  ' kept as a template with the import templates and chosen again for a file with the same titles.
  <Fact>
  Public Sub ImportMappingIsKeptForFilesWithTheSameTitles()
    Dim Titles = $"Order {Guid.NewGuid:N},Product,Count"
    Dim First = Path.Combine(Work, "first.csv"), Second = Path.Combine(Work, "second.csv")
    IO.File.WriteAllText(First, Titles & vbCrLf & "A1,SKU1,2" & vbCrLf)
    IO.File.WriteAllText(Second, Titles & vbCrLf & "B1,SKU2,3" & vbCrLf & "B2,SKU3,1" & vbCrLf)
    Dim Shown As New List(Of String)
    Using Account = AccountService(), Reply As New Answers
      Reply.File(First).Button(1).Window(Of CSVImportDlg)(
        Sub(Dlg)
          Shown.Add(String.Join(",", Dlg.cStrip.Items.Cast(Of ToolStripItem).Select(Function(c) c.Text)))
          For Each Pair In {"SaleID", "Sku", "Qty"}.Select(Function(f, i) (f, i))
            Dlg.cStrip.Items(Pair.i).Text = Pair.f
          Next
          Dlg.BtnContinue.PerformClick()
        End Sub)
      ImportRecords.ImportSalesFromCSV()
      Assert.Equal("Template has changed, do you want to save the changes?", Reply.Messages.First)
    End Using
    Assert.True(IO.File.Exists(ResourceFolder() & "Default template.import"))
    Using Account = AccountService(), Reply As New Answers
      Reply.File(Second).Window(Of CSVImportDlg)(
        Sub(Dlg)
          Shown.Add(String.Join(",", Dlg.cStrip.Items.Cast(Of ToolStripItem).Select(Function(c) c.Text)))
          Dlg.BtnContinue.PerformClick()
        End Sub)
      ImportRecords.ImportSalesFromCSV()
    End Using
    Assert.Equal({",,", "SaleID,Sku,Qty"}, Shown)
    Assert.Equal({"B1", "B2"}, ImportRecords.ImportRecs.Select(Function(s) s.SaleID))
    Assert.Equal({3D, 1D}, ImportRecords.ImportRecs.Select(Function(s) s.Invoice.Items.Single.Quantity))
  End Sub

  ' Import values: dates by the chosen order of day, month and year (also with dots), ISO dates and
  ' spreadsheet day numbers as such; thousands and decimal commas; tax rates given as fractions;
  ' grams as kilos; item charges adding up, an empty one as none; missing quantities, totals and
  ' costs of items filled in.
  <Fact>
  Public Sub ImportReadsDatesNumbersAndTotalsByTheirForms()
    Dim Rec As New RecordStruct
    ImportRecords.SetDateFormat("mdy")
    ImportRecords.FillRecord("SaleDate", "02/03/2024", Rec)
    Assert.Equal(New Date(2024, 2, 3), Rec.SaleDate)
    ImportRecords.SetDateFormat("dmy")
    ImportRecords.FillRecord("SaleDate", "02-Mar-24", Rec)
    Assert.Equal(New Date(2024, 3, 2), Rec.SaleDate)
    ImportRecords.FillRecord("PaidDate", "2024-03-05T10:30:00", Rec)
    Assert.Equal(New Date(2024, 3, 5, 10, 30, 0), Rec.PaidDate)
    ImportRecords.FillRecord("SendByDate", "45354.25", Rec)
    Assert.Equal(New Date(2024, 3, 3, 6, 0, 0), Rec.SendByDate)
    ImportRecords.FillRecord("SaleDate", "04.03.2024", Rec)
    Assert.Equal(New Date(2024, 3, 4), Rec.SaleDate)

    ImportRecords.FillRecord("Carriage", "1.234,50", Rec)
    ImportRecords.FillRecord("Discount", "1,250", Rec)
    ImportRecords.FillRecord("TaxRate", "0.2", Rec)
    ImportRecords.FillRecord("InvGms", "1500", Rec)
    Assert.Equal({1234.5D, 1250D, 20D, 1.5D}, {Rec.Invoice.Carriage, Rec.Invoice.Discount, Rec.Invoice.TaxRate, Rec.Invoice.ShipWeight})

    Dim Invoice As New InvoiceStruct, Item As New ItemStruct
    ImportRecords.FillItem("Chg", "1.5", Invoice, Item)
    ImportRecords.FillItem("Chg", "2", Invoice, Item)
    ImportRecords.FillItem("Chg", "", Invoice, Item)
    ImportRecords.FillItem("Total", "10", Invoice, Item)
    ImportRecords.FillItem("TaxR", "5", Invoice, Item)
    ImportRecords.StoreItem(Invoice, Item)
    ImportRecords.StoreItem(Invoice, New ItemStruct With {.Cost = 2.5D, .Quantity = 3})
    Assert.Equal(3.5D, Invoice.Charge)
    Assert.Equal({1D, 3D}, Invoice.Items.Select(Function(i) i.Quantity))
    Assert.Equal({10D, 2.5D}, Invoice.Items.Select(Function(i) i.Cost))
    Assert.Equal({10D, 7.5D}, Invoice.Items.Select(Function(i) i.Total))
    Assert.Equal(5D, Invoice.Items(0).TaxRate)
    Assert.Equal(17.5D, Invoice.SubTotal)
  End Sub

  ' The record screen's export: the titles line and the line map kept in the settings are filled
  ' for each item of the records chosen and written to the file picked, given .csv when it has no
  ' extension.
  <Fact>
  Public Sub CsvExportWritesALineForEachItem()
    Saved("Export", "Header") = "Sale,SKU,Qty"
    Saved("Export", "Map") = "{SaleID},{Sku},{Qty}"
    Using Reply As New Answers
      Reply.Window(Of CSVExportDlg)(Sub(Dlg) Dlg.BtnOK.PerformClick()).File(Path.Combine(Work, "orders"))
      ExportRecordsMod.ExportRecordsToFile({Sale("1", "A", "B"), Sale("2", "C")})
    End Using
    Assert.Equal({"Sale,SKU,Qty", "1,A,2", "1,B,2", "2,C,2"}, File.ReadAllLines(Path.Combine(Work, "orders.csv")))
  End Sub

  ' Export file names: the Tradebox export writes one tab-separated file a run into its folder,
  ' named after the first sale's channel and the time, with a line an item; an order's discount is
  ' shared over its items by cost (the last item takes what is left) and its carriage goes on the
  ' last line.
  <Fact>
  Public Sub TradeboxExportNamesItsFileByChannelAndTime()
    Dim Folder = Path.Combine(Work, "tradebox") & Path.DirectorySeparatorChar
    Directory.CreateDirectory(Folder)
    Saved("Tradebox Export", "Folder") = Folder
    Dim Rec = Sale("TB1", "A", "B")
    Rec.Invoice.Discount = 2D
    Rec.Invoice.Total = 16D
    Rec.Invoice.Carriage = 3.5D
    Tradebox.TradeboxExport({Rec})
    Dim Written = Assert.Single(Directory.GetFiles(Folder))
    Assert.Matches("^Shop_\d{18}\.csv$", Path.GetFileName(Written))
    Dim Lines = File.ReadAllLines(Written).Select(Function(l) l.Split(ControlChars.Tab)).ToArray
    Assert.Equal(2, Lines.Length)
    Assert.Contains("Item A (disc=0.25)", Lines(0))
    Assert.Contains("Item B (disc=0.75)", Lines(1))
    Assert.Contains("4.25", Lines(0))
    Assert.Contains("3.75", Lines(1))
    Assert.DoesNotContain("3.5", Lines(0))
    Assert.Contains("3.5", Lines(1))
  End Sub

  ' Sales passed on to the records with the Abacus export on go to an XML file of their own, which
  ' is uploaded to the Abacus FTP folder of the settings and then moved to the uploaded folder.
  <Fact>
  Public Sub AbacusExportUploadsTheSalesFileOverFtp()
    Using Server As New FtpHost.FtpServer(Path.Combine(Work, "ftp"), "abacus", "secret")
      Directory.CreateDirectory(Path.Combine(Server.Root, "orders"))
      Saved("Abacus", "Enabled") = "true"
      Saved("abacus", "host") = $"127.0.0.1:{Server.Port}"
      Saved("abacus", "folder") = "/orders"
      Saved("abacus", "user") = "abacus"
      Saved("abacus", "pass") = ""
      Ini.Enc("abacus", "pass") = "secret"
      Using Reply As New Answers
        CollectMod.TransferToCollected(New CollectCls With {.Channel = "Shop", .Records = {Sale("A7", "X1", "X2")}})
        Assert.Contains("1 file successfully transferred to Abacus", Reply.Messages)
      End Using
      Dim Sent = Server.Stored.Single
      Assert.Matches("^/orders/abacus_\d+\.xml$", Sent)
      Dim Orders = XDocument.Load(Path.Combine(Server.Root, Sent.Substring(1)))
      Assert.Equal("A7", Orders.Root.Element("Order").Element("TransactionReference").Value)
      Assert.Equal({"X1", "X2"}, Orders.Descendants("ProductCode").Select(Function(e) e.Value))
      Assert.True(File.Exists(UploadFolder() & Path.GetFileName(Sent)))
      Assert.Empty(Directory.GetFiles(ExportFolder(), "abacus_*"))
    End Using
  End Sub

#End Region

#Region "Stock"

  ' Sales passed on to the records are queued for TrueSKU when its upload is on, and the queue is
  ' uploaded with the API token of the settings: the service takes the orders and their lines, and
  ' the queue file goes. A token the service refuses keeps the file queued and shows the error.
  <Fact>
  Public Sub SalesAreQueuedAndUploadedToTrueSku()
    Using Hosts As New ServiceHosts.HostServer
      Dim Stock As New ServiceHosts.TrueSku
      Stock.Accounts(7) = "token-7"
      Hosts.Add("www.truesku.co.uk", AddressOf Stock.Serve)
      Saved("TrueSKU", "Active") = "true"
      Saved("TrueSKU", "APIToken") = "token-x"
      TrueSKU.CreateStockQueue({Sale("T0", "Z")})
      PumpUntil(Function() MainFrm.StockStatus.Text = "TrueSKU upload error", 30)
      Assert.Single(Directory.GetFiles(StockFolder(), "*.stock.json"))
      Assert.Empty(Stock.Sales)

      Saved("TrueSKU", "APIToken") = "token-7"
      TrueSKU.EnableTrueSKU(True)
      CollectMod.TransferToCollected(New CollectCls With {.Channel = "Shop", .Records = Indexed(Sale("T1", "A", "B"), Sale("T2", "C"))})
      ' The queue's timer sends a file every ten seconds; its tick (RunStockWorker) is run here.
      PumpUntil(Function()
                  TrueSKU.RunStockWorker()
                  Return Stock.Sales.Count = 3 AndAlso Directory.GetFiles(StockFolder(), "*.stock.json").Length = 0
                End Function, 30)
      Assert.Equal({"T0", "T1", "T2"}, Stock.Sales.Select(Function(s) s.OrderId).OrderBy(Function(s) s))
      Assert.Equal({"A", "B"}, Stock.Sales.Single(Function(s) s.OrderId = "T1").Lines.Select(Function(l) l.Key))
      Assert.Equal("shop", Stock.Sales(0).Channel)
      Assert.Empty(Directory.GetFiles(StockFolder(), "*.stock.json"))
      Assert.Equal("TrueSKU connected", MainFrm.StockStatus.Text)
    End Using
  End Sub

#End Region

#Region "Email"

  ''' <summary>The mail server settings (email options) for a server on 127.0.0.1.</summary>
  Private Sub MailSettings(Server As SmtpHost.SmtpServer, Password As String)
    Saved("Email", "Host") = "127.0.0.1"
    Saved("Email", "Port") = CStr(Server.Port)
    Saved("Email", "Username") = Server.User
    Saved("Email", "Password") = ""
    Ini.Enc("Email", "Password") = Password
    Saved("Email", "SSL") = "false"
    Saved("Email", "StartTLS") = "false"
    Saved("Email", "Name") = "Tea Shop"
    Saved("Email", "From") = "shop@example.com"
    Saved("Email", "Reply") = "help@example.com"
    Saved("Email", "Test") = "false"
  End Sub

  ''' <summary>An email template as the template editor keeps it in the mail folder.</summary>
  Private Shared Function MailTemplate(Name As String) As String
    Dim File = MailFolder() & Name & ".eml"
    Using Mail As New Chilkat.Email
      Mail.Subject = "Your order {SaleID}"
      Mail.SetHtmlBody("<p>Hello {CusName}, order {SaleID} is on its way.</p>")
      Mail.SaveEml(File)
    End Using
    Return File
  End Function

  ''' <summary>Waits (pumping the window messages) until the mail index holds the mails of these
  ''' subjects in Folder, and returns those.</summary>
  Private Shared Function MailsIn(Folder As String, ParamArray Subjects As String()) As EmailMod.MailIndexStruct()
    Dim Found = Function() EmailMod.GetMailIndex(Folder).Where(Function(m) Subjects.Contains(m.Subject)).ToArray
    PumpUntil(Function() Found().Length >= Subjects.Length, 30)
    Return Found()
  End Function

  ' Emails to customers: the template chosen is filled from each sale and queued; the queue goes
  ' out through the mail server of the email options and the mails sent are kept in the sent folder
  ' and the history as sent. The main window's mail button shows the Emails feature refused.
  <Fact>
  Public Sub QueuedEmailsGoOutThroughTheMailServer()
    Using Server As New SmtpHost.SmtpServer("shop@example.com", "pw")
      MailSettings(Server, "pw")
      EmailMod.QueueEmails({Sale("E1", "A")}, MailTemplate("Dispatched"), Now)
      Dim Sent = MailsIn(EmailMod.SentFolder, "Your order E1").Single
      Assert.Equal("Success", Sent.Status)
      Assert.True(File.Exists(Sent.Path))
      Dim Message = Server.Messages.Single(Function(m) m.Recipients.Contains("annE1@example.com"))
      Dim Mime = MimeKit.MimeMessage.Load(New MemoryStream(System.Text.Encoding.UTF8.GetBytes(Message.Data)))
      Assert.Equal("Your order E1", Mime.Subject)
      Assert.Contains("Hello Ann Lee, order E1 is on its way.", Mime.HtmlBody)
      Assert.Equal("shop@example.com", Message.From)
      Assert.Equal("help@example.com", Mime.ReplyTo.Mailboxes.Single.Address)
    End Using
    ' The queue ends by showing the mail button's state again.
    PumpUntil(Function() MainFrm.btEmail.Text = "Silver or Gold subscription required to send emails", 30)
    Assert.Equal("Silver or Gold subscription required to send emails", MainFrm.btEmail.Text)
  End Sub

  ' Test mode: with no choice saved, the email options show test mode on, and the mails go to the
  ' reply address instead of the customers.
  <Fact>
  Public Sub WithNoTestModeSavedMailsGoToTheReplyAddress()
    Using Server As New SmtpHost.SmtpServer("shop@example.com", "pw")
      MailSettings(Server, "pw")
      Ini.DeleteValue("Email", "Test")
      EmailMod.QueueEmails({Sale("T1", "A")}, MailTemplate("Trial"), Now)
      MailsIn(EmailMod.SentFolder, "Your order T1")
      Assert.Equal({"help@example.com"}, Server.Messages.SelectMany(Function(m) m.Recipients))
    End Using
  End Sub

  ' Who gets a mail: sales without a valid address, addresses on the excluded list and, with the
  ' option on, Amazon's relay addresses get none; a mail the server refuses is kept in the failed
  ' folder with the server's reason, the others go out.
  <Fact>
  Public Sub MailsGoOnlyToValidAddressesAndRefusedOnesAreKeptAsFailed()
    Using Server As New SmtpHost.SmtpServer("shop@example.com", "pw")
      MailSettings(Server, "pw")
      Saved("Email", "Exclude") = "true"
      File.WriteAllText(MailFolder() & "Excluded.txt", "annX2@example.com")
      Server.Unknown.Add("annX4@example.com")
      Dim Sales = {Sale("X1", "A"), Sale("X2", "A"), Sale("X3", "A"), Sale("X4", "A"), Sale("X5", "A")}
      Sales(0).Customer.Email = "not an address"
      Sales(2).Customer.Email = "abc123@marketplace.amazon.co.uk"
      EmailMod.QueueEmails(Sales, MailTemplate("Refused"), Now)
      Dim Failed = MailsIn(EmailMod.FailFolder, "Your order X4")
      Dim Sent = MailsIn(EmailMod.SentFolder, "Your order X5")
      Assert.Empty(EmailMod.GetMailIndex(EmailMod.SentFolder).Where(Function(m) {"Your order X1", "Your order X2", "Your order X3"}.Contains(m.Subject)))
      Assert.Equal({"Your order X4"}, Failed.Select(Function(m) m.Subject))
      Assert.Contains("User unknown", Failed(0).Status)
      Assert.Equal({"Your order X5"}, Sent.Select(Function(m) m.Subject))
      Assert.Equal({"annX5@example.com"}, Server.Messages.SelectMany(Function(m) m.Recipients))
      File.Delete(MailFolder() & "Excluded.txt")
    End Using
  End Sub

#End Region

#Region "Sync"

  ''' <summary>The sync options of this PC (PC1, identifier Ident) with the shared folder Remote.</summary>
  Private Sub SyncSettings(Remote As String, Ident As String)
    Saved("Sync", "NetRoot") = Remote
    Saved("Sync", "Name") = "PC1"
    Saved("Sync", "Enabled") = "true"
    Saved("System", "Ident") = Ident
    CacheGlobals()
  End Sub

  ''' <summary>
  ''' Starts a sync as EnableFolderSync does once the Syncing feature passes, and waits for its end.
  ''' </summary>
  Private Shared Sub RunFolderSync(Mode As FolderSync.SyncModeEnum)
    FolderSync.SyncMode = Mode
    MainFrm.btSync.Text = ""
    FolderSync.BGStartFolderSync()
    PumpUntil(Function() MainFrm.btSync.Text > "", 30)
  End Sub

  ''' <summary>A sync file named as the program names them: the UTC file time of When, the PC's name.</summary>
  Private Shared Function SyncFile(Folder As String, At As Date, PC As String, Id As String) As String
    Dim File = Path.Combine(Folder, $"{At.ToFileTimeUtc}_{PC}.records")
    Directory.CreateDirectory(Folder)
    Dim Rec = Sale(Id, "S")
    Rec.Luid = "L" & Id
    WriteRecords(File, {Rec})
    Return File
  End Function

  ' Sync between PCs over a shared folder: this PC's new archive file goes to the shared folder and
  ' the other PC's file comes into this PC's archive and its sale into the archive records. The
  ' Syncing feature itself is refused below Gold (the sync button says so); the sync runs as the
  ' program starts it once the feature passes.
  <Fact>
  Public Sub FolderSyncExchangesArchiveFilesBetweenPCs()
    Dim Remote = Path.Combine(Work, "shared")
    SyncSettings(Remote, "11")
    FolderSync.EnableFolderSync()
    Assert.Equal("Silver or Gold subscription is required for syncing", MainFrm.btSync.Text)

    Dim Theirs = SyncFile(Path.Combine(Remote, "archive"), Now, "PC2", "Y" & Now.Ticks)
    Dim Mine = SyncFile(Gbl.LocalArchive, Now.AddSeconds(1), "PC1", "M1")
    RunFolderSync(FolderSync.SyncModeEnum.Records)
    Assert.StartsWith("Sync active", MainFrm.btSync.Text)
    Assert.True(File.Exists(Path.Combine(Remote, "archive", Path.GetFileName(Mine))))
    Assert.True(File.Exists(Gbl.LocalArchive & Path.GetFileName(Theirs)))
    Dim TheirSale = ReadRecords(Theirs).Single.SaleID
    Assert.Single(ArchiveMod.ArchiveRecords(Today, Today).Where(Function(r) r.SaleID = TheirSale))
    Assert.True(File.Exists(Path.Combine(Remote, "system", RegStatus.Serial & ".user")))
  End Sub

  ' Which files a sync takes: a file already on both sides is not copied again, a conflicted copy
  ' in the shared folder ("name (1).records") is never taken, and files older than four weeks move
  ' into month folders on both sides. Two PCs with the same identifier stop the sync.
  <Fact>
  Public Sub FolderSyncTakesOnlyNewFilesAndFilesAwayOldOnes()
    Dim Remote = Path.Combine(Work, "shared")
    SyncSettings(Remote, "21")
    Dim Shared_ = Path.Combine(Remote, "archive")
    Dim Both = SyncFile(Shared_, Now.AddMinutes(-5), "PC2", "B1")
    File.Copy(Both, Gbl.LocalArchive & Path.GetFileName(Both), True)
    File.SetLastWriteTime(Gbl.LocalArchive & Path.GetFileName(Both), New Date(2001, 1, 1))
    Dim Conflict = SyncFile(Shared_, Now, "PC2 (1)", "C1")
    Dim Old = Now.AddDays(-40)
    Dim OldMine = SyncFile(Gbl.LocalArchive, Old, "PC1", "O1")
    Dim OldTheirs = SyncFile(Shared_, Old.AddSeconds(1), "PC2", "O2")
    RunFolderSync(FolderSync.SyncModeEnum.Records)

    Assert.Equal(New Date(2001, 1, 1), File.GetLastWriteTime(Gbl.LocalArchive & Path.GetFileName(Both)))
    Assert.False(File.Exists(Gbl.LocalArchive & Path.GetFileName(Conflict)))
    Dim Month = YearMonthName(Old.ToUniversalTime)
    For Each Moved In {Path.GetFileName(OldMine), Path.GetFileName(OldTheirs)}
      Assert.True(File.Exists(Path.Combine(Gbl.LocalArchive & Month, Moved)), "local " & Moved)
      Assert.True(File.Exists(Path.Combine(Shared_, Month, Moved)), "shared " & Moved)
      Assert.False(File.Exists(Path.Combine(Shared_, Moved)))
    Next

    File.WriteAllText(Path.Combine(Gbl.LocalSystem, "other.user"), $"PC3:21:{Now.ToFileTime}")
    Dim Late = SyncFile(Gbl.LocalArchive, Now.AddSeconds(5), "PC1", "L1")
    Using Reply As New Answers
      RunFolderSync(FolderSync.SyncModeEnum.Records)
      Assert.Contains(Reply.Messages, Function(m) m.StartsWith("Two or more PCs have the same PC identifier - 21"))
    End Using
    Assert.False(File.Exists(Path.Combine(Shared_, Path.GetFileName(Late))))
    File.Delete(Path.Combine(Gbl.LocalSystem, "other.user"))
  End Sub

  ' A delete that another PC synced (its .remove file) takes the deleted sales off this PC's trail
  ' by their trail ids.
  <Fact>
  Public Sub SyncedRemoveTakesTheSalesOffTheTrail()
    Dim Rec = Sale("R1", "S")
    Rec.Luid = "0005R1"
    Rec.Status.TrailState = TrailMod.TrailStateEnum.Collected
    TrailMod.SetTrailStatus(Rec.Status, Rec.TrailID)
    Assert.NotEqual(TickActionEnum.None, TrailMod.TickStatus(Rec.TrailID))
    Dim Remove = Path.Combine(Work, "1.remove")
    FileMod.WriteSerial(Remove, New FolderSync.DeleteStruct With {.Luid = Rec.Luid, .TrailID = Rec.TrailID, .Origin = FolderSync.DeleteEnum.Archive})
    FolderSync.MergeRemoveFile(Remove)
    Assert.Equal(TickActionEnum.None, TrailMod.TickStatus(Rec.TrailID))
  End Sub

#End Region

#Region "Backup"

  ' The backup check of the main window's quarter-hour timer starts the backup program (003) for the
  ' backup folder of the settings: it copies the data folder into the folder of the day, and the
  ' notification shows the last backup.
  <Fact>
  Public Sub BackupCheckStartsTheBackupProgram()
    Dim Folder = Path.Combine(Work, "backup") & Path.DirectorySeparatorChar
    Dim Day = Folder & Today.ToString("ddd")
    Directory.CreateDirectory(Day)
    Directory.SetLastWriteTime(Day, Now.AddHours(-2))
    Saved("Backup", "Folder") = Folder
    Saved.Save()
    File.WriteAllText(DataFolder & "backup-check.txt", "backed up")
    MainFrm.GetType.GetMethod("tEvents_Tick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(MainFrm, {MainFrm, EventArgs.Empty})
    PumpUntil(Function() File.Exists(Path.Combine(Day, "backup-check.txt")), 30)
    Assert.Equal("backed up", File.ReadAllText(Path.Combine(Day, "backup-check.txt")))
    Assert.True(File.Exists(Path.Combine(Day, "settings.ini")))
    Assert.Contains("Last Backup", MainFrm.LstInfo.GetItem("backup").Html)
  End Sub

  ' When no backup starts: a backup folder inside the program's data folder or one that is missing
  ' (each told in the notifications), and a day folder already written this hour.
  <Fact>
  Public Sub BackupStartsOnlyForAValidFolderNotWrittenThisHour()
    Saved("Backup", "Folder") = DataFolder & "Backups"
    Backup.CheckLastBackup()
    Assert.Contains("System folder cannot be used for backup", MainFrm.LstInfo.GetItem("Backup").Html)
    Saved("Backup", "Folder") = Path.Combine(Work, "missing")
    Backup.CheckLastBackup()
    Assert.Contains("Backup folder cannot be found", MainFrm.LstInfo.GetItem("Backup").Html)

    Dim Folder = Path.Combine(Work, "recent") & Path.DirectorySeparatorChar
    Directory.CreateDirectory(Folder & Today.ToString("ddd"))
    Saved("Backup", "Folder") = Folder
    Saved.Save()
    Backup.CheckLastBackup()
    Threading.Thread.Sleep(3000)
    Assert.Empty(Directory.GetFileSystemEntries(Folder & Today.ToString("ddd")))
  End Sub

  ' Settings > Restore from backup: the dialog lists the day's files of the backup folder, and the
  ' ticked ones are restored over the data folder's files, in their sub-folders. Without a backup
  ' folder it says so and stays open, filtering an empty list.
  <Fact>
  Public Sub BackupFilesAreRestoredOverTheDataFolder()
    Saved("Backup", "Folder") = Path.Combine(Work, "missing")
    Using Reply As New Answers, Dlg As New RecoverBackupDlg
      Dlg.Show()
      Application.DoEvents()
      Assert.Contains("Cannot find backup folder, please choose a folder", Reply.Messages)
      Dlg.TxtFilter.Text = "restored"
      GetType(RecoverBackupDlg).GetMethod("TxtFilter_TypingStopped", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Dlg, Nothing)
      Assert.StartsWith($"Showing 0 files for {Dlg.BoxDay.Text} filtered by 'restored'", Dlg.LblMessage.Text)
    End Using
    Dim Day = Path.Combine(Work, "restore", Today.ToString("ddd"), "Layouts")
    Directory.CreateDirectory(Day)
    File.WriteAllText(Path.Combine(Day, "restored.txt"), "from backup")
    Saved("Backup", "Folder") = Path.Combine(Work, "restore")
    Using Reply As New Answers, Dlg As New RecoverBackupDlg
      Dlg.Show()
      Application.DoEvents()
      Assert.StartsWith($"Showing 1 files for {Dlg.BoxDay.Text}", Dlg.LblMessage.Text)
      ' The tick of the row's box, as the list's page reports it.
      GetType(RecoverBackupDlg).GetMethod("TblFiles_CheckClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Dlg, {0, 0, True})
      ' A ticked file is restored to its own place after another day is picked.
      Dlg.BoxDay.SelectedIndex = (Dlg.BoxDay.SelectedIndex + 1) Mod 7
      Dlg.BtnRestore.PerformClick()
      Assert.Contains("All files successfully restored with no errors", Reply.Messages)
    End Using
    Assert.Equal("from backup", File.ReadAllText(Path.Combine(DataFolder, "Layouts", "restored.txt")))
  End Sub

  ' Recovery of the current records (a repair task of the settings): the sync folder's files of
  ' the last weeks are replayed oldest first, so the newest copy of a sale wins, and once confirmed
  ' they become the current records.
  <Fact>
  Public Sub CurrentRecordsAreRecoveredFromTheSyncFiles()
    ' A save of the record screen still due from an earlier change would write over the recovery.
    PumpUntil(Function() Not RecordTab.IsBusy, 10)
    Dim First = Sale("RC1", "A"), Second = Sale("RC2", "B")
    First.Status.TrailState = TrailMod.TrailStateEnum.Collected
    Second.Status.TrailState = TrailMod.TrailStateEnum.Collected
    Dim Older = Gbl.LocalArchive & $"{Now.AddMinutes(-2).ToFileTimeUtc}_PC1.records"
    WriteRecords(Older, Indexed(First, Second))
    File.SetLastWriteTime(Older, Now.AddMinutes(-2))
    First.ShipMethod = "Express"
    WriteRecords(Gbl.LocalArchive & $"{Now.ToFileTimeUtc}_PC1.records", Indexed(First))
    Using Reply As New Answers
      Recover.QueryRecoverCurrent()
      Assert.Contains(Reply.Messages, Function(m) m.StartsWith("Complete current record recovery?"))
    End Using
    Dim Current = ReadRecords(CurrFile)
    Assert.Equal("Express", Current.Single(Function(r) r.SaleID = "RC1").ShipMethod)
    Assert.Single(Current.Where(Function(r) r.SaleID = "RC2"))
  End Sub

  ' A split in the sync folder replaces its sale with the parts, and later copies of the sales
  ' after it still find their own records.
  <Fact>
  Public Sub CurrentRecoveryReplaysSplitsFromTheSyncFiles()
    PumpUntil(Function() Not RecordTab.IsBusy, 10)
    Dim First = Sale("RS1", "A", "B"), Second = Sale("RS2", "C")
    First.Status.TrailState = TrailMod.TrailStateEnum.Collected
    Second.Status.TrailState = TrailMod.TrailStateEnum.Collected
    Dim Part = First
    Part.Guid = Guid.NewGuid.ToString("N")
    Dim Files = {Gbl.LocalArchive & $"{Now.ToFileTimeUtc}_PC1.records", Gbl.LocalSplit & $"{Now.ToFileTimeUtc}_PC1.split"}
    WriteRecords(Files(0), Indexed(First, Second))
    WriteRecords(Files(1), Indexed(First, Part))
    File.SetLastWriteTime(Files(0), Now.AddMinutes(-2))
    File.SetLastWriteTime(Files(1), Now.AddMinutes(-1))
    Second.ShipMethod = "Express"
    WriteRecords(Gbl.LocalArchive & $"{Now.ToFileTimeUtc + 1}_PC1.records", Indexed(Second))
    Using Reply As New Answers
      Recover.QueryRecoverCurrent()
    End Using
    Dim Current = ReadRecords(CurrFile)
    Assert.Equal(2, Current.Count(Function(r) r.SaleID = "RS1"))
    Assert.Equal("Express", Current.Single(Function(r) r.SaleID = "RS2").ShipMethod)
  End Sub

#End Region

#Region "Conversions"

  ' Conversions (on with a translator key): the day's euro rates come from the central bank and are
  ' kept as sender-currency rates a unit; a sale prepared for the records then carries its
  ' currency's rate, and its titles the translation into the user's language.
  <Fact>
  Public Sub SalesGetTheDaysRateAndTranslatedTitles()
    Using Hosts As New ServiceHosts.HostServer
      Dim Bank As New ServiceHosts.EcbRates
      Bank.Rates("USD") = 1.1D
      Bank.Rates("JPY") = 160D
      Bank.Rates("GBP") = 0.85D
      Hosts.Add("www.ecb.europa.eu", AddressOf Bank.Serve)
      Dim Words As New ServiceHosts.Translator, Down = False
      Words.Keys.Add("key-1")
      Words.Phrases.Add(New Dictionary(Of String, String) From {{"fr", "Tasse en porcelaine"}, {"en", "Porcelain cup"}})
      Words.Phrases.Add(New Dictionary(Of String, String) From {{"fr", "Tasse bleue"}, {"en", "Blue cup"}})
      Hosts.Add("api.cognitive.microsoft.com", AddressOf Words.ServeToken)
      Hosts.Add("api.microsofttranslator.com", Function(r) If(Down, New ServiceHosts.HostReply("", 503, "text/html"), Words.ServeSoap(r)))
      Saved("Convert", "ClientKey") = ""
      Ini.Enc("Convert", "ClientKey") = "key-1"
      Saved("Sender", "Country") = "United Kingdom"
      CacheGlobals()
      File.Delete(DataFolder & "exchange.rates")

      Assert.True(Convert.StartConversions())
      Dim Rec = Sale("R1", "A")
      Rec.Invoice.Currency = "USD"
      Rec.Invoice.Items(0).Title = "Tasse en porcelaine"
      CollectMod.PrepareRecord(Rec)
      ' A title the service fails on is not kept: it is translated once the service is back.
      Dim Failed = Sale("R2", "B"), Again = Sale("R3", "B")
      Failed.Invoice.Items(0).Title = "Tasse bleue"
      Again.Invoice.Items(0).Title = "Tasse bleue"
      Down = True
      CollectMod.PrepareRecord(Failed)
      Down = False
      CollectMod.PrepareRecord(Again)
      Convert.FinishConversions()
      Convert.ConvertEnabled = False

      Assert.Equal(0.772727D, Rec.Invoice.Exchange)
      Assert.Equal({"fr", "Porcelain cup"}, {Rec.Invoice.Items(0).Lang, Rec.Invoice.Items(0).Trans})
      Assert.Equal({"fr", "Blue cup"}, {Again.Invoice.Items(0).Lang, Again.Invoice.Items(0).Trans})
      Dim Kept = CType(ReadSerial(DataFolder & "exchange.rates"), Convert.ExchangeStruct())
      Assert.Equal({"USD:0.772727", "JPY:0.005312", "EUR:0.85"}, Kept.Select(Function(r) $"{r.Name}:{r.Rate}"))
    End Using
  End Sub

  ' The kept translations (Edit translations): deleting the ticked ones of a filtered list leaves
  ' the filter's rows on show.
  <Fact>
  Public Sub DeletedTranslationsKeepTheFilter()
    Using Dlg As New TranslateDlg
      Dlg.Translates = {New Convert.TranslateStruct With {.Index = 0, .Native = "Tasse", .Lang = "fr", .Local = "Cup"},
                        New Convert.TranslateStruct With {.Index = 1, .Native = "Teller", .Lang = "de", .Local = "Plate"},
                        New Convert.TranslateStruct With {.Index = 2, .Native = "Tasse bleue", .Lang = "fr", .Local = "Blue cup"}}
      Dlg.Show()
      Dlg.txFilter.Text = "Tasse"
      GetType(TranslateDlg).GetMethod("FilterTranslations", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Dlg, Nothing)
      ' Shown sorted by the native text, so "Tasse" is first.
      Dlg.Translates(0).Checked = True
      GetType(TranslateDlg).GetMethod("DeleteTranslations", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Dlg, Nothing)
      Assert.Equal("2 translations, 1 filtered, 0 selected", Dlg.lbCaption.Text)
    End Using
  End Sub

#End Region

#Region "Updates and custom images"

  ' Updates: a release newer than this version is downloaded to the temporary folder (the installer
  ' runs once the program closes), and only once; a release that is not newer is not fetched.
  <Fact>
  Public Sub ANewerReleaseIsDownloadedOnce()
    Using Hosts As New ServiceHosts.HostServer
      Dim Vendor As New ServiceHosts.VendorUpdates
      Dim Newer = $"{PPVersion.Major + 1}.0.0.1"
      Vendor.Builds("update") = New ServiceHosts.VendorUpdates.Build With {.Version = Newer, .Installer = {77, 90, 1, 2, 3}}
      Hosts.Add("vendor.example", AddressOf Vendor.Serve)
      Saved("System", "Update") = "0"
      Dim Installer = TempFolder() & "update.exe"
      File.Delete(Installer)
      Updates.CheckForUpdate()
      Assert.Equal({77, 90, 1, 2, 3}, File.ReadAllBytes(Installer).Select(Function(b) CInt(b)))
      Assert.Equal(Updates.VLong(Newer), Updates.DownloadVersion)
      File.Delete(Installer)
      Updates.CheckForUpdate()
      Assert.False(File.Exists(Installer))
      Vendor.Builds("update").Version = PPVersion.ToString
      Saved("System", "Update") = "0"
      Updates.CheckForUpdate()
      Assert.False(File.Exists(Installer))
    End Using
  End Sub

  ' Custom images: when a sale is passed on to the records, the images its buyer's personalisation
  ' names are downloaded into the item's custom folder, and the resize program (004) started on the
  ' folder shrinks them to the width set.
  <Fact>
  Public Sub CustomImagesAreDownloadedAndResized()
    Using Hosts As New ServiceHosts.HostServer
      Dim Cdn As New ServiceHosts.ShopifyFiles
      Using Picture As New Bitmap(400, 200), Stream As New MemoryStream
        Picture.Save(Stream, Imaging.ImageFormat.Png)
        Cdn.Files("/s/files/1/0001/photo.png") = Stream.ToArray
      End Using
      Hosts.Add("cdn.shopify.com", AddressOf Cdn.Serve)
      Saved("Item Images", "ReduceCustom") = "100"
      CacheGlobals()
      Dim Rec = Sale("C1", "MUG")
      Rec.Invoice.Items(0).Key = "K" & Guid.NewGuid.ToString("N")
      Rec.Invoice.Items(0).Custom = "{""channel"":""shopify"",""url"":"""",""Photo"":""https://cdn.shopify.com/s/files/1/0001/photo.png""}"
      CollectMod.TransferToCollected(New CollectCls With {.Channel = "Shop", .Records = Indexed(Rec)})
      Dim Only = CustomFolder() & Rec.Invoice.Items(0).Key & Path.DirectorySeparatorChar & "photo.png"
      ' The queue downloads on a pool thread, at times slow to start here (sounds played under Mono
      ' hold pool threads); the program waits two seconds for the resize program.
      PumpUntil(Function() Width(Only) = 100, 60)
      Assert.Equal(100, Width(Only))
    End Using
  End Sub

  ' Support: the main window's Tools > Send secure information lists the program's logs and sends
  ' those chosen to the support host; it refuses here, and the program says so.
  <Fact>
  Public Sub SupportDialogSendsTheChosenLogs()
    File.WriteAllText(HistoryFolder() & "Program Log 01-01-2024.txt", "a line of the log")
    Using Hosts As New ServiceHosts.HostServer, Reply As New Answers
      Hosts.Add("support.example", Function(Request) New ServiceHosts.HostReply("refused", 403))
      Reply.Window(Of SafeSendDlg)(Sub(Dlg)
                                     Dlg.LstLogs.SetItemChecked(Dlg.LstLogs.FindStringExact("Program Log 01-01-2024.txt"), True)
                                     Dlg.BtnSend.PerformClick()
                                     Dlg.BtnClose.PerformClick()
                                   End Sub)
      MainFrm.mnSafeSend.PerformClick()
      Assert.Equal({"There was an error sending your information, please try again"}, Reply.Messages)
      Assert.Contains("&n[]=Program+Log+01-01-2024.txt&f[]=", Hosts.Received.Single.Text)
    End Using
  End Sub

#End Region

  ''' <summary>The width of an image file, 0 while it can't be read.</summary>
  Private Shared Function Width(File As String) As Integer
    Try
      Using Picture = Image.FromStream(New MemoryStream(IO.File.ReadAllBytes(File)))
        Return Picture.Width
      End Using
    Catch ex As Exception
      Return 0
    End Try
  End Function

  ''' <summary>The sales, each with its position as its index (as a collect's queue holds them).</summary>
  Private Shared Function Indexed(ParamArray Sales As RecordStruct()) As RecordStruct()
    For Index = 0 To Sales.Length - 1
      Sales(Index).Index = Index
    Next
    Return Sales
  End Function

  ''' <summary>A sale with one item (quantity 2) for each SKU.</summary>
  Private Shared Function Sale(Id As String, ParamArray Skus As String()) As RecordStruct
    Dim Rec As New RecordStruct With {.Channel = "Shop", .SellerID = "Seller", .SaleID = Id, .SaleDate = Today,
                                      .BuyerID = "buyer" & Id, .Guid = Guid.NewGuid.ToString("N"), .BuyerNotes1 = "", .BuyerNotes2 = ""}
    Rec.Customer.Name = "Ann Lee"
    Rec.Customer.Email = $"ann{Id}@example.com"
    Rec.Customer.Address = $"Ann Lee{vbCrLf}1 High St{vbCrLf}Leeds{vbCrLf}LS1 1AA{vbCrLf}UNITED KINGDOM"
    Rec.Delivery = Rec.Customer
    Rec.Invoice.Currency = "GBP"
    Rec.Invoice.Items = Skus.Select(Function(s, i) New ItemStruct With {.Index = i, .Title = "Item " & s, .SKU = s, .Quantity = 2, .Cost = 4.5D, .Total = 9D}).ToArray
    Rec.Invoice.Total = 9D * Skus.Length
    Return Rec
  End Function

End Class

''' <summary>
''' Program settings a test changes, put back as they were when it ends.
''' </summary>
Friend NotInheritable Class Settings
  Implements IDisposable

  Private ReadOnly Before As New List(Of Tuple(Of String, String, String))
  Private Written As Boolean

  Default Public WriteOnly Property Item(Section As String, Name As String) As String
    Set(value As String)
      Before.Add(Tuple.Create(Section, Name, If(Ini.ValueExists(Section, Name), Ini.Item(Section, Name), Nothing)))
      Ini.Item(Section, Name) = value
    End Set
  End Property

  ''' <summary>Writes the settings file, as the settings screen does (other programs read it).</summary>
  Public Sub Save()
    File.WriteAllText(Ini.RegFile, Ini.ToString)
    Written = True
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    Before.Reverse()
    For Each Value In Before
      If Value.Item3 Is Nothing Then Ini.DeleteValue(Value.Item1, Value.Item2) Else Ini.Item(Value.Item1, Value.Item2) = Value.Item3
    Next
    Before.Clear()
    If Written Then File.WriteAllText(Ini.RegFile, Ini.ToString)
  End Sub
End Class

''' <summary>
''' Answers the modal windows a job opens, on the test's thread while the window's loop runs: a
''' file dialog takes the next path queued (none: cancelled), a message box the next button queued
''' (none: its first), any other window of a type given its action. Every message shown is kept.
''' </summary>
Friend NotInheritable Class Answers
  Implements IDisposable

  Private WithEvents Clock As New Windows.Forms.Timer With {.Interval = 100}
  Private ReadOnly Files As New Queue(Of String)
  Private ReadOnly Buttons As New Queue(Of Integer)
  Private ReadOnly Actions As New List(Of KeyValuePair(Of Type, Action(Of Form)))
  Private ReadOnly Done As New HashSet(Of Form)
  Public ReadOnly Messages As New List(Of String)

  Sub New()
    Clock.Start()
  End Sub

  Public Function File(Path As String) As Answers
    Files.Enqueue(Path)
    Return Me
  End Function

  Public Function Button(Number As Integer) As Answers
    Buttons.Enqueue(Number)
    Return Me
  End Function

  Public Function Window(Of T As Form)(Act As Action(Of T)) As Answers
    Actions.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) Act(CType(f, T))))
    Return Me
  End Function

  Private Sub Clock_Tick(sender As Object, e As EventArgs) Handles Clock.Tick
    For Each Open In Application.OpenForms.Cast(Of Form).ToArray
      If Not Open.Visible OrElse Done.Contains(Open) Then Continue For
      If Open.GetType.FullName = "System.Windows.Forms.CommonDialog+DialogForm" Then
        Done.Add(Open)
        If Files.Count = 0 Then
          Open.DialogResult = DialogResult.Cancel
        Else
          All(Open).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = Files.Dequeue
          Dim Accept = All(Open).OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save")
          Open.BeginInvoke(New Action(AddressOf Accept.PerformClick))
        End If
      ElseIf TypeOf Open Is MessageDlg Then
        Done.Add(Open)
        Dim Box = CType(Open, MessageDlg)
        Messages.Add(Box.LblCaption.Text & If(Box.LblInfo.Visible, vbLf & Box.LblInfo.Text, ""))
        Dim Chosen = {Box.Button1, Box.Button2, Box.Button3, Box.Button4}(If(Buttons.Count > 0, Buttons.Dequeue, 1) - 1)
        Open.BeginInvoke(New Action(AddressOf Chosen.PerformClick))
      Else
        Dim Match = Actions.FirstOrDefault(Function(a) a.Key.IsInstanceOfType(Open))
        If Match.Key IsNot Nothing Then
          Done.Add(Open)
          ' Run after this tick, so windows the action opens are answered too.
          Dim Form = Open
          Open.BeginInvoke(New Action(Sub()
                                        Try
                                          Match.Value.Invoke(Form)
                                        Catch ex As Exception
                                          Console.WriteLine(ex.ToString)
                                          Throw
                                        End Try
                                      End Sub))
        End If
      End If
    Next
  End Sub

  Private Shared Iterator Function All(Parent As Control) As IEnumerable(Of Control)
    For Each Child As Control In Parent.Controls
      Yield Child
      For Each Nested In All(Child)
        Yield Nested
      Next
    Next
  End Function

  Public Sub Dispose() Implements IDisposable.Dispose
    Clock.Stop()
    Clock.Dispose()
  End Sub
End Class
