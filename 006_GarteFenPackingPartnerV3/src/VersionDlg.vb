''' <summary>
''' Shows version labels and closes with OK; on load a temporary DOMView is created only to read its
''' own and the WebView2 versions, then disposed.
''' </summary>
Friend Class VersionDlg

#Region "Events handlers for controls"
    Private Sub BtnAccept_Click(sender As Object, e As EventArgs) Handles BtnAccept.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
#End Region

    Private Sub DOMViewDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetHeight(sStrip)
        Using Web As New DOMView2.DOMView
            Web.Navigate("", 5000)
            LblDOMView.Text = Web.DOMView2Version
            LblWebView.Text = Web.WebView2Version
        End Using
    End Sub
End Class
