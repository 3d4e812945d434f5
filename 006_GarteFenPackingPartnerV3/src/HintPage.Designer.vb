<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HintPage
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
        Me.wbHelp = New GarteFen.PackingPartnerV3.MSBrowser()
        Me.SuspendLayout()
        '
        'wbHelp
        '
        Me.wbHelp.AllowWebBrowserDrop = False
        Me.wbHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbHelp.IsWebBrowserContextMenuEnabled = False
        Me.wbHelp.Location = New System.Drawing.Point(0, 0)
        Me.wbHelp.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbHelp.Name = "wbHelp"
        Me.wbHelp.ScriptErrorsSuppressed = True
        Me.wbHelp.Size = New System.Drawing.Size(600, 400)
        Me.wbHelp.TabIndex = 0
        Me.wbHelp.WebBrowserShortcutsEnabled = False
        '
        'HintPage
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.wbHelp)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "HintPage"
        Me.Size = New System.Drawing.Size(600, 400)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents wbHelp As MSBrowser
End Class
