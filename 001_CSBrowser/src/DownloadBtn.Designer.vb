Partial Class DownloadBtn
    Inherits ToolStripDropDownButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DownloadBtn))
        Me.MenCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenPause = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenRemove = New System.Windows.Forms.ToolStripMenuItem()
        '
        'MenCancel
        '
        Me.MenCancel.Name = "MenCancel"
        Me.MenCancel.ShowShortcutKeys = False
        Me.MenCancel.Size = New System.Drawing.Size(160, 22)
        Me.MenCancel.Text = "Cancel Download"
        '
        'Sep1
        '
        Me.Sep1.Name = "Sep1"
        Me.Sep1.Size = New System.Drawing.Size(157, 6)
        '
        'MenPause
        '
        Me.MenPause.Name = "MenPause"
        Me.MenPause.ShowShortcutKeys = False
        Me.MenPause.Size = New System.Drawing.Size(160, 22)
        Me.MenPause.Text = "Pause Download"
        Me.MenPause.Visible = False
        '
        'MenOpen
        '
        Me.MenOpen.Enabled = False
        Me.MenOpen.Name = "MenOpen"
        Me.MenOpen.Size = New System.Drawing.Size(160, 22)
        Me.MenOpen.Text = "Open"
        '
        'MenFolder
        '
        Me.MenFolder.Enabled = False
        Me.MenFolder.Name = "MenFolder"
        Me.MenFolder.Size = New System.Drawing.Size(160, 22)
        Me.MenFolder.Text = "Open Folder"
        '
        'MenRemove
        '
        Me.MenRemove.Enabled = False
        Me.MenRemove.Name = "MenRemove"
        Me.MenRemove.Size = New System.Drawing.Size(160, 22)
        Me.MenRemove.Text = "Remove"
        '
        'DownloadBtn
        '
        Me.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenOpen, Me.MenFolder, Me.MenRemove, Me.Sep1, Me.MenCancel, Me.MenPause})
        Me.Image = CType(resources.GetObject("$this.Image"), System.Drawing.Image)
        Me.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Padding = New System.Windows.Forms.Padding(2)
        Me.ShowDropDownArrow = False
        Me.TextAlign = System.Drawing.ContentAlignment.MiddleLeft

    End Sub

    Private WithEvents MenCancel As ToolStripMenuItem
    Private WithEvents Sep1 As ToolStripSeparator
    Friend WithEvents MenOpen As ToolStripMenuItem
    Friend WithEvents MenFolder As ToolStripMenuItem
    Friend WithEvents MenRemove As ToolStripMenuItem
    Private WithEvents MenPause As ToolStripMenuItem
End Class
