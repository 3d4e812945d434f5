' Replaces the Gecko browser's alert, confirm, text-prompt and login dialogs with one WinForms
' dialog owned by MainFrm, and shows any of them only while AllowDialogs is set. When dialogs are
' off, Confirm and Prompt return False. PromptAuth first fills in a saved user name and decrypted
' password whose entry matches the request's host. It then defers to the base prompt and, if that
' succeeds, saves the entered credentials encrypted and registers them through AddBasicAuth.
Imports Gecko

Class GeckoPrompt : Inherits PromptService
    Public Overrides Sub Alert(ByVal dialogTitle As String, ByVal text As String)
        ' Messages starting with "Caps Lock is on" are dropped even when dialogs are allowed.
        If AllowDialogs AndAlso Not text.StartsWith("Caps Lock is on") Then
            Using Dlg As New GeckoAlertDlg
                Dlg.Text = dialogTitle
                Dlg.LblMsg.Text = text
                Dlg.BtnCancel.Visible = False
                Dlg.ShowDialog(MainFrm)
            End Using
        End If
    End Sub

    Public Overrides Function Confirm(ByVal dialogTitle As String, ByVal text As String) As Boolean
        Dim mResult As Boolean
        If AllowDialogs Then
            Using Dlg As New GeckoAlertDlg
                Dlg.Text = dialogTitle
                Dlg.LblMsg.Text = text
                mResult = (Dlg.ShowDialog(MainFrm) = DialogResult.OK)
            End Using
        End If
        Return mResult
    End Function

    Public Overrides Function Prompt(ByVal dialogTitle As String, ByVal text As String, ByRef value As String, ByVal checkMsg As String, ByRef checkValue As Boolean) As Boolean
        Dim mResult As Boolean
        If AllowDialogs Then
            Using Dlg As New GeckoAlertDlg
                Dlg.Text = dialogTitle
                Dlg.LblMsg.Text = text
                Dlg.TxtResult.Visible = True
                Dlg.TxtResult.Text = value
                mResult = (Dlg.ShowDialog(MainFrm) = DialogResult.OK)
                ' The text is copied back even on cancel, so callers must rely on the returned
                ' flag to decide whether to use it.
                value = Dlg.TxtResult.Text
            End Using
        End If
        Return mResult
    End Function

    Public Overrides Function PromptAuth(ByVal aChannel As nsIChannel, ByVal level As UInteger, ByVal authInfo As nsIAuthInformation) As Boolean
        Dim mResult As Boolean
        Dim sNS As New nsAString
        Dim mURL As String
        Dim aFill As AutoAction.AutoFillStruct
        ' Entries are matched by host only, so different ports or paths on one host share
        ' credentials.
        mURL = Xpcom.ToUri(aChannel.GetURIAttribute()).Host
        For Each aFill In AutoAction.AutoFills
            If mURL = aFill.Action Then
                authInfo.SetUsernameAttribute(ToNS(aFill.User.Value))
                authInfo.SetPasswordAttribute(ToNS(SecurityMod.Decrypt(aFill.Pass.Value)))
                Exit For
            End If
        Next
        ' If the base prompt fails, mResult is still its default of False and nothing is saved.
        If Not MyBase.PromptAuth(aChannel, level, authInfo) Then Return mResult
        ' Clears the structure so no field of a matched entry carries into the saved one.
        aFill = Nothing
        aFill.Action = mURL
        authInfo.GetUsernameAttribute(sNS)
        aFill.User.Value = sNS.ToString
        authInfo.GetPasswordAttribute(sNS)
        ' Only the encrypted password is stored, and that same encrypted value is what
        ' AddBasicAuth receives.
        aFill.Pass.Value = SecurityMod.Encrypt(sNS.ToString)
        AutoAction.UpdateOrAddAutoFill(aFill)
        AddBasicAuth(mURL, aFill.User.Value, aFill.Pass.Value)
        Return True
    End Function

End Class
