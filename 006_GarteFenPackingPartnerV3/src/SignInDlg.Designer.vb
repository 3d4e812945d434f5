<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SignInDlg
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        WBView = New System.Windows.Forms.WebBrowser()
        SuspendLayout()
        ' 
        ' WBView
        ' 
        WBView.AllowNavigation = False
        WBView.Dock = System.Windows.Forms.DockStyle.Fill
        WBView.IsWebBrowserContextMenuEnabled = False
        WBView.Location = New System.Drawing.Point(0, 0)
        WBView.MinimumSize = New System.Drawing.Size(20, 20)
        WBView.Name = "WBView"
        WBView.ScriptErrorsSuppressed = True
        WBView.ScrollBarsEnabled = False
        WBView.Size = New System.Drawing.Size(464, 251)
        WBView.TabIndex = 0
        WBView.WebBrowserShortcutsEnabled = False
        ' 
        ' SignInDlg
        ' 
        AutoScaleDimensions = New System.Drawing.SizeF(6F, 15F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        BackColor = System.Drawing.Color.WhiteSmoke
        ClientSize = New System.Drawing.Size(464, 251)
        Controls.Add(WBView)
        Font = New System.Drawing.Font("Segoe UI", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "SignInDlg"
        ShowIcon = False
        ShowInTaskbar = False
        StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Text = "Sign in to Packing Partner"
        ResumeLayout(False)
    End Sub

    Friend WithEvents WBView As System.Windows.Forms.WebBrowser
End Class
