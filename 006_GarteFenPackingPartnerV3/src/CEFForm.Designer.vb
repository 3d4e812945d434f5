<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CEFForm
    Inherits GarteFen.PackingPartnerV3.HelpForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CEFForm))
        Me.CefView = New CSBrowser.DOMView()
        Me.NavStrip = New CSBrowser.CSNavStrip()
        Me.EditMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CutMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.BackMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ForwardMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectPageMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyPageMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyUrlMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenu.SuspendLayout()
        Me.ContMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'CefView
        '
        Me.CefView.AddChangeListener = False
        Me.CefView.AddClickListener = True
        Me.CefView.AddDblClickListener = False
        Me.CefView.AddInputListener = False
        Me.CefView.AddMouseDownListener = False
        Me.CefView.AddMouseUpListener = False
        Me.CefView.AllowDevTools = True
        Me.CefView.AutoFillEnabled = True
        Me.CefView.AutoLoginEnabled = False
        Me.CefView.BackColor = System.Drawing.Color.White
        Me.CefView.ContentStatus = CSBrowser.Enums.PageContentStatus.Unknown
        Me.CefView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CefView.DownloadBar = Nothing
        Me.CefView.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CefView.FramesEnabled = True
        Me.CefView.ImagesEnabled = True
        Me.CefView.Location = New System.Drawing.Point(0, 40)
        Me.CefView.Name = "CefView"
        Me.CefView.NewTabUrl = "https://google.co.uk"
        Me.CefView.ProgressBarColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CefView.ScriptEnabled = True
        Me.CefView.SearchUrl = "https://google.co.uk/search?q={0}"
        Me.CefView.ShowProgressBar = True
        Me.CefView.Size = New System.Drawing.Size(884, 521)
        Me.CefView.TabIndex = 1
        Me.CefView.Text = "CefView1"
        '
        'NavStrip
        '
        Me.NavStrip.AddressEnabled = True
        Me.NavStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.NavStrip.CanOverflow = False
        Me.NavStrip.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NavStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.NavStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.NavStrip.Location = New System.Drawing.Point(0, 0)
        Me.NavStrip.Name = "NavStrip"
        Me.NavStrip.ShowSearchSuggestions = False
        Me.NavStrip.ShowVisitedSuggestions = True
        Me.NavStrip.Size = New System.Drawing.Size(884, 40)
        Me.NavStrip.Stretch = True
        Me.NavStrip.TabIndex = 0
        '
        'EditMenu
        '
        Me.EditMenu.BackColor = System.Drawing.Color.White
        Me.EditMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CutMenu, Me.CopyMenu, Me.PasteMenu, Me.ToolStripSeparator9, Me.SelectAllMenu})
        Me.EditMenu.Name = "EditMenu"
        Me.EditMenu.Size = New System.Drawing.Size(129, 114)
        '
        'CutMenu
        '
        Me.CutMenu.Image = My.Resources.Resources.cut
        Me.CutMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CutMenu.Name = "CutMenu"
        Me.CutMenu.Size = New System.Drawing.Size(128, 26)
        Me.CutMenu.Text = "Cut"
        '
        'CopyMenu
        '
        Me.CopyMenu.Image = My.Resources.Resources.copy
        Me.CopyMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CopyMenu.Name = "CopyMenu"
        Me.CopyMenu.Size = New System.Drawing.Size(128, 26)
        Me.CopyMenu.Text = "Copy"
        '
        'PasteMenu
        '
        Me.PasteMenu.Image = My.Resources.Resources.paste
        Me.PasteMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PasteMenu.Name = "PasteMenu"
        Me.PasteMenu.Size = New System.Drawing.Size(128, 26)
        Me.PasteMenu.Text = "Paste"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(125, 6)
        '
        'SelectAllMenu
        '
        Me.SelectAllMenu.Image = CType(resources.GetObject("SelectAllMenu.Image"), System.Drawing.Image)
        Me.SelectAllMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SelectAllMenu.Name = "SelectAllMenu"
        Me.SelectAllMenu.Size = New System.Drawing.Size(128, 26)
        Me.SelectAllMenu.Text = "Select All"
        '
        'ContMenu
        '
        Me.ContMenu.BackColor = System.Drawing.Color.White
        Me.ContMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BackMenu, Me.ForwardMenu, Me.RefreshMenu, Me.ToolStripSeparator8, Me.SelectPageMenu, Me.CopyPageMenu, Me.CopyUrlMenu})
        Me.ContMenu.Name = "EditMenu"
        Me.ContMenu.Size = New System.Drawing.Size(148, 166)
        '
        'BackMenu
        '
        Me.BackMenu.BackColor = System.Drawing.Color.White
        Me.BackMenu.Image = CType(resources.GetObject("BackMenu.Image"), System.Drawing.Image)
        Me.BackMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BackMenu.Name = "BackMenu"
        Me.BackMenu.ShowShortcutKeys = False
        Me.BackMenu.Size = New System.Drawing.Size(147, 26)
        Me.BackMenu.Text = "Back"
        '
        'ForwardMenu
        '
        Me.ForwardMenu.BackColor = System.Drawing.Color.White
        Me.ForwardMenu.Image = CType(resources.GetObject("ForwardMenu.Image"), System.Drawing.Image)
        Me.ForwardMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ForwardMenu.Name = "ForwardMenu"
        Me.ForwardMenu.ShowShortcutKeys = False
        Me.ForwardMenu.Size = New System.Drawing.Size(147, 26)
        Me.ForwardMenu.Text = "Forward"
        '
        'RefreshMenu
        '
        Me.RefreshMenu.BackColor = System.Drawing.Color.White
        Me.RefreshMenu.Image = CType(resources.GetObject("RefreshMenu.Image"), System.Drawing.Image)
        Me.RefreshMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RefreshMenu.Name = "RefreshMenu"
        Me.RefreshMenu.ShowShortcutKeys = False
        Me.RefreshMenu.Size = New System.Drawing.Size(147, 26)
        Me.RefreshMenu.Text = "Refresh"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.BackColor = System.Drawing.Color.White
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(144, 6)
        '
        'SelectPageMenu
        '
        Me.SelectPageMenu.BackColor = System.Drawing.Color.White
        Me.SelectPageMenu.Image = CType(resources.GetObject("SelectPageMenu.Image"), System.Drawing.Image)
        Me.SelectPageMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SelectPageMenu.Name = "SelectPageMenu"
        Me.SelectPageMenu.ShowShortcutKeys = False
        Me.SelectPageMenu.Size = New System.Drawing.Size(147, 26)
        Me.SelectPageMenu.Text = "Select All"
        Me.SelectPageMenu.Visible = False
        '
        'CopyPageMenu
        '
        Me.CopyPageMenu.BackColor = System.Drawing.Color.White
        Me.CopyPageMenu.Image = My.Resources.Resources.copy
        Me.CopyPageMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CopyPageMenu.Name = "CopyPageMenu"
        Me.CopyPageMenu.ShowShortcutKeys = False
        Me.CopyPageMenu.Size = New System.Drawing.Size(147, 26)
        Me.CopyPageMenu.Text = "Copy"
        '
        'CopyUrlMenu
        '
        Me.CopyUrlMenu.BackColor = System.Drawing.Color.White
        Me.CopyUrlMenu.Image = CType(resources.GetObject("CopyUrlMenu.Image"), System.Drawing.Image)
        Me.CopyUrlMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CopyUrlMenu.Name = "CopyUrlMenu"
        Me.CopyUrlMenu.ShowShortcutKeys = False
        Me.CopyUrlMenu.Size = New System.Drawing.Size(147, 26)
        Me.CopyUrlMenu.Text = "Copy Shortcut"
        '
        'CEFForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.CefView)
        Me.Controls.Add(Me.NavStrip)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.MinimizeBox = False
        Me.Name = "CEFForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CEFForm"
        Me.EditMenu.ResumeLayout(False)
        Me.ContMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NavStrip As CSBrowser.CSNavStrip
    Friend WithEvents CefView As CSBrowser.DOMView
    Friend WithEvents EditMenu As ContextMenuStrip
    Friend WithEvents CutMenu As ToolStripMenuItem
    Friend WithEvents CopyMenu As ToolStripMenuItem
    Friend WithEvents PasteMenu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents SelectAllMenu As ToolStripMenuItem
    Friend WithEvents ContMenu As ContextMenuStrip
    Friend WithEvents BackMenu As ToolStripMenuItem
    Friend WithEvents ForwardMenu As ToolStripMenuItem
    Friend WithEvents RefreshMenu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents SelectPageMenu As ToolStripMenuItem
    Friend WithEvents CopyPageMenu As ToolStripMenuItem
    Friend WithEvents CopyUrlMenu As ToolStripMenuItem
End Class
