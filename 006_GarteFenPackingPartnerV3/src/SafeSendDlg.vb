Imports DOMView2.Globals

Friend Class SafeSendDlg
    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub BtnSend_Click(sender As Object, e As EventArgs) Handles BtnSend.Click
        SendData()
    End Sub

    Private BodyText As String
    Private Sub GetBodyText()
        BodyText = ""
        For Each i As SafePassList In LstPasswords.CheckedItems
            ' Passwords go into the body decrypted, one "Title=value" line each.
            BodyText &= String.Format("{0}={1}{2}", i.Title, i.Auto.PassValue.Decrypt, vbCrLf)
        Next
        BodyText &= vbCrLf
        For Each i As SafeCredList In LstCreds.CheckedItems
            BodyText &= String.Format("{0}{1}", i.Title, vbCrLf)
            For Each v In i.Values
                BodyText &= String.Format("{0}{1}={2}{3}", vbTab, v.Key, v.Value, vbCrLf)
            Next
            BodyText &= vbCrLf
        Next
        BodyText &= vbCrLf
        BodyText &= TxtBody.Text
    End Sub

    Private FileList As String
    Private Sub GetFileList()
        FileList = ""
        For Each i As SafeFileList In LstLogs.CheckedItems
            ' Each checked file becomes one n[]/f[] pair, and the leading '&' lets it be appended
            ' straight after the t field. File bytes are Base64 encoded and then URL encoded,
            ' because '+', '/' and '=' would otherwise change meaning in a form body. The whole
            ' file is read into memory.
            FileList &= String.Format("&n[]={0}&f[]={1}", i.Title.UrlEncode, i.Path.ReadBytes.ToBase64.UrlEncode)
        Next
        For Each i As SafeFileList In LstFiles.CheckedItems
            FileList &= String.Format("&n[]={0}&f[]={1}", i.Title.UrlEncode, i.Path.ReadBytes.ToBase64.UrlEncode)
        Next
    End Sub
    Private Structure SafeCredList
        Public Title As String
        Public Values As Dictionary(Of String, String)
        ''' <summary>
        ''' CheckedListBox displays items through ToString.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Title
        End Function
    End Structure
    Private Structure SafePassList
        Public Title As String
        Public Auto As AutoFillItem
        Public Overrides Function ToString() As String
            Return Title
        End Function
    End Structure
    Private Structure SafeFileList
        Public Title As String
        Public Path As String
        Public Overrides Function ToString() As String
            Return Title
        End Function
    End Structure

    Private Sub ListCredentials()
        For Each m As Credentials.CredListStruct In Credentials.CredentialList
            For Each s As String In Credentials.SectionNames(m.Name)
                Dim l As New SafeCredList
                l.Title = String.Format("{0} - {1}", m.Name, Ini.Str(s, "Account", ""))
                l.Values = New Dictionary(Of String, String)

                For Each n As String In m.Items.SplitLines
                    ' An item line such as "Host.name=x" reduces to "Host". A leading '!' is kept
                    ' in the key and marks a value read with Ini.Enc.
                    n = n.Trim.Split("=").First.Split(".").First
                    ' Account is already part of the title.
                    If n = "Account" Then Continue For
                    Dim v As String
                    If n.StartsWith("!") Then
                        v = Ini.Enc(s, n.Substring(1), "")
                    Else
                        v = Ini.Str(s, n, "")
                    End If
                    ' Add throws if two item lines reduce to the same key.
                    l.Values.Add(n, v)
                Next
                LstCreds.Items.Add(l)
            Next
        Next
    End Sub
    Private Sub ListLogFiles()
        ' The pattern needs spaces on both sides of "log", in any case as on Windows (Mono's GetFiles
        ' matches case). Newest files are listed first.
        For Each i In (New IO.DirectoryInfo(HistoryFolder).GetFiles("*.txt")).Where(Function(f) CompareMod.Like(f.Name, "* log *.txt")).OrderByDescending(Function(f As IO.FileInfo) (f.CreationTime))
            Dim l As New SafeFileList
            l.Path = i.FullName
            l.Title = i.Name
            LstLogs.Items.Add(l)
        Next
    End Sub

    Private Sub ListLayouts()
        For Each i In (New IO.DirectoryInfo(LayoutFolder).GetFiles("*.pl3")).OrderByDescending(Function(f As IO.FileInfo) (f.Name))
            Dim l As New SafeFileList
            l.Path = i.FullName
            l.Title = i.Name
            LstFiles.Items.Add(l)
        Next
    End Sub

    Private Sub ListPasswords()
        For Each i As AutoFillItem In AutoFillList.OrderBy(Function(a As AutoFillItem) a.Domain)
            Dim l As New SafePassList
            l.Title = String.Format("{0} - {1}", i.Domain.HostName, i.UserValue)
            l.Auto = i
            LstPasswords.Items.Add(l)
        Next
    End Sub

    Private Sub SafeSendDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TxtSender.Text = Ini.Str("Account", "Contact", "")
        ListCredentials()
        ListPasswords()
        ListLogFiles()
    End Sub

    Private Sub SendData()
        GetBodyText()
        GetFileList()
        Using h As New HTTPReqCls
            h.Header = "content-type:application/x-www-form-urlencoded"
            ' FileList is appended unencoded because its pairs are already encoded. The s field is
            ' the sender, %20, then the serial in parentheses. Trim drops the blank separator
            ' lines when nothing is checked and there are no notes.
            Dim r As String = h.PostData("https://support.example/safe/send.php", String.Format("v={0}&s={1}%20({2})&t={3}{4}",
                                                                                                      Ext.Ver.UrlEncode,
                                                                                                      TxtSender.Text.UrlEncode,
                                                                                                      RegStatus.Serial,
                                                                                                      BodyText.Trim.UrlEncode,
                                                                                                      FileList))
            ' Only the exact reply "success" counts. Any other reply, including an empty one,
            ' shows the error. The dialog stays open either way, so the user can resend.
            If r = "success" Then
                Msg.Show("Thank you, your information has been sent", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Else
                Msg.Show("There was an error sending your information, please try again", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            End If
        End Using
    End Sub

    Private Sub BtnFiles_Click(sender As Object, e As EventArgs) Handles BtnFiles.Click
        Using d As New OpenFileDialog
            d.InitialDirectory = AppFolder
            d.Filter = "All files|*.*"
            d.Multiselect = True

            If d.ShowDialog = DialogResult.OK Then
                For Each f In d.FileNames
                    Dim i As New SafeFileList
                    i.Path = f
                    i.Title = IO.Path.GetFileName(f)
                    ' Add returns the new index, so each picked file starts checked. Picking the
                    ' same file twice lists it twice.
                    LstFiles.SetItemChecked(LstFiles.Items.Add(i), True)
                Next
            End If
        End Using
    End Sub
End Class
