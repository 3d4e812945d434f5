<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CtlWinTool
    Inherits GarteFen.HelpViewer.HForm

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
        Me.wbTip = New System.Windows.Forms.WebBrowser()
        Me.SuspendLayout()
        '
        'wbTip
        '
        Me.wbTip.AllowNavigation = False
        Me.wbTip.AllowWebBrowserDrop = False
        Me.wbTip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbTip.IsWebBrowserContextMenuEnabled = False
        Me.wbTip.Location = New System.Drawing.Point(0, 0)
        Me.wbTip.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbTip.Name = "wbTip"
        Me.wbTip.ScriptErrorsSuppressed = True
        Me.wbTip.ScrollBarsEnabled = False
        Me.wbTip.Size = New System.Drawing.Size(763, 51)
        Me.wbTip.TabIndex = 0
        Me.wbTip.TabStop = False
        Me.wbTip.WebBrowserShortcutsEnabled = False
        '
        'CtlWinTool
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(763, 51)
        Me.Controls.Add(Me.wbTip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "CtlWinTool"
        Me.Opacity = 0.95R
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents wbTip As System.Windows.Forms.WebBrowser
End Class
