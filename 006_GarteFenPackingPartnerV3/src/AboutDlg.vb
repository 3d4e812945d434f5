Friend Class AboutDlg
    Private Level = MngAccount.RegStatus.Level

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim retVal As CreateParams = MyBase.CreateParams
            ' Adds the drop-shadow class style to the window class.
            retVal.ClassStyle += CS_DROPSHADOW
            Return retVal
        End Get
    End Property

    Private Sub AboutDlg_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' Level differs only if a refresh changed the registration status. Replace then swaps
        ' every occurrence of the old level text in the title.
        If Level <> MngAccount.RegStatus.Level Then
            PublicMod.MainFrm.Text = PublicMod.MainFrm.Text.Replace(Level, MngAccount.RegStatus.Level)
        End If
    End Sub

    Private Sub btCopy_Click(sender As Object, e As EventArgs) Handles btCopy.Click
        ' Clears the clipboard first so it holds only the serial text.
        Clipboard.Clear()
        Clipboard.SetText(MngAccount.RegStatus.Serial)
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        ' Setting DialogResult closes the dialog when it is shown modally.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub BtnHistory_Click(sender As Object, e As EventArgs) Handles BtnHistory.Click
        Updates.ShowUpdateHistory()

    End Sub

    Private Sub BtnInstall_Click(sender As Object, e As EventArgs) Handles BtnInstall.Click
        Updates.DownloadPreview()
    End Sub

    Private Sub btRefresh_Click(sender As Object, e As EventArgs) Handles btRefresh.Click
        RefreshView()
    End Sub

    Private Sub DlgAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = "About " & My.Application.Info.ProductName

        ' Set Version of Packing Partner for About ... screen
        lbProduct.Text = My.Application.Info.Title
        lbVersion.Text = "Version: " & PPVersion.ToString
        ' Runs after the text is set, so the label's current width keeps its right edge 12 pixels
        ' inside the client area.
        lbVersion.Left = ClientSize.Width - lbVersion.Width - 12

        lbSerial.Text = "Serial No: " & MngAccount.RegStatus.Serial

        lbIdent.Text = "Identifier: " & CStr(UserIdent)

        LblCopyright.Text = String.Format(
            "Copyright {0}", My.Application.Info.Copyright)

        Me.lbWindows.Text = Environment.OSVersion.ToString

        RefreshView()
    End Sub

    Public Sub RefreshView()
        ' Account and update checks can take time, so the wait cursor shows until the default is
        ' restored at the end.
        Cursor.Current = Cursors.WaitCursor

        ' Set Status and subscriber
        MngAccount.CheckAccountStatus()
        lbSubscription.Text = MngAccount.RegStatus.State

        Updates.CheckForUpdate()
        Dim v = Updates.UpdateVersion

        If Updates.IsLaterVersion(v) Then
            LblUpdate.Text = String.Format("Version {0} will install after closing Packing Partner", v)
        Else
            LblUpdate.Text = String.Format("You are on the latest version of Packing Partner {0}", v)
        End If

        v = Updates.PreviewVersion
        If Updates.IsLaterVersion(v) Then
            LblPreview.Text = String.Format("Debug version {0} is available", v)
            LblPreview.Visible = True
            BtnInstall.Visible = True
        Else
            LblPreview.Visible = False
            BtnInstall.Visible = False
        End If

        Cursor.Current = Cursors.Default
    End Sub

End Class
