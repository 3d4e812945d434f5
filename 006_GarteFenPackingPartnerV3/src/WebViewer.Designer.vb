Partial Class WebViewer
    Inherits WebBrowser

  Private components As System.ComponentModel.IContainer

  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Me.cmClipboard = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.cmCut = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmCopy = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmPaste = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
    Me.cmAll = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmDelete = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmClipboard.SuspendLayout()
    Me.SuspendLayout()
    '
    'cmClipboard
    '
    Me.cmClipboard.BackColor = System.Drawing.Color.WhiteSmoke
    Me.cmClipboard.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmCut, Me.cmCopy, Me.cmPaste, Me.ToolStripSeparator1, Me.cmAll, Me.cmDelete})
    Me.cmClipboard.Name = "mContext"
    Me.cmClipboard.Size = New System.Drawing.Size(171, 140)
    '
    'cmCut
    '
    Me.cmCut.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.cut
    Me.cmCut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmCut.Name = "cmCut"
    Me.cmCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X),System.Windows.Forms.Keys)
    Me.cmCut.Size = New System.Drawing.Size(170, 26)
    Me.cmCut.Text = "Cut"
    '
    'cmCopy
    '
    Me.cmCopy.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.copy
    Me.cmCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmCopy.Name = "cmCopy"
    Me.cmCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C),System.Windows.Forms.Keys)
    Me.cmCopy.Size = New System.Drawing.Size(170, 26)
    Me.cmCopy.Text = "Copy"
    '
    'cmPaste
    '
    Me.cmPaste.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.paste
    Me.cmPaste.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmPaste.Name = "cmPaste"
    Me.cmPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V),System.Windows.Forms.Keys)
    Me.cmPaste.Size = New System.Drawing.Size(170, 26)
    Me.cmPaste.Text = "Paste"
    '
    'ToolStripSeparator1
    '
    Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
    Me.ToolStripSeparator1.Size = New System.Drawing.Size(167, 6)
    '
    'cmAll
    '
    Me.cmAll.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.all
    Me.cmAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmAll.Name = "cmAll"
    Me.cmAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A),System.Windows.Forms.Keys)
    Me.cmAll.Size = New System.Drawing.Size(170, 26)
    Me.cmAll.Text = "Select All"
    '
    'cmDelete
    '
    Me.cmDelete.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.clear
    Me.cmDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.cmDelete.Name = "cmDelete"
    Me.cmDelete.ShortcutKeys = System.Windows.Forms.Keys.Delete
    Me.cmDelete.Size = New System.Drawing.Size(170, 26)
    Me.cmDelete.Text = "Clear"
    '
    'WebViewer
    '
    Me.AllowNavigation = false
    Me.AllowWebBrowserDrop = false
    Me.ContextMenuStrip = Me.cmClipboard
    Me.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ScriptErrorsSuppressed = true
    Me.WebBrowserShortcutsEnabled = false
    Me.cmClipboard.ResumeLayout(false)
    Me.ResumeLayout(false)

End Sub

  Friend WithEvents cmClipboard As ContextMenuStrip
  Friend WithEvents cmCut As ToolStripMenuItem
  Friend WithEvents cmCopy As ToolStripMenuItem
  Friend WithEvents cmPaste As ToolStripMenuItem
  Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
  Friend WithEvents cmAll As ToolStripMenuItem
  Friend WithEvents cmDelete As ToolStripMenuItem
End Class
