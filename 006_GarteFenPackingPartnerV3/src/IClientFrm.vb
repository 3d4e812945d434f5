' Runs a packing-station window where a scanned barcode is looked up as a shared record and then
' either gets a carrier label printed or is only marked as packed on the server. A scan first
' checks the server status and then branches on the label mode. An existing shared label is
' fetched and printed; otherwise the carrier dialog creates a new label, and metrics and label
' files are copied to the shared folder in the background. Every path ends in UpdatePackingStatus.
' A status update that fails is kept in a local JSON file and sent again with the next update.
' Colours, fonts and web-view layout follow the form size and any running script.
Imports System.IO

Imports GarteFen.PackingPartnerV3.ClientApps
Imports GarteFen.PackingPartnerV3.PrintMod
Imports GarteFen.PackingPartnerV3.SecurityMod

Public Class IClientFrm

    '==============================================================================================
    ' Form which captures keyboard input from carrier scanners.
    ' Passes captured string to BarcodeEvents mod, where implementation specific processing is done
    '==============================================================================================

    Private PackingStatusFile As String = $"{UploadFolder}packingstatus.json"
    Private PrintedFile As String = ""
    ''' <summary>
    ''' The record from the most recent successful scan. Each Enter in ScanTxt replaces it, and all
    ''' label and status steps read it.
    ''' </summary>
    Private CurrentRecord As RecordMod.RecordStruct
    ''' <summary>
    ''' The last background copy to the shared folder. StartLabelPrint waits on it before client
    ''' labels are deleted.
    ''' </summary>
    Private SharedCopyTask As Task

    ''' <summary>
    ''' Captured once in Load from the designer values, so SetDefaultColors can undo colour changes
    ''' a script made.
    ''' </summary>
    Private DefaultFormColors As ClientDialogColors
    Private DefaultClientColors As ClientDialogColors

    ''' <summary>
    ''' Does nothing unless the server check passes or the user agrees to pack again. In label mode
    ''' the configured printer must appear in PrinterNames, or the settings dialog opens with a
    ''' prompt instead of printing.
    ''' </summary>
    Private Sub ActivateAction()
        If CheckRecordStatus() Then
            If LabelMode() Then
                If CheckPrinterName() Then StartLabelPrint() Else ShowSettings("Select a printer")
            Else
                UpdatePackingStatus()
            End If
        End If
    End Sub

    Private Sub BGSaveFilesToShared()
        ' The lambda reads this local rather than the CurrentRecord field. A new scan can reassign
        ' that field while the copy is still running.
        Dim Record As RecordMod.RecordStruct = CurrentRecord
        SharedCopyTask = Task.Run(
        Sub()
            SaveStoredToShared()
            Dim ClientLabelsFolder As String = $"{ClientSharedPath}Labels\"
            If CreateFolder(ClientLabelsFolder) Then
                With Record
                    ' Carrier labels and documents are indexed from 1 up to their counts. A count
                    ' of zero skips that loop.
                    For idx As Integer = 1 To .Carrier.LabelCount
                        Dim SourcePath As String = .Carrier(idx)
                        Dim FileName As String = Path.GetFileName(SourcePath)
                        Dim DestPath As String = $"{ClientLabelsFolder}{FileName}"
                        CopyFile(SourcePath, DestPath)
                    Next

                    For idx As Integer = 1 To .Carrier.DocumentCount
                        Dim SourcePath As String = .Carrier.DocumentPath(idx)
                        Dim FileName As String = Path.GetFileName(SourcePath)
                        Dim DestPath As String = $"{ClientLabelsFolder}{FileName}"
                        CopyFile(SourcePath, DestPath)
                    Next
                End With
            End If
        End Sub)
    End Sub

    Private Sub BtnConfirm_Click(sender As Object, e As EventArgs) Handles BtnConfirm.Click
        ActivateAction()
    End Sub

    Private Sub BtnSetttings_Click(sender As Object, e As EventArgs) Handles BtnSetttings.Click
        ShowSettings("Settings")
    End Sub

    Private Sub BtnUser_Click(sender As Object, e As EventArgs) Handles BtnUser.Click
        Logout()
    End Sub

    ''' <summary>
    ''' The setter sends the colour to both tables and to ClientColors, so later dialogs use it too.
    ''' The getter reads MainTbl only.
    ''' </summary>
    Public Property ButtonBackColor() As Color
        Get
            Return MainTbl.ButtonBackColor
        End Get
        Set(value As Color)
            MainTbl.ButtonBackColor = value
            StatusTbl.ButtonBackColor = value
            ClientColors.ButtonBackColor = value
        End Set
    End Property
    Public Property ButtonForeColor() As Color
        Get
            Return MainTbl.ButtonForeColor
        End Get
        Set(value As Color)
            MainTbl.ButtonForeColor = value
            StatusTbl.ButtonForeColor = value
            ClientColors.ButtonForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' Compares the stored printer name exactly with each installed printer name. An empty or
    ''' renamed printer gives False.
    ''' </summary>
    Private Function CheckPrinterName() As String
        Dim Printer As String = ClientPrinterName
        For Each PrinterName In PrintMod.PrinterNames
            If Printer = PrinterName Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Asks the server for this record's packing status. A response that contains "Label" means the
    ''' parcel was already packed, and the user's answer decides whether to go on. A failed request
    ''' shows the API error and stops the action.
    ''' </summary>
    Private Function CheckRecordStatus() As Boolean
        Dim Response As String = ""
        Dim Json As String = APIJson("GetPackingStatus", True)
        Json &= JsonPair("record_id", CurrentRecord.MatchID, False) & "}}"
        If GetResponse(Json, Response) Then
            If Response.Contains("Label") Then
                Return ShowClientMessage("Packing Station", "Parcel has been packed, do it again?", True)
            Else
                Return True
            End If
        Else
            ShowClientMessage("Packing Station", APIError(Response), False)
            Return False
        End If
    End Function

    ''' <summary>
    ''' MainTbl stays hidden until someone logs in. If login is required and the login dialog fails,
    ''' the form closes. Without login the table is shown straight away.
    ''' </summary>
    Private Sub CheckUserLogin()
        If ShowUserLogin Then
            If ClientApps.ShowClientLogin Then
                MainTbl.Visible = True
                LblUser.Visible = True
                LblUser.Text = ClientApps.ClientLoginName
            Else
                Me.Close()
            End If
        Else
            MainTbl.Visible = True
            LblUser.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Order of steps after a successful print: metrics are kept and saved, files are copied to the
    ''' shared folder in the background, and the status is sent. Only then are the stored labels
    ''' cleared.
    ''' </summary>
    Private Sub CreateCarrierLabel()
        LblProgress.Text = "Creating carrier label..."
        If DemandLabel.CreateDemandLabel(CurrentRecord) Then
            If DemandLabel.PrintClientLabel(CurrentRecord) Then
                LblProgress.Text = "Saving label status..."
                KeepStoredMetrics(CurrentRecord)
                BGSaveStoredMetrics()
                BGSaveFilesToShared()
                UpdatePackingStatus()
                DemandLabel.ClearStoredLabels()
            Else
                ShowClientMessage("Print Error", "", False)
            End If
        Else
            ShowClientMessage("Carrier Error", CurrentRecord.Carrier.LabelError, False)
        End If
    End Sub

    Public Property DialogBackColor As Color
        Get
            Return ClientColors.BackColor
        End Get
        Set(value As Color)
            ClientColors.BackColor = value
        End Set
    End Property
    Public Property DialogForeColor As Color
        Get
            Return ClientColors.ForeColor
        End Get
        Set(value As Color)
            ClientColors.ForeColor = value
        End Set
    End Property
    Public Property DialogTitleColor As Color
        Get
            Return ClientColors.TitleColor
        End Get
        Set(value As Color)
            ClientColors.TitleColor = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only stops further scanner input until TmrFlash_Tick restores the box. Refresh repaints
    ''' at once, because the work that follows can hold the UI thread.
    ''' </summary>
    Private Sub FlashText(Color As Color)
        ScanTxt.BackColor = Color
        ScanTxt.ReadOnly = True
        MainTbl.Refresh()
        TmrFlash.Start()
    End Sub

    Private Sub GetDefaultColors()
        With DefaultFormColors
            .BackColor = BackColor
            .ForeColor = ForeColor
            .ButtonBackColor = MainTbl.ButtonBackColor
            .ButtonForeColor = MainTbl.ButtonForeColor
        End With
        With DefaultClientColors
            ' Default colours for client dialogs. They are fixed here instead of read from the
            ' designer, apart from the text and button colours.
            .BackColor = Color.FromArgb(255, 68, 86, 102)
            .ForeColor = MainTbl.ForeColor
            .TitleColor = Color.SteelBlue
            .ButtonBackColor = MainTbl.ButtonBackColor
            .ButtonForeColor = MainTbl.ButtonForeColor
        End With
    End Sub

    Private Sub IClientForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Skipped while MainTbl is hidden, that is before login or after logout. Login makes it
        ' visible again.
        If MainTbl.Visible Then ResizeView()
    End Sub

    Private Sub IClientFrm_FormClosing(sender As Object, e As FormClosingEventArgs) _
    Handles Me.FormClosing
        TmrLogout.Stop()
        DeletePrintFiles()
        CallRestart()
    End Sub

    Private Sub IClientFrm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The checks short-circuit: corrupted settings, no connection or a failed activation
        ' closes the form without loading anything. GetDefaultColors must run here, before Shown
        ' starts the script.
        If Not IsCorrupted() AndAlso ClientConnected() AndAlso ActivateClient() Then
            GetPackingSettings()
            CacheGlobals()
            LoadWebView()
            LoadSendDays()
            LoadStoredMetrics()
            GetDefaultColors()
            ShowLabelCount()
            ' Exit Sub is the only way past the Close below.
            ResizeView()
            Exit Sub
        End If
        Close()
    End Sub

    Private Sub IClientFrm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Mono raises Shown even when Load has closed the form (.NET does not).
        If IsDisposed Then Exit Sub

        StartScript(True)
        Script_Start()
        Text = $"Packing Station V4 ({PPVersion})"
        StatusTbl.Visible = True

        ' CheckUserLogin may close the form here, after the script has already started.
        CheckUserLogin()

        BGCheckProgramUpdate()
        ' and again every 15 minutes
        tEvents.Start()

    End Sub

    ''' <summary>
    ''' The settings are corrupted when settings.ini is there but yields no line, so that
    ''' Ini.LoadSettings left them unloaded (and they would never be saved). A fresh install has no
    ''' settings.ini yet: that is not corrupted.
    ''' </summary>
    Private Function IsCorrupted() As Boolean
        Return FileExists(Ini.RegFile) AndAlso ReadLines(Ini.RegFile, False).Length = 0
    End Function

    Public ReadOnly Property LabelMode As Boolean
        Get
            ' When the mode buttons are hidden, every scan takes the label path.
            If RadGetLabel.Visible Then
                Return RadGetLabel.Checked
            Else
                Return True
            End If
        End Get
    End Property

    Private Sub LblMode_VisibleChanged(sender As Object, e As EventArgs) Handles LblMode.VisibleChanged
        ' Keeps the two mode radio buttons showing or hiding together with their caption.
        RadGetLabel.Visible = LblMode.Visible
        RadMarkShipped.Visible = LblMode.Visible
    End Sub

    Private Sub LblProgress_TextChanged(sender As Object, e As EventArgs) Handles LblProgress.TextChanged
        LblProgress.Refresh()
    End Sub

    Private Sub LoadSendDays()
        SendBox.Items.AddRange(CarrierMod.SendList)
        ' Selects the first send day.
        SendBox.SelectedIndex = False
    End Sub

    Private Sub LoadWebView()
        ' The page holds a single style rule for all elements. SetWebViewFont later rewrites that
        ' rule, so it must stay the first rule of the first style element.
        NavigateBrowser(WebView, $"about:<html>" &
        $"<head><style>*{{font-family:12pt '{AppFontName}'}}" &
        "html,body{margin:0;padding:0;border-radius:5px}" &
        "</style></head><body></body></html>", True)
    End Sub

    Private Sub Logout()
        ' The timer is stopped so it cannot fire while the login dialog is open. CheckUserLogin
        ' restarts the login flow.
        TmrLogout.Stop()
        MainTbl.Visible = False
        LblUser.Visible = False
        CheckUserLogin()
    End Sub

    ''' <summary>
    ''' Builds one "packed" entry for the current record and appends it after any pending entries
    ''' read from PackingStatusFile. For example, if the file holds {A} and the new entry is {B},
    ''' the result is "{A},{B}", which UpdatePackingStatus places inside the orders array. Carrier
    ''' details go in a nested pack_info object.
    ''' </summary>
    Private Function PackingStatusJson() As String
        With CurrentRecord
            Dim JSon As String = ReadText(PackingStatusFile)
            Json &= If(Json > "", ",", "") & "{"
            JSon &= JsonPair("user", LblUser.Text, True)
            JSon &= JsonPair("record_id", .MatchID, True)
            JSon &= JsonPair("status", "packed", True)
            JSon &= JsonPair("note", "", True)
            With .Carrier
                Dim Data As String = JsonPair("Export", .Export, True)
                Data &= JsonPair("Account", .Account, True)
                Data &= JsonPair("Service", .Service, True)
                Data &= JsonPair("TrackNo", .TrackNo, True)
                Data &= JsonPair("Label", .Label, False)
                Json &= """pack_info"":{" & Data & "}"
            End With
            Json &= "}"
            Return Json
        End With
    End Function

    ''' <summary>
    ''' Used when the scanned record already carries labels. It prints the existing label instead of
    ''' creating one, so nothing is copied to the shared folder on this path.
    ''' </summary>
    Private Sub PrintSharedLabel()
        LblProgress.Text = "Getting shared label..."
        If GetSharedLabel(CurrentRecord) Then
            LblProgress.Text = "Printing carrier label..."
            If DemandLabel.PrintClientLabel(CurrentRecord) Then
                LblProgress.Text = "Saving label status..."
                UpdatePackingStatus()
            Else
                ShowClientMessage("Print Error", "", False)
            End If
        Else
            ShowClientMessage("Label Error", "Cannot extract shared label", False)
        End If
    End Sub

    Private Sub ResetForNext()
        Dim LastPost As String = ""
        ' The previous postcode stays visible as a check. For example, "READY TO SCAN (last AB1
        ' 2CD)".
        If CurrentRecord.Delivery.PostCode > "" Then LastPost = " (last " & CurrentRecord.Delivery.PostCode & ")"
        PostLbl.Text = "READY TO SCAN" & LastPost
        ScanTxt.Text = ""
        ScanTxt.Focus()
    End Sub

    ''' <summary>
    ''' Stopping and starting the timer restarts its full interval, so any key press delays the idle
    ''' logout.
    ''' </summary>
    Private Sub ResetLogoutTimer()
        TmrLogout.Stop()
        TmrLogout.Start()
    End Sub

    Public Sub ResizeView()
        Me.SuspendLayout()
        ' The font scales linearly with width, with 15 at 800 pixels. A 1200-pixel-wide form gives
        ' 1200 / 800 × 15 = 22.5.
        Dim FontSize As Single = Me.Width / 800 * 15
        Me.Font = New Font(Me.Font.Name, FontSize, Me.Font.Style)
        SetTableFont(StatusTbl)
        SetTableFont(MainTbl)
        SetWebViewFont()
        Me.ResumeLayout()
    End Sub

    Private Sub ScanError(Text As String)
        Beep()
        PostLbl.Text = Text
        ScanTxt.Text = ""
        ScanTxt.Focus()
        FlashText(Color.Red)
    End Sub

    Private Sub ScanTxt_KeyDown(sender As Object, e As KeyEventArgs) Handles ScanTxt.KeyDown
        ResetLogoutTimer()
        If e.KeyCode = Keys.Enter Then
            ' The scan text is upper-cased and may be rewritten by Packing_BarcodeScanned. The
            ' result is written back to the box and used as the lookup key.
            ScanTxt.Text = Packing_BarcodeScanned(ScanTxt.Text.ToUpper)
            CurrentRecord = SharedRecord(ScanTxt.Text)
            ' An empty Luid means SharedRecord found no match.
            If CurrentRecord.Luid > "" Then
                CurrentRecord = Packing_RecordScanned(CurrentRecord)
                PostLbl.Text = CurrentRecord.Delivery.PostCode
                NoteLbl.Text = CurrentRecord.Status.Packing.SendNote
                FlashText(Color.LawnGreen)
                ' Without a confirm button, a successful scan starts the action at once. Otherwise
                ' the user presses BtnConfirm.
                If Not ShowConfirmButton Then ActivateAction()
            Else
                ScanError("NOT FOUND")
            End If
            ' Marking Enter as handled stops the text box from processing the key any further.
            e.Handled = True
        End If
    End Sub

    Friend Sub ScriptStarted()
    End Sub

    ''' <summary>
    ''' Before a script runs, all colours go back to their load-time defaults, so nothing carries
    ''' over from an earlier script.
    ''' </summary>
    Friend Sub ScriptStarting()
        SetDefaultColors()
    End Sub

    Private Sub SetDefaultColors()
        With DefaultFormColors
            BackColor = .BackColor
            ForeColor = .ForeColor
            MainTbl.ButtonBackColor = .ButtonBackColor
            MainTbl.ButtonForeColor = .ButtonForeColor
            StatusTbl.ButtonBackColor = .ButtonBackColor
            StatusTbl.ButtonForeColor = .ButtonForeColor
        End With
        ClientColors = DefaultClientColors
    End Sub

    Private Sub SetTableFont(Tbl As Extensions.FlowTable)
        Tbl.SuspendLayout()
        ' Applies the form font to every control in the table, not only to labels.
        For Each Lbl In Tbl.Controls
            Lbl.Font = Me.Font
        Next
        Tbl.ResumeLayout()
    End Sub

    Private Sub SetWebViewFont()
        ' Relies on the page built by LoadWebView: the first style element and its first rule, the
        ' "*" rule, get the form's current size and font name.
        Dim AllStyles As HtmlElementCollection = WebView.Document.GetElementsByTagName("style")
        Dim StyleSheet As mshtml.IHTMLStyleElement = AllStyles(0).DomElement ' get the first style sheet
        Dim MyRule As mshtml.IHTMLStyleSheetRule = StyleSheet.styleSheet.rules.item(0)
        MyRule.style.font = $"{Me.Font.SizeInPoints}pt '{Me.Font.Name}'"
    End Sub

    Public Property ShowConfirmButton As Boolean
        Get
            Return BtnConfirm.Visible
        End Get
        Set(value As Boolean)
            BtnConfirm.Visible = value
        End Set
    End Property

    Private Sub ShowCreateDialog()
        ' The dialog works on a copy of the current record with the chosen send date. The record
        ' is written back and a label is created only when GetDemandCarrier succeeds.
        Dim Dialog As New ClientCarrierCls
        With Dialog
            .Record = CurrentRecord
            .Record.Carrier.SendDate = CarrierMod.SendDate(SendBox.Text)
            .Carriers = PackingEvents.Packing_SetCarrierNames
            ' A missing carrier list is replaced through ExtensionMod.Clear before the dialog uses
            ' it.
            If .Carriers Is Nothing Then ExtensionMod.Clear(.Carriers)
            If .GetDemandCarrier() Then
                CurrentRecord = .Record
                CreateCarrierLabel()
            End If
        End With
    End Sub

    ''' <summary>
    ''' For example, "RM: 3 Other: 1". It is refreshed after each successful status update.
    ''' </summary>
    Private Sub ShowLabelCount()
        LblCount.Text = $"RM: {DemandLabel.DemandLabels.RoyalMail.TotalCount}" & " " &
                        $"Other: {DemandLabel.DemandLabels.Carriers.TotalCount}"
    End Sub

    Public Property ShowModeButtons As Boolean
        Get
            Return LblMode.Visible
        End Get
        Set(value As Boolean)
            LblMode.Visible = value
            RadGetLabel.Visible = value
            RadMarkShipped.Visible = value
        End Set
    End Property

    Private Sub ShowSettings(Optional Title As String = "Settings")
        Try
            Using Client As New ClientDlg
                With Client
                    .Font = New Font(Me.Font.Name, 20)
                    .Width = 720
                    ' GetValue(1, n) below reads column 1 at row n, in the order the inputs are
                    ' added here. For example, row 1 is the printer.
                    .SetColumns(35, 65)
                    .AddTitle(Title)
                    .SetButtonText("Save", "Cancel", "Script")
                    .AddInput(New Extensions.FolderBox, ClientSharedPath, "Shared Folder")
                    .AddInput(New Extensions.DropBox, ClientPrinterName, "Printer", PrinterNames)
                    .AddInput(New Extensions.DropBox, Ini.RegStr("Client", "PresetOverride"),
                          "Preset override", ClientPresetList)
                    .AddInput(New Extensions.DropBox, Ini.RegStr("Client", "MetricOverride", "Yes"),
                          "Use preset metrics", {"Yes", "No"})
                    .AddInput(New Extensions.DropBox, Ini.RegStr("Client", "WeightUnit", "kg"),
                          "Weight unit", {"kg", "g"})
                    .AddInput(New TextBox, Ini.RegStr("Client", "UserIdleLogout", "120"),
                          "Logout seconds", Nothing)
                    ' OK saves every field. The Ignore result opens the script dialog. Any other
                    ' result changes nothing.
                    Select Case .ShowDialog
                        Case DialogResult.OK
                            ClientSharedPath = .GetValue(1, 0).PathEnd
                            ClientPrinterName = .GetValue(1, 1)
                            Ini.RegStr("Client", "PresetOverride") = .GetValue(1, 2)
                            Ini.RegStr("Client", "MetricOverride") = .GetValue(1, 3)
                            Ini.RegStr("Client", "WeightUnit") = .GetValue(1, 4)
                            Ini.RegInt("Client", "UserIdleLogout") = .GetValue(1, 5)
                        Case DialogResult.Ignore
                            ScriptDlg.ShowDialog()
                    End Select
                End With
            End Using
        Catch ex As Exception
            ' An exception while building the dialog or saving its values is shown in a message
            ' box, and the form keeps running.
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Property ShowUserLogin As Boolean
        Get
            Return BtnUser.Visible
        End Get
        Set(value As Boolean)
            BtnUser.Visible = value
            LblUser.Visible = value
        End Set
    End Property

    Public WriteOnly Property WebViewHTML As String
        Set(value As String)
            WebView.Document.Body.InnerHtml = value
        End Set
    End Property

    Public Property ShowWebView
        Get
            Return WebView.Visible
        End Get
        Set(value)
            ' Both layouts give column widths that add up to 100. When the view is hidden, its
            ' column is set to 0 and the first two columns share the space.
            If value Then
                WebView.Visible = True
                MainTbl.ColumnStyles.Item(0).Width = 15
                MainTbl.ColumnStyles.Item(1).Width = 30
                MainTbl.ColumnStyles.Item(2).Width = 55
            Else
                WebView.Visible = False
                MainTbl.ColumnStyles.Item(0).Width = 40
                MainTbl.ColumnStyles.Item(1).Width = 60
                MainTbl.ColumnStyles.Item(2).Width = 0
            End If
        End Set
    End Property

    Public Property ShowWeightBox() As Boolean
        Get
            ShowWeightBox = TxtWeight.Visible
        End Get
        Set(value As Boolean)
            TxtWeight.Visible = value
            LblWeight.Visible = value
        End Set
    End Property

    Private Sub SKNetwork_Click(sender As Object, e As EventArgs) Handles SKNetwork.Click
        ShowNetworkMonitor()
    End Sub

    Private Sub StartLabelPrint()
        LblProgress.BringToFront()
        LblProgress.Font = Me.Font
        ' A non-zero label count means the record already has a shared label to print. Zero opens
        ' the carrier dialog to create one.
        If CurrentRecord.Carrier.LabelCount Then
            PrintSharedLabel()
        Else
            ShowCreateDialog()
        End If
        ' Blocks until the background copy has finished, so BGDeleteClientLabels cannot remove
        ' files still being copied. A task that has already completed returns at once.
        If SharedCopyTask IsNot Nothing Then Task.WaitAny(SharedCopyTask)
        BGDeleteClientLabels()
        LblProgress.SendToBack()
    End Sub

    Private Sub TmrFlash_Tick(sender As Object, e As EventArgs) Handles TmrFlash.Tick
        ' Ends the flash started by FlashText. It runs once per flash, because the timer stops
        ' itself.
        TmrFlash.Stop()
        ScanTxt.BackColor = Color.White
        ScanTxt.ReadOnly = False
        MainTbl.Invalidate()
    End Sub

    ''' <summary>
    ''' Sends every pending entry together with the current one. On success the pending file is
    ''' removed and the form is reset for the next scan. On failure the combined JSON is saved, so
    ''' the next update sends it again.
    ''' </summary>
    Private Sub UpdatePackingStatus()
        Dim JSon As String = PackingStatusJson()
        Dim API As String = APIJson("UpdatePackingStatus", True)
        API &= $"""orders"":[{JSon}]" & "}}"
        Dim Response As String = ""
        If GetResponse(API, Response) Then
            DeleteFile(PackingStatusFile)
            ResetForNext()
            ShowLabelCount()
        Else
            WriteText(PackingStatusFile, JSon)
            ShowClientMessage("Packing Station", APIError(Response), False)
        End If
    End Sub

    Private Sub tEvents_Tick(sender As Object, e As EventArgs) Handles tEvents.Tick
        BGCheckProgramUpdate()
    End Sub

End Class
