' Builds CSV batch files of shipping orders for a desktop label application that watches a folder,
' then waits for its result files and label PDFs and writes tracking numbers, label images or
' errors back onto the records. Batch work runs StartRMLabels to reset state and folders, then
' QueueRMBatch, which splits records into files of at most 50 item rows, then ProcessRMResults,
' which consumes one result file per batch name held in BulkFiles. BulkRows links each result row
' back to a record index, so the row numbering in QueueBatchLabel and the rows written by
' AddCnDRecord must stay in step. GetDesktopLabel runs the same cycle for a single record and
' reads its one result directly.
Imports Microsoft.VisualBasic.FileIO
Public Module ClicknDropLabel

    Private BatchCount As Integer
    Private BatchName As String
    ''' <summary>
    ''' Module fields initialise in declaration order, so WatchPath is set before the three
    ''' subfolder paths built from it.
    ''' </summary>
    Private WatchPath As String = $"{SpecialDirectories.MyDocuments}\Click & Drop Desktop\Watch\"
    Private ResultPath As String = CheckFolder($"{WatchPath}Results\")
    Private LabelPath As String = CheckFolder($"{WatchPath}Labels\")
    Private ProcessPath As String = CheckFolder($"{WatchPath}Processed\")
    ''' <summary>
    ''' Maps "batchname_rownumber," to the record's index in the caller's array; RowRecord rebuilds
    ''' the same key, trailing comma included, from each result row.
    ''' </summary>
    Private BulkRows As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' Batch names written to the watch folder and not yet answered; ProcessRMResults loops until
    ''' this is empty.
    ''' </summary>
    Private BulkFiles As New List(Of String)
    Private TradingNames As New Dictionary(Of String, String)
    ''' <summary>
    ''' Refreshed by LoadTradingNames each time a header is written, so the header and the records
    ''' appended after it follow the same column layout.
    ''' </summary>
    Private ExportV2 As Boolean = False
    Private BatchData As New Text.StringBuilder
    Private Rotate As Object = 0

    Public ReadOnly Property IsClicknDropRunning As Boolean
        Get
            ' Counts processes whose names start with the application's name prefix; the property
            ' is True only when that count is exactly four.
            Dim Count As Integer = (From P As Process In Process.GetProcesses Where P.ProcessName.StartsWith("Click & Drop")).Count
            Return Count = 4
        End Get
    End Property
    ''' <summary>
    ''' The ExportV2 flag renames the date column and appends four columns, which AddCnDRecord fills
    ''' only when the same flag is set.
    ''' </summary>
    Friend Sub AddCnDHeader(ByRef Data As Text.StringBuilder)

        LoadTradingNames()
        Data.Append("Full name,Address line 1,Address line 2,City,County,Postcode,Country,Phone,Email,")
        Data.Append("Order reference,Special instructions,Weight,Package size,Service code,Unit price,Unit weight,Quantity,")
        Data.Append("Name,Customs code,Customs description,Country of origin,Shipping cost,Total,Currency code,")
        If ExportV2 Then
            Data.Append("Planned despatch date,")
        Else
            Data.Append("Date,")
        End If
        Data.Append("Department,Obtain a signature,Email notification,SMS notification,Guaranteed Saturday delivery,Consequential loss")
        If ExportV2 Then Data.Append(",Trading Name,Tag,Identifier (SKU),IOSS Number")
        Data.AppendLine()

    End Sub
    ''' <summary>
    ''' Appends one CSV row per invoice item with a non-negative total, repeating the address and
    ''' order columns on each row; QueueBatchLabel counts rows with the same filter, so both must
    ''' change together.
    ''' </summary>
    Friend Sub AddCnDRecord(Record As RecordStruct, Send As Date, ByRef Data As Text.StringBuilder)

        Dim Addr As String() = AddLines(Record.Delivery.Address)
        ' A first line with no space gets a "To " prefix, so "Reception" becomes "To Reception".
        Dim Name As String = If(Addr(0).Contains(" "), Addr(0), $"To {Addr(0)}")
        ' The parcel weight is shared across the items, e.g. 1.2 over an ItemCount of 3 gives
        ' 0.400 per unit.
        Dim Weight As Decimal = Record.Carrier.Weight / ItemCount(Record.Invoice.Items)
        Dim Source As String = TradingName(Record)
        Dim FmtCode As String = CarrierAPI.ExportCode(Record.Carrier)
        For Each Itm In Record.Invoice.Items
            If Itm.Total >= 0 Then
                Data.AppendFormat("{0},{1},{2},{3},{4},{5},{6},{7},{8}", Name, Addr(1), Addr(2), Addr(3), Addr(4), Addr(5), Exc(Addr(5), Addr(6)), Record.Delivery.ShipPhone(False), Record.Delivery.Email)
                ' Free-text columns are wrapped in quotes; notes are cut to 25 characters and the
                ' customs description to 50.
                Data.AppendFormat(",{0},""{1}"",{2},{3},{4},{5},{6},{7}", Record.MatchID, Record.BuyerNotes1.ShipNote("").MaxLength(25, True), Record.Carrier.Weight.fWgt("0.000"), Record.Carrier.FormatName, FmtCode, Itm.Cost.fDec2, Weight.fWgt("0.000"), Itm.Quantity)
                Data.AppendFormat(",""{0}"",""{1}"",""{2}"",{3},{4},{5},{6}", ItemId(Itm), Itm.HSCode, Itm.HSName.MaxLength(50, True), Itm.Origin, Record.Invoice.Carriage.fDec2, Record.Invoice.Total.fDec2, Record.Invoice.Currency)
                ' The date column is blank when the send date is at or before the start of today,
                ' otherwise full date and time; the four flags are Y when FormatCode contains S,
                ' E, M or G, in header order.
                Data.AppendFormat(",{0},{1},{2},{3},{4},{5},{6}", If(Send <= Today, "", Send.ToString("dd/MM/yyyy HH:mm:ss")), Record.Carrier.Account, YesNo(Record.Carrier.FormatCode, "S"), YesNo(Record.Carrier.FormatCode, "E"), YesNo(Record.Carrier.FormatCode, "M"), YesNo(Record.Carrier.FormatCode, "G"), Loss(Record.Carrier.FormatClass))
                ' The identifier column is the one-based item index padded to three digits plus
                ' the SKU, e.g. index 0 with SKU "AB1" gives "001 AB1".
                If ExportV2 Then Data.AppendFormat(",""{0}"",""{1}"",""{2:000} {3}"",{4}", Source, Record.Carrier.Notes1, Itm.Index + 1, Itm.SKU, Record.Invoice.IOSSNumber)
                Data.AppendLine()
            End If
        Next

    End Sub
    ''' <summary>
    ''' Returns lines read by AddCnDRecord as name, two street lines, city, county, postcode and
    ''' country, indexes 0 to 6.
    ''' </summary>
    Private Function AddLines(Address As String) As String()

        ' Any error from the lookup or the swaps is skipped, and the lines are returned as they
        ' stand.
        On Error Resume Next

        Dim Lines As String() = Fmt.CarrierLines(Address)
        ' With an empty city slot, an empty second street line or one that looks like a numbered
        ' street ("12 High Street", "Flat 4") lets the county move into the city slot; otherwise
        ' the second street line is taken as the city.
        If Lines(3) = "" Then
            If Lines(2) = "" _
                Or Lines(2) Like "#* *" _
                Or Lines(2) Like "* *#" Then
                Swap(Lines(3), Lines(4))
            Else : Swap(Lines(2), Lines(3))
            End If
        End If

        Return Lines

    End Function
    ''' <summary>
    ''' Deletes files in the Processed folder created more than seven days before today's date.
    ''' </summary>
    Private Sub DeleteProcessed()

        Dim Modified As Date = Today.AddDays(-7)

        Dim Info As New IO.DirectoryInfo(ProcessPath)
        For Each Notice As IO.FileInfo In Info.GetFiles
            If Notice.CreationTime < Modified Then
                Notice.Delete()
            End If
        Next

    End Sub
    ''' <summary>
    ''' Channel Island postcodes override the country column, JE giving JERSEY and GY giving
    ''' GUERNSEY; other countries go through MultiRep with the listed patterns.
    ''' </summary>
    Private Function Exc(PostCode As String, Country As String) As String

        If PostCode.StartsWith("JE") Then Return "JERSEY"
        If PostCode.StartsWith("GY") Then Return "GUERNSEY"

        Return MultiRep(Country, "BOSNIA AND |BOSNIA-|MACEDONIA|MACEDONIA (THE FORMER YUGOSLAV REP. OF)")

    End Function

    ''' <summary>
    ''' Optional customs form: if "&lt;id&gt;-cn.pdf" exists it is saved as image "&lt;id&gt;_002";
    ''' with no file the record is left untouched.
    ''' </summary>
    Private Sub ExtractCN22(ByRef Record As RecordStruct)

        Dim Num As String = Initial(Record.Luid)
        Dim Fn As String = $"{LabelPath}{Num}-cn.pdf"
        Dim Label As String = $"{Num}_002"
        If IO.File.Exists(Fn) Then
            If SaveCarrierImage(PDFImage(Fn), Label, Rotate) Then
                Record.Carrier.Label = Label
            Else
                Record.Carrier.LabelError = "Can't get CN22 from PDF"
            End If
        End If

    End Sub
    ''' <summary>
    ''' Saves "&lt;id&gt;.pdf" as image "&lt;id&gt;_001" once it can be opened, and only then looks
    ''' for the customs form; every failure goes into LabelError instead of being raised.
    ''' </summary>
    Private Sub ExtractLabel(ByRef Record As RecordStruct)

        Dim Num As String = Initial(Record.Luid)
        Dim Fn As String = $"{LabelPath}{Num}.pdf"
        Dim Label As String = $"{Num}_001"
        If WaitFileReady(Fn) Then
            If SaveCarrierImage(PDFImage(Fn), Label, Rotate) Then
                Record.Carrier.Label = Label
                ExtractCN22(Record)
            Else
                Record.Carrier.LabelError = "Can't get label from PDF"
            End If
        Else
            Record.Carrier.LabelError = "Timeout waiting for PDF file"
        End If

    End Sub
    ''' <summary>
    ''' False means the desktop route was not used: the API setting is on, or the demand type is not
    ''' RM2D. Otherwise it returns True even when the label failed or an error was skipped, and the
    ''' outcome is on Record.Carrier.
    ''' </summary>
    Friend Function GetDesktopLabel(ByRef Record As RecordStruct) As Boolean

        On Error Resume Next

        If UseCnDAPI Then Return False
        If Record.Carrier.DemandType <> DemandEnum.RM2D Then Exit Function

        GetSingleRMLabel(Record)

        Return True

    End Function
    ''' <summary>
    ''' Runs a whole one-record cycle: clears every folder and queue, writes a one-record batch and
    ''' reads the first result file that appears, without matching rows through BulkRows.
    ''' </summary>
    Private Function GetSingleRMLabel(ByRef Rec As RecordStruct) As Boolean

        ResetBulkData()
        QueueBatchLabel(Rec)
        WriteBatchFile()

        Dim Fn As String = ""
        If WaitResult(Fn) Then
            Dim Response As String = ReadText(Fn)
            If Response.Contains("# Status: Failed") Then
                ' Failure text runs from "# Message: " to the end of the line; for "ERROR," rows
                ' it runs to the first full stop.
                Rec.Carrier.LabelError = Response.Mid("# Message: ", CrLf)
            ElseIf Response.Contains("ERROR,") Then
                Rec.Carrier.LabelError = Response.Mid("ERROR,", ".")
            Else
                Rec.Carrier.TrackNo = Response.Mid($"{Rec.Luid.Initial},", CrLf)
                ExtractLabel(Rec)
            End If
        End If

        Return Not Rec.Carrier.IsLabelError

    End Function
    ''' <summary>
    ''' The ini setting picks SKU, Code or Location; an empty chosen field, or any other setting,
    ''' falls back to the title with quotes doubled for CSV.
    ''' </summary>
    Friend Function ItemId(Item As RecordMod.ItemStruct) As String

        Select Case Ini.Str("Click & Drop", "ItemId", "Title")
            Case "SKU" : If Item.SKU > "" Then Return Item.SKU
            Case "Code" : If Item.Code > "" Then Return Item.Code
            Case "Location" : If Item.Location > "" Then Return Item.Location
        End Select

        Return Item.Title.Replace(DQ, DQ & DQ)

    End Function
    ''' <summary>
    ''' Reads comma-separated "key=value" pairs and stores keys in lower case; a pair without "="
    ''' fails on Parts(1), and On Error Resume Next skips it.
    ''' </summary>
    Private Sub LoadTradingNames()

        On Error Resume Next

        ExportV2 = Ini("Click & Drop", "ExportV2", False)

        TradingNames.Clear()
        For Each Nam In Ini.Str("Click & Drop", "IOSSNames").Split(","c)
            Dim Parts As String() = Nam.Split("="c)
            If Not TradingNames.ContainsKey(Parts(0)) Then TradingNames.Add(Parts(0).ToLower, Parts(1))
        Next

    End Sub
    ''' <summary>
    ''' Non-numeric class text gives 0, e.g. "A" gives 0 and "2" gives 2.
    ''' </summary>
    Private Function Loss(Text As String) As Integer

        Try
            Return CInt(Text)
        Catch
            Return 0
        End Try

    End Function
    Public Function MatchName(Name As String) As Boolean

        If Name > "" Then
            Return TradingNames.ContainsKey(Name.ToLower)
        End If

    End Function
    ''' <summary>
    ''' A substring test against the pipe-joined list, so part of a name also returns True; empty
    ''' input returns False.
    ''' </summary>
    Public Function MatchStream(Stream As String) As Boolean

        If Stream > "" Then Return "amazon|ebay|etsy|fruugo|cdiscount".Contains(Stream.ToLower)

    End Function
    Public Sub OpenRMLabelPath()

        Process.Start("explorer.exe", LabelPath)

    End Sub
    ''' <summary>
    ''' Consumes one result file per pass until every batch in BulkFiles is answered or the user
    ''' cancels; a wait that times out just starts another wait.
    ''' </summary>
    Friend Sub ProcessRMResults(Records() As RecordStruct)

        WriteEnter("")
        If DemandCount.Desktop.TotalCount = 0 Then Exit Sub

        While BulkFiles.Count <> 0

            Pdg.Caption = "Waiting for Click & Drop Desktop..."
            Dim Filename As String = ""
            If WaitResult(Filename) Then
                ' The text between the dash and the dot of the result file name is treated as the
                ' batch name, and joins each row's first column to form the BulkRows key.
                Dim Luid As String = Filename.Right("-").Left(".", False)
                Dim Response As String() = ReadLines(Filename, False)
                For Each Row In Response
                    Dim Rec As New RecordStruct
                    If RowRecord(Rec, Records, $"{Luid}_{Row.Left(",", False)},") Then
                        ' OK rows carry the tracking number after the comma, and ERROR rows a
                        ' message up to the first full stop; CompleteDemandLabel runs for every
                        ' matched row either way.
                        If Row.Contains("OK") Then
                            Rec.Carrier.TrackNo = Row.Right(",")
                            ExtractLabel(Rec)
                        ElseIf Row.Contains("ERROR") Then
                            Rec.Carrier.LabelError = Row.Mid("ERROR,", ".")
                        End If
                        CompleteDemandLabel(Rec)
                    End If
                    If Cancel.Check() Then Exit For
                Next
                ' Deleting the file stops WaitResult from picking it up again, and removing the
                ' batch name moves the loop toward its end.
                DeleteFile(Filename)
                BulkFiles.Remove(Luid)
            End If

            If Cancel.Check() Then
                Pdg.Close(DialogResult.Cancel)
                Exit Sub
            End If

        End While

    End Sub
    ''' <summary>
    ''' Starts a new file when this record would take the batch past 50 item rows, so a record's
    ''' rows never split across files.
    ''' </summary>
    Private Sub QueueBatchLabel(Record As RecordStruct)

        Dim Size As Integer = CInt(Record.Invoice.Items.Count(Function(I) I.Total >= 0))
        If BatchCount + Size > 50 Then
            WriteBatchFile()
            ResetBatchData()
        End If
        AddCnDRecord(Record, Record.Carrier.SendDate, BatchData)
        ' The header is row 1, so a record starts at row BatchCount + 2: the first record is row
        ' 2, and after a three-item record the next starts at row 5.
        BulkRows.Add($"{BatchName}_{BatchCount + 2},", Record.Index)
        BatchCount += Size

    End Sub
    ''' <summary>
    ''' Relies on ResetBulkData having run, as only ResetBatchData writes the header and sets
    ''' BatchName; a cancel returns False and leaves the part-filled batch unwritten.
    ''' </summary>
    Friend Function QueueRMBatch(Records() As RecordStruct) As Boolean

        If DemandCount.Desktop.TotalCount = 0 Then Return True

        Pdg.Start("Exporting to Click & Drop Desktop...")
        Pdg.Maximum = Records.Count
        For Each Rec In Records
            If Rec.Carrier.DemandType = DemandEnum.RM2D Then QueueBatchLabel(Rec)
            Pdg.Increment()
            If Cancel.Check() Then Return False
        Next

        If BatchCount > 0 Then
            WriteBatchFile()
            ResetBatchData()
        End If

        Return True

    End Function
    Private Sub ResetBatchData()

        BatchCount = 0
        BatchData.Clear()
        AddCnDHeader(BatchData)
        ' The suffix counts batches already written, keeping names distinct when two batches start
        ' within the same second.
        BatchName = $"{Now:dd_MM_yy HH_mm_ss}_{BulkFiles.Count:000}"

    End Sub
    ''' <summary>
    ''' Deletes files left in the watch, results and labels folders, so stale results cannot be
    ''' matched to this run.
    ''' </summary>
    Private Sub ResetBulkData()

        On Error Resume Next

        BulkRows.Clear()
        BulkFiles.Clear()
        DeleteFiles(WatchPath)
        DeleteFiles(ResultPath)
        DeleteFiles(LabelPath)
        DeleteProcessed()
        ResetBatchData()
        Rotate = Ini("Carrier Import", "RotateClicknDrop", 0)

    End Sub
    Private Function RowRecord(ByRef Record As RecordStruct, Records() As RecordStruct, Name As String) As Boolean

        If BulkRows.ContainsKey(Name) Then
            Record = Records(BulkRows(Name))
            Return True
        End If

    End Function
    Friend Sub StartRMLabels()

        If DemandCount.Desktop.TotalCount = 0 OrElse Not BulkLabels Then Exit Sub
        ResetBulkData()

    End Sub
    Public Function TradingName(Name As String) As String

        ' The dictionary indexer throws on a missing key, so TradingName(Rec) checks MatchName
        ' before each lookup.
        Return TradingNames(Name.ToLower)

    End Function
    ''' <summary>
    ''' Lookup order: carrier company, then empty when there is no IOSS number, then the channel's
    ''' first word, "channel.seller" and the stream in the ini table; a listed marketplace stream
    ''' gives "IOSS " plus its proper-cased name, e.g. "IOSS Ebay", and anything else the
    ''' proper-cased channel word.
    ''' </summary>
    Public Function TradingName(Rec As RecordStruct) As String

        If Rec.Carrier.Company > "" Then Return Rec.Carrier.Company
        If Rec.Invoice.IOSSNumber <= "" Then Return ""

        Dim Id As String = Rec.Channel.Split.First
        Dim Sl As String = $"{Id}.{Rec.SellerID}"
        If MatchName(Id) Then Return TradingName(Id)
        If MatchName(Sl) Then Return TradingName(Sl)
        If MatchName(Rec.Stream) Then Return TradingName(Rec.Stream)
        If MatchStream(Rec.Stream) Then Return $"IOSS {Rec.Stream.ToCase(VbStrConv.ProperCase)}"

        Return $"IOSS {Id.ToCase(VbStrConv.ProperCase)}"

    End Function
    ''' <summary>
    ''' Polls every half second until the file opens for reading, which fails while it is missing or
    ''' locked; False when the WaitingCls timeout of 10 runs out or the user cancels.
    ''' </summary>
    Private Function WaitFileReady(Path As String) As Boolean

        Dim Time As New WaitingCls With {.TimeOut = 10}
        Do
            Try
                Using IO.File.OpenRead(Path)
                    Return True
                End Using
            Catch
            End Try
            If Cancel.Check Then Return False
        Loop While Time.Pause(0.5D)

    End Function
    ''' <summary>
    ''' Polls the results folder and takes the first file listed, then waits for it to be readable;
    ''' False on a timeout of 60 or a cancel.
    ''' </summary>
    Private Function WaitResult(ByRef Path As String) As Boolean

        Dim Time As New WaitingCls With {.TimeOut = 60}
        While Time.Pause(0.5D)
            Dim Lst As String() = IO.Directory.GetFiles(ResultPath)
            If Lst.Count Then
                Path = Lst.First
                Return WaitFileReady(Path)
            End If
            If Cancel.Check Then Return False
        End While

    End Function
    ''' <summary>
    ''' The CSV is written to the temp folder and moved into the watch folder whole, so the watcher
    ''' never sees a part-written file; the batch is tracked only if both steps succeed.
    ''' </summary>
    Private Function WriteBatchFile() As Boolean

        Dim Fn As String = $"{TempFolder()}{BatchName}"
        Dim NFn As String = $"{WatchPath}{BatchName}.csv"
        If ExportUTF8(Fn, BatchData.ToString) AndAlso MoveFile(Fn, NFn) Then BulkFiles.Add(BatchName)

    End Function
    Public Function YesNo(Code As String, Find As String) As String

        If Code Is Nothing Then Return "N"
        Return If(Code.Contains(Find), "Y", "N")

    End Function

End Module
