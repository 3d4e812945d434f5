' Moves the options dialog's values between its controls and the ini store, keeps the Express
' account lists in step, and decides when to save. Leaf controls are found by walking each tab
' page recursively. Each control's name gives its ini section and key, so the same walk serves
' loading, saving, reverting and fingerprinting. Form load fills the fixed lists and loads the
' option values once. Each time the form is shown, the settings and Express status are refreshed
' and an MD5 fingerprint of all values is stored in LoadedValues. Closing the form hides it rather
' than disposing it, then saves the settings or asks the user first.
Option Explicit On
Option Infer Off

Imports GarteFen.Extensions
Imports GarteFen.Extensions.ExtMsgBox

Partial Friend Class OptionsDlg : Inherits GarteFen.HelpViewer.HForm

	''' <summary>
	''' Runs after GetExpressStatus has refilled lbExpress, so any collect entry whose account no
	''' longer exists by exact name is dropped.
	''' </summary>
	Private Sub CheckExpressActive()
		On Error Resume Next
		Dim Acct As Object
		Dim iRef As Integer

		' Walks from the last index down to zero so that RemoveAt does not shift entries that have
		' not been checked yet.
		For Index As Integer = Express_Collect.Items.Count - 1 To 0 Step -1
			Acct = Express_Collect.Items(Index)
			iRef = lbExpress.FindStringExact(Acct)
			If iRef = -1 Then Express_Collect.Items.RemoveAt(Index)
		Next
	End Sub

	Private Sub Collect_Combine_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Collect_Combine_I.SelectedIndexChanged
		Collect_Group.Enabled = Collect_Combine_I.SelectedIndex = 0
	End Sub

	Private Sub Collect_Group_CheckedChanged(sender As Object, e As EventArgs) Handles Collect_Group.CheckedChanged
		' Checking grouping locks the combine and priority choices. Resetting the combine box to
		' index 0 fires its handler, which keeps Collect_Group enabled.
		Dim Enable As Boolean = Not Collect_Group.Checked

		Collect_Combine_I.Enabled = Enable
		Collect_Combine_I.SelectedIndex = 0
		Collect_Priority.Enabled = Enable
	End Sub

	Private Sub Collect_Priority_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Collect_Priority.SelectedIndexChanged
		' With 3 items and index 2 selected, Up is enabled and Down is not (2 < 2 is false). With
		' no selection (-1), Up is off and Down stays on while any item exists.
		btUp.Enabled = Collect_Priority.SelectedIndex > 0
		btDown.Enabled = Collect_Priority.SelectedIndex < Collect_Priority.Items.Count - 1
	End Sub

	Private Sub EditSettingsIni()
		On Error Resume Next
		' Current UI values are saved and flushed first so the editor shows the file as it really
		' stands. On OK the edited text is written back, re-imported and pushed into the controls
		' again.
		Using fSyntax As New SyntaxEditDlg
			SaveAllSettings()
			Ini.SaveSettings()
			fSyntax.Text = "Edit Settings.ini"
			fSyntax.SHEdit.Language = SHEditor.shLanguage.shIniFile
			fSyntax.SHEdit.Text = ReadText(Ini.RegFile)
			If fSyntax.ShowDialog = Windows.Forms.DialogResult.OK Then
				WriteText(Ini.RegFile, fSyntax.SHEdit.Text)
				Ini.ImportSettings()
				LoadAllSettings()
				FolderSync.SaveSyncUser()
				CacheGlobals()
			End If
		End Using
	End Sub

	Private Sub EmailList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles EmailList.SelectedIndexChanged
		btDelete.Enabled = EmailList.SelectedIndex >= 0
		btOpen.Enabled = EmailList.SelectedIndex >= 0
	End Sub

	Private Sub EnableFeatures()
		On Error Resume Next
		Dim Enable As Boolean

		' Whole option groups are enabled only when the matching feature is licensed.
		opSync.Enabled = Features.ValidFeature("Sync Records")

		opPacking.Enabled = Features.ValidFeature("Print Lists")

		Enable = Features.ValidFeature("Emailing")
		opSMTP.Enabled = Enable
		opSender.Enabled = Enable
		opEmails.Enabled = Enable
	End Sub

	Private Sub Express_Key_TextChanged(sender As Object, e As EventArgs) Handles Express_Key.TextChanged
		' btExUpdate.Enabled doubles as the "Express accounts changed" flag that SaveAllSettings
		' checks before updating accounts.
		btExUpdate.Enabled = True
	End Sub

	Private Sub Express_Serial_TextChanged(sender As Object, e As EventArgs) Handles Express_Serial.TextChanged
		btExUpdate.Enabled = True
	End Sub
	Private Sub GetBrowserPrintOptions()

		' Copies the browser engine's current print header, footer and margin preferences into the
		' Browser section of the ini.
		Ini.Write("Browser", "HeaderLeft", CStr(Gecko.GeckoPreferences.User.Item("print.print_headerleft")))
		Ini.Write("Browser", "HeaderMiddle", CStr(Gecko.GeckoPreferences.User.Item("print.print_headercenter")))
		Ini.Write("Browser", "HeaderRight", CStr(Gecko.GeckoPreferences.User.Item("print.print_headerright")))

		Ini.Write("Browser", "FooterLeft", CStr(Gecko.GeckoPreferences.User.Item("print.print_footerleft")))
		Ini.Write("Browser", "FooterMiddle", CStr(Gecko.GeckoPreferences.User.Item("print.print_footercenter")))
		Ini.Write("Browser", "FooterRight", CStr(Gecko.GeckoPreferences.User.Item("print.print_footerright")))

		Ini.Write("Browser", "MarginLeft", CStr(Gecko.GeckoPreferences.User.Item("print.print_edge_left")))
		Ini.Write("Browser", "MarginTop", CStr(Gecko.GeckoPreferences.User.Item("print.print_edge_top")))
		Ini.Write("Browser", "MarginRight", CStr(Gecko.GeckoPreferences.User.Item("print.print_edge_right")))
		Ini.Write("Browser", "MarginBottom", CStr(Gecko.GeckoPreferences.User.Item("print.print_edge_bottom")))
		'http://kb.mozillazine.org/About:config_entries

	End Sub

	''' <summary>
	''' Builds the string that OptionValues hashes. Leaf values are concatenated without separators,
	''' in the order the Controls collections give them.
	''' </summary>
	Public Function GetControl(Ctl As Control) As String
		Dim Value As String = ""
		Dim Ctrl As Control

		If IsContainer(Ctl) Then
			For Each Ctrl In Ctl.Controls
				Value &= GetControl(Ctrl)
			Next
		Else
			' Leaf controls whose name appears inside this literal are left out of the
			' fingerprint, so changes to them never count as option changes.
			If Not "cbRepaircbCredschHosts".Contains(Ctl.Name) Then Value &= GetOption(Ctl)
		End If

		Return Value
	End Function

	Friend Sub GetExpressStatus()
		Cursor.Current = Cursors.WaitCursor

		' The account status and active list are fetched before the list box is rebuilt, because
		' the rebuild reads Express.ExpressAccounts. Each account is added checked when it is
		' enabled.
		ExpressTab.GetAccountStatus()
		ExpressTab.GetActiveExpressList()
		lbExpress.Items.Clear()
		For Each Account As Express.ExpressAccountStruct In Express.ExpressAccounts
			lbExpress.Items.Add(Account.Name, Account.Enabled)
		Next
		ReadExpressLogin()

		CheckExpressActive()

		' Subscribe needs only a known status. The account panel and export need an Active status.
		btExSubscribe.Enabled = ExpressTab.Status.State <> MngAccount.StatusEnum.Unknown

		pnExAccounts.Enabled = ExpressTab.Status.State = MngAccount.StatusEnum.Active
		btExExport.Enabled = pnExAccounts.Enabled

		lbExUser.Text = String.Format("Status: {0}", ExpressTab.Status.TextDescription)
		Cursor.Current = Cursors.Default
	End Sub
	''' <summary>
	''' Returns "" for unsupported types. Booleans become "True"/"False" and combo boxes give their
	''' index. List contents are joined with no separator, so checked items "A" and "B" give "AB".
	''' </summary>
	Public Function GetOption(Ctl As Object) As String
		On Error Resume Next
		Dim Value As String = ""

		If TypeOf Ctl Is TextBox Then
			Value = Ctl.Text
		ElseIf TypeOf Ctl Is CheckBox OrElse TypeOf Ctl Is RadioButton Then
			Value = Ctl.Checked
		ElseIf TypeOf Ctl Is ComboBox Then
			Value = Ctl.SelectedIndex
		ElseIf TypeOf Ctl Is NumericUpDown Then
			Value = Ctl.value
		ElseIf TypeOf Ctl Is CheckedListBox Then
			Dim Item As Object

			With CType(Ctl, CheckedListBox)
				For Each Item In .CheckedItems
					Value &= Item
				Next
			End With
		ElseIf TypeOf Ctl Is ListBox Then
			Dim Item As Object

			For Each Item In Ctl.items
				Value &= Item
			Next
		End If

		Return Value
	End Function
	Private Function IsContainer(Ctl As Control) As Boolean
		' The Integer count is And-ed with a Boolean: a panel with 3 children gives 3 And True(-1)
		' = 3, which is true. A NumericUpDown gives Count And 0 = 0, so its own child parts are
		' never walked and it is read as one value.
		Return Ctl.Controls.Count And Not TypeOf Ctl Is NumericUpDown
	End Function

	''' <summary>
	''' Rows labelled "Password" keep the real value in the Tag of the third subitem and show one
	''' bullet per character, so "abc" displays as "•••".
	''' </summary>
	Private Property ItemValue(Item As ListViewItem) As String
		Get
			If Item.SubItems(0).Text = "Password" Then
				ItemValue = CStr(Item.SubItems(2).Tag)
			Else
				ItemValue = Item.SubItems(2).Text
			End If
		End Get
		Set
			If Item.SubItems(0).Text = "Password" Then
				Item.SubItems(2).Tag = Value
				Item.SubItems(2).Text = New String("•"c, Value.Length)
			Else
				Item.SubItems(2).Text = Value
			End If
		End Set
	End Property
	Private Sub lbCollect_DoubleClick(sender As Object, e As EventArgs) Handles Express_Collect.DoubleClick
		If btExRemove.Enabled Then btExRemove.PerformClick()
	End Sub

	Private Sub lbCollect_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Express_Collect.SelectedIndexChanged
		btExRemove.Enabled = Express_Collect.SelectedIndex >= 0
	End Sub

	Private Sub lbExpress_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lbExpress.ItemCheck
		btExUpdate.Enabled = True
	End Sub

	Private Sub lbExpress_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbExpress.SelectedIndexChanged
		' Add is offered only for accounts not already in the collect list. Delete needs a
		' non-empty selected name.
		btExAddPC.Enabled = Not Express_Collect.Items.Contains(lbExpress.Text)
		btExDelete.Enabled = lbExpress.Text > ""
	End Sub

	Private Sub lbSchedule_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Email_Schedule.SelectedIndexChanged
		btDeleteQueue.Enabled = Email_Schedule.SelectedIndex >= 0
		btEditQueue.Enabled = Email_Schedule.SelectedIndex >= 0
	End Sub



	Private Sub ListEmailTemplates()
		Dim Files() As String
		Dim sName As String

		EmailList.Items.Clear()

		' Template names are the .eml file names from the mail folder, without path or extension.
		Files = GetFileNames(MailFolder(), "*.eml", "")
		For Each File As String In Files
			sName = FileRoot(File)
			EmailList.Items.Add(sName)
		Next
	End Sub
	Friend Sub ListExpressCredentials()
		Dim fCred As IniCls.SectionStruct

		cbCreds.Items.Clear()
		For Each fCred In Credentials.SharedCreds
			' Only credentials that have a Channel are listed. Text before the first "#" is kept,
			' so Channel "Shop#2" with Account "Main" shows "Shop - Main".
			If fCred.Value("Channel") > "" Then
				cbCreds.Items.Add(String.Concat(fCred.Value("Channel").Split("#"c)(0), " - ", fCred.Value("Account")))
			End If
		Next
		If cbCreds.Items.Count Then cbCreds.SelectedIndex = 0
	End Sub

	Private Sub llHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llHelp.LinkClicked
		' Sends F1 so the form's own help handling opens the help topic.
		SendKeys.Send("{F1}")
	End Sub

	Private Sub LnkVATNos_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LnkVATNos.LinkClicked
		tbOptions.SelectedTab = tbOptions.TabPages("tpCollect")
		LstVATNos.Focus()
	End Sub
	Private Sub LoadAllSettings()
		LoadOptionValues()
		LoadSettingValues()
	End Sub

	Public Sub LoadControl(Control As Control)
		Dim Ctrl As Control

		If IsContainer(Control) Then
			For Each Ctrl In Control.Controls
				LoadControl(Ctrl)
			Next
		Else
			ReadOption(Control)
		End If
	End Sub
	Private Sub LoadOptionValues()
		On Error Resume Next

		If Features.ValidFeature("Print Lists") Then
			' The preview images load only for licensed features. A load failure is ignored
			' because of On Error Resume Next.
			pbPostal.Image.Load(ResourceFolder & "postal.png")
		End If

		If Features.ValidFeature("Amazon Invoice") Then
			pbLogo.Image.Load(ResourceFolder & "invoice.jpg")
		End If

		For Each Page As TabPage In tbOptions.TabPages
			LoadControl(Page)
		Next
	End Sub
	Private Sub LoadSettingValues()
		LoadSettingsList()
		Setts.LoadSettings(SettingList.ToArray(), 70)
		' Re-applies the current filter text and invert state after the settings list is reloaded.
		Setts.FilterSettings(txFilter.Text, btInvert.Checked)
	End Sub

	Private Sub LstVATNos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LstVATNos.SelectedIndexChanged
		If LstVATNos.Focused Then
			' Items are built as "ISO: Number" in OptionsDlg_Load, so "GB: 123" puts "123" in the
			' box. The Focused test keeps selections made in code from overwriting the text.
			TxtVATNo.Text = LstVATNos.Text.Split(":"c)(1).Trim
		End If
	End Sub

	Private Sub Options_UseHover_CheckedChanged(sender As Object, e As EventArgs) Handles Options_UseHover.CheckedChanged
		If Options_UseHover.Focused Then
			' Only a user click changes the live renderer. Loading the checkbox from the ini does
			' not.
			Render.UseHover = Options_UseHover.Checked
		End If
	End Sub

	Private Sub OptionsDlg_Activated(sender As Object, e As EventArgs) Handles Me.Activated
		' TabName and GroupName are one-shot navigation requests. They are cleared after use so
		' that later activations do not jump again.
		If TabName > "" Then
			tbOptions.SelectedTab = tbOptions.TabPages(TabName)
			If GroupName > "" Then
				Setts.FilterSettings(GroupName, False)
				txFilter.Text = GroupName
			End If
		End If
		TabName = ""
		GroupName = ""
	End Sub

	Private Sub OptionsDlg_Enter(sender As Object, e As EventArgs) Handles Me.Enter
		Me.ActiveControl.Focus()
	End Sub

	Private Sub OptionsDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
		On Error Resume Next

		' A user close only hides the form, so the instance is reused. The save logic below still
		' runs for every close reason.
		If e.CloseReason = CloseReason.UserClosing Then
			e.Cancel = True
			Hide()
			Owner.Focus()
		End If

		If pnImage.BackgroundImage Is Nothing Then
			DeleteFile(SignatureImage)
		Else
			pnImage.BackgroundImage.Save(SignatureImage, Imaging.ImageFormat.Png)
		End If

		' OK saves without asking. Any other result prompts only if something has changed.
		If DialogResult = DialogResult.OK Then
			SaveAllSettings()
		Else
			QuerySaveSettings()
		End If
		FolderSync.EnableFolderSync()
		EnableMail()

		' Hides the System group and relocks the Express serial and key again, undoing what
		' Ctrl+Shift unlocked.
		opSystem.Visible = False
		Express_Serial.Enabled = False
		Express_Key.Enabled = False
	End Sub

	Private Sub OptionsDlg_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
		On Error Resume Next

		' Ctrl+Shift with any key toggles the hidden System options or unlocks the Express serial
		' and key, depending on the tab that is open.
		If e.Control And e.Shift Then
			Select Case tbOptions.SelectedTab.Text
				Case "System"
					opSystem.Visible = Not opSystem.Visible
				Case "Express"
					Express_Serial.Enabled = Not Express_Serial.Enabled
					Express_Key.Enabled = Not Express_Key.Enabled
					pnExSubs.Refresh()
			End Select
		End If
	End Sub

	Private Sub OptionsDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		tsFilter.Renderer = Render
		TabBar.Renderer = Render

		With Collect_Priority
			' ReadOption uses the Tag as the default value, so this resource becomes the priority
			' list's default.
			.Tag = My.Resources.ship_priority
		End With

		Sorting_Sort1_I.Items.Clear()
		Sorting_Sort2_I.Items.Clear()
		For Each Sort As String In SortNames
			Sorting_Sort1_I.Items.Add(Sort)
			Sorting_Sort2_I.Items.Add(Sort)
		Next

		For Each Rate As VATRateStruct In VATRates
			LstVATNos.Items.Add($"{Rate.ISO}: {Rate.Number}")
		Next

		' Load runs once per instance. The per-show refresh is in OptionsDlg_VisibleChanged.
		opGroups.Enabled = Gbl.PrintExtras

		If FileExists(SignatureImage) Then
			pnImage.BackgroundImage.Load(SignatureImage)
		Else
			pnImage.BackgroundImage = Nothing
		End If

		ListEmailTemplates()

		LoadOptionValues()
	End Sub

	Private Sub OptionsDlg_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
		If Me.Visible Then
			EnableFeatures()
			LoadSettingValues()

			ListExpressCredentials()
			GetExpressStatus()
			' The baseline fingerprint is taken after every load step, so later differences come
			' only from user edits.
			LoadedValues = OptionValues()
		End If
	End Sub
	Private Function OptionValues() As String
		On Error Resume Next
		Dim Value As String = ""

		For Each Page As TabPage In tbOptions.TabPages
			Value &= GetControl(Page)
		Next

		' Hashing keeps the stored baseline short, however many controls contribute.
		Return SecurityMod.MD5Uni(Value)
	End Function

	Private Sub PackingList_Delivery_CheckedChanged(sender As Object, e As EventArgs) Handles PackingList_Delivery.CheckedChanged
		PackingList_Address.Enabled = PackingList_Delivery.Checked
	End Sub

	Private Sub PostRecord_Barcodes_CheckedChanged(sender As Object, e As EventArgs) Handles PostRecord_Barcodes.CheckedChanged
		' Turning barcodes off also clears the tracking-number option, so it cannot stay set while
		' disabled.
		If PostRecord_Barcodes.Checked Then
			PostRecord_TrackNo.Enabled = True
		Else
			PostRecord_TrackNo.Enabled = False
			PostRecord_TrackNo.Checked = False
		End If
	End Sub

	Private Sub QuerySaveSettings()

		' Cancel reverts both the option controls and the settings list to their stored values.
		If OptionsChanged Or Setts.Changed Then
			If Msg.Show("Options have changed, do you want to save them?", , "OK|Cancel") = MsgResult.Ok Then
				SaveAllSettings()
			Else
				RevertAllSettings()
			End If
		End If
	End Sub

	Private Sub Queue_Navigate_CheckedChanged(sender As Object, e As EventArgs) Handles Queue_Navigate.CheckedChanged
		Queue_Select_I.Enabled = Queue_Navigate.Checked

		If Not Queue_Navigate.Checked Then Queue_Select_I.SelectedIndex = 0
	End Sub

	Private Sub ReadExpressLogin()
		ReadOption(Express_Serial)
		ReadOption(Express_Key)
	End Sub
	Public Sub ReadOption(Ctl As Object)
		' The control name encodes the ini location, with "__" standing for a space.
		' "Options__Extra_Width" gives section "Options Extra" and key "Width". Names without "_"
		' are skipped.
		Dim Part() As String = Ctl.Name.ToString.Replace("__", " ").Split("_"c)
		Dim Value As String
		Dim Values() As String

		If Part.Length > 1 Then
			If TypeOf Ctl Is TextBox Then
				' Password boxes are read through Ini.Enc. Other text boxes turn "~" back into
				' line breaks, because ini values are single-line. The current text serves as the
				' default.
				If Ctl.PasswordChar = "•" Then
					Ctl.Text = Ini.Enc(Part(0), Part(1), Ctl.Text)
				Else
					Ctl.Text = Ini.Str(Part(0), Part(1), Ctl.Text).Replace("~", vbCrLf)
				End If

			ElseIf TypeOf Ctl Is CheckBox Then
				Ctl.Checked = Ini(Part(0), Part(1), Ctl.Checked)

			ElseIf TypeOf Ctl Is RadioButton Then
				Ctl.Checked = Ini(Part(0), Part(1), Ctl.Checked)

			ElseIf TypeOf Ctl Is NumericUpDown Then
				' NumericUpDown and list controls take their default from Tag rather than from
				' their current value.
				Ctl.value = Ini.Int(Part(0), Part(1), Ctl.Tag)

			ElseIf TypeOf Ctl Is ComboBox Then
				' For combo boxes, a third name part of "V", or no third part, stores the item
				' text. Any other third part, such as "_I", stores the index.
				If Part.Length < 3 OrElse Part(2) = "V" Then
					Ctl.selectedItem = Ini.Str(Part(0), Part(1), Ctl.Tag)
				Else
					Ctl.selectedIndex = Ini.Int(Part(0), Part(1), Ctl.Tag)
				End If

			ElseIf TypeOf Ctl Is CheckedListBox Then
				' CheckedListBox must be tested before ListBox because it derives from it. All
				' checks are cleared first, so items missing from the stored "|" list end up
				' unchecked, and stored names not in the list are ignored.
				With CType(Ctl, CheckedListBox)
					For iItem As Integer = 0 To .Items.Count - 1
						.SetItemChecked(iItem, False)
					Next
					Value = Ini.Str(Part(0), Part(1), Ctl.Tag)
					If Value > "" Then
						Values = Split(Value, "|")
						For Each Item As String In Values
							Dim iFound As Integer = .FindStringExact(Item)
							If iFound >= 0 Then .SetItemChecked(iFound, True)
						Next
					End If
				End With

			ElseIf TypeOf Ctl Is ListBox Then
				With CType(Ctl, ListBox)
					' Plain list boxes are rebuilt entirely from the "|"-separated value.
					.Items.Clear()
					Value = Ini.Str(Part(0), Part(1), Ctl.Tag)
					If Value > "" Then
						Values = Split(Value, "|")
						For Each Item As String In Values
							.Items.Add(Item)
						Next
					End If
				End With
			End If
		End If
	End Sub

	Private Sub RevertAllSettings()
		Dim Page As TabPage

		Cursor.Current = Cursors.WaitCursor

		' Option controls are reloaded from the ini only when they differ. The settings list
		' reverts through Setts.
		If OptionsChanged Then
			For Each Page In tbOptions.TabPages
				LoadControl(Page)
			Next
		End If
		If Setts.Changed Then
			Setts.RevertSettings()
		End If
		Cursor.Current = Cursors.Default
	End Sub

	Private Sub SaveAllSettings()
		On Error Resume Next

		Cursor.Current = Cursors.WaitCursor
		' Change starts at None, is set to Options, then has Settings added. The ini is flushed
		' and the main form notified only when the result is nonzero.
		Change = NotifyChangeEnum.None
		If OptionsChanged Then
			SaveVATRates()
			SaveOptions()
			Change = NotifyChangeEnum.Options
		End If
		If Setts.Changed Then
			Setts.SaveSettings()
			Change += NotifyChangeEnum.Settings
		End If
		' Express accounts are pushed only when something marked btExUpdate.Enabled since the last
		' load.
		If btExUpdate.Enabled Then ExpressTab.UpdateAccounts(ListedAccounts(""))

		FolderSync.SaveSyncUser()
		If Change Then
			Ini.SaveSettings()
			CacheGlobals()
			MainFrm.NotifyAppChange(Change)
		End If
		' Resets the baseline so the values just saved are no longer treated as changes.
		LoadedValues = OptionValues()
		Cursor.Current = Cursors.Default
	End Sub
	''' <summary>
	''' Mirrors LoadControl, writing each leaf control through WriteOption.
	''' </summary>
	Public Sub SaveControl(Ctl As Control)
		Dim Ctrl As Control

		If IsContainer(Ctl) Then
			For Each Ctrl In Ctl.Controls
				SaveControl(Ctrl)
			Next
		Else
			WriteOption(Ctl)
		End If
	End Sub

	Private Sub SaveOptions()
		On Error Resume Next

		For Each Page As TabPage In tbOptions.TabPages
			SaveControl(Page)
		Next

	End Sub
End Class
