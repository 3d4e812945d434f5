Imports System.Windows.Forms
''' <summary>
''' Opens and places the application's dialogs, centring them over MainFrm or the active form. The
''' settings and credentials dialogs are single instances created with the module and reused, so
''' asking for one that is already open brings it forward instead of creating another.
''' CredentialsChanged reloads shared credentials and refreshes the settings dialog's credential
''' fields only while it is visible.
''' </summary>
Module NonModal

  Private OptDlg As New SettingsDlg
  Private CredDlg As New CredentialsDlg

  Friend Sub CredentialsChanged()
    Credentials.LoadSharedCreds()

    If OptDlg.Visible Then
      OptDlg.LoadClientCredentials()
      OptDlg.LoadExpressCredentials()
    End If

    Ini.SaveSettings()
  End Sub

  Friend Sub MoveCentre(ByVal Frm As Form)
    With MainFrm
      ' Centres over MainFrm. For example, Left 100, Width 800 and dialog width 400 give X = 100 +
      ' (800 - 400) / 2 = 300.
      Frm.Location = New Drawing.Point(.Left + (.Width - Frm.Width) / 2, .Top + (.Height - Frm.Height) / 2)
    End With
  End Sub

  ''' <summary>
  ''' Without an active form the dialog gets no owner. Otherwise CentreNext is called with that form
  ''' first, and the form becomes the owner.
  ''' </summary>
  <System.Runtime.CompilerServices.Extension>
  Friend Function ShowCentre(ByVal Dlg As CommonDialog) As DialogResult
    If Form.ActiveForm Is Nothing Then
      Return Dlg.ShowDialog()
    Else
      CentreNext(Form.ActiveForm)

      Return Dlg.ShowDialog(Form.ActiveForm)
    End If
  End Function

  ''' <summary>
  ''' An explicit Owner takes precedence over whichever form is active.
  ''' </summary>
  Friend Sub ShowCentre(ByVal Frm As Form, Optional ByVal Owner As Form = Nothing)
    MoveCentre(Frm)
    Frm.Show(If(Owner Is Nothing, Form.ActiveForm, Owner))
  End Sub

  Friend Sub ShowCredentials()
    If CredDlg.Visible Then
      CredDlg.Activate()
    Else
      MoveCentre(CredDlg)
      CredDlg.Show(MainFrm)
    End If
  End Sub

  Friend Function ShowModal(ByVal Frm As Form) As DialogResult
    MoveCentre(Frm)
    Return Frm.ShowDialog(MainFrm)
  End Function

  Friend Sub ShowSettings(Optional ByVal TabName As String = "", Optional ByVal GroupName As String = "")
    DisableMail()
    DisableTrueSKU()
    DisableFolderSync(False)

    OptDlg.TabName = TabName
    OptDlg.GroupName = GroupName

    If OptDlg.Visible Then
      OptDlg.Select()
    Else
      MoveCentre(OptDlg)
      OptDlg.Show(MainFrm)
    End If
  End Sub

  ''' <summary>
  ''' Unlike ShowSettings, this leaves TrueSKU and GroupName untouched and refreshes the Express
  ''' status when the dialog is already open.
  ''' </summary>
  Friend Sub ShowSettingsAfterSubscribe()
    ' Erm, yeah, I know. But it works. Just.
    DisableFolderSync(False)
    DisableMail()

    OptDlg.TabName = "tpExpress"

    If OptDlg.Visible Then
      OptDlg.ShowExpressStatus()
      OptDlg.Select()
    Else
      MoveCentre(OptDlg)
      OptDlg.Show(MainFrm)
    End If

    ExpressTab.ShowHintPage()
  End Sub

  ''' <summary>
  ''' Uses the same shared OptDlg instance, shown modally, without the disabling steps that
  ''' ShowSettings performs.
  ''' </summary>
  Friend Function ShowSettingsModal(Optional ByVal TabName As String = "", Optional ByVal GroupName As String = "") As DialogResult
    OptDlg.TabName = TabName
    OptDlg.GroupName = GroupName

    Return ShowModal(OptDlg)
  End Function

End Module
