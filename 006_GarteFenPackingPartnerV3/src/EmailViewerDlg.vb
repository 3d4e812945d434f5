' Dialog that returns OK from its save button and passes copy and select-all commands to wbView
' through its menu items.
Imports System.Windows.Forms

Public Class EmailViewerDlg

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        ' On a modally shown form, setting DialogResult closes it, so the caller receives OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmCopy.Click
        ExecCommand(Me.wbView, "copy")
    End Sub

    Private Sub cmSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmSelect.Click
        ExecCommand(Me.wbView, "selectAll")
    End Sub

    Private Sub EmailViewerDlg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.sStrip.Renderer = Render
    End Sub
End Class
