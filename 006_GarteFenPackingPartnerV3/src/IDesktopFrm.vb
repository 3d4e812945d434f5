''' <summary>
''' Tray-resident window that shows one DesktopCtl for each active sales channel account. On load it
''' reads each account subkey under the Express Accounts registry section and adds a Shopify or
''' Amazon control for it. The window hides itself right after it first appears. The tray icon or
''' menu then toggles it. When the user closes it, it is only hidden, while the Close menu item ends
''' the application.
''' </summary>
Friend Class IDesktopFrm

    Dim Loaded = False

    Private Sub AddActiveChannels()
        Dim Key As Microsoft.Win32.RegistryKey
        Key = Ini.RegSection("Express Accounts")
        Using Key
            For Each Account As String In Key.GetSubKeyNames
                Dim SubKey As Microsoft.Win32.RegistryKey
                SubKey = Key.OpenSubKey(Account)
                Using SubKey
                    ' An account is skipped unless its Removed value compares equal to False. A
                    ' Channel value other than Shopify or Amazon adds no control.
                    If SubKey.GetValue("Removed") = False Then
                        Select Case SubKey.GetValue("Channel")
                            Case "Shopify"
                                AddChannel(New ShopifyDesk(SubKey.GetValue("Account")))
                            Case "Amazon"
                                AddChannel(New AmazonDesk(SubKey.GetValue("Account")))
                        End Select
                    End If
                End Using
            Next
        End Using
    End Sub

    Private Sub AddChannel(ByVal Channel As DesktopCtl)
        Channel.Dock = DockStyle.Top
        Controls.Add(Channel)
    End Sub

    Private Sub IDesktopFrm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a user close is turned into a hide, so the tray icon stays alive. Application.Exit
        ' from the Close menu gives a different reason, so that close goes through.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Visible = False
        End If
    End Sub

    Private Sub IDesktopFrm_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        TrayMenu.Renderer = CommonMod.Render
        AddActiveChannels()
    End Sub

    Private Sub IDesktopFrm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Hides the form right after it first appears and sets full opacity, so later toggles from
        ' ShowForm display it normally.
        Visible = False
        Opacity = 1
    End Sub

    Private Sub MenClose_Click(sender As Object, e As EventArgs) Handles MenClose.Click
        Application.Exit()
    End Sub

    Private Sub MenShow_Click(sender As Object, e As EventArgs) Handles MenShow.Click
        ShowForm()
    End Sub

    Private Sub ShowForm()
        ' Places the form 64 pixels in from the screen's right and bottom edges. On a 1920x1080
        ' screen, a 400x300 form lands at (1456, 716). Each call flips visibility, so a second
        ' click hides the form again.
        Location = New Point(My.Computer.Screen.Bounds.Right - Width - 64, My.Computer.Screen.Bounds.Bottom - Height - 64)
        Visible = Not Visible
        BringToFront()
    End Sub

    Private Sub TrayIcon_MouseClick(sender As Object, e As MouseEventArgs) Handles TrayIcon.MouseClick
        If e.Button = MouseButtons.Left Then ShowForm()
    End Sub
End Class
