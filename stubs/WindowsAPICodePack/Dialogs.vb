' Stand-in for Microsoft.WindowsAPICodePack.Dialogs: the members 002 (FolderBox) and 006 (RecoveryDlg)
' call. The Vista common dialog is done through WinForms' own dialogs: FolderBrowserDialog when a
' folder is picked, OpenFileDialog otherwise.
Namespace Dialogs

    Public Enum CommonFileDialogResult
        Ok = 1
        Cancel = 2
    End Enum

    Public Class CommonOpenFileDialog
        Implements IDisposable

        Public Property IsFolderPicker As Boolean
        Public Property EnsurePathExists As Boolean
        Public Property InitialDirectory As String
        Public Property Title As String
        Public Property FileName As String

        Public Function ShowDialog() As CommonFileDialogResult
            Dim Answer As DialogResult
            If IsFolderPicker Then
                Using Dlg As New FolderBrowserDialog
                    Dlg.Description = Title
                    Dlg.SelectedPath = InitialDirectory
                    Answer = Dlg.ShowDialog()
                    If Answer = DialogResult.OK Then FileName = Dlg.SelectedPath
                End Using
            Else
                Using Dlg As New OpenFileDialog
                    Dlg.Title = Title
                    Dlg.InitialDirectory = InitialDirectory
                    Dlg.CheckPathExists = EnsurePathExists
                    Answer = Dlg.ShowDialog()
                    If Answer = DialogResult.OK Then FileName = Dlg.FileName
                End Using
            End If
            Return If(Answer = DialogResult.OK, CommonFileDialogResult.Ok, CommonFileDialogResult.Cancel)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
