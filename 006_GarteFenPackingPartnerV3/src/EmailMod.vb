' Queues, sends and records customer emails from templates, over one shared SMTP connection.
' QueueEmails or ScheduleEmails build each message from a template and save it as an .eml file in
' the queue folder, adding it to an in-memory index. BGStartQueue then runs ProcessQueue on a
' background thread, which sends each file that is due and moves it to the sent or failed folder.
' OpenServer, ProcessQueue and ShowMailStatus share the MailMan connection, with ServerLock
' guarding it in the last two, while IndexLock guards changes to MailIndex. LoadMail must run
' first so the index is loaded before anything is added to it.
Imports System.Threading
Imports mshtml
Imports System.Net.Mail
Imports System.Reflection
Imports Chilkat
Imports System.IO

Module EmailMod

    'NOTE: Emails include status and also maybe Reason (Error Message). Options are:
    '   A success or failure. If failure, reason should be the error message. Success may be empty or 'Success'

    Private MailIndex() As MailIndexStruct = {}

    <Serializable>
    Friend Structure MailIndexStruct
        Public Path As String
        Public Name As String
        Public Email As String
        Public Subject As String
        Public DateTime As String
        ''' <summary>
        ''' Set only when an email leaves the queue, from its Status header: "Success" or the send
        ''' error text.
        ''' </summary>
        Public Status As String
    End Structure

    Friend Enum EmailEnum
        Printed
        Shipped
        Despatched
    End Enum

    Private Structure EmailSchedule
        Public File As String
        Public Trigger As String
        Public SendDate As Date
    End Structure

    Private Structure LoginStruct
        Public Host As String
        Public Port As Integer
        Public User As String
        Public Pass As String
        Public Ssl As Boolean
        Public TLS As Boolean
    End Structure

    ''' <summary>
    ''' Subfolders of MailFolder: queued emails wait in queue, and ProcessQueue moves each one to
    ''' sent or failed after its send attempt.
    ''' </summary>
    Friend QueueFolder As String = MailFolder & "queue\"
    Friend SentFolder As String = MailFolder & "sent\"
    Friend FailFolder As String = MailFolder & "failed\"
    Private ExcludeFile As String = MailFolder & "Excluded.txt"
    ''' <summary>
    ''' Reloaded from ExcludeFile on every QueueEmails call; addresses must match exactly to be
    ''' skipped.
    ''' </summary>
    Private ExcludeList() As String = {}
    Private ExcludeAmazon As Boolean
    Private Login As LoginStruct
    Private MailQ As New Threading.Thread(AddressOf ProcessQueue)
    ''' <summary>
    ''' Set by AbortQueue and read by ProcessQueue after each file, so the email being sent finishes
    ''' before the thread stops.
    ''' </summary>
    Private Abort As Boolean
    Private Reset As Boolean   'True if already processing queue and more emails queued
    Private ServerLock As New Object
    Private IndexLock As New Object

    Private ReadOnly Property MailMan As Chilkat.MailMan       'Kept in a static local so it retains the connection (otherwise it will be closed after SendMail)
        Get
            Static Server As New Chilkat.MailMan
            Return Server
        End Get
    End Property

    Friend Sub UnloadEmail()
        ' The queue is stopped first so that the worker thread is not mid-send when the connection
        ' is closed.
        AbortQueue()
        CloseServer()
    End Sub

    Friend Sub CheckSendEmail()
        If Ini("Email", "SendMax", False) Then
            ' SendNext is stored as a UTC file time; its default of 0 is the earliest file time,
            ' so the first check always passes.
            If DateTime.UtcNow > DateTime.FromFileTimeUtc(Ini.Lng("Email", "SendNext", 0)) Then
                Ini.Lng("Email", "SendNext") = (Now.AddHours(1)).ToFileTimeUtc  'prevent other threads running
                BGStartQueue()
            End If
        End If
    End Sub

    Friend Sub DisableMail()
        ' Waits for the queue thread to stop before greying out the button, so no send is running
        ' while mail is disabled.
        AbortQueue()
        MainFrm.btEmail.Image = My.Resources.mail_server
        MainFrm.btEmail.Enabled = False
    End Sub

    Friend Sub EnableMail()
        If CheckFeatureValid("Emails") Then
            ' Runs on the thread pool because connecting can block for up to the 10-second connect
            ' timeout.
            Task.Run(AddressOf ShowMailStatus)
        Else
            MainFrm.btEmail.DropDown.Enabled = False
            MainFrm.btEmail.Image = My.Resources.mail_server
            MainFrm.btEmail.Text = "Silver or Gold subscription required to send emails"
        End If
    End Sub

    Private Sub ShowMailStatus()
        ' Connects only to test the server, then closes again; the result is shown on the email
        ' button via TryInvoke because this runs off the UI thread.
        If AppClosing Then Exit Sub
        Dim Img As Bitmap = My.Resources.mail_server_off
        Dim Txt As String = "Mail server error"
        ' Shares ServerLock with ProcessQueue, so this test never opens or closes the connection
        ' while the queue is sending.
        SyncLock ServerLock
            If OpenServer() Then
                Img = My.Resources.mail_server_OK
                Txt = "Mail server connected"
                CloseServer()
            End If
        End SyncLock
        MainFrm.TryInvoke(Sub()
                              If MainFrm.IsDisposed Then Exit Sub
                              MainFrm.btEmail.Image = Img
                              MainFrm.btEmail.Text = Txt
                              MainFrm.btEmail.Enabled = True
                              MainFrm.btEmail.DropDown.Enabled = True
                          End Sub)
    End Sub

    Friend Sub LoadMail()
        LoadMailIndex()
        EnableMail()
        BGRemoveOldEmails()
    End Sub

    Private Sub BGRemoveOldEmails()
        Task.Run(Sub()
                     ' Retention is the Weeks setting times 7 days, so the default of 1 removes
                     ' files last written over 7 days ago.
                     Dim OldDate As Date = Today.AddDays(-7 * Ini.Int("Email", "Weeks", 1))
                     RemoveFromFolder(SentFolder, OldDate)
                     RemoveFromFolder(FailFolder, OldDate)
                 End Sub)
    End Sub

    Private Sub RemoveFromFolder(ByVal Folder As String, ByVal OldDate As Date)
        Dim FileList() As IO.FileInfo = New IO.DirectoryInfo(Folder).GetFiles("*.eml")
        For Each File In FileList
            ' Age is judged by the file's last write time, which for sent and failed mail is when
            ' ProcessQueue or CreateEmail saved it.
            If File.LastWriteTime < OldDate Then
                File.Delete()
                DeleteMailIndex(File.FullName)
            End If
        Next
    End Sub

    Friend Sub LoadMailIndex()
        Dim FileName As String = MailFolder & "mail.index"
        If FileExists(FileName) Then MailIndex = ReadSerial(FileName)
        ' A missing or unreadable index becomes an empty array, so later UBound and For Each calls
        ' always see an array.
        If MailIndex Is Nothing Then ExtensionMod.Clear(MailIndex)
    End Sub

    Friend Sub SaveMailIndex()
        WriteSerial(MailFolder & "mail.index", MailIndex)
    End Sub

    Friend Sub AddMailIndex(ByVal Path As String, ByVal Mail As Email)
        Dim Index As Integer
        SyncLock IndexLock
            ' Adds one slot under IndexLock, so the background queue and the UI thread cannot both
            ' claim the same new slot.
            Index = Extend(MailIndex)
            With MailIndex(Index)
                .Path = Path
                .Email = Mail.GetToAddr(0)
                .Name = Mail.GetToName(0)
                .Subject = Mail.Subject
                .DateTime = Mail.EmailDate
            End With
        End SyncLock
    End Sub

    ''' <summary>
    ''' Removes the entry for Path by shifting later entries down one place and shrinking the array.
    ''' If no entry matches, Index ends one past the last element, the shift loop does not run, and
    ''' the upper bound passed to Resize is unchanged.
    ''' </summary>
    Friend Sub DeleteMailIndex(ByVal Path As String)
        Dim Index, I As Integer
        SyncLock IndexLock
            For Index = 0 To UBound(MailIndex)
                If MailIndex(Index).Path = Path Then Exit For
            Next
            For I = Index To UBound(MailIndex) - 1
                MailIndex(I) = MailIndex(I + 1)
            Next
            Resize(MailIndex, I - 1)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Re-points an index entry when its file moves from the queue and records the send status;
    ''' only the first matching path is changed.
    ''' </summary>
    Friend Sub MoveMailIndex(ByVal FromPath As String, ByVal ToPath As String, ByVal Status As String)
        SyncLock IndexLock
            For I = 0 To MailIndex.Length - 1
                If MailIndex(I).Path = FromPath Then MailIndex(I).Path = ToPath : MailIndex(I).Status = Status : Exit For
            Next
        End SyncLock
    End Sub

    Friend Function GetMailIndex(ByVal Folder As String) As MailIndexStruct()
        Dim Index As New List(Of MailIndexStruct)
        For Each Item In MailIndex
            ' Filters by path prefix, so passing SentFolder returns only sent emails; entries with
            ' no path are skipped by the null-conditional.
            If Item.Path?.StartsWith(Folder) Then Index.Add(Item)
        Next
        Return Index.ToArray
    End Function

    Private Function OpenServer() As Boolean
        Dim NewLogin As New LoginStruct        'Reconnect if the Settings have changed
        With NewLogin
            .Host = Ini.Str("Email", "Host", "")
            .Port = Ini.Int("Email", "Port", 465)
            .User = Ini.Str("Email", "Username", "")
            .Pass = Ini.Enc("Email", "Password", "")
            .Ssl = Ini("Email", "SSL", False)
            .TLS = Ini("Email", "StartTLS", False)
        End With
        ' Changed settings close the old connection and store the new login first, so the
        ' IsSmtpConnected check below falls through and reconnects with the new values.
        If Not NewLogin.Equals(Login) Then CloseServer() : Login = NewLogin
        ' A still-open connection with unchanged settings is reused.
        If MailMan.IsSmtpConnected Then Return MailMan.IsSmtpConnected
        MailMan.UnlockComponent(Ext.Str("CE"))
        With NewLogin
            MailMan.SmtpHost = .Host
            MailMan.SmtpPort = .Port
            MailMan.SmtpUsername = .User
            MailMan.SmtpPassword = .Pass
            MailMan.SmtpSsl = .Ssl
            MailMan.StartTLS = .TLS
            ' A 10-second limit keeps a bad host from stalling the status check or the queue for
            ' long.
            MailMan.ConnectTimeout = 10
            MailMan.OpenSmtpConnection()
        End With
        Return MailMan.IsSmtpConnected
    End Function

    Private Sub CloseServer()
        If MailMan.IsSmtpConnected Then MailMan.CloseSmtpConnection()
    End Sub

    Friend Sub SendTestEmail()
        Prg.Caption = "Contacting email server..."
        ' Opens the connection before CreateEmail, which only sends when a connection is already
        ' open.
        If OpenServer() Then
            Prg.Caption = "Sending email..."
            Dim Reply As String = Ini.Str("Email", "Reply", "")
            ' The test goes to the Reply address from settings, the same address test mode uses
            ' for customer emails.
            If CreateEmail("Test Recipient", Reply, "Packing Partner Test Email", "Hello<p>This is a test email from <b>Packing Partner</b>") Then
                Msg.Show("Test email successfully sent to " & Reply)
            Else
                Msg.Show("Error: " & MailError)
            End If
            CloseServer()
        Else
            Msg.Show("Error: " & MailError)
        End If
        Prg.Finish()
    End Sub

    Friend Sub ViewEmail(ByVal Path As String)
        Dim Mail As New Email
        LoadEmail(Mail, Path)
        ViewMail(Mail)
    End Sub

    Friend Sub ViewMail(ByVal Mail As Email)
        Using Dlg As New EmailViewerDlg
            Dlg.tsSubject.Visible = True
            Dlg.tsAddress.Visible = True
            Dlg.Bounds = Form.ActiveForm.Bounds
            Dlg.lbFrom.Text = "From: " & Mail.FromName & " (" & Mail.FromAddress & ")"
            Dlg.lbTo.Text = "To: " & Mail.GetToName(0) & " (" & Mail.GetToAddr(0) & ")"
            Dlg.lbSubject.Text = Mail.Subject
            Dlg.wbView.AllowNavigation = False
            LoadBrowser(Dlg.wbView, Mail.GetHtmlBody)
            ' After the HTML is loaded, its cid: image references are pointed at copies saved to
            ' the temp folder so the browser can display them.
            SaveMailImages(Mail, Dlg.wbView.Document.DomDocument)
            Dlg.Text = "Email Viewer"
            Dlg.ShowDialog()
        End Using
    End Sub

    Friend Sub LoadEmail(ByVal Mail As Email, ByVal File As String)
        Mail.LoadEml(File)
        ' A plain-text-only email gets its text copied in as the HTML body, so the viewer and
        ' ReplaceMail always have an HTML body to work on.
        If Mail.GetHtmlBody Is Nothing Then Mail.SetHtmlBody(Mail.Body)
    End Sub

    Friend Sub QueueEmails(ByVal Records() As RecordStruct, ByVal Template As String, ByVal SendDate As Date)
        Dim Reply As String = Ini.Str("Email", "Reply", "")         'Check if Reply-To address is set
        Dim Test As Boolean = Ini("Email", "Test", True)            'Check if Test mode enabled
        ' Test mode redirects every customer email to the Reply address, so it cannot run without
        ' one.
        If Test And Reply = "" Then
            Msg.Show("To send test emails, please enter a Reply address in email options")
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Prg.Start("Queueing emails...")
        Prg.Maximum = Records.Length
        ' The file-time stamp plus a 4-digit ordinal names each file; the seventh email of this
        ' batch ends in 0007.eml, so names within a batch are unique and ordered.
        Dim Counter As String = Now.ToFileTime
        Dim Ordinal As Integer = 1
        ExcludeAmazon = Ini("Email", "Exclude", False)
        ' When no exclude file exists the list is emptied, so addresses left from an earlier run
        ' are not reused.
        If FileExists(ExcludeFile) Then ExcludeList = ReadLines(ExcludeFile) Else Resize(ExcludeList, -1)
        For Each Rec In Records
            If CanSendEmail(Rec, Template) Then
                Using Mail As New Email
                    LoadTemplate(Rec, Template, Mail)
                    ReplaceMail(Rec, Mail)
                    FillDefaultSender(Mail)
                    ' The send date is stored as the email's own date, and ProcessQueue holds the
                    ' file until that time has passed.
                    Mail.EmailDate = SendDate
                    If Test Then
                        Mail.AddTo(Rec.Customer.Name, Reply)
                    Else
                        Mail.AddTo(Rec.Customer.Name, Rec.Customer.Email)
                    End If
                    Dim Path As String = QueueFolder & Counter & Format(Ordinal, "0000") & ".eml"
                    ' Only emails that saved successfully are indexed; the index is written to
                    ' disk once, after the loop.
                    If Mail.SaveEml(Path) Then AddMailIndex(Path, Mail)
                    Ordinal += 1
                End Using
            End If
            Prg.IncValue()
        Next
        SaveMailIndex()
        EnableMail()
        BGStartQueue()
        Prg.Finish()
        Cursor.Current = Cursors.Default
    End Sub

    Private Function CanSendEmail(ByVal Rec As RecordStruct, ByVal Template As String) As Boolean
        ' The Email_BeforeCreate script hook, defaulting to True, can veto a record before any
        ' address checks.
        If InvokeReturn("Email_BeforeCreate", Rec, Template, True) Then
            If Not Rec.BuyerEmail.IsEmail Then Return False
            ' With the Exclude option set, customer addresses at an amazon domain are skipped.
            If ExcludeAmazon AndAlso CompareMod.Like(Rec.Customer.Email, "*@*amazon.*") Then Return False
            Return Not ExcludeList.Contains(Rec.BuyerEmail)
        End If
        Return False
    End Function

    Private Sub LoadTemplate(ByVal Record As RecordStruct, ByVal Template As String, ByVal Mail As Email)
        Dim TemplateFolder As String = Path.GetDirectoryName(Template)
        Dim TemplateFile As String = Path.GetFileName(Template)
        ' The Email_TemplateName script hook chooses the template file name for each record, which
        ' is then looked for in the chosen template's folder.
        Dim FileName As Object = InvokeReturn("Email_TemplateName", Record, TemplateFile)
        LoadEmail(Mail, TemplateFolder & "\" & FileName)
    End Sub

    Friend Sub ReplaceMail(ByVal Rec As RecordStruct, ByVal Mail As Email)
        ' The subject gets the record, status, contact and carrier placeholders but not the
        ' invoice or item list ones, which are applied only to the bodies.
        Dim Text As String = Mail.Subject
        ReplaceDefaults(Rec)
        ReplaceRecord(Rec, Text)
        ReplaceStatus(Rec.Status, Text)
        ReplaceContact(Rec.Customer, "{Cus", Text)
        ReplaceContact(Rec.Delivery, "{Del", Text)
        ReplaceCarrier(Rec.Carrier, Text)
        Mail.Subject = Text
        Text = Mail.GetHtmlBody
        ReplaceRecord(Rec, Text)
        ReplaceStatus(Rec.Status, Text)
        ReplaceInvoice(Rec.Invoice, Text)
        ReplaceCarrier(Rec.Carrier, Text)
        ReplaceItemList(Rec.Invoice.Items, Text)
        ReplaceContact(Rec.Customer, "{Cus", Text)
        ReplaceContact(Rec.Delivery, "{Del", Text)
        Mail.SetHtmlBody(Text)
        Text = Mail.GetPlainTextBody
        ' A Nothing body compares equal to "" here, so an alternative plain-text body is added
        ' only when the template has text.
        If Text > "" Then       'Add alternative plain text body if supplied
            ReplaceRecord(Rec, Text)
            ReplaceStatus(Rec.Status, Text)
            ReplaceInvoice(Rec.Invoice, Text)
            ReplaceCarrier(Rec.Carrier, Text)
            ReplaceItemList(Rec.Invoice.Items, Text)
            ReplaceContact(Rec.Customer, "{Cus", Text)
            ReplaceContact(Rec.Delivery, "{Del", Text)
            Mail.AddPlainTextAlternativeBody(Text)
        End If
        ' Runs last, so the Email_Replace script sees the fully substituted subject and bodies.
        InvokeScript("Email_Replace", Rec, Mail)
    End Sub

    Friend Sub ScheduleEmails(ByVal Records() As RecordStruct, ByVal Type As EmailEnum)
        Dim Trigger As String = ""
        Select Case Type
            Case EmailEnum.Printed
                Trigger = "Mark Printed"
            Case EmailEnum.Shipped
                Trigger = "Mark Shipped"
            Case EmailEnum.Despatched
                Trigger = "Mark Despatched"
        End Select
        Dim Sched() As EmailSchedule = Schedules()
        For Each Item In Sched
            ' Every schedule entry with this trigger queues its own template at its own send date,
            ' so one status change can queue several emails per record.
            If Item.Trigger = Trigger Then QueueEmails(Records, Item.File, Item.SendDate)
        Next
    End Sub

    Private Function Schedules() As EmailSchedule()
        ' Entries are separated by "|" and are split on the " When:" and " After:" markers and the
        ' last space. For example, "Thanks When: Mark Shipped After: 2 Days" gives the file
        ' Thanks.eml in MailFolder, the trigger "Mark Shipped" and a send date 2 days after
        ' OffsetNow.
        Dim Schedule() As String = Split(Ini.Str("Email", "Schedule", ""), "|")
        Dim Result(UBound(Schedule)) As EmailSchedule
        Dim Index As Integer = 0
        For Each Item In Schedule
            With Result(Index)
                .File = MailFolder & Left(Item, " When:") & ".eml"
                ' Entries saved with the "Mark Updated" trigger are treated as "Mark Despatched".
                .Trigger = MidExc(Item, "When: ", " After:").Replace("Mark Updated", "Mark Despatched")
                Select Case RightExc(Item, " ")
                    Case "Hours"
                        .SendDate = OffsetNow.AddHours(MidExc(Item, "After: ", " "))
                    Case "Days"
                        .SendDate = OffsetNow.AddDays(MidExc(Item, "After: ", " "))
                    Case "Weeks"
                        .SendDate = OffsetNow.AddDays(MidExc(Item, "After: ", " ") * 7)
                End Select
            End With
            Index += 1
        Next
        Return Result
    End Function

    Private Function OffsetNow() As Date
        ' Adds the local UTC offset to local time again; at UTC+2 with a local time of 14:00, this
        ' returns 16:00.
        Return Now + (DateTime.Now - DateTime.UtcNow)
    End Function

    Friend Sub ShowMailHistory()
        ' The queue is stopped while the history dialog is open and restarted afterwards, so files
        ' are not moved while the dialog shows them.
        DisableMail()
        Using Dlg As New EmailHistoryDlg
            Dlg.ShowDialog()
        End Using
        EnableMail()
        BGStartQueue()
    End Sub

    Private Sub BGStartQueue()
        If MailQ.IsAlive Then     'If already processing, restart loop (check for any more emails to send)
            ' The running loop checks Reset after each file and rescans the queue folder, picking
            ' up emails just queued.
            Reset = True
        Else
            Abort = False
            MailQ = New Thread(AddressOf ProcessQueue)
            ' Lowest priority keeps sending from competing with the UI.
            MailQ.Priority = ThreadPriority.Lowest
            MailQ.Start()
        End If
    End Sub

    Private Sub AbortQueue()
        If MailQ IsNot Nothing Then
            Abort = True                                'Tell the thread to check it should keep running
            While MailQ.IsAlive
                ' Keeps the UI message loop pumping while waiting, so UI work queued by the worker
                ' thread can still run.
                Application.DoEvents()
            End While
        End If
    End Sub

    Friend Sub EditMailExcluded()
        Using Dlg As New MarkupEditDlg
            Dlg.Text = "Excluded Email addresses (1 per line)"
            Dlg.BtnApply.Visible = False
            Dlg.btFormat.Visible = False
            Dlg.btWrap.Visible = False
            Dlg.SciEdit.Text() = ReadText(ExcludeFile)
            ' The saved text is read back one address per line the next time emails are queued.
            If Dlg.ShowDialog() = DialogResult.OK Then WriteText(ExcludeFile, Dlg.SciEdit.Text)
        End Using
    End Sub

    Private Sub ProcessQueue()
        Dim Sent As Integer
        Dim Mail As New Email
        MainFrm.TryInvoke(Sub()
                              MainFrm.btEmail.Image = My.Resources.mail_busy
                              MainFrm.btEmail.Text = "Sending emails"
                          End Sub)
        ' The whole send pass holds ServerLock, so a status check cannot close the shared
        ' connection during a send.
        SyncLock ServerLock
        If OpenServer() Then
newloop:
            Sent = 0
            Reset = False
            Dim Ordinal As String() = GetFileNames(QueueFolder, "*.eml")
            ' Read again on each pass, so a changed setting applies after a restart.
            Dim Limit As Integer = Ini.Int("Email", "SendMax", 0)
            ' Caps each pass at SendMax due files. For example, with 50 due and SendMax 20, only
            ' the first 20 due are sent. A limit of 0 means no cap.
            Dim Due As Integer = 0
            For Each File In Ordinal
                LoadEmail(Mail, QueueFolder & File)
                ' Emails dated in the future are left in the queue for a later pass.
                If Mail.EmailDate <= Now() Then
                    If Limit > 0 And Due >= Limit Then Exit For
                    Due += 1
                    Dim FileDest As String
                    If SendMail(Mail) Then                          'Send mail and move from Queue to Sent or Failed folder
                        FileDest = SentFolder & File
                    Else
                        FileDest = FailFolder & File
                    End If
                    ' The copy is saved to its destination before the queue file is deleted, so
                    ' the email is not lost if a step between fails.
                    Mail.SaveEml(FileDest)
                    DeleteFile(QueueFolder & File)
                    ' The status written into the saved file by SendMail is copied into the index
                    ' entry.
                    MoveMailIndex(QueueFolder & File, FileDest, Mail.GetHeaderField("Status"))
                End If
                ' When more emails are queued mid-pass, counters reset and the folder is rescanned
                ' from the start.
                If Reset Then GoTo newloop
                If Abort Then Exit For
                Sent += 1
                MainFrm.TryInvoke(Sub() MainFrm.btEmail.Text = "Sending " & Sent & ":" & Ordinal.Length)
            Next
            CloseServer()
        End If
        End SyncLock
        ' After the lock is released, the index is saved and the server status refreshed through
        ' the main form.
        MainFrm.TryInvoke(Sub()
                              SaveMailIndex()
                              EnableMail()
                          End Sub)
    End Sub

    Private Function SendMail(ByVal Mail As Email) As Boolean
        ' Any X-Priority header from the template is removed before sending.
        Mail.RemoveHeaderField("X-Priority")
        If MailMan.SendEmail(Mail) Then
            ' The Status header travels with the saved .eml, so the outcome is kept with the file
            ' in the sent or failed folder.
            Mail.AddHeaderField("Status", "Success")
            Return True
        Else
            Mail.AddHeaderField("Status", MailError)
            Return False
        End If
    End Function

    Friend Function MailError() As String
        ' Takes the text inside the error element of the last error XML and, when it is wrapped in
        ' CDATA, only the part up to the first "]"; "<error><![CDATA[Auth failed]]></error>" gives
        ' "Auth failed".
        Dim Err As String = MidExc(MailMan.LastErrorXml, "<error>", "</error>")
        If Err.Contains("CDATA[") Then Return MidExc(Err, "CDATA[", "]") Else Return Err
    End Function

    Friend Function CreateEmail(ByVal Name As String, ByVal SendTo As String, ByVal Subject As String, ByVal Body As String) As Boolean
        ' With no open connection nothing is sent or saved, and the function returns its default
        ' of False.
        If MailMan.IsSmtpConnected Then
            ' Named by the current UTC file time, so each email sent this way gets its own file.
            Dim Filename As String = Now.ToFileTimeUtc & ".eml"
            Using Mail As New Email
                Mail.AddTo(Name, SendTo)
                Mail.Subject = Subject
                Mail.SetHtmlBody(Body)
                Mail.EmailDate = OffsetNow()
                FillDefaultSender(Mail)
                Dim Path As String
                If SendMail(Mail) Then
                    Path = SentFolder & Filename
                    CreateEmail = True
                Else
                    Path = FailFolder & Filename
                    CreateEmail = False
                End If
                Mail.SaveEml(Path)
                ' The entry is indexed in memory only; it reaches disk at the next SaveMailIndex.
                AddMailIndex(Path, Mail)
            End Using
        End If
    End Function

    Friend Function CustomerEmail(ByVal Email As String) As String
        Return Email
    End Function

    Friend Sub FillDefaultSender(ByVal Mail As Email)
        ' Template values win; settings only fill a sender name, from address or reply-to that is
        ' empty.
        If Mail.FromName = "" Then Mail.FromName = Ini.Str("Email", "Name", "")
        If Mail.FromAddress = "" Then Mail.FromAddress = Ini.Str("Email", "From", "")
        If Mail.ReplyTo = "" Then Mail.ReplyTo = Ini.Str("Email", "Reply", "")
    End Sub

    Friend Sub AddMailImages(ByVal Mail As Email, ByVal Document As HTMLDocument)
        For Each Item As HTMLImg In Document.images
            ' Local file images are attached as related items and their src is swapped for the
            ' returned content ID, so the image travels inside the email.
            If Item.src.StartsWith("file:") Then
                Item.src = "cid:" & Mail.AddRelatedFile(ToPath(Item.src))
            End If
        Next
    End Sub

    Friend Sub SaveMailImages(ByVal Mail As Email, ByVal Document As HTMLDocument)
        For I = 0 To Mail.NumRelatedItems - 1
            Dim CID As String = Mail.GetRelatedContentID(I)
            ' The reverse of AddMailImages: each related item is saved to the temp folder and the
            ' matching cid: image is pointed at that file so the viewer can show it.
            Dim Path As String = TempFolder & Mail.GetRelatedFilename(I)
            Mail.SaveRelatedItem(I, TempFolder)
            For Each Item As HTMLImg In Document.images
                If Item.src = "cid:" & CID Then
                    Item.src = Path
                End If
            Next
        Next
    End Sub

End Module
