Imports System.IO
Imports System.Windows.Forms
Imports GarteFen.PackingPartnerV3
Imports Xunit

''' <summary>
''' Settings: the settings dialog SettingsDlg (Tools > Settings) and the settings file IniCls.
''' </summary>
Public Class SettingsTests

    Private Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath, "pp-settings-" & Guid.NewGuid.ToString("N"))

    ''' <summary>
    ''' Before each test: this class's data folder (other classes point the variable at theirs).
    ''' </summary>
    Sub New()
        UseHome(Folder)
    End Sub

    <Fact>
    Public Sub SettingsDialogShowsItsPagesAndSavesToSettingsIni()
        Dim Before = Ini.ToString, RegFile = Ini.RegFile
        Dim Reply As New Answers
        ' As the program's start does: an exception in a window is logged (Mono's default would
        ' close every window).
        Dim Logged As Threading.ThreadExceptionEventHandler = Sub(Sender, e) WriteCatch(e.Exception, "Thread Exception")
        AddHandler Application.ThreadException, Logged
        Try
            ' The start: settings.ini as installed in the data folder, loaded; the main window
            ' caches the settings and its record tab loads the records (its questions answered).
            Ini.RegFile = AppFolder & "\settings.ini"
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "settings.ini"), Ini.RegFile, True)
            Ini.LoadSettings()
            CacheGlobals()
            RecordTab.ReloadArchive()
            RecordTab.ReloadCurrent()

            MainFrm.mnSettings.PerformClick()
            Application.DoEvents()
            Dim Dlg = Application.OpenForms.OfType(Of SettingsDlg).Single
            Assert.True(Dlg.Visible)
            Assert.Equal(13, Dlg.tbOptions.TabPages.Count)
            ' A click on the tab bar's Email button (the strip raises ItemClicked on a mouse click).
            Dim Email = Dlg.TabBar.Items.Cast(Of ToolStripItem).Single(Function(Item) Item.Text = "Email")
            GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                Invoke(Dlg.TabBar, {New ToolStripItemClickedEventArgs(Email)})
            Application.DoEvents()
            Assert.Same(Dlg.tpEmail, Dlg.tbOptions.SelectedTab)

            Dlg.Email_Host.Text = "smtp.example.com"
            Dlg.Email_Password.Text = "s3cret"
            Dlg.Records_MatchSKU.Checked = True
            Dlg.BtnSave.PerformClick()
            Assert.False(Dlg.Visible)

            ' The file holds the values; the password only encrypted.
            Dim Text = File.ReadAllText(Ini.RegFile)
            Assert.Contains("Host=smtp.example.com", Text)
            Assert.DoesNotContain("s3cret", Text)
            Dim Back As New IniCls
            Back.LoadSettings()
            Assert.Equal("smtp.example.com", Back.Str("Email", "Host"))
            Assert.Equal("s3cret", Back.Enc("Email", "Password"))
            Assert.True(Back("Records", "MatchSKU"))

            ' A change and Cancel: the save question shows and No closes Settings. Again after
            ' Packing > Edit credentials and the credentials screen's Cancel: the message box
            ' disables the hidden credentials screen too.
            For Each WithCredentials In {False, True}
                Reply.Messages.Clear()
                MainFrm.mnSettings.PerformClick()
                Application.DoEvents()
                If WithCredentials Then
                    Dlg.tbOptions.SelectedTab = Dlg.tpPacking
                    Application.DoEvents()
                    Dlg.BtnCliCredentials.PerformClick()
                    Application.DoEvents()
                    Application.OpenForms.OfType(Of CredentialsDlg).Single.BtnCancel.PerformClick()
                End If
                Dlg.Records_MatchSKU.Checked = False
                Reply.Button(2)
                Dlg.BtnCancel.PerformClick()
                Assert.Contains("Settings have changed, do you want to save them?", Reply.Messages)
                Assert.False(Dlg.Visible)
            Next
        Finally
            RemoveHandler Application.ThreadException, Logged
            Reply.Dispose()
            Ini.RegFile = RegFile
            Ini.LoadSections(Before)
        End Try
    End Sub

    ' A save and a load keep sections and values: names match without regard to case, line breaks
    ' survive, numbered sections are renumbered in order.
    <Fact>
    Public Sub SettingsFileKeepsSectionsAndValues()
        Dim FileName = Path.GetTempFileName
        File.WriteAllText(FileName, "[System]" & vbCrLf & "Ident=A" & vbCrLf)
        Dim Settings As New IniCls With {.RegFile = FileName}
        Settings.LoadSettings()
        Settings.Str("Sender", "Address") = "1 High St" & vbCrLf & "Town"
        Settings.Int("Trail", "KeepFor") = 12
        Settings("Records", "MatchSKU") = True
        Settings.Str("Printer_10", "Name") = "Labels"
        Settings.Str("Printer_2", "Name") = "Invoices"
        Settings.SaveSettings()

        Dim Back As New IniCls With {.RegFile = FileName}
        Back.LoadSettings()
        Assert.Equal("A", Back.Str("system", "IDENT"))
        Assert.Equal("1 High St" & vbCrLf & "Town", Back.Str("Sender", "Address"))
        Assert.Equal(12, Back.Int("Trail", "KeepFor"))
        Assert.True(Back("Records", "MatchSKU"))
        Assert.Equal("Invoices", Back.Str("Printer_1", "Name"))
        Assert.Equal("Labels", Back.Str("Printer_2", "Name"))
        Assert.False(Back.SectionExists("Printer_10"))
        File.Delete(FileName)
    End Sub

    ' Ten numbered sections of one prefix keep their numbers, in both settings classes.
    <Fact>
    Public Sub TenNumberedSectionsKeepTheirNumbers()
        Dim Text = String.Join(vbLf, Enumerable.Range(1, 10).Select(Function(N) $"[Box_{N}]{vbLf}Name={N}"))
        Dim Settings As New IniCls
        Settings.LoadSections(Text)
        Assert.Equal("2", Settings.Str("Box_2", "Name"))
        Assert.Equal("10", Settings.Str("Box_10", "Name"))
        Dim Older As New IniFileCls
        For N = 1 To 10
            Older.Write($"Box_{N}", "Name", N)
        Next
        Assert.Contains("[Box_2]" & vbCrLf & "Name=2" & vbCrLf, Older.ToString)
        Assert.Contains("[Box_10]" & vbCrLf & "Name=10" & vbCrLf, Older.ToString)
    End Sub

    ' Missing, empty and unreadable values give the caller's default; deleted ones are gone.
    <Fact>
    Public Sub MissingEmptyAndUnreadableValuesGiveTheDefault()
        Dim Settings As New IniCls
        Settings.LoadSections("[Options]" & vbLf & "KeepRecent=" & vbLf & "Count=many" & vbLf & "Flag=yes" & vbLf &
                              "[Email]" & vbLf & "Password=plain")
        Assert.Equal(2, Settings.Int("Options", "KeepRecent", 2))
        Assert.True(Settings.ValueExists("Options", "KeepRecent"))
        Assert.Equal(5, Settings.Int("Options", "Count", 5))
        Assert.Equal("x", Settings.Str("Nowhere", "Name", "x"))
        Assert.True(Settings("Options", "Flag"))
        Assert.True(Settings("Options", "Missing", True))
        Assert.Equal("", Settings.Enc("Email", "Password"))

        Settings.DeleteValue("Options", "Flag")
        Settings.DeleteSection("Email")
        Assert.False(Settings.ValueExists("Options", "Flag"))
        Assert.DoesNotContain("[Email]", Settings.ToString)
    End Sub
End Class
