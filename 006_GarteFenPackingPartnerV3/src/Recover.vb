' Recovery rebuilds the current, previous, express, archive or a chosen file's records by
' replaying sync files in write order. A Query routine asks for confirmation, then StartRecovery
' resets the module state and runs RecoverFromSync under the progress dialog. RecoverFromSync
' sends each file by extension to record, update, remove or split handlers, and these fill
' NewRecords and NewIndex. FinishRecovery then saves the result and clears that state. The Remove
' routines are separate repairs that rewrite archive or current files in place, keeping an .old
' backup.
Imports System.IO

Module Recover
	''' <summary>
	''' File list used in Express, Archive and File modes; this code only reads it and never fills
	''' it.
	''' </summary>
	Friend RecoverFiles As New List(Of FileInfo)

	Friend Enum RecoveryMode
		None
		Current
		Previous
		Express
		Archive
		File
	End Enum

	''' <summary>
	''' FromDate limits which sync files are read; KeepDate is passed to CanKeepShipped to decide
	''' which collected records stay.
	''' </summary>
	Private FromDate, KeepDate As Date
	Private Mode As RecoveryMode

	''' <summary>
	''' Maps RecoverID to a position in NewRecords, so each entry's Index must equal its position.
	''' </summary>
	Private NewIndex As New Dictionary(Of String, Integer)
	Private NewRecords(-1) As RecordStruct

	Public ReadOnly Property CurrentRecoveryFiles() As FileInfo()

		Get
			' Covers None, Current and Previous because the enum counts up from None = 0; later
			' modes use RecoverFiles.
			If Mode <= RecoveryMode.Previous Then
				Return RecoveryFiles(SyncFolder).
					Where(Function(f) f.CreationTime.Date >= FromDate And f.CreationTime.Date <= Today).
					ToArray
			End If

			Return RecoverFiles.ToArray
		End Get
	End Property

	Public Sub FinishRecovery()

		If Mode = RecoveryMode.Archive Then SaveArchiveRecords() Else SaveRecoveredRecords()
	End Sub

	Public Sub QueryRecoverArchive()

		If Msg.Show("Recover date range to archive?", "", "", ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Button1 Then
			Pdg.Text = "Recovering Archive Records"
			If StartRecovery(RecoveryMode.Archive) Then FinishRecovery()
		End If
	End Sub

	Public Sub QueryRecoverCurrent()

		' With KeepRecent = 14, FromDate is 21 days before today, one week earlier than the
		' KeepDate set in StartRecovery.
		FromDate = Today.AddDays(-Gbl.KeepRecent - 7)
		If Msg.Show($"Recover current records from {FromDate.ToLongDateString}?", "", "", ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Button1 Then
			Pdg.Text = "Recovering Current Records"
			If StartRecovery(RecoveryMode.Current) Then FinishRecovery()
		End If
	End Sub

	Public Sub QueryRecoverExpress()

		FromDate = Today.AddDays(-Gbl.KeepRecent - 7)
		If Msg.Show($"Restore express records from {FromDate.ToLongDateString}?", "", "", ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Button1 Then
			Pdg.Text = "Recovering Express Records"
			If StartRecovery(RecoveryMode.Express) Then FinishRecovery()
		End If
	End Sub

	Public Sub QueryRecoverFile()

		If Msg.Show("Recover date range to file?", "", "", ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Button1 Then
			Pdg.Text = "Recovering Records To File"
			If StartRecovery(RecoveryMode.File) Then FinishRecovery()
		End If
	End Sub

	Public Sub QueryRecoverPrevious()

		FromDate = Today.AddDays(-Gbl.KeepRecent - 7)
		If Msg.Show($"Recover previous records from {FromDate.ToLongDateString}?", "", "", ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Button1 Then
			Pdg.Text = "Recovering Previous Records"
			If StartRecovery(RecoveryMode.Previous) Then FinishRecovery()
		End If
	End Sub

	''' <summary>
	''' Falls through to False for records not yet collected outside Express mode. Express keeps
	''' only flagged records not yet collected.
	''' </summary>
	Private Function CanRecover(Record As RecordStruct) As Boolean

		' VB's And evaluates both sides here, and each side is a plain Boolean test.
		If Mode = RecoveryMode.Express Then
			Return Record.Flags.IsSet(RecordFlagEnum.Express) And Record.Status.TrailState < TrailStateEnum.Collected
		ElseIf Record.Status.TrailState >= TrailStateEnum.Collected Then
			Return CanKeepShipped(Record, KeepDate)
		End If
	End Function

	Private Sub CreateNewIndex()

		' For a repeated key the first record wins, and its stored Index is used as given.
		NewIndex.Clear()
		For Each _R In NewRecords
			If Not NewIndex.ContainsKey(RecoverID(_R)) Then NewIndex.Add(RecoverID(_R), _R.Index)
		Next
	End Sub

	Private Sub RecoverCurrentRecords(Records() As RecordStruct)

		For Each _R In Records
			If CanRecover(_R) Then
				' A later file's copy of a sale overwrites the earlier one in place; a new sale is
				' appended with Index set to the count before the Add.
				If NewIndex.ContainsKey(RecoverID(_R)) Then
					_R.Index = NewIndex(RecoverID(_R))
					NewRecords(_R.Index) = _R
				Else
					_R.Index = NewRecords.Count
					NewIndex.Add(RecoverID(_R), _R.Index)
					NewRecords.Add(_R)
				End If
			End If
		Next
	End Sub

	Friend Sub RecoverCurrentUpdates(Updates() As UpdateStruct)

		' Only Status and Carrier are copied. An update whose sale isn't in NewIndex yet is
		' dropped, which is why files are replayed in write order.
		For Each _U In Updates
			If NewIndex.ContainsKey(RecoverID(_U)) Then
				Dim idx As Integer = NewIndex(RecoverID(_U))
				NewRecords(idx).Status = _U.Status
				NewRecords(idx).Carrier = _U.Carrier
			End If
		Next
	End Sub

	Public Sub RecoverFromSync()

		Pdg.Start("Retrieving recovery files...")
		Dim _FI() = CurrentRecoveryFiles
		Pdg.Caption = $"Recovering {_FI.Count} files"
		Pdg.Maximum = _FI.Count
		' Sorting by LastWriteTime replays records before the updates, removals and splits written
		' after them; an extension not listed is counted but skipped.
		For Each _F In _FI.OrderBy(Function(f) f.LastWriteTime)
			If Cancel.Check Then Exit For
			Select Case _F.Extension
				Case ".express" : RecoverRecords(_F.FullName)
				Case ".records" : RecoverRecords(_F.FullName)
				Case ".update" : RecoverUpdates(_F.FullName)
				Case ".remove", ".local" : RecoverRemoved(_F.FullName)
				Case ".split" : RecoverSplits(_F.FullName)
			End Select
			Pdg.Increment()
		Next
		Pdg.Close(DialogResult.OK)
	End Sub

	Public Function RecoverID(Rec As RecordStruct) As String

		' The two IDs are joined with no separator, so a record and an update for the same sale
		' give the same key.
		Return $"{Rec.SellerID}{Rec.SaleID}"
	End Function

	Public Function RecoverID(Upd As UpdateStruct) As String

		Return $"{Upd.SellerID}{Upd.SaleID}"
	End Function

	Friend Sub RecoverRecords(File As String)

		Dim _R() = ReadRecords(File)
		If Mode = RecoveryMode.Archive Then
			RecoverArchiveRecords(_R)
		Else
			RecoverCurrentRecords(_R)
		End If
	End Sub

	Friend Sub RecoverRemoved(List() As String)

		RemoveByLuid(NewRecords, List)
		' Removal shifts positions, so the index must be rebuilt to stay aligned.
		CreateNewIndex()
	End Sub

	Private Sub RecoverRemoved(Path As String)

		Dim _D As DeleteStruct = ReadSerial(Path)
		Dim _LI() = _D.Luid.SplitBar
		' A delete with the Sync flag applies in every mode; one with no origin applies only in
		' Current mode.
		If (Mode = RecoveryMode.Current And _D.Origin = DeleteEnum.None) Or (_D.Origin And DeleteEnum.Sync) Then RecoverRemoved(_LI)
		If Mode = RecoveryMode.Express And (_D.Origin And DeleteEnum.Express) Then RecoverRemoved(_LI)
		If Mode = RecoveryMode.Archive And (_D.Origin And DeleteEnum.Archive) Then RemoveFromArchive(_LI)
	End Sub

	Private Sub RecoverSplits(Path As String)

		If Mode = RecoveryMode.Current Then
			Dim _R(-1) As RecordStruct
			ReadRecords(Path, _R)
			' The split's first record locates the original sale; if the sale isn't recovered, the
			' split is ignored.
			If NewIndex.ContainsKey(RecoverID(_R(0))) Then
				Dim _I As Integer = NewIndex(RecoverID(_R(0)))
				' This replaces one entry with the whole split set. For example, a sale at 5 split
				' in two fills 5 and 6 and shifts later records by one, so SetIndex renumbers and
				' the index is rebuilt.
				NewRecords.Remove(_I)
				NewRecords.Insert(_R, _I)
				SetIndex(NewRecords)
				CreateNewIndex()
			End If
		End If
	End Sub

	Private Sub RecoverUpdates(Path As String)

		Dim _U(-1) As UpdateStruct
		ReadUpdates(Path, _U, True)
		If Mode = RecoveryMode.Archive Then
			RecoverArchiveUpdates(_U)
		Else
			RecoverCurrentUpdates(_U)
		End If
	End Sub

	Public Function RecoveryFiles(Source As String) As FileInfo()

		Dim _Fn() = {".records", ".update", ".remove", ".split", ".local", ".express"}
		' Searches every subfolder. Array.Contains compares case-sensitively, so ".Records" is not
		' matched.
		Return FileIO.FileSystem.GetDirectoryInfo(Source).GetFiles("*", SearchOption.AllDirectories).
			Where(Function(f) _Fn.Contains(f.Extension)).
			ToArray
	End Function

	Public Sub RemoveCorruptRecords()

		Cursor.Current = Cursors.WaitCursor
		Dim _FI() = New DirectoryInfo(ArchiveFolder).GetFiles("*.records")
		Dim _S = 1
		For Each _File In _FI
			MainFrm.ProgressText = $"Checking file {_S} of {_FI.Count}"
			Call RemoveCorruptInFile(_File.FullName)
			_S += 1
		Next
		' Archive results are ignored; only a change to the current file triggers a reload.
		If RemoveCorruptInFile(CurrFile) Then RecordTab.ReloadRecords()
		MainFrm.ProgressText = "Remove corrupt completed"
		Cursor.Current = Cursors.Default
	End Sub

	Public Function RemoveCorruptInFile(File As String) As Boolean

		Dim _New As New List(Of RecordStruct)
		Dim _Upd As Boolean = False
		For Each _R In ReadRecords(File)
			' A record whose invoice has no item list is dropped, and the kept records are
			' renumbered from 0.
			If _R.Invoice.Items Is Nothing Then
				_Upd = True
			Else
				_R.Index = _New.Count
				_New.Add(_R)
			End If
		Next
		If _Upd Then
			CreateOldFile(File)
			WriteRecords(File, _New.ToArray)
			Return True
		End If
	End Function

	Public Sub RemoveDuplicatesInArchive()

		Cursor.Current = Cursors.WaitCursor
		Dim _FI() = New DirectoryInfo(ArchiveFolder).GetFiles("*.records")
		Dim _S = 1
		For Each _File In _FI
			MainFrm.ProgressText = $"Checking file {_S} of {_FI.Count}"
			Call RemoveDuplicatesInFile(_File.FullName)
			_S += 1
		Next
		MainFrm.ProgressText = "Complete"
		Cursor.Current = Cursors.Default
	End Sub

	''' <summary>
	''' Removes the records held more than once in the archive (the same Luid again, in the same or
	''' a later week file), keeping the first copy (the older options' repair task "Remove repeats
	''' in archive"). Other records of the same sale, such as split parts, stay.
	''' </summary>
	Public Sub RemoveRepeatsInArchive()

		Cursor.Current = Cursors.WaitCursor
		' Files are sorted by name so the copy kept is the one in the first-named file.
		Dim _FI() = New DirectoryInfo(ArchiveFolder).GetFiles("*.records").OrderBy(Function(f) f.Name).ToArray
		Dim _Seen As New HashSet(Of String)
		Dim _S = 1
		For Each _File In _FI
			MainFrm.ProgressText = $"Checking file {_S} of {_FI.Count}"
			Dim _Rec = ReadRecords(_File.FullName)
			' OrElse keeps every empty Luid without adding it to the set; HashSet.Add returns
			' False for a Luid already seen, which drops that record.
			Dim _Keep = _Rec.Where(Function(r) r.Luid = "" OrElse _Seen.Add(r.Luid)).ToArray
			If _Keep.Length < _Rec.Length Then
				CreateOldFile(_File.FullName)
				For _I = 0 To _Keep.Length - 1
					_Keep(_I).Index = _I
				Next
				WriteRecords(_File.FullName, _Keep)
			End If
			_S += 1
		Next
		MainFrm.ProgressText = "Complete"
		Cursor.Current = Cursors.Default
	End Sub

	Public Sub RemoveDuplicatesInFile(File As String)

		' The backup is made up front and deleted below if nothing changed.
		CreateOldFile(File)
		Dim _Id As New Dictionary(Of String, Integer)
		Dim _Rec = ReadRecords(File)

		For Each _R In _Rec
			If Not _Id.ContainsKey(RecoverID(_R)) Then
				' A record is kept only if its SaleDate's year-week name ends the file name, so
				' records of other weeks are dropped along with repeats. _R.Index is used below as
				' the record's position in _Rec.
				If File.EndsWith($"{YearWeekName(_R.SaleDate)}.records") Then _Id.Add(RecoverID(_R), _R.Index)
			End If
		Next
		' More records than kept keys means something was dropped, so the file is rewritten with
		' fresh indexes.
		If _Rec.Count > _Id.Count Then
			Dim _All As New List(Of RecordStruct)
			For Each _K In _Id
				_Rec(_K.Value).Index = _All.Count
				_All.Add(_Rec(_K.Value))
			Next
			WriteRecords(File, _All.ToArray)
		Else
			DeleteFile($"{File}.old")
		End If
	End Sub

	Friend Sub SaveRecoveredRecords()

		Dim _CS, _PR, _SH, _CM, _CP, _HD, _TT As Integer

		For Each _R In NewRecords
			' Held records are counted only as holding, whatever their state, but still add to the
			' total.
			If _R.Status.TrailFlags.IsSet(TrailFlagsEnum.Holding) Then
				_HD += 1
			Else
				Select Case _R.Status.TrailState
					Case TrailStateEnum.Ready : _CS += 1
					Case TrailStateEnum.Collected : _PR += 1
					Case TrailStateEnum.Printed : _SH += 1
					Case TrailStateEnum.Shipped : _CM += 1
					Case TrailStateEnum.Complete : _CP += 1
				End Select
			End If
			_TT += 1
		Next

		Select Case Mode
			Case RecoveryMode.Current
				If Msg.Show($"Complete current record recovery?\nCollected: {_PR}\nPrinted: {_SH}\nShipped: {_CM}\nCompleted: {_CP}\nHolding: {_HD}\nTotal Current: {_TT}",
					"Recover Current Records", , ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Button1 Then
					CreateOldFile(CurrFile)
					WriteRecords(CurrFile, NewRecords)
					RecordTab.ReloadCurrent()
				End If
			Case RecoveryMode.Express
				' The counters are named off by one stage: _CS counts Ready, _PR Collected, _SH
				' Printed and _CM Shipped, so Processing here is Collected plus Printed.
				If Msg.Show($"Complete Express record recovery?\nReady: {_CS}\nProcessing: {_PR + _SH}\nShipped: {_CM}\nTotal Express: {_TT}",
						"Recover Express Records", , ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Button1 Then
					CreateOldFile(ExprFile)
					WriteRecords(ExprFile, NewRecords)
					ExpressTab.ReloadRecords()
				End If
			Case RecoveryMode.Previous
				If Msg.Show($"Complete previous record recovery?\nCollected: {_PR}\nPrinted: {_SH}\nShipped: {_CM}\nCompleted: {_CP}\nHolding: {_HD}\nTotal Current: {_TT}",
					"Recover Previous Records", , ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Button1 Then
					CreateOldFile(PrevFile)
					WriteRecords(PrevFile, NewRecords)
				End If
			Case RecoveryMode.File
				If Msg.Show($"Complete record recovery to file?\nCollected: {_PR}\nPrinted: {_SH}\nShipped: {_CM}\nCompleted: {_CP}\nHolding: {_HD}\nTotal Current: {_TT}",
					"Recover Previous Records", , ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Button1 Then
					Using _Dlg As New SaveFileDialog
						_Dlg.DefaultExt = "records"
						_Dlg.Filter = "Record files|*.records|Al files|*.*"
						If _Dlg.ShowCentre = DialogResult.OK Then WriteRecords(_Dlg.FileName, NewRecords)
					End Using
				End If
		End Select
		' Cleared whatever the answer, so declining a save discards the recovered set.
		NewRecords.Clear()
		NewIndex.Clear()
	End Sub

	Friend Sub ShowRecoverRecords()

		Using _RR As New RecoveryDlg
			_RR.ShowDialog
		End Using
	End Sub

	Public Function StartRecovery(RecMode As RecoveryMode) As Boolean

		Mode = RecMode
		KeepDate = Today.AddDays(-Gbl.KeepRecent)
		NewRecords.Clear()
		NewIndex.Clear()
		' True only when the progress dialog closes with OK, which RecoverFromSync always sets on
		' exit.
		Return Pdg.ShowProgress(AddressOf RecoverFromSync) = DialogResult.OK
	End Function
End Module
