' Keeps one weekly archive file of sale records loaded at a time in AR, and merges new sales,
' status updates and contact changes into it. Each operation first calls ChangeArchive with a file
' name taken from a record's sale date or from the first four hex digits of its Luid. Switching
' files writes the loaded file before reading the next one, so edits to earlier files are saved
' along the way, while the last file waits for an explicit save. Lookups go through the Guid and
' Luid dictionaries, whose values must match array positions. ArchiveFiles and ArchiveRecords read
' files directly for date-range queries and leave AR untouched.
Imports System.IO

Public Module ArchiveMod

    ''' <summary>
    ''' GuidIndex and LuidIndex map each key to the record's position in Records, and WeekName is
    ''' the root of FileName.
    ''' </summary>
    Friend Structure ArchiveStruct
        Dim Records() As RecordStruct
        Dim GuidIndex As Dictionary(Of String, Integer)
        Dim LuidIndex As Dictionary(Of String, Integer)
        Dim FileName As String
        Dim WeekName As String
    End Structure
    ''' <summary>
    ''' Holds only the most recently loaded week, so code that reaches into Records must call
    ''' ChangeArchive first.
    ''' </summary>
    Private AR As ArchiveStruct

    ''' <summary>
    ''' Index is expected to equal the current length, as GuidIndex returns for an unknown Guid, so
    ''' the array is grown before the slot is written. Dictionary.Add throws on a Guid or Luid that
    ''' is already indexed.
    ''' </summary>
    Private Sub AddArchiveRecord(ByRef Rec As RecordStruct, ByVal Index As Integer)

        ApplyShipAndTagRules(Rec)
        Rec = Collect_NewRecord(Rec)
        Resize(AR.Records, Index)
        AR.Records(Index) = Rec
        AR.Records(Index).Index = Index
        AR.GuidIndex.Add(Rec.Guid, Index)
        AR.LuidIndex.Add(Rec.Luid, Index)

    End Sub

    ''' <summary>
    ''' Builds the file name from the first four Luid characters read as hex, for example "002B…"
    ''' gives 43 + 201000, which is "201043.records". A Luid shorter than four characters yields "",
    ''' which makes ChangeArchive save the loaded file and leave an empty archive.
    ''' </summary>
    Private Function ArchiveFile(ByVal Luid As String) As String

        Try
            ArchiveFile = Val("&H" & Luid.Substring(0, 4)) + 201000 & ".records"
        Catch ex As Exception
            ArchiveFile = ""
        End Try
    End Function

    Friend Sub ArchiveSyncEnd()

        ' The file is written and the summary rebuilt only when the sync flagged a change.
        If SyncArchiveChanged = True Then
            WriteArchiveRecords()
            BGCreateReportSummary()
        End If

    End Sub

    Private Sub ChangeArchive(ByVal File As String)

        ' The current file must be written while AR.FileName still names it, before the records
        ' are cleared and the name changes.
        If File <> AR.FileName Then
            WriteArchiveRecords()
            ExtensionMod.Clear(AR.Records)
            AR.FileName = File
            AR.WeekName = FileRoot(File)
            ReadArchiveRecords()
        End If

    End Sub

    Private Sub ChangeArchive(ByVal SaleDate As Date)

        ChangeArchive(YearWeekName(SaleDate) & ".records")
    End Sub

    Friend Sub CopyContact(ByRef Record As RecordStruct, ByVal NewRec As RecordStruct)

        Record.Delivery = NewRec.Delivery
        Record.Carrier = NewRec.Carrier
        Record.ShipExtra = NewRec.ShipExtra
        Record.ShipSort = NewRec.ShipSort
        Record.Flags = NewRec.Flags
    End Sub

    ''' <summary>
    ''' Uses the first six characters of the first file name in the folder as the week, and an empty
    ''' folder makes the (0) index throw.
    ''' </summary>
    Public Function FirstArchiveDate() As Date

        Dim Dir As New DirectoryInfo(ArchiveFolder)

        Return WeekDate(Dir.GetFiles("*")(0).Name.Substring(0, 6))

    End Function

    ''' <summary>
    ''' Returns the array length, one past the last slot, as a "not found" value. Callers compare
    ''' against Length to decide whether to append.
    ''' </summary>
    Private Function GuidIndex(ByVal Guid As String) As Integer

        If AR.GuidIndex.ContainsKey(Guid) Then
            GuidIndex = AR.GuidIndex.Item(Guid)
        Else
            GuidIndex = AR.Records.Length
        End If

    End Function

    <System.Runtime.CompilerServices.Extension>
    Friend Function IsInDate(ByVal FromDate As Date, ByVal ToDate As Date, Rec As RecordStruct, UseCollect As Boolean) As Boolean

        If UseCollect = True Then
            ' The lower bound compares the full date and time while the upper bound compares only
            ' the date, so anything during ToDate counts.
            IsInDate = Rec.Status.DownDate >= FromDate AndAlso Rec.Status.DownDate.Date <= ToDate
        Else
            IsInDate = Rec.SaleDate >= FromDate AndAlso Rec.SaleDate.Date <= ToDate
        End If

    End Function

    Private Sub MergeArchiveRecord(ByRef Rec As RecordStruct, ByVal Index As Integer)


        ' Invoice, SaleURL and the Express flag flow into the stored record. Luid, Serial and
        ' Status flow back into the caller's copy, so the sale keeps its archive identity.
        With AR.Records(Index)
            .Invoice = Rec.Invoice
            .SaleURL = Rec.SaleURL
            If Rec.Flags.IsSet(RecordFlagEnum.Express) Then
                .Flags.Set(RecordFlagEnum.Express)
            Else
                .Flags.UnSet(RecordFlagEnum.Express)
            End If
            Rec.Luid = .Luid
            Rec.Serial = .Serial
            Rec.Status = .Status
            ' For amended or user-edited records, the stored customer and shipping details win
            ' over the incoming ones. Otherwise the shipping rules are reapplied to the incoming
            ' record.
            If Rec.Flags.IsSet(RecordFlagEnum.Amended Or RecordFlagEnum.User) Then
                Rec.Customer = .Customer
                Rec.Delivery = .Delivery
                Rec.Carrier = .Carrier
            Else
                ApplyShipAndTagRules(Rec)
            End If
        End With

    End Sub

    Friend Sub MergeArchiveRecords(ByVal Path As String)

        Dim Records() As RecordStruct = {}

        ReadRecords(Path, Records)
        CreateRecordGuids(Records)

        ' The last week touched stays in memory unsaved until ChangeArchive or WriteArchiveRecords
        ' runs.
        For Each Rec As RecordStruct In Records
            ChangeArchive(Rec.SaleDate)
            MergeToArchive(Rec)
            ChangeTrailStatus(Rec)
        Next

    End Sub

    Friend Sub MergeArchiveUpdate(ByVal Path As String)

        Dim Updates() As UpdateStruct = {}

        ReadUpdates(Path, Updates, True)
        UpdateArchiveStatus(Updates)

        For Each Upd In Updates
            ChangeTrailStatus(Upd)
        Next

    End Sub

    ''' <summary>
    ''' Unlike MergeArchiveRecord, this replaces the whole stored record, and for a new Guid it
    ''' appends. A failure such as a Luid that is already indexed is logged against the Luid, and
    ''' the loop goes on.
    ''' </summary>
    Private Sub MergeToArchive(Rec As RecordStruct)

        Try
            Dim Index As Integer = GuidIndex(Rec.Guid)

            If Index = AR.Records.Length Then
                AR.LuidIndex.Add(Rec.Luid, Index)
                AR.GuidIndex.Add(Rec.Guid, Index)
                Resize(AR.Records, Index)
            End If
            Rec.Index = Index
            AR.Records(Index) = Rec
        Catch ex As Exception
            WriteCatch(ex, Rec.Luid)
        End Try

    End Sub

    Friend Sub MergeWithArchive(ByRef Records As RecordStruct())

        On Error GoTo Catch_Error

        Cursor.Current = Cursors.WaitCursor
        Dim NextSerial As Integer = CommonMod.NextSerial
        Dim UserCount As Integer = CommonMod.UserCount
        Dim Index As Integer

        ' For Each yields a copy of each structure, so the changed sale is written back at its own
        ' Index in the caller's array.
        For Each Sale As RecordStruct In Records
            ChangeArchive(Sale.SaleDate)
            Index = GuidIndex(Sale.Guid)
            If Index = AR.Records.Length Then
                ' A new sale gets a Luid from the week name and counter, and a serial of UserIdent
                ' plus a seven-digit counter, for example 42 gives "0000042".
                Sale.Luid = LocalUID(AR.WeekName, UserCount)
                Sale.Serial = UserIdent & NextSerial.ToString("0000000")
                AddArchiveRecord(Sale, Index)
                ' Wraps from 1048574 back to 0.
                UserCount = (UserCount + 1) Mod 1048575
                NextSerial += 1
            Else
                MergeArchiveRecord(Sale, Index)
            End If
            Records(Sale.Index) = Sale
        Next

        ' The counters are stored only after the loop. Because Resume Next lets a failing sale
        ' fall through to the next statement, the loop still runs to the end.
        CommonMod.NextSerial = NextSerial
        CommonMod.UserCount = UserCount
        Cursor.Current = Cursors.Default

        Exit Sub

Catch_Error:
        WriteError()
        Resume Next

    End Sub

    Private Sub ReadArchiveRecords()

        On Error GoTo Catch_Error

        Dim Path As String = ArchiveFolder & AR.FileName

        If AR.FileName > "" And FileExists(Path) = True Then
            AR.Records = ReadRecords(Path)
            Call ResetIndex(AR.Records.Length)

            ' Compacts in place: records lacking a Luid or Guid are dropped, and the rest slide
            ' down to ix. For example, with 5 records where the second has no Guid, the survivors
            ' land at positions 0 to 3 and ix ends at 3, which becomes the new upper bound.
            Dim ix As Integer = -1
            For n As Integer = 0 To UBound(AR.Records)
                With AR.Records(n)
                    If .Luid > "" And .Guid > "" Then
                        ix += 1
                        .Index = ix
                        .Selected = False
                        .Filtered = False
                        AR.Records(ix) = AR.Records(n)
                        AR.GuidIndex.Add(.Guid, ix)
                        AR.LuidIndex.Add(.Luid, ix)
                    End If
                End With
            Next
            Resize(AR.Records, ix)
        Else
            ' A missing or unnamed file leaves an empty week with fresh indexes, so new records
            ' start at position 0.
            ExtensionMod.Clear(AR.Records)
            ResetIndex(0)
        End If

        Exit Sub

Catch_Error:
        WriteError()
        Resume Next

    End Sub

    Friend Sub RecoverArchiveRecords(ByVal Records() As RecordStruct)

        For Each Rec As RecordStruct In Records
            ChangeArchive(Rec.SaleDate)
            If Rec.Guid > "" Then
                MergeToArchive(Rec)
                SetTrailStatus(Rec.Status, Rec.TrailID)
            Else
                ' Records with no Guid cannot be matched, so only their SaleID is printed and they
                ' are skipped.
                Console.WriteLine(Rec.SaleID)
            End If
        Next

    End Sub

    Friend Sub RecoverArchiveUpdates(ByVal Updates() As UpdateStruct)

        UpdateArchiveStatus(Updates)

        For Each Upd In Updates
            SetTrailStatus(Upd.Status, Upd.TrailID)
        Next

    End Sub

    Friend Sub RemoveFromArchive(ByVal Luids() As String)

        For Each Luid In Luids
            ' Every Luid reloads its own week file, and the whole list is removed from each file
            ' loaded.
            ChangeArchive(ArchiveFile(Luid))
            RemoveByLuid(AR.Records, Luids)
        Next

        ' Removal shifts positions, so the dictionaries are rebuilt before the final write.
        ResetArchiveIndex()
        WriteArchiveRecords()

    End Sub

    ''' <summary>
    ''' Rebuilds the maps from each record's stored Index field, so that field must equal the array
    ''' position.
    ''' </summary>
    Public Sub ResetArchiveIndex()

        ResetIndex(AR.Records.Length)
        For Each Rec In AR.Records
            AR.GuidIndex.Add(Rec.Guid, Rec.Index)
            AR.LuidIndex.Add(Rec.Luid, Rec.Index)
        Next

    End Sub

    Private Sub ResetIndex(ByVal Count As Integer)

        AR.GuidIndex = New Dictionary(Of String, Integer)(Count)
        AR.LuidIndex = New Dictionary(Of String, Integer)(Count)

    End Sub

    Friend Sub SaveArchiveRecords()

        WriteArchiveRecords()

    End Sub

    Friend Sub UpdateArchiveContact(ByVal Record As RecordStruct)

        Dim Updates As New List(Of RecordStruct)

        For Each Luid As String In Record.Luids
            ChangeArchive(ArchiveFile(Luid))
            If AR.LuidIndex.ContainsKey(Luid) Then
                Dim Index As Integer = AR.LuidIndex.Item(Luid)
                CopyContact(AR.Records(Index), Record)
                Updates.Add(AR.Records(Index))
            End If
        Next

        ' This saves only the last file loaded, because earlier files were already written when
        ' ChangeArchive switched away from them.
        SaveArchiveRecords()
        BGWriteSyncArchive(Updates.ToArray)

    End Sub

    Friend Sub UpdateArchiveStatus(ByVal Records() As RecordStruct)

        Prg.Caption = "Updating archive..."
        ' When records are in Luid order, those sharing a four-character prefix sit together, so
        ' ChangeArchive reloads only when the prefix changes.
        Call SortByLuid(Records)

        For Each Rec In Records
            For Each Luid As String In Rec.Luids
                ChangeArchive(ArchiveFile(Luid))
                If AR.LuidIndex.ContainsKey(Luid) Then
                    Dim Index As Integer = AR.LuidIndex.Item(Luid)
                    SetOriginalStatus(AR.Records(Index), Rec.Status, Rec.Carrier)
                End If
            Next
        Next

        SaveArchiveRecords()

    End Sub

    ''' <summary>
    ''' Does not save, so the last week stays unsaved until the next file change or save.
    ''' </summary>
    Private Sub UpdateArchiveStatus(ByVal Updates() As UpdateStruct)

        Prg.Caption = "Updating archive..."
        Call SortByLuid(Updates)

        For Each Upd In Updates
            ChangeArchive(ArchiveFile(Upd.Luid))
            If AR.LuidIndex.ContainsKey(Upd.Luid) Then
                Dim Index As Integer = AR.LuidIndex.Item(Upd.Luid)
                SetOriginalStatus(AR.Records(Index), Upd.Status, Upd.Carrier)
            End If
        Next

    End Sub

    Private Sub WriteArchiveRecords()

        ' An empty FileName means no week is loaded, so nothing is written.
        If AR.FileName > "" Then
            Prg.Caption = "Saving archive data..."
            WriteRecords(ArchiveFolder & AR.FileName, AR.Records)
            ReportArchiveIssue(AR.Records)
        End If

    End Sub

    Public Iterator Function ArchiveFiles(ByVal FromDate As Date, ByVal ToDate As Date, Optional ByVal UseCollect As Boolean = False) As IEnumerable(Of String)

        ' Records are filed by sale date, but collect filtering uses DownDate, so files up to six
        ' weeks earlier may hold matches. Other queries reach back one week.
        If UseCollect = True Then
            FromDate = FromDate.AddDays(-42)
        Else
            FromDate = FromDate.AddDays(-7)
        End If

        Dim LastFile As String = ""

        ' Steps one day at a time, and consecutive days in the same week give the same name, so
        ' each week file is yielded once. For example, from the 3rd to the 12th it yields two or
        ' three paths.
        For OADay As Double = FromDate.ToOADate To ToDate.ToOADate
            Dim File As String = YearWeekName(Date.FromOADate(OADay)) & ".records"
            If File <> LastFile Then
                Yield ArchiveFolder & File
                LastFile = File
            End If
        Next

    End Function

    Public Iterator Function ArchiveRecords(ByVal FromDate As Date, ByVal ToDate As Date, Optional ByVal Find As String = "", Optional ByVal UseCollect As Boolean = False) As IEnumerable(Of RecordStruct)

        Dim Records() As RecordStruct = {}
        Dim Index As Integer = -1

        ' A Find of "*" after LikeText matches every record.
        Find = LikeText(Find)
        FromDate = FromDate.Date
        ToDate = ToDate.Date

        For Each File As String In ArchiveFiles(FromDate, ToDate, UseCollect)
            ' The array is refilled for each file. Index counts through all the results, so it
            ' gives a record's place in this query rather than its place in the file.
            ReadRecords(File, Records)
            For Each Rec As RecordStruct In Records
                If IsInDate(FromDate, ToDate, Rec, UseCollect) Then
                    If Find = "*" OrElse CompareMod.Like(Rec.ToSearch, Find) Then
                        Index += 1
                        Rec.Index = Index
                        Yield Rec
                    End If
                End If
            Next
        Next

    End Function

End Module
