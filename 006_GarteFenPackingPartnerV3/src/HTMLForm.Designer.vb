<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HTMLForm
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.Web = New System.Windows.Forms.WebBrowser()
        Me.SuspendLayout()
        '
        'Web
        '
        Me.Web.AllowNavigation = False
        Me.Web.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Web.IsWebBrowserContextMenuEnabled = False
        Me.Web.Location = New System.Drawing.Point(0, 0)
        Me.Web.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Web.Name = "Web"
        Me.Web.ScriptErrorsSuppressed = True
        Me.Web.ScrollBarsEnabled = False
        Me.Web.Size = New System.Drawing.Size(150, 150)
        Me.Web.TabIndex = 0
        Me.Web.WebBrowserShortcutsEnabled = False
        '
        'HTMLForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Web)
        Me.Name = "HTMLForm"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Web As System.Windows.Forms.WebBrowser

End Class
