Partial Class HTMLList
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
    Me.MSWeb = New System.Windows.Forms.WebBrowser
    Me.SuspendLayout()
    '
    'MSWeb
    '
    Me.MSWeb.AllowNavigation = False
    Me.MSWeb.Dock = System.Windows.Forms.DockStyle.Fill
    Me.MSWeb.IsWebBrowserContextMenuEnabled = False
    Me.MSWeb.Location = New System.Drawing.Point(0, 0)
    Me.MSWeb.MinimumSize = New System.Drawing.Size(20, 20)
    Me.MSWeb.Name = "MSWeb"
    Me.MSWeb.ScriptErrorsSuppressed = True
    Me.MSWeb.Size = New System.Drawing.Size(319, 150)
    Me.MSWeb.TabIndex = 0
    Me.MSWeb.WebBrowserShortcutsEnabled = False
    '
    'HTMLList
    '
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
    Me.Controls.Add(Me.MSWeb)
    Me.Name = "HTMLList"
    Me.Size = New System.Drawing.Size(319, 150)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents MSWeb As System.Windows.Forms.WebBrowser

End Class
