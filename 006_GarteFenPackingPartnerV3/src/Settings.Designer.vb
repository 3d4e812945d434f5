<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Settings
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
        Me.components = New System.ComponentModel.Container()
        Me.cmClipboard = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.wbView = New System.Windows.Forms.WebBrowser()
        Me.cmClipboard.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmClipboard
        '
        Me.cmClipboard.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmClipboard.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmCut, Me.cmCopy, Me.cmPaste, Me.ToolStripSeparator1, Me.cmDelete})
        Me.cmClipboard.Name = "mContext"
        Me.cmClipboard.Size = New System.Drawing.Size(114, 114)
        '
        'cmCut
        '
        Me.cmCut.Image = My.Resources.Resources.cut
        Me.cmCut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmCut.Name = "cmCut"
        Me.cmCut.Size = New System.Drawing.Size(113, 26)
        Me.cmCut.Text = "Cut"
        '
        'cmCopy
        '
        Me.cmCopy.Image = My.Resources.Resources.copy
        Me.cmCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmCopy.Name = "cmCopy"
        Me.cmCopy.Size = New System.Drawing.Size(113, 26)
        Me.cmCopy.Text = "Copy"
        '
        'cmPaste
        '
        Me.cmPaste.Image = My.Resources.Resources.paste
        Me.cmPaste.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmPaste.Name = "cmPaste"
        Me.cmPaste.Size = New System.Drawing.Size(113, 26)
        Me.cmPaste.Text = "Paste"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(110, 6)
        '
        'cmDelete
        '
        Me.cmDelete.Image = My.Resources.Resources.cross
        Me.cmDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmDelete.Name = "cmDelete"
        Me.cmDelete.Size = New System.Drawing.Size(113, 26)
        Me.cmDelete.Text = "Delete"
        '
        'wbView
        '
        Me.wbView.AllowNavigation = False
        Me.wbView.AllowWebBrowserDrop = False
        Me.wbView.ContextMenuStrip = Me.cmClipboard
        Me.wbView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbView.IsWebBrowserContextMenuEnabled = False
        Me.wbView.Location = New System.Drawing.Point(0, 0)
        Me.wbView.Margin = New System.Windows.Forms.Padding(0)
        Me.wbView.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbView.Name = "wbView"
        Me.wbView.ScriptErrorsSuppressed = True
        Me.wbView.ScrollBarsEnabled = False
        Me.wbView.Size = New System.Drawing.Size(564, 339)
        Me.wbView.TabIndex = 27
        Me.wbView.TabStop = False
        '
        'Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.wbView)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "Settings"
        Me.Size = New System.Drawing.Size(564, 339)
        Me.cmClipboard.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wbView As System.Windows.Forms.WebBrowser
    Friend WithEvents cmClipboard As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmDelete As System.Windows.Forms.ToolStripMenuItem

End Class
