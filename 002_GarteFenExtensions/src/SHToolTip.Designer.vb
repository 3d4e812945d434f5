<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SHToolTip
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
        Me.components = New System.ComponentModel.Container()
        Me.wbTip = New System.Windows.Forms.WebBrowser()
        Me.TmrHide = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'wbTip
        '
        Me.wbTip.AllowNavigation = False
        Me.wbTip.AllowWebBrowserDrop = False
        Me.wbTip.IsWebBrowserContextMenuEnabled = False
        Me.wbTip.Location = New System.Drawing.Point(0, 0)
        Me.wbTip.Margin = New System.Windows.Forms.Padding(0)
        Me.wbTip.Name = "wbTip"
        Me.wbTip.ScriptErrorsSuppressed = True
        Me.wbTip.ScrollBarsEnabled = False
        Me.wbTip.Size = New System.Drawing.Size(800, 100)
        Me.wbTip.TabIndex = 0
        Me.wbTip.TabStop = False
        Me.wbTip.WebBrowserShortcutsEnabled = False
        '
        'TmrHide
        '
        Me.TmrHide.Interval = 500
        '
        'SHToolTip
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(900, 100)
        Me.ControlBox = False
        Me.Controls.Add(Me.wbTip)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "SHToolTip"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents wbTip As WebBrowser
    Friend WithEvents TmrHide As Timer
End Class
