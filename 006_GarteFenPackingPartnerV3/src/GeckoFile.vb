Imports GarteFen.Channel
Imports GarteFen.PackingPartnerV3.ExtMsgBox
Imports GarteFen.Order.XMLMod
Imports MessagingToolkit.Barcode
Imports Microsoft.Win32
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml
Imports System.Xml.Serialization

''' <summary>
''' Intercepts browser download requests, cancels the browser's own handling, and then saves, opens,
''' prints or imports the file as a carrier label. FileDownload chooses which actions to offer and
''' writes blob and data URLs into the temp folder as base64. DownloadLaunchFile and ShowSaveDialog
''' finish the job and fetch ordinary URLs themselves. The ProcessStartInfo carries the temp path in
''' FileName, the chosen verb in Verb and, for carrier PDFs, the import destination in UserName.
''' AutoImport skips the prompt for one download and is cleared when that download ends.
''' </summary>
Module GeckoFile
  Friend OpenForm As GeckoFrm
  Friend AutoImport As Boolean

  Private ReadOnly Property ShellFolders() As RegistryKey
    Get
      Return My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders\")
    End Get
  End Property

  Private Function DownloadFolder() As String

    Using Key = ShellFolders
      ' The ini option wins; otherwise the current user's Shell Folders value with that GUID name
      ' is used.
      Return Ini.Str("Options", "DownloadFolder", CStr(Key.GetValue("{374DE290-123F-4565-9164-39C4925E467B}")))
    End Using

  End Function

  Private Sub DownloadLaunchFile(e As Gecko.LauncherDialogEvent, Info As ProcessStartInfo)
    Cursor.Current = Cursors.WaitCursor
    Prg.Start("Downloading file...")
    If Not (e.Url.StartsWith("blob:") Or e.Url.StartsWith("data:")) Then DownloadFile(e.Url, Info.FileName)
    If FileExists(Info.FileName) Then
      If Info.Verb = "import" Then
        ' Extraction only runs when the temp file was copied to the carrier destination.
        If CopyFile(Info.FileName, Info.UserName) Then RecordTab.ExtractCarrierPDF(Info.UserName)
      Else
        ' UserName held the import path, so it is cleared before Process.Start, which would
        ' otherwise treat it as an account to run under.
        Info.UserName = ""
        Process.Start(Info)
      End If
    End If
    Prg.Finish()
    Cursor.Current = Cursors.Default
  End Sub

  Friend Sub FileDownload(sender As Object, e As Gecko.LauncherDialogEvent)
    ' These are pipe-separated button captions, and Save is always offered: a carrier PDF whose
    ' type has an "open" verb gives "Save|Import|Open".
    Dim Verbs = "Save"
    Dim Info = New ProcessStartInfo
    With Info
      .FileName = TempFolder & Path.GetFileName(e.Filename)
      If IsCarrierPDF(e, Info) Then
        .Verb = "import"
        Verbs &= "|Import"
      ElseIf (.Verbs.Contains("print")) Or (.Verbs.Contains("Print")) Then
        .Verb = "print"
        Verbs &= "|Print"
      End If
      If (.Verbs.Contains("open")) Or (.Verbs.Contains("Open")) Then
        Verbs &= "|Open"
      End If
    End With

    e.Cancel()
    If OpenForm IsNot Nothing Then
      OpenForm.Close()
      OpenForm = Nothing
    End If

    ' A blob is read as base64 through the active browse form's browser, and an empty result
    ' aborts the download. For a data URL, everything after the first comma is written as base64.
    If e.Url.StartsWith("blob") Then
      Dim XML As New XMLReqCls(Application.OpenForms.OfType(Of IBrowseFrm).FirstOrDefault()?.ActiveWeb)
      If XML.Create Then
        Dim Data = XML.GetBlob(e.Url.ToString)
        If Data > "" Then
          WriteBase64(Info.FileName, Data)
        Else
          Msg.Show("Error getting file from the server, please refresh and try again")
          AutoImport = False
          Exit Sub
        End If
      End If
    ElseIf e.Url.StartsWith("data:") Then
      WriteBase64(Info.FileName, e.Url.Substring(e.Url.IndexOf(",") + 1))
    End If

    If AutoImport Then
      DownloadLaunchFile(e, Info)
    ElseIf Verbs = "Save" Then
      ShowSaveDialog(e, Info)
    Else
      Dim Result = Msg.Show("What do you want to do with " & e.Filename, "File download", Verbs)
      Select Case Result
        Case MsgResult.Yes
          ShowSaveDialog(e, Info)
        Case MsgResult.No
          DownloadLaunchFile(e, Info)
        ' Cancel still launches the file but forces "open", which overrides import or print.
        Case MsgResult.Cancel
          Info.Verb = "open"
          DownloadLaunchFile(e, Info)
      End Select
    End If
    AutoImport = False

  End Sub

  Private Function InternetFolder() As String

    Using Key = ShellFolders
      Dim Folder = Ini.Str("Options", "InternetFolder", CStr(Key.GetValue("Cache")))
      Return PathEnd(Folder, "")
    End Using

  End Function

#Region "Download file"

  ''' <summary>
  ''' Returns True only for a name ending in lowercase ".pdf" that comes from one of three label
  ''' URLs and whose feature passes ValidFeature. In that case it sets the fixed destination under
  ''' CarrierFolder. Every other case returns False.
  ''' </summary>
  Private Function IsCarrierPDF(e As Gecko.LauncherDialogEvent, ByRef Info As ProcessStartInfo) As Boolean

    'Check for carrier PDFs
    If e.Filename.EndsWith(".pdf") Then
      If e.Url.StartsWith("blob:https://business.parcel.royalmail.com") Then
        If ValidFeature("Click & Drop") Then
          Info.UserName = $"{CarrierFolder}clickndrop.pdf"
          Return True
        End If

      ElseIf e.Url.StartsWith("https://sellercentral.amazon.co.uk/orders/shipping-label") Then
        If ValidFeature("Amazon Shipping") Then
          Info.UserName = $"{CarrierFolder}amazonlabel.pdf"
          Return True
        End If

      ElseIf e.Url.StartsWith("https://classic.myhermes.co.uk/print/label/") Then
        If ValidFeature("MyHermes") Then
          Info.UserName = $"{CarrierFolder}myhermes.pdf"
          Return True
        End If
      End If
    End If

  End Function

  Private Sub ShowSaveDialog(e As Gecko.LauncherDialogEvent, Info As ProcessStartInfo)
    ' Errors from the dialog, copy or download are skipped without any message.
    On Error Resume Next

    Using dlgSave As New System.Windows.Forms.SaveFileDialog
      With dlgSave
        .InitialDirectory = DownloadFolder()
        .Filter = "All files (*.*)|*.*"
        .FileName = e.Filename
        If .ShowDialog = DialogResult.OK Then
          Using Download As New DownloadCls
            ' Blob and data content exists only in the temp file, so it is copied; other URLs are
            ' downloaded again.
            If e.Url.StartsWith("blob:") Or e.Url.StartsWith("data:") Then
              Download.CopyWithNotify(Info.FileName, dlgSave.FileName)
            Else
              Download.DownloadWithNotify(e.Url, dlgSave.FileName)
            End If
          End Using
        End If
      End With
    End Using

  End Sub

#End Region

End Module
