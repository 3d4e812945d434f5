''' <summary>
''' Shows progress for a print job driven by a hidden WebBrowser and a PrintObjCls object that is
''' exposed to its script. When the form is shown, the print object gets the printer name and device
''' handles from Settings, and an MSHTML command is issued with the template file. Each PrintObj
''' event handler runs its UI update on the form's thread through Invoke. PrintComplete picks a
''' DialogResult, which closes the dialog.
''' </summary>
Public Class PrintProgressDlg
    Friend Settings As Printing.PrinterSettings
    Private PrintWeb As New WebBrowser
    Private WithEvents PrintObj As New PrintObjCls

    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click
        ' This only sets a flag; the dialog closes later, when PrintComplete sees the flag.
        PrintObj.Cancel = True
    End Sub

    Private Sub LayoutComplete()
        ' PrgPrint.Maximum must be set before the dialog is shown, or raising Value past it
        ' throws.
        PrgPrint.Value += 1
        LblPrint.Text = String.Format("Formatting page {0} of {1}", PrgPrint.Value, PrgPrint.Maximum)
        LblPrint.Invalidate()
    End Sub

    Private Sub PageComplete()
        PrgPrint.Value += 1
        LblPrint.Text = String.Format("Sending {0} of {1} to {2} ", PrgPrint.Value, PrgPrint.Maximum, Settings.PrinterName)
        LblPrint.Invalidate()
    End Sub

    Private Sub PrintStart()
        btCancel.Enabled = True
        LblPrint.Text = String.Format("Sending 0 of {0} to {1} ", PrgPrint.Maximum, Settings.PrinterName)
        ' The layout phase has already filled the bar, so sending counts again from zero.
        PrgPrint.Value = 0
    End Sub

    Private Sub PrintComplete()
        SetIEBackground(False)
        ' A failure wins over a cancel, so a failed job returns Abort even if Cancel was set.
        If PrintObj.Failed Then
            If PrintObj.Message > "" Then
                Msg.Show("Printing error: " & PrintObj.Message, "", "", GarteFen.Extensions.ExtMsgBox.MsgButtons.OK, GarteFen.Extensions.ExtMsgBox.MsgIcons.Error, GarteFen.Extensions.ExtMsgBox.MsgBeeps.Error, "", "")
            Else
                Msg.Show("Printing failed with an unknown error", "", "", GarteFen.Extensions.ExtMsgBox.MsgButtons.OK, GarteFen.Extensions.ExtMsgBox.MsgIcons.Error, GarteFen.Extensions.ExtMsgBox.MsgBeeps.Error, "", "")
            End If
            Me.DialogResult = DialogResult.Abort
            Exit Sub
        End If
        If PrintObj.Cancel Then
            Me.DialogResult = DialogResult.Cancel
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub PrintObj_LayoutComplete() Handles PrintObj.LayoutComplete
        Me.Invoke(Sub() LayoutComplete())
    End Sub

    Private Sub PrintObj_PageComplete() Handles PrintObj.PageComplete
        Me.Invoke(Sub() PageComplete())
    End Sub

    Private Sub PrintObj_PrintComplete() Handles PrintObj.PrintComplete
        Me.Invoke(Sub() PrintComplete())
    End Sub

    Private Sub PrintObj_PrintStart() Handles PrintObj.PrintStart
        Me.Invoke(Sub() PrintStart())
    End Sub

    Private Sub PrintProgressDlg_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' With this, a failing step is skipped and the later steps still run.
        On Error Resume Next
        Me.Text = "Printing to " & Settings.PrinterName
        LblPrint.Text = String.Format("Formatting page 0 of {0}", PrgPrint.Maximum)
        SetIEBackground(True)
        PrintWeb.DocumentText = ""
        PrintWeb.ScriptErrorsSuppressed = True
        ' These are reset so that PrintComplete reflects only this run.
        PrintObj.Failed = False
        PrintObj.Message = ""
        PrintObj.Printer = Settings.PrinterName
        PrintObj.DevMode = Settings.GetHdevmode()
        PrintObj.DevNames = Settings.GetHdevnames()
        ' This makes PrintObj reachable from the page's script as window.external.
        PrintWeb.ObjectForScripting = PrintObj
        DirectCast(PrintWeb.Document.DomDocument, Interop.IOleCommandTarget).Exec(Interop.CGID_MSHTML, 27, 2, TemplateFile(), Nothing)
    End Sub
End Class
