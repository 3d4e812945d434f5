Imports System.IO
Imports System.Windows.Forms
Imports GarteFen.PackingPartnerV3
Imports Xunit

''' <summary>
''' The older option dialogs OptionsDlg and Options2Dlg, which nothing opens: they construct, show
''' and load their pages.
''' </summary>
Public Class OptionsTests

    Private Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath, "pp-options-" & Guid.NewGuid.ToString("N"))

    Sub New()
        UseHome(Folder)
        CacheGlobals()
    End Sub

    <Fact>
    Public Sub OlderOptionDialogsOpenWithTheirPages()
        Using Dlg As New OptionsDlg
            Dlg.Show()
            Application.DoEvents()
            Assert.True(Dlg.tbOptions.TabPages.Count > 0)
            ' The load fills the sort lists from the record sort names.
            Assert.Equal(RecordMod.SortNames.Length, Dlg.Sorting_Sort1_I.Items.Count)
        End Using
        Using Dlg As New Options2Dlg
            Dlg.Show()
            Application.DoEvents()
            Assert.True(Dlg.tbOptions.TabPages.Count > 0)
            Assert.Equal(RecordMod.SortNames.Length, Dlg.Sorting_Sort1_I.Items.Count)
        End Using
    End Sub
End Class


