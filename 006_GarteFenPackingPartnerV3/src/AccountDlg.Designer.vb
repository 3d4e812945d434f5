<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AccountDlg
    Inherits HelpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.WebView = New DOMView2.DOMView()
        Me.SuspendLayout()
        '
        'WebView
        '
        Me.WebView.AllowFetch = True
        Me.WebView.AllowFonts = True
        Me.WebView.AllowImages = True
        Me.WebView.AllowMedia = True
        Me.WebView.AllowScript = True
        Me.WebView.AllowStyles = True
        Me.WebView.AreDevToolsEnabled = True
        Me.WebView.AutoFillEditText = ""
        Me.WebView.AutoFillEnabled = True
        Me.WebView.BackColor = System.Drawing.Color.White
        Me.WebView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebView.IsMuted = False
        Me.WebView.IsStatusBarEnabled = False
        Me.WebView.Location = New System.Drawing.Point(0, 0)
        Me.WebView.Name = "WebView"
        Me.WebView.ScriptDialogsEnabled = True
        Me.WebView.SearchUrl = "https://google.co.uk/search?q={0}"
        Me.WebView.Size = New System.Drawing.Size(884, 641)
        Me.WebView.TabIndex = 0
        Me.WebView.Text = "WebView"
        Me.WebView.UserAgent = ""
        Me.WebView.ZoomFactor = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'AccountDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 641)
        Me.Controls.Add(Me.WebView)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "AccountDlg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AccountDlg"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents WebView As DOMView2.DOMView
End Class
